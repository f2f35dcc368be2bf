Imports System.Data.SqlClient

Namespace Bank
''' <summary>
''' The start form. The user signs in with name and password; the user's row in TUSERS sets the
''' save, edit and delete rights (BUTTON1 to BUTTON3), and then this form opens the four screens.
''' </summary>
Public Class frmBankLogin

    ''' <summary>
    ''' Clears the rights and disables the four screen buttons before checking anything, so an empty
    ''' or wrong entry leaves nobody signed in, even after an earlier good sign-in; only a matching
    ''' TUSERS row reaches SHOWSCREENS(True).
    ''' </summary>
    Private Sub LOGINBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LOGINBUTTON.Click
        SHOWSCREENS(False)
        ' The name is trimmed here and in the query, but the password is checked and compared
        ' exactly as typed.
        If USERTEXT.Text.Trim = "" Or PASSTEXT.Text = "" Then
            MessageBox.Show("الرجاء إدخال اسم المستخدم وكلمة المرور", "تسجيل الدخول", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.RtlReading)
            Exit Sub
        End If
        Dim USERS As New DataTable
        ' Any returned row counts as a sign-in; if several rows match, only the first row's rights
        ' are read below.
        Dim ADAPTER As New SqlDataAdapter("SELECT BUTTON1, BUTTON2, BUTTON3 FROM TUSERS WHERE USERNAME = @USERNAME AND USERPASS = @USERPASS", constring5)
        ADAPTER.SelectCommand.Parameters.Add("@USERNAME", SqlDbType.NVarChar).Value = USERTEXT.Text.Trim
        ADAPTER.SelectCommand.Parameters.Add("@USERPASS", SqlDbType.NVarChar).Value = PASSTEXT.Text
        ADAPTER.Fill(USERS)
        If USERS.Rows.Count = 0 Then
            MessageBox.Show("اسم المستخدم أو كلمة المرور غير صحيحة", "تسجيل الدخول", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.RtlReading)
            Exit Sub
        End If
        ' The three rights go into the module's shared fields, where later code can read them
        ' after this form has opened a screen.
        BUTTON1 = Convert.ToBoolean(USERS.Rows(0)("BUTTON1"))
        BUTTON2 = Convert.ToBoolean(USERS.Rows(0)("BUTTON2"))
        BUTTON3 = Convert.ToBoolean(USERS.Rows(0)("BUTTON3"))
        SHOWSCREENS(True)
    End Sub

    ''' <summary>
    ''' When SIGNEDIN is False this also resets the three rights; when True it keeps the rights just
    ''' read from TUSERS.
    ''' </summary>
    Private Sub SHOWSCREENS(ByVal SIGNEDIN As Boolean)
        If Not SIGNEDIN Then
            BUTTON1 = False
            BUTTON2 = False
            BUTTON3 = False
        End If
        BANK1BUTTON.Enabled = SIGNEDIN
        BANK2BUTTON.Enabled = SIGNEDIN
        BANK3BUTTON.Enabled = SIGNEDIN
        BANK4BUTTON.Enabled = SIGNEDIN
    End Sub

    ''' <summary>
    ''' Each click creates and shows a new modeless form, so the same screen can be open more than
    ''' once.
    ''' </summary>
    Private Sub BANK1BUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BANK1BUTTON.Click
        Dim FRM As New frmBank1
        FRM.Show()
    End Sub

    Private Sub BANK2BUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BANK2BUTTON.Click
        Dim FRM As New frmBank2
        FRM.Show()
    End Sub

    Private Sub BANK3BUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BANK3BUTTON.Click
        Dim FRM As New frmBank3
        FRM.Show()
    End Sub

    Private Sub BANK4BUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BANK4BUTTON.Click
        Dim FRM As New frmBank4
        FRM.Show()
    End Sub
End Class
End Namespace
