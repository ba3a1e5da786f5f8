Imports System.Text
Imports Microsoft.Office.Interop.Excel

''' <summary>
''' 第2回の採点（CheckQ2 と Q1）。
''' </summary>
Public Class Exam2Tests
    ''' <summary>
    ''' Grade clears Q1, runs CheckQ2 for the task, and returns Q1 as a Boolean; because Q1 starts
    ''' as Nothing, a check that never sets it reads as False. The task number is one less than the
    ''' book number, e.g. Grade(21) grades ex02-22.xlsx.
    ''' </summary>
    Private Function Grade(ByVal task As Short) As Boolean
        Q1 = Nothing
        CheckQ2(task)
        Return Q1
    End Function

    ''' <summary>
    ''' The {0} placeholder receives the button elements placed under documentControls, so one
    ''' template serves both the one-button and two-button layouts below.
    ''' </summary>
    Private Const Qat As String = "<mso:customUI xmlns:mso=""http://schemas.microsoft.com/office/2009/07/customui""><mso:ribbon><mso:qat><mso:documentControls>{0}</mso:documentControls></mso:qat></mso:ribbon></mso:customUI>"
    ''' <summary>
    ''' A toolbar button whose onAction runs the macro シート名.
    ''' </summary>
    Private Const MacroButton As String = "<mso:button idQ=""doc:シート名"" visible=""true"" label=""シート名"" imageMso=""ListMacros"" onAction=""シート名""/>"

    'このブックだけのクイック アクセス ツール バーのボタンを、保存したブックの CustomUI.xml から読む
    <Fact>
    Public Sub ToolbarButtonReadFromSavedBook()
        ' Removing the saved book makes OpenBook create a fresh empty file, so a CustomUI.xml left
        ' by an earlier run cannot make the first assertion pass.
        File.Delete(GetFolderPath(CSIDL_PERSONAL) & "\ex02-01.xlsm")
        OpenBook("ex02-01.xlsm")
        MyApp.Worksheets(1).Name = "9月佐藤花子"
        ' The sheet is renamed, but no toolbar part has been saved yet, so the grade must be
        ' false.
        Assert.False(Grade(0))
        ' A toolbar that holds the FileSave button besides the macro button is expected to be
        ' graded wrong.
        SaveBookPart("ex02-01.xlsm", "userCustomization/CustomUI.xml", Encoding.UTF8.GetBytes(String.Format(Qat, MacroButton & "<mso:button idQ=""mso:FileSave"" visible=""true""/>")))
        Assert.False(Grade(0))
        ' SaveBookPart rewrites the whole archive, so this toolbar holds only the macro button.
        SaveBookPart("ex02-01.xlsm", "userCustomization/CustomUI.xml", Encoding.UTF8.GetBytes(String.Format(Qat, MacroButton)))
        Assert.True(Grade(0))
        ' With the correct toolbar but the sheet name back at Sheet1, the grade fails, so the
        ' sheet name is checked too.
        MyApp.Worksheets(1).Name = "Sheet1"
        Assert.False(Grade(0))
    End Sub

    ''' <summary>
    ''' The formula takes the series name from column A, categories from B3:G3, values from the same
    ''' row, and plot order row - 3; row 4 gives =SERIES(売上!$A$4,売上!$B$3:$G$3,売上!$B$4:$G$4,1).
    ''' </summary>
    Private Function AddSeries(ByVal chart As Chart, ByVal row As Integer, ByVal type As Integer) As Series
        Return chart.SeriesCollection.Add(New Series With {.ChartType = type,
            .Formula = "=SERIES(売上!$A$" & row & ",売上!$B$3:$G$3,売上!$B$" & row & ":$G$" & row & "," & (row - 3) & ")"})
    End Function

    <Fact>
    Public Sub ChartSeriesAddedWithTheSameType()
        OpenBook("ex02-03.xlsx")
        Dim chart = MyApp.Worksheets(1).ChartObjects.Add(New ChartObject).Chart
        ' Rows 4 to 6 give plot orders 1 to 3, all with the same chart type.
        For row = 4 To 6
            AddSeries(chart, row, 92)
        Next
        Assert.False(Grade(2))
        ' The fourth series gets a different type, so the types are mixed and the grade is false.
        Dim added = AddSeries(chart, 7, XlChartType.xlColumnClustered)
        Assert.False(Grade(2))
        ' Once the fourth series matches the others, the grade is true.
        added.ChartType = 92
        Assert.True(Grade(2))
    End Sub

    '日付のユーザー設定プロパティ「請求日付」を名前「請求日」にリンクする（日付の文字列は日本語の表記）
    <Fact>
    Public Sub DatePropertyLinkedToName()
        Dim wb = OpenBook("ex02-22.xlsx")
        Assert.False(Grade(21))
        ' LinkToContent is True and the last argument names 請求日 as the linked source.
        wb.CustomDocumentProperties.Add("請求日付", True, Microsoft.Office.Core.MsoDocProperties.msoPropertyTypeDate, #10/3/2011#, "請求日")
        Assert.True(Grade(21))
    End Sub
    'リストの入力規則は A4:A22 のすべてのセルに
    <Fact>
    Public Sub ListValidationOnTheWholeRange()
        OpenBook("ex02-06.xlsx")
        Dim ws = MyApp.Worksheets(1)
        ' The list rule is applied to every cell of A4:A22 at once.
        With ws.Range("A4:A22").Validation
            .Type = XlDVType.xlValidateList
            .AlertStyle = XlDVAlertStyle.xlValidAlertWarning
            .Formula1 = "=$H$4:$H$12"
            .ErrorTitle = "エラー"
            .ErrorMessage = "リストから選択してください。"
        End With
        Assert.True(Grade(5))
        'A22 だけ入力規則がない
        ws.Range("A22").Validation.Type = XlDVType.xlValidateInputOnly
        ' With one cell's rule changed, the grade fails, so each cell in the range is checked.
        Assert.False(Grade(5))
    End Sub

    '参照元・参照先のトレース矢印：その先に矢印がなければセル自身
    <Fact>
    Public Sub TracerArrowsEndAtTheCellItself()
        OpenBook("ex02-16.xlsx")
        Assert.False(Grade(15))
        Dim ws = MyApp.ActiveSheet
        ' The chain D8 to E8 and C18 to D8 alone is graded wrong.
        ws.Range("E8").PrecedentArrows.Add(ws.Range("D8"))
        ws.Range("D8").PrecedentArrows.Add(ws.Range("C18"))
        Assert.False(Grade(15))
        ' Adding C8 as a further precedent of D8 makes the grade true.
        ws.Range("D8").PrecedentArrows.Add(ws.Range("C8"))
        Assert.True(Grade(15))
    End Sub
End Class
