Imports System.Configuration
Imports System.Data.SqlClient

Namespace Bank
''' <summary>
''' Shared by the bank screens: the connection string, the signed-in user's rights and the helpers
''' the forms call.
''' </summary>
Public Module RssModule
    ' Read from the program's settings (App.config), so it points at this machine's server.
    Public constring5 As String = ConfigurationManager.ConnectionStrings("constring5").ConnectionString

    ' The rights of the signed-in user: save, edit and delete.
    Public BUTTON1 As Boolean
    Public BUTTON2 As Boolean
    Public BUTTON3 As Boolean

    ''' <summary>
    ''' Fills the combo box's list with the distinct, non-empty values already stored in the
    ''' column. The text shown in the box is kept.
    ''' </summary>
    Public Sub FILLCOMBOBOX(ByVal TABLENAME As String, ByVal FIELDNAME As String, ByVal COMBO As ComboBox)
        Dim TEXT As String = COMBO.Text
        Dim TABLE As New DataTable
        Dim ADAPTER As New SqlDataAdapter("SELECT DISTINCT " & FIELDNAME & " FROM " & TABLENAME & _
            " WHERE " & FIELDNAME & " IS NOT NULL AND " & FIELDNAME & " <> '' ORDER BY " & FIELDNAME, constring5)
        ADAPTER.Fill(TABLE)
        COMBO.Items.Clear()
        For Each ROW As DataRow In TABLE.Rows
            COMBO.Items.Add(ROW(0).ToString)
        Next
        COMBO.Text = TEXT
    End Sub

    ''' <summary>
    ''' Empties the form's text and combo boxes and unticks its check boxes.
    ''' </summary>
    Public Sub CLEARDATA1(ByVal FRM As Form)
        For Each CTRL As Control In FRM.Controls
            If TypeOf CTRL Is TextBox Or TypeOf CTRL Is ComboBox Then CTRL.Text = ""
            If TypeOf CTRL Is CheckBox Then CType(CTRL, CheckBox).Checked = False
        Next
    End Sub

    ''' <summary>
    ''' Deletes the row whose FIELDNAME equals the text box's value. When ASK is True the user is
    ''' asked first, and answering No deletes nothing.
    ''' </summary>
    Public Sub MYDELETERECORD(ByVal TABLENAME As String, ByVal FIELDNAME As String, ByVal TEXTBOX As TextBox, ByVal BS As BindingSource, ByVal ASK As Boolean)
        If ASK Then
            If MessageBox.Show("هل تريد حذف هذا السجل؟", "حذف سجل", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                MessageBoxDefaultButton.Button2, MessageBoxOptions.RtlReading) <> DialogResult.Yes Then Exit Sub
        End If
        Using CONN As New SqlConnection(constring5)
            Dim CMD As New SqlCommand("DELETE FROM " & TABLENAME & " WHERE " & FIELDNAME & " = @VALUE", CONN)
            CMD.Parameters.AddWithValue("@VALUE", TEXTBOX.Text.Trim)
            CONN.Open()
            CMD.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' For the screens' routines that run under On Error Resume Next: when one of their statements
    ''' failed, the error is shown under the caption and True is returned. With no error nothing shows.
    ''' </summary>
    Public Function SHOWERROR(ByVal CAPTION As String) As Boolean
        If Err.Number = 0 Then Return False
        MessageBox.Show(Err.Description, CAPTION, MessageBoxButtons.OK, MessageBoxIcon.Error, _
            MessageBoxDefaultButton.Button1, MessageBoxOptions.RtlReading)
        Return True
    End Function

    ''' <summary>
    ''' The amount in Arabic words in the country's currency. For "EGYPT" 1250.5 gives
    ''' "ألف ومائتان وخمسون جنيه مصري وخمسون قرش". Zero gives an empty text.
    ''' </summary>
    Public Function CALSATRO(ByVal AMOUNT As Decimal, ByVal COUNTRY As String) As String
        Dim MAINUNIT As String = "", SUBUNIT As String = ""
        If COUNTRY = "EGYPT" Then
            MAINUNIT = "جنيه مصري"
            SUBUNIT = "قرش"
        End If
        Dim WHOLE As Long = CLng(Math.Floor(Math.Abs(AMOUNT)))
        Dim FRACTION As Long = CLng(Math.Round((Math.Abs(AMOUNT) - WHOLE) * 100))
        If FRACTION = 100 Then
            WHOLE += 1
            FRACTION = 0
        End If
        Dim RESULT As String = ""
        If WHOLE > 0 Then RESULT = NUMBERWORDS(WHOLE) & " " & MAINUNIT
        If FRACTION > 0 Then
            If RESULT <> "" Then RESULT &= " و"
            RESULT &= NUMBERWORDS(FRACTION) & " " & SUBUNIT
        End If
        Return RESULT
    End Function

    Private ReadOnly ONES() As String = {"", "واحد", "اثنان", "ثلاثة", "أربعة", "خمسة", "ستة", "سبعة", "ثمانية", "تسعة", "عشرة", _
        "أحد عشر", "اثنا عشر", "ثلاثة عشر", "أربعة عشر", "خمسة عشر", "ستة عشر", "سبعة عشر", "ثمانية عشر", "تسعة عشر"}
    Private ReadOnly TENS() As String = {"", "", "عشرون", "ثلاثون", "أربعون", "خمسون", "ستون", "سبعون", "ثمانون", "تسعون"}
    Private ReadOnly HUNDREDS() As String = {"", "مائة", "مائتان", "ثلاثمائة", "أربعمائة", "خمسمائة", "ستمائة", "سبعمائة", "ثمانمائة", "تسعمائة"}

    ' Words for 1 to 999, parts joined with "و".
    Private Function BELOWTHOUSAND(ByVal N As Long) As String
        Dim PARTS As New List(Of String)
        If N >= 100 Then PARTS.Add(HUNDREDS(N \ 100))
        Dim REST As Long = N Mod 100
        If REST > 0 And REST < 20 Then
            PARTS.Add(ONES(REST))
        ElseIf REST >= 20 Then
            If REST Mod 10 > 0 Then PARTS.Add(ONES(REST Mod 10))
            PARTS.Add(TENS(REST \ 10))
        End If
        Return String.Join(" و", PARTS)
    End Function

    ' A group of thousands or millions: one, two, three to ten (plural) and more.
    Private Function GROUPWORDS(ByVal N As Long, ByVal ONE As String, ByVal TWO As String, ByVal PLURAL As String) As String
        If N = 1 Then Return ONE
        If N = 2 Then Return TWO
        If N <= 10 Then Return BELOWTHOUSAND(N) & " " & PLURAL
        Return BELOWTHOUSAND(N) & " " & ONE
    End Function

    Private Function NUMBERWORDS(ByVal N As Long) As String
        Dim PARTS As New List(Of String)
        If N >= 1000000000 Then PARTS.Add(GROUPWORDS(N \ 1000000000, "مليار", "ملياران", "مليارات"))
        If (N \ 1000000) Mod 1000 > 0 Then PARTS.Add(GROUPWORDS((N \ 1000000) Mod 1000, "مليون", "مليونان", "ملايين"))
        If (N \ 1000) Mod 1000 > 0 Then PARTS.Add(GROUPWORDS((N \ 1000) Mod 1000, "ألف", "ألفان", "آلاف"))
        If N Mod 1000 > 0 Then PARTS.Add(BELOWTHOUSAND(N Mod 1000))
        Return String.Join(" و", PARTS)
    End Function
End Module
End Namespace
