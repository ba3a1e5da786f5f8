Imports Microsoft.Office.Interop.Excel

''' <summary>
''' 第4回の採点（CheckQ4 と Q1）。
''' </summary>
Public Class Exam4Tests
    ''' <summary>
    ''' Q1 is cleared, CheckQ4 runs, and an unset Q1 reads as False.
    ''' </summary>
    Private Function Grade(ByVal task As Short) As Boolean
        Q1 = Nothing
        CheckQ4(task)
        Return Q1
    End Function

    <Fact>
    Public Sub SparklinesShareTheVerticalAxis()
        OpenBook("ex04-16.xlsx")
        Assert.False(Grade(15))
        ' A single group covers both G12 and G19, each with its own source row.
        Dim g = MyApp.Worksheets(1).Range("G12,G19").SparklineGroups.Add(XlSparkType.xlSparkLine, "B12:F12,B19:F19")
        g.Axes.Vertical.MaxScaleType = XlSparkScale.xlSparkScaleGroup
        Assert.False(Grade(15))
        ' Setting only the maximum to the group scale fails; the minimum must be set to the group
        ' scale as well.
        g.Axes.Vertical.MinScaleType = XlSparkScale.xlSparkScaleGroup
        Assert.True(Grade(15))
    End Sub

    'スピン ボタンの値を表示するセルは「n月」と表示される
    <Fact>
    Public Sub SpinnerLinkedToMonthFormattedCell()
        OpenBook("ex04-28.xlsx")
        Assert.False(Grade(27))
        Dim ws = MyApp.ActiveSheet
        ws.Shapes.Add(New Shape With {.Type = Microsoft.Office.Core.MsoShapeType.msoChart})
        ' The spinner runs up to 12 and has value 3, matching the 3 written to B20.
        Dim spin = ws.Shapes.Add(New Shape With {.Type = Microsoft.Office.Core.MsoShapeType.msoFormControl, .FormControlType = XlFormControl.xlSpinner, .Top = 271.5, .Left = 177.75})
        spin.ControlFormat.Max = 12
        spin.ControlFormat.Value = 3
        ws.Range("B20").Value = 3
        Assert.False(Grade(27))
        ' Until B20 carries this format it shows a plain 3 and is graded wrong; with the format, 3
        ' displays as 3月.
        ws.Range("B20").NumberFormatLocal = "G/標準""月"""
        Assert.True(Grade(27))
    End Sub
    'チェック ボックス「振り込み」はオン（既定のメンバーは値）
    <Fact>
    Public Sub CheckBoxChecked()
        Dim ws = OpenBook("ex04-09.xlsx").Worksheets(1)
        ws.Name = "注文明細"
        Dim box = ws.Shapes.Add(New Shape With {.Type = Microsoft.Office.Core.MsoShapeType.msoFormControl, .AlternativeText = "振り込み"})
        ' The first value is graded wrong; 1 is graded right.
        box.ControlFormat.Value = -4146
        Assert.False(Grade(8))
        box.ControlFormat.Value = 1
        Assert.True(Grade(8))
    End Sub

    '詳細を表示した新しいシートは、名前のあるシートだけのブックでは Sheet1
    <Fact>
    Public Sub DrillDownOnNewSheetNamedSheet1()
        Dim wb = OpenBook("ex04-30.xlsx")
        wb.Worksheets(1).Name = "物件一覧"
        ' The added sheet keeps its default name; its rows 2 and 3 hold IDs 25 and 26.
        Dim ws = wb.Worksheets.Add()
        ws.Range("A1").Value = "ID" : ws.Range("A2").Value = 25 : ws.Range("A3").Value = 26
        ' One assignment writes 大崎 into both C2 and C3.
        ws.Range("C1").Value = "駅名" : ws.Range("C2:C3").Value = "大崎"
        Assert.True(Grade(29))
    End Sub
End Class
