Imports System.Text
Imports Microsoft.Office.Interop.Excel

''' <summary>
''' 第3回の採点（CheckQ3 と Q1）。
''' </summary>
Public Class Exam3Tests
    ''' <summary>
    ''' Same pattern as the other exams: Q1 is cleared, CheckQ3 runs, and an unset Q1 reads as
    ''' False.
    ''' </summary>
    Private Function Grade(ByVal task As Short) As Boolean
        Q1 = Nothing
        CheckQ3(task)
        Return Q1
    End Function

    ''' <summary>
    ''' This adds a cell-value rule equal to the text 女; the doubled quotes produce the formula
    ''' ="女", so the cell is compared with a string, not a name.
    ''' </summary>
    Private Shared Sub AddWomanFormat(ByVal r As Range)
        Dim fc = r.FormatConditions.Add(XlFormatConditionType.xlCellValue)
        fc.Operator = XlFormatConditionOperator.xlEqual
        ' The colors are given as packed numeric values.
        fc.Formula1 = "=""女"""
        fc.Font.Color = 393372
        fc.Interior.Color = 13551615
    End Sub

    '条件付き書式を作るマクロ「性別」：実行して確かめ、保存したブックの vbaProject.bin を Shift-JIS で読む
    <Fact>
    Public Sub ConditionalFormatMacroSavedInBook()
        ' Deleting the saved .xlsm makes OpenBook start from an empty file, so nothing from an
        ' earlier run is graded.
        File.Delete(GetFolderPath(CSIDL_PERSONAL) & "\ex03-08.xlsm")
        OpenBook("ex03-08.xlsm")
        Assert.False(Grade(7))
        Dim ws = MyApp.Worksheets(1)
        ' The format and the macro exist in the open book, but without a saved vbaProject.bin the
        ' grade stays false.
        AddWomanFormat(ws.Range("C4:C19"))
        MyApp.Macros("性別") = Sub()
                                 MyApp.Selection.Font.Italic = True
                                 AddWomanFormat(MyApp.Selection)
                             End Sub
        Assert.False(Grade(7))
        ' The part holds the module attribute line and the Sub 性別 header in Shift-JIS, the
        ' encoding the grader is expected to read.
        SaveBookPart("ex03-08.xlsm", "xl/vbaProject.bin", Encoding.GetEncoding("shift_jis").GetBytes(vbNullChar & "Attribute VB_Name = ""Module1""" & vbCrLf & "Sub 性別()"))
        Assert.True(Grade(7))
        ' The grade ran the macro, which italicized the selection containing C4.
        Assert.True(CBool(ws.Range("C4").Font.Italic))
        ' Macros that italicize a fixed range one row short of, or one row beyond, C4:C19 are
        ' graded wrong.
        MyApp.Macros("性別") = Sub()
                                 MyApp.ActiveSheet.Range("C4:C18").Font.Italic = True
                                 AddWomanFormat(MyApp.Selection)
                             End Sub
        Assert.False(Grade(7))
        MyApp.Macros("性別") = Sub()
                                 MyApp.ActiveSheet.Range("C4:C20").Font.Italic = True
                                 AddWomanFormat(MyApp.Selection)
                             End Sub
        Assert.False(Grade(7))
    End Sub

    '読み取りパスワード「1234」：保存した写しを開き直して確かめる
    <Fact>
    Public Sub BookReopenedWithItsPassword()
        Dim wb = OpenBook("ex03-13.xlsx")
        Assert.False(Grade(12))
        ' A wrong password is graded wrong; only 1234 passes.
        wb.Password = "12345"
        Assert.False(Grade(12))
        wb.Password = "1234"
        Assert.True(Grade(12))
        ' The temporary copy used to reopen the book must not be left in Documents after grading.
        Assert.False(File.Exists(GetFolderPath(CSIDL_PERSONAL) & "\mostemp.xlsx"))
    End Sub

    '保存したブックに CustomUI.xml がなければ不正解
    <Fact>
    Public Sub ToolbarButtonMissingFromSavedBook()
        OpenBook("ex03-02.xlsm")
        ' The saved archive holds only workbook.xml, with no toolbar part, so the grade is false.
        SaveBookPart("ex03-02.xlsm", "xl/workbook.xml", Encoding.UTF8.GetBytes("<workbook/>"))
        Assert.False(Grade(1))
        ' This call replaces the archive. The entry name here is lower-case customUI.xml and is
        ' still accepted.
        SaveBookPart("ex03-02.xlsm", "userCustomization/customUI.xml", Encoding.UTF8.GetBytes("<mso:ribbon><mso:qat><mso:button onAction=""順位並べ替え""/></mso:qat></mso:ribbon>"))
        Assert.True(Grade(1))
    End Sub
    'コンボ ボックスのリストは入力範囲のセルから
    <Fact>
    Public Sub ComboBoxFilledFromRange()
        Dim ws = OpenBook("ex03-05.xlsx").Worksheets(1)
        ws.Name = "タイム"
        ' The five names fill B4:B8.
        Dim names = {"佐藤高志", "井上幸一", "太田彰", "相川春樹", "宮下健二"}
        For i = 0 To 4
            ws.Cells(4 + i, 2).Value = names(i)
        Next
        Assert.False(Grade(4))
        ' The combo box links to C13 and takes its list from column B.
        Dim combo = ws.DropDowns.Add(51.25, 149.5, 100, 18)
        combo.TopLeftCell = ws.Range("B11")
        combo.LinkedCell = "$C$13"
        ' B5:B8 leaves out the first name in B4, so it is graded wrong; B4:B8 passes.
        combo.ListFillRange = "$B$5:$B$8"
        Assert.False(Grade(4))
        combo.ListFillRange = "$B$4:$B$8"
        Assert.True(Grade(4))
    End Sub

    '既定のままのシートの保護（図形とシナリオも保護される）
    <Fact>
    Public Sub SheetProtectedWithDefaults()
        Dim ws = OpenBook("ex03-30.xlsm").Worksheets(1)
        ws.Name = "ボウリング"
        ' D4:E19 is unlocked before protecting; Protect with no arguments keeps every default.
        ws.Range("D4:E19").Locked = False
        Assert.False(Grade(29))
        ws.Protect()
        Assert.True(Grade(29))
    End Sub
End Class
