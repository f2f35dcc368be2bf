' Shows and edits rows of the TBANKS3 table in a form, one record at a time. On load, the whole
' table is read into the shared data set ds, ordered by C1. BS is bound to ds, and each position
' change copies the current row into the TEXT controls through RecordCount and DISPLAYRECORD.
' Save, edit and delete write straight to the database, then rerun the load handler to refresh ds,
' the tree and the lookup lists. Every routine except the delete handler uses On Error Resume
' Next, so a failing statement is skipped and the routine carries on.
Namespace Bank
Public Class frmBank3


#Region "Data Members"
    ''' <summary>
    ''' Keeps the current position over the TBANKS3 table in ds. Its PositionChanged event drives
    ''' the display.
    ''' </summary>
    Private WithEvents BS As New BindingSource
#End Region

#Region "FORMLOADING"
    ''' <summary>
    ''' Also called after save, edit and delete to reload everything, so it must run safely more
    ''' than once.
    ''' </summary>
    Private Sub frmBank3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        SqlConnection1.ConnectionString = constring5
        ' Constraints are turned off while ds is cleared and refilled, then turned back on once
        ' the table is loaded.
        ds.EnforceConstraints = False
        SqlConnection1.Open()
        Dim Query As String = "SELECT * FROM TBANKS3 ORDER BY C1"
        SqlDataAdapter1 = New SqlClient.SqlDataAdapter(Query, SqlConnection1)
        ' Clearing first keeps a reload from adding the rows a second time.
        ds.Clear()
        SqlDataAdapter1.Fill(ds, "TBANKS3")
        SHOWERROR("تعذر تحميل البيانات")
        BS.DataSource = ds
        BS.DataMember = "TBANKS3"
        SqlDataAdapter1.Dispose()
        SqlConnection1.Close()
        ds.EnforceConstraints = True
        SHOWBUTTON()
        DISPLAYTREEVIEW()
        RecordCount()
        ' Fills the combo lists from existing values in the table. TEXT6 takes its list from
        ' column A3 of TBANKS1.
        FILLCOMBOBOX("TBANKS3", "C2", TEXT2)
        FILLCOMBOBOX("TBANKS3", "C3", TEXT3)
        FILLCOMBOBOX("TBANKS3", "C7", TEXT7)
        FILLCOMBOBOX("TBANKS1", "A3", TEXT6)
    End Sub
#End Region

#Region " BINDINGSOURCE POSITIONCHANGE "
    Private Sub BS_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BS.PositionChanged
        On Error Resume Next
        RecordCount()
    End Sub
#End Region

#Region "RECORD COUNT"
    ''' <summary>
    ''' Shows the position as "n من count" and turns the navigation buttons on or off. For example,
    ''' at position 0 of 5 rows the label reads "1 من 5", First and Previous are off, and Next and
    ''' Last are on. Because it ends by calling DISPLAYRECORD, this is the single refresh point for
    ''' the controls.
    ''' </summary>
    Private Sub RecordCount()
        On Error Resume Next
        Dim PREVENABLED As Boolean = False
        Dim NEXTENABLED As Boolean = False
        Dim i As Integer = BS.Count
        Dim x As Integer = BS.Position + 1
        RECORDSLABEL.Text = x.ToString & " من " & i.ToString
        If BS.Position > 0 Then
            PREVENABLED = True
        End If
        ' Uses the table's row count, not BS.Count, so this relies on BS showing the table's rows
        ' unfiltered.
        If BS.Position < ds.Tables("TBANKS3").Rows.Count - 1 Then
            NEXTENABLED = True
        End If
        FIRSTBUTTON.Enabled = PREVENABLED
        PREVIOUSBUTTON.Enabled = PREVENABLED
        NEXTBUTTON.Enabled = NEXTENABLED
        LASTBUTTON.Enabled = NEXTENABLED
        DISPLAYRECORD()
    End Sub
#End Region

