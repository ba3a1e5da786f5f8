' Grades thirty Excel tasks by inspecting the workbook open in the Excel application held in
' MyApp. CheckQ2 takes a zero-based question index, adds one and hands off to the matching private
' CheckQ2nn function. Each check runs under On Error Resume Next and sets Q1 to True first. It
' then sets Q1 to False for every property, cell, formula or file test that does not match, so
' several mismatches leave the same False as one. Checks read workbook and application settings,
' cell values and formulas, chart, pivot, validation and sparkline objects, and files under the
' user's Documents and AppData folders. Two of them run workbook macros with Excel hidden and
' afterwards reset the zoom, visibility or test cell they touched.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Office = Microsoft.Office.Core

Module Answer2

    ''' <summary>
    ''' QuestionIndex arrives zero-based and is incremented before the Select Case, so 0 runs
    ''' CheckQ201 and 29 runs CheckQ230. An index outside 0 to 29 matches no Case, and the function
    ''' ends with the Boolean default, False.
    ''' </summary>
    Public Function CheckQ2(ByVal QuestionIndex As Short) As Boolean

        On Error Resume Next

        QuestionIndex += 1
        Select Case QuestionIndex
            Case 1
                Return CheckQ201()
            Case 2
                Return CheckQ202()
            Case 3
                Return CheckQ203()
            Case 4
                Return CheckQ204()
            Case 5
                Return CheckQ205()
            Case 6
                Return CheckQ206()
            Case 7
                Return CheckQ207()
            Case 8
                Return CheckQ208()
            Case 9
                Return CheckQ209()
            Case 10
                Return CheckQ210()
            Case 11
                Return CheckQ211()
            Case 12
                Return CheckQ212()
            Case 13
                Return CheckQ213()
            Case 14
                Return CheckQ214()
            Case 15
                Return CheckQ215()
            Case 16
                Return CheckQ216()
            Case 17
                Return CheckQ217()
            Case 18
                Return CheckQ218()
            Case 19
                Return CheckQ219()
            Case 20
                Return CheckQ220()
            Case 21
                Return CheckQ221()
            Case 22
                Return CheckQ222()
            Case 23
                Return CheckQ223()
            Case 24
                Return CheckQ224()
            Case 25
                Return CheckQ225()
            Case 26
                Return CheckQ226()
            Case 27
                Return CheckQ227()
            Case 28
                Return CheckQ228()
            Case 29
                Return CheckQ229()
            Case 30
                Return CheckQ230()

        End Select

    End Function

    ''' <summary>
    ''' Everything else is checked only when the first worksheet's name is exactly 9月佐藤花子. The rest
    ''' looks for a Quick Access Toolbar customization stored inside the saved workbook file.
    ''' </summary>
    Private Function CheckQ201() As Boolean

        On Error Resume Next

        Q1 = True

        If MyApp.Worksheets(1).Name <> "9月佐藤花子" Then
            Q1 = False

        Else
            ' Saving first means the file on disk, which is expanded next, carries the current
            ' state of the workbook, including any toolbar change just made.
            MyApp.Workbooks(QuestionFileName).Save()

            DecompressFile(GetFolderPath(CSIDL_PERSONAL) & "\" & QuestionFileName, GetFolderPath(CSIDL_PERSONAL) & "\mostemp")
            Dim section As String
            section = ReadTextFile(GetFolderPath(CSIDL_PERSONAL) & "\mostemp\userCustomization\CustomUI.xml")
            Dim start1 As String
            Dim target1 As String
            Dim end1 As String
            Dim endtarget As String
            Dim target2 As String
            ' start1 marks the opening of the document-level toolbar controls. target1 is the
            ' start of a button whose idQ begins with doc:シート名. end1 is that button's label, image
            ' and action attributes immediately followed by the closing documentControls tag.
            ' endtarget closes the whole toolbar block.
            start1 = "<mso:ribbon><mso:qat><mso:documentControls>"
            target1 = "<mso:button idQ=""doc:シート名"
            end1 = "label=""シート名"" imageMso=""ListMacros"" onAction=""シート名""/></mso:documentControls>"
            endtarget = "</mso:documentControls></mso:qat></mso:ribbon>"
            target2 = "<mso:button "


            ' Each later search starts at the position where the previous marker was found, so the
            ' four markers must occur in this order in the XML.
            Dim startPos As Integer = section.IndexOf(start1)

            Dim targetPos1 As Integer = section.IndexOf(target1, startPos)
            Dim endPos1 As Integer = section.IndexOf(end1, targetPos1)
            Dim targetEndPos As Integer = section.IndexOf(endtarget, endPos1)

            ' A missing marker fails the check. The four positions are tested together because
            ' each search depends on the position found before it.
            If startPos < 0 _
                Or targetPos1 < 0 _
                Or endPos1 < 0 _
                Or targetEndPos < 0 Then

                Q1 = False

            Else
                ' start1 is 43 characters long. With startPos 0 the button must begin by offset
                ' 63, which leaves at most 20 characters between the opening documentControls tag
                ' and the button.
                If targetPos1 - startPos > 63 Then
                    Q1 = False

                End If

                ' Searching from five characters past the matched button skips its own <mso:button
                ' tag, so any further button later in the XML fails the check. Together with end1,
                ' this requires the sheet-name button to be the last document control.
                If section.IndexOf(target2, targetPos1 + 5) > 0 Then
                    Q1 = False

                End If

            End If
            ' The expanded folder is removed recursively whether or not the XML matched. It exists
            ' only on this branch, because the expansion happens only after the sheet name
            ' matched.
            System.IO.Directory.Delete(GetFolderPath(CSIDL_PERSONAL) & "\mostemp", True)
        End If

    End Function

    ''' <summary>
    ''' Compares A1:D9 of sheet 集計 cell by cell with data1, where sheet row r and column c map to
    ''' data1(r - 1, c - 1). The comparison uses each value's ToString, so numbers are held as text.
    ''' </summary>
    Private Function CheckQ202() As Boolean

        On Error Resume Next

        Q1 = True

        Dim data1(8, 4) As String

        ' Empty strings mark cells that must stay blank, such as the corner A1 and all of row 9.
        ' For example, B2 must give 600 and D8 160.
        data1(0, 0) = ""
        data1(0, 1) = "4月"
        data1(0, 2) = "5月"
        data1(0, 3) = "6月"
        data1(0, 4) = ""
        data1(1, 0) = "世界のビール"
        data1(1, 1) = "600"
        data1(1, 2) = "810"
        data1(1, 3) = "920"
        data1(1, 4) = ""
        data1(2, 0) = "世界の厳選ワイン"
        data1(2, 1) = "170"
        data1(2, 2) = "240"
        data1(2, 3) = "370"
        data1(2, 4) = ""
        data1(3, 0) = "世界のウイスキー"
        data1(3, 1) = "130"
        data1(3, 2) = "200"
        data1(3, 3) = "170"
        data1(3, 4) = ""
        data1(4, 0) = "世界の銘酒"
        data1(4, 1) = "110"
        data1(4, 2) = "90"
        data1(4, 3) = "100"
        data1(4, 4) = ""
        data1(5, 0) = "厳選日本酒"
        data1(5, 1) = "460"
        data1(5, 2) = "610"
        data1(5, 3) = "770"
        data1(5, 4) = ""
        data1(6, 0) = "幻の焼酎"
        data1(6, 1) = "430"
        data1(6, 2) = "600"
        data1(6, 3) = "680"
        data1(6, 4) = ""
        data1(7, 0) = "アジアのお酒"
        data1(7, 1) = "160"
        data1(7, 2) = "150"
        data1(7, 3) = "160"
        data1(7, 4) = ""
        data1(8, 0) = ""
        data1(8, 1) = ""
        data1(8, 2) = ""
        data1(8, 3) = ""
        data1(8, 4) = ""

        '指定シートの取得'
        Dim CurrentSheet As Excel.Worksheet = MyApp.Worksheets("集計")
        If CurrentSheet Is Nothing Then
            Q1 = False

        Else
            'セルA1～D9のチェック'
            Dim CurrentRow, CurrentCol As Integer
            For CurrentRow = 1 To 9
                For CurrentCol = 1 To 4

                    ' A blank cell has no value, so that branch requires the expected entry to be
                    ' empty. Otherwise the value's text must equal the expected string exactly, so
                    ' the number 600 passes because its ToString is 600.
                    If CurrentSheet.Cells(CurrentRow, CurrentCol).Value.ToString Is Nothing Then
                        If data1(CurrentRow - 1, CurrentCol - 1) <> "" Then
                            Q1 = False

                        End If
                    ElseIf CurrentSheet.Cells(CurrentRow, CurrentCol).Value.ToString <> _
                        data1(CurrentRow - 1, CurrentCol - 1) Then

                        Q1 = False

                    End If

                Next

            Next

        End If

        ' OutputCommandBars is called after the grid comparison on every path through the
        ' function.
        OutputCommandBars()

    End Function

    ''' <summary>
    ''' Examines the first embedded chart on the first worksheet. It must hold exactly four series,
    ''' all with chart type 92 on axis group 1, and the fourth series must be built from specific
    ''' ranges of sheet 売上.
    ''' </summary>
    Private Function CheckQ203() As Boolean

        On Error Resume Next

        Q1 = True
        Dim CurrentChart As Excel.Chart

        CurrentChart = MyApp.Worksheets(1).ChartObjects(1).Chart

        'グラフ内に系列が4つあるかどうか'
        If CurrentChart.SeriesCollection().Count <> 4 Then
            Q1 = False

        Else

            If CurrentChart.SeriesCollection(4).ChartType <> 92 Then
                Q1 = False

            End If

            If CurrentChart.SeriesCollection(4).AxisGroup <> 1 Then
                Q1 = False

            End If

            ' A series formula has the form =SERIES(name, categories, values, plot order). These
            ' three substring tests therefore require the name from 売上!$A$7, categories from
            ' $B$3:$G$3, and a values range ending at $G$7 followed by plot order 4.
            If CurrentChart.SeriesCollection(4).Formula.IndexOf("売上!$A$7") < 0 Then
                Q1 = False

            End If

            If CurrentChart.SeriesCollection(4).Formula.IndexOf("$B$3:$G$3") < 0 Then
                Q1 = False

            End If

            If CurrentChart.SeriesCollection(4).Formula.IndexOf("$G$7,4") < 0 Then
                Q1 = False

            End If

            Dim SeriesIndex As Short

            ' Series 1 to 3 get the same type and axis-group tests as series 4, so a different
            ' chart type or axis on any series fails.
            For SeriesIndex = 1 To 3
                If CurrentChart.SeriesCollection(SeriesIndex).ChartType <> 92 Then
                    Q1 = False

                End If

                If CurrentChart.SeriesCollection(SeriesIndex).AxisGroup <> 1 Then
                    Q1 = False

                End If

            Next

        End If

    End Function

    ''' <summary>
    ''' Checks F4:F8 of sheet タイム. Each cell must contain a TIME formula and display the expected
    ''' time, while F9 and G4 must stay empty.
    ''' </summary>
    Private Function CheckQ204() As Boolean

        On Error Resume Next

        Q1 = True

        '時刻の値を定義する' 
        Dim data1(4) As String
        ' Index i - 4 links sheet row to entry: F4 must show 1:50:10 and F8 2:05:20. The
        ' comparison uses the cell's displayed Text, so the number format must produce hours
        ' without a leading zero followed by two-digit minutes and seconds.
        data1(0) = "1:50:10"
        data1(1) = "1:52:15"
        data1(2) = "1:55:10"
        data1(3) = "2:01:05"
        data1(4) = "2:05:20"

        'シートを定義する'
        Dim CurrentSheet As Excel.Worksheet = MyApp.Worksheets("タイム")

        '値入力の確認'
        If CurrentSheet.Cells(8, 6).Value Is Nothing Then
            Q1 = False

        Else
            Dim i As Integer
            For i = 4 To 8
                '数式は時刻関数となっているか'
                If CurrentSheet.Cells(i, 6).Formula.ToUpper.IndexOf("=TIME(") < 0 Then
                    Q1 = False

                    '時刻の表示形式はh:mm:ss'
                End If
                If CurrentSheet.Cells(i, 6).Text.ToString <> data1(i - 4) Then
                    Q1 = False

                End If
            Next

            '合計行と平均列に値がはいっているか'
            If CurrentSheet.Cells(9, 6).Value Is Nothing = False Then
                Q1 = False
            End If

            If CurrentSheet.Cells(4, 7).Value Is Nothing = False Then
                Q1 = False

            End If

        End If

    End Function

    ''' <summary>
    ''' Requires the first chart sheet to sit third in the tab order under the name 集計グラフ. The
    ''' workbook structure must be protected without window protection, and the two worksheets must
    ''' be 売上一覧 first and 売上集計 second.
    ''' </summary>
    Private Function CheckQ205() As Boolean

        On Error Resume Next

        Q1 = True

        'グラフシートの位置と名前のチェック'
        If MyApp.Charts(1).Index <> 3 Then
            Q1 = False

        ElseIf MyApp.Charts(1).Name <> "集計グラフ" Then
            Q1 = False

            'シート構成のチェック'
        Else

            If MyApp.ActiveWorkbook.ProtectStructure <> True Then
                Q1 = False

            End If

            If MyApp.ActiveWorkbook.ProtectWindows Then
                Q1 = False

            End If

            If MyApp.Worksheets.Count <> 2 Then
                Q1 = False

            ElseIf MyApp.Worksheets(2).Name <> "売上集計" Then
                Q1 = False

            ElseIf MyApp.Worksheets(1).Name <> "売上一覧" Then
                Q1 = False
            End If

        End If

        ' This step is reached only when every other test passed. An unprotect with an empty
        ' password is tried under a GoTo handler that replaces Resume Next. If the call succeeds,
        ' the function exits with Q1 False and the workbook is left unprotected. If it raises an
        ' error, the handler sets Q1 back to True, so this step passes only when the protection
        ' cannot be removed that way.
        If Q1 = True Then
            On Error GoTo CrackError
            Q1 = False
            MyApp.ActiveWorkbook.Unprotect("")
            Exit Function

CrackError:
            Q1 = True

        End If

    End Function

    ''' <summary>
    ''' Reads the data-validation settings of A4:A22 on the first worksheet. They must be a list
    ''' drawn from $H$4:$H$12 with warning-style alerts, the given error title and message, and both
    ''' the input message and the error alert switched on.
    ''' </summary>
    Private Function CheckQ206() As Boolean

        On Error Resume Next

        Q1 = True

        'データ規則の設定されているセル範囲'
        Dim CurrentRange As Excel.Range

        CurrentRange = MyApp.Worksheets(1).Range("A4:A22")

        'データの入力規則のチェック'

        'リストかどうか'
        If CurrentRange.Validation.Type <> XlDVType.xlValidateList Then
            Q1 = False

        End If

        'スタイル'
        If CurrentRange.Validation.AlertStyle <> XlDVAlertStyle.xlValidAlertWarning Then
            Q1 = False

        End If

        '演算子'
        If CurrentRange.Validation.Operator <> XlFormatConditionOperator.xlBetween Then
            Q1 = False

        End If

        'ソース'
        If CurrentRange.Validation.Formula1 <> "=$H$4:$H$12" Then
            Q1 = False

        End If

        'タイトル'
        If CurrentRange.Validation.ErrorTitle <> "エラー" Then
            Q1 = False

        End If

        'エラーメッセージ'
        If CurrentRange.Validation.ErrorMessage <> "リストから選択してください。" Then
            Q1 = False

        End If

        '入力時メッセージ'
        If CurrentRange.Validation.ShowInput = False Then
            Q1 = False

        End If
        'エラーメッセージ'
        If CurrentRange.Validation.ShowError = False Then
            Q1 = False

        End If

    End Function

    ''' <summary>
    ''' Checks the charge column D4:D13 of sheet 料金表. Each cell must hold a formula containing a
    ''' parenthesis and a multiplication, and its value must match fee within 0.01.
    ''' </summary>
    Private Function CheckQ207() As Boolean

        On Error Resume Next

        Q1 = True

        'データ定義'
        Dim fee(9) As Double

        ' fee(i - 4) is the expected amount for row i, so D4 must come to 6600 and D13 to 9200.
        fee(0) = 6600
        fee(1) = 3700
        fee(2) = 6000
        fee(3) = 5400
        fee(4) = 7300
        fee(5) = 9600
        fee(6) = 7700
        fee(7) = 12000
        fee(8) = 5800
        fee(9) = 9200


        'シートを定義する'
        Dim CurrentSheet As Excel.Worksheet = MyApp.Worksheets("料金表")


        '値入力の確認'
        If CurrentSheet.Range("D4").Value Is Nothing Then
            Q1 = False

        Else
            Dim i As Integer
            For i = 4 To 13
                '数式は乗算記号となっているか'
                If CurrentSheet.Cells(i, 4).Formula.ToUpper.IndexOf("=") <> 0 Then
                    Q1 = False

                End If

                If CurrentSheet.Cells(i, 4).Formula.IndexOf("(") < 0 Then
                    Q1 = False

                End If

                If CurrentSheet.Cells(i, 4).Formula.IndexOf("*") < 0 Then
                    Q1 = False

                End If

                ' ValueCheckWithError receives the cell value, the expected fee and 0.01, and must
                ' return True for each row.
                If ValueCheckWithError(CurrentSheet.Cells(i, 4).Value, fee(i - 4), 0.01) <> True Then
                    Q1 = False

                End If
            Next
            '合計行と平均列に値がはいっているか'
            If CurrentSheet.Cells(14, 4).Value Is Nothing = False Then
                Q1 = False
            End If

            If CurrentSheet.Cells(4, 5).Value Is Nothing = False Then
                Q1 = False
            End If

            ' D5 and D7 must keep interior colour 16777215. A different fill on either cell fails.
            If CurrentSheet.Cells(5, 4).Interior.Color <> 16777215 Then
                Q1 = False
            End If
            If CurrentSheet.Cells(7, 4).Interior.Color <> 16777215 Then
                Q1 = False
            End If

        End If

    End Function

    ''' <summary>
    ''' Looks for 商品一覧XML.xml in the user's Documents folder and scans its text for seventeen
    ''' fragments in a fixed order. The fragments are the XML declaration, the root and record
    ''' elements, the first record's fields, and then the remaining product names.
    ''' </summary>
    Private Function CheckQ208() As Boolean

        On Error Resume Next

        Q1 = True
        Dim cPath As String
        cPath = GetFolderPath(CSIDL_PERSONAL) & "\商品一覧XML.xml"

        If FileExist(cPath) <> True Then

            Q1 = False
        Else
            Dim FileContent As String
            FileContent = ReadTextFile(cPath)

            '文字列の定義'
            Dim target1(16) As String

            target1(0) = "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>"
            target1(1) = "<dataroot>"
            target1(2) = "<商品一覧>"
            target1(3) = "<商品番号>101</商品番号>"
            target1(4) = "<区分>コーヒー</区分>"
            target1(5) = "<商品名>レギュラーコーヒーセット</商品名>"
            target1(6) = "<価格>3500</価格>"
            target1(7) = "<商品名>有機栽培コーヒーセット</商品名>"
            target1(8) = "<商品名>高級コーヒーセット</商品名>"
            target1(9) = "<商品名>特選プレミアムセット</商品名>"
            target1(10) = "<商品名>アイスコーヒーセット</商品名>"
            target1(11) = "<商品名>水出しコーヒーセット</商品名>"
            target1(12) = "<商品名>ドリップバック10個セット</商品名>"
            target1(13) = "<商品名>コーヒーゼリー＆クッキーセット</商品名>"
            target1(14) = "<商品名>コーヒーゼリー＆チョコレートセット</商品名>"
            target1(15) = "<商品名>コーヒープリン＆クッキーセット</商品名>"
            target1(16) = "<商品名>コーヒープリン＆チョコレートセット</商品名>"

            Dim start1 As Integer
            start1 = 0

            Dim i As Integer
            For i = 0 To 16
                ' Each search begins at the position where the previous fragment was found, so the
                ' fragments must occur in array order. For example, target1(3) is only looked for
                ' at or after the first <商品一覧> match.
                start1 = FileContent.IndexOf(target1(i), start1)

                ' A miss sets Q1 to False, but the loop still continues through the remaining
                ' fragments.
                If start1 < 0 Then
                    Q1 = False

                End If

            Next
        End If

    End Function

    ''' <summary>
    ''' Validates the pivot table on Sheet1. There must be exactly one, with 地区 as a column field
    ''' and 担当部署 as a row field. Its 8-row by 11-column body must match data1 wherever on the sheet
    ''' it starts.
    ''' </summary>
    Private Function CheckQ209() As Boolean

        On Error Resume Next

        Q1 = True

        Dim data1(7, 10) As String

        ' data1 is laid out as the sheet shows it. Row 0 holds the 最大値 caption and the
        ' column-label caption, and row 1 the region headers ending in the total column. Rows 2 to
        ' 6 are the five departments and row 7 the totals. Empty strings are regions with no entry
        ' for that department.
        data1(0, 0) = "最大値 / 売上高"
        data1(1, 0) = "行ラベル"
        data1(0, 1) = "列ラベル"
        data1(1, 1) = "関西"
        data1(1, 2) = "関東"
        data1(1, 3) = "九州"
        data1(1, 4) = "甲信越"
        data1(1, 5) = "四国"
        data1(1, 6) = "中国"
        data1(1, 7) = "中部"
        data1(1, 8) = "東北"
        data1(1, 9) = "北海道"
        data1(1, 10) = "総計"
        data1(2, 0) = "第1営業部"
        data1(2, 1) = "4913"
        data1(2, 2) = "4298"
        data1(2, 3) = "926"
        data1(2, 4) = "3713"
        data1(2, 5) = ""
        data1(2, 6) = ""
        data1(2, 7) = "4329"
        data1(2, 8) = "3145"
        data1(2, 9) = "4892"
        data1(2, 10) = "4913"
        data1(3, 0) = "第2営業部"
        data1(3, 1) = "6772"
        data1(3, 2) = "6892"
        data1(3, 3) = ""
        data1(3, 4) = "3876"
        data1(3, 5) = "3872"
        data1(3, 6) = "6549"
        data1(3, 7) = "5892"
        data1(3, 8) = ""
        data1(3, 9) = ""
        data1(3, 10) = "6892"
        data1(4, 0) = "第3営業部"
        data1(4, 1) = "4782"
        data1(4, 2) = "4720"
        data1(4, 3) = ""
        data1(4, 4) = "1276"
        data1(4, 5) = "9043"
        data1(4, 6) = "5382"
        data1(4, 7) = ""
        data1(4, 8) = ""
        data1(4, 9) = ""
        data1(4, 10) = "9043"
        data1(5, 0) = "第4営業部"
        data1(5, 1) = ""
        data1(5, 2) = "7839"
        data1(5, 3) = ""
        data1(5, 4) = "9652"
        data1(5, 5) = ""
        data1(5, 6) = ""
        data1(5, 7) = ""
        data1(5, 8) = "5107"
        data1(5, 9) = "1365"
        data1(5, 10) = "9652"
        data1(6, 0) = "第5営業部"
        data1(6, 1) = ""
        data1(6, 2) = "1375"
        data1(6, 3) = "6529"
        data1(6, 4) = "5820"
        data1(6, 5) = "2531"
        data1(6, 6) = ""
        data1(6, 7) = ""
        data1(6, 8) = "7784"
        data1(6, 9) = ""
        data1(6, 10) = "7784"
        data1(7, 0) = "総計"
        data1(7, 1) = "6772"
        data1(7, 2) = "7839"
        data1(7, 3) = "6529"
        data1(7, 4) = "9652"
        data1(7, 5) = "9043"
        data1(7, 6) = "6549"
        data1(7, 7) = "5892"
        data1(7, 8) = "7784"
        data1(7, 9) = "4892"
        data1(7, 10) = "9652"

        '指定のシート'
        Dim CurrentSheet As Excel.Worksheet = MyApp.Worksheets("Sheet1")

        'ピボットテーブルの存在確認'
        If CurrentSheet.PivotTables().Count <> 1 Then
            Q1 = False
        Else
            'ピボットテーブルの設定確認'
            '地区'
            If CurrentSheet.PivotTables(1).PivotFields("地区").Orientation <> XlPivotFieldOrientation.xlColumnField Then
                Q1 = False
                '部門'
            ElseIf CurrentSheet.PivotTables(1).PivotFields("担当部署").Orientation <> XlPivotFieldOrientation.xlRowField Then
                Q1 = False

                '開始位置の確認'
            Else
                Dim sRow, sCol As Integer

                ' The outer loop walks columns and the inner loop rows of A1:J10, stopping at the
                ' first cell whose value contains 最大値. When the inner loop exits early, sRow is
                ' still 10 or less, which also ends the outer loop. When it runs out, sRow becomes
                ' 11 and the next column is tried.
                For sCol = 1 To 10
                    For sRow = 1 To 10
                        If CurrentSheet.Cells(sRow, sCol).Value Is Nothing Then

                        ElseIf CurrentSheet.Cells(sRow, sCol).Value.IndexOf("最大値") >= 0 Then
                            Exit For

                        End If
                    Next
                    If sRow <= 10 Then
                        Exit For

                    End If
                Next

                'ピボットテーブルのデータ範囲'
                'x:横方向　y:縦方向'
                Dim x, y As Integer

                ' Example: if the caption is found in A3, then sRow = 3 and sCol = 1, so A3:K10 is
                ' compared with data1(0 to 7, 0 to 10).
                For y = sRow To sRow + 7
                    For x = sCol To sCol + 10

                        ' An expected empty string requires the cell to have no value at all. Any
                        ' other entry must equal the cell value's ToString, so a maximum such as
                        ' 4913 must be that exact number.
                        If data1(y - sRow, x - sCol) = "" Then
                            If CurrentSheet.Cells(y, x).Value Is Nothing = False Then
                                Q1 = False

                            End If

                        ElseIf CurrentSheet.Cells(y, x).Value.ToString <> data1(y - sRow, x - sCol) Then
                            Q1 = False

                        End If

                    Next

                Next

            End If

        End If

    End Function

    ''' <summary>
    ''' Checks a data table on the active sheet. The results in C10:C17 must be TABLE formulas close
    ''' to the expected values, C9 must refer to C4, and C18 must have no formula.
    ''' </summary>
    Private Function CheckQ210() As Boolean

        On Error Resume Next

        Q1 = True

        'データテーブルの結果を定義する' 
        Dim data1(7) As Double
        ' Row r maps to data1(r - 10), so C10 must be within 0.05 of 46.3 and C17 within 0.05 of
        ' 71.3.
        data1(0) = 46.3
        data1(1) = 49.5
        data1(2) = 52.9
        data1(3) = 56.3
        data1(4) = 59.9
        data1(5) = 63.6
        data1(6) = 67.4
        data1(7) = 71.3


        'row変数を定義する'
        Dim row As Short

        '繰り返し文でRowを処理し、セルC10～C17までを順に確認する'
        For row = 10 To 17
            'データテーブルの値と数式は正しいか' 
            If ValueCheckWithError(MyApp.ActiveSheet.Cells(row, 3).Value, data1(row - 10), 0.05) <> True Then

                Q1 = False

            End If

            ' The upper-cased formula only needs TABLE( somewhere in it, not at a fixed position.
            If MyApp.ActiveSheet.Cells(row, 3).Formula.ToUpper.IndexOf("TABLE(") < 0 Then

                Q1 = False

            End If

        Next

        '表の定義セルC9のチェック'
        If MyApp.ActiveSheet.Range("C9").Formula.ToUpper.IndexOf("=C4") < 0 Then

            Q1 = False

        End If

        '表の定義セルC18のチェック'
        If MyApp.ActiveSheet.Range("C18").Formula <> "" Then

            Q1 = False

        End If

    End Function

    ''' <summary>
    ''' Checks sheet コード改定. C4 must display B0001 from a SUBSTITUTE formula over A4 that contains
    ''' the quoted literals "A" and "B". C5:C9 must hold no formula, and A5:A9 must show their
    ''' expected codes.
    ''' </summary>
    Private Function CheckQ211() As Boolean

        On Error Resume Next

        Q1 = True

        Dim CurrentSheet As Excel.Worksheet = MyApp.Worksheets("コード改定")
        Dim NewCode As String
        ' Both the formula and the displayed text of C4 are read up front. The formula is examined
        ' only once the display equals B0001.
        NewCode = CurrentSheet.Range("C4").Formula.ToString
        Dim Check1 As String
        Check1 = CurrentSheet.Range("C4").Text

        'C4の値と数式のチェック'
        If Check1 <> "B0001" Then
            Q1 = False

        Else
            NewCode = NewCode.ToUpper

            'C4の数式は、置換(=substitute)関数を行っているか'
            If NewCode.IndexOf("=SUBSTITUTE") <> 0 Then
                Q1 = False

            ElseIf NewCode.IndexOf("A4,") < 0 Then
                Q1 = False

            ElseIf NewCode.IndexOf("""A""") < 0 Then
                Q1 = False

            ElseIf NewCode.IndexOf("""B""") < 0 Then
                Q1 = False

            End If

            Dim i As Short
            'セルC5～C9に数式が入力されていないか。'
            For i = 5 To 9

                If CurrentSheet.Range("C" & i.ToString).Formula <> "" Then
                    Q1 = False

                End If

                'セルA5～セルA9の値を調べる'
                If CurrentSheet.Range("A" & i.ToString).Text <> "A000" & (i - 3).ToString Then
                    Q1 = False

                End If

            Next

        End If

    End Function

    ''' <summary>
    ''' Tests the workbook's Auto_Open macro by setting the active window's zoom to 95 and requiring
    ''' it to be 100 after the macro runs.
    ''' </summary>
    Private Function CheckQ212() As Boolean

        On Error Resume Next

        Q1 = True

        Dim currentZoom As Double
        ' The original zoom is kept so it can be put back after the test, whatever the macro did.
        currentZoom = MyApp.ActiveWindow.Zoom

        'セルの拡大率の確認と設定'
        MyApp.ActiveWorkbook.Save()
        ' Excel is hidden while the macro runs and shown again at the end. Under Resume Next, an
        ' error in between does not stop the restore lines from executing.
        MyApp.Visible = False

        ' Forcing 95 first means a window already at 100 cannot pass unless the macro itself
        ' changes the zoom.
        MyApp.ActiveWindow.Zoom = 95

        MyApp.Run("Auto_Open")

        If MyApp.ActiveWindow.Zoom <> 100 Then
            Q1 = False

        End If

        MyApp.ActiveWindow.Zoom = currentZoom
        MyApp.Visible = True

    End Function

    Private Function CheckQ213() As Boolean

        On Error Resume Next

        Q1 = True

        Dim ChartFilePath As String
        ' The template must have been saved under this exact file name in the charts folder below
        ' GetFolderPath(CSIDL_APPDATA).
        ChartFilePath = GetFolderPath(CSIDL_APPDATA) & "\Microsoft\Templates\charts\新規受注件数.crtx"

        '指定パスにテンプレートファイルが格納されているかの確認'
        If FileExist(ChartFilePath) <> True Then

            ' The chart itself is examined only when the template file exists at that path.
            Q1 = False
        Else
            Dim currentChart As Excel.Chart
            Dim currentSheet As Excel.Worksheet = MyApp.Worksheets("新規受注")

            ' The chart is taken from the first shape on sheet 新規受注. It must have chart style 42
            ' and the combination chart type, and the fore and back colours of both the chart area
            ' and the plot area must equal the listed values.
            currentChart = currentSheet.Shapes.Item(1).Chart

            'スタイル、データ指定確認'
            If currentChart.ChartStyle <> 42 Then
                Q1 = False
            End If

            If currentChart.ChartArea.Format.Fill.ForeColor.RGB <> 0 Then
                Q1 = False
            End If

            If currentChart.PlotArea.Format.Fill.ForeColor.RGB <> 4144959 Then
                Q1 = False
            End If

            If currentChart.ChartType <> Excel.XlChartType.xlCombination Then
                Q1 = False
            End If

            If currentChart.ChartArea.Format.Fill.BackColor.RGB <> 16777215 Then
                Q1 = False
            End If

            If currentChart.PlotArea.Format.Fill.BackColor.RGB <> 16777215 Then
                Q1 = False
            End If

        End If

    End Function

    ''' <summary>
    ''' The Saved test runs only when the workbook is marked as final, so an unmarked workbook fails
    ''' at the first test whether or not it has unsaved changes.
    ''' </summary>
    Private Function CheckQ214() As Boolean

        On Error Resume Next

        Q1 = True

        '最終版の設定'
        If MyApp.ActiveWorkbook.Final <> True Then
            Q1 = False
        ElseIf MyApp.ActiveWorkbook.Saved <> True Then
            Q1 = False
        End If

    End Function

    ''' <summary>
    ''' Expects exactly two worksheets and one chart sheet, with 総計 labels at H5 and A9 of sheet
    ''' アンケート集計. The text of B2 must contain すべて.
    ''' </summary>
    Private Function CheckQ215() As Boolean

        On Error Resume Next

        Q1 = True

        '数はあっているか'
        If MyApp.Worksheets.Count <> 2 Then
            Q1 = False
        ElseIf MyApp.Charts().Count <> 1 Then
            Q1 = False

        Else
            Dim currentChart As Excel.Chart
            Dim currentSheet As Excel.Worksheet = MyApp.Worksheets("アンケート集計")

            currentChart = MyApp.Charts(1)

            ' An embedded chart on アンケート集計 fails even when the chart sheet exists, so the chart
            ' must exist only as its own sheet.
            If currentSheet.ChartObjects().Count <> 0 Then
                Q1 = False
            End If
            If currentSheet.Range("B2").Text.indexOf("すべて") < 0 Then
                Q1 = False
            End If

            If currentSheet.Range("H5").Text <> "総計" Then
                Q1 = False
            End If

            If currentSheet.Range("A9").Text <> "総計" Then
                Q1 = False
            End If

        End If

    End Function

    ''' <summary>
    ''' NavigateArrow(True, n) follows the n-th precedent arrow and NavigateArrow(False, n) the n-th
    ''' dependent arrow. Address(0, 0) gives the landing cell without dollar signs. E8's precedent
    ''' arrows must land on D8 and E8, its first dependent arrow on E8, and D8's precedent arrows on
    ''' C18 and C8. The ElseIf chain stops at the first mismatch.
    ''' </summary>
    Private Function CheckQ216() As Boolean

        On Error Resume Next

        Q1 = True

        'E8、D8のトレース矢印の確認'
        If MyApp.ActiveSheet.Range("E8").NavigateArrow(True, 1).Address(0, 0) <> "D8" Then
            Q1 = False

        ElseIf MyApp.ActiveSheet.Range("E8").NavigateArrow(True, 2).Address(0, 0) <> "E8" Then
            Q1 = False

        ElseIf MyApp.ActiveSheet.Range("E8").NavigateArrow(False, 1).Address(0, 0) <> "E8" Then
            Q1 = False

        ElseIf MyApp.ActiveSheet.Range("D8").NavigateArrow(True, 1).Address(0, 0) <> "C18" Then
            Q1 = False

        ElseIf MyApp.ActiveSheet.Range("D8").NavigateArrow(True, 2).Address(0, 0) <> "C8" Then
            Q1 = False

        End If

    End Function

    ''' <summary>
    ''' N3 on 教室状況 must evaluate to 8595000 from a formula that starts with =SUMIF( and contains a
    ''' quoted criterion beginning *入門.
    ''' </summary>
    Private Function CheckQ217() As Boolean

        On Error Resume Next

        Q1 = True

        Dim cValue As String
        Dim rValue As Integer
        cValue = MyApp.Worksheets("教室状況").Range("N3").Formula.ToString
        ' rValue is an Integer, so the cell value is converted on assignment and a fractional
        ' result would be rounded. 8595000 fits well within the Integer range.
        rValue = MyApp.Worksheets("教室状況").Range("N3").value

        '入力されているか'
        If rValue <> 8595000 Then
            Q1 = False
        Else
            cValue = cValue.ToUpper

            'Sumif関数を使用し指定の条件を満たす金額を表示しているか'
            '=SUMIF(条件範囲,条件,合計範囲)'
            If cValue.IndexOf("=SUMIF(") <> 0 Then
                Q1 = False

            ElseIf cValue.IndexOf("""*入門") < 0 Then
                Q1 = False

            End If

        End If

    End Function

    ''' <summary>
    ''' Checks change tracking. There must be two worksheets, the first three rows of 履歴 are
    ''' compared with data1, and Workbooks(1) must both highlight changes on screen and keep a
    ''' change history.
    ''' </summary>
    Private Function CheckQ218() As Boolean

        On Error Resume Next

        Q1 = True

        'シート、テーブルの操作'
        Dim data1(2, 8) As String
        Dim i As Integer
        Dim j As Integer
        Dim count1 As Integer


        ' Row 0 is the history header, and rows 1 and 2 are the two expected history entries.
        ' A1:I3 of 履歴 maps to data1(row - 1, column - 1).
        data1(0, 0) = "処理番号"
        data1(0, 1) = "日付"
        data1(0, 2) = "時刻"
        data1(0, 3) = "編集者"
        data1(0, 4) = "変更の種類"
        data1(0, 5) = "シート"
        data1(0, 6) = "範囲"
        data1(0, 7) = "変更後の値"
        data1(0, 8) = "変更前の値"
        data1(1, 0) = "1"
        data1(1, 1) = "2011/10/3"
        data1(1, 2) = "15:25"
        data1(1, 3) = "User02"
        data1(1, 4) = "セルの変更"
        data1(1, 5) = "1年1組名簿"
        data1(1, 6) = "D6"
        data1(1, 7) = "東区西町２－４－９西町コーポ１０５"
        data1(1, 8) = "東区本町５－２－３"
        data1(2, 0) = "2"
        data1(2, 1) = "2011/10/4"
        data1(2, 2) = "10:11"
        data1(2, 3) = "User03"
        data1(2, 4) = "行の削除"
        data1(2, 5) = "1年1組名簿"
        data1(2, 6) = "'23:23"
        data1(2, 7) = ""
        data1(2, 8) = ""

        'シート数のチェック'
        If MyApp.Worksheets.Count <> 2 Then
            Q1 = False

        Else

            'シート設定'
            Dim currentSheet1 As Excel.Worksheet = MyApp.Worksheets("1年1組名簿")
            Dim currentSheet2 As Excel.Worksheet = MyApp.Worksheets("履歴")

            count1 = 0

            '履歴シートの不一致数0～6の確認'
            For i = 1 To 3

                For j = 1 To 9
                    If currentSheet2.Cells(i, j).Value.ToString Is Nothing Then

                        If data1(i - 1, j - 1) <> "" Then
                            Q1 = False

                        End If

                    Else

                        ' Non-empty cells whose displayed text differs are only counted here, not
                        ' failed at once.
                        If currentSheet2.Cells(i, j).Text.ToString <> data1(i - 1, j - 1) Then
                            count1 += 1

                        End If

                    End If

                Next

            Next

            ' Up to six mismatches are tolerated. Six is the number of cells in the date, time and
            ' editor columns across the two entry rows.
            If count1 > 6 Then
                Q1 = False

            End If

            '変更履歴機能の確認'
            If MyApp.Workbooks(1).HighlightChangesOnScreen <> True Then
                Q1 = False

            End If

            If MyApp.Workbooks(1).KeepChangeHistory <> True Then
                Q1 = False

            End If

        End If

    End Function

    Private Function CheckQ219() As Boolean

        On Error Resume Next

        Q1 = True

        '自動計算になっているか'
        If MyApp.Calculation <> XlCalculation.xlCalculationAutomatic Then
            ' Calculation is an application-level setting, so this passes or fails regardless of
            ' which workbook is open.
            Q1 = False

        End If

    End Function

    ''' <summary>
    ''' Expects two worksheets, Sheet1 and 教室状況, one embedded chart on Sheet1, and a pivot layout in
    ''' A1:E9 of Sheet1 that matches data1 by displayed text.
    ''' </summary>
    Private Function CheckQ220() As Boolean

        On Error Resume Next

        Q1 = True

        'シート、テーブルの操作'
        Dim data1(8, 4) As String
        Dim currentSheet1 As Excel.Worksheet
        Dim currentSheet2 As Excel.Worksheet
        Dim i As Integer
        Dim j As Integer

        ' Row 0 is the filter set to 英語, row 1 is blank, row 2 holds the captions and row 3 the
        ' column headers. Rows 4 to 7 are the courses and row 8 the totals, so E9 must show 194.
        data1(0, 0) = "言語"
        data1(0, 1) = "英語"
        data1(0, 2) = ""
        data1(0, 3) = ""
        data1(0, 4) = ""
        data1(1, 0) = ""
        data1(1, 1) = ""
        data1(1, 2) = ""
        data1(1, 3) = ""
        data1(1, 4) = ""
        data1(2, 0) = "合計 / 申込数"
        data1(2, 1) = "列ラベル"
        data1(2, 2) = ""
        data1(2, 3) = ""
        data1(2, 4) = ""
        data1(3, 0) = "行ラベル"
        data1(3, 1) = "京都"
        data1(3, 2) = "三ノ宮"
        data1(3, 3) = "梅田"
        data1(3, 4) = "総計"
        data1(4, 0) = "TOEICコース"
        data1(4, 1) = "21"
        data1(4, 2) = "31"
        data1(4, 3) = "12"
        data1(4, 4) = "64"
        data1(5, 0) = "日常会話初級"
        data1(5, 1) = "8"
        data1(5, 2) = "23"
        data1(5, 3) = "24"
        data1(5, 4) = "55"
        data1(6, 0) = "日常会話入門"
        data1(6, 1) = "8"
        data1(6, 2) = "33"
        data1(6, 3) = "15"
        data1(6, 4) = "56"
        data1(7, 0) = "留学コース"
        data1(7, 1) = ""
        data1(7, 2) = "9"
        data1(7, 3) = "10"
        data1(7, 4) = "19"
        data1(8, 0) = "総計"
        data1(8, 1) = "37"
        data1(8, 2) = "96"
        data1(8, 3) = "61"
        data1(8, 4) = "194"

        'シートの数は合ってるか。'
        If MyApp.Worksheets.Count <> 2 Then
            Q1 = False

            'シートの取得'
        Else
            currentSheet1 = MyApp.Worksheets("Sheet1")
            currentSheet2 = MyApp.Worksheets("教室状況")

            'ピボットグラフはあるか。'
            If currentSheet1.ChartObjects().Count <> 1 Then
                Q1 = False

            End If

            'ピボット表の内容は正しいか。'
            For j = 1 To 9
                ' Here j is the sheet row and i the column, so cell (j, i) maps to data1(j - 1, i
                ' - 1).
                For i = 1 To 5
                    If currentSheet1.Cells(j, i).Value.ToString Is Nothing Then

                        If data1(j - 1, i - 1) <> "" Then
                            Q1 = False

                        End If

                    ElseIf currentSheet1.Cells(j, i).Text.ToString <> data1(j - 1, i - 1) Then
                        Q1 = False

                    End If

                Next

            Next

        End If

    End Function

    ''' <summary>
    ''' Each cell in I4:I19 on the active sheet must start with =RANK.EQ and hold the rank listed in
    ''' data1.
    ''' </summary>
    Private Function CheckQ221() As Boolean

        On Error Resume Next

        Q1 = True

        Dim data1(15) As Integer
        Dim formula1 As String
        Dim value1 As Integer
        Dim i As Short
        ' data1(i - 4) is the expected rank for row i, so I4 must be 12, I5 4 and I19 10. The
        ' sixteen values cover 1 to 16 once each, so no ties are expected.
        data1(0) = 12
        data1(1) = 4
        data1(2) = 7
        data1(3) = 15
        data1(4) = 14
        data1(5) = 3
        data1(6) = 2
        data1(7) = 8
        data1(8) = 9
        data1(9) = 5
        data1(10) = 16
        data1(11) = 6
        data1(12) = 13
        data1(13) = 1
        data1(14) = 11
        data1(15) = 10

        '表の定義'
        For i = 4 To 19
            formula1 = MyApp.ActiveSheet.Cells(i, 9).Formula.toUpper
            value1 = MyApp.ActiveSheet.Cells(i, 9).Value

            'I列のセルには、RANK.EQ関数が設定されているか'
            If formula1.IndexOf("=RANK.EQ") <> 0 Then
                Q1 = False

            End If

            '各市区町村の順位は正しいか'
            If value1 <> data1(i - 4) Then
                Q1 = False

            End If

        Next

    End Function

    ''' <summary>
    ''' Checks the custom document property 請求日付 of the active workbook. It must exist, have the
    ''' date type, have a value whose string form starts with 20, and be linked to the source 請求日.
    ''' </summary>
    Private Function CheckQ222() As Boolean

        On Error Resume Next

        Q1 = True

        Dim cDocProperties As Object
        Dim cDocProperty1 As Excel.CustomProperty
        Dim cDocProperty2 As Office.DocumentProperty

        'カスタムプロパティの取得'
        cDocProperties = MyApp.ActiveWorkbook.CustomDocumentProperties
        cDocProperty1 = cDocProperties("請求日付")
        cDocProperty2 = cDocProperties("請求日付")

        'カスタムプロパティは設定されているか'
        If cDocProperties("請求日付") Is Nothing Then
            Q1 = False

        Else
            'Type日付になっているか'
            If cDocProperties("請求日付").Type <> Office.MsoDocProperties.msoPropertyTypeDate Then
                Q1 = False

            End If

            '値は20で始まっているか'
            If cDocProperties("請求日付").Value.ToString.IndexOf("20") <> 0 Then
                Q1 = False

            End If

            'リンクソースは請求日になっているか'
            If cDocProperties("請求日付").LinkSource <> "請求日" Then
                Q1 = False

            End If

        End If

    End Function

    ''' <summary>
    ''' Exactly one spinner on 価格表 must have its top-left cell at D4, be linked to C4, step by 5 and
    ''' range from 0 to 30.
    ''' </summary>
    Private Function CheckQ223() As Boolean

        On Error Resume Next

        Q1 = True

        Dim currentSheet As Excel.Worksheet = MyApp.Worksheets("価格表")

        'スピンボタンの設置確認'
        If currentSheet.Spinners().Count <> 1 Then
            Q1 = False
        Else
            'スピンボタンの配置セルはD4か'
            If currentSheet.Spinners(1).TopLeftCell.Address(0, 0) <> "D4" Then
                Q1 = False

            End If

            ' Dollar signs are stripped, so both $C$4 and C4 pass as the linked cell.
            If currentSheet.Spinners(1).LinkedCell.Replace("$", "") <> "C4" Then
                Q1 = False

            End If

            If currentSheet.Spinners(1).SmallChange <> 5 Then
                Q1 = False

            End If

            If currentSheet.Spinners(1).Min <> 0 Then
                Q1 = False

            End If

            If currentSheet.Spinners(1).Max <> 30 Then
                Q1 = False

            End If

        End If

    End Function

    ''' <summary>
    ''' Checks the pivot table on 部署別集計. It must have two data fields with the first named 取引先数, a
    ''' body in A4:G11 matching data1, and the PivotStyleMedium5 style.
    ''' </summary>
    Private Function CheckQ224() As Boolean

        On Error Resume Next

        Q1 = True

        'シート定義'
        Dim currentSheet1 As Excel.Worksheet = MyApp.Worksheets("取引先")
        Dim currentSheet2 As Excel.Worksheet = MyApp.Worksheets("部署別集計")

        'ピボット表の定義'
        Dim data1(7, 6) As String

        ' Row 0 holds the region headers, each spanning a count column and a sum column. Row 7
        ' holds the totals; for example, 関東 must show 13 clients and sales of 42417.
        data1(0, 0) = ""
        data1(0, 1) = "関西"
        data1(0, 2) = ""
        data1(0, 3) = "関東"
        data1(0, 4) = ""
        data1(0, 5) = "九州"
        data1(0, 6) = ""
        data1(1, 0) = "行ラベル"
        data1(1, 1) = "取引先数"
        data1(1, 2) = "合計 / 売上高"
        data1(1, 3) = "取引先数"
        data1(1, 4) = "合計 / 売上高"
        data1(1, 5) = "取引先数"
        data1(1, 6) = "合計 / 売上高"
        data1(2, 0) = "第1営業部"
        data1(2, 1) = "2"
        data1(2, 2) = "8703"
        data1(2, 3) = "3"
        data1(2, 4) = "7740"
        data1(2, 5) = "1"
        data1(2, 6) = "926"
        data1(3, 0) = "第2営業部"
        data1(3, 1) = "1"
        data1(3, 2) = "6772"
        data1(3, 3) = "3"
        data1(3, 4) = "9172"
        data1(3, 5) = ""
        data1(3, 6) = ""
        data1(4, 0) = "第3営業部"
        data1(4, 1) = "1"
        data1(4, 2) = "4782"
        data1(4, 3) = "5"
        data1(4, 4) = "16291"
        data1(4, 5) = ""
        data1(4, 6) = ""
        data1(5, 0) = "第4営業部"
        data1(5, 1) = ""
        data1(5, 2) = ""
        data1(5, 3) = "1"
        data1(5, 4) = "7839"
        data1(5, 5) = ""
        data1(5, 6) = ""
        data1(6, 0) = "第5営業部"
        data1(6, 1) = ""
        data1(6, 2) = ""
        data1(6, 3) = "1"
        data1(6, 4) = "1375"
        data1(6, 5) = "2"
        data1(6, 6) = "6887"
        data1(7, 0) = "総計"
        data1(7, 1) = "4"
        data1(7, 2) = "20257"
        data1(7, 3) = "13"
        data1(7, 4) = "42417"
        data1(7, 5) = "3"
        data1(7, 6) = "7813"

        'データフィールドの確認'

        If currentSheet2.PivotTables(1).DataFields.Count <> 2 Then
            Q1 = False

        ElseIf currentSheet2.PivotTables(1).DataFields(1).Name <> "取引先数" Then
            Q1 = False

        Else

            Dim iRow As Integer
            Dim iCol As Integer
            Dim sRow As Integer
            Dim sCol As Integer

            ' Unlike the search used in CheckQ209, the body is fixed to start at A4, so data1(0,
            ' 0) corresponds to A4 and data1(7, 6) to G11.
            sRow = 4
            sCol = 1

            For iRow = sRow To sRow + 7
                For iCol = sCol To sCol + 6
                    ' An expected blank requires a cell with no value, and every other cell is
                    ' compared by its value's ToString.
                    If data1(iRow - sRow, iCol - sCol) = "" Then
                        If currentSheet2.Cells(iRow, iCol).Value Is Nothing = False Then
                            Q1 = False

                        End If

                    ElseIf currentSheet2.Cells(iRow, iCol).Value.ToString <> data1(iRow - sRow, iCol - sCol) Then
                        Q1 = False

                    End If

                Next

            Next
            'スタイルの適用確認'
            If currentSheet2.PivotTables(1).TableStyle2.Name <> "PivotStyleMedium5" Then
                Q1 = False

            End If

        End If

    End Function

    ''' <summary>
    ''' F25 of the first worksheet must evaluate to 3 from a formula that contains COUNTIFS(, the
    ''' criterion "男" and the digits 500.
    ''' </summary>
    Private Function CheckQ225() As Boolean

        On Error Resume Next

        Q1 = True

        '表における数式の定義'
        Dim formula1 As String
        Dim value1 As Integer
        formula1 = MyApp.Worksheets(1).Range("F25").Formula.ToString
        value1 = MyApp.Worksheets(1).Range("F25").Value

        'countifs関数を使用されているか'
        If value1 <> 3 Then
            Q1 = False
        Else
            formula1 = formula1.ToUpper

            If formula1.IndexOf("=COUNTIFS(") < 0 Then
                Q1 = False

            End If

            If formula1.IndexOf("""男""") < 0 Then
                Q1 = False

            End If

            ' 500 is matched as plain text, so it may appear in any form, for example inside a
            ' quoted comparison.
            If formula1.IndexOf("500") < 0 Then
                Q1 = False

            End If

        End If

    End Function

    ''' <summary>
    ''' F4:F22 on the first worksheet must contain a single sparkline group. The group that F12
    ''' belongs to must be of column type with two sparklines, source ranges B12:D12 and B22:D22,
    ''' and series colour index 44.
    ''' </summary>
    Private Function CheckQ226() As Boolean

        On Error Resume Next

        Q1 = True

        'スパークラインの定義'
        Dim currentSpark As Excel.SparklineGroup

        If MyApp.Worksheets(1).Range("F4:F22").SparklineGroups.Count <> 1 Then
            Q1 = False
        Else
            currentSpark = MyApp.Worksheets(1).Range("$F$12").SparklineGroups(1)

            'スパーク表示'
            'スパークラインの種類'
            If currentSpark.Type <> XlSparkType.xlSparkColumn Then
                Q1 = False
            End If
            'データ範囲'
            If currentSpark.Count <> 2 Then
                Q1 = False
            End If
            '表示されるデータ範囲'
            If currentSpark.SourceData <> "B12:D12,B22:D22" Then
                Q1 = False
            End If
            '色'
            If currentSpark.SeriesColor.ColorIndex <> 44 Then
                Q1 = False

            End If

        End If

    End Function

    Private Function CheckQ227() As Boolean

        On Error Resume Next

        Q1 = True

        ' The error indicator colour is read from the application's error-checking options, so it
        ' does not depend on the open workbook.
        If MyApp.ErrorCheckingOptions.IndicatorColorIndex <> 3 Then
            Q1 = False

        End If

    End Function

    ''' <summary>
    ''' Sheet 試算表 must define exactly two scenarios, 区民ホール and 文化会館, both changing D4 and D7, with
    ''' values 10000/100000 and 15000/200000. Afterwards D4 and D7 must still hold the first
    ''' scenario's values.
    ''' </summary>
    Private Function CheckQ228() As Boolean

        On Error Resume Next

        Q1 = True

        Dim currentSheet As Excel.Worksheet = MyApp.Worksheets("試算表")

        '各シナリオの定義数の確認'
        If currentSheet.Scenarios().Count <> 2 Then
            Q1 = False
        Else
            '1つ目のシナリオの確認'
            If currentSheet.Scenarios(1).Name <> "区民ホール" Then
                Q1 = False
            End If
            ' ChangingCells.Address returns absolute, comma-separated addresses, so the changing
            ' cells must be exactly D4 and D7 in that order.
            If currentSheet.Scenarios(1).ChangingCells.Address <> "$D$4,$D$7" Then
                Q1 = False
            End If
            If currentSheet.Scenarios(1).Values(1) <> "10000" Then
                Q1 = False
            End If
            If currentSheet.Scenarios(1).Values(2) <> "100000" Then
                Q1 = False
            End If
            '2つ目のシナリオの確認'
            If currentSheet.Scenarios(2).Name <> "文化会館" Then
                Q1 = False
            End If
            If currentSheet.Scenarios(2).ChangingCells.Address <> "$D$4,$D$7" Then
                Q1 = False
            End If
            If currentSheet.Scenarios(2).Values(1) <> "15000" Then
                Q1 = False
            End If
            If currentSheet.Scenarios(2).Values(2) <> "200000" Then
                Q1 = False
            End If
            'シナリオを作成する前の値になっているか'
            If currentSheet.Range("D4").Value <> 10000 Then
                Q1 = False
            End If
            If currentSheet.Range("D7").Value <> 100000 Then
                Q1 = False

            End If

        End If
    End Function

    ''' <summary>
    ''' Tests the macro 部門名書式 on sheet 上半期 by running it on a test value in A100. A100 must then be
    ''' bold and vertically centred, and row 100 must pass the height test against 20.
    ''' </summary>
    Private Function CheckQ229() As Boolean

        On Error Resume Next

        Q1 = True

        Dim currentSheet As Excel.Worksheet = MyApp.Worksheets("上半期")
        Dim rowCount As Short

        '20ポイントになっている行がないかの確認'
        For rowCount = 1 To 200
            ' Rows 1 to 200 are scanned first, and any row for which ValueCheckWithError(height,
            ' 20, 1) returns True fails at once. A height of 20 on row 100 after the macro
            ' therefore cannot have been there before it.
            If ValueCheckWithError(currentSheet.Rows(rowCount).Height, 20, 1) Then
                Q1 = False
                Exit For
            End If
        Next

        ' The macro test runs only when the scan found no such row.
        If Q1 = True Then
            Dim rng As Excel.Range

            ' Excel is hidden, A100 receives the test value and is selected, and only then is the
            ' macro run.
            MyApp.Visible = False
            rng = currentSheet.Range("A100")

            rng.Value = "100"
            rng.Select()

            '実行1回目'
            MyApp.Run("部門名書式")

            ' Bold and vertical alignment are read from A100 itself, and the row height from row
            ' 100 with the same tolerance call used in the scan.
            If rng.Font.Bold <> True Then
                Q1 = False

            End If

            If rng.VerticalAlignment <> XlVAlign.xlVAlignCenter Then

                Q1 = False

            End If

            '行の高さが20ポイントになっているか'
            If ValueCheckWithError(currentSheet.Rows(100).Height, 20, 1) <> True Then
                Q1 = False

            End If

            ' Clearing A100, the four Undo calls, reselecting A1 and showing Excel again all come
            ' after the three tests, so they run whether or not the tests passed.
            rng.Value = ""

            currentSheet.Undo()
            currentSheet.Undo()
            currentSheet.Undo()
            currentSheet.Undo()

            currentSheet.Range("A1").Select()

            MyApp.Visible = True

        End If

    End Function

    Private Function CheckQ230() As Boolean

        On Error Resume Next

        ' The J4, I4 and H4 groups are separate If chains, so a mismatch in one group does not
        ' skip the others. J4's first dependent arrow must land on J4 and its precedent arrows on
        ' I4 and H4. I4's precedent arrows must land on I1 and H4, and H4's on G4 and F4.
        Q1 = True

        'J4の処理'
        If MyApp.ActiveSheet.Range("J4").NavigateArrow(False, 1).Address(0, 0) <> "J4" Then
            Q1 = False

        ElseIf MyApp.ActiveSheet.Range("J4").NavigateArrow(True, 1).Address(0, 0) <> "I4" Then
            Q1 = False

        ElseIf MyApp.ActiveSheet.Range("J4").NavigateArrow(True, 2).Address(0, 0) <> "H4" Then
            Q1 = False

        End If

        'I4の処理'
        If MyApp.ActiveSheet.Range("I4").NavigateArrow(True, 1).Address(0, 0) <> "I1" Then
            Q1 = False

        ElseIf MyApp.ActiveSheet.Range("I4").NavigateArrow(True, 2).Address(0, 0) <> "H4" Then
            Q1 = False

        End If

        'H4の処理'
        If MyApp.ActiveSheet.Range("H4").NavigateArrow(True, 1).Address(0, 0) <> "G4" Then
            Q1 = False

        ElseIf MyApp.ActiveSheet.Range("H4").NavigateArrow(True, 2).Address(0, 0) <> "F4" Then
            Q1 = False

        End If

    End Function

End Module
