' Grades thirty Excel exercises by inspecting the workbook open in MyApp. CheckQ3 maps a
' zero-based question index to one of the private CheckQ3nn routines. Each routine sets Q1 = True
' under On Error Resume Next, then clears Q1 when a cell formula, value, chart, pivot table,
' slicer, protection setting or document property differs from a fixed expectation. Several checks
' go beyond reading: they hide the application, reset or re-sort the sheet, run a workbook macro
' by name and inspect again, or save the workbook and unpack it into a mostemp folder under the
' personal folder. These steps change the open workbook and the file on disk, so a routine should
' run only on the workbook being graded.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Module Answer3

    ''' <summary>
    ''' QuestionIndex arrives zero-based and is shifted by one, so index 0 runs CheckQ301 and index
    ''' 29 runs CheckQ330. Any other value matches no Case, nothing is assigned, and the function
    ''' returns the Boolean default, False.
    ''' </summary>
    Public Function CheckQ3(QuestionIndex As Short) As Boolean
        On Error Resume Next
        QuestionIndex = QuestionIndex + 1
        Select Case QuestionIndex
            Case 1
                CheckQ3 = CheckQ301()
            Case 2
                CheckQ3 = CheckQ302()
            Case 3
                CheckQ3 = CheckQ303()
            Case 4
                CheckQ3 = CheckQ304()
            Case 5
                CheckQ3 = CheckQ305()
            Case 6
                CheckQ3 = CheckQ306()
            Case 7
                CheckQ3 = CheckQ307()
            Case 8
                CheckQ3 = CheckQ308()
            Case 9
                CheckQ3 = CheckQ309()
            Case 10
                CheckQ3 = CheckQ310()
            Case 11
                CheckQ3 = CheckQ311()
            Case 12
                CheckQ3 = CheckQ312()
            Case 13
                CheckQ3 = CheckQ313()
            Case 14
                CheckQ3 = CheckQ314()
            Case 15
                CheckQ3 = CheckQ315()
            Case 16
                CheckQ3 = CheckQ316()
            Case 17
                CheckQ3 = CheckQ317()
            Case 18
                CheckQ3 = CheckQ318()
            Case 19
                CheckQ3 = CheckQ319()
            Case 20
                CheckQ3 = CheckQ320()
            Case 21
                CheckQ3 = CheckQ321()
            Case 22
                CheckQ3 = CheckQ322()
            Case 23
                CheckQ3 = CheckQ323()
            Case 24
                CheckQ3 = CheckQ324()
            Case 25
                CheckQ3 = CheckQ325()
            Case 26
                CheckQ3 = CheckQ326()
            Case 27
                CheckQ3 = CheckQ327()
            Case 28
                CheckQ3 = CheckQ328()
            Case 29
                CheckQ3 = CheckQ329()
            Case 30
                CheckQ3 = CheckQ330()
        End Select
    End Function

    Private Function CheckQ301() As Boolean
        On Error Resume Next
        Q1 = True
        ' The E4 formula is upper-cased before the comparison, so "=sum(b4:d4)" passes, but
        ' absolute references, extra spaces or a different range clear Q1.
        Dim CheckValue As String = MyApp.ActiveSheet.Range("E4").Formula.ToUpper
        If CheckValue <> "=SUM(B4:D4)" Then Q1 = False

    End Function
    Private Function CheckQ302() As Boolean
        On Error Resume Next
        Q1 = True
        ' The workbook is saved first so the file on disk holds the current customization. The
        ' saved file is then unpacked into mostemp, and userCustomization\CustomUI.xml is read as
        ' text.
        MyApp.Workbooks(1).Save()

        DecompressFile(GetFolderPath(CSIDL_PERSONAL) & "\" & QuestionFileName, GetFolderPath(CSIDL_PERSONAL) & "\mostemp")

        Dim CheckValue = ReadTextFile(GetFolderPath(CSIDL_PERSONAL) & "\mostemp\userCustomization\CustomUI.xml")
        Const keystring1 As String = "<mso:ribbon>"
        Const keystring2 As String = "<mso:qat>"
        Const keystring3 As String = "onAction=""順位並べ替え"""
        Const keystring4 As String = "</mso:ribbon>"
        Const keystring5 As String = "<mso:button "

        ' Each marker is searched for from where the previous one was found, so they must appear
        ' in this order: ribbon open, quick access toolbar, the onAction attribute, ribbon close.
        ' If the attribute is not found at all, Q1 is cleared at once.
        Dim lPosition1 = CheckValue.IndexOf(keystring1)
        Dim lPosition2 = CheckValue.IndexOf(keystring2, lPosition1)
        Dim lPosition3 = CheckValue.IndexOf(keystring3, lPosition2)
        Dim lPosition4 = CheckValue.IndexOf(keystring4, lPosition3)
        If lPosition3 < 0 Then
            Q1 = False
        Else
            If lPosition1 < 0 Or lPosition2 < 0 Or lPosition3 < 0 Or lPosition4 < 0 Then Q1 = False
            ' The attribute must lie within 134 characters of the toolbar tag. With the tag at 200
            ' and the attribute at 300 the gap is 100 and passes; with the attribute at 340 the
            ' gap is 140 and fails.
            If lPosition3 - lPosition2 > 134 Then Q1 = False
            ' The search starts five characters past the attribute, and any later button element
            ' clears Q1, so the matched button must be the last button in the file.
            Dim lPosition5 = CheckValue.IndexOf(keystring5, lPosition3 + 5)
            If lPosition5 > 0 Then Q1 = False

        End If
        ' The unpacked folder is removed with all its contents, so no extracted files are left
        ' behind for a later check to read.
        System.IO.Directory.Delete(GetFolderPath(CSIDL_PERSONAL) & "\mostemp", True)

    End Function

    Private Function CheckQ303() As Boolean
        On Error Resume Next
        Q1 = True

        Dim CheckValue As String

        ' Every cell from D4 to D13 must have a formula containing "=B4:B13*C4:C13". This search
        ' is case-sensitive, unlike the E4 check.
        For I As Integer = 4 To 13
            CheckValue = MyApp.ActiveSheet.Cells(I, 4).Formula
            If CheckValue.IndexOf("=B4:B13*C4:C13") < 0 Then Q1 = False
            ' Column E beside the range and D14 below it must stay empty, so nothing may appear to
            ' the right of or below the ten rows.
            If MyApp.ActiveSheet.Cells(I, 5).Formula <> "" Then Q1 = False
        Next
        If MyApp.ActiveSheet.Range("D14").Formula <> "" Then Q1 = False

    End Function
    Private Function CheckQ304() As Boolean
        On Error Resume Next
        Q1 = True
        Dim oDoc As Workbook = MyApp.ActiveWorkbook
        Dim Ws As Worksheet = MyApp.Worksheets("売上一覧")
        ' A pivot table and its slicer on 売上一覧 are checked. The slicer count and the header checks
        ' exit at the first mismatch; the label and selection checks keep going, so each mismatch
        ' clears Q1.
        If MyApp.ActiveWorkbook.SlicerCaches.Count <> 1 Then
            Q1 = False
            Exit Function
        End If
        If Ws.Range("A3").Value <> "合計 / 販売数" Then
            Q1 = False
            Exit Function
        End If
        If Ws.Range("A4").Value <> "行ラベル" Then
            Q1 = False
            Exit Function
        End If
        If Ws.Range("B3").Value <> "列ラベル" Then
            Q1 = False
            Exit Function
        End If
        Dim rowField() As String = New String() {"オレンジジュース", "カップラーメン", "ザーサイ", "のりの佃煮", "茎わかめ", "鮭フレーク", "緑茶", "総計"}
        Dim columnField() As String = New String() {"斉藤", "鈴本", "総計"}

        ' D12 must hold exactly the number 2022.
        If Ws.Range("D12").Value <> 2022 Then
            Q1 = False
        End If
        ' rowIndex is really the column number. It stays 1 while j walks rows 5 to 12, so A5 is
        ' compared with rowField(0) and A12 with "総計".
        Dim rowIndex As Integer = 1
        For j As Integer = 5 To 5 + rowField.Length - 1
            If Ws.Cells(j, rowIndex).Value <> rowField(j - 5) Then
                Q1 = False
            End If
        Next
        ' columnIndex is really the row number, 4, while i walks columns 2 to 4. So B4 must hold
        ' the first name and D4 the grand total label.
        Dim columnIndex As Integer = 4
        For i As Integer = 2 To 2 + columnField.Length - 1
            If Ws.Cells(columnIndex, i).Value <> columnField(i - 2) Then
                Q1 = False
            End If
        Next

        If oDoc.SlicerCaches.Count <> 1 Then
            Q1 = False
            Exit Function
        End If
        Dim oSlicerCache As Object
        ' The cache is fetched by name. It must offer exactly five items, and only the two names
        ' from columnField may be selected.
        oSlicerCache = oDoc.SlicerCaches.Item("スライサー_営業担当")
        If oSlicerCache.SlicerItems.Count <> 5 Then
            Q1 = False
            Exit Function
        End If
        If oSlicerCache.SlicerItems("斉藤").Selected <> True Then
            Q1 = False
        End If
        If oSlicerCache.SlicerItems("鈴本").Selected <> True Then
            Q1 = False
        End If
        If oSlicerCache.SlicerItems("小野原").Selected <> False Then
            Q1 = False
        End If
        If oSlicerCache.SlicerItems("朝倉").Selected <> False Then
            Q1 = False
        End If
        If oSlicerCache.SlicerItems("北見").Selected <> False Then
            Q1 = False
        End If
    End Function

    Private Function CheckQ305() As Boolean
        On Error Resume Next
        Q1 = True
        Dim Ws As Worksheet = MyApp.Worksheets("タイム")

        ' Exactly one form drop-down must exist on the sheet. Its List is read from index 1, so
        ' List(1) is compared with strValue(0), and the five names must appear in this order.
        If Ws.DropDowns.Count <> 1 Then
            Q1 = False
            Exit Function
        End If
        Dim strValue() As String = New String() {"佐藤高志", "井上幸一", "太田彰", "相川春樹", "宮下健二"}
        For i As Short = 1 To strValue.Length
            If Ws.DropDowns(1).List(i).ToString <> strValue(i - 1) Then Q1 = False
        Next

        ' The linked cell is compared in absolute form, with dollar signs.
        If Ws.DropDowns(1).LinkedCell <> "$C$13" Then Q1 = False

        ' A control whose top-left corner sits in B11 passes without the position test. Otherwise
        ' Top and Left are passed to ValueCheckWithError against 149.5 and 51.25, with 20 as the
        ' third argument.
        If Ws.DropDowns(1).TopLeftCell.Address(0, 0) = "B11" Then
            Exit Function
        End If
        If Not ValueCheckWithError(Ws.DropDowns(1).Top, 149.5, 20) Then
            Q1 = False
        ElseIf Not ValueCheckWithError(Ws.DropDowns(1).Left, 51.25, 20) Then
            Q1 = False
        End If

    End Function
    Private Function CheckQ306() As Boolean
        On Error Resume Next
        Q1 = True
        Dim Ws As Worksheet = MyApp.Worksheets("Sheet1")
        Dim Wso As Worksheet = MyApp.Worksheets("上半期売上")
        ' Sheet1 may hold exactly one shape, the chart tested below; any other count ends the
        ' check at once.
        If Ws.Shapes.Count <> 1 Then
            Q1 = False
            Exit Function
        End If
        ' The pivot layout is fixed by cell. A12 must hold the grand total with A13 empty below
        ' it, and A1 and B1 must hold the value header and the column header.
        If Ws.Range("A12").Value <> "総計" Then
            Q1 = False
        End If
        If Ws.Range("A13").Value <> "" Then
            Q1 = False
        End If
        If Ws.Range("A1").Value <> "合計 / 数量" Then
            Q1 = False
        End If
        If Ws.Range("B1").Value <> "列ラベル" Then
            Q1 = False
        End If

        Dim oChart As Shape = Ws.Shapes.Item(1)
        oChart.Select()

        ' The chart must be stacked columns, its first series formula must refer to $B$1:$B$2, and
        ' the legend must list six entries.
        If oChart.Chart.ChartType <> Excel.XlChartType.xlColumnStacked Then Q1 = False
        If oChart.Chart.SeriesCollection(1).formula.IndexOf("$B$1:$B$2") < 0 Then Q1 = False
        If oChart.Chart.Legend.LegendEntries.Count <> 6 Then Q1 = False


    End Function

    Private Function CheckQ307() As Boolean
        On Error Resume Next
        Q1 = True
        Dim sFormula As String = MyApp.ActiveSheet.Range("C3").Formula.ToUpper
        ' Q1 is reset to False here, so only an exact =NOW() in C3 sets it back to True;
        ' upper-casing lets =now() pass. B3 and C2 next to it must stay empty.
        Q1 = False
        If sFormula = "=NOW()" Then Q1 = True
        If MyApp.ActiveSheet.Range("B3").Formula <> "" Then Q1 = False
        If MyApp.ActiveSheet.Range("C2").Formula <> "" Then Q1 = False

    End Function
    Private Function CheckQ308() As Boolean
        On Error Resume Next
        Q1 = True
        Dim oFC, oFC1 As Object
        Dim strRange As String
        strRange = "C4:C19"
        For ir As Short = 4 To 19
            ' Each of the 16 cells must keep font color 0 and the fixed interior value. This means
            ' the highlight must come from the conditional rule, not from direct formatting.
            If MyApp.ActiveSheet.Cells(ir, 3).Font.Color <> 0.0 Then Q1 = False
            If MyApp.ActiveSheet.Cells(ir, 3).Interior.Color <> 16777215 Then Q1 = False
        Next
        oFC = MyApp.ActiveSheet.Range(strRange).FormatConditions(1)
        ' Two rule forms are accepted for the first condition: a cell-value rule equal to the text
        ' 女, or a text-contains rule for 女. Any other type clears Q1, and the rule's font and fill
        ' colors must equal the fixed values.
        If oFC.Type = XlFormatConditionType.xlCellValue Then
            If oFC.Operator <> XlFormatConditionOperator.xlEqual Then Q1 = False
            If oFC.Formula1 <> "=""女""" Then Q1 = False
        ElseIf oFC.Type = XlFormatConditionType.xlTextString Then
            If oFC.TextOperator <> XlContainsOperator.xlContains Then Q1 = False
            If oFC.Text <> "女" Then Q1 = False
        Else
            Q1 = False
        End If
        If oFC.Font.Color <> 393372.0 Then Q1 = False
        If oFC.Interior.Color <> 13551615 Then Q1 = False
        ' When everything so far passes, the application is hidden, italics are removed and the
        ' condition is deleted. Then the macro 性別 runs on the selected C4:C19. The check passes
        ' only if the macro restores italics and the same rule, which proves the macro itself does
        ' the formatting.
        If Q1 Then
            MyApp.Visible = False
            MyApp.ActiveSheet.Range(strRange).Font.Italic = False
            MyApp.ActiveSheet.Range(strRange).FormatConditions(1).Delete()
            MyApp.ActiveSheet.Range(strRange).Select()
            MyApp.Run("性別")
            If MyApp.ActiveSheet.Range(strRange).Font.Italic <> True Then Q1 = False

            oFC1 = MyApp.ActiveSheet.Range(strRange).FormatConditions(1)
            If oFC1.Type = XlFormatConditionType.xlCellValue Then
                If oFC1.Operator <> XlFormatConditionOperator.xlEqual Then Q1 = False
                If oFC1.Formula1 <> "=""女""" Then Q1 = False
            ElseIf oFC1.Type = XlFormatConditionType.xlTextString Then
                If oFC1.TextOperator <> XlContainsOperator.xlContains Then Q1 = False
                If oFC1.Text <> "女" Then Q1 = False
            Else
                Q1 = False
            End If
            If oFC1.Font.Color <> 393372.0 Then Q1 = False
            If oFC1.Interior.Color <> 13551615 Then Q1 = False
            ' Visibility is restored before the neighbor checks. C3, C20 and columns B and D must
            ' not be italic, so the macro must act only on the selected range.
            MyApp.Visible = True
            If MyApp.ActiveSheet.Range("C3").Font.Italic <> False Then Q1 = False
            If MyApp.ActiveSheet.Range("C20").Font.Italic <> False Then Q1 = False
            If MyApp.ActiveSheet.Range("B4:B19").Font.Italic <> False Then Q1 = False
            If MyApp.ActiveSheet.Range("D4:D19").Font.Italic <> False Then Q1 = False
        End If
        If Q1 Then
            ' The workbook is saved and unpacked, and the VBA project binary is read as Shift-JIS
            ' text. The macro name must appear in it, which shows the macro is stored in the file.
            ' The unpacked folder is deleted afterwards.
            MyApp.Workbooks(1).Save()
            DecompressFile(GetFolderPath(CSIDL_PERSONAL) & "\" & QuestionFileName, GetFolderPath(CSIDL_PERSONAL) & "\mostemp")

            Dim CheckValue = ReadTextFileSHIFTJIS(GetFolderPath(CSIDL_PERSONAL) & "\mostemp\xl\vbaProject.bin")
            Const StrCheck As String = "性別"
            If CheckValue.IndexOf(StrCheck) < 0 Then Q1 = False
            System.IO.Directory.Delete(GetFolderPath(CSIDL_PERSONAL) & "\mostemp", True)

        End If
    End Function

    Private Function CheckQ309() As Boolean
        On Error Resume Next
        Q1 = True
        Dim sFormula As String = MyApp.ActiveSheet.Range("B7").Formula.ToUpper
        ' Q1 stays False unless B7 is exactly =PMT(B3/12,B4,B5) after upper-casing, so any other
        ' argument order or placement of the division fails. B6, B8 and C7 around it must stay
        ' empty.
        Q1 = False
        If sFormula = "=PMT(B3/12,B4,B5)" Then Q1 = True
        If MyApp.ActiveSheet.Range("B6").Formula <> "" Then Q1 = False
        If MyApp.ActiveSheet.Range("B8").Formula <> "" Then Q1 = False
        If MyApp.ActiveSheet.Range("C7").Formula <> "" Then Q1 = False

    End Function

    Private Function CheckQ310() As Boolean
        On Error Resume Next
        Q1 = True
        Dim Ws As Worksheet = MyApp.Worksheets("注文4月")
        Dim Wp As Worksheet = MyApp.Worksheets("ピボット")
        ' The pivot table on ピボット is checked by fixed cells, and the first mismatch ends the
        ' check. B4 and C4 must hold the two month columns, D4 the total column, and A63 the grand
        ' total row.
        If Wp.Range("D4").Value <> "総計" Then
            Q1 = False
            Exit Function
        End If
        If Wp.Range("B4").Value <> "4月" Then
            Q1 = False
            Exit Function
        End If
        If Wp.Range("C4").Value <> "5月" Then
            Q1 = False
            Exit Function
        End If

        If Wp.Range("A63").Value <> "総計" Then
            Q1 = False
            Exit Function
        End If
        ' A5 to A8 must hold four fixed labels in exactly this order.
        If Wp.Range("A5").Value <> "アイスコーヒーセット" Then
            Q1 = False
            Exit Function
        End If
        If Wp.Range("A6").Value <> "オカベカオリ" Then
            Q1 = False
            Exit Function
        End If
        If Wp.Range("A7").Value <> "コーヒー＆クッキーセット" Then
            Q1 = False
            Exit Function
        End If
        If Wp.Range("A8").Value <> "エガワヒサト" Then
            Q1 = False
            Exit Function
        End If
    End Function
    Private Function CheckQ311() As Boolean
        On Error Resume Next
        Q1 = True
        ' The check passes only when calculation is manual, recalculation before saving is off and
        ' iterative calculation is off.
        If MyApp.Calculation <> XlCalculation.xlCalculationManual Then Q1 = False
        If MyApp.CalculateBeforeSave Then Q1 = False
        If MyApp.Iteration Then Q1 = False
    End Function

    Private Function CheckQ312() As Boolean
        On Error Resume Next
        Q1 = True
        ' Column A in rows 4 to 19 must be strictly increasing. The loop compares each row i with
        ' row i+1, 15 pairs in all, and an equal or smaller next value ends the check.
        For i As Short = 4 To 18
            If MyApp.ActiveSheet.Cells(i, 1).Value >= MyApp.ActiveSheet.Cells(i + 1, 1).Value Then
                Q1 = False
                Exit Function
            End If
        Next
        ' A sorted sheet alone does not prove the macro works. So, while the application is
        ' hidden, A4:I19 is re-sorted by column I, then 社員番号並べ替え runs, and column A must again be
        ' strictly increasing.
        If Q1 Then
            MyApp.Visible = False
            MyApp.ActiveSheet.Sort.SortFields.Clear()
            MyApp.ActiveSheet.Sort.SortFields.Add(Key:=MyApp.ActiveSheet.Range("I4"))
            MyApp.ActiveSheet.Sort.SetRange(MyApp.ActiveSheet.Range("A4:I19"))
            MyApp.ActiveSheet.Sort.Header = XlYesNoGuess.xlGuess
            MyApp.ActiveSheet.Sort.MatchCase = False
            MyApp.ActiveSheet.Sort.Apply()
            MyApp.Run("社員番号並べ替え")
            For i As Short = 4 To 18
                If MyApp.ActiveSheet.Cells(i, 1).Value >= MyApp.ActiveSheet.Cells(i + 1, 1).Value Then
                    Q1 = False
                End If
            Next
            MyApp.Visible = True
        End If
    End Function
    Private Function CheckQ313() As Boolean
        Dim CheckFile As String
        Dim CheckBook As Excel.Workbook = Nothing
        On Error Resume Next
        Q1 = True
        ' The first worksheet must be unprotected. The workbook is then saved as mostemp.xlsx in
        ' the personal folder. Kill removes an earlier copy first, and the error it raises when no
        ' copy exists is ignored under Resume Next.
        CheckFile = GetFolderPath(CSIDL_PERSONAL) & "\mostemp.xlsx"

        If MyApp.Worksheets(1).ProtectContents Then
            Q1 = False
            Exit Function
        End If
        Kill(CheckFile)
        MyApp.Workbooks(1).SaveAs(Filename:=CheckFile)

        ' Opening the copy with a wrong password is expected to fail. If it opens, the file has no
        ' password, and Q1 stays False on the jump to CleanUp.
        On Error GoTo PasswordOne
        Q1 = False
        CheckBook = MyApp.Workbooks.Open(Filename:=CheckFile, ReadOnly:=True, Password:="ANY1234")
        GoTo CleanUp

PasswordOne:
        ' On Error GoTo -1 clears the active error so a new handler can be installed; if the
        ' second open also fails, control jumps to ELSEPassword.
        On Error GoTo -1
        On Error GoTo ELSEPassword
        Q1 = False
        ' Opening with 1234 succeeds only if that is the file's password, and only then is Q1 set
        ' True.
        CheckBook = MyApp.Workbooks.Open(Filename:=CheckFile, ReadOnly:=True, Password:="1234")
        Q1 = True
        GoTo CleanUp

ELSEPassword:
        Q1 = False

CleanUp:
        ' Every path ends here. The error state is cleared and errors are ignored, so Close on a
        ' book that never opened and Kill on the copy do not stop the routine.
        On Error GoTo -1
        On Error Resume Next
        ' The reopened copy is closed first, so that it can be deleted.
        CheckBook.Close(SaveChanges:=False)
        Kill(CheckFile)
    End Function
    Private Function CheckQ314() As Boolean
        On Error Resume Next
        Q1 = True
        ' The first embedded chart on the first worksheet is checked. Series 4 must be a line on
        ' the secondary axis, and the chart must have exactly four series, with the first three as
        ' clustered columns on the primary axis.
        Dim oChart As Excel.Chart = MyApp.Worksheets(1).ChartObjects(1).Chart
        If oChart.SeriesCollection(4).ChartType <> XlChartType.xlLine Then Q1 = False
        If oChart.SeriesCollection(4).AxisGroup <> Excel.XlAxisGroup.xlSecondary Then Q1 = False
        If oChart.SeriesCollection.Count = 4 Then
            If oChart.SeriesCollection(1).ChartType <> XlChartType.xlColumnClustered Then Q1 = False
            If oChart.SeriesCollection(1).AxisGroup <> Excel.XlAxisGroup.xlPrimary Then Q1 = False
            If oChart.SeriesCollection(2).ChartType <> XlChartType.xlColumnClustered Then Q1 = False
            If oChart.SeriesCollection(2).AxisGroup <> Excel.XlAxisGroup.xlPrimary Then Q1 = False
            If oChart.SeriesCollection(3).ChartType <> XlChartType.xlColumnClustered Then Q1 = False
            If oChart.SeriesCollection(3).AxisGroup <> Excel.XlAxisGroup.xlPrimary Then Q1 = False
        Else
            Q1 = False
        End If
    End Function
    Private Function CheckQ315() As Boolean
        On Error Resume Next
        Q1 = True
        Dim sFormula As String = MyApp.ActiveSheet.Range("J5").Formula
        Dim sValue As String = MyApp.ActiveSheet.Range("J5").Value

        ' J5 must use SUMIFS, found by a case-sensitive search of the formula, and must show
        ' 3664400. The value is read as text and compared with that number.
        If sFormula.IndexOf("SUMIFS(") < 0 Then
            Q1 = False
        ElseIf sValue <> 3664400 Then
            Q1 = False
        End If
    End Function

    Private Function CheckQ316() As Boolean
        On Error Resume Next
        Q1 = True
        Dim sFormula As String = MyApp.ActiveSheet.Range("D5").Formula
        Dim sChar As String
        ' The divisor is the text after the first slash in D5: "=C5/$C$19" gives "$C$19". Only
        ' $C$19 or C$19 pass, and both fix row 19, so the formula stays correct when copied down.
        ' A formula with no slash gives IndexOf -1, so the whole formula is taken as the divisor
        ' and fails.
        sChar = sFormula.Substring(sFormula.IndexOf("/") + 1)
        Q1 = False
        If sChar = "$C$19" Then Q1 = True
        If sChar = "C$19" Then Q1 = True
        ' Rows 6 to 17 must use the same divisor after their own cell; for example, row 6 must
        ' contain "C6/$C$19". D18 and E5 must stay empty, so the copy must stop at row 17.
        For ir As Short = 6 To 17
            sFormula = MyApp.ActiveSheet.Cells(ir, 4).Formula
            If sFormula.IndexOf("C" & ir.ToString & "/" & sChar) < 0 Then Q1 = False
        Next
        If MyApp.ActiveSheet.Range("D18").Formula <> "" Then Q1 = False
        If MyApp.ActiveSheet.Range("E5").Formula <> "" Then Q1 = False
    End Function

    Private Function CheckQ317() As Boolean
        On Error Resume Next
        Q1 = True
        ' This is the expected content of A1:D22 on 商品一覧, header row included. Numbers are written
        ' as text because each cell value is compared through ToString.
        Dim tableData(,) As String = New String(,) {
            {"商品番号", "区分", "商品名", "価格"},
            {"101", "コーヒー", "レギュラーコーヒーセット", "3500"},
            {"102", "コーヒー", "有機栽培コーヒーセット", "3800"},
            {"103", "コーヒー", "高級コーヒーセット", "5000"},
            {"106", "コーヒー", "特選プレミアムセット", "5600"},
            {"110", "コーヒー", "アイスコーヒーセット", "2500"},
            {"111", "コーヒー", "水出しコーヒーセット", "3700"},
            {"120", "コーヒー", "ドリップバック10個セット", "1000"},
            {"121", "コーヒー", "ドリップバック30個セット", "3000"},
            {"123", "コーヒー", "ドリップバック100個セット", "6400"},
            {"201", "紅茶", "紅茶セレクトセット", "2000"},
            {"301", "ワイン", "ワイン＆コーヒーセット（赤）", "2800"},
            {"302", "ワイン", "ワイン＆コーヒーセット（白）", "2800"},
            {"303", "ワイン", "ワイン＆コーヒーセット（ロゼ）", "2800"},
            {"401", "バラエティ", "コーヒー＆クッキーセット", "3500"},
            {"402", "バラエティ", "コーヒー＆チョコレートセット", "3700"},
            {"421", "バラエティ", "紅茶＆クッキーセット", "3800"},
            {"422", "バラエティ", "紅茶＆チョコレートセット", "4000"},
            {"451", "バラエティ", "コーヒーゼリー＆クッキーセット", "2000"},
            {"452", "バラエティ", "コーヒーゼリー＆チョコレートセット", "2200"},
            {"461", "バラエティ", "コーヒープリン＆クッキーセット", "2500"},
            {"462", "バラエティ", "コーヒープリン＆チョコレートセット", "2700"}
            }
        Dim Ws As Worksheet = MyApp.Worksheets("商品一覧")
        Dim iRow, iColumn As Integer

        ' Besides matching the table, each pass checks the cell 22 rows lower in the same column,
        ' which covers A23:D44, and column E of the same row. So nothing may sit below or to the
        ' right of the table.
        For iRow = 1 To 22
            For iColumn = 1 To 4
                If Ws.Cells(iRow, iColumn).Value.ToString <> tableData(iRow - 1, iColumn - 1) Then Q1 = False
                If Ws.Cells(iRow + 22, iColumn).Value IsNot Nothing Then Q1 = False
            Next
            If Ws.Cells(iRow, 5).Value IsNot Nothing Then Q1 = False
        Next
    End Function
    Private Function CheckQ318() As Boolean
        On Error Resume Next
        Q1 = True
        ' These are tracer arrows from G4. Navigating dependent arrow 1 must land on G4 itself,
        ' and precedent arrows 1 and 2 must reach F4 and E4 in that order. Each test runs only if
        ' the one before it passed.
        If MyApp.ActiveSheet.Range("G4").NavigateArrow(False, 1).Address(0, 0) <> "G4" Then
            Q1 = False
        Else
            If MyApp.ActiveSheet.Range("G4").NavigateArrow(True, 1).Address(0, 0) <> "F4" Then
                Q1 = False
            Else
                If MyApp.ActiveSheet.Range("G4").NavigateArrow(True, 2).Address(0, 0) <> "E4" Then Q1 = False
            End If
        End If
        ' This runs whatever the G4 result was: E4's first precedent arrow must lead to the whole
        ' range B4:D4. Address(0, 0) gives the address without dollar signs.
        If MyApp.ActiveSheet.Range("E4").NavigateArrow(True, 1).Address(0, 0) <> "B4:D4" Then
            Q1 = False
        End If
    End Function

    Private Function CheckQ319() As Boolean
        On Error Resume Next
        Q1 = True
        Dim sFormula As String = MyApp.ActiveSheet.Range("F21").Formula
        Dim sValue As String = MyApp.ActiveSheet.Range("F21").Value
        ' F21 must use AVERAGEIF, contain 男, and use the range H4:H19. Dollar signs are stripped
        ' before that search, so absolute and relative forms both pass. Its value must be 264.5,
        ' and the tests stop at the first failure.
        If sFormula.IndexOf("AVERAGEIF(") < 0 Then
            Q1 = False
        ElseIf sFormula.IndexOf("男") < 0 Then
            Q1 = False
        ElseIf sFormula.Replace("$", "").IndexOf("H4:H19") < 0 Then
            Q1 = False
        ElseIf sValue <> 264.5 Then
            Q1 = False
        End If
    End Function
    Private Function CheckQ320() As Boolean
        On Error Resume Next
        Q1 = True
        ' Charts(1) is the first chart sheet, not an embedded chart. It needs six series, and
        ' series 1 must refer to both $A$3:$A$15 and $B$3:$B$15 on ピボットテーブル. Series 1 and 6 must
        ' be clustered columns on the primary axis.
        Dim oChart As Excel.Chart = MyApp.Charts(1)
        If oChart.SeriesCollection.Count <> 6 Then
            Q1 = False
            Exit Function
        End If
        If oChart.SeriesCollection(1).Formula.IndexOf("ピボットテーブル!$A$3:$A$15") < 0 Then
            Q1 = False
            Exit Function
        End If
        If oChart.SeriesCollection(1).Formula.IndexOf("ピボットテーブル!$B$3:$B$15") < 0 Then
            Q1 = False
            Exit Function
        End If
        If oChart.SeriesCollection(1).ChartType <> XlChartType.xlColumnClustered Then Q1 = False
        If oChart.SeriesCollection(1).AxisGroup <> Excel.XlAxisGroup.xlPrimary Then Q1 = False
        If oChart.SeriesCollection(6).ChartType <> XlChartType.xlColumnClustered Then Q1 = False
        If oChart.SeriesCollection(6).AxisGroup <> Excel.XlAxisGroup.xlPrimary Then Q1 = False
    End Function

    Private Function CheckQ321() As Boolean
        On Error Resume Next
        Q1 = True
        Dim TemplateFile As String = GetFolderPath(CSIDL_PERSONAL) & "\売上一覧.xltx"

        ' The template 売上一覧.xltx must exist in the personal folder. The active workbook's name,
        ' lower-cased, must also start with that file name, since IndexOf returns 0 only for a
        ' match at the start.
        If Not FileExist(TemplateFile) Then
            Q1 = False
        ElseIf MyApp.ActiveWorkbook.Name.ToLower.IndexOf("売上一覧.xltx") <> 0 Then
            Q1 = False
        End If
    End Function

    Private Function CheckQ322() As Boolean
        On Error Resume Next
        Q1 = True
        ' The structure must be protected and the windows must not be. Unprotecting with a wrong
        ' password must leave the structure protected, which shows a password is set; the second
        ' Unprotect, with pass, must then remove it. If the wrong password unprotects the
        ' structure, Q1 is cleared.
        If Not MyApp.Workbooks(1).ProtectStructure Then
            Q1 = False
        Else
            If MyApp.Workbooks(1).ProtectWindows Then
                Q1 = False
                Exit Function
            End If
            MyApp.Workbooks(1).Unprotect("AnyWord99")
            If MyApp.Workbooks(1).ProtectStructure Then
                MyApp.Workbooks(1).Unprotect("pass")
                If MyApp.Workbooks(1).ProtectStructure Then Q1 = False
            Else
                Q1 = False
            End If
        End If

    End Function

    Private Function CheckQ323() As Boolean
        On Error Resume Next
        Q1 = True
        If MyApp.ActiveSheet.Range("H4").NavigateArrow(True, 1).Address(0, 0) <> "H4" Then
            Q1 = False
        Else
            If MyApp.ActiveSheet.Range("H4").NavigateArrow(False, 1).Address(0, 0) <> "I19" Then
                Q1 = False
            Else
                If MyApp.ActiveSheet.Range("H4").NavigateArrow(False, 2).Address(0, 0) <> "I18" Then
                    Q1 = False
                End If
            End If
        End If
    End Function
    Private Function CheckQ324() As Boolean
        On Error Resume Next
        Q1 = True
        Dim W As Worksheet = MyApp.Worksheets("売上一覧")
        ' The sheet must be protected, with pivot tables allowed.
        If Not W.ProtectContents Then
            Q1 = False
            Exit Function
        End If
        If Not W.Protection.AllowUsingPivotTables Then Q1 = False

        ' Writing 1 into CV100 tests whether cells are locked. If the value is stored, protection
        ' does not block edits, and Q1 is cleared.
        W.Cells(100, 100).Value = 1
        If W.Cells(100, 100).Value = 1 Then
            Q1 = False
        Else
            MyApp.Visible = False
            ' The field's orientation is saved, switched to row and hidden, then restored.
            ' This proves pivot tables stay usable under protection.
            Dim SavedOrientation As Double = W.PivotTables(1).PivotFields("企業名").Orientation
            W.PivotTables(1).PivotFields("企業名").Orientation = Excel.XlPivotFieldOrientation.xlRowField
            If W.PivotTables(1).PivotFields("企業名").Orientation <> Excel.XlPivotFieldOrientation.xlRowField Then Q1 = False
            W.PivotTables(1).PivotFields("企業名").Orientation = Excel.XlPivotFieldOrientation.xlHidden
            If W.PivotTables(1).PivotFields("企業名").Orientation <> Excel.XlPivotFieldOrientation.xlHidden Then Q1 = False
            W.PivotTables(1).PivotFields("企業名").Orientation = SavedOrientation
            MyApp.Visible = True
        End If

        ' Every other allowance must be off, there must be no edit ranges, ProtectionMode must be
        ' off, and drawing objects and scenarios must be protected.
        If Q1 Then
            If W.Protection.AllowDeletingColumns Then Q1 = False
            If W.Protection.AllowDeletingRows Then Q1 = False
            If W.Protection.AllowFiltering Then Q1 = False
            If W.Protection.AllowFormattingCells Then Q1 = False
            If W.Protection.AllowFormattingColumns Then Q1 = False
            If W.Protection.AllowFormattingRows Then Q1 = False
            If W.Protection.AllowInsertingHyperlinks Then Q1 = False
            If W.Protection.AllowInsertingRows Then Q1 = False
            If W.Protection.AllowSorting Then Q1 = False
            If W.Protection.AllowEditRanges.Count <> 0 Then Q1 = False
            If W.ProtectionMode Then Q1 = False
            If Not W.ProtectDrawingObjects Then Q1 = False
            If Not W.ProtectScenarios Then Q1 = False
        End If
        If Q1 Then
            ' Last, the sheet must unprotect with an empty password. An error jumps to
            ' UnprotectFailed; success sets Q1 True and leaves the sheet unprotected.
            On Error GoTo UnprotectFailed
            Q1 = False
            W.Unprotect("")
            Q1 = True
        End If
        Exit Function

UnprotectFailed:
        Q1 = False

    End Function
    Private Function CheckQ325() As Boolean
        On Error Resume Next
        Q1 = True
        Dim Wb = MyApp.Workbooks(1)

        ' Title, category and author must equal fixed texts, while subject, keywords, comments,
        ' company and manager must be empty. No custom property may exist.
        If Wb.BuiltinDocumentProperties("Title").Value <> "支店別売上高" Then Q1 = False
        If Wb.BuiltinDocumentProperties("Category").Value <> "2008年～2010年" Then Q1 = False
        If Wb.BuiltinDocumentProperties("Author").Value <> "佐藤浩二" Then Q1 = False
        If Wb.BuiltinDocumentProperties("Subject").Value <> "" Then Q1 = False
        If Wb.BuiltinDocumentProperties("Keywords").Value <> "" Then Q1 = False
        If Wb.BuiltinDocumentProperties("Comments").Value <> "" Then Q1 = False
        If Wb.BuiltinDocumentProperties("Company").Value <> "" Then Q1 = False
        If Wb.BuiltinDocumentProperties("Manager").Value <> "" Then Q1 = False
        If Wb.CustomDocumentProperties.Count <> 0 Then Q1 = False
    End Function
    Private Function CheckQ326() As Boolean
        On Error Resume Next
        Q1 = True
        Dim sFormula As String = MyApp.Worksheets(1).Range("F5").Formula.ToString
        Dim SalesValue, PriceValue As Double

        SalesValue = MyApp.Worksheets(1).Range("F5").Value
        PriceValue = MyApp.Worksheets(1).Range("D5").Value

        ' D5 is passed to ValueCheckWithError against 5000 with 5, and F5 against 175000 with 10.
        ' The formula is searched only when both pass, and either operand order, =D5*E5 or =E5*D5,
        ' is accepted after upper-casing.
        If Not ValueCheckWithError(PriceValue, 5000.0#, 5) Then
            Q1 = False
        ElseIf Not ValueCheckWithError(SalesValue, 175000.0#, 10) Then
            Q1 = False
        Else
            sFormula = sFormula.ToUpper
            If sFormula.IndexOf("=D5*E5") < 0 And sFormula.IndexOf("=E5*D5") < 0 Then Q1 = False
        End If
    End Function
    Private Function CheckQ327() As Boolean
        On Error Resume Next
        Q1 = True
        Dim sFormula As String = MyApp.Worksheets(1).Range("B4").Formula.ToUpper
        Dim CheckValue, StartValue, EndValue, SalesValue As Double

        CheckValue = MyApp.Worksheets(1).Range("B3").Value
        StartValue = MyApp.Worksheets(1).Range("B4").Value
        EndValue = MyApp.Worksheets(1).Range("B5").Value
        SalesValue = MyApp.Worksheets(1).Range("B6").Value

        Q1 = False
        ' B4 refers to itself: each recalculation keeps B4 when B5 is at least B6 and adds 1
        ' otherwise. The four accepted formulas are the same test, written with the comparison
        ' flipped or the branches swapped. A circular formula like this needs iterative
        ' calculation, so Iteration must be on.
        If sFormula = "=IF(B5>=B6,B4,B4+1)" Then Q1 = True
        If sFormula = "=IF(B5<B6,B4+1,B4)" Then Q1 = True
        If sFormula = "=IF(B6<=B5,B4,B4+1)" Then Q1 = True
        If sFormula = "=IF(B6<B5,B4+1,B4)" Then Q1 = True

        ' After calculation, B4 must have settled at 17 and B5 must read 51000.
        If StartValue <> 17.0 Then
            Q1 = False
        ElseIf EndValue <> 51000.0# Then
            Q1 = False
        End If
        If Not MyApp.Iteration Then Q1 = False
    End Function
    Private Function CheckQ328() As Boolean
        On Error Resume Next
        Q1 = True
        Dim oChart As Excel.Chart = MyApp.Worksheets("集計").ChartObjects(1).Chart

        ' The first chart on 集計 must have exactly one trendline on series 1. It must be
        ' exponential, named 2年予測, projected two periods forward, and show neither the equation
        ' nor R-squared.
        If oChart.SeriesCollection(1).Trendlines.Count <> 1 Then
            Q1 = False
            Exit Function
        End If
        If oChart.SeriesCollection(1).Trendlines(1).Type <> Excel.XlTrendlineType.xlExponential Then Q1 = False
        If oChart.SeriesCollection(1).Trendlines(1).Name <> "2年予測" Then Q1 = False
        If oChart.SeriesCollection(1).Trendlines(1).Forward <> 2.0# Then Q1 = False
        If oChart.SeriesCollection(1).Trendlines(1).DisplayEquation <> False Then Q1 = False
        If oChart.SeriesCollection(1).Trendlines(1).DisplayRSquared <> 0 Then Q1 = False
        ' The chart must have exactly one series, drawn as a line with markers on the primary
        ' axis.
        If oChart.SeriesCollection.Count = 1 Then
            If oChart.SeriesCollection(1).ChartType <> Excel.XlChartType.xlLineMarkers Then Q1 = False
            If oChart.SeriesCollection(1).AxisGroup <> Excel.XlAxisGroup.xlPrimary Then Q1 = False
        Else
            Q1 = False
        End If
    End Function
    Private Function CheckQ329() As Boolean
        On Error Resume Next
        Q1 = True
        Dim Ws As Worksheet = MyApp.Worksheets("担当者別集計")
        Dim Wo As Workbook = MyApp.Workbooks(1)
        ' The field 担当者 is moved to the row area before the slicers are read, so this check
        ' changes the pivot table. Exactly two slicer caches must exist, each fetched by name.
        Ws.PivotTables(1).PivotFields("担当者").Orientation = Excel.XlPivotFieldOrientation.xlRowField
        If Wo.SlicerCaches.Count <> 2 Then
            Q1 = False
            Exit Function
        End If
        Dim oSlicerCache1, oSlicerCache2 As Object
        oSlicerCache1 = Wo.SlicerCaches.Item("スライサー_担当者")
        oSlicerCache2 = Wo.SlicerCaches.Item("スライサー_日付")

        ' The first slicer must have 6 items and the date slicer 14.
        If oSlicerCache1.SlicerItems.Count <> 6 Then
            Q1 = False
            Exit Function
        End If
        If oSlicerCache2.SlicerItems.Count <> 14 Then
            Q1 = False
            Exit Function
        End If
        ' Only 大野 may be selected in the first slicer. In the date slicer, the eleven months and
        ' two boundary items listed must be unselected, while 4月 is not tested.
        If oSlicerCache1.SlicerItems("大野").Selected <> True Then Q1 = False
        If oSlicerCache1.SlicerItems("斉藤").Selected <> False Then Q1 = False
        If oSlicerCache1.SlicerItems("川島").Selected <> False Then Q1 = False
        If oSlicerCache1.SlicerItems("前原").Selected <> False Then Q1 = False
        If oSlicerCache1.SlicerItems("浜中").Selected <> False Then Q1 = False
        If oSlicerCache1.SlicerItems("立花").Selected <> False Then Q1 = False

        If oSlicerCache2.SlicerItems("1月").Selected <> False Then Q1 = False
        If oSlicerCache2.SlicerItems("2月").Selected <> False Then Q1 = False
        If oSlicerCache2.SlicerItems("3月").Selected <> False Then Q1 = False
        If oSlicerCache2.SlicerItems("5月").Selected <> False Then Q1 = False
        If oSlicerCache2.SlicerItems("6月").Selected <> False Then Q1 = False
        If oSlicerCache2.SlicerItems("7月").Selected <> False Then Q1 = False
        If oSlicerCache2.SlicerItems("8月").Selected <> False Then Q1 = False
        If oSlicerCache2.SlicerItems("9月").Selected <> False Then Q1 = False
        If oSlicerCache2.SlicerItems("10月").Selected <> False Then Q1 = False
        If oSlicerCache2.SlicerItems("11月").Selected <> False Then Q1 = False
        If oSlicerCache2.SlicerItems("12月").Selected <> False Then Q1 = False
        If oSlicerCache2.SlicerItems("<2011/1/10").Selected <> False Then Q1 = False
        If oSlicerCache2.SlicerItems(">2011/6/22").Selected <> False Then Q1 = False

    End Function
    Private Function CheckQ330() As Boolean
        On Error Resume Next
        Q1 = True
        ' The sheet ボウリング must be protected, or the check ends at once.
        Dim Ws As Worksheet = MyApp.Worksheets("ボウリング")
        If Not Ws.ProtectContents Then
            Q1 = False
            Exit Function
        End If


        ' These eight cells are expected to be locked, so writing "1" must not stick. If it does
        ' stick, the old value is put back and Q1 is cleared.
        Dim alphaCells() As String = New String(7) {"D3", "E3", "C4", "G4", "C19", "G19", "D20", "E20"}
        Dim CheckCell As String
        Dim CheckData, SaveData As String

        For Each CheckCell In alphaCells
            SaveData = Ws.Range(CheckCell).Value
            Ws.Range(CheckCell).Value = "1"
            If Ws.Range(CheckCell).Value = "1" Then
                Ws.Range(CheckCell).Value = SaveData
                Q1 = False
                Exit For
            End If
        Next
        Ws.Range("C4").Select()
        If MyApp.Selection.Address(0, 0) <> "C4" Then
        End If
        On Error Resume Next
        If Q1 Then
            ' These four cells are expected to be unlocked and must accept "1". Each is restored
            ' after a successful write, while a failed write leaves nothing to restore. The
            ' application is hidden during the writes.
            Dim arrCells() As String = New String(3) {"D4", "E4", "D19", "E19"}
            MyApp.Visible = False
            For Each CheckCell In arrCells
                SaveData = Ws.Range(CheckCell).Value
                Ws.Range(CheckCell).Value = "1"
                If Ws.Range(CheckCell).Value <> "1" Then
                    Q1 = False
                    Exit For
                End If
                Ws.Range(CheckCell).Value = SaveData
            Next
            MyApp.Visible = True
        End If
        ' Every allowance must be off, pivot tables included, there must be no edit ranges,
        ' ProtectionMode must be off, and drawing objects and scenarios must be protected.
        If Q1 Then
            If Ws.Protection.AllowDeletingColumns Then Q1 = False
            If Ws.Protection.AllowDeletingRows Then Q1 = False
            If Ws.Protection.AllowFiltering Then Q1 = False
            If Ws.Protection.AllowFormattingCells Then Q1 = False
            If Ws.Protection.AllowFormattingColumns Then Q1 = False
            If Ws.Protection.AllowFormattingRows Then Q1 = False
            If Ws.Protection.AllowInsertingHyperlinks Then Q1 = False
            If Ws.Protection.AllowInsertingRows Then Q1 = False
            If Ws.Protection.AllowSorting Then Q1 = False
            If Ws.Protection.AllowUsingPivotTables Then Q1 = False
            If Ws.Protection.AllowEditRanges.Count <> 0 Then Q1 = False
            If Ws.ProtectionMode Then Q1 = False
            If Not Ws.ProtectDrawingObjects Then Q1 = False
            If Not Ws.ProtectScenarios Then Q1 = False
        End If

    End Function

End Module
