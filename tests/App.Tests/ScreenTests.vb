Imports Bank

''' <summary>The four screens, each opened from the start form after signing in.</summary>
Public Class ScreenTests
    ''' <summary>
    ''' The constructor resets the database, answers every box Yes and signs in as the admin row,
    ''' which has all three rights. Each test therefore starts signed in, with empty TBANKS tables.
    ''' </summary>
    Private ReadOnly Login As frmBankLogin

    Public Sub New()
        ResetDatabase()
        AnswerMessages(DialogResult.Yes)
        Login = SignIn("admin", "secret")
    End Sub

    <Fact>
    Public Sub CustomersAreAddedMovedPickedEditedAndDeleted()
        Dim Screen = OpenScreen(Of frmBank1)(Login.BANK1BUTTON)
        ' The label reads position, "من", then count, so with no rows it shows "0 من 0".
        Assert.Equal("0 من 0", Screen.RECORDSLABEL.Text)
        ' On an empty table Add puts "1" in TEXT1 and the next Add puts "2". The duplicate test
        ' expects 42 after a seeded 41, one more than the highest stored code.
        Screen.ADDBUTTON.PerformClick()
        Assert.Equal("1", Screen.TEXT1.Text)
        Screen.TEXT2.Text = "القاهرة"
        Screen.TEXT3.Text = "أحمد علي"
        Screen.SAVEBUTTON.PerformClick()
        Screen.ADDBUTTON.PerformClick()
        Assert.Equal("2", Screen.TEXT1.Text)
        Screen.TEXT2.Text = "الإسكندرية"
        Screen.TEXT3.Text = "منى سعيد"
        Screen.TEXT12.Checked = True
        Screen.SAVEBUTTON.PerformClick()
        Assert.Equal("2 من 2", Screen.RECORDSLABEL.Text)
        ' After the saves, the tree lists the names in save order, and the TEXT2 list holds every
        ' value saved so far.
        Assert.Equal({"أحمد علي", "منى سعيد"}, Nodes(Screen.TreeView1))
        Assert.Contains("القاهرة", Screen.TEXT2.Items.Cast(Of String))
        Assert.Contains("الإسكندرية", Screen.TEXT2.Items.Cast(Of String))

        Screen.FIRSTBUTTON.PerformClick()
        Assert.Equal("أحمد علي", Screen.TEXT3.Text)
        Assert.Equal("1 من 2", Screen.RECORDSLABEL.Text)
        Screen.NEXTBUTTON.PerformClick()
        Assert.Equal("منى سعيد", Screen.TEXT3.Text)
        Assert.True(Screen.TEXT12.Checked)
        Screen.PREVIOUSBUTTON.PerformClick()
        Assert.Equal("أحمد علي", Screen.TEXT3.Text)
        Screen.LASTBUTTON.PerformClick()
        Assert.Equal("منى سعيد", Screen.TEXT3.Text)
        ' Setting SelectedNode in code, with no click, must load that node's record into the
        ' fields.
        Screen.TreeView1.SelectedNode = Screen.TreeView1.Nodes(0)
        Assert.Equal("أحمد علي", Screen.TEXT3.Text)

        Screen.TEXT4.Text = "الجيزة"
        ' Edit writes the changed field to the stored row. Cancel afterwards must bring back the
        ' stored value, not the typed one.
        Screen.EDITBUTTON.PerformClick()
        Assert.Equal("الجيزة", Query("SELECT A4 FROM TBANKS1 WHERE A1 = 1").Rows(0)(0))
        Screen.TEXT4.Text = "typed, then cancelled"
        Screen.BUTTONCANCEL.PerformClick()
        Assert.Equal("الجيزة", Screen.TEXT4.Text)

        ' The Yes answer confirms the delete prompt. Its caption is the only one recorded, and the
        ' label and tree shrink to the one record left.
        Screen.DELETEBUTTON.PerformClick()
        Assert.Equal({"حذف سجل"}, Captions)
        Assert.Equal("1 من 1", Screen.RECORDSLABEL.Text)
        Assert.Equal({"منى سعيد"}, Nodes(Screen.TreeView1))
    End Sub

    <Fact>
    Public Sub ACustomerNameSavedTwiceIsWarnedAboutAndNotSaved()
        ' A row seeded with A1 = 41 makes Add offer 42. Saving an A3 already stored shows the
        ' duplicate caption, and the table keeps its single row.
        Execute("INSERT INTO TBANKS1 (A1, A3) VALUES (41, 'أحمد علي')")
        Dim Screen = OpenScreen(Of frmBank1)(Login.BANK1BUTTON)
        Screen.ADDBUTTON.PerformClick()
        Assert.Equal("42", Screen.TEXT1.Text)
        Screen.TEXT3.Text = "أحمد علي"
        Screen.SAVEBUTTON.PerformClick()
        Assert.Equal({"تكرار بيانات عميل"}, Captions)
        Assert.Equal(1, Query("SELECT A1 FROM TBANKS1").Rows.Count)
    End Sub

    <Theory>
    <InlineData(1, "A", "A3")>
    <InlineData(2, "B", "B6")>
    <InlineData(3, "C", "C6")>
    Public Sub ATreePickAfterADeleteShowsThePickedRecord(ByVal Number As Integer, ByVal Prefix As String, ByVal Name As String)
        ' Each of the first three tables gets codes 1 to 4 with names N1 to N4. The code and name
        ' columns differ per table, hence Prefix and Name.
        For Code = 1 To 4
            Execute(String.Format("INSERT INTO TBANKS{0} ({1}1, {2}) VALUES ({3}, 'N{3}')", Number, Prefix, Name, Code))
        Next
        ' The form is reached by its button's name, so one body serves three form types; Find also
        ' searches nested controls.
        Dim Screen = OpenScreen(Of Form)(Login.Controls.Find("BANK" & Number & "BUTTON", True)(0))
        Dim Find = Function(ControlName As String) Screen.Controls.Find(ControlName, True)(0)
        ' Next moves to code 2 and Delete removes it. Picking the second node must then show code
        ' 3, so each tree node must still lead to its own record after the delete.
        CType(Find("NEXTBUTTON"), Button).PerformClick()
        CType(Find("DELETEBUTTON"), Button).PerformClick()
        Dim Tree = CType(Find("TreeView1"), TreeView)
        Assert.Equal({"N1", "N3", "N4"}, Nodes(Tree))
        Tree.SelectedNode = Tree.Nodes(1)
        Assert.Equal("3", Find("TEXT1").Text)
    End Sub

    ' A save without Add repeats the shown code; an edit of an amount that is no number.
    <Theory>
    <InlineData(1, "A", "TEXT5", "typed", "SAVEBUTTON")>
    <InlineData(2, "B", "TEXT5", "typed", "SAVEBUTTON")>
    <InlineData(3, "C", "TEXT5", "typed", "SAVEBUTTON")>
    <InlineData(4, "D", "TEXT5", "typed", "SAVEBUTTON")>
    <InlineData(2, "B", "TEXT8", "خمسة", "EDITBUTTON")>
    <InlineData(3, "C", "TEXT8", "خمسة", "EDITBUTTON")>
    <InlineData(4, "D", "TEXT8", "خمسة", "EDITBUTTON")>
    Public Sub AFailedSaveOrEditIsToldAndKeepsTheTyping(ByVal Number As Integer, ByVal Prefix As String, ByVal Field As String, ByVal Value As String, ByVal Button As String)
        Execute(String.Format("INSERT INTO TBANKS{0} ({1}1, {1}8) VALUES (1, 5)", Number, Prefix))
        Dim Screen = OpenScreen(Of Form)(Login.Controls.Find("BANK" & Number & "BUTTON", True)(0))
        Dim Find = Function(ControlName As String) Screen.Controls.Find(ControlName, True)(0)
        Find(Field).Text = Value
        ' Whichever way it fails, exactly one box with the not-saved caption must appear. The
        ' typed text stays in the field, and the single seeded row keeps its amount of 5.
        CType(Find(Button), Button).PerformClick()
        Assert.Equal({"لم يتم حفظ السجل"}, Captions)
        Assert.Equal(Value, Find(Field).Text)
        Dim Rows = Query("SELECT " & Prefix & "8 FROM TBANKS" & Number).Rows
        Assert.Equal(1, Rows.Count)
        ' CDbl lets one assert compare the stored amount whatever numeric type the column comes
        ' back as.
        Assert.Equal(5.0, CDbl(Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub AccountsStoreDateAndAmountAndShowTheAmountInWords()
        Execute("INSERT INTO TBANKS1 (A1, A3) VALUES (1, 'أحمد علي')")
        Dim Screen = OpenScreen(Of frmBank2)(Login.BANK2BUTTON)
        ' The seeded customer appears in TEXT6's list as soon as the screen opens.
        Assert.Equal({"أحمد علي"}, Screen.TEXT6.Items.Cast(Of String))
        Screen.ADDBUTTON.PerformClick()
        Screen.TEXT2.Text = "توفير"
        Screen.TEXT3.Value = New Date(2026, 12, 16)
        Screen.TEXT6.Text = "أحمد علي"
        ' TEXT9 fills as the amount is typed, before any save: 1250.5 splits into 1250 whole and
        ' 50 in the fraction.
        Screen.TEXT8.Text = "1250.5"
        Assert.Equal("ألف ومائتان وخمسون جنيه مصري وخمسون قرش", Screen.TEXT9.Text)
        Screen.TEXT4.Text = "فرع القاهرة"
        Screen.SAVEBUTTON.PerformClick()
        Screen.ADDBUTTON.PerformClick()
        Screen.TEXT3.Value = New Date(2026, 4, 20)
        ' A name missing from TEXT6's list is still accepted as typed and saved.
        Screen.TEXT6.Text = "منى سعيد"
        Screen.TEXT8.Text = "20"
        Screen.SAVEBUTTON.PerformClick()
        Dim Row = Query("SELECT B3, B4, B8, B9 FROM TBANKS2 WHERE B1 = 1").Rows(0)
        Assert.Equal(New Date(2026, 12, 16), Row("B3"))
        Assert.Equal("فرع القاهرة", Row("B4"))
        Assert.Equal(1250.5, Row("B8"))
        Assert.Equal("ألف ومائتان وخمسون جنيه مصري وخمسون قرش", Row("B9"))
        Assert.Equal({"أحمد علي", "منى سعيد"}, Nodes(Screen.TreeView1))
        Assert.Equal("2 من 2", Screen.RECORDSLABEL.Text)

        Screen.TreeView1.SelectedNode = Screen.TreeView1.Nodes(0)
        Assert.Equal("1250.5", Screen.TEXT8.Text)
        Assert.Equal("فرع القاهرة", Screen.TEXT4.Text)
        Assert.Contains("فرع القاهرة", Screen.TEXT4.Items.Cast(Of String))
        Screen.TEXT7.Text = "ملاحظة"
        ' The picked record's date was loaded into TEXT3, so the edit must write B7 and leave B3
        ' as it was first saved.
        Screen.EDITBUTTON.PerformClick()
        Row = Query("SELECT B3, B7 FROM TBANKS2 WHERE B1 = 1").Rows(0)
        Assert.Equal("ملاحظة", Row("B7"))
        Assert.Equal(New Date(2026, 12, 16), Row("B3"))
        Screen.DELETEBUTTON.PerformClick()
        Assert.Equal({"منى سعيد"}, Nodes(Screen.TreeView1))
    End Sub

    <Fact>
    Public Sub OpenedAccountsAreSavedPickedEditedAndDeleted()
        Execute("INSERT INTO TBANKS1 (A1, A3) VALUES (1, 'أحمد علي')")
        Dim Screen = OpenScreen(Of frmBank3)(Login.BANK3BUTTON)
        Assert.Equal({"أحمد علي"}, Screen.TEXT6.Items.Cast(Of String))
        Screen.ADDBUTTON.PerformClick()
        Screen.TEXT3.Text = "جاري"
        Screen.TEXT4.Value = New Date(2026, 1, 31)
        Screen.TEXT6.Text = "أحمد علي"
        Screen.TEXT8.Text = "2000"
        ' 2000 gives the dual word for two thousand on its own, since GROUPWORDS returns it for a
        ' count of 2 with no number before it.
        Assert.Equal("ألفان جنيه مصري", Screen.TEXT9.Text)
        Screen.SAVEBUTTON.PerformClick()
        Screen.ADDBUTTON.PerformClick()
        Screen.TEXT4.Value = New Date(2026, 2, 10)
        Screen.TEXT6.Text = "منى سعيد"
        Screen.TEXT8.Text = "15.75"
        Screen.SAVEBUTTON.PerformClick()
        Dim Row = Query("SELECT C4, C8, C9 FROM TBANKS3 WHERE C1 = 2").Rows(0)
        Assert.Equal(15.75, Row("C8"))
        ' 75 comes out units first, then tens, because BELOWTHOUSAND adds ONES(5) before TENS(7).
        Assert.Equal("خمسة عشر جنيه مصري وخمسة وسبعون قرش", Row("C9"))
        Assert.Contains("جاري", Screen.TEXT3.Items.Cast(Of String))

        Screen.TreeView1.SelectedNode = Screen.TreeView1.Nodes(0)
        Assert.Equal("2000", Screen.TEXT8.Text)
        Screen.TEXT5.Text = "فرع المعادي"
        Screen.EDITBUTTON.PerformClick()
        ' The edit must store the new C5 and keep the C4 date the record was saved with.
        Row = Query("SELECT C4, C5 FROM TBANKS3 WHERE C1 = 1").Rows(0)
        Assert.Equal("فرع المعادي", Row("C5"))
        Assert.Equal(New Date(2026, 1, 31), Row("C4"))
        Screen.DELETEBUTTON.PerformClick()
        Assert.Equal("1 من 1", Screen.RECORDSLABEL.Text)
    End Sub

    <Fact>
    Public Sub TransfersArePickedByAccountInTheTree()
        Dim Screen = OpenScreen(Of frmBank4)(Login.BANK4BUTTON)
        ' Substring(4, 1) takes the digit after "ACC-", so ACC-200, saved first, gets day 2 and
        ' ACC-100 gets day 1.
        For Each Account In {"ACC-200", "ACC-100"}
            Screen.ADDBUTTON.PerformClick()
            Screen.TEXT2.Value = New Date(2026, 5, CInt(Account.Substring(4, 1)))
            Screen.TEXT3.Text = "تحويل"
            For Each Amount In {Screen.TEXT8, Screen.TEXT9, Screen.TEXT10, Screen.TEXT11}
                Amount.Text = "100.5"
            Next
            Screen.TEXT14.Text = Account
            Screen.SAVEBUTTON.PerformClick()
        Next
        ' The tree keeps save order, not the text order of the accounts. So code 2 is ACC-100,
        ' whose D8 the next line checks.
        Assert.Equal({"ACC-200", "ACC-100"}, Nodes(Screen.TreeView1))
        Assert.Equal(100.5, Query("SELECT D8 FROM TBANKS4 WHERE D1 = 2").Rows(0)(0))
        ' The first node, ACC-200, must load code 1 at position 1 of 2.
        Screen.TreeView1.SelectedNode = Screen.TreeView1.Nodes(0)
        Assert.Equal("1", Screen.TEXT1.Text)
        Assert.Equal("1 من 2", Screen.RECORDSLABEL.Text)
        Screen.TEXT15.Text = "تم"
        Screen.EDITBUTTON.PerformClick()
        Assert.Equal("تم", Query("SELECT D15 FROM TBANKS4 WHERE D1 = 1").Rows(0)(0))
        ' The edit must keep the day-2 date that ACC-200 was saved with.
        Assert.Equal(New Date(2026, 5, 2), Query("SELECT D2 FROM TBANKS4 WHERE D1 = 1").Rows(0)(0))
        Screen.DELETEBUTTON.PerformClick()
        Assert.Equal({"ACC-100"}, Nodes(Screen.TreeView1))
    End Sub
End Class