#Region "SHOWBUTTON"
    ''' <summary>
    ''' Sets the Save, Edit and Delete buttons from the module-level flags BUTTON1 to BUTTON3.
    ''' </summary>
    Private Sub SHOWBUTTON()
        On Error Resume Next
        SAVEBUTTON.Enabled = BUTTON1
        EDITBUTTON.Enabled = BUTTON2
        DELETEBUTTON.Enabled = BUTTON3
    End Sub
#End Region

#Region "KEYDOWN"
    ''' <summary>
    ''' One handler serves TEXT2 to TEXT9. Pressing Enter sends a Tab, which moves focus to the next
    ''' control.
    ''' </summary>
    Private Sub TEXT2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TEXT2.KeyDown, TEXT3.KeyDown, TEXT4.KeyDown, TEXT5.KeyDown, TEXT6.KeyDown, TEXT7.KeyDown, TEXT8.KeyDown, TEXT9.KeyDown
        On Error Resume Next
        Select Case e.KeyCode
            Case Keys.Enter
                SendKeys.Send("{TAB}")
        End Select
    End Sub
#End Region

#Region "CODE MAXRECORD"
    ''' <summary>
    ''' Suggests the next key by writing MAX(C1) + 1 into TEXT1. For example, if the largest C1 is
    ''' 12, TEXT1 gets 13. On an empty table MAX returns NULL, the conversion to Integer fails and
    ''' is skipped, mycode stays 0, and TEXT1 becomes 1.
    ''' </summary>
    Private Sub MAXRECORD()
        On Error Resume Next
        Dim Query As String
        Dim cmdm As SqlClient.SqlCommand
        Dim mycode As Integer
        Query = "SELECT MAX(C1) FROM TBANKS3"
        cmdm = New SqlClient.SqlCommand
        With cmdm
            .CommandType = CommandType.Text
            .Connection = SqlConnection1
            If SqlConnection1.State = ConnectionState.Open Then
                SqlConnection1.Close()
            End If
            SqlConnection1.Open()
            .CommandText = Query
            mycode = .ExecuteScalar
        End With
        TEXT1.Text = Val(mycode) + 1
        SqlConnection1.Close()
    End Sub
#End Region

