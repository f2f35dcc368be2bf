using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using DevComponents.DotNetBar;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

/// <summary>
/// Test ground: database PaymentTest and the ERP's U9ZS on the SQL Server stand-in, emptied before
/// each test; message boxes and modal dialogs answered while the program waits on them.
/// </summary>
static class Ui
{
    public static readonly List<string> Messages = new List<string>();
    static readonly List<Tuple<Func<Form, bool>, Action<Form>>> handlers = new List<Tuple<Func<Form, bool>, Action<Form>>>();
    static Timer timer;
    static DialogResult answer;

    public static void Reset(DialogResult messageAnswer = DialogResult.OK)
    {
        // The program's own culture: its SQL carries dates as zh-CN text (2026/12/1 0:00:00).
        System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("zh-CN");
        Run("PaymentTest", "Schema.sql");
        Run("U9ZS", "U9ZS.sql");
        foreach (string table in new[] { "B_Info_RY", "V_UF_Dep", "B_Info_DepIndex" }) Sql("PaymentTest", "DELETE FROM " + table);
        foreach (string table in new[] { "GL_Voucher", "GL_Entry", "GL_Entry_Trl" }) Sql("U9ZS", "DELETE FROM " + table);
        foreach (Form open in Application.OpenForms.Cast<Form>().ToList()) open.Close();
        Messages.Clear();
        handlers.Clear();
        answer = messageAnswer;
        if (timer == null)
        {
            timer = new Timer { Interval = 100 };
            timer.Tick += Tick;
        }
        timer.Start();
    }

    static void Run(string database, string script)
    {
        foreach (string batch in Regex.Split(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, script)), @"^\s*GO\s*$", RegexOptions.Multiline))
        {
            if (batch.Trim() == "") continue;
            try { Sql(database, batch); } catch (SqlException) { /* made by an earlier test */ }
        }
    }

    public static int Sql(string database, string sql)
    {
        var builder = new SqlConnectionStringBuilder(xx.SqlData.SqlHelper.ConnectionString) { InitialCatalog = database };
        using (var conn = new SqlConnection(builder.ConnectionString))
        {
            conn.Open();
            return new SqlCommand(sql, conn).ExecuteNonQuery();
        }
    }

    /// <summary>The next time a form of type T is shown, act on it (while it is modal).</summary>
    public static void When<T>(Action<T> act, string text = null) where T : Form
    {
        handlers.Add(Tuple.Create<Func<Form, bool>, Action<Form>>(
            f => f is T && f.Visible && (text == null || f.Text == text), f => act((T)f)));
    }

    static void Tick(object sender, EventArgs e)
    {
        foreach (Form open in Application.OpenForms.Cast<Form>().ToList())
        {
            if (open.GetType().Name == "MessageBoxForm")
            {
                Messages.Add((string)open.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(open));
                open.DialogResult = answer;
                continue;
            }
            // The action runs after this tick, so a message box it shows is answered too.
            var handler = handlers.FirstOrDefault(h => h.Item1(open));
            if (handler == null) continue;
            handlers.Remove(handler);
            open.BeginInvoke(new Action(() => handler.Item2(open)));
        }
    }

    public static T Field<T>(object form, string name)
    {
        Type type = form.GetType();
        while (type.GetField(name, BindingFlags.NonPublic | BindingFlags.Instance) == null) type = type.BaseType;
        return (T)type.GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form);
    }

    /// <summary>Clicks the tool bar button with this caption.</summary>
    public static void Click(Form form, string caption)
    {
        Field<Bar>(form, "barMain").Items.Cast<ToolStripItem>().First(i => i.Text == caption).PerformClick();
        Application.DoEvents();
    }

    public static T Show<T>(T form) where T : Form
    {
        form.Show();
        Application.DoEvents();
        return form;
    }
}
