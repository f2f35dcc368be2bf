/*
 * Prints the balance for an account number and PIN given on the command line, read from an Access
 * database.
 */
using System;
using System.Data.OleDb;
class BankDB {
  const string connstr="Provider=Microsoft.Jet.OLEDB.4.0;Data Source=bankacc.mdb;User Id=admin;Password=;";
  const string selectstr="select * from Bank where AccNo=? and PIN=?";
  public int ReadBalance(string username,string pin){
     using OleDbConnection conn=new OleDbConnection(connstr);
     OleDbCommand comm=new OleDbCommand(selectstr,conn);
     // OLE DB binds each ? by position, so parameters must be added in the query's order; their
     // names are ignored.
     comm.Parameters.AddWithValue("AccNo", (object)username ?? DBNull.Value);
     comm.Parameters.AddWithValue("PIN", (object)pin ?? DBNull.Value);
     conn.Open();
     using OleDbDataReader reader=comm.ExecuteReader();
     // Returned unchanged as -1 when no row matches.
     int balance=-1;
     if(reader.Read ()) 
        balance=Convert.ToInt32(reader["Balance"]);
     reader.Close(); 
     conn.Close();
     return balance;
   }
 public static void Main (string[] args) {
    BankDB bankdb = new BankDB();
    Console.WriteLine (bankdb.ReadBalance(args[0],args[1]));
 }
}
