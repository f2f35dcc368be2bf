' Implements a Windows form for browsing and editing the rows of TBANKS4, with one text box per
' column D1 to D15. On load, the whole table is read into the dataset ds, ordered by D1, and
' exposed through the BindingSource BS. The navigation buttons, the tree view and RecordCount all
' move BS and then copy the row at BS.Position into the boxes. Add, save and edit send SQL
' straight to the database, then call the load handler again so that ds, the tree and the combo
' lists are rebuilt from fresh data.
Imports System.Data.SqlClient
Namespace Bank
Partial Public Class frmBank4
    ''' <summary>
    ''' Declared WithEvents so that BS_PositionChanged runs whenever the current row moves, from any
    ''' source.
    ''' </summary>
    Private WithEvents BS As New BindingSource
    ''' <summary>
    ''' Also called directly after each save, edit and delete to reload everything, so every step
    ''' here must tolerate running on an already filled form.
    ''' </summary>
    Private Sub frmBank4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        SqlConnection1.ConnectionString = constring5
        ' Constraints are off while ds is cleared and refilled and are switched back on
        ' afterwards, so rows already held under the old schema do not block the fill.
        ds.EnforceConstraints = False
        SqlConnection1.Open()
        Dim QUERYSTRING As String
        QUERYSTRING = "SELECT * FROM TBANKS4 ORDER BY D1"
        SqlDataAdapter1 = New SqlClient.SqlDataAdapter(QUERYSTRING, SqlConnection1)
        ds.Clear()
        ' Fills from the SELECT above, ordered by D1, so BS index order follows the key order.
        SqlDataAdapter1.Fill(ds, "TBANKS4")
        SHOWERROR("تعذر تحميل البيانات")
        BS.DataSource = ds
        BS.DataMember = "TBANKS4"
        SqlDataAdapter1.Dispose()
        SqlConnection1.Close()
        ds.EnforceConstraints = True
        SHOWBUTTON()
        ' The tree is rebuilt after the fill, so its nodes match the rows just loaded.
        DISPLAYTREEVIEW()
        Call RecordCount()
        Call FILLCOMBOBOX("TBANKS4", "D3", TEXT3)
        Call FILLCOMBOBOX("TBANKS4", "D7", TEXT7)


    End Sub
    Private Sub BS_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BS.PositionChanged
        On Error Resume Next
        RecordCount()
    End Sub
    ''' <summary>
    ''' The label shows the 1-based position over the total; position 2 of 5 rows gives "3 ... 5".
    ''' First/Previous are enabled above index 0, and Next/Last below the last row index. It ends by
    ''' refreshing the text boxes.
    ''' </summary>
    Private Sub RecordCount()
        On Error Resume Next

        Dim FIRST As Boolean = False
        Dim LAST As Boolean = False
        Dim C As Integer, T As Integer
        T = BS.Count
        C = BS.Position + 1
        RECORDSLABEL.Text = C.ToString & " من " & T.ToString
        If BS.Position > 0 Then
            FIRST = True
        End If
        If BS.Position < ds.Tables("TBANKS4").Rows.Count - 1 Then
            LAST = True
        End If
        FIRSTBUTTON.Enabled = FIRST
        PREVIOUSBUTTON.Enabled = FIRST
        NEXTBUTTON.Enabled = LAST
        LASTBUTTON.Enabled = LAST
        Call DISPLAYRECORD()
    End Sub
    Private Sub SHOWBUTTON()
        On Error Resume Next
        ' Copies the shared flags BUTTON1, BUTTON2 and BUTTON3 onto the Save, Edit and Delete
        ' buttons.
        SAVEBUTTON.Enabled = BUTTON1
        EDITBUTTON.Enabled = BUTTON2
        DELETEBUTTON.Enabled = BUTTON3
    End Sub
    Private Sub TEXT2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TEXT2.KeyDown, TEXT15.KeyDown, _
    TEXT14.KeyDown, TEXT13.KeyDown, TEXT12.KeyDown, TEXT11.KeyDown, TEXT10.KeyDown, TEXT9.KeyDown, TEXT8.KeyDown, TEXT7.KeyDown, TEXT6.KeyDown, _
     TEXT5.KeyDown, TEXT4.KeyDown, TEXT3.KeyDown
        On Error Resume Next
        Select Case e.KeyCode
                Case Keys.Enter
                ' Enter acts like Tab in every listed box, moving focus to the next control in tab
                ' order.
                SendKeys.Send("{TAB}")
        End Select
    End Sub
    ''' <summary>
    ''' Proposes the next key as MAX(D1)+1; a maximum of 41 puts "42" in TEXT1.
    ''' </summary>
    Private Sub MAXRECORD()
        On Error Resume Next
        Dim QUERYSTRING As String
        Dim CMD As SqlCommand
        Dim ID As Integer
        QUERYSTRING = "SELECT MAX(D1) FROM TBANKS4"
        CMD = New SqlClient.SqlCommand
        With CMD
            .CommandType = CommandType.Text
            .Connection = SqlConnection1
            ' Closing first means Open below does not throw on a connection left open by an
            ' earlier call.
            If SqlConnection1.State = ConnectionState.Open Then SqlConnection1.Close()
            SqlConnection1.Open()
            .CommandText = QUERYSTRING
            ' On an empty table MAX returns NULL, the conversion to Integer fails and the line is
            ' skipped, so ID stays 0 and TEXT1 becomes "1".
            ID = .ExecuteScalar
        End With
        TEXT1.Text = Val(ID) + 1
        SqlConnection1.Close()
    End Sub
    Private Function SAVERECORD() As Boolean
        On Error Resume Next
        Dim QUERYSTRING As String
        Dim CMD As SqlCommand
        Dim RES As Integer
        QUERYSTRING = "INSERT INTO TBANKS4(D1, D2, D3, D4, D5, D6, D7, D8, D9, D10, D11, D12, D13, D14, D15) VALUES " & _
        "    (@D1, @D2, @D3, @D4, @D5, @D6, @D7, @D8, @D9, @D10, @D11, @D12, @D13, @D14, @D15)"
        CMD = New SqlClient.SqlCommand
        With CMD
            .CommandType = CommandType.Text
            .Connection = SqlConnection1
            ' The values are passed as text and converted to Int, DateTime and Float when the
            ' command runs. A blank or non-numeric field makes ExecuteNonQuery fail. The error is
            ' shown and no row is written.
            .Parameters.Add("@D1", SqlDbType.Int).Value = TEXT1.Text.Trim
            .Parameters.Add("@D2", SqlDbType.DateTime).Value = TEXT2.Text.Trim
            .Parameters.Add("@D3", SqlDbType.NVarChar).Value = TEXT3.Text.Trim
            .Parameters.Add("@D4", SqlDbType.NVarChar).Value = TEXT4.Text.Trim
            .Parameters.Add("@D5", SqlDbType.NVarChar).Value = TEXT5.Text.Trim
            .Parameters.Add("@D6", SqlDbType.NVarChar).Value = TEXT6.Text.Trim
            .Parameters.Add("@D7", SqlDbType.NVarChar).Value = TEXT7.Text.Trim
            .Parameters.Add("@D8", SqlDbType.Float).Value = TEXT8.Text.Trim
            .Parameters.Add("@D9", SqlDbType.Float).Value = TEXT9.Text.Trim
            .Parameters.Add("@D10", SqlDbType.Float).Value = TEXT10.Text.Trim
            .Parameters.Add("@D11", SqlDbType.Float).Value = TEXT11.Text.Trim
            .Parameters.Add("@D12", SqlDbType.NVarChar).Value = TEXT12.Text.Trim
            .Parameters.Add("@D13", SqlDbType.NVarChar).Value = TEXT13.Text.Trim
            .Parameters.Add("@D14", SqlDbType.NVarChar).Value = TEXT14.Text.Trim
            .Parameters.Add("@D15", SqlDbType.NVarChar).Value = TEXT15.Text.Trim
            .CommandText = QUERYSTRING
        End With
        If SqlConnection1.State = ConnectionState.Open Then SqlConnection1.Close()
        SqlConnection1.Open()
        RES = CMD.ExecuteNonQuery
        SqlConnection1.Close()
        ' The result is the negation of SHOWERROR, so callers continue only when it returns False.
        Return Not SHOWERROR("لم يتم حفظ السجل")
    End Function
    ''' <summary>
    ''' Reads the table row at BS.Position directly. This relies on BS having no sort or filter of
    ''' its own, so its index equals the row index in ds.
    ''' </summary>
    Private Sub DISPLAYRECORD()
        On Error Resume Next
        With Me
            .TEXT1.Text = ds.Tables("TBANKS4").Rows(BS.Position)("D1").ToString
            ' TEXT2 is set through Value rather than Text, unlike the other boxes.
            .TEXT2.Value = ds.Tables("TBANKS4").Rows(BS.Position)("D2")
            .TEXT3.Text = ds.Tables("TBANKS4").Rows(BS.Position)("D3").ToString
            .TEXT4.Text = ds.Tables("TBANKS4").Rows(BS.Position)("D4").ToString
            .TEXT5.Text = ds.Tables("TBANKS4").Rows(BS.Position)("D5").ToString
            .TEXT6.Text = ds.Tables("TBANKS4").Rows(BS.Position)("D6").ToString
            .TEXT7.Text = ds.Tables("TBANKS4").Rows(BS.Position)("D7").ToString
            .TEXT8.Text = ds.Tables("TBANKS4").Rows(BS.Position)("D8").ToString
            .TEXT9.Text = ds.Tables("TBANKS4").Rows(BS.Position)("D9").ToString
            .TEXT10.Text = ds.Tables("TBANKS4").Rows(BS.Position)("D10").ToString
            .TEXT11.Text = ds.Tables("TBANKS4").Rows(BS.Position)("D11").ToString
            .TEXT12.Text = ds.Tables("TBANKS4").Rows(BS.Position)("D12").ToString
            .TEXT13.Text = ds.Tables("TBANKS4").Rows(BS.Position)("D13").ToString
            .TEXT14.Text = ds.Tables("TBANKS4").Rows(BS.Position)("D14").ToString
            .TEXT15.Text = ds.Tables("TBANKS4").Rows(BS.Position)("D15").ToString
        End With
    End Sub
    Private Function UPDATERECORD() As Boolean
        On Error Resume Next
        Dim QUERYSTRING As String
        Dim CMD As SqlCommand
        Dim RES As Integer
        ' D1 appears only in WHERE, so an edit never changes a key. If no row has that D1, zero
        ' rows are updated and no error is raised.
        QUERYSTRING = " Update TBANKS4 SET " & _
               " D2 = @D2" & _
               ", D3= @D3" & _
               ", D4 = @D4" & _
               ", D5 = @D5" & _
               ", D6 = @D6" & _
               ", D7 = @D7" & _
               ", D8 = @D8" & _
               ", D9= @D9" & _
               ", D10= @D10" & _
               ", D11 = @D11" & _
               ", D12 = @D12" & _
               ", D13= @D13" & _
               ", D14 = @D14" & _
               ", D15 = @D15" & _
               " WHERE D1 = @D1"
        CMD = New SqlClient.SqlCommand
        With CMD
            .CommandType = CommandType.Text
            .Connection = SqlConnection1
            .Parameters.Add("@D1", SqlDbType.Int).Value = TEXT1.Text.Trim
            .Parameters.Add("@D2", SqlDbType.DateTime).Value = TEXT2.Text.Trim
            .Parameters.Add("@D3", SqlDbType.NVarChar).Value = TEXT3.Text.Trim
            .Parameters.Add("@D4", SqlDbType.NVarChar).Value = TEXT4.Text.Trim
            .Parameters.Add("@D5", SqlDbType.NVarChar).Value = TEXT5.Text.Trim
            .Parameters.Add("@D6", SqlDbType.NVarChar).Value = TEXT6.Text.Trim
            .Parameters.Add("@D7", SqlDbType.NVarChar).Value = TEXT7.Text.Trim
            .Parameters.Add("@D8", SqlDbType.Float).Value = TEXT8.Text.Trim
            .Parameters.Add("@D9", SqlDbType.Float).Value = TEXT9.Text.Trim
            .Parameters.Add("@D10", SqlDbType.Float).Value = TEXT10.Text.Trim
            .Parameters.Add("@D11", SqlDbType.Float).Value = TEXT11.Text.Trim
            .Parameters.Add("@D12", SqlDbType.NVarChar).Value = TEXT12.Text.Trim
            .Parameters.Add("@D13", SqlDbType.NVarChar).Value = TEXT13.Text.Trim
            .Parameters.Add("@D14", SqlDbType.NVarChar).Value = TEXT14.Text.Trim
            .Parameters.Add("@D15", SqlDbType.NVarChar).Value = TEXT15.Text.Trim
            .CommandText = QUERYSTRING
        End With
        If SqlConnection1.State = ConnectionState.Open Then SqlConnection1.Close()
        SqlConnection1.Open()
        RES = CMD.ExecuteNonQuery
        SqlConnection1.Close()
        Return Not SHOWERROR("لم يتم حفظ السجل")
    End Function
    Private Sub DISPLAYTREEVIEW()
        On Error Resume Next
        Dim COUNTER As Integer
        TreeView1.Nodes.Clear()
        ' Marks all rows in ds as unchanged before the nodes are built.
        ds.AcceptChanges()
        For COUNTER = 0 To ds.Tables("TBANKS4").Rows.Count - 1
            ' Adds one node per row, taking the text of column index 13, the fourteenth column.
            ' AfterSelect matches node text against D14.
            TreeView1.Nodes.Add(ds.Tables("TBANKS4").Rows(COUNTER).Item(13).ToString)
        Next
    End Sub
    ''' <summary>
    ''' Looks up the selected node's text in D14 with a separate connection, takes D1 from the first
    ''' matching row, and moves BS to the row with that key. The position change then redraws the
    ''' boxes through BS_PositionChanged. If several rows share a D14 value, only the first row
    ''' returned is used.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        On Error Resume Next
        Dim QUERYSTRING As String
        Dim ADAPTER As SqlDataAdapter
        Dim CN As SqlConnection
        Dim RESULTDS As DataSet
        QUERYSTRING = "SELECT  D1,D2,D3,D4,D5,D6,D7,D8,D9,D10,D11,D12,D13,D14,D15   FROM TBANKS4 WHERE D14 = @D14"
        CN = New SqlClient.SqlConnection(constring5)
        RESULTDS = New DataSet
        ADAPTER = New SqlClient.SqlDataAdapter(QUERYSTRING, CN)
        ADAPTER.SelectCommand.Parameters.Add("@D14", SqlDbType.NVarChar).Value = TreeView1.SelectedNode.Text
        RESULTDS.Clear()
        ' Fill opens and closes CN itself when it starts closed.
        ADAPTER.Fill(RESULTDS)
        If RESULTDS.Tables(0).Rows.Count > 0 Then
            ' BS.Find returns -1 when the key is not in the loaded list.
            BS.Position = BS.Find("D1", RESULTDS.Tables(0).Rows(0)(0))
        End If
        ADAPTER.Dispose()
        CN.Close()
    End Sub
    Private Sub FIRSTBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FIRSTBUTTON.Click
        On Error Resume Next
        BS.Position = 0
        Call RecordCount()
    End Sub
    Private Sub PREVIOUSBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PREVIOUSBUTTON.Click
        On Error Resume Next
        BS.Position = BS.Position - 1
        Call RecordCount()
    End Sub
    Private Sub NEXTBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NEXTBUTTON.Click
        On Error Resume Next
        BS.Position = BS.Position + 1
        Call RecordCount()
    End Sub
    Private Sub LASTBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LASTBUTTON.Click
        On Error Resume Next
        BS.Position = BS.Count - 1
        Call RecordCount()
    End Sub
    Private Sub ADDBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ADDBUTTON.Click
        On Error Resume Next

        ' CLEARDATA1 runs before MAXRECORD, so the proposed key is written into TEXT1 after the
        ' boxes are emptied. Nothing reaches the database until Save is pressed.
        CLEARDATA1(Me)
        Call MAXRECORD()
        TEXT2.Focus()

    End Sub
    Private Sub SAVEBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SAVEBUTTON.Click
        On Error Resume Next
        Dim X As Integer
        ' X holds the row count from before the insert. The reload sorts by D1, so a row saved
        ' with the MAXRECORD key appears at the end.
        X = BS.Count
        ' A failed insert leaves the form and its data as they were.
        If Not SAVERECORD() Then Exit Sub
        Call frmBank4_Load(sender, e)
        BS.Position = X + 1
        Call RecordCount()

    End Sub
    Private Sub EDITBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EDITBUTTON.Click
        On Error Resume Next
        Dim X As Integer
        ' The index is kept across the reload. D1 is unchanged and the order is by D1, so the same
        ' index still points to the edited row while other rows stay the same.
        X = BS.Position
        If Not UPDATERECORD() Then Exit Sub
        Call frmBank4_Load(sender, e)
        BS.Position = X
        Call RecordCount()

    End Sub
    Private Sub BUTTONCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUTTONCANCEL.Click
        On Error Resume Next
        ' CancelEdit drops pending edits on the current item. RecordCount then rewrites every box
        ' from the table, discarding anything typed.
        BS.CancelEdit()
        Call RecordCount()
    End Sub
    Private Sub DELETEBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DELETEBUTTON.Click
        ' This handler has no On Error statement, so an exception from the delete or the reload
        ' propagates to the caller. The helper receives the table, the key column, the key box and
        ' BS.
        MYDELETERECORD("TBANKS4", "D1", TEXT1, BS, True)
        frmBank4_Load(sender, e)
    End Sub
End Class
End Namespace
