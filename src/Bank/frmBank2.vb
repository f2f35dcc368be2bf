' A record form for table TBANKS2 that loads the whole table into the dataset ds, steps through it
' with a BindingSource, and writes new or changed rows straight to the database with parameterised
' commands. The text boxes are not data-bound. RecordCount refreshes the position label and the
' navigation buttons, then calls DISPLAYRECORD, which copies the row at BS.Position into the
' boxes. Every change of position, whether from the buttons, the tree view or a reload, raises
' PositionChanged and so ends in RecordCount. After a save, edit or delete the form reruns its
' Load handler to refill ds from the database, and then sets a position again. Nearly every method
' runs under On Error Resume Next, so a failing step is skipped and the method carries on.
Imports System.Data.SqlClient

Namespace Bank
Public Class frmBank2
    ''' <summary>
    ''' Declared WithEvents so that BS_PositionChanged can handle its PositionChanged event; the
    ''' Load handler binds it to the TBANKS2 table of ds.
    ''' </summary>
    Dim WithEvents BS As New BindingSource

     '----------------------- LOAD THE FORM --------------------------------------------
    Private Sub frmBank2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each failing statement is skipped and the next one runs. A failed Open or Fill is shown
        ' to the user, then the form still binds and displays whatever ds holds.
        On Error Resume Next

        ' The connection is opened here only for the fill and is closed again below; the save,
        ' update and max queries each reopen it themselves.
        SqlConnection1.ConnectionString = constring5
        ' Constraints stay off while ds is cleared and refilled, and are turned back on once the
        ' fill is done.
        ds.EnforceConstraints = False
        SqlConnection1.Open()

        'TBANKS2 = NAME OF TABLE B1,B2,...AND SO ON ARE NAMES OF FIELDS 
        Dim selectsql As String = "SELECT * FROM TBANKS2 ORDER BY B1"
        ' A new adapter is built on every load, because the Load handler also reruns after each
        ' save, edit and delete.
        SqlDataAdapter1 = New SqlDataAdapter(selectsql, SqlConnection1)
        ' Clearing first makes a reload replace the rows instead of adding to them.
        ds.Clear()
        'TBANKS2 = NAME OF TABLE
        SqlDataAdapter1.Fill(ds, "TBANKS2")
        ' SHOWERROR is called with a message straight after the fill; its Boolean result is not
        ' used here.
        SHOWERROR("تعذر تحميل البيانات")
        BS.DataSource = ds ' CONNECTION BETWEEN Bindingsource AND ds
        BS.DataMember = "TBANKS2" '  TABLE DATA
        SqlDataAdapter1.Dispose()
        SqlConnection1.Close()
        ds.EnforceConstraints = True


        SHOWBUTTON()

        ' The tree is rebuilt from ds on every load, so it lists the rows just fetched.
        DISPLAYTREEVIEW()

        RecordCount()

        ' The TEXT2 and TEXT4 lists come from columns B2 and B4 of TBANKS2, and the TEXT6 list
        ' comes from column A3 of TBANKS1.
        FILLCOMBOBOX("TBANKS2", "B2", TEXT2)
        FILLCOMBOBOX("TBANKS2", "B4", TEXT4)

        FILLCOMBOBOX("TBANKS1", "A3", TEXT6)


    End Sub

    '------------------------ RECORD COUNT -------------------------------------------
    Private Sub BS_PositionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BS.PositionChanged
        On Error Resume Next
        ' This fires on every position change, so the navigation handlers, which also call
        ' RecordCount, refresh twice when the position actually moves.
        RecordCount()
    End Sub
    Private Sub RecordCount()
        On Error Resume Next

        Dim Firstisenabled As Boolean = False
        Dim Nextisenabled As Boolean = False

        Dim recordtotal As Integer = BS.Count
        ' Position is zero-based and the label shows it one-based. For example, Position 2 in 5
        ' rows shows 3 and 5 joined by the separator text. With no rows, Position is -1 and the
        ' label shows 0 and 0.
        Dim current As Integer = BS.Position + 1
        RECORDSLABEL.Text = current.ToString & " من " & recordtotal.ToString

        ' With 5 rows, Position 0 disables First and Previous, and Position 4 disables Next and
        ' Last.
        If BS.Position > 0 Then Firstisenabled = True
        If BS.Position < ds.Tables("TBANKS2").Rows.Count - 1 Then Nextisenabled = True
        FIRSTBUTTON.Enabled = Firstisenabled
        PREVIOUSBUTTON.Enabled = Firstisenabled
        NEXTBUTTON.Enabled = Nextisenabled
        LASTBUTTON.Enabled = Nextisenabled

        DISPLAYRECORD()

    End Sub

    '------------------------- SHOW BUTTON IN THE PROGRAM ------------------------------

    Private Sub SHOWBUTTON()
        On Error Resume Next
        ' The enabled state of Save, Edit and Delete is taken from BUTTON1, BUTTON2 and BUTTON3 on
        ' each load.
        SAVEBUTTON.Enabled = BUTTON1
        EDITBUTTON.Enabled = BUTTON2
        DELETEBUTTON.Enabled = BUTTON3
    End Sub

    ' -------------------- MAKE IT WHEN PRESS BUTTON ENTER JUMP TO THE NEXT COMOBOBOX-----------
    Private Sub TEXT2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TEXT4.KeyDown, TEXT9.KeyDown, TEXT7.KeyDown, TEXT6.KeyDown, TEXT5.KeyDown, TEXT3.KeyDown, TEXT2.KeyDown, TEXT8.KeyDown

        On Error Resume Next
        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter is turned into a Tab keystroke, so focus moves to the next control in tab
                ' order.
                SendKeys.Send("{TAB}")
        End Select

    End Sub

    '-------------------------- MAX RECORD -------------------------------------------
    Private Sub MAXRECORD()
        On Error Resume Next
        Dim selectstring As String = "SELECT MAX(B1) FROM TBANKS2"
        Dim mycomm As New SqlCommand
        Dim MAXIMUM As Integer
        With mycomm
            .CommandType = CommandType.Text
            .Connection = SqlConnection1
            ' Closing first lets Open succeed even if an earlier skipped error left the connection
            ' open.
            If SqlConnection1.State = ConnectionState.Open Then SqlConnection1.Close()
            SqlConnection1.Open()
            .CommandText = selectstring
            ' On an empty table MAX gives NULL, the assignment to the Integer fails and is
            ' skipped, and MAXIMUM stays 0.
            MAXIMUM = .ExecuteScalar()
        End With

        ' The next number is one past the highest: a largest B1 of 41 gives 42, and an empty table
        ' gives 1.
        TEXT1.Text = Val(MAXIMUM) + 1


        SqlConnection1.Close()
    End Sub

    '-------------------------------- SAVE RECORD ------------------------------------

    Private Function SAVERECORD() As Boolean
        On Error Resume Next
        Dim CommandString As String
        Dim MYcommand As SqlCommand
        'TBANKS2 = NAME OF TABLE B1,B2,...AND SO ON ARE NAMES OF FIELDS 
        CommandString = "INSERT INTO TBANKS2(B1, B2, B3, B4, B5, B6, B7, B8, B9) VALUES     (@B1, @B2, @B3, @B4, @B5, @B6, @B7, @B8, @B9)"
        MYcommand = New SqlCommand

        With MYcommand
            .CommandType = CommandType.Text
            .Connection = SqlConnection1
            'TEXT1 = NAME OF YOUR TEXTBOX B1 IS NAME OF FIELD OF YOUR DATABASE AND Int is numeric number
            .Parameters.Add("@B1", SqlDbType.Int).Value = TEXT1.Text.Trim
            .Parameters.Add("@B2", SqlDbType.NVarChar).Value = TEXT2.Text.Trim
            ' B3 and B8 are sent as text under DateTime and Float types. SqlClient converts them
            ' when the command runs, and text it cannot convert makes ExecuteNonQuery fail; that
            ' error is skipped like any other.
            .Parameters.Add("@B3", SqlDbType.DateTime).Value = TEXT3.Text.Trim
            .Parameters.Add("@B4", SqlDbType.NVarChar).Value = TEXT4.Text.Trim
            .Parameters.Add("@B5", SqlDbType.NVarChar).Value = TEXT5.Text.Trim
            .Parameters.Add("@B6", SqlDbType.NVarChar).Value = TEXT6.Text.Trim
            .Parameters.Add("@B7", SqlDbType.NVarChar).Value = TEXT7.Text.Trim
            .Parameters.Add("@B8", SqlDbType.Float).Value = TEXT8.Text.Trim
            .Parameters.Add("@B9", SqlDbType.NVarChar).Value = TEXT9.Text.Trim
            .CommandText = CommandString
        End With

        If SqlConnection1.State = ConnectionState.Open Then SqlConnection1.Close()

        SqlConnection1.Open()
        MYcommand.ExecuteNonQuery()
        SqlConnection1.Close()
        ' The result is the negation of SHOWERROR, so the caller goes on only when SHOWERROR
        ' returns False.
        Return Not SHOWERROR("لم يتم حفظ السجل")
    End Function


    '-------------------------- DISPLAY RECORD ----------------------------------------
    Private Sub DISPLAYRECORD()
        On Error Resume Next
        'TBANKS2 NAME OF TABLE B1 B2.....AND SO ON ARE NAMES OF FIELDS 
        'TEXT1 NAME OF TEXTBOX ON YOUR FORM THAT CONTAINS B1 FIELD ON YOUR DATABASE

        With Me
            ' Rows are read by BS.Position, which lines up with the ds row order because BS has no
            ' sort or filter set; the SELECT orders the rows by B1. With no rows, Position is -1,
            ' every line fails and is skipped, and the boxes keep their previous text.
            .TEXT2.Text = ds.Tables("TBANKS2").Rows(BS.Position).Item("B2").ToString
            .TEXT1.Text = ds.Tables("TBANKS2").Rows(BS.Position).Item("B1").ToString
            .TEXT3.Value = ds.Tables("TBANKS2").Rows(BS.Position).Item("B3")
            .TEXT4.Text = ds.Tables("TBANKS2").Rows(BS.Position).Item("B4").ToString
            .TEXT5.Text = ds.Tables("TBANKS2").Rows(BS.Position).Item("B5").ToString
            .TEXT6.Text = ds.Tables("TBANKS2").Rows(BS.Position).Item("B6").ToString
            .TEXT7.Text = ds.Tables("TBANKS2").Rows(BS.Position).Item("B7").ToString
            ' TEXT8 is set before TEXT9, so TEXT8_TextChanged fills TEXT9 first and the stored B9
            ' then overwrites it.
            .TEXT8.Text = ds.Tables("TBANKS2").Rows(BS.Position).Item("B8").ToString
            .TEXT9.Text = ds.Tables("TBANKS2").Rows(BS.Position).Item("B9").ToString

        End With


    End Sub

    '----------------------------------- UPDATE RECORD -------------------------------
    Private Function UPDATERECORD() As Boolean
        On Error Resume Next
        Dim commandstring As String
        Dim mycommand As SqlCommand
        'TBANKS2 NAME OF TABLE B1 B2 AND SO ON NAME OF TEXT FIELDS ON TABLEOF DATABASE
        commandstring = " Update TBANKS2 SET  B2 = @B2, B3= @B3, B4 = @B4, B5 = @B5, B6 = @B6, B7 = @B7, B8 = @B8, B9= @B9 WHERE B1 = @B1"
        mycommand = New SqlCommand

        mycommand.CommandType = CommandType.Text
        mycommand.Connection = SqlConnection1

        With mycommand
            .Parameters.Add("@B1", SqlDbType.Int).Value = TEXT1.Text.Trim
            .Parameters.Add("@B2", SqlDbType.NVarChar).Value = TEXT2.Text.Trim
            .Parameters.Add("@B3", SqlDbType.DateTime).Value = TEXT3.Text.Trim
            .Parameters.Add("@B4", SqlDbType.NVarChar).Value = TEXT4.Text.Trim
            .Parameters.Add("@B5", SqlDbType.NVarChar).Value = TEXT5.Text.Trim
            .Parameters.Add("@B6", SqlDbType.NVarChar).Value = TEXT6.Text.Trim
            .Parameters.Add("@B7", SqlDbType.NVarChar).Value = TEXT7.Text.Trim
            .Parameters.Add("@B8", SqlDbType.Float).Value = TEXT8.Text.Trim
            .Parameters.Add("@B9", SqlDbType.NVarChar).Value = TEXT9.Text.Trim
        End With

        mycommand.CommandText = commandstring

        If SqlConnection1.State = ConnectionState.Open Then SqlConnection1.Close()
        SqlConnection1.Open()

        mycommand.ExecuteNonQuery()

        SqlConnection1.Close()
        ' As in SAVERECORD, the result is True only when SHOWERROR returns False.
        Return Not SHOWERROR("لم يتم حفظ السجل")
    End Function
    '---------------------------- DISPLAY TREE VIEW ------------------------------------

    Private Sub DISPLAYTREEVIEW()
        On Error Resume Next
        TreeView1.Nodes.Clear()
        ' AcceptChanges commits any pending row states in ds before the nodes are read.
        ds.AcceptChanges()
        For i As Integer = 0 To ds.Tables("TBANKS2").Rows.Count - 1
            ' One node is added per row, in ds order, using the text of column index 5;
            ' AfterSelect looks that text up in column B6. Duplicate values give duplicate nodes.
            TreeView1.Nodes.Add(ds.Tables("TBANKS2").Rows(i).Item(5).ToString)
        Next
    End Sub
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        On Error Resume Next

        Dim selectstring As String = "SELECT B1,B2,B3,B4,B5,B6,B7,B8,B9 FROM TBANKS2 WHERE B6 = @B6"

        ' A separate connection and dataset keep this lookup away from SqlConnection1 and ds; Fill
        ' opens and closes the connection itself.
        Dim MYTREEVIEWCONNECTION = New SqlConnection(constring5)
        Dim MYTREEVIEWCATEGORY As New DataSet

        Dim myadapter = New SqlDataAdapter(selectstring, MYTREEVIEWCONNECTION)
        myadapter.SelectCommand.Parameters.Add("@B6", SqlDbType.NVarChar).Value = TreeView1.SelectedNode.Text

        MYTREEVIEWCATEGORY.Clear()
        myadapter.Fill(MYTREEVIEWCATEGORY)

        If MYTREEVIEWCATEGORY.Tables(0).Rows.Count > 0 Then
            ' Only the first matching row is used. Its B1 is found in BS and the position is set,
            ' which fires PositionChanged and redisplays the record. The query has no ORDER BY, so
            ' when several rows share the B6 value, which one comes first is not fixed.
            BS.Position = BS.Find("B1", MYTREEVIEWCATEGORY.Tables(0).Rows(0).Item(0))
        End If

        'BS = NAME OF BINDINGSOURCE1 TO NAVIGATE FROM RECORD TO RECORD


        myadapter.Dispose()
        MYTREEVIEWCONNECTION.Close()

    End Sub

    '---------------------------------- NAVIGATION CODE --------------------------------
    '------------------------------ GO TO FIRST RECORD --------------------------------
    Private Sub FIRSTBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FIRSTBUTTON.Click
        On Error Resume Next
        ' If the position is already 0, no PositionChanged fires, so this explicit call is what
        ' refreshes the display.
        BS.Position = 0
        RecordCount()
    End Sub
    '---------------------------- GO TO PREVIOUS RECORD --------------------------------
    Private Sub PREVIOUSBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PREVIOUSBUTTON.Click
        On Error Resume Next
        BS.Position = BS.Position - 1
        RecordCount()
    End Sub
    '----------------------------------- GO TO NEXT RECORD -----------------------------
    Private Sub NEXTBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NEXTBUTTON.Click
        On Error Resume Next
        BS.Position = BS.Position + 1
        RecordCount()
    End Sub
    '----------------------------------- GO TO LAST RECORD -----------------------------

    Private Sub LASTBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LASTBUTTON.Click
        On Error Resume Next
        BS.Position = BS.Count - 1
        RecordCount()
    End Sub

    '-------------------------------- ADD RECORD -------------------------------------
    Private Sub ADDBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ADDBUTTON.Click
        On Error Resume Next
        ' The form is cleared and TEXT1 gets the next B1 from MAXRECORD; nothing is written until
        ' Save is pressed.
        CLEARDATA1(Me)
        MAXRECORD()
        TEXT2.Focus()
    End Sub
    '-------------------------------- SAVE CLICK ------------------------------------
    Private Sub SAVEBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SAVEBUTTON.Click
        On Error Resume Next
        Static i As Integer
        ' The row count before saving is kept so that a position can be set after the reload that
        ' follows.
        i = BS.Count
        If Not SAVERECORD() Then Exit Sub
        ' Rerunning the Load handler refills ds with the new row and rebuilds the tree and the
        ' combo lists.
        frmBank2_Load(sender, e)
        BS.Position = i + 1
        RecordCount()
    End Sub

    Private Sub EDITBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EDITBUTTON.Click
        On Error Resume Next
        Static D As Integer
        ' The position is kept across the reload. Rows are ordered by B1 and the update does not
        ' change B1, so the edited row comes back at the same index.
        D = BS.Position
        If Not UPDATERECORD() Then Exit Sub

        frmBank2_Load(sender, e)
        BS.Position = D
        RecordCount()
    End Sub

    Private Sub BUTTONCANCEL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BUTTONCANCEL.Click
        On Error Resume Next
        ' The text boxes are not bound, so it is the RecordCount call that puts the current row's
        ' stored values back into them.
        BS.CancelEdit()
        RecordCount()
    End Sub

    '---------------------------- DELETE RECORD ------------------------------------
    Private Sub DELETEBUTTON_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DELETEBUTTON.Click

        'mydeleterecord(Table name of database, field name, textbox that content record on textbox, binding source) ,true if you want to ask question do you want to delete the record yes/no, false if you will delete record without asking
        MYDELETERECORD("TBANKS2", "B1", TEXT1, BS, True)
        ' The Load handler runs again so that ds, the tree and the record count reflect the table
        ' after the delete call.
        frmBank2_Load(sender, e)
    End Sub

    ' ----------------------- AMOUNT IN WORDS ---------------------------------- 
    Private Sub TEXT8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TEXT8.TextChanged
        On Error Resume Next
        ' Val reads the leading number of the text, so "1250.5" gives 1250.5 and empty or
        ' non-numeric text gives 0. That value, as a Decimal, is passed with "EGYPT" to CALSATRO,
        ' and the result replaces TEXT9, which is saved as B9.
        TEXT9.Text = CALSATRO(CDec(Val(TEXT8.Text)), "EGYPT")

    End Sub
End Class
End Namespace
