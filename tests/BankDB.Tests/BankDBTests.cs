/*
 * xUnit tests for BankDB.ReadBalance. Each test instance gets a fresh temp folder, made current,
 * holding a SQLite file named bankacc.mdb with two seeded accounts.
 */
using System;
using System.IO;
using Microsoft.Data.Sqlite;
using Xunit;

public class BankDBTests
{
    public BankDBTests()
    {
        // BankDB opens bankacc.mdb in the working folder.
        string dir = Path.Combine(Path.GetTempPath(), "bankdb-" + Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(dir);
        // This changes the process-wide current folder, so it stays set after the test.
        Environment.CurrentDirectory = dir;
        using var conn = new SqliteConnection("Data Source=" + Path.Combine(dir, "bankacc.mdb"));
        conn.Open();
        var cmd = conn.CreateCommand();
        cmd.CommandText = "CREATE TABLE Bank (AccNo TEXT, PIN TEXT, Balance INTEGER);" +
            "INSERT INTO Bank VALUES ('1001', '1234', 500), ('1002', '4321', 750);";
        cmd.ExecuteNonQuery();
    }

    [Fact]
    public void TheMatchingAccountsBalanceIsRead()
    {
        // Account 1002 with its own PIN 4321 matches the seeded row whose balance is 750.
        Assert.Equal(750, new BankDB().ReadBalance("1002", "4321"));
    }

    [Theory]
    [InlineData("1001", "4321")]
    [InlineData(null, "1234")]
    public void NoMatchGivesMinusOne(string accNo, string pin)
    {
        // A PIN belonging to another account, or a null account number, finds no row and must give
        // -1 rather than throw.
        Assert.Equal(-1, new BankDB().ReadBalance(accNo, pin));
    }
}
