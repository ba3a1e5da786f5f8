' Grades thirty Excel exercises in one question set by inspecting the live workbook in the Excel
' application held in MyApp. CheckQ5 takes a zero-based question index and dispatches to one of
' thirty private checkers. Each checker first sets Q1 to True, and most then clear it on every
' failed test, so the checks accumulate rather than stopping at the first miss, except where Exit
' Function or Exit For ends them early. The checks read cell values, formula text, number formats,
' form controls, pivot tables, charts, protection settings and files written to user folders.
' Several also act on the workbook by running its macros, writing cells and restoring them, or
' unprotecting it, so the workbook may be changed after a check. Every checker starts with On
' Error Resume Next, so a missing sheet, control or file raises nothing; the failing statement is
' skipped and execution continues.
Imports Microsoft.Office.Interop

Module Answer5

    ''' <summary>
    ''' Maps a zero-based index to a checker. The parameter is incremented first, so 0 calls
    ''' CheckQ501 and 29 calls CheckQ530. Any other value matches no Case, and the function's
    ''' Boolean result stays at its default of False. The Short is passed ByVal, so the increment
    ''' never reaches the caller.
    ''' </summary>
    Public Function CheckQ5(QuestionIndex As Short) As Boolean
        On Error Resume Next

        QuestionIndex = QuestionIndex + 1
        Select Case QuestionIndex
            Case 1
                CheckQ5 = CheckQ501()
            Case 2
                CheckQ5 = CheckQ502()
            Case 3
                CheckQ5 = CheckQ503()
            Case 4
                CheckQ5 = CheckQ504()
            Case 5
                CheckQ5 = CheckQ505()
            Case 6
                CheckQ5 = CheckQ506()
            Case 7
                CheckQ5 = CheckQ507()
            Case 8
                CheckQ5 = CheckQ508()
            Case 9
                CheckQ5 = CheckQ509()
            Case 10
                CheckQ5 = CheckQ510()
            Case 11
                CheckQ5 = CheckQ511()
            Case 12
                CheckQ5 = CheckQ512()
            Case 13
                CheckQ5 = CheckQ513()
            Case 14
                CheckQ5 = CheckQ514()
            Case 15
                CheckQ5 = CheckQ515()
            Case 16
                CheckQ5 = CheckQ516()
            Case 17
                CheckQ5 = CheckQ517()
            Case 18
                CheckQ5 = CheckQ518()
            Case 19
                CheckQ5 = CheckQ519()
            Case 20
                CheckQ5 = CheckQ520()
            Case 21
                CheckQ5 = CheckQ521()
            Case 22
                CheckQ5 = CheckQ522()
            Case 23
                CheckQ5 = CheckQ523()
            Case 24
                CheckQ5 = CheckQ524()
            Case 25
                CheckQ5 = CheckQ525()
            Case 26
                CheckQ5 = CheckQ526()
            Case 27
                CheckQ5 = CheckQ527()
            Case 28
                CheckQ5 = CheckQ528()
            Case 29
                CheckQ5 = CheckQ529()
            Case 30
                CheckQ5 = CheckQ530()
        End Select
    End Function

    ''' <summary>
    ''' Expects shared-workbook change tracking to be set up. Changes must be highlighted on screen
    ''' and history kept for 60 days. The automatic update frequency must be 0 rather than a minute
    ''' interval, and conflicts must be left to the user to resolve. Sheet 1's C5 must also hold
    ''' 350. Each condition is a separate If, so all of them are read even after one fails.
    ''' </summary>
    Private Function CheckQ501() As Boolean
        On Error Resume Next

        Q1 = True

        If MyApp.Workbooks(1).HighlightChangesOnScreen = False Then Q1 = False
        If MyApp.Workbooks(1).KeepChangeHistory = False Then Q1 = False
        If MyApp.Workbooks(1).ChangeHistoryDuration <> 60 Then Q1 = False

        ' C5 is compared as a number, so a cell that only displays 350 through rounding, such as
        ' 349.6, does not pass.
        If MyApp.Worksheets(1).Range("C5").Value <> 350 Then Q1 = False
        If MyApp.Workbooks(1).AutoUpdateFrequency <> 0 Then Q1 = False
        If MyApp.ActiveWorkbook.ConflictResolution <> Excel.XlSaveConflictResolution.xlUserResolution Then Q1 = False

    End Function

    ''' <summary>
    ''' Requires exactly one entry in the Watch Window, the Watch Window left visible, and the value
    ''' 4 in A5 of the 割引率 sheet. Only the watch count is checked, not which cell is watched, so a
    ''' watch on any cell passes that test.
    ''' </summary>
    Private Function CheckQ502() As Boolean
        On Error Resume Next

        Q1 = True

        If MyApp.Watches.Count <> 1 Then
            Q1 = False
        Else
            ' The sheet lookups and the remaining tests run only inside the Else branch, after the
            ' watch count has matched.
            Dim ws1 As Excel.Worksheet = MyApp.Worksheets("注文明細")
            Dim ws2 As Excel.Worksheet = MyApp.Worksheets("割引率")
            If ws2.Range("A5").Value <> 4 Then Q1 = False
            ' Visibility is read from the command bar named "Watch Window", so the window must
            ' still be open when the check runs.
            If Not MyApp.CommandBars("Watch Window").Visible Then Q1 = False
        End If


    End Function


    ''' <summary>
    ''' Checks column D of the active sheet for rows 4 to 10. Each formula must begin with =RIGHT in
    ''' any letter case and must contain the letter A. Its displayed result must equal the eighth
    ''' character of column A's displayed text on the same row. Because =RIGHT itself contains no A,
    ''' that letter has to come from a column-A reference.
    ''' </summary>
    Private Function CheckQ503() As Boolean
        On Error Resume Next

        Q1 = True

        Dim RowIndex As Short = 4
        Do
            Dim s As String = MyApp.ActiveSheet.Cells(RowIndex, 1).Text
            Dim f As String = MyApp.ActiveSheet.Cells(RowIndex, 4).Formula
            Dim v As String = MyApp.ActiveSheet.Cells(RowIndex, 4).Text
            ' IndexOf must return 0, so RIGHT has to come directly after the equals sign; a
            ' formula such as =TRIM(RIGHT(A4,1)) fails here.
            If f.ToUpper.IndexOf("=RIGHT") <> 0 Then Q1 = False
            If f.IndexOf("A") < 0 Then Q1 = False
            ' Substring(7, 1) takes the character at zero-based position 7. For a column-A text of
            ' ABCDEFGH, the expected D text is H. This line therefore checks the formula's result,
            ' not its exact arguments.
            If v <> s.Substring(7, 1) Then Q1 = False
            RowIndex = RowIndex + 1
        Loop While RowIndex <= 10

        ' D11 must hold no formula and no value, so a formula filled one row past the data fails.
        If MyApp.ActiveSheet.Range("D11").Formula <> "" Then Q1 = False


    End Function

    ''' <summary>
    ''' Verifies the number format on F4:F45 and a top-ten conditional format rule. If every earlier
    ''' test passed, it deletes that rule and rebuilds it by running the workbook's ベスト10 macro,
    ''' then checks the recreated rule with the same five properties. Afterwards, A5 to E5 and G5
    ''' must have no backslash in their number format, so only column F may carry that format.
    ''' </summary>
    Private Function CheckQ504() As Boolean
        On Error Resume Next

        Q1 = True

        ' Declared as Object, so the members of whatever rule FormatConditions(1) returns are
        ' resolved late, at run time.
        Dim Condition As Object

        Dim RowIndex As Short = 4
        Do
            Dim f As String = MyApp.ActiveSheet.Cells(RowIndex, 6).Formula
            Dim v As Integer = MyApp.ActiveSheet.Cells(RowIndex, 6).Value
            Dim s As String = MyApp.ActiveSheet.Cells(RowIndex, 6).NumberFormatLocal
            ' Each of the 42 rows from 4 to 45 needs a number format containing both a backslash
            ' and the ,##0 thousands-grouping pattern. The ElseIf tests the grouping only when the
            ' backslash is present, but a miss on either fails the row.
            If s.IndexOf("\") < 0 Then
                Q1 = False
            ElseIf s.IndexOf(",##0") < 0 Then
                Q1 = False
            End If
            RowIndex = RowIndex + 1
        Loop While RowIndex <= 45

        ' F46, the row after the data, must not use that format, so applying it to the whole
        ' column fails.
        If MyApp.ActiveSheet.Range("F46").NumberFormatLocal.IndexOf("\") >= 0 Then Q1 = False
        Condition = MyApp.ActiveSheet.Range("F4:F45").FormatConditions(1)
        ' The expected rule is first in priority order and has fixed font and fill colour numbers.
        ' TopBottom 1 together with Rank 10 is Excel's top-ten-items setting.
        If Condition.Priority <> 1 Then Q1 = False
        If Condition.Font.Color <> 24832 Then Q1 = False
        If Condition.Interior.Color <> 13561798 Then Q1 = False
        If Condition.TopBottom <> 1 Then Q1 = False
        If Condition.Rank <> 10 Then Q1 = False
        If Q1 Then
            ' Excel is hidden while the rule is deleted and rebuilt. Visible is set back to True
            ' even when the recheck fails, because the recheck lines only clear Q1 and never exit.
            MyApp.Visible = False
            MyApp.ActiveSheet.Range("F4:F45").FormatConditions(1).Delete()
            ' Selecting F4:F45 before Run gives the macro the same range that the following
            ' re-read inspects. A macro that formats the selection therefore rebuilds exactly the
            ' rule that was just deleted.
            MyApp.ActiveSheet.Range("F4:F45").Select()
            MyApp.Run("ベスト10")
            Condition = MyApp.ActiveSheet.Range("F4:F45").FormatConditions(1)
            If Condition.Priority <> 1 Then Q1 = False
            If Condition.Font.Color <> 24832 Then Q1 = False
            If Condition.Interior.Color <> 13561798 Then Q1 = False
            If Condition.TopBottom <> 1 Then Q1 = False
            If Condition.Rank <> 10 Then Q1 = False
            MyApp.Visible = True
            ' These row-5 cells outside column F must not carry the backslash format.
            If MyApp.ActiveSheet.Range("A5").NumberFormatLocal.IndexOf("\") >= 0 Then Q1 = False
            If MyApp.ActiveSheet.Range("B5").NumberFormatLocal.IndexOf("\") >= 0 Then Q1 = False
            If MyApp.ActiveSheet.Range("C5").NumberFormatLocal.IndexOf("\") >= 0 Then Q1 = False
            If MyApp.ActiveSheet.Range("D5").NumberFormatLocal.IndexOf("\") >= 0 Then Q1 = False
            If MyApp.ActiveSheet.Range("E5").NumberFormatLocal.IndexOf("\") >= 0 Then Q1 = False
            If MyApp.ActiveSheet.Range("G5").NumberFormatLocal.IndexOf("\") >= 0 Then Q1 = False
        End If

    End Function

    ''' <summary>
    ''' Requires exactly two shapes on the active sheet and compares each shape's centre point, not
    ''' its corner. Both centres are expected at x 243. Vertically, the first is expected at 91.5
    ''' and the second at 118.5, 27 points lower. ValueCheckWithError receives 8.25 as its third
    ''' argument for the vertical tests and 35.25 for the horizontal ones. Shapes(1) and Shapes(2)
    ''' follow collection order, so swapping the order of the shapes swaps which target applies to
    ''' each.
    ''' </summary>
    Private Function CheckQ505() As Boolean
        On Error Resume Next

        Q1 = True

        If MyApp.ActiveSheet.Shapes.Count <> 2 Then
            Q1 = False
        Else
            Dim sp1 As Microsoft.Office.Interop.Excel.Shape = MyApp.ActiveSheet.Shapes(1)
            Dim sp2 As Microsoft.Office.Interop.Excel.Shape = MyApp.ActiveSheet.Shapes(2)
            ' The centre comes from the corner and the size: a shape with Top 80 and Height 23 has
            ' its vertical centre at 80 + 23 / 2 = 91.5.
            If Not ValueCheckWithError(sp1.Top + sp1.Height / 2, 91.5, 8.25) Then Q1 = False
            If Not ValueCheckWithError(sp1.Left + sp1.Width / 2, 243, 35.25) Then Q1 = False
            If Not ValueCheckWithError(sp2.Top + sp2.Height / 2, 118.5, 8.25) Then Q1 = False
            If Not ValueCheckWithError(sp2.Left + sp2.Width / 2, 243, 35.25) Then Q1 = False
        End If

    End Function

    ''' <summary>
    ''' Expects the workbook's structure and windows to be protected and its first two windows to be
    ''' stacked. Both windows must share their Left and Width, one must sit directly beneath the
    ''' other, and each must show a different sheet. Finally, an empty password must fail to
    ''' unprotect the workbook.
    ''' </summary>
    Private Function CheckQ506() As Boolean
        On Error Resume Next

        Q1 = True
        ' Structure protection is checked before window protection, and the layout tests run only
        ' when both are on.
        If Not MyApp.ActiveWorkbook.ProtectStructure Then
            Q1 = False
        ElseIf Not MyApp.ActiveWorkbook.ProtectWindows Then
            Q1 = False
        Else
            ' The third argument scales with the window: for a window 600 points wide it is 600 /
            ' 20 = 30.
            If Not ValueCheckWithError(MyApp.Windows(1).Left, MyApp.Windows(2).Left, MyApp.Windows(1).Width / 20) Then Q1 = False
            If Not ValueCheckWithError(MyApp.Windows(1).Width, MyApp.Windows(2).Width, MyApp.Windows(1).Width / 20) Then Q1 = False
            ' Whichever window is lower must start where the upper one ends. For an upper window
            ' at Top 0 with Height 300, the lower window's Top is compared with 300, using 300 /
            ' 10 = 30 as the third argument.
            If MyApp.Windows(2).Top > MyApp.Windows(1).Top Then
                If Not ValueCheckWithError(MyApp.Windows(2).Top, MyApp.Windows(1).Top + MyApp.Windows(1).Height, MyApp.Windows(1).Height / 10) Then Q1 = False
            Else
                If Not ValueCheckWithError(MyApp.Windows(1).Top, MyApp.Windows(2).Top + MyApp.Windows(2).Height, MyApp.Windows(2).Height / 10) Then Q1 = False
            End If
            ' Two windows showing the same sheet fail, so the layout alone isn't enough.
            If MyApp.Windows(1).ActiveSheet.Name = MyApp.Windows(2).ActiveSheet.Name Then Q1 = False
        End If
        ' Shows that a password was set. Q1 is cleared and an empty-password Unprotect is
        ' attempted. If it succeeds, the function exits with Q1 False and the workbook left
        ' unprotected. If it raises, control jumps to L0 and Q1 is set back to True.
        If Q1 Then
            On Error GoTo L0
            Q1 = False
            MyApp.ActiveWorkbook.Unprotect("")
            Exit Function
L0:
            Q1 = True
        End If

    End Function

    ''' <summary>
    ''' Expects exactly one form button on the first worksheet, captioned 点数順 and placed near Top
    ''' 6.75 and Left 462, with third arguments 10 and 30. Its OnAction is matched on the substring
    ''' !点数順. Any book-name prefix before the exclamation mark is accepted, but a macro name with no
    ''' qualifier fails.
    ''' </summary>
    Private Function CheckQ507() As Boolean
        On Error Resume Next

        Q1 = True
        With CType(MyApp.Worksheets(1), Excel.Worksheet)
            If .Buttons().Count <> 1 Then
                Q1 = False
            Else
                If .Buttons(1).Text <> "点数順" Then Q1 = False
                If Not ValueCheckWithError(.Buttons(1).Top, 6.75, 10) Then Q1 = False
                If Not ValueCheckWithError(.Buttons(1).Left, 462, 30) Then Q1 = False
                If .Buttons(1).OnAction.IndexOf("!点数順") < 0 Then Q1 = False
            End If

        End With

    End Function

    ''' <summary>
    ''' Requires iterative calculation to be on with a cap of 50 iterations. Only then does it
    ''' compare A3:F8 of 会費計算 cell by cell with the table below. Blank table entries require a truly
    ''' empty cell, since a formula returning an empty string still has a Value that isn't Nothing.
    ''' Other entries are compared with the cell's displayed Text, so number formats matter; for
    ''' example, 50,000 needs a thousands separator.
    ''' </summary>
    Private Function CheckQ508() As Boolean
        On Error Resume Next

        Q1 = True
        With MyApp
            If .Iteration <> True Then Q1 = False
            If .MaxIterations <> 50 Then Q1 = False
        End With

        If Q1 Then
            With CType(MyApp.Worksheets("会費計算"), Excel.Worksheet)
                ' Bounds are upper indexes in VB, so Data(5, 5) holds 6 rows by 6 columns, one
                ' entry per cell of A3:F8.
                Dim Data(5, 5) As String

                Data(0, 0) = "出金"
                Data(0, 1) = ""
                Data(0, 2) = ""
                Data(0, 3) = "入金"
                Data(0, 4) = "※会場収容人数：最大50人"
                Data(0, 5) = ""

                Data(1, 0) = "会場使用料"
                Data(1, 1) = "50,000"
                Data(1, 2) = ""
                Data(1, 3) = "会費"
                Data(1, 4) = "人数"
                Data(1, 5) = "合計"

                Data(2, 0) = "飲食代"
                Data(2, 1) = "105,000"
                Data(2, 2) = ""
                Data(2, 3) = "5,000"
                Data(2, 4) = "35"
                Data(2, 5) = "175,000"

                Data(3, 0) = "ゲーム景品"
                Data(3, 1) = "15,000"
                Data(3, 2) = ""
                Data(3, 3) = ""
                Data(3, 4) = ""
                Data(3, 5) = ""

                Data(4, 0) = "雑費"
                Data(4, 1) = "5,000"
                Data(4, 2) = ""
                Data(4, 3) = ""
                Data(4, 4) = ""
                Data(4, 5) = ""

                ' The expense total of 175,000 is 50,000 + 105,000 + 15,000 + 5,000, and the
                ' income total is 5,000 × 35 = 175,000, so both totals must come out the same.
                Data(5, 0) = "出費合計"
                Data(5, 1) = "175,000"
                Data(5, 2) = ""
                Data(5, 3) = ""
                Data(5, 4) = ""
                Data(5, 5) = ""

                ' Sheet row i and column j map to Data(i - 3, j - 1), so cell C5 (row 5, column 3)
                ' is compared with Data(2, 2), which is blank and therefore requires an empty
                ' cell.
                For i As Integer = 3 To 8
                    For j As Integer = 1 To 6
                        If Data(i - 3, j - 1) = "" Then
                            If .Cells(i, j).Value IsNot Nothing Then
                                Q1 = False
                            End If

                        Else
                            If .Cells(i, j).Text.ToString <> Data(i - 3, j - 1) Then
                                Q1 = False
                            End If
                        End If
                    Next

                Next
            End With
        End If

    End Function

    ''' <summary>
    ''' Checks a pivot table on ピボット. There must be exactly one, with 支店名 on rows, 商品名 on columns,
    ''' and the code and unit-price fields hidden. Its output in A1:H5 must match the expected grid.
    ''' The workbook must then have one slicer cache with 3 items, where 新宿支店 and 大宮支店 are selected
    ''' and 浅草支店 is not. The grid lists only the two selected branches.
    ''' </summary>
    Private Function CheckQ509() As Boolean
        On Error Resume Next

        Q1 = True
        Dim wb As Excel.Workbook = MyApp.ActiveWorkbook
        With CType(MyApp.Worksheets("ピボット"), Excel.Worksheet)
            Dim Data(4, 7) As String

            Data(0, 0) = "合計 / 数量"
            Data(0, 1) = "列ラベル"
            Data(0, 2) = ""
            Data(0, 3) = ""
            Data(0, 4) = ""
            Data(0, 5) = ""
            Data(0, 6) = ""
            Data(0, 7) = ""

            Data(1, 0) = "行ラベル"
            Data(1, 1) = "FAX"
            Data(1, 2) = "カラープリンタ"
            Data(1, 3) = "ディスプレイ"
            Data(1, 4) = "デスクトップパソコン"
            Data(1, 5) = "ノートパソコン"
            Data(1, 6) = "レーザープリンタ"
            Data(1, 7) = "総計"

            ' Row totals are sums of the product columns: 20 + 31 + 17 + 38 + 23 + 29 = 158. The
            ' grand total is 158 + 62 = 220.
            Data(2, 0) = "新宿支店"
            Data(2, 1) = "20"
            Data(2, 2) = "31"
            Data(2, 3) = "17"
            Data(2, 4) = "38"
            Data(2, 5) = "23"
            Data(2, 6) = "29"
            Data(2, 7) = "158"

            Data(3, 0) = "大宮支店"
            ' This branch's one blank product cell must be truly empty in the pivot output.
            Data(3, 1) = ""
            Data(3, 2) = "5"
            Data(3, 3) = "6"
            Data(3, 4) = "27"
            Data(3, 5) = "6"
            Data(3, 6) = "18"
            Data(3, 7) = "62"

            Data(4, 0) = "総計"
            Data(4, 1) = "20"
            Data(4, 2) = "36"
            Data(4, 3) = "23"
            Data(4, 4) = "65"
            Data(4, 5) = "29"
            Data(4, 6) = "47"
            Data(4, 7) = "220"

            If .PivotTables().Count <> 1 Then
                Q1 = False
            Else
                ' Field placement is checked by field name. The data field isn't checked here, but
                ' the 合計 / 数量 header in the grid requires a sum of 数量.
                If .PivotTables(1).PivotFields("支店名").Orientation <> Excel.XlPivotFieldOrientation.xlRowField Then Q1 = False
                If .PivotTables(1).PivotFields("商品名").Orientation <> Excel.XlPivotFieldOrientation.xlColumnField Then Q1 = False
                If .PivotTables(1).PivotFields("商品コード").Orientation <> Excel.XlPivotFieldOrientation.xlHidden Then Q1 = False
                If .PivotTables(1).PivotFields("単価").Orientation <> Excel.XlPivotFieldOrientation.xlHidden Then Q1 = False

                For i As Integer = 1 To 5
                    For j As Integer = 1 To 8
                        If Data(i - 1, j - 1) = "" Then
                            If .Cells(i, j).Value IsNot Nothing Then
                                Q1 = False
                            End If

                        Else
                            ' Value.ToString is used instead of Text, so numbers compare by their
                            ' plain string form (20 becomes "20") whatever the cell's number
                            ' format.
                            If .Cells(i, j).Value.ToString <> Data(i - 1, j - 1) Then
                                Q1 = False
                            End If
                        End If
                    Next
                Next

                If wb.SlicerCaches.Count <> 1 Then
                    Q1 = False
                Else
                    ' The cache is looked up by name, and its items are then addressed by branch
                    ' name.
                    With wb.SlicerCaches("スライサー_支店名")
                        If .SlicerItems.Count <> 3 Then
                            Q1 = False
                        Else
                            If .SlicerItems("新宿支店").Selected <> True Then Q1 = False
                            If .SlicerItems("大宮支店").Selected <> True Then Q1 = False
                            If .SlicerItems("浅草支店").Selected <> False Then Q1 = False
                        End If
                    End With
                End If

            End If

        End With

    End Function

    ''' <summary>
    ''' Requires exactly two scenarios on 予算表. The second must be named 50人参加 and change only $E$5
    ''' to 50, and the first must be named 40人参加. E5 must currently hold 50, the second scenario's
    ''' value.
    ''' </summary>
    Private Function CheckQ510() As Boolean
        On Error Resume Next

        Q1 = True

        With CType(MyApp.Worksheets("予算表"), Excel.Worksheet)
            If .Scenarios().Count <> 2 Then
                Q1 = False
            Else
                If .Scenarios(2).Name <> "50人参加" Then Q1 = False
                ' Address returns the absolute form by default, so a scenario changing E5 reports
                ' "$E$5". A scenario that changes more cells gives a longer address and fails.
                If .Scenarios(2).ChangingCells.Address <> "$E$5" Then Q1 = False
                If .Scenarios(2).Values(1) <> "50" Then Q1 = False
                If .Range("E5").Value <> 50 Then Q1 = False
                If .Scenarios(1).Name <> "40人参加" Then Q1 = False
            End If
        End With

    End Function

    ''' <summary>
    ''' Requires M4 on the first sheet to evaluate to 28 and only then inspects its formula text.
    ''' Upper-cased and stripped of dollar signs, the formula must begin with =COUNTIF( over E4:E44.
    ''' Its criterion must be either the literal "一般" or a reference to L4 as the last argument.
    ''' </summary>
    Private Function CheckQ511() As Boolean
        On Error Resume Next

        Q1 = True

        Dim s1 As String = MyApp.Worksheets(1).Range("M4").Formula.ToString
        Dim v1 As Double = CDbl(MyApp.Worksheets(1).Range("M4").Value)

        If v1 <> 28 Then
            Q1 = False
        Else
            s1 = s1.ToUpper.Replace("$", "")
            ' The opening parenthesis is part of the pattern, so =COUNTIFS( doesn't match and
            ' fails.
            If s1.IndexOf("=COUNTIF(") <> 0 Then Q1 = False
            ' And makes this line fail only when both forms are missing. =COUNTIF(E4:E44,L4)
            ' passes through ",L4)", and =COUNTIF(E4:E44,"一般") passes through the quoted literal.
            If s1.IndexOf("""一般""") < 0 And s1.IndexOf(",L4)") < 0 Then Q1 = False

            ' Dollar signs were removed above, so both $E$4:$E$44 and E4:E44 match.
            If s1.IndexOf("E4:E44") < 0 Then Q1 = False

        End If


    End Function

    ''' <summary>
    ''' Requires a chart template file named 売上グラフ.crtx in the user's charts template folder. It
    ''' then compares the first shape's chart on sheet 1 with the first shape's chart on sheet 2.
    ''' Both must share a chart type and a style, and the style must be 27. The template's contents
    ''' are never opened; only its existence is checked.
    ''' </summary>
    Private Function CheckQ512() As Boolean
        On Error Resume Next

        Q1 = True

        Dim FilePath As String = GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Microsoft\Templates\charts\売上グラフ.crtx"
        ' ユーザーの AppData\Roaming\Microsoft\Templates\charts\ フォルダーに「売上グラフ.crtx」テンプレートが存在するかどうか
        If Not FileExist(FilePath) Then
            Q1 = False
        Else

            With CType(MyApp.Worksheets(1), Excel.Worksheet)
                ' Each sheet's first shape supplies the chart being compared, and any other shapes
                ' are ignored.
                Dim cht1 As Excel.Chart = .Shapes.Item(1).Chart
                With CType(MyApp.Worksheets(2), Excel.Worksheet)
                    Dim cht2 As Excel.Chart = .Shapes.Item(1).Chart

                    ' The style is first compared between the two charts and, only if they match,
                    ' against 27; either mismatch fails.
                    If cht1.ChartStyle <> cht2.ChartStyle Then
                        Q1 = False
                    ElseIf cht2.ChartStyle <> 27 Then
                        Q1 = False
                    End If

                    If cht1.ChartType <> cht2.ChartType Then Q1 = False
                End With

            End With
        End If

    End Function


    ''' <summary>
    ''' Checks the data validation on J4:J44 of the first worksheet. It requires a stop-style alert,
    ''' a Formula1 of TODAY() or NOW(), a fixed error title and message, and both the input message
    ''' and the error alert switched on.
    ''' </summary>
    Private Function CheckQ513() As Boolean
        On Error Resume Next

        Q1 = True

        With MyApp.Worksheets(1)
            ' Range is a local variable whose name hides the Excel type name inside this With
            ' block, and every validation read goes through it.
            Dim Range As Excel.Range
            Range = .Range("J4:J44")
            ' Enum values: Type 4 is xlValidateDate and Operator 6 is xlLess, so only dates before
            ' TODAY() or NOW() are accepted.
            If Range.Validation.Type <> 4 Then Q1 = False
            If Range.Validation.AlertStyle <> Excel.XlDVAlertStyle.xlValidAlertStop Then Q1 = False
            If Range.Validation.Operator <> 6 Then Q1 = False
            ' Formula1 is compared as text, so only these two exact strings are accepted; any
            ' other text, even one meaning the same thing, fails.
            If Range.Validation.Formula1 <> "=TODAY()" And Range.Validation.Formula1 <> "=NOW()" Then Q1 = False
            If Range.Validation.ErrorTitle <> "エラー" Then Q1 = False
            If Range.Validation.ErrorMessage <> "現在の日付以降の日付は入力できません。" Then Q1 = False
            If Range.Validation.ShowInput = False Then Q1 = False
            If Range.Validation.ShowError = False Then Q1 = False

        End With
    End Function

    ''' <summary>
    ''' Checks an XML export of a branch sales table saved as 前期売上XML.xml in the user's Documents
    ''' folder. The file is read as text, and a sequence of fragments is searched for in order. The
    ''' header, root element, first record (branch, region, store and six month values) and branch
    ''' codes 102 to 104 and 115 to 118 must all appear in that order. Finally, the active
    ''' workbook's name must not contain 前期, the stem of the exported file name.
    ''' </summary>
    Private Function CheckQ514() As Boolean
        On Error Resume Next

        Q1 = True

        Dim File As String = GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\前期売上XML.xml"
        If Not FileExist(File) Then
            Q1 = False
        Else
            Dim Data1 As String = ReadTextFile(File)

            ' The declaration must match exactly as one contiguous string, including the UTF-8
            ' encoding and standalone="yes".
            Dim xmlLine1 As String = "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>"
            Dim xmlLine2 As String = "<dataroot>"
            Dim xmlLine3 As String = "<前期売上>"
            Dim xmlLine4 As String = "<支店コード>101</支店コード>"
            Dim xmlLine5 As String = "<地区>東京</地区>"
            Dim xmlLine5_2 As String = "<店名>新宿</店名>"
            ' The month element names begin with a digit, which XML names cannot, so they appear
            ' in the file in the escaped _x…_ form.
            Dim xmlLine6 As String = "<_x0031_月>25</_x0031_月>"
            Dim xmlLine7 As String = "<_x0032_月>34</_x0032_月>"
            Dim xmlLine8 As String = "<_x0033_月>22</_x0033_月>"
            Dim xmlLine9 As String = "<_x0034_月>26</_x0034_月>"
            Dim xmlLine10 As String = "<_x0035_月>26</_x0035_月>"
            Dim xmlLine11 As String = "_x0036_月>26</_x0036_月>"

            Dim xmlLine12 As String = "<支店コード>102</支店コード>"
            Dim xmlLine13 As String = "<支店コード>103</支店コード>"
            Dim xmlLine14 As String = "<支店コード>104</支店コード>"
            Dim xmlLine15 As String = "<支店コード>115</支店コード>"
            Dim xmlLine16 As String = "<支店コード>116</支店コード>"
            Dim xmlLine17 As String = "<支店コード>117</支店コード>"
            Dim xmlLine18 As String = "<支店コード>118</支店コード>"

            ' Each IndexOf starts at the previous match's position, so the order of the fragments
            ' in the file matters. If a fragment is missing, p becomes -1, and the next IndexOf
            ' with a negative start index throws. Resume Next skips that assignment, so p stays -1
            ' and every later test keeps Q1 False.
            Dim p As Integer = 0
            p = Data1.IndexOf(xmlLine1, p)
            If p < 0 Then Q1 = False
            p = Data1.IndexOf(xmlLine2, p)
            If p < 0 Then Q1 = False
            p = Data1.IndexOf(xmlLine3, p)
            If p < 0 Then Q1 = False
            p = Data1.IndexOf(xmlLine4, p)
            If p < 0 Then Q1 = False
            p = Data1.IndexOf(xmlLine5, p)
            If p < 0 Then Q1 = False
            p = Data1.IndexOf(xmlLine5_2, p)
            If p < 0 Then Q1 = False
            p = Data1.IndexOf(xmlLine6, p)
            If p < 0 Then Q1 = False
            p = Data1.IndexOf(xmlLine7, p)
            If p < 0 Then Q1 = False
            p = Data1.IndexOf(xmlLine8, p)
            If p < 0 Then Q1 = False
            p = Data1.IndexOf(xmlLine9, p)
            If p < 0 Then Q1 = False
            p = Data1.IndexOf(xmlLine10, p)
            If p < 0 Then Q1 = False
            p = Data1.IndexOf(xmlLine11, p)
            If p < 0 Then Q1 = False

            p = Data1.IndexOf(xmlLine12, p)
            If p < 0 Then Q1 = False
            p = Data1.IndexOf(xmlLine13, p)
            If p < 0 Then Q1 = False
            p = Data1.IndexOf(xmlLine14, p)
            If p < 0 Then Q1 = False
            p = Data1.IndexOf(xmlLine15, p)
            If p < 0 Then Q1 = False
            p = Data1.IndexOf(xmlLine16, p)
            If p < 0 Then Q1 = False
            p = Data1.IndexOf(xmlLine17, p)
            If p < 0 Then Q1 = False
            p = Data1.IndexOf(xmlLine18, p)
            If p < 0 Then Q1 = False

            ' A workbook whose name contains 前期, such as one named after the exported file, fails.
            If MyApp.ActiveWorkbook.Name.IndexOf("前期") >= 0 Then
                Q1 = False
            End If
        End If

    End Function

    ''' <summary>
    ''' Expects exactly one form drop-down on 問い合わせフォーム, listing the five property types in a fixed
    ''' order. It must be linked to $G$7 and placed near Top 93.25 and Left 217, with 20 as the
    ''' third argument for both.
    ''' </summary>
    Private Function CheckQ515() As Boolean
        On Error Resume Next

        Q1 = True

        With CType(MyApp.Worksheets("問い合わせフォーム"), Excel.Worksheet)
            If .DropDowns().Count <> 1 Then
                Q1 = False
            Else
                ' Data(4) declares indexes 0 to 4, so Data.Length is 5 and the loop reads List(1)
                ' to List(5). The drop-down's List is 1-based while Data is 0-based, hence Data(i
                ' - 1).
                Dim Data(4) As String

                Data(0) = "新築マンション"
                Data(1) = "中古マンション"
                Data(2) = "新築一戸建て"
                Data(3) = "中古一戸建て"
                Data(4) = "土地"

                For i As Short = 1 To Data.Length
                    If .DropDowns(1).List(i).ToString <> Data(i - 1) Then
                        Q1 = False
                    End If
                Next

                ' LinkedCell is compared as text, so only the exact absolute form $G$7 passes.
                If .DropDowns(1).LinkedCell <> "$G$7" Then Q1 = False
                If Not ValueCheckWithError(.DropDowns(1).Top, 93.25, 20) Then Q1 = False
                If Not ValueCheckWithError(.DropDowns(1).Left, 217, 20) Then Q1 = False
            End If

        End With

    End Function

    ''' <summary>
    ''' Requires the workbook to have exactly four worksheets, then compares A1:K22 of 体力テスト平均 with
    ''' a fixed 22 × 11 grid of headers, names and scores. Ordinary spaces are stripped from each
    ''' cell's displayed text before comparing, but full-width ones are kept. The name cells
    ''' therefore need the full-width space the grid places between surname and given name. Columns
    ''' B and C are expected blank on every data row, as are a few scores; those cells must be
    ''' empty.
    ''' </summary>
    Private Function CheckQ516() As Boolean
        On Error Resume Next

        Q1 = True

        ' Bounds 21 and 10 give 22 rows and 11 columns, matching A1:K22, and sheet cell (i, j) is
        ' compared with Data(i - 1, j - 1).
        Dim Data(21, 10) As String
        Data(0, 0) = ""
        Data(0, 1) = "フリガナ"
        Data(0, 2) = "性別"
        Data(0, 3) = "握力"
        Data(0, 4) = "上体起こし"
        Data(0, 5) = "長座体前屈"
        Data(0, 6) = "反復横とび"
        Data(0, 7) = "シャトルラン"
        Data(0, 8) = "50ｍ走"
        Data(0, 9) = "ハンドボール投げ"
        Data(0, 10) = "持久走"

        Data(1, 0) = "笠原" & "　" & "いとみ"
        Data(1, 1) = ""
        Data(1, 2) = ""
        Data(1, 3) = "6"
        Data(1, 4) = "7"
        Data(1, 5) = "7"
        Data(1, 6) = "8"
        Data(1, 7) = "6"
        Data(1, 8) = "6"
        Data(1, 9) = "8"
        Data(1, 10) = "6"

        Data(2, 0) = "加藤" & "　" & "隆二"
        Data(2, 1) = ""
        Data(2, 2) = ""
        Data(2, 3) = "7"
        Data(2, 4) = "8"
        Data(2, 5) = "7"
        Data(2, 6) = "7"
        Data(2, 7) = "6"
        Data(2, 8) = "8"
        Data(2, 9) = "7"
        Data(2, 10) = "7"

        Data(3, 0) = "川田" & "　" & "篤輝"
        Data(3, 1) = ""
        Data(3, 2) = ""
        ' Scores are compared as displayed text, so 7.5 must show as 7.5 and whole numbers such as
        ' 6 must show no decimal places.
        Data(3, 3) = "7.5"
        Data(3, 4) = "7.5"
        Data(3, 5) = "7"
        Data(3, 6) = "5.5"
        Data(3, 7) = "8"
        Data(3, 8) = "8"
        Data(3, 9) = "5.5"
        Data(3, 10) = "6"

        Data(4, 0) = "黒川" & "　" & "優"
        Data(4, 1) = ""
        Data(4, 2) = ""
        Data(4, 3) = "4.5"
        Data(4, 4) = "2.5"
        Data(4, 5) = "3.5"
        Data(4, 6) = "4.5"
        Data(4, 7) = "5"
        Data(4, 8) = "3"
        Data(4, 9) = "2.5"
        Data(4, 10) = "4"

        Data(5, 0) = "小林" & "　" & "菜月"
        Data(5, 1) = ""
        Data(5, 2) = ""
        Data(5, 3) = "6.5"
        Data(5, 4) = "7.5"
        Data(5, 5) = "7.5"
        Data(5, 6) = "8"
        Data(5, 7) = "7"
        Data(5, 8) = "9"
        Data(5, 9) = "9.5"
        Data(5, 10) = "7"

        Data(6, 0) = "西条" & "　" & "未来"
        Data(6, 1) = ""
        Data(6, 2) = ""
        Data(6, 3) = "2.5"
        Data(6, 4) = "3.5"
        Data(6, 5) = "4"
        Data(6, 6) = "4.5"
        Data(6, 7) = "5"
        Data(6, 8) = "6"
        Data(6, 9) = "4.5"
        Data(6, 10) = "3"

        Data(7, 0) = "斉藤" & "　" & "玲奈"
        Data(7, 1) = ""
        Data(7, 2) = ""
        Data(7, 3) = "6.5"
        Data(7, 4) = "7.5"
        Data(7, 5) = "8.5"
        Data(7, 6) = "8.5"
        Data(7, 7) = "8"
        Data(7, 8) = "7"
        Data(7, 9) = "8.5"
        Data(7, 10) = "7"

        Data(8, 0) = "澤田" & "　" & "孝一"
        Data(8, 1) = ""
        Data(8, 2) = ""
        Data(8, 3) = "5"
        Data(8, 4) = "7"
        Data(8, 5) = "8"
        Data(8, 6) = "5"
        Data(8, 7) = "6"
        Data(8, 8) = ""
        Data(8, 9) = ""
        Data(8, 10) = ""

        Data(9, 0) = "島田" & "　" & "桜子"
        Data(9, 1) = ""
        Data(9, 2) = ""
        Data(9, 3) = "5"
        Data(9, 4) = "6"
        Data(9, 5) = "6"
        Data(9, 6) = "5"
        Data(9, 7) = "4"
        Data(9, 8) = "8"
        Data(9, 9) = "6"
        Data(9, 10) = "8"

        Data(10, 0) = "鈴木" & "　" & "沙良"
        Data(10, 1) = ""
        Data(10, 2) = ""
        Data(10, 3) = "6"
        Data(10, 4) = "7"
        Data(10, 5) = "7"
        Data(10, 6) = "7"
        Data(10, 7) = "7"
        Data(10, 8) = "8"
        Data(10, 9) = "7"
        Data(10, 10) = "9"

        Data(11, 0) = "高市" & "　" & "真央"
        Data(11, 1) = ""
        Data(11, 2) = ""
        Data(11, 3) = "7.5"
        Data(11, 4) = "6.5"
        Data(11, 5) = "7.5"
        Data(11, 6) = "6.5"
        Data(11, 7) = "9"
        Data(11, 8) = "5"
        Data(11, 9) = "3.5"
        Data(11, 10) = "8"

        Data(12, 0) = "田野倉" & "　" & "和真"
        Data(12, 1) = ""
        Data(12, 2) = ""
        Data(12, 3) = "8"
        Data(12, 4) = "8"
        Data(12, 5) = "7"
        Data(12, 6) = "9"
        Data(12, 7) = "10"
        Data(12, 8) = "8"
        Data(12, 9) = "10"
        Data(12, 10) = "8"

        Data(13, 0) = "中島" & "　" & "一成"
        Data(13, 1) = ""
        Data(13, 2) = ""
        Data(13, 3) = "3.5"
        Data(13, 4) = "3.5"
        Data(13, 5) = "4"
        Data(13, 6) = "4.5"
        Data(13, 7) = "3"
        Data(13, 8) = "4"
        Data(13, 9) = "3"
        Data(13, 10) = "5"

        Data(14, 0) = "中村" & "　" & "孝太"
        Data(14, 1) = ""
        Data(14, 2) = ""
        Data(14, 3) = "8"
        Data(14, 4) = "7"
        Data(14, 5) = "8"
        Data(14, 6) = "8"
        Data(14, 7) = "6"
        Data(14, 8) = "7"
        Data(14, 9) = "6"
        Data(14, 10) = "7"

        Data(15, 0) = "南野" & "　" & "恭介"
        Data(15, 1) = ""
        Data(15, 2) = ""
        Data(15, 3) = "6"
        Data(15, 4) = "6"
        Data(15, 5) = "6"
        Data(15, 6) = "6"
        Data(15, 7) = "7"
        Data(15, 8) = "6"
        Data(15, 9) = "3"
        Data(15, 10) = "5"

        Data(16, 0) = "西崎" & "　" & "健吾"
        Data(16, 1) = ""
        Data(16, 2) = ""
        Data(16, 3) = "9"
        Data(16, 4) = "8"
        Data(16, 5) = "9"
        Data(16, 6) = "9"
        Data(16, 7) = "9"
        Data(16, 8) = "9"
        Data(16, 9) = "8"
        Data(16, 10) = "9"

        Data(17, 0) = "堀" & "　" & "美里"
        Data(17, 1) = ""
        Data(17, 2) = ""
        Data(17, 3) = "6"
        Data(17, 4) = "6"
        Data(17, 5) = "6"
        Data(17, 6) = "7"
        Data(17, 7) = "6"
        Data(17, 8) = "8"
        Data(17, 9) = "8"
        Data(17, 10) = "5"

        Data(18, 0) = "松下" & "　" & "裕樹"
        Data(18, 1) = ""
        Data(18, 2) = ""
        Data(18, 3) = "5"
        Data(18, 4) = "6"
        Data(18, 5) = "5"
        Data(18, 6) = "7"
        Data(18, 7) = "7"
        Data(18, 8) = ""
        Data(18, 9) = ""
        Data(18, 10) = ""

        Data(19, 0) = "丸山" & "　" & "優斗"
        Data(19, 1) = ""
        Data(19, 2) = ""
        Data(19, 3) = "7"
        Data(19, 4) = ""
        Data(19, 5) = ""
        Data(19, 6) = ""
        Data(19, 7) = ""
        Data(19, 8) = ""
        Data(19, 9) = "9"
        Data(19, 10) = "10"

        Data(20, 0) = "矢田" & "　" & "小春"
        Data(20, 1) = ""
        Data(20, 2) = ""
        Data(20, 3) = "6"
        Data(20, 4) = "8"
        Data(20, 5) = "6"
        Data(20, 6) = "8"
        Data(20, 7) = "6"
        Data(20, 8) = "7"
        Data(20, 9) = "6"
        Data(20, 10) = "6"

        Data(21, 0) = "吉田" & "　" & "誠"
        Data(21, 1) = ""
        Data(21, 2) = ""
        Data(21, 3) = "4"
        Data(21, 4) = "3"
        Data(21, 5) = "4"
        Data(21, 6) = "5"
        Data(21, 7) = "3"
        Data(21, 8) = "4"
        Data(21, 9) = "3"
        Data(21, 10) = "2"

        If MyApp.Worksheets.Count <> 4 Then
            Q1 = False
        Else
            With CType(MyApp.Worksheets("体力テスト平均"), Excel.Worksheet)
                For i As Integer = 1 To 22
                    For j As Integer = 1 To 11
                        If Data(i - 1, j - 1) = "" Then
                            If .Cells(i, j).Value IsNot Nothing Then
                                Q1 = False
                                ' Exit For leaves only the inner column loop and the row loop
                                ' continues, but Q1 is already False, so the remaining rows can't
                                ' change the outcome.
                                Exit For
                            End If

                        Else
                            If .Cells(i, j).Text.replace(" ", "") <> Data(i - 1, j - 1) Then
                                Q1 = False
                                Exit For
                            End If
                        End If
                    Next
                Next
            End With

        End If

    End Function

    ''' <summary>
    ''' Checks a pivot table and its chart on Sheet1. The sheet must hold exactly one shape, or the
    ''' check ends at once, and key cells of the pivot output must match. The chart must be a
    ''' clustered column chart whose first series spans A3:A7 and B3:B7. It must have 5 legend
    ''' entries and sit near Top 123 and Left 3, with 10 as the third argument.
    ''' </summary>
    Private Function CheckQ517() As Boolean
        On Error Resume Next
        Q1 = True

        With CType(MyApp.Worksheets("Sheet1"), Excel.Worksheet)
            Dim ws2 As Excel.Worksheet = MyApp.Worksheets("10月3週")
            ' ピボットテーブルの検査
            If .Shapes.Count <> 1 Then
                Q1 = False
                Exit Function
            End If
            ' The ElseIf chain stops at the first mismatching cell. A3 is compared through Text,
            ' so its date must display as 10月11日, and B3 must hold the number 30.
            If .Range("A1").Value <> "合計 / 数量" Then
                Q1 = False
            ElseIf .Range("A2").Value <> "行ラベル" Then
                Q1 = False
            ElseIf .Range("A3").Text <> "10月11日" Then
                Q1 = False
            ElseIf .Range("A7").Value <> "総計" Then
                Q1 = False
            ' An empty cell's Value is Nothing, which VB's comparison treats as equal to an empty
            ' string. An empty A8 therefore passes, and any content there fails.
            ElseIf .Range("A8").Value <> "" Then
                Q1 = False
            ElseIf .Range("B1").Value <> "列ラベル" Then
                Q1 = False
            ElseIf .Range("B2").Value <> "あじフライ定食" Then
                Q1 = False
            ElseIf .Range("B3").Value <> 30 Then
                Q1 = False
            End If

            Dim ch As Excel.Shape
            ch = .Shapes.Item(1)
            ch.Select()

            If ch.Chart.ChartType <> Excel.XlChartType.xlColumnClustered Then
                Q1 = False
            End If

            ' チャートの検査
            If ch.Chart.SeriesCollection(1).formula.IndexOf("$A$3:$A$7") < 0 Then
                Q1 = False
            End If
            If ch.Chart.SeriesCollection(1).formula.IndexOf("$B$3:$B$7") < 0 Then
                Q1 = False
            End If

            If ch.Chart.Legend.LegendEntries().Count <> 5 Then
                Q1 = False
            End If

            ' チャートの位置の検査
            If Not ValueCheckWithError(ch.Top, 123, 10) Then Q1 = False
            If Not ValueCheckWithError(ch.Left, 3, 10) Then Q1 = False
        End With

    End Function

    ''' <summary>
    ''' Requires the custom document property 部員数 to hold 25 and the workbook's Final flag to be
    ''' set, as happens when a workbook is marked as final.
    ''' </summary>
    Private Function CheckQ518() As Boolean
        On Error Resume Next

        Q1 = True

        If MyApp.ActiveWorkbook.CustomDocumentProperties("部員数").Value <> 25 Then Q1 = False

        If Not MyApp.ActiveWorkbook.Final Then Q1 = False

    End Function

    ''' <summary>
    ''' Requires D30 of 経費10月 to evaluate to 129540. Only then does it check that the formula starts
    ''' with =SUMIFS( and contains 営業部 and 出張旅費 as literal text. Criteria taken from cell references
    ''' rather than typed strings fail.
    ''' </summary>
    Private Function CheckQ519() As Boolean
        On Error Resume Next

        Q1 = True

        Dim s1 As String = MyApp.Worksheets("経費10月").Range("D30").Formula.ToString
        ' If the value can't be converted to Integer, as with text, the assignment is skipped
        ' under Resume Next and v1 stays 0, which fails the 129540 test.
        Dim v1 As Integer = MyApp.Worksheets("経費10月").Range("D30").value
        If v1 <> 129540 Then
            Q1 = False
        Else
            s1 = s1.ToUpper
            If s1.IndexOf("=SUMIFS(") <> 0 Then
                Q1 = False
            ElseIf s1.IndexOf("営業部") < 0 Then
                Q1 = False
            ElseIf s1.IndexOf("出張旅費") < 0 Then
                Q1 = False
            End If
        End If

    End Function

    ''' <summary>
    ''' Checks a pivot table on Sheet1 that counts No. with 会員種別 across the top and 入会日 down the
    ''' side. It must be the only pivot table, have those two field orientations, and produce the 7
    ''' × 6 grid below with month labels 2月 to 5月. The pivot may have been placed anywhere, so the
    ''' grid's top-left corner is found by searching A1:J10 for a cell containing データの個数.
    ''' </summary>
    Private Function CheckQ520() As Boolean
        On Error Resume Next

        Q1 = True

        Dim Data(6, 5) As String
        Data(0, 0) = "データの個数 / No."
        Data(0, 1) = "列ラベル"
        Data(0, 2) = ""
        Data(0, 3) = ""
        Data(0, 4) = ""
        Data(0, 5) = ""

        Data(1, 0) = "行ラベル"
        Data(1, 1) = "一般"
        Data(1, 2) = "家族"
        Data(1, 3) = "学生"
        Data(1, 4) = "法人"
        Data(1, 5) = "総計"

        ' Row and column totals must agree. The 2月 row gives 8 + 1 + 1 = 10, and the 一般 column
        ' gives 8 + 5 + 6 + 9 = 28, with a grand total of 41 either way.
        Data(2, 0) = "2月"
        Data(2, 1) = "8"
        Data(2, 2) = ""
        Data(2, 3) = "1"
        Data(2, 4) = "1"
        Data(2, 5) = "10"

        Data(3, 0) = "3月"
        Data(3, 1) = "5"
        Data(3, 2) = "1"
        Data(3, 3) = "2"
        Data(3, 4) = ""
        Data(3, 5) = "8"

        Data(4, 0) = "4月"
        Data(4, 1) = "6"
        Data(4, 2) = ""
        Data(4, 3) = "3"
        Data(4, 4) = "3"
        Data(4, 5) = "12"

        Data(5, 0) = "5月"
        Data(5, 1) = "9"
        Data(5, 2) = "1"
        Data(5, 3) = ""
        Data(5, 4) = "1"
        Data(5, 5) = "11"

        Data(6, 0) = "総計"
        Data(6, 1) = "28"
        Data(6, 2) = "2"
        Data(6, 3) = "6"
        Data(6, 4) = "5"
        Data(6, 5) = "41"

        With CType(MyApp.Worksheets("Sheet1"), Excel.Worksheet)
            If .PivotTables().Count <> 1 Then
                Q1 = False
            ElseIf .PivotTables(1).PivotFields("会員種別").Orientation <> Excel.XlPivotFieldOrientation.xlColumnField Then
                Q1 = False
            ElseIf .PivotTables(1).PivotFields("入会日").Orientation <> Excel.XlPivotFieldOrientation.xlRowField Then
                Q1 = False
            Else
                Dim RowStartIndex As Integer
                Dim ColStartIndex As Integer
                ' Columns are the outer loop, so the search runs down column A first, then B, and
                ' so on up to J. The first match jumps straight to L0 with both indexes still on
                ' that cell. If nothing matches, both For loops finish with their counters at 11,
                ' and the comparison starts at K11.
                For ColStartIndex = 1 To 10
                    For RowStartIndex = 1 To 10
                        If .Cells(RowStartIndex, ColStartIndex).Value Is Nothing Then
                            '何もしない
                        Else
                            If .Cells(RowStartIndex, ColStartIndex).Value.IndexOf("データの個数") >= 0 Then
                                GoTo L0
                            End If
                        End If
                    Next
                Next
L0:
                ' Each cell is compared with Data offset by the found corner. If the corner is A3,
                ' cell C5 maps to Data(2, 2), a blank that requires an empty cell.
                For RowIndex As Integer = RowStartIndex To RowStartIndex + 6
                    For ColIndex As Integer = ColStartIndex To ColStartIndex + 5
                        If Data(RowIndex - RowStartIndex, ColIndex - ColStartIndex) = "" Then
                            If .Cells(RowIndex, ColIndex).Value IsNot Nothing Then
                                Q1 = False
                            End If
                        Else
                            If .Cells(RowIndex, ColIndex).Value.ToString <> Data(RowIndex - RowStartIndex, ColIndex - ColStartIndex) Then
                                Q1 = False
                            End If
                        End If
                    Next
                Next

            End If
        End With

    End Function


    ''' <summary>
    ''' Requires exact formula text in two cells of the first worksheet: F9 must be =SUM(D9:E9) and
    ''' G5 must be =F5/F15. The comparison is literal, so =SUM(D9,E9) or =F5/$F$15 fail even though
    ''' they compute the same result.
    ''' </summary>
    Private Function CheckQ521() As Boolean
        On Error Resume Next

        Q1 = True
        If MyApp.Worksheets(1).Range("F9").Formula.ToString <> "=SUM(D9:E9)" Then Q1 = False
        If MyApp.Worksheets(1).Range("G5").Formula <> "=F5/F15" Then Q1 = False

    End Function


    ''' <summary>
    ''' Requires exactly one chart sheet, named 個人別成績グラフ, with exactly two series. The first series
    ''' must draw on 打率表!$B$4:$B$16, and the chart type must be xlCombination, which Excel reports
    ''' when the series use different chart types.
    ''' </summary>
    Private Function CheckQ522() As Boolean
        On Error Resume Next

        Q1 = True

        ' MyApp.Charts counts chart sheets, not charts embedded in worksheets, so an embedded
        ' chart doesn't count toward the one required.
        If MyApp.Charts.Count <> 1 Then
            Q1 = False
        Else
            With CType(MyApp.Worksheets("打率表"), Excel.Worksheet)
                With CType(MyApp.Charts(1), Excel.Chart)
                    If .Name <> "個人別成績グラフ" Then Q1 = False
                    If .SeriesCollection(1).formula.IndexOf("打率表!$B$4:$B$16") < 0 Then Q1 = False
                    If .ChartType <> Excel.Constants.xlCombination Then Q1 = False
                    If .SeriesCollection().Count <> 2 Then Q1 = False
                End With
            End With


        End If


    End Function

    ''' <summary>
    ''' Requires no form buttons on 納品書 and no shapes on 領収書. It then runs the workbook's 押印 macro
    ''' and requires 領収書 to still have no shapes. If shapes do appear, Q1 is cleared and 納品書 is
    ''' activated again.
    ''' </summary>
    Private Function CheckQ523() As Boolean
        On Error Resume Next

        Q1 = True

        Dim ws1 As Excel.Worksheet = MyApp.Worksheets("納品書")
        Dim ws2 As Excel.Worksheet = MyApp.Worksheets("領収書")
        If ws1.Buttons().Count <> 0 Then Q1 = False
        If ws2.Shapes.Count <> 0 Then Q1 = False
        ' The macro runs against the open workbook, and whatever it changes on other sheets is
        ' left in place.
        MyApp.Run("押印")
        If ws2.Shapes.Count <> 0 Then
            Q1 = False
            ws1.Activate()
        End If


    End Function

    ''' <summary>
    ''' Tests the protection of 予算表 by behaviour rather than by reading Locked flags. It writes 1
    ''' into cells that should be locked and expects the write to fail, and writes 1 into cells that
    ''' should be editable and expects it to stick. It then requires the listed Allow options to be
    ''' off. Finally, it shows a password is set by trying to unprotect first with an empty password
    ''' and then with 123456.
    ''' </summary>
    Private Function CheckQ524() As Boolean
        On Error Resume Next

        Q1 = True

        Dim ws1 As Excel.Worksheet = MyApp.Worksheets("予算表")
        ' Without protection every write below would succeed, so the check stops here.
        If Not ws1.ProtectContents Then
            Q1 = False
            Exit Function
        End If

        Dim LockedCell As String
        ' These eight cells must reject writes; cells not listed are not tested.
        Dim LockedCells() As String = {"B3", "B8", "C4", "C5", "F5", "D4", "D6", "E6"}
        ' On a protected sheet, writing to a locked cell raises an error that Resume Next
        ' swallows, leaving the old value. Reading back 1 therefore means the cell was writable.
        ' In that case the saved value is written back before the check fails.
        For Each LockedCell In LockedCells
            ' 値を保存
            Dim value As String = CStr(ws1.Range(LockedCell).Value)
            ws1.Range(LockedCell).Value = "1"
            If ws1.Range(LockedCell).Value = "1" Then
                ws1.Range(LockedCell).Value = value
                Q1 = False
                Exit For
            End If
        Next

        If Q1 Then
            Dim UnlockedCell As String
            ' These six input cells must accept writes.
            Dim UnlockedCells() As String = {"B4", "B5", "B6", "B7", "D5", "E5"}
            ' Excel is hidden while the editable cells are overwritten and restored, so the
            ' temporary 1 isn't shown.
            MyApp.Visible = False
            For Each UnlockedCell In UnlockedCells
                ' 値を保存
                Dim value2 As String = CStr(ws1.Range(UnlockedCell).Value)
                ws1.Range(UnlockedCell).Value = "1"
                ' A rejected write leaves the old value, so anything but 1 means the cell is
                ' locked, and the loop exits at once.
                If ws1.Range(UnlockedCell).Value <> "1" Then
                    Q1 = False
                    Exit For
                End If
                ws1.Range(UnlockedCell).Value = value2
            Next
            MyApp.Visible = True

            ' Each listed Allow option must be off. Allow options not named here, such as
            ' inserting columns, are not checked.
            If ws1.Protection.AllowDeletingColumns = True Then Q1 = False
            If ws1.Protection.AllowDeletingRows = True Then Q1 = False
            If ws1.Protection.AllowFiltering = True Then Q1 = False
            If ws1.Protection.AllowFormattingCells = True Then Q1 = False
            If ws1.Protection.AllowFormattingColumns = True Then Q1 = False
            If ws1.Protection.AllowFormattingRows = True Then Q1 = False
            If ws1.Protection.AllowInsertingHyperlinks = True Then Q1 = False
            If ws1.Protection.AllowInsertingRows = True Then Q1 = False
            If ws1.Protection.AllowSorting = True Then Q1 = False
            If ws1.Protection.AllowUsingPivotTables = True Then Q1 = False
        End If

        ' Q1 is cleared before an empty-password Unprotect. If that succeeds, there was no
        ' password, and the function exits with Q1 False and the sheet unprotected. If it raises,
        ' control goes to L0, where the sheet is unprotected with 123456. Q1 returns to True only
        ' when that call returns normally, and the sheet is then left unprotected.
        If Q1 Then
            ' パスワード無しで解除されないことを検査
            On Error GoTo L0
            Q1 = False
            ws1.Unprotect("")
            Exit Function
L0:
            ' パスワード有りで解除する
            On Error GoTo L1
            ws1.Unprotect("123456")
            Q1 = True
            Exit Function
        End If
L1:

    End Function

    ''' <summary>
    ''' Checks a lookup formula on 履修申請書 both by behaviour and by text. B9 must start with =IF(. The
    ''' check then types each code from column F into A9 and requires B9 to display the matching
    ''' column-G value, and restores A9 afterwards. Finally, B9 must contain an exact-match VLOOKUP,
    ''' and B10 and B11 must hold fixed formulas.
    ''' </summary>
    Private Function CheckQ525() As Boolean
        On Error Resume Next

        Q1 = True
        Dim str As String
        With CType(MyApp.Worksheets("履修申請書"), Excel.Worksheet)
            ' The formula is upper-cased once and reused by every text test below, so letter case
            ' in the formula doesn't matter there.
            str = .Range("B9").Formula.ToUpper
            If str.IndexOf("=IF(") <> 0 Then
                Q1 = False
                Exit Function
            End If

            MyApp.Visible = False
            ' A9's original value is saved so the test inputs can be undone. After an early Exit
            ' For, the restore below still runs.
            Dim SavedValue As String = .Range("A9").Value
            ' Step 3 from 6 to 22 visits rows 6, 9, 12, 15, 18 and 21, and stops because the next
            ' value, 24, passes 22.
            For i As Integer = 6 To 22 Step 3
                .Range("A9").Value = .Range("F" & i).Value
                ' B9's displayed Text is compared with column G's Value, so a looked-up number
                ' must display exactly as its value converts to a string.
                If .Range("B9").Text <> .Range("G" & i).Value Then
                    Q1 = False
                    Exit For
                End If
            Next
            .Range("A9").Value = SavedValue
            MyApp.Visible = True

            ' The fourth argument must force an exact match, written as FALSE or 0.
            If str.IndexOf("VLOOKUP(") < 0 Then
                Q1 = False
            ElseIf str.IndexOf("FALSE)") < 0 And str.IndexOf(",0)") < 0 Then
                Q1 = False
            End If
            ' > 0 is enough because the formula starts with =IF(, so none of these fragments can
            ' be at position 0. They reject a match type of TRUE or 1, an empty fourth argument
            ' after column 2, and a formula ending in ,2) where the fourth argument is left out.
            If str.IndexOf("TRUE)") > 0 Then
                Q1 = False
            ElseIf str.IndexOf("2,1)") > 0 Then
                Q1 = False
            ElseIf str.IndexOf("2,)") > 0 Then
                Q1 = False
            ElseIf str.IndexOf(",2)") > 0 Then
                Q1 = False
            End If
            ' B10 and B11 must match exactly: blank when the code cell is empty, otherwise column
            ' 2 of $F$8:$I$22 with an exact match. B9 isn't held to this exact text; it is judged
            ' by its results and the fragments above.
            If .Range("B10").Formula <> "=IF(A10="""","""",VLOOKUP(A10,$F$8:$I$22,2,FALSE))" Then Q1 = False
            If .Range("B11").Formula <> "=IF(A11="""","""",VLOOKUP(A11,$F$8:$I$22,2,FALSE))" Then Q1 = False
        End With

    End Function

    ''' <summary>
    ''' Requires G4 of 担当者別売上 to evaluate to 283.1 and its formula to add bonus terms to F4. This
    ''' checker defaults to failure: Q1 is cleared straight away. Only a literal match with the full
    ''' three-condition formula, or any formula containing the D-column IF term after its first
    ''' character, sets it back to True.
    ''' </summary>
    Private Function CheckQ526() As Boolean
        On Error Resume Next

        Q1 = True
        Dim sform As String

        With CType(MyApp.Worksheets("担当者別売上"), Excel.Worksheet)
            sform = .Range("G4").Formula
            Dim value As Double = CDbl(.Range("G4").Value)

            Q1 = False
            ' The value test comes first, so a formula of the right shape whose result isn't 283.1
            ' fails.
            If value <> 283.1 Then
                Q1 = False
            ElseIf sform = "=F4+IF(C4>=$C$18,C4*$C$19,0)+IF(D4>=$D$18,D4*$D$19,0)+IF(E4>=$E$18,E4*$E$19,0)" Then
                Q1 = True
            ElseIf sform.IndexOf("+IF(D4>=$D$18,D4*$D$19,0)") > 0 Then
                Q1 = True
            End If
        End With

    End Function

    ''' <summary>
    ''' Compares A1:I19 of 支店別売上 with a 19 × 9 table of branch codes, regions, store names and six
    ''' monthly figures. It then requires exactly one open workbook containing two worksheets. The
    ''' first record and the listed branch codes match the fragments CheckQ514 looks for in the
    ''' exported XML file.
    ''' </summary>
    Private Function CheckQ527() As Boolean
        On Error Resume Next

        Q1 = True

        Dim ws As Excel.Worksheet = MyApp.Worksheets("支店別売上")
        With ws
            Dim Data(18, 8) As String
            Data(0, 0) = "支店コード"
            Data(0, 1) = "地区"
            Data(0, 2) = "店名"
            Data(0, 3) = "1月"
            Data(0, 4) = "2月"
            Data(0, 5) = "3月"
            Data(0, 6) = "4月"
            Data(0, 7) = "5月"
            Data(0, 8) = "6月"

            Data(1, 0) = "101"
            Data(1, 1) = "東京"
            Data(1, 2) = "新宿"
            Data(1, 3) = "25"
            Data(1, 4) = "34"
            Data(1, 5) = "22"
            Data(1, 6) = "26"
            Data(1, 7) = "26"
            Data(1, 8) = "26"

            Data(2, 0) = "102"
            Data(2, 1) = "千葉"
            Data(2, 2) = "習志野"
            Data(2, 3) = "26"
            Data(2, 4) = "33"
            Data(2, 5) = "24"
            Data(2, 6) = "28"
            Data(2, 7) = "33"
            Data(2, 8) = "30"

            Data(3, 0) = "103"
            Data(3, 1) = "東京"
            Data(3, 2) = "浅草"
            Data(3, 3) = "31"
            Data(3, 4) = "26"
            Data(3, 5) = "28"
            Data(3, 6) = "30"
            Data(3, 7) = "28"
            Data(3, 8) = "28"

            Data(4, 0) = "104"
            Data(4, 1) = "神奈川"
            Data(4, 2) = "平塚"
            Data(4, 3) = "24"
            Data(4, 4) = "35"
            Data(4, 5) = "31"
            Data(4, 6) = "26"
            Data(4, 7) = "28"
            Data(4, 8) = "33"

            Data(5, 0) = "105"
            Data(5, 1) = "東京"
            Data(5, 2) = "千代田"
            Data(5, 3) = "40"
            Data(5, 4) = "35"
            Data(5, 5) = "37"
            Data(5, 6) = "35"
            Data(5, 7) = "20"
            Data(5, 8) = "22"

            Data(6, 0) = "106"
            Data(6, 1) = "千葉"
            Data(6, 2) = "柏"
            Data(6, 3) = "37"
            Data(6, 4) = "28"
            Data(6, 5) = "30"
            Data(6, 6) = "29"
            Data(6, 7) = "28"
            Data(6, 8) = "35"

            Data(7, 0) = "107"
            Data(7, 1) = "神奈川"
            Data(7, 2) = "川崎"
            Data(7, 3) = "23"
            Data(7, 4) = "20"
            Data(7, 5) = "35"
            Data(7, 6) = "37"
            Data(7, 7) = "20"
            Data(7, 8) = "34"

            Data(8, 0) = "108"
            Data(8, 1) = "東京"
            Data(8, 2) = "秋葉原"
            Data(8, 3) = "36"
            Data(8, 4) = "24"
            Data(8, 5) = "29"
            Data(8, 6) = "31"
            Data(8, 7) = "30"
            Data(8, 8) = "34"

            Data(9, 0) = "109"
            Data(9, 1) = "千葉"
            Data(9, 2) = "市川"
            Data(9, 3) = "20"
            Data(9, 4) = "26"
            Data(9, 5) = "28"
            Data(9, 6) = "22"
            Data(9, 7) = "22"
            Data(9, 8) = "34"

            Data(10, 0) = "110"
            Data(10, 1) = "東京"
            Data(10, 2) = "渋谷"
            Data(10, 3) = "22"
            Data(10, 4) = "20"
            Data(10, 5) = "30"
            Data(10, 6) = "24"
            Data(10, 7) = "34"
            Data(10, 8) = "21"

            Data(11, 0) = "111"
            Data(11, 1) = "千葉"
            Data(11, 2) = "木更津"
            Data(11, 3) = "35"
            Data(11, 4) = "30"
            Data(11, 5) = "26"
            Data(11, 6) = "24"
            Data(11, 7) = "34"
            Data(11, 8) = "26"

            Data(12, 0) = "112"
            Data(12, 1) = "東京"
            Data(12, 2) = "銀座"
            Data(12, 3) = "20"
            Data(12, 4) = "34"
            Data(12, 5) = "22"
            Data(12, 6) = "25"
            Data(12, 7) = "29"
            Data(12, 8) = "26"

            Data(13, 0) = "113"
            Data(13, 1) = "千葉"
            Data(13, 2) = "船橋"
            Data(13, 3) = "29"
            Data(13, 4) = "24"
            Data(13, 5) = "30"
            Data(13, 6) = "25"
            Data(13, 7) = "26"
            Data(13, 8) = "25"

            Data(14, 0) = "114"
            Data(14, 1) = "神奈川"
            Data(14, 2) = "横浜"
            Data(14, 3) = "30"
            Data(14, 4) = "36"
            Data(14, 5) = "24"
            Data(14, 6) = "20"
            Data(14, 7) = "26"
            Data(14, 8) = "20"

            Data(15, 0) = "115"
            Data(15, 1) = "東京"
            Data(15, 2) = "六本木"
            Data(15, 3) = "34"
            Data(15, 4) = "29"
            Data(15, 5) = "25"
            Data(15, 6) = "30"
            Data(15, 7) = "26"
            Data(15, 8) = "25"

            Data(16, 0) = "116"
            Data(16, 1) = "神奈川"
            Data(16, 2) = "厚木"
            Data(16, 3) = "37"
            Data(16, 4) = "34"
            Data(16, 5) = "26"
            Data(16, 6) = "35"
            Data(16, 7) = "37"
            Data(16, 8) = "25"

            Data(17, 0) = "117"
            Data(17, 1) = "東京"
            Data(17, 2) = "神田"
            Data(17, 3) = "28"
            Data(17, 4) = "27"
            Data(17, 5) = "26"
            Data(17, 6) = "31"
            Data(17, 7) = "28"
            Data(17, 8) = "28"

            Data(18, 0) = "118"
            Data(18, 1) = "神奈川"
            Data(18, 2) = "横須賀"
            Data(18, 3) = "36"
            Data(18, 4) = "25"
            Data(18, 5) = "28"
            Data(18, 6) = "34"
            Data(18, 7) = "35"
            Data(18, 8) = "24"

            ' ws stays Nothing when the 支店別売上 sheet doesn't exist, because the failed lookup is
            ' skipped under Resume Next, and the grid comparison is then bypassed.
            If ws Is Nothing Then
                Q1 = False
            Else
                For i As Integer = 1 To 19
                    For j As Integer = 1 To 9
                        If .Cells(i, j).Value.ToString Is Nothing Then
                            If Data(i - 1, j - 1) <> "" Then
                                Q1 = False
                            End If
                        Else
                            ' Values are compared through ToString, so numeric cells compare by
                            ' their plain form: 101 and 25 become "101" and "25" whatever the
                            ' number format.
                            If .Cells(i, j).Value.ToString <> Data(i - 1, j - 1) Then
                                Q1 = False
                            End If
                        End If
                    Next
                Next
            End If

            If MyApp.Workbooks.Count <> 1 Then Q1 = False
            If MyApp.Worksheets.Count <> 2 Then Q1 = False
        End With

    End Function


    ''' <summary>
    ''' Expects a spinner on 問い合わせフォーム linked to $D$9 that steps by 500 between 500 and 8000. That
    ''' range gives (8000 - 500) / 500 + 1 = 16 reachable values.
    ''' </summary>
    Private Function CheckQ528() As Boolean
        On Error Resume Next

        Q1 = True

        With CType(MyApp.Worksheets("問い合わせフォーム"), Excel.Worksheet)
            ' Only Spinners(1) is read; the number of spinners on the sheet isn't checked.
            If .Spinners(1).LinkedCell <> "$D$9" Then Q1 = False
            If .Spinners(1).SmallChange <> 500 Then Q1 = False
            If .Spinners(1).Min <> 500 Then Q1 = False
            If .Spinners(1).Max <> 8000 Then Q1 = False
        End With

    End Function

    ''' <summary>
    ''' Reads the tracer arrows on the active sheet through NavigateArrow. From F4 it follows one
    ''' precedent arrow and five dependent arrows in turn, then two dependent arrows from H4. Each
    ''' target is compared by its relative address, since Address(0, 0) gives F19 rather than $F$19.
    ''' The F4 tests form an ElseIf chain that stops at the first mismatch, while the H4 tests
    ''' always run. NavigateArrow selects the cells it reaches, so the sheet's selection changes as
    ''' a side effect.
    ''' </summary>
    Private Function CheckQ529() As Boolean
        On Error Resume Next

        Q1 = True
        If MyApp.ActiveSheet.Range("F4").NavigateArrow(True, 1).Address(0, 0) <> "F4" Then
            Q1 = False
        ElseIf MyApp.ActiveSheet.Range("F4").NavigateArrow(False, 1).Address(0, 0) <> "F19" Then
            Q1 = False
        ElseIf MyApp.ActiveSheet.Range("F4").NavigateArrow(False, 2).Address(0, 0) <> "F18" Then
            Q1 = False
        ElseIf MyApp.ActiveSheet.Range("F4").NavigateArrow(False, 3).Address(0, 0) <> "F17" Then
            Q1 = False
        ElseIf MyApp.ActiveSheet.Range("F4").NavigateArrow(False, 4).Address(0, 0) <> "H4" Then
            Q1 = False
        ElseIf MyApp.ActiveSheet.Range("F4").NavigateArrow(False, 5).Address(0, 0) <> "F4" Then
            Q1 = False

        End If

        If MyApp.ActiveSheet.Range("H4").NavigateArrow(False, 1).Address(0, 0) <> "H19" Then
            Q1 = False
        ElseIf MyApp.ActiveSheet.Range("H4").NavigateArrow(False, 2).Address(0, 0) <> "H18" Then
            Q1 = False
        End If

    End Function

    ''' <summary>
    ''' Requires L4 on the first sheet to evaluate to 9. It then checks that the formula starts with
    ''' =COUNTIFS( and, with dollar signs removed, contains the ranges H4:H63 and E4:E63 and the
    ''' criteria &lt;5 and &lt;=100000. These are substring tests, so the order of the
    ''' range-criterion pairs doesn't matter: =COUNTIFS($E$4:$E$63,"&lt;=100000",$H$4:$H$63,"&lt;5")
    ''' passes just as the reverse order does.
    ''' </summary>
    Private Function CheckQ530() As Boolean
        On Error Resume Next

        Q1 = True

        Dim s1 As String = MyApp.Worksheets(1).Range("L4").Formula.ToString
        Dim v1 As Integer = MyApp.Worksheets(1).Range("L4").Value
        If v1 <> 9 Then
            Q1 = False
        Else
            s1 = s1.ToUpper
            ' The prefix test uses s1 with its dollar signs intact; only the range and criterion
            ' tests use the stripped s2.
            If s1.IndexOf("=COUNTIFS(") <> 0 Then Q1 = False
            Dim s2 As String = s1.Replace("$", "")
            If s2.IndexOf("H4:H63") < 0 Then Q1 = False
            If s2.IndexOf("E4:E63") < 0 Then Q1 = False
            If s2.IndexOf("<5") < 0 Then Q1 = False
            If s2.IndexOf("<=100000") < 0 Then Q1 = False
        End If

    End Function

End Module
