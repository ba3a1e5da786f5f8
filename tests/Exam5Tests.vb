Imports Microsoft.Office.Interop.Excel

''' <summary>
''' 第5回の採点（CheckQ5 と Q1）。
''' </summary>
Public Class Exam5Tests
    ''' <summary>
    ''' Q1 is cleared, CheckQ5 runs, and an unset Q1 reads as False.
    ''' </summary>
    Private Function Grade(ByVal task As Short) As Boolean
        Q1 = Nothing
        CheckQ5(task)
        Return Q1
    End Function

    <Fact>
    Public Sub WatchWindowLeftOpen()
        Dim wb = OpenBook("ex05-02.xlsx")
        wb.Worksheets(1).Name = "注文明細"
        wb.Worksheets.Add().Name = "割引率"
        ' A5 on 割引率 holds the value used by the watched cell's sheet setup.
        wb.Worksheets("割引率").Range("A5").Value = 4
        Assert.False(Grade(1))
        ' A watch on F20 alone is not enough while the Watch Window is hidden.
        MyApp.Watches.Add(New Watch With {.Source = wb.Worksheets("注文明細").Range("F20")})
        Assert.False(Grade(1))
        ' Showing the Watch Window makes the grade true.
        MyApp.CommandBars("Watch Window").Visible = True
        Assert.True(Grade(1))
    End Sub

    '2つのウィンドウを上下に並べ、ウィンドウとシート構成をパスワードで保護する
    <Fact>
    Public Sub WindowsStackedAndProtectedWithPassword()
        Dim wb = OpenBook("ex05-06.xlsx")
        Assert.False(Grade(5))
        ' The second sheet lets each window show a different sheet.
        wb.Worksheets.Add()
        With MyApp.ActiveWindow
            .Top = 0 : .Height = 300 : .ActiveSheet = wb.Worksheets(1)
        End With
        ' The two windows are each 300 high, at tops 0 and 300, stacking them vertically.
        MyApp.Windows.Add(New Window(MyApp) With {.Top = 300, .Height = 300, .ActiveSheet = wb.Worksheets(2)})
        wb.Protect("", True, True)
        Assert.False(Grade(5))
        ' Protection with an empty password fails. It is removed before protecting again with abc,
        ' which passes.
        wb.Unprotect("")
        wb.Protect("abc", True, True)
        Assert.True(Grade(5))
    End Sub

    '上位10項目の条件付き書式：採点は学習者のルールを削除してマクロ「ベスト10」で作り直す
    <Fact>
    Public Sub TopTenRuleRebuiltByMacro()
        Dim ws = OpenBook("ex05-04.xlsx").Worksheets(1)
        ' The range gets a number format before the rule is added.
        ws.Range("F4:F45").NumberFormatLocal = "\#,##0"
        Dim topTen = Sub(r As Range)
                         Dim f = r.FormatConditions.Add(XlFormatConditionType.xlTop10)
                         f.TopBottom = 1 : f.Rank = 10
                         f.Font.Color = 24832 : f.Interior.Color = 13561798
                     End Sub
        ' One rule with no macro ベスト10 is graded wrong.
        topTen(ws.Range("F4:F45"))
        Assert.False(Grade(3))
        ' The range now carries the rule twice; with the macro registered, the grade is true.
        topTen(ws.Range("F4:F45"))
        MyApp.Macros("ベスト10") = Sub() topTen(MyApp.Selection)
        Assert.True(Grade(3))
    End Sub
End Class
