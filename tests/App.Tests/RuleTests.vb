Imports Bank

Public Class RuleTests
    <Theory>
    <InlineData("1250.5", "ألف ومائتان وخمسون جنيه مصري وخمسون قرش")>
    <InlineData("3000000", "ثلاثة ملايين جنيه مصري")>
    <InlineData("21", "واحد وعشرون جنيه مصري")>
    <InlineData("111000", "مائة وأحد عشر ألف جنيه مصري")>
    <InlineData("0.05", "خمسة قرش")>
    <InlineData("0", "")>
    Public Sub AmountsAreWrittenInArabicWords(ByVal Amount As String, ByVal Words As String)
        ' The invariant culture makes "1250.5" parse the same on any machine; "0.05" shows a
        ' fraction alone with no joining "و", and "0" gives empty text.
        Assert.Equal(Words, CALSATRO(Decimal.Parse(Amount, Globalization.CultureInfo.InvariantCulture), "EGYPT"))
    End Sub

    <Fact>
    Public Sub DeletingWithoutAskingDeletesAtOnceAndANoKeepsTheRow()
        ResetDatabase()
        Execute("INSERT INTO TBANKS1 (A1, A3) VALUES (1, 'أ')")
        Execute("INSERT INTO TBANKS1 (A1, A3) VALUES (2, 'ب')")
        Dim Box As New TextBox With {.Text = "1"}
        ' The watcher answers the prompt No, so the asking call deletes nothing and records one
        ' caption; the call with ASK False then deletes the A1 = 1 row without any box, leaving
        ' the row with 2.
        AnswerMessages(DialogResult.No)
        MYDELETERECORD("TBANKS1", "A1", Box, Nothing, True)
        Assert.Equal({"حذف سجل"}, Captions)
        Assert.Equal(2, Query("SELECT A1 FROM TBANKS1").Rows.Count)
        MYDELETERECORD("TBANKS1", "A1", Box, Nothing, False)
        Assert.Single(Captions)
        Assert.Equal(2, Query("SELECT A1 FROM TBANKS1").Rows(0)(0))
    End Sub
End Class
