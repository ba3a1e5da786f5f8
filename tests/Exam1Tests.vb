Imports Microsoft.Office.Interop.Excel

''' <summary>
''' 第1回の採点（CheckQ1 と Q1）。
''' </summary>
Public Class Exam1Tests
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
        ws.Unprotect("1123")
        ws.Protect("1122")
        Assert.True(Grade(0))
    End Sub

    <Fact>
    Public Sub SheetProtectionFailsWhenMoreCellsAreUnlocked()
        OpenBook("ex01-01.xlsx")
        Dim ws = MyApp.Worksheets(1)
        ws.Range("D4:D24").Locked = False
        ws.Protect("1122")
        Assert.False(Grade(0))
    End Sub
End Class