#Region "SAVERECORD"
    ''' <summary>
    ''' Inserts the values typed into TEXT1 to TEXT9 as a new row. The text is converted to each
    ''' parameter's SQL type when the command runs. It returns True unless SHOWERROR returns True,
    ''' which is treated as failure.
    ''' </summary>
    Private Function SAVERECORD() As Boolean
        On Error Resume Next
        Dim Query As String
        Dim cmd As SqlClient.SqlCommand
        Query = "INSERT INTO TBANKS3(C1, C2, C3, C4, C5, C6, C7, C8, C9) VALUES " & _
                              "    (@C1, @C2, @C3, @C4, @C5, @C6, @C7, @C8, @C9)"
        cmd = New SqlClient.SqlCommand
        With cmd
            .CommandType = CommandType.Text
            .Connection = SqlConnection1
            .Parameters.Add("@C1", SqlDbType.Int).Value = TEXT1.Text.Trim
            .Parameters.Add("@C2", SqlDbType.NVarChar).Value = TEXT2.Text.Trim
            .Parameters.Add("@C3", SqlDbType.NVarChar).Value = TEXT3.Text.Trim
            .Parameters.Add("@C4", SqlDbType.DateTime).Value = TEXT4.Text.Trim
            .Parameters.Add("@C5", SqlDbType.NVarChar).Value = TEXT5.Text.Trim
            .Parameters.Add("@C6", SqlDbType.NVarChar).Value = TEXT6.Text.Trim
            .Parameters.Add("@C7", SqlDbType.NVarChar).Value = TEXT7.Text.Trim
            .Parameters.Add("@C8", SqlDbType.Float).Value = TEXT8.Text.Trim
            .Parameters.Add("@C9", SqlDbType.NVarChar).Value = TEXT9.Text.Trim
            .CommandText = Query
        End With
        If SqlConnection1.State = ConnectionState.Open Then
            SqlConnection1.Close()
        End If
        SqlConnection1.Open()
        cmd.ExecuteNonQuery()
        SqlConnection1.Close()
        Return Not SHOWERROR("لم يتم حفظ السجل")
    End Function
#End Region

#Region "DISPLAY"
    ''' <summary>
    ''' Copies the row at BS.Position from the ds table into the controls, reading the table
    ''' directly because the controls are not bound. TEXT4 receives the raw C4 value and no text.
    ''' </summary>
    Private Sub DISPLAYRECORD()
        On Error Resume Next
        With Me
            .TEXT2.Text = ds.Tables("TBANKS3").Rows(BS.Position).Item("C2").ToString
            .TEXT1.Text = ds.Tables("TBANKS3").Rows(BS.Position).Item("C1").ToString
            .TEXT3.Text = ds.Tables("TBANKS3").Rows(BS.Position).Item("C3").ToString
            .TEXT4.Value = ds.Tables("TBANKS3").Rows(BS.Position).Item("C4")
            .TEXT5.Text = ds.Tables("TBANKS3").Rows(BS.Position).Item("C5").ToString
            .TEXT6.Text = ds.Tables("TBANKS3").Rows(BS.Position).Item("C6").ToString
            .TEXT7.Text = ds.Tables("TBANKS3").Rows(BS.Position).Item("C7").ToString
            .TEXT8.Text = ds.Tables("TBANKS3").Rows(BS.Position).Item("C8").ToString
            .TEXT9.Text = ds.Tables("TBANKS3").Rows(BS.Position).Item("C9").ToString
        End With
    End Sub
#End Region

#Region "UPDATE RECORD"
    ''' <summary>
    ''' Rewrites C2 to C9 of the row whose C1 equals TEXT1. C1 itself is never changed. It reports
    ''' success the same way as SAVERECORD.
    ''' </summary>
    Private Function UPDATERECORD() As Boolean
        On Error Resume Next
        Dim Query As String
        Dim cmd As SqlClient.SqlCommand
        Query = " Update TBANKS3 SET  C2 = @C2, C3= @C3, C4 = @C4, C5 = @C5, C6 = @C6, C7 = @C7, C8 = @C8, C9= @C9 WHERE C1 = @C1"
        cmd = New SqlClient.SqlCommand
        cmd.CommandType = CommandType.Text
        cmd.Connection = SqlConnection1
        With cmd
            .Parameters.Add("@C1", SqlDbType.Int).Value = TEXT1.Text.Trim
            .Parameters.Add("@C2", SqlDbType.NVarChar).Value = TEXT2.Text.Trim
            .Parameters.Add("@C3", SqlDbType.NVarChar).Value = TEXT3.Text.Trim
            .Parameters.Add("@C4", SqlDbType.DateTime).Value = TEXT4.Text.Trim
            .Parameters.Add("@C5", SqlDbType.NVarChar).Value = TEXT5.Text.Trim
            .Parameters.Add("@C6", SqlDbType.NVarChar).Value = TEXT6.Text.Trim
            .Parameters.Add("@C7", SqlDbType.NVarChar).Value = TEXT7.Text.Trim
            .Parameters.Add("@C8", SqlDbType.Float).Value = TEXT8.Text.Trim
            .Parameters.Add("@C9", SqlDbType.NVarChar).Value = TEXT9.Text.Trim
        End With
        cmd.CommandText = Query
        If SqlConnection1.State = ConnectionState.Open Then
            SqlConnection1.Close()
        End If
        SqlConnection1.Open()
        cmd.ExecuteNonQuery()
        SqlConnection1.Close()
        Return Not SHOWERROR("لم يتم حفظ السجل")
    End Function
#End Region

#Region "DISPLAYTREEVIEW"
    ''' <summary>
    ''' Adds one node per row, labelled with column index 5. TreeView1_AfterSelect then looks that
    ''' text up in C6.
    ''' </summary>
    Private Sub DISPLAYTREEVIEW()
        On Error Resume Next
        Dim I As Integer
        TreeView1.Nodes.Clear()
        ' Commits any pending changes in ds, so every row's state is reset to unchanged.
        ds.AcceptChanges()
        For I = 0 To ds.Tables("TBANKS3").Rows.Count - 1
            TreeView1.Nodes.Add(ds.Tables("TBANKS3").Rows(I).Item(5).ToString)
        Next
    End Sub
#End Region

#Region " TREEVIEW "
    ''' <summary>
    ''' Finds the row whose C6 matches the selected node, using a fresh connection and a local data
    ''' set that hides the form's ds. It then moves BS to that row's C1, which triggers the display
    ''' through PositionChanged.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        On Error Resume Next
        Dim Query As String
        Dim myadapter As SqlClient.SqlDataAdapter
        Query = "SELECT C1,C2,C3,C4,C5,C6,C7,C8,C9 FROM TBANKS3 WHERE C6 = @C6"
        Dim conn As New SqlClient.SqlConnection(constring5)
        Dim ds As New DataSet
        myadapter = New SqlClient.SqlDataAdapter(Query, conn)
        myadapter.SelectCommand.Parameters.Add("@C6", SqlDbType.NVarChar).Value = TreeView1.SelectedNode.Text
        ds.Clear()
        myadapter.Fill(ds)
        If ds.Tables(0).Rows.Count > 0 Then
            ' If several rows share the same C6, the first row returned is used.
            BS.Position = BS.Find("C1", ds.Tables(0).Rows(0).Item(0))
        End If
        myadapter.Dispose()
        conn.Close()
    End Sub
#End Region

#Region "BUTTONS"
    ''' <summary>
    ''' Setting BS.Position raises PositionChanged, which also calls RecordCount whenever the
    ''' position actually changes.
    ''' </summary>
    Private Sub FIRSTBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FIRSTBUTTON.Click
        On Error Resume Next
        BS.Position = 0
        RecordCount()
    End Sub

    Private Sub PREVIOUSBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PREVIOUSBUTTON.Click
        On Error Resume Next
        BS.Position = BS.Position - 1
        RecordCount()
    End Sub

    Private Sub NEXTBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NEXTBUTTON.Click
        On Error Resume Next
        BS.Position = BS.Position + 1
        RecordCount()
    End Sub

    Private Sub LASTBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LASTBUTTON.Click
        On Error Resume Next
        BS.Position = BS.Count - 1
        RecordCount()
    End Sub

    ''' <summary>
    ''' Clears the inputs and fills TEXT1 with the next key. Nothing is written until Save is
    ''' pressed.
    ''' </summary>
    Private Sub ADDBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ADDBUTTON.Click
        On Error Resume Next
        CLEARDATA1(Me)
        MAXRECORD()
        TEXT2.Focus()
    End Sub

    ''' <summary>
    ''' Holds the row count from before an insert, for repositioning after the reload.
    ''' </summary>
    Dim x As Integer
    ''' <summary>
    ''' Since the reload orders rows by C1, the new row sits at index x only when its C1 is the
    ''' largest.
    ''' </summary>
    Private Sub SAVEBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SAVEBUTTON.Click
        On Error Resume Next
        x = BS.Count
        If Not SAVERECORD() Then Exit Sub
        ' The form is reloaded after the insert so the new row comes into the data set and the
        ' tree. If the insert fails, the error is shown and the typed values stay, unsaved.
        frmBank3_Load(sender, e)
        BS.Position = x + 1
        RecordCount()
    End Sub

    ''' <summary>
    ''' Holds the position before an update, so the same row is shown again after the reload.
    ''' </summary>
    Dim z As Integer
    Private Sub EDITBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EDITBUTTON.Click
        On Error Resume Next
        z = BS.Position
        ' When the update fails, the method exits before the reload, and the edited values stay in
        ' the controls.
        If Not UPDATERECORD() Then Exit Sub
        frmBank3_Load(sender, e)
        BS.Position = z
        RecordCount()
    End Sub

    ''' <summary>
    ''' Because the controls are unbound, the record is restored by redisplaying the row from ds,
    ''' not by the CancelEdit call.
    ''' </summary>
    Private Sub BUTTONCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUTTONCANCEL.Click
        On Error Resume Next
        BS.CancelEdit()
        RecordCount()
    End Sub

    ''' <summary>
    ''' This handler has no On Error Resume Next, so an error from MYDELETERECORD stops it before
    ''' the reload.
    ''' </summary>
    Private Sub DELETEBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DELETEBUTTON.Click
        MYDELETERECORD("TBANKS3", "C1", TEXT1, BS, True)
        frmBank3_Load(sender, e)
    End Sub
#End Region

    ''' <summary>
    ''' Recomputes TEXT9 each time TEXT8 changes. Val turns text that is not a number into 0, so
    ''' CALSATRO always gets a number.
    ''' </summary>
    Private Sub TEXT8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TEXT8.TextChanged
        On Error Resume Next
        TEXT9.Text = CALSATRO(CDec(Val(TEXT8.Text)), "EGYPT")

    End Sub
End Class
End Namespace
