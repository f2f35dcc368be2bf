Imports Bank

Public Class SignInTests
    ''' <summary>
    ''' Every test starts from the emptied database with only the admin row. Every box is answered
    ''' OK, so error messages cannot block a test.
    ''' </summary>
    Public Sub New()
        ResetDatabase()
        AnswerMessages(DialogResult.OK)
    End Sub

    <Fact>
    Public Sub RightsComeFromTheUserRowAndTheScreensOpen()
        ' This row grants only the first right.
        Execute("INSERT INTO TUSERS (USERNAME, USERPASS, BUTTON1, BUTTON2, BUTTON3) VALUES ('clerk', 'pw', 1, 0, 0)")
        Dim Login = SignIn("clerk", "pw")
        Assert.True(RssModule.BUTTON1)
        Assert.False(RssModule.BUTTON2)
        Assert.False(RssModule.BUTTON3)
        Dim Screen = OpenScreen(Of frmBank1)(Login.BANK1BUTTON)
        Assert.True(Screen.SAVEBUTTON.Enabled)
        Assert.False(Screen.DELETEBUTTON.Enabled)
        Assert.IsType(Of frmBank4)(OpenScreen(Of frmBank4)(Login.BANK4BUTTON))
        Assert.Empty(Captions)
    End Sub

    <Theory>
    <InlineData("admin", "wrong")>
    <InlineData("", "")>
    Public Sub AWrongOrEmptyEntryLetsNobodyIn(ByVal User As String, ByVal Password As String)
        ' The empty case stops at the empty-field check, which shows the same caption as a wrong
        ' password. Both cases expect one box, no rights and disabled screen buttons.
        Dim Login = SignIn(User, Password)
        Assert.Equal({"تسجيل الدخول"}, Captions)
        Assert.False(RssModule.BUTTON1)
        Assert.False(Login.BANK1BUTTON.Enabled)
    End Sub
End Class
