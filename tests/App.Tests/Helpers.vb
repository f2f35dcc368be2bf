Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions
Imports Bank

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test ground: a database BankTest on the SQL Server stand-in, made from src/Schema.sql and
''' emptied before each test, and the answers to the message boxes the program shows.
''' </summary>
Public Module Helpers
    Public Captions As New List(Of String)
    Private WithEvents Watcher As Timer
    Private Answer As DialogResult

    Public Sub ResetDatabase()
        Dim Builder As New SqlConnectionStringBuilder(RssModule.constring5)
        Builder.InitialCatalog = "BankTest"
        RssModule.constring5 = Builder.ConnectionString
        Dim Script As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Schema.sql"))
        For Each Batch As String In Regex.Split(Script, "^\s*GO\s*$", RegexOptions.Multiline)
            If Batch.Trim = "" Then Continue For
            Try
                Execute(Batch)
            Catch ex As SqlException
                ' The table is there from an earlier test.
            End Try
        Next
        For Each Table As String In {"TBANKS1", "TBANKS2", "TBANKS3", "TBANKS4", "TUSERS"}
            Execute("DELETE FROM " & Table)
        Next
        Execute("INSERT INTO TUSERS (USERNAME, USERPASS, BUTTON1, BUTTON2, BUTTON3) VALUES ('admin', 'secret', 1, 1, 1)")
        Captions.Clear()
        For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
            Open.Close()
        Next
    End Sub

    Public Function Execute(ByVal Sql As String) As Integer
        Using Conn As New SqlConnection(RssModule.constring5)
            Conn.Open()
            Return New SqlCommand(Sql, Conn).ExecuteNonQuery()
        End Using
    End Function

    Public Function Query(ByVal Sql As String) As DataTable
        Dim Table As New DataTable
        Call New SqlDataAdapter(Sql, RssModule.constring5).Fill(Table)
        Return Table
    End Function

    ''' <summary>Every message box shown from now on is recorded by caption and answered.</summary>
    Public Sub AnswerMessages(ByVal Result As DialogResult)
        Answer = Result
        If Watcher Is Nothing Then Watcher = New Timer With {.Interval = 100}
        Watcher.Start()
    End Sub

    Private Sub Watcher_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Watcher.Tick
        For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Open.GetType.Name.Contains("MessageBox") Then
                Captions.Add(Open.Text)
                Open.DialogResult = Answer
            End If
        Next
    End Sub

    ''' <summary>Signs in through the start form as the program does, and opens a screen.</summary>
    Public Function SignIn(ByVal User As String, ByVal Password As String) As frmBankLogin
        Dim Login As New frmBankLogin
        Login.Show()
        Login.USERTEXT.Text = User
        Login.PASSTEXT.Text = Password
        Login.LOGINBUTTON.PerformClick()
        Application.DoEvents()
        Return Login
    End Function

    Public Function OpenScreen(Of T As Form)(ByVal Button As Button) As T
        Button.PerformClick()
        Application.DoEvents()
        Return Application.OpenForms.OfType(Of T).Last()
    End Function

    Public Function Nodes(ByVal Tree As TreeView) As String()
        Return Tree.Nodes.Cast(Of TreeNode).Select(Function(N) N.Text).ToArray()
    End Function
End Module
