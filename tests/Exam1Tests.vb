Imports Microsoft.Office.Interop.Excel

''' <summary>
''' 第1回の採点（CheckQ1 と Q1）。
''' </summary>
Public Class Exam1Tests
    ''' <summary>
    ''' Q1 is cleared first so that a result left by the previous call cannot pass; CheckQ1 sets it,
    ''' and a Q1 still Nothing comes back as False. The task number is one less than the workbook's
    ''' number, so task 7 grades ex01-08.
    ''' </summary>
    Private Function Grade(ByVal task As Short) As Boolean
        Q1 = Nothing
        CheckQ1(task)
        Return Q1
    End Function

    <Fact>
    Public Sub SheetProtectionWithPasswordAndUnlockedRange()
        OpenBook("ex01-01.xlsx")
        Assert.False(Grade(0))
        Dim ws = MyApp.Worksheets(1)
        ws.Range("D4:D23").Locked = False
        ws.Protect("1123")
        Assert.False(Grade(0))
        ' The stub's Unprotect throws unless it is given the password used to protect, so 1123 is
        ' needed here before protecting again with 1122.
        ws.Unprotect("1123")
        ws.Protect("1122")
        Assert.True(Grade(0))
    End Sub

    <Fact>
    Public Sub SheetProtectionFailsWhenOtherCellsAreUnlocked()
        OpenBook("ex01-01.xlsx")
        Dim ws = MyApp.Worksheets(1)
        ws.Range("D4:D24").Locked = False
        ws.Protect("1122")
        Assert.False(Grade(0))
        'D23 だけロックされたまま
        ws.Range("D4:D24").Locked = True
        ws.Range("D4:D22").Locked = False
        ws.Protect("1122")
        Assert.False(Grade(0))
    End Sub

    <Fact>
    Public Sub TodayFunctionInJapaneseDateFormat()
        OpenBook("ex01-02.xlsx")
        Assert.False(Grade(1))
        Dim f3 = MyApp.Worksheets(1).Range("F3")
        f3.Formula = "=today()"
        f3.NumberFormatLocal = "yyyy/m/d"
        Assert.False(Grade(1))
        f3.NumberFormatLocal = "yyyy""年""m""月""d""日"""
        Assert.True(Grade(1))
    End Sub

    '図形の位置は誤差の端まで正解、その先は不正解
    <Fact>
    Public Sub ShapePositionWithinToleranceAtItsEdge()
        OpenBook("ex01-08.xlsm")
        Assert.False(Grade(7))
        Dim ws = MyApp.Worksheets(1)
        ' A shape of another type is added first, so passing needs the form-control shape to be
        ' found among others.
        ws.Shapes.Add(New Shape With {.Type = 1})
        Dim stamp = ws.Shapes.Add(New Shape With {.Type = Microsoft.Office.Core.MsoShapeType.msoFormControl, .AlternativeText = "領収書押印",
            .OnAction = "ex01-08.xlsm!押印", .Top = 19.5 + 5, .Height = 13.7, .Left = 539.25 - 20, .Width = 87.75})
        Assert.True(Grade(7))
        ' Top 24.5, which is 5 points below 19.5, passed; 24.75 now fails.
        stamp.Top = 19.5 + 5.25
        Assert.False(Grade(7))
    End Sub

    'G9 の除数 F10 は行を固定した参照でなければ、下へのコピーで外れる
    <Fact>
    Public Sub DivisorInG9KeepsItsRowWhenCopiedDown()
        OpenBook("ex01-11.xlsx")
        Dim g9 = MyApp.Worksheets(1).Range("G9")
        g9.Formula = "=F9/F10"
        Assert.False(Grade(10))
        g9.Formula = "=F9/$F10"
        Assert.False(Grade(10))
        g9.Formula = "=F9/$F$10"
        Assert.True(Grade(10))
    End Sub

    '読み取り・書き込みパスワードを付けて「1年1組名簿.xlsx」として保存する
    <Fact>
    Public Sub BookSavedWithReadAndWritePasswords()
        Dim saved As String = GetFolderPath(CSIDL_PERSONAL) & "\1年1組名簿.xlsx"
        ' Deleting the file first keeps a file left by an earlier run from satisfying the first
        ' check.
        File.Delete(saved)
        Dim wb = OpenBook("ex01-29.xlsx")
        Assert.False(Grade(28))
        wb.SaveAs(saved, Password:="read")
        Assert.False(Grade(28))
        ' The second SaveAs to the same path replaces the stub's recorded passwords for that path,
        ' now with both the read and the write password.
        OpenBook("ex01-29.xlsx").SaveAs(saved, Password:="read", WriteResPassword:="write")
        Assert.True(Grade(28))
    End Sub
End Class
