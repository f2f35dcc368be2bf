' Edits rows of the TBANKS1 table through a form whose text boxes are not data-bound. The load
' handler fills the whole table into ds and exposes it through BS, and DISPLAYRECORD copies the
' row at BS.Position into the boxes. Insert and update run parameterized commands on
' SqlConnection1 and then rerun the load handler to reload everything, restoring a saved position
' afterwards. Saving must first run SEARCHUSERS, which sets the shared Found flag. Every handler
' uses On Error Resume Next, so a failing statement is skipped and execution continues.
Imports System.Data.SqlClient
Imports System.Drawing.Text
Imports Bank.RssModule
Imports System.Data.OleDb

Namespace Bank
Public Class frmBank1
    ''' <summary>
    ''' WithEvents lets BS_PositionChanged refresh the counter and text boxes whenever the position
    ''' moves, whether through buttons, the tree view or a reload.
    ''' </summary>
    Private WithEvents BS As New BindingSource

    ''' <summary>
    ''' Save, edit and delete call this handler again as a full reload, so it must leave BS, the
    ''' tree view, the buttons and the combo boxes consistent on every call.
    ''' </summary>
    Private Sub frmBank1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        SqlConnection1.ConnectionString = RssModule.constring5
        ' Constraint checking is off while the table is cleared and refilled, then switched back
        ' on once the rows are in place.
        ds.EnforceConstraints = False
        SqlConnection1.Open()
        Dim query = "SELECT * FROM TBANKS1 ORDER BY A1"
        SqlDataAdapter1 = New SqlDataAdapter(query, SqlConnection1)
        ' Clearing first keeps a reload from appending a second copy of every row.
        ds.Clear()
        SqlDataAdapter1.Fill(ds, "TBANKS1")
        SHOWERROR("تعذر تحميل البيانات")
        BS.DataSource = ds
        BS.DataMember = "TBANKS1"
        SqlDataAdapter1.Dispose()
        SqlConnection1.Close()
        ds.EnforceConstraints = True
        SHOWBUTTON()
        DISPLAYTREEVIEW()
        RecordCount()
        FILLCOMBOBOX("TBANKS1", "A2", TEXT2)
        FILLCOMBOBOX("TBANKS1", "A8", TEXT8)
    End Sub

    Private Sub BS_PositionChanged(ByVal sender As Object, _
           ByVal e As System.EventArgs) Handles BS.PositionChanged
        On Error Resume Next
        RecordCount()

    End Sub

    ''' <summary>
    ''' Builds the position label and arrow states from BS. For example, position 0 of 5 rows shows
    ''' 1 and 5, disables First and Previous, and enables Next and Last. An empty table has position
    ''' -1, so it shows 0 and 0 with every arrow disabled.
    ''' </summary>
    Private Sub RecordCount()
        On Error Resume Next
        Dim PrevEnabled As Boolean = False
        Dim Current As Integer
        Dim NextEnabled As Boolean = False
        Dim Total As Integer = BS.Count
        Current = BS.Position + 1
        RECORDSLABEL.Text = Current.ToString & " من " & Total.ToString
        If BS.Position > 0 Then PrevEnabled = True
        If BS.Position < ds.Tables("TBANKS1").Rows.Count - 1 Then NextEnabled = True
        FIRSTBUTTON.Enabled = PrevEnabled
        PREVIOUSBUTTON.Enabled = PrevEnabled
        NEXTBUTTON.Enabled = NextEnabled
        LASTBUTTON.Enabled = NextEnabled

        ' The boxes are unbound, so every navigation path depends on this call to show the new
        ' row.
        Call DISPLAYRECORD()

    End Sub

    Private Sub SHOWBUTTON()
        On Error Resume Next
        SAVEBUTTON.Enabled = BUTTON1
        EDITBUTTON.Enabled = BUTTON2
        DELETEBUTTON.Enabled = BUTTON3
    End Sub

   
    ''' <summary>
    ''' The next code is the highest A1 plus one, so 41 gives 42. On an empty table MAX returns
    ''' NULL, the Integer assignment fails and is skipped, MaxCode stays 0, and the code becomes 1.
    ''' </summary>
    Private Sub MAXRECORD()
        On Error Resume Next
        Dim Query As String = "SELECT MAX(A1) FROM TBANKS1"
        Dim Cmd As SqlCommand = New SqlCommand
        Dim MaxCode As Integer
        With Cmd
            .CommandType = CommandType.Text
            .Connection = SqlConnection1
            ' Closing an already open connection first keeps Open from failing.
            If SqlConnection1.State = ConnectionState.Open Then SqlConnection1.Close()
            SqlConnection1.Open()
            .CommandText = Query
            MaxCode = .ExecuteScalar()
        End With
        ' The next code is written into TEXT1, and SAVERECORD later inserts it as A1.
        TEXT1.Text = Val(MaxCode) + 1
        SqlConnection1.Close()
    End Sub

    ''' <summary>
    ''' Returns True only when SHOWERROR returns False after the insert. The Int parameters receive
    ''' trimmed text or a checkbox value, which is converted when the command runs.
    ''' </summary>
    Private Function SAVERECORD() As Boolean
        On Error Resume Next
        Dim Insert As String = "INSERT INTO TBANKS1(A1, A2, A3, A4, A5, A6, A7, A8, A9, A10, A11, A12) VALUES " & _
         "    (@A1, @A2, @A3, @A4, @A5, @A6, @A7, @A8, @A9, @A10, @A11, @A12)"
        Dim Cmd As SqlCommand = New SqlCommand
        With Cmd
            .CommandType = CommandType.Text
            .Connection = SqlConnection1
            .Parameters.Add("@A1", SqlDbType.Int).Value = TEXT1.Text.Trim
            .Parameters.Add("@A2", SqlDbType.NVarChar).Value = TEXT2.Text.Trim
            .Parameters.Add("@A3", SqlDbType.NVarChar).Value = TEXT3.Text.Trim
            .Parameters.Add("@A4", SqlDbType.NVarChar).Value = TEXT4.Text.Trim
            .Parameters.Add("@A5", SqlDbType.NVarChar).Value = TEXT5.Text.Trim
            .Parameters.Add("@A6", SqlDbType.NVarChar).Value = TEXT6.Text.Trim
            .Parameters.Add("@A7", SqlDbType.NVarChar).Value = TEXT7.Text.Trim
            .Parameters.Add("@A8", SqlDbType.NVarChar).Value = TEXT8.Text.Trim
            .Parameters.Add("@A9", SqlDbType.NVarChar).Value = TEXT9.Text.Trim
            .Parameters.Add("@A10", SqlDbType.NVarChar).Value = TEXT10.Text.Trim
            .Parameters.Add("@A11", SqlDbType.NVarChar).Value = TEXT11.Text.Trim
            ' The checkbox is stored as 1 or 0.
            .Parameters.Add("@A12", SqlDbType.Int).Value = Convert.ToInt32(TEXT12.Checked)
            .CommandText = Insert
        End With
        If SqlConnection1.State = ConnectionState.Open Then SqlConnection1.Close()
        SqlConnection1.Open()
        Cmd.ExecuteNonQuery()
        SqlConnection1.Close()
        Return Not SHOWERROR("لم يتم حفظ السجل")
    End Function
    ''' <summary>
    ''' Checks for duplicate A3 values before an insert and reports the result through the Found
    ''' field, not a return value. Fill opens and closes SqlConnection2 itself.
    ''' </summary>
    Private Sub SEARCHUSERS()
        On Error Resume Next
        Dim SqlConnection2 As SqlConnection
        SqlConnection2 = New SqlConnection(RssModule.constring5)
        Dim SqlDataAdapter2 As SqlDataAdapter

        Dim Query As String = "SELECT A3  FROM TBANKS1 WHERE (TBANKS1.A3)=@A3"
        Dim ds2 As DataSet
        ' Reset on every call so a duplicate found earlier does not block later saves.
        Found = False
        ds2 = New DataSet
        SqlDataAdapter2 = New SqlDataAdapter(Query, SqlConnection2)
        SqlDataAdapter2.SelectCommand.Parameters.AddWithValue("@A3", TEXT3.Text)
        ds2.Clear()
        SqlDataAdapter2.Fill(ds2, "TBANKS1")

        If ds2.Tables(0).Rows.Count >= 1 Then

            MessageBox.Show("تم تسجيل بيانات العميل سابقاً", "تكرار بيانات عميل", MessageBoxButtons.OK, MessageBoxIcon.Error, Windows.Forms.MessageBoxDefaultButton.Button2, MessageBoxOptions.RtlReading)
            TEXT1.Focus()
            Found = True
            Exit Sub
        End If
        SqlDataAdapter2.Dispose()
        SqlConnection2.Close()

    End Sub
   
    ''' <summary>
    ''' Indexes the table directly by BS.Position. This matches only because BS has no sort or
    ''' filter, so its positions follow the table's row order by A1.
    ''' </summary>
    Private Sub DISPLAYRECORD()
        On Error Resume Next

        With Me
            .TEXT2.Text = ds.Tables("TBANKS1").Rows(BS.Position)("A2").ToString
            .TEXT1.Text = ds.Tables("TBANKS1").Rows(BS.Position)("A1").ToString
            .TEXT3.Text = ds.Tables("TBANKS1").Rows(BS.Position)("A3").ToString
            .TEXT4.Text = ds.Tables("TBANKS1").Rows(BS.Position)("A4").ToString
            .TEXT5.Text = ds.Tables("TBANKS1").Rows(BS.Position)("A5").ToString
            .TEXT6.Text = ds.Tables("TBANKS1").Rows(BS.Position)("A6").ToString
            .TEXT7.Text = ds.Tables("TBANKS1").Rows(BS.Position)("A7").ToString
            .TEXT8.Text = ds.Tables("TBANKS1").Rows(BS.Position)("A8").ToString
            .TEXT9.Text = ds.Tables("TBANKS1").Rows(BS.Position)("A9").ToString
            .TEXT10.Text = ds.Tables("TBANKS1").Rows(BS.Position)("A10").ToString
            .TEXT11.Text = ds.Tables("TBANKS1").Rows(BS.Position)("A11").ToString
            ' The text is converted by VB string-to-Boolean rules, so both True/False and numeric
            ' text such as 1/0 set the checkbox.
            .TEXT12.Checked = ds.Tables("TBANKS1").Rows(BS.Position)("A12").ToString

        End With

    End Sub
    ''' <summary>
    ''' Rewrites every column except A1, which identifies the row. As in SAVERECORD, success means
    ''' SHOWERROR returned False.
    ''' </summary>
    Private Function UPDATERECORD() As Boolean
        On Error Resume Next
        Dim update As String = " Update TBANKS1 SET  A2 = @A2, A3= @A3, A4 = @A4, A5 = @A5, A6 = @A6, A7 = @A7, A8 = @A8, A9= @A9, A10= @A10, A11 = @A11, A12 = @A12 WHERE A1 = @A1"
        Dim Cmd As SqlCommand = New SqlCommand
        Cmd.CommandType = CommandType.Text
        Cmd.Connection = SqlConnection1

        With Cmd
            .Parameters.Add("@A1", SqlDbType.Int).Value = TEXT1.Text.Trim
            .Parameters.Add("@A2", SqlDbType.NVarChar).Value = TEXT2.Text.Trim
            .Parameters.Add("@A3", SqlDbType.NVarChar).Value = TEXT3.Text.Trim
            .Parameters.Add("@A4", SqlDbType.NVarChar).Value = TEXT4.Text.Trim
            .Parameters.Add("@A5", SqlDbType.NVarChar).Value = TEXT5.Text.Trim
            .Parameters.Add("@A6", SqlDbType.NVarChar).Value = TEXT6.Text.Trim
            .Parameters.Add("@A7", SqlDbType.NVarChar).Value = TEXT7.Text.Trim
            .Parameters.Add("@A8", SqlDbType.NVarChar).Value = TEXT8.Text.Trim
            .Parameters.Add("@A9", SqlDbType.NVarChar).Value = TEXT9.Text.Trim
            .Parameters.Add("@A10", SqlDbType.NVarChar).Value = TEXT10.Text.Trim
            .Parameters.Add("@A11", SqlDbType.NVarChar).Value = TEXT11.Text.Trim
            .Parameters.Add("@A12", SqlDbType.Int).Value = Convert.ToInt32(TEXT12.Checked)
        End With
        Cmd.CommandText = update
        If SqlConnection1.State = ConnectionState.Open Then SqlConnection1.Close()
        SqlConnection1.Open()
        Cmd.ExecuteNonQuery()
        SqlConnection1.Close()
        Return Not SHOWERROR("لم يتم حفظ السجل")
    End Function


    Private Sub TEXT2_KeyDown(ByVal Sender As Object, _
                               ByVal e As System.Windows.Forms.KeyEventArgs) _
                               Handles TEXT2.KeyDown, TEXT5.KeyDown, TEXT6.KeyDown, TEXT7.KeyDown, TEXT3.KeyDown, TEXT9.KeyDown, TEXT10.KeyDown, TEXT11.KeyDown, TEXT4.KeyDown, TEXT8.KeyDown, TEXT12.KeyDown
        On Error Resume Next

        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter moves focus to the next control in tab order.
                SendKeys.Send("{TAB}")

        End Select

    End Sub
    ''' <summary>
    ''' Adds one root node per row in table order. Column index 2 is the third selected column, and
    ''' its text is what TreeView1_AfterSelect matches against A3.
    ''' </summary>
    Private Sub DISPLAYTREEVIEW()
        On Error Resume Next

        TreeView1.Nodes.Clear()
        ' Marks all rows in ds as unchanged before they are listed.
        ds.AcceptChanges()
        Dim I As Integer
        For I = 0 To ds.Tables("TBANKS1").Rows.Count - 1
            TreeView1.Nodes.Add(ds.Tables("TBANKS1").Rows(I).Item(2).ToString)
        Next

    End Sub
   
    ''' <summary>
    ''' Queries the database for the selected node's A3 text, then moves BS to the first matching
    ''' row by finding its A1 value in BS. If there is no match, the position stays unchanged.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Dim Dataadapter1 As New SqlDataAdapter
        Dim sqlconnection2 As New SqlConnection
        On Error Resume Next
        Dim Query As String = "SELECT A1,A2,A3,A4,A5,A6,A7,A8,A9,A10,A11,A12 FROM TBANKS1 WHERE A3 = @A3"
        sqlconnection2 = New SqlConnection(RssModule.constring5)
        Dim ds2 As New DataSet
        Dataadapter1 = New SqlDataAdapter(Query, sqlconnection2)
        Dataadapter1.SelectCommand.Parameters.AddWithValue("@A3", TreeView1.SelectedNode.Text)
        ds2.Clear()
        Dataadapter1.Fill(ds2)
        If ds2.Tables(0).Rows.Count > 0 Then
            BS.Position = BS.Find("A1", ds2.Tables(0).Rows(0).Item(0))
        End If
        Dataadapter1.Dispose()
        sqlconnection2.Close()
    End Sub
    Private Sub FIRSTBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FIRSTBUTTON.Click
        On Error Resume Next
        BS.Position = 0
        ' Setting the position also raises PositionChanged, which runs RecordCount. The explicit
        ' call repeats the same refresh of the label, the buttons and the boxes.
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
    ''' Blanks the form, proposes the next code in TEXT1, and leaves saving to SAVEBUTTON.
    ''' </summary>
    Private Sub ADDBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ADDBUTTON.Click
        On Error Resume Next
        CLEARDATA1(Me)
        MAXRECORD()
        TEXT2.Focus()
    End Sub

    ''' <summary>
    ''' Row count captured before an insert, so the new row can be selected after the reload.
    ''' </summary>
    Dim Position_Count As Integer
    ''' <summary>
    ''' Position captured before an update and restored after the reload.
    ''' </summary>
    Dim Position_old As Integer
    ''' <summary>
    ''' Set by SEARCHUSERS and read by SAVEBUTTON_Click immediately after.
    ''' </summary>
    Dim Found As Boolean
    Private Sub SAVEBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SAVEBUTTON.Click
        On Error Resume Next
        ' Example: with 5 rows, Position_Count is 5. After the reload there are 6 rows at indexes
        ' 0 to 5. BindingSource clamps the requested 6 to 5, which is the new row, because its A1
        ' is the highest and the table is ordered by A1.
        Position_Count = BS.Count
        SEARCHUSERS()
        If Found Then Exit Sub
        If Not SAVERECORD() Then Exit Sub
        frmBank1_Load(sender, e)
        BS.Position = Position_Count + 1
        RecordCount()

    End Sub

    Private Sub EDITBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EDITBUTTON.Click
        On Error Resume Next
        ' An update never changes A1, and rows are ordered by A1, so the same index shows the same
        ' row after the reload.
        Position_old = BS.Position
        If Not UPDATERECORD() Then Exit Sub
        frmBank1_Load(sender, e)
        BS.Position = Position_old
        RecordCount()
    End Sub

    Private Sub BUTTONCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUTTONCANCEL.Click
        On Error Resume Next
        ' The boxes are unbound, so the following RecordCount call discards typed changes by
        ' redisplaying the current row.
        BS.CancelEdit()
        RecordCount()

    End Sub

    Private Sub DELETEBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DELETEBUTTON.Click
        ' The row is identified by column A1 using the code in TEXT1, and the form then reloads
        ' from the database.
        MYDELETERECORD("TBANKS1", "A1", TEXT1, BS, True)
        frmBank1_Load(sender, e)

    End Sub

End Class
End Namespace
