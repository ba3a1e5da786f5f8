' Grades thirty Excel exercises by inspecting the live workbook through the shared Excel
' Application MyApp. CheckQ4 turns a zero-based question index into one of thirty checkers. Each
' checker sets the shared flag Q1 to True, then clears it whenever a condition on formulas,
' values, pivot tables, charts, filters, protection or form controls does not hold. Some checkers
' change inputs temporarily and restore them, run a recorded macro to replay it, or save the
' workbook and unpack the file into a mostemp folder to search its parts. Every checker runs under
' On Error Resume Next, so a missing sheet or object does not raise to the caller.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Module Answer4
    ''' <summary>
    ''' CheckQ4 is the only public member; it picks one checker by question number and returns that
    ''' checker's result.
    ''' </summary>
    Public Function CheckQ4(ByVal QuestionIndex As Short) As Boolean

        On Error Resume Next

        ' Converts the zero-based index into the 1-based question number, so 0 selects CheckQ401
        ' and 29 selects CheckQ430; any other value matches no Case and the function ends with its
        ' default False.
        QuestionIndex = QuestionIndex + 1

        Select Case QuestionIndex
            Case 1
                Return CheckQ401()
            Case 2
                Return CheckQ402()
            Case 3
                Return CheckQ403()
            Case 4
                Return CheckQ404()
            Case 5
                Return CheckQ405()
            Case 6
                Return CheckQ406()
            Case 7
                Return CheckQ407()
            Case 8
                Return CheckQ408()
            Case 9
                Return CheckQ409()
            Case 10
                Return CheckQ410()
            Case 11
                Return CheckQ411()
            Case 12
                Return CheckQ412()
            Case 13
                Return CheckQ413()
            Case 14
                Return CheckQ414()
            Case 15
                Return CheckQ415()
            Case 16
                Return CheckQ416()
            Case 17
                Return CheckQ417()
            Case 18
                Return CheckQ418()
            Case 19
                Return CheckQ419()
            Case 20
                Return CheckQ420()
            Case 21
                Return CheckQ421()
            Case 22
                Return CheckQ422()
            Case 23
                Return CheckQ423()
            Case 24
                Return CheckQ424()
            Case 25
                Return CheckQ425()
            Case 26
                Return CheckQ426()
            Case 27
                Return CheckQ427()
            Case 28
                Return CheckQ428()
            Case 29
                Return CheckQ429()
            Case 30
                Return CheckQ430()
        End Select

    End Function

    '第4章　高度なExcel

    '第1節　分析

    Private Function CheckQ401() As Boolean

        ' CheckQ401 checks a SUMIFS answer in H4 of the active sheet. Under On Error Resume Next a
        ' failing COM call or conversion does not leave the method; execution continues with the
        ' next statement.
        On Error Resume Next

        ' Q1 is the shared result flag: it starts True and every failed condition below clears it;
        ' nothing later in this method sets it back.
        Q1 = True

        Dim ValueStr As String
        Dim ValueValue As String

        ' Formula gives the text as entered and is used for the structure tests; Value gives the
        ' computed result, compared with 9438 after CDbl.
        ValueStr = MyApp.ActiveSheet.Range("H4").Formula
        ValueValue = MyApp.ActiveSheet.Range("H4").Value

        ' The ElseIf chain stops at the first missing piece: the formula must name SUMIFS, contain
        ' 項目, 支払方法 and 金額 each followed by a comma, and contain the quoted strings 食費 and 現金, in
        ' any order.
        If ValueStr.IndexOf("SUMIFS(") < 0 Then
            Q1 = False
        ElseIf ValueStr.IndexOf("項目,") < 0 Then
            Q1 = False
        ElseIf ValueStr.IndexOf("""食費""") < 0 Then
            Q1 = False
        ElseIf ValueStr.IndexOf("支払方法,") < 0 Then
            Q1 = False
        ElseIf ValueStr.IndexOf("""現金""") < 0 Then
            Q1 = False
        ElseIf ValueStr.IndexOf("金額,") < 0 Then
            Q1 = False
        ElseIf CDbl(ValueValue) <> 9438 Then
            Q1 = False
        End If

        ' H5:H7 and I4:I5 must hold nothing, so an answer entered in H4 alone passes and any
        ' content in these neighbours fails.
        If MyApp.ActiveSheet.Range("H5").Formula <> "" Then Q1 = False
        If MyApp.ActiveSheet.Range("H6").Formula <> "" Then Q1 = False
        If MyApp.ActiveSheet.Range("H7").Formula <> "" Then Q1 = False
        If MyApp.ActiveSheet.Range("I4").Formula <> "" Then Q1 = False
        If MyApp.ActiveSheet.Range("I5").Formula <> "" Then Q1 = False

    End Function

    ''' <summary>
    ''' CheckQ402 checks the pivot table on アンケート集計: field placement first, then the rendered grid
    ''' A4:H9 against a 6-by-8 expected table.
    ''' </summary>
    Private Function CheckQ402() As Boolean

        On Error Resume Next

        Q1 = True

        Dim MySheet As Excel.Worksheet
        Dim i As Integer
        Dim j As Integer

        MySheet = MyApp.Worksheets("アンケート集計")

        ' MyValue(r, c) mirrors the cell at row r + 4, column c + 1; an empty entry marks a cell
        ' whose content is not checked, such as the blank header cells beside 列ラベル.
        Dim MyValue(5, 7) As String
        MyValue(0, 0) = "データの個数 / 種類"
        MyValue(0, 1) = "列ラベル"
        MyValue(0, 2) = ""
        MyValue(0, 3) = ""
        MyValue(0, 4) = ""
        MyValue(0, 5) = ""
        MyValue(0, 6) = ""
        MyValue(0, 7) = ""
        MyValue(1, 0) = "行ラベル"
        MyValue(1, 1) = "ビール"
        MyValue(1, 2) = "ワイン"
        MyValue(1, 3) = "日本酒"
        MyValue(1, 4) = "焼酎"
        MyValue(1, 5) = "ウイスキー"
        MyValue(1, 6) = "その他"
        MyValue(1, 7) = "総計"
        MyValue(2, 0) = "21-30"
        MyValue(2, 1) = "20"
        MyValue(2, 2) = "10"
        MyValue(2, 3) = "6"
        MyValue(2, 4) = "4"
        MyValue(2, 5) = "8"
        MyValue(2, 6) = "7"
        MyValue(2, 7) = "55"
        MyValue(3, 0) = "31-40"
        MyValue(3, 1) = "14"
        MyValue(3, 2) = "6"
        MyValue(3, 3) = "4"
        MyValue(3, 4) = "4"
        MyValue(3, 5) = "6"
        MyValue(3, 6) = "5"
        MyValue(3, 7) = "39"
        MyValue(4, 0) = "41-50"
        MyValue(4, 1) = "8"
        MyValue(4, 2) = "3"
        MyValue(4, 3) = "3"
        MyValue(4, 4) = "4"
        MyValue(4, 5) = "2"
        MyValue(4, 6) = "2"
        MyValue(4, 7) = "22"
        MyValue(5, 0) = "総計"
        MyValue(5, 1) = "42"
        MyValue(5, 2) = "19"
        MyValue(5, 3) = "13"
        MyValue(5, 4) = "12"
        MyValue(5, 5) = "16"
        MyValue(5, 6) = "14"
        MyValue(5, 7) = "116"

        ' Exactly one pivot table is required before PivotTables(1) is read; with none or several
        ' the method stops at once with Q1 False.
        If (MySheet.PivotTables().Count <> 1) Then
            Q1 = False
            Exit Function
        End If

        ' 年齢 must be on rows and 種類 on columns, while 性別, 種類コード, 地域コード and 地域 must stay hidden.
        If (MySheet.PivotTables(1).PivotFields("年齢").Orientation <> Excel.XlPivotFieldOrientation.xlRowField) Then Q1 = False
        If (MySheet.PivotTables(1).PivotFields("種類").Orientation <> Excel.XlPivotFieldOrientation.xlColumnField) Then Q1 = False
        If (MySheet.PivotTables(1).PivotFields("性別").Orientation <> Excel.XlPivotFieldOrientation.xlHidden) Then Q1 = False
        If (MySheet.PivotTables(1).PivotFields("種類コード").Orientation <> Excel.XlPivotFieldOrientation.xlHidden) Then Q1 = False
        If (MySheet.PivotTables(1).PivotFields("地域コード").Orientation <> Excel.XlPivotFieldOrientation.xlHidden) Then Q1 = False
        If (MySheet.PivotTables(1).PivotFields("地域").Orientation <> Excel.XlPivotFieldOrientation.xlHidden) Then Q1 = False

        ' Rows 4 to 9 and columns 1 to 8 map back to MyValue; for example B6 (row 6, column 2) is
        ' compared with MyValue(2, 1) = "20". Cell values are compared as strings through
        ' ToString.
        For i = 4 To 9
            For j = 1 To 8
                If (MyValue(i - 4, j - 1) = "") Then
                    'OK
                ElseIf (MySheet.Cells(i, j).Value.ToString() <> MyValue(i - 4, j - 1)) Then
                    Q1 = False
                End If
            Next
        Next

    End Function


    ''' <summary>
    ''' CheckQ403 checks the VLOOKUP formulas in D4:D22 of 出荷一覧 and the prices they return.
    ''' </summary>
    Private Function CheckQ403() As Boolean

        On Error Resume Next

        Q1 = True

        Dim ValueStr As String
        Dim i As Integer
        ' One expected value per row: MyValue(0) belongs to row 4 and MyValue(18) to row 22, so
        ' the 19 entries must stay in step with the loop bounds 4 to 22.
        Dim MyValue() As Integer = {1000, 800, 1200, 1000, 1500, 800, 900, 1200, 1300, 1500, 1700, 1800, 1000, 1500, 1300, 1100, 1700, 1000, 1000}

        Dim MySheet As Excel.Worksheet
        MySheet = MyApp.Worksheets("出荷一覧")

        For i = 4 To 22
            If (CInt(MySheet.Cells(i, 4).Value) <> MyValue(i - 4)) Then
                Q1 = False
            End If
            ' ToUpper makes the keyword tests case-insensitive, so =vlookup( and false) are
            ' accepted too.
            ValueStr = MySheet.Cells(i, 4).Formula.ToUpper()
            ' The formula must contain =VLOOKUP( and end its match argument as either FALSE) or
            ' ,0).
            If (ValueStr.IndexOf("=VLOOKUP(") < 0) Then
                Q1 = False
            ElseIf (ValueStr.IndexOf("FALSE)") < 0 And ValueStr.IndexOf(",0)") < 0) Then
                Q1 = False
            End If

            ' The second chain fails any formula containing TRUE), 2,1), 2,) or ,2). The tests use
            ' > 0, which still catches every hit because the formula's = sign occupies position 0.
            If (ValueStr.IndexOf("TRUE)") > 0) Then
                Q1 = False
            ElseIf (ValueStr.IndexOf("2,1)") > 0) Then
                Q1 = False
            ElseIf (ValueStr.IndexOf("2,)") > 0) Then
                Q1 = False
            ElseIf (ValueStr.IndexOf(",2)") > 0) Then
                Q1 = False
            End If
        Next

        ' D23 must stay empty and D5 and D7 must keep an interior colour of &HFFFFFF, so content
        ' below the table or a changed fill in those cells fails.
        If (MySheet.Cells(23, 4).Formula <> "") Then Q1 = False
        If (MySheet.Cells(5, 4).Interior.Color <> &HFFFFFF) Then Q1 = False
        If (MySheet.Cells(7, 4).Interior.Color <> &HFFFFFF) Then Q1 = False

    End Function

    ''' <summary>
    ''' CheckQ404 accepts any formula in G20, since it only needs an = sign, provided its result is
    ''' exactly 790755.
    ''' </summary>
    Private Function CheckQ404() As Boolean

        On Error Resume Next

        Q1 = True

        Dim ValueStr As String
        Dim ValueValue As String

        ValueStr = MyApp.ActiveSheet.Range("G20").Formula
        ValueValue = MyApp.ActiveSheet.Range("G20").Value

        If ValueStr.IndexOf("=") < 0 Then
            Q1 = False
        ElseIf CDbl(ValueValue) <> 790755 Then
            Q1 = False
        End If

    End Function

    ''' <summary>
    ''' CheckQ405 checks the first chart on the first sheet as a combination chart: 7 series, the
    ''' seventh a line with markers on the secondary axis, the other six stacked columns on the
    ''' primary axis.
    ''' </summary>
    Private Function CheckQ405() As Boolean

        On Error Resume Next

        Q1 = True

        Dim MySheet As Excel.Worksheet = MyApp.Worksheets(1)
        Dim MyChart As Excel.Chart = MySheet.ChartObjects(1).Chart
        Dim i As Short

        ' The series count is tested first so SeriesCollection(7) is only read when seven series
        ' exist.
        If MyChart.SeriesCollection().Count <> 7 Then
            Q1 = False
        Else
            If MyChart.SeriesCollection(7).ChartType <> XlChartType.xlLineMarkers Then Q1 = False
            If MyChart.SeriesCollection(7).AxisGroup <> Excel.XlAxisGroup.xlSecondary Then Q1 = False
            ' The SERIES formula of series 7 must refer to J3 for its name, A4:A8 for its
            ' categories and J4:J8 for its values.
            If MyChart.SeriesCollection(7).Formula.IndexOf("$J$3") < 0 Then Q1 = False
            If MyChart.SeriesCollection(7).Formula.IndexOf("$A$4:$A$8") < 0 Then Q1 = False
            If MyChart.SeriesCollection(7).Formula.IndexOf("$J$4:$J$8") < 0 Then Q1 = False


            For i = 1 To 6
                If MyChart.SeriesCollection(i).ChartType <> XlChartType.xlColumnStacked Then Q1 = False
                If MyChart.SeriesCollection(i).AxisGroup <> Excel.XlAxisGroup.xlPrimary Then Q1 = False
            Next
        End If

    End Function

    ''' <summary>
    ''' CheckQ406 checks PHONETIC formulas in C4:C10 of the first sheet and the readings they
    ''' produce.
    ''' </summary>
    Private Function CheckQ406() As Boolean

        On Error Resume Next

        Q1 = True

        Dim MySheet As Excel.Worksheet
        Dim i As Integer  ' 対象の行番号
        Dim MyValue() As String = {"ヤギ　アツシ", "イケウチ　アイ", "モリヤマ　ミハル", "ヤブシタ　アカネ", "イノウエ　コウイチロウ", "タケダ　マコト", "ムラカミ　サヤカ"}


        MySheet = MyApp.Worksheets(1)

        ' Row i is compared with MyValue(i - 4), so C4 must yield the first reading and C10 the
        ' seventh; each cell must also contain =PHONETIC( in any letter case.
        For i = 4 To 10
            If (MySheet.Cells(i, 3).Formula.ToUpper().IndexOf("=PHONETIC(") < 0) Then Q1 = False
            If (MySheet.Cells(i, 3).Value.ToString <> MyValue(i - 4)) Then Q1 = False
        Next

        ' C11 and D4 must be empty, which rejects the formula copied one row too far or into
        ' column D.
        If (MySheet.Cells(11, 3).Formula <> "") Then Q1 = False
        If (MySheet.Cells(4, 4).Formula <> "") Then Q1 = False

    End Function

    ''' <summary>
    ''' CheckQ407 checks a recorded macro named 関東 by replaying it: it needs the filter left on
    ''' column 3, clears that filter and the sort, runs the macro, then inspects the filter and sort
    ''' the macro rebuilt.
    ''' </summary>
    Private Function CheckQ407() As Boolean

        On Error Resume Next

        Q1 = True

        Dim Myrange As Excel.Range = MyApp.ActiveSheet.Range("$A$3:$G$45")
        Dim MyFilter As Excel.Filter

        'フィルタが設定されているかどうか
        'フィルタの設定状況
        '式１，式２の区関係
        '演算子の種類
        If (MyApp.ActiveSheet.AutoFilter.Filters(3).On <> True) Then
            Q1 = False
        Else
            ' Turning the filter off and clearing SortFields before MyApp.Run means the state
            ' checked afterwards can only come from the macro itself.
            With MyApp.ActiveSheet.AutoFilter.Filters(3)
                .On = False
            End With

            '現在の並べ替え設定を初期化
            MyApp.ActiveSheet.AutoFilter.Sort.SortFields.Clear()

            'マクロ記録の実行

            MyApp.Run("関東")

            '設定されたフィルタの内容チェック
            MyFilter = MyApp.ActiveSheet.AutoFilter.Filters(3)
            ' The macro must leave column 3 filtered on the single value 関東, with Criteria1 "=関東"
            ' and Operator 0; no filter at all also fails.
            If MyFilter.On = True Then
                If MyFilter.Criteria1 <> "=関東" Then
                    Q1 = False
                ElseIf MyFilter.Operator <> 0 Then
                    Q1 = False
                End If
            Else
                Q1 = False
            End If

            'フィルタが関東の行のみ表示かどうか
            If MyApp.ActiveSheet.AutoFilter.Filters.Count <> 7 Then
                Q1 = False
            Else
                ' Of the 7 AutoFilter columns, every one other than column 3 must be unfiltered; a
                ' filter range with another column count fails outright.
                If MyApp.ActiveSheet.AutoFilter.Filters(1).On <> False Then Q1 = False
                If MyApp.ActiveSheet.AutoFilter.Filters(2).On <> False Then Q1 = False
                If MyApp.ActiveSheet.AutoFilter.Filters(4).On <> False Then Q1 = False
                If MyApp.ActiveSheet.AutoFilter.Filters(5).On <> False Then Q1 = False
                If MyApp.ActiveSheet.AutoFilter.Filters(6).On <> False Then Q1 = False
                If MyApp.ActiveSheet.AutoFilter.Filters(7).On <> False Then Q1 = False
            End If

            'ソートのチェック
            'ソート項目数
            If MyApp.ActiveSheet.AutoFilter.Sort.SortFields.Count <> 1 Then
                ' The sort must have exactly one key, F3:F45, descending, on cell values, with
                ' SortMethod xlPinYin and column orientation; the chain stops at the first
                ' mismatch.
                Q1 = False
            ElseIf MyApp.ActiveSheet.AutoFilter.Sort.SortFields(1).Key.Address <> "$F$3:$F$45" Then
                Q1 = False
            ElseIf MyApp.ActiveSheet.AutoFilter.Sort.SortFields(1).Order <> Excel.XlSortOrder.xlDescending Then
                Q1 = False
            ElseIf MyApp.ActiveSheet.AutoFilter.Sort.SortFields(1).SortOn <> Excel.XlSortOn.xlSortOnValues Then
                Q1 = False
            ElseIf MyApp.ActiveSheet.AutoFilter.Sort.SortMethod <> Excel.XlSortMethod.xlPinYin Then
                Q1 = False
            ElseIf MyApp.ActiveSheet.AutoFilter.Sort.Orientation <> Excel.XlSortOrientation.xlSortColumns Then
                Q1 = False
            End If
        End If

        'マクロの存在チェック

        If Q1 Then
            ' Saving first writes the macro into the file on disk; that file, QuestionFileName in
            ' the personal documents folder, is then unpacked into mostemp so the VBA project part
            ' can be searched.
            Call MyApp.Workbooks(1).Save()
            Call DecompressFile(GetFolderPath(CSIDL_PERSONAL) & "\" & QuestionFileName, GetFolderPath(CSIDL_PERSONAL) & "\mostemp")
            Dim ValueStr As String
            ' vbaProject.bin is read as Shift-JIS text and searched only for the macro name 関東;
            ' mostemp is deleted afterwards and is only created when the earlier checks passed.
            ValueStr = ReadTextFileSHIFTJIS(GetFolderPath(CSIDL_PERSONAL) & "\mostemp\xl\vbaProject.bin")
            Dim Keyword1 As String
            Keyword1 = "関東"
            If ValueStr.IndexOf(Keyword1) < 0 Then Q1 = False
            System.IO.Directory.Delete(GetFolderPath(CSIDL_PERSONAL) & "\mostemp", True)
        End If

    End Function

    ''' <summary>
    ''' CheckQ408 checks that the active sheet holds exactly the 5-by-5 customer table in A3:E7,
    ''' nothing in row 8 or column F, and that one workbook with one worksheet is open.
    ''' </summary>
    Private Function CheckQ408() As Boolean

        On Error Resume Next

        Q1 = True

        Dim MySheet As Excel.Worksheet
        MySheet = MyApp.ActiveSheet

        Dim i As Integer    ' 対象の行番号
        Dim j As Integer    ' 対象の列番号

        Dim MyValue(4, 4) As String
        MyValue(0, 0) = "顧客Code"
        MyValue(0, 1) = "会社名"
        MyValue(0, 2) = "住所"
        MyValue(0, 3) = "電話"
        MyValue(0, 4) = "FAX"
        MyValue(1, 0) = "10001"
        MyValue(1, 1) = "株式会社エクセル商事"
        MyValue(1, 2) = "東京都中央区八重洲x-x-x"
        MyValue(1, 3) = "03-1111-xxx1"
        MyValue(1, 4) = "03-1111-xxx2"
        MyValue(2, 0) = "10002"
        MyValue(2, 1) = "オフィス企画株式会社"
        MyValue(2, 2) = "東京都新宿区新宿x-x-x"
        MyValue(2, 3) = "03-3333-xxx1"
        MyValue(2, 4) = "03-3333-xxx2"
        MyValue(3, 0) = "10003"
        MyValue(3, 1) = "エクセル商会"
        MyValue(3, 2) = "東京都品川区大崎x-x-x"
        MyValue(3, 3) = "03-5444-xxx1"
        MyValue(3, 4) = "03-5444-xxx2"
        MyValue(4, 0) = "10004"
        MyValue(4, 1) = "株式会社アクセス興業"
        MyValue(4, 2) = "東京都港区高輪x-x-x"
        MyValue(4, 3) = "03-5888-xxx1"
        MyValue(4, 4) = "03-5888-xxx2"

        ' Rows 3 to 8 and columns 1 to 6 cover the table plus one border row and column; row 8 and
        ' column F must have Value Nothing, and other cells map to MyValue(i - 3, j - 1), so B4 is
        ' compared with 株式会社エクセル商事.
        For i = 3 To 8
            For j = 1 To 6
                If (i = 8 Or j = 6) Then
                    If (MySheet.Cells(i, j).Value IsNot Nothing) Then
                        Q1 = False
                    End If
                ElseIf (MySheet.Cells(i, j).Value.ToString <> MyValue(i - 3, j - 1)) Then
                    Q1 = False
                    ' Exit For leaves only the column loop; the row loop continues, but Q1 is
                    ' already False.
                    Exit For
                End If
            Next
        Next

        If (MyApp.Workbooks.Count <> 1) Then Q1 = False
        If (MyApp.Worksheets.Count <> 1) Then Q1 = False

    End Function

    ''' <summary>
    ''' CheckQ409 checks the first shape on 注文明細: its alternative text must be 振り込み and its
    ''' control's default value must be 1.
    ''' </summary>
    Private Function CheckQ409() As Boolean

        On Error Resume Next

        Q1 = True

        Dim MySheet As Excel.Worksheet = MyApp.Worksheets("注文明細")
        Dim MyShape As Excel.Shape = MySheet.Shapes.Item(1)

        If (MyShape.AlternativeText <> "振り込み") Then
            Q1 = False
        ElseIf (MyShape.ControlFormat._Default <> 1) Then
            Q1 = False
        End If

    End Function

    ''' <summary>
    ''' CheckQ410 checks a single 3-D column chart placed on アンケート集計 and its series.
    ''' </summary>
    Private Function CheckQ410() As Boolean

        On Error Resume Next

        Q1 = True

        Dim MySheet As Excel.Worksheet = MyApp.Worksheets("アンケート集計")
        Dim MyChart As Excel.Chart
        Dim MyShape As Excel.Shape

        ' Exactly one shape is required so that Shapes.Item(1) is the chart; otherwise the method
        ' stops with Q1 False.
        If MySheet.Shapes.Count <> 1 Then
            Q1 = False
            Exit Function
        End If

        ' B2 must contain 男性; otherwise the method stops before the chart is inspected.
        If MySheet.Range("B2").Value.indexOf("男性") < 0 Then
            Q1 = False
            Exit Function
        End If

        MyShape = MySheet.Shapes.Item(1)
        MyChart = MySheet.Shapes.Item(1).Chart

        If MyShape.Type <> Microsoft.Office.Core.MsoShapeType.msoChart Then
            Q1 = False
        ElseIf Not ValueCheckWithError(MyShape.Top, 135.75, 10) Then
            Q1 = False
        ElseIf Not ValueCheckWithError(MyShape.Left, 1.5, 10) Then
            Q1 = False
        ElseIf MyChart.Type <> Excel.XlChartType.xl3DColumn Then
            Q1 = False
        End If

        ' The chart must have 6 series; with any other count the per-series checks are skipped.
        If MyChart.SeriesCollection().Count <> 6 Then
            Q1 = False
            Exit Function
        End If


        If MyChart.SeriesCollection(1).ChartType <> XlChartType.xl3DColumnStacked100 Then Q1 = False
        If MyChart.SeriesCollection(6).ChartType <> XlChartType.xl3DColumnStacked100 Then Q1 = False
        ' The sixth series must take its values from G6:G9 on アンケート集計 with 6 as the last SERIES
        ' argument, which is its plot order.
        If MyChart.SeriesCollection(6).Formula.IndexOf("アンケート集計!$G$6:$G$9,6") < 0 Then Q1 = False

    End Function

    ''' <summary>
    ''' CheckQ411 checks two scenarios on 収支計画 and the summary sheet シナリオ情報 built from them.
    ''' </summary>
    Private Function CheckQ411() As Boolean

        On Error Resume Next

        Q1 = True

        Dim MySheet1 As Excel.Worksheet
        Dim MySheet2 As Excel.Worksheet
        MySheet1 = MyApp.Worksheets("シナリオ情報")
        MySheet2 = MyApp.Worksheets("収支計画")
        Dim i As Integer    '行番号
        Dim j As Integer    '列番号
        ' MyValue(r, c) holds text expected inside the cell at row r + 2, column c + 2 of シナリオ情報,
        ' covering B2:F10; empty entries are not checked.
        Dim MyValue(8, 4) As String

        MyValue(0, 0) = "シナリオ情報"
        MyValue(0, 1) = ""
        MyValue(0, 2) = ""
        MyValue(0, 3) = ""
        MyValue(0, 4) = ""
        MyValue(1, 0) = ""
        MyValue(1, 1) = ""
        MyValue(1, 2) = "現在値 :"
        MyValue(1, 3) = "昼の部"
        MyValue(1, 4) = "夜の部"
        MyValue(2, 0) = ""
        MyValue(2, 1) = ""
        MyValue(2, 2) = ""
        MyValue(2, 3) = ""
        MyValue(2, 4) = ""
        MyValue(3, 0) = "変化させるセル :"
        MyValue(3, 1) = ""
        MyValue(3, 2) = ""
        MyValue(3, 3) = ""
        MyValue(3, 4) = ""
        MyValue(4, 0) = ""
        MyValue(4, 1) = "$G$12"
        MyValue(4, 2) = "15"
        MyValue(4, 3) = "20"
        MyValue(4, 4) = "15"
        MyValue(5, 0) = ""
        MyValue(5, 1) = "$G$13"
        MyValue(5, 2) = "5"
        MyValue(5, 3) = "10"
        MyValue(5, 4) = "5"
        MyValue(6, 0) = ""
        MyValue(6, 1) = "$G$14"
        MyValue(6, 2) = "48"
        MyValue(6, 3) = "24"
        MyValue(6, 4) = "48"
        MyValue(7, 0) = "結果出力セル :"
        MyValue(7, 1) = ""
        MyValue(7, 2) = ""
        MyValue(7, 3) = ""
        MyValue(7, 4) = ""
        MyValue(8, 0) = ""
        MyValue(8, 1) = "$H$16"
        MyValue(8, 2) = "\24,000"
        MyValue(8, 3) = "\22,900"
        MyValue(8, 4) = "\24,000"

        ' The workbook must have exactly 2 sheets, so a missing summary sheet or an extra sheet
        ' stops the check.
        If (MyApp.Worksheets.Count <> 2) Then
            Q1 = False
            Exit Function
        End If

        If (MySheet2.Scenarios().Count <> 2) Then
            Q1 = False
        Else
            ' Scenarios are checked by position: scenario 1 named 昼の部 with 20, 10, 24 and scenario
            ' 2 named 夜の部 with 15, 5, 48, both changing G12:G14.
            If (MySheet2.Scenarios(1).Name <> "昼の部") Then Q1 = False
            If (MySheet2.Scenarios(1).ChangingCells().Address <> "$G$12:$G$14") Then Q1 = False
            If (MySheet2.Scenarios(1).Values(1) <> "20") Then Q1 = False
            If (MySheet2.Scenarios(1).Values(2) <> "10") Then Q1 = False
            If (MySheet2.Scenarios(1).Values(3) <> "24") Then Q1 = False
            If (MySheet2.Scenarios(2).Name <> "夜の部") Then Q1 = False
            If (MySheet2.Scenarios(2).ChangingCells().Address <> "$G$12:$G$14") Then Q1 = False
            If (MySheet2.Scenarios(2).Values(1) <> "15") Then Q1 = False
            If (MySheet2.Scenarios(2).Values(2) <> "5") Then Q1 = False
            If (MySheet2.Scenarios(2).Values(3) <> "48") Then Q1 = False


            ' G12 must currently hold 15, matching the 現在値 column of the summary.
            If (MySheet2.Range("G12").Value <> 15) Then Q1 = False


            ' The summary is compared through Text, the displayed string, with IndexOf, so number
            ' formatting matters and a containing string passes; for example E10 (row 10, column
            ' 5) must contain MyValue(8, 3), \22,900.
            MySheet1.Activate()
            For j = 2 To 10
                For i = 2 To 6
                    Dim str As String = MyValue(j - 2, i - 2)
                    If str = "" Then
                        'OK
                    Else
                        If (MySheet1.Cells(j, i).Text.IndexOf(str) < 0) Then
                            Q1 = False
                        End If
                    End If
                Next
            Next
        End If

    End Function

    '第2節　マクロの作成

    Private Function CheckQ412() As Boolean

        ' CheckQ412 checks an IF formula in C15 that wraps a VLOOKUP into 価格表, then tests it by
        ' changing B15 temporarily.
        On Error Resume Next

        Q1 = True

        Dim MyStr As String
        Dim ValueInteger As Integer
        Dim ValueStr As String

        MyStr = MyApp.Worksheets(1).Range("C15").Formula.ToString()
        ' Assigning a text Value to an Integer fails silently under On Error Resume Next, leaving
        ' ValueInteger at 0.
        ValueInteger = MyApp.Worksheets(1).Range("C15").Value()
        If ValueInteger < -10000 Then
            Q1 = False
        ElseIf MyApp.Worksheets(1).Range("C15").Value() <> "" Then
            Q1 = False
        Else
            MyStr = MyStr.ToUpper()
            ' IndexOf must be 0 for =IF(, so IF has to be the outermost call; the VLOOKUP must
            ' appear with exactly this range, column 2 and FALSE, compared after ToUpper.
            If MyStr.IndexOf("=IF(") <> 0 Then Q1 = False
            If MyStr.IndexOf("VLOOKUP(B15,価格表!$A$4:$C$12,2,FALSE)") < 0 Then Q1 = False
            If Q1 = True Then
                ' Excel is hidden while B15 is set to T002; C15 must then show タイム, and the
                ' original B15 value is written back before Excel is made visible again.
                MyApp.Visible = False  'マクロの実行後に表示
                ValueStr = MyApp.Worksheets(1).Range("B15").Value()
                MyApp.Worksheets(1).Range("B15").Value = "T002"
                If MyApp.Worksheets(1).Range("C15").Value <> "タイム" Then Q1 = False
                MyApp.Worksheets(1).Range("B15").Value = ValueStr
                MyApp.Visible = True  'マクロの実行後に表示
            End If
        End If

    End Function

    ''' <summary>
    ''' CheckQ413 repeats the CheckQ407 procedure for a second macro named 甲信越 on the same list.
    ''' </summary>
    Private Function CheckQ413() As Boolean

        On Error Resume Next

        Q1 = True

        '集計行解除のチェック
        'フィルタの設定状況が確認
        'フィルタの設定状況
        '式１，式２の関係
        '演算子の種類
        If MyApp.ActiveSheet.AutoFilter.Filters(3).On <> True Then
            Q1 = False
        Else
            ' Same replay as CheckQ407: filter off, sort cleared, macro run, then the rebuilt
            ' filter and sort are compared.
            With MyApp.ActiveSheet.AutoFilter.Filters(3)
                .On = False
            End With

            '現在の並べ替え設定を初期化
            MyApp.ActiveSheet.AutoFilter.Sort.SortFields.Clear()

            'マクロ記録の実行

            MyApp.Run("甲信越")

            'フィルタが設定されているかどうか
            '設定されたフィルタの内容チェック
            Dim MyFilter As Excel.Filter
            MyFilter = MyApp.ActiveSheet.AutoFilter.Filters(3)
            If MyFilter.On = True Then
                ' Column 3 must now be filtered on =甲信越 with Operator 0.
                If MyFilter.Criteria1 <> "=甲信越" Then
                    Q1 = False
                ElseIf MyFilter.Operator <> 0 Then
                    Q1 = False
                End If
            Else
                Q1 = False
            End If

            'フィルタが甲信越の行のみ表示かどうか
            If MyApp.ActiveSheet.AutoFilter.Filters.Count <> 7 Then
                Q1 = False
            Else
                ' Only column 3 may be filtered, as in CheckQ407.
                If MyApp.ActiveSheet.AutoFilter.Filters(1).On <> False Then Q1 = False
                If MyApp.ActiveSheet.AutoFilter.Filters(2).On <> False Then Q1 = False
                If MyApp.ActiveSheet.AutoFilter.Filters(4).On <> False Then Q1 = False
                If MyApp.ActiveSheet.AutoFilter.Filters(5).On <> False Then Q1 = False
                If MyApp.ActiveSheet.AutoFilter.Filters(6).On <> False Then Q1 = False
                If MyApp.ActiveSheet.AutoFilter.Filters(7).On <> False Then Q1 = False
            End If

            'ソートのチェック
            If MyApp.ActiveSheet.AutoFilter.Sort.SortFields.Count <> 1 Then
                Q1 = False
            ElseIf MyApp.ActiveSheet.AutoFilter.Sort.SortFields(1).Key.Address <> "$F$3:$F$45" Then
                Q1 = False
            ElseIf MyApp.ActiveSheet.AutoFilter.Sort.SortFields(1).Order <> Excel.XlSortOrder.xlDescending Then
                Q1 = False
            ElseIf MyApp.ActiveSheet.AutoFilter.Sort.SortFields(1).SortOn <> Excel.XlSortOn.xlSortOnValues Then
                Q1 = False
            ElseIf MyApp.ActiveSheet.AutoFilter.Sort.SortMethod <> Excel.XlSortMethod.xlPinYin Then
                Q1 = False
            ElseIf MyApp.ActiveSheet.AutoFilter.Sort.Orientation <> Excel.XlSortOrientation.xlSortColumns Then
                Q1 = False
            End If
        End If

        'マクロの存在チェック
        If Q1 Then
            ' Both macro names must appear in the saved VBA project, so the 関東 macro has to be
            ' kept alongside 甲信越.
            Call MyApp.Workbooks(1).Save()
            Call DecompressFile(GetFolderPath(CSIDL_PERSONAL) & "\" & QuestionFileName, GetFolderPath(CSIDL_PERSONAL) & "\mostemp")
            Dim ValueStr As String
            ValueStr = ReadTextFileSHIFTJIS(GetFolderPath(CSIDL_PERSONAL) & "\mostemp\xl\vbaProject.bin")
            Dim Keyword1 As String
            Dim Keyword2 As String
            Keyword1 = "関東"
            Keyword2 = "甲信越"
            If ValueStr.IndexOf(Keyword1) < 0 Then Q1 = False
            If ValueStr.IndexOf(Keyword2) < 0 Then Q1 = False
            System.IO.Directory.Delete(GetFolderPath(CSIDL_PERSONAL) & "\mostemp", True)
        End If

    End Function

    '第3節　活用
    Private Function CheckQ414() As Boolean

        ' CheckQ414 checks the pivot table on ファミリータイプ, its grid A1:D10 and a slicer on 間取り.
        On Error Resume Next

        Q1 = True

        Dim MySheet As Excel.Worksheet = MyApp.Worksheets("ファミリータイプ")
        Dim Mybook As Excel.Workbook = MyApp.Workbooks(1)
        Dim i As Integer    '行番号
        Dim j As Integer    '列番号
        Dim MyValue(9, 3) As String

        MyValue(0, 0) = "データの個数 / ID"
        MyValue(0, 1) = "列ラベル"
        MyValue(0, 2) = ""
        MyValue(0, 3) = ""
        MyValue(1, 0) = "行ラベル"
        MyValue(1, 1) = "3LDK"
        MyValue(1, 2) = "4LDK"
        MyValue(1, 3) = "総計"
        MyValue(2, 0) = "自由が丘"
        MyValue(2, 1) = "1"
        MyValue(2, 2) = ""
        MyValue(2, 3) = "1"
        MyValue(3, 0) = "生田"
        MyValue(3, 1) = ""
        MyValue(3, 2) = "1"
        MyValue(3, 3) = "1"
        MyValue(4, 0) = "大崎"
        MyValue(4, 1) = "1"
        MyValue(4, 2) = "1"
        MyValue(4, 3) = "2"
        MyValue(5, 0) = "日吉"
        MyValue(5, 1) = ""
        MyValue(5, 2) = "1"
        MyValue(5, 3) = "1"
        MyValue(6, 0) = "八王子"
        MyValue(6, 1) = ""
        MyValue(6, 2) = "1"
        MyValue(6, 3) = "1"
        MyValue(7, 0) = "百合ケ丘"
        MyValue(7, 1) = "1"
        MyValue(7, 2) = ""
        MyValue(7, 3) = "1"
        MyValue(8, 0) = "富士見ケ丘"
        MyValue(8, 1) = ""
        MyValue(8, 2) = "1"
        MyValue(8, 3) = "1"
        MyValue(9, 0) = "総計"
        MyValue(9, 1) = "3"
        MyValue(9, 2) = "5"
        MyValue(9, 3) = "8"

        ' One pivot table is required before its fields are read.
        If (MySheet.PivotTables().Count <> 1) Then
            Q1 = False
            Exit Function
        End If

        If (MySheet.PivotTables(1).PivotFields("駅名").Orientation <> Excel.XlPivotFieldOrientation.xlRowField) Then Q1 = False
        If (MySheet.PivotTables(1).PivotFields("間取り").Orientation <> Excel.XlPivotFieldOrientation.xlColumnField) Then Q1 = False
        If (MySheet.PivotTables(1).PivotFields("ID").Orientation <> Excel.XlPivotFieldOrientation.xlHidden) Then Q1 = False
        If (MySheet.PivotTables(1).PivotFields("沿線").Orientation <> Excel.XlPivotFieldOrientation.xlHidden) Then Q1 = False

        ' Here j is the row (1 to 10) and i the column (1 to 4), so B3 is compared with MyValue(2,
        ' 1) = "1"; empty entries, such as pivot cells with no count, are skipped.
        For j = 1 To 10
            For i = 1 To 4
                If (MyValue(j - 1, i - 1) = "") Then
                    'OK
                ElseIf (MySheet.Cells(j, i).Value.ToString() <> MyValue(j - 1, i - 1)) Then
                    Q1 = False
                End If
            Next
        Next

        ' The workbook must have exactly one slicer cache; it is then fetched by the name
        ' スライサー_間取り and handled late-bound as Object.
        If (Mybook.SlicerCaches.Count <> 1) Then
            Q1 = False
            Exit Function
        End If

        Dim MySlicerCache As Object
        MySlicerCache = Mybook.SlicerCaches("スライサー_間取り")

        ' The slicer must list 9 items; 3LDK and 4LDK must be selected and 2K, 2LDK, 3DK and 3K
        ' deselected, while the remaining three items are not inspected.
        If (MySlicerCache.SlicerItems.Count <> 9) Then
            Q1 = False
        Else

            If (MySlicerCache.SlicerItems("3LDK").Selected <> True) Then Q1 = False
            If (MySlicerCache.SlicerItems("4LDK").Selected <> True) Then Q1 = False
            If (MySlicerCache.SlicerItems("2K").Selected <> False) Then Q1 = False
            If (MySlicerCache.SlicerItems("2LDK").Selected <> False) Then Q1 = False
            If (MySlicerCache.SlicerItems("3DK").Selected <> False) Then Q1 = False
            If (MySlicerCache.SlicerItems("3K").Selected <> False) Then Q1 = False

        End If

    End Function

    Private Function CheckQ415() As Boolean

        On Error Resume Next

        Q1 = True

        ' CheckQ415 reads an application-wide setting rather than the workbook: the error-checking
        ' indicator colour index must be 46.
        If (MyApp.ErrorCheckingOptions.IndicatorColorIndex <> 46) Then Q1 = False

    End Function

    ''' <summary>
    ''' CheckQ416 checks one sparkline group over G12:G19: line type, 2 sparklines fed from B12:F12
    ''' and B19:F19, and both vertical axis limits scaled per group.
    ''' </summary>
    Private Function CheckQ416() As Boolean

        On Error Resume Next

        Q1 = True

        Dim MySparklineGroup As Excel.SparklineGroup

        If (MyApp.Worksheets(1).Range("G12:G19").SparklineGroups.Count <> 1) Then
            Q1 = False
        Else

            ' The group is fetched through G12, which must belong to the single group found above.
            MySparklineGroup = MyApp.Worksheets(1).Range("$G$12").SparklineGroups(1)

            If (MySparklineGroup.Type <> Excel.XlSparkType.xlSparkLine) Then Q1 = False
            If (MySparklineGroup.Count <> 2) Then Q1 = False
            If (MySparklineGroup.SourceData <> "B12:F12,B19:F19") Then Q1 = False
            If (MySparklineGroup.Axes.Vertical.MaxScaleType <> Excel.XlSparkScale.xlSparkScaleGroup) Then Q1 = False
            If (MySparklineGroup.Axes.Vertical.MinScaleType <> Excel.XlSparkScale.xlSparkScaleGroup) Then Q1 = False
        End If

    End Function

    ''' <summary>
    ''' CheckQ417 checks an AVERAGEIFS formula in J12 by feeding three weekday criteria into J11 and
    ''' reading the result each time.
    ''' </summary>
    Private Function CheckQ417() As Boolean

        On Error Resume Next

        Q1 = True

        Dim str As String = MyApp.Worksheets(1).Range("J12").Formula.ToString()
        Dim value As Double
        Dim month As String

        str = str.ToUpper()

        If (str.IndexOf("=AVERAGEIFS(") <> 0) Then
            Q1 = False
        Else

            ' The original J11 value is saved so it can be restored after the probes; under On
            ' Error Resume Next the restore line still runs if a probe fails.
            month = MyApp.Worksheets(1).Range("J11").Value()

            MyApp.Worksheets(1).Range("J11").Value = "月"
            value = MyApp.Worksheets(1).Range("J12").Value()
            ' Each result goes to ValueCheckWithError with its expected value and 0.005; a False
            ' result clears Q1.
            If Not ValueCheckWithError(value, 0.349537037037037, 0.005) Then Q1 = False

            MyApp.Worksheets(1).Range("J11").Value = "火"
            value = MyApp.Worksheets(1).Range("J12").Value()
            If Not ValueCheckWithError(value, 1 / 3, 0.005) Then Q1 = False

            MyApp.Worksheets(1).Range("J11").Value = "水"
            value = MyApp.Worksheets(1).Range("J12").Value()
            If Not ValueCheckWithError(value, 0.3802083333333333, 0.005) Then Q1 = False

            MyApp.Worksheets(1).Range("J11").Value = month  '値を元に戻す

        End If

    End Function

    ''' <summary>
    ''' CheckQ418 checks C5's value against -27656.437331645 with 0.1, then E6's value against
    ''' 1000000 with 1, and only then that E6 holds an FV formula.
    ''' </summary>
    Private Function CheckQ418() As Boolean

        On Error Resume Next

        Q1 = True

        Dim str As String = MyApp.Worksheets(1).Range("E6").Formula.ToString()
        Dim value As Double = MyApp.Worksheets(1).Range("E6").Value()
        Dim Pvalue As Double = MyApp.Worksheets(1).Range("C5").Value()

        If Not ValueCheckWithError(Pvalue, -27656.437331645, 0.1) Then
            Q1 = False
        ElseIf Not ValueCheckWithError(value, 1000000, 1) Then
            Q1 = False
        Else
            str = str.ToUpper()
            If str.IndexOf("=FV(") < 0 Then Q1 = False
        End If

    End Function

    ''' <summary>
    ''' CheckQ419 checks a SUM in F5 whose result must be 787600, within 1.
    ''' </summary>
    Private Function CheckQ419() As Boolean

        On Error Resume Next

        Q1 = True

        Dim str As String = MyApp.Worksheets(1).Range("F5").Formula.ToString()
        Dim value As Double = MyApp.Worksheets(1).Range("F5").Value()

        str = str.ToUpper()

        If Not ValueCheckWithError(value, 787600, 1) Then Q1 = False
        If str.IndexOf("=SUM(") < 0 Then Q1 = False
        ' This fails only when neither C5:C11 nor D5:D11 appears, so summing either column range
        ' is accepted.
        If str.IndexOf("C5:C11") < 0 And str.IndexOf("D5:D11") < 0 Then Q1 = False

    End Function

    ''' <summary>
    ''' CheckQ420 checks that 集計表.xlsx in the personal documents folder needs a password to open, by
    ''' trying to open it without one and then with MyPassword.
    ''' </summary>
    Private Function CheckQ420() As Boolean

        On Error Resume Next

        Q1 = True

        Dim FilePath As String = GetFolderPath(CSIDL_PERSONAL) & "\集計表.xlsx"
        Dim BookOpenedBefore As Boolean
        Dim MyPassword As String = "1234"
        Dim str As String = ""

        BookOpenedBefore = False

        ' Without the file the method stops at once with Q1 False.
        If FileExist(FilePath) = False Then
            Q1 = False
            Exit Function
        End If

        'ブックが開かれているかどうか
        'on error フラグの設定
        'パスワードを指定して開く必要があるかどうか
        'on error フラグの初期化
        'パスワードを入力してエラーが発生しないかどうか
        MyApp.Workbooks.Close()
        ' All open workbooks are closed first; Q1 is set False before each attempt, so any path
        ' that ends early reports failure.
        Q1 = False
        ' If opening with an empty password succeeds, the file is not protected and the method
        ' exits with Q1 False; an error instead jumps to L0.
        On Error GoTo L0
        MyApp.Workbooks.Open(FilePath, , False, , "", "")
        Q1 = False
        Exit Function
L0:
        ' At L0, L1 becomes the handler; opening with MyPassword must succeed for Q1 to become
        ' True, otherwise L1 clears it.
        On Error GoTo L1
        MyApp.Workbooks.Open(FilePath, , False, , MyPassword, "")
        Q1 = True
        Exit Function
L1:
        Q1 = False

    End Function

    ''' <summary>
    ''' CheckQ421 checks the protection on アンケート集計: contents protected, pivot tables usable, cell
    ''' edits and the listed actions blocked, and no password set.
    ''' </summary>
    Private Function CheckQ421() As Boolean

        On Error Resume Next

        Q1 = True

        Dim ws As Excel.Worksheet

        ws = MyApp.Worksheets("アンケート集計")

        'ブックの保護されているかどうか
        If ws.ProtectContents = False Then
            Q1 = False
            Exit Function
        End If

        If ws.Protection.AllowUsingPivotTables = False Then Q1 = False

        ' Writing to cell (100, 100) probes protection: on a protected, locked cell the write
        ' raises an error that On Error Resume Next skips, so reading back 1 means the cell
        ' accepted input and the check fails.
        ws.Cells(100, 100).Value = 1

        If ws.Cells(100, 100).Value = 1 Then
            Q1 = False
        Else

            '行／列のラベル再配置
            ws.PivotTables(1).PivotFields(1).Orientation = Excel.XlPivotFieldOrientation.xlHidden
            ' The first pivot field is hidden and then put back as a row field; each step must
            ' take effect, which shows pivot editing works under protection, and the field ends on
            ' rows.
            If ws.PivotTables(1).PivotFields(1).Orientation <> Excel.XlPivotFieldOrientation.xlHidden Then
                Q1 = False
            End If

            ws.PivotTables(1).PivotFields(1).Orientation = Excel.XlPivotFieldOrientation.xlRowField
            If ws.PivotTables(1).PivotFields(1).Orientation <> Excel.XlPivotFieldOrientation.xlRowField Then
                Q1 = False
            End If

        End If

        ' Every permission listed here must be off while the sheet is protected.
        If ws.Protection.AllowDeletingColumns = True Then Q1 = False
        If ws.Protection.AllowDeletingRows = True Then Q1 = False
        If ws.Protection.AllowFiltering = True Then Q1 = False
        If ws.Protection.AllowFormattingCells = True Then Q1 = False
        If ws.Protection.AllowFormattingColumns = True Then Q1 = False
        If ws.Protection.AllowFormattingRows = True Then Q1 = False
        If ws.Protection.AllowInsertingHyperlinks = True Then Q1 = False
        If ws.Protection.AllowInsertingRows = True Then Q1 = False
        If ws.Protection.AllowSorting = True Then Q1 = False

        If Q1 Then
            ' As the last step, Unprotect with an empty password must succeed for Q1 to end True;
            ' an error goes to L0 and leaves it False. A passing run therefore leaves the sheet
            ' unprotected.
            On Error GoTo L0
            Q1 = False
            ws.Unprotect("")
            Q1 = True
            Exit Function
L0:
            Q1 = False
        End If

    End Function

    ''' <summary>
    ''' CheckQ422 checks a single-series clustered column chart on 漁獲高 with one third-order
    ''' polynomial trendline named 2年予測, extended 2 periods forward, showing neither equation nor
    ''' R-squared.
    ''' </summary>
    Private Function CheckQ422() As Boolean

        On Error Resume Next

        Q1 = True

        Dim MySheet As Excel.Worksheet
        Dim MyChart As Excel.Chart

        MySheet = MyApp.Worksheets("漁獲高")
        MyChart = MySheet.ChartObjects(1).Chart

        If MyChart.SeriesCollection(1).Trendlines.Count <> 1 Then
            Q1 = False
        Else
            If MyChart.SeriesCollection(1).Trendlines(1).Type <> Excel.XlTrendlineType.xlPolynomial Then Q1 = False
            If MyChart.SeriesCollection(1).Trendlines(1).Order <> 3 Then Q1 = False
            If MyChart.SeriesCollection(1).Trendlines(1).Name <> "2年予測" Then Q1 = False
            If MyChart.SeriesCollection(1).Trendlines(1).Forward <> 2 Then Q1 = False
            If MyChart.SeriesCollection(1).Trendlines(1).DisplayEquation <> False Then Q1 = False
            If MyChart.SeriesCollection(1).Trendlines(1).DisplayRSquared <> 0 Then Q1 = False
            ' The series count is checked after the trendline tests; a chart with more than one
            ' series fails.
            If MyChart.SeriesCollection.Count = 1 Then
                If MyChart.SeriesCollection(1).ChartType <> XlChartType.xlColumnClustered Then Q1 = False
                If MyChart.SeriesCollection(1).AxisGroup <> XlAxisGroup.xlPrimary Then Q1 = False
            Else
                Q1 = False
            End If
        End If
    End Function

    ''' <summary>
    ''' CheckQ423 checks cell text on the only worksheet, then the Quick Access Toolbar
    ''' customisation stored in the saved file.
    ''' </summary>
    Private Function CheckQ423() As Boolean

        On Error Resume Next

        Q1 = True

        Dim i As Short
        ' Pairs of address and text: each cell's value must contain its text, so B4 must contain
        ' 10日（土）.
        Dim MyArray(,) As String = {{"B4", "10日（土）"}, {"C4", "11日（日）"}, {"B13", "12：45までに現地集合"}, {"C8", "（パート別）"}, {"B15", "（パート別）"}, {"C15", "（合わせ）"}, {"B28", "（合わせ）"}}

        'シートの追加削除
        If MyApp.Worksheets.Count <> 1 Then
            Q1 = False
        End If

        For i = 0 To 6
            If MyApp.ActiveSheet.Range(MyArray(i, 0)).Value().ToString.IndexOf(MyArray(i, 1)) < 0 Then Q1 = False
        Next

        ' OfficeUIFile is removed, if present, before the workbook is saved.
        If FileExist(OfficeUIFile) Then
            Kill(OfficeUIFile)
        End If


        If Q1 = False Then Exit Function

        ' The question workbook is saved by name and unpacked into mostemp so that
        ' userCustomization\CustomUI.xml can be read.
        Call MyApp.Workbooks(QuestionFileName).Save()
        Call DecompressFile(GetFolderPath(CSIDL_PERSONAL) & "\" & QuestionFileName, GetFolderPath(CSIDL_PERSONAL) & "\mostemp")

        Dim ValueStr As String
        ValueStr = ReadTextFile(GetFolderPath(CSIDL_PERSONAL) & "\mostemp\userCustomization\CustomUI.xml")

        Dim Keyword1 As String = "<mso:ribbon>"
        Dim Keyword2 As String = "<mso:qat>"
        Dim Keyword3 As String = "<mso:control idQ=""mso:CompareAndMergeWorkbooks"""
        Dim Keyword4 As String = "</mso:ribbon>"
        Dim Keyword5 As String = "<mso:button "

        Dim p1 As Integer
        Dim p2 As Integer
        Dim p3 As Integer
        Dim p4 As Integer

        ' Each search starts at the previous hit, so the tags must appear in this order: ribbon
        ' open, qat, the CompareAndMergeWorkbooks control, ribbon close.
        p1 = ValueStr.IndexOf(Keyword1)
        p2 = ValueStr.IndexOf(Keyword2, p1)
        p3 = ValueStr.IndexOf(Keyword3, p2)
        p4 = ValueStr.IndexOf(Keyword4, p3)

        ' Any missing tag fails the check.
        If p1 < 0 Or p2 < 0 Or p3 < 0 Or p4 < 0 Then
            Q1 = False
        Else
            ' The control must start at most 51 characters after the qat tag; with <mso:qat> at
            ' 200, the control must begin by 251, near the start of the toolbar list.
            If (p3 - p2) > 51 Then Q1 = False
            ' No <mso:button may appear from just past the control's start onward, so no extra
            ' button follows it.
            If ValueStr.IndexOf(Keyword5, p3 + 5) > 0 Then Q1 = False

        End If
        ' mostemp is removed once it has been created, whether or not the checks passed.
        System.IO.Directory.Delete(GetFolderPath(CSIDL_PERSONAL) & "\mostemp", True)

    End Function

    '第4節　多人数による共同作業
    Private Function CheckQ424() As Boolean

        ' CheckQ424 checks that the active workbook is shared, keeps change history, resolves
        ' conflicts with local changes and has AutoUpdateFrequency 0.
        On Error Resume Next

        Q1 = True

        If (MyApp.ActiveWorkbook.MultiUserEditing = False) Then Q1 = False
        If (MyApp.ActiveWorkbook.ConflictResolution <> XlSaveConflictResolution.xlLocalSessionChanges) Then Q1 = False
        If (MyApp.ActiveWorkbook.KeepChangeHistory = False) Then Q1 = False
        If (MyApp.ActiveWorkbook.AutoUpdateFrequency <> 0) Then Q1 = False

    End Function

    ''' <summary>
    ''' CheckQ425 checks that C7 holds the constant 90 rather than a formula, that I20 is 3509 and
    ''' that calculation is set to manual for the whole application.
    ''' </summary>
    Private Function CheckQ425() As Boolean

        On Error Resume Next

        Q1 = True

        Dim MySheet As Excel.Worksheet

        MySheet = MyApp.Worksheets(1)

        '値のチェック
        If (MySheet.Range("C7").Value <> 90) Then Q1 = False

        '数式を値に変換したかどうか
        If MySheet.Range("C7").Formula <> "90" Then Q1 = False

        '最終ブックの出力時間が修正されているかどうか
        If MySheet.Range("I20").Value <> 3509 Then Q1 = False

        '自動計算の設定
        If (MyApp.Calculation <> Excel.XlCalculation.xlCalculationManual) Then Q1 = False


    End Function

    '第5節　連携

    Private Function CheckQ426() As Boolean

        ' CheckQ426 checks for a single form-control button on the active sheet that runs 抽出解除,
        ' and that no AutoFilter column is filtered.
        On Error Resume Next

        Q1 = True

        If MyApp.ActiveSheet.Shapes.Count <> 1 Then
            Q1 = False

        Else
            Dim MyShape As Excel.Shape
            Dim i As Short

            MyShape = MyApp.ActiveSheet.Shapes(1)

            If MyShape.Type() <> Microsoft.Office.Core.MsoShapeType.msoFormControl Then Q1 = False
            If MyShape.AlternativeText <> "抽出解除" Then Q1 = False
            ' OnAction must contain !抽出解除, the macro name qualified by its workbook.
            If MyShape.OnAction.IndexOf("!抽出解除") < 0 Then Q1 = False
            ' Position passes when the top-left cell is B3; otherwise top and left are passed to
            ' ValueCheckWithError with targets 36 and 34.5 and 10.
            If MyShape.TopLeftCell.Address(0, 0) = "B3" Then
                'OK
            ElseIf Not ValueCheckWithError(MyShape.Top, 36, 10) Then
                Q1 = False
            ElseIf Not ValueCheckWithError(MyShape.Left, 34.5, 10) Then
                Q1 = False
            End If

            ' Every AutoFilter column on the active sheet must have On False.
            For i = 1 To MyApp.ActiveSheet.AutoFilter.Filters.Count
                If MyApp.ActiveSheet.AutoFilter.Filters(i).On <> False Then Q1 = False
            Next

        End If

    End Function

    Private Function CheckQ427() As Boolean

        ' CheckQ427 checks an XML export: 顧客情報最新.xml must exist in the personal documents folder
        ' and be the active workbook, and row 8 must hold the new customer.
        On Error Resume Next

        Q1 = True

        If FileExist(GetFolderPath(CSIDL_PERSONAL) & "\顧客情報最新.xml") = False Then
            Q1 = False
        Else
            ' IndexOf must be 0, so the workbook name must start with 顧客情報最新. after lower-casing.
            If MyApp.ActiveWorkbook.Name.ToLower().IndexOf("顧客情報最新.") <> 0 Then Q1 = False
        End If

        ' Row 8 must have 10005 in A8, the company name in B8 and nothing in C8:E8.
        If MyApp.ActiveSheet.Range("A8").Value <> "10005" Then Q1 = False
        If MyApp.ActiveSheet.Range("B8").Value <> "ワード機器株式会社" Then Q1 = False
        If MyApp.ActiveSheet.Range("C8").Value <> "" Then Q1 = False
        If MyApp.ActiveSheet.Range("D8").Value <> "" Then Q1 = False
        If MyApp.ActiveSheet.Range("E8").Value <> "" Then Q1 = False


    End Function

    ''' <summary>
    ''' CheckQ428 checks a spinner as the second shape on the active sheet and the month format in
    ''' B20.
    ''' </summary>
    Private Function CheckQ428() As Boolean

        On Error Resume Next

        Q1 = True

        If (MyApp.ActiveSheet.Shapes.Count <> 2) Then
            Q1 = False
        Else

            Dim MyShape As Excel.Shape
            Dim i As Short
            Dim MySavedValue As Double

            ' Shapes(2) is used, so the spinner must be the second of exactly two shapes.
            MyShape = MyApp.ActiveSheet.Shapes(2)

            If (MyShape.Type() <> Microsoft.Office.Core.MsoShapeType.msoFormControl) Then
                Q1 = False
            ElseIf (MyShape.FormControlType <> XlFormControl.xlSpinner) Then
                Q1 = False
            ElseIf Not ValueCheckWithError(MyShape.Top, 271.5, 15) Then
                Q1 = False
            ElseIf Not ValueCheckWithError(MyShape.Left, 177.75, 30) Then
                Q1 = False
            End If

            ' Max must be 12 and the current value 3, with B20 displaying 3月.
            If (MyShape.ControlFormat.Max() <> 12) Then
                Q1 = False
            ElseIf (MyShape.ControlFormat.Value <> 3) Then
                Q1 = False
            ElseIf MyApp.ActiveSheet.Range("B20").Text() <> "3月" Then
                Q1 = False
            Else
                MySavedValue = MyShape.ControlFormat.Value()

                ' B20 is overwritten with 1 to 12 and must display the number followed by 月 each
                ' time, so 7 must show 7月; the loop stops at the first mismatch.
                For i = 1 To 12
                    MyApp.ActiveSheet.Range("B20").Value = i
                    If MyApp.ActiveSheet.Range("B20").Text() <> i.ToString() & "月" Then
                        Q1 = False
                        Exit For
                    End If
                Next

                ' The spinner is reset to the saved value, 3 at this point, after B20 has been
                ' overwritten.
                MyShape.ControlFormat.Value = MySavedValue

            End If
        End If

    End Function

    ''' <summary>
    ''' CheckQ429 checks two corrected answers on アンケート結果 and the totals they produce on アンケート集計.
    ''' </summary>
    Private Function CheckQ429() As Boolean

        On Error Resume Next

        Q1 = True

        Dim MySheet1 As Excel.Worksheet = MyApp.Worksheets("アンケート結果")
        Dim MySheet2 As Excel.Worksheet = MyApp.Worksheets("アンケート集計")

        Dim i As Integer    ' 行番号
        Dim j As Integer    ' 列番号
        Dim MyValue(3, 6) As Integer

        MyValue(0, 0) = 20
        MyValue(0, 1) = 10
        MyValue(0, 2) = 6
        MyValue(0, 3) = 4
        MyValue(0, 4) = 8
        MyValue(0, 5) = 7
        MyValue(0, 6) = 55
        MyValue(1, 0) = 14
        MyValue(1, 1) = 6
        MyValue(1, 2) = 4
        MyValue(1, 3) = 4
        MyValue(1, 4) = 5
        MyValue(1, 5) = 6
        MyValue(1, 6) = 39
        MyValue(2, 0) = 8
        MyValue(2, 1) = 3
        MyValue(2, 2) = 3
        MyValue(2, 3) = 4
        MyValue(2, 4) = 1
        MyValue(2, 5) = 3
        MyValue(2, 6) = 22
        MyValue(3, 0) = 42
        MyValue(3, 1) = 19
        MyValue(3, 2) = 13
        MyValue(3, 3) = 12
        MyValue(3, 4) = 14
        MyValue(3, 5) = 16
        MyValue(3, 6) = 116

        ' C5 and C13 on アンケート結果 must both be 6 before the summary is compared.
        If (MySheet1.Range("C5").Value <> 6) Then
            Q1 = False
        ElseIf (MySheet1.Range("C13").Value <> 6) Then
            Q1 = False
        Else

            ' B6:H9 is compared with MyValue(i - 6, j - 2), so D7 must be 4; Exit For leaves only
            ' the column loop.
            For i = 6 To 9
                For j = 2 To 8
                    If (MySheet2.Cells(i, j).Value <> MyValue(i - 6, j - 2)) Then
                        Q1 = False
                        Exit For
                    End If
                Next
            Next
        End If


    End Function

    ''' <summary>
    ''' CheckQ430 checks that the workbook has exactly 2 sheets and that Sheet1 lists two records,
    ''' IDs 25 and 26, both with 駅名 大崎, and has nothing in A4 after them.
    ''' </summary>
    Private Function CheckQ430() As Boolean

        On Error Resume Next

        Q1 = True

        If MyApp.Worksheets.Count <> 2 Then
            Q1 = False
        Else
            Dim MySheet As Excel.Worksheet
            MySheet = MyApp.Worksheets("Sheet1")
            If MySheet.Range("A1").Value() <> "ID" Then Q1 = False
            If MySheet.Range("A2").Value() <> 25 Then Q1 = False
            If MySheet.Range("A3").Value() <> 26 Then Q1 = False
            If MySheet.Range("C1").Value() <> "駅名" Then Q1 = False
            If MySheet.Range("C2").Value() <> "大崎" Then Q1 = False
            If MySheet.Range("C3").Value() <> "大崎" Then Q1 = False
            If MySheet.Range("A4").Value() <> "" Then Q1 = False
        End If

    End Function


End Module 'Answer4
