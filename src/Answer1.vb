' Grades a series of spreadsheet exercises by reading the state of an Excel application held in
' MyApp, including its workbooks, sheets, charts, controls and shared settings, plus some files on
' disk. CheckQ1 takes a zero-based question index and routes it to one of thirty private checks.
' Every check first sets Q1 to True and then clears it for each condition that is not met. On
' Error Resume Next makes a failing read skip its statement rather than stop the check. Several
' checks change what they inspect: one unprotects a sheet, one fills cells and runs a macro, and
' one closes every workbook and reopens a file. Later checks therefore see the state that earlier
' ones leave behind.
Imports System.Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Module Answer1
    ''' <summary>
    ''' Converts a zero-based question index to one of thirty checks by adding one and selecting
    ''' CheckQ101 through CheckQ130, so index 0 runs CheckQ101 and index 29 runs CheckQ130. Any
    ''' other index, such as 30 or -1, matches no Case, and the function keeps its default value
    ''' False.
    ''' </summary>
    Public Function CheckQ1(ByVal QuestionIndex As Int16) As Boolean
        On Error Resume Next

        QuestionIndex = QuestionIndex + 1
        Select Case QuestionIndex
            Case 1
                CheckQ1 = CheckQ101()
            Case 2
                CheckQ1 = CheckQ102()
            Case 3
                CheckQ1 = CheckQ103()
            Case 4
                CheckQ1 = CheckQ104()
            Case 5
                CheckQ1 = CheckQ105()
            Case 6
                CheckQ1 = CheckQ106()
            Case 7
                CheckQ1 = CheckQ107()
            Case 8
                CheckQ1 = CheckQ108()
            Case 9
                CheckQ1 = CheckQ109()
            Case 10
                CheckQ1 = CheckQ110()
            Case 11
                CheckQ1 = CheckQ111()
            Case 12
                CheckQ1 = CheckQ112()
            Case 13
                CheckQ1 = CheckQ113()
            Case 14
                CheckQ1 = CheckQ114()
            Case 15
                CheckQ1 = CheckQ115()
            Case 16
                CheckQ1 = CheckQ116()
            Case 17
                CheckQ1 = CheckQ117()
            Case 18
                CheckQ1 = CheckQ118()
            Case 19
                CheckQ1 = CheckQ119()
            Case 20
                CheckQ1 = CheckQ120()
            Case 21
                CheckQ1 = CheckQ121()
            Case 22
                CheckQ1 = CheckQ122()
            Case 23
                CheckQ1 = CheckQ123()
            Case 24
                CheckQ1 = CheckQ124()
            Case 25
                CheckQ1 = CheckQ125()
            Case 26
                CheckQ1 = CheckQ126()
            Case 27
                CheckQ1 = CheckQ127()
            Case 28
                CheckQ1 = CheckQ128()
            Case 29
                CheckQ1 = CheckQ129()
            Case 30
                CheckQ1 = CheckQ130()
        End Select
    End Function
    ''8、シートの保護
    ''    シートを「セルの書式設定」や「オートフィルター」を実行できないように保護して下さい。ただし、オートフィルターを実行できる様に、
    ''    シートの保護をする前に「シートの保護」ダイアログボックスの「オートフィルター」チェックボックスを有効にし、
    ''    この様に設定したシートのパスワードに「1122」を設定して下さい。シートが保護された時には、ユーザーはセル【D4：D23】のセル範囲のみを
    ''    編集することができる様にして下さい。（セル範囲【D4：D23】以外の全てのセルは編集できない様にして下さい。）
    Private Function CheckQ101() As Boolean
        On Error Resume Next

        Dim myPassword As String
        Q1 = True
        myPassword = "1122"
        ' Protection is tested in stages: the sheet must be protected, must refuse a wrong
        ' password and must accept the expected one. When the sheet passes, it stays unprotected
        ' for whatever runs next.
        If MyApp.Worksheets(1).ProtectContents <> True Then
            Q1 = False
        Else
            ' A wrong password is tried first. If the sheet becomes unprotected, it had no
            ' password at all, and the Else branch below fails the check.
            MyApp.Worksheets(1).Unprotect("AnyWord99")
            If MyApp.Worksheets(1).ProtectContents Then
                MyApp.Worksheets(1).Unprotect(myPassword)
                If MyApp.Worksheets(1).ProtectContents Then
                    Q1 = False
                Else
                    ''D列だけは編集できること
                    If MyApp.Worksheets(1).Range("D4:D23").Locked <> False Then
                        Q1 = False
                    Else
                        ' These four ranges together cover A1:F26 except D4:D23, so every other
                        ' cell in that area must be locked.
                        If MyApp.Worksheets(1).Range("A1:C26").Locked <> True Then Q1 = False
                        If MyApp.Worksheets(1).Range("D1:D3").Locked <> True Then Q1 = False
                        If MyApp.Worksheets(1).Range("D24:D26").Locked <> True Then Q1 = False
                        If MyApp.Worksheets(1).Range("E1:F26").Locked <> True Then Q1 = False
                    End If
                End If
            Else
                Q1 = False
            End If
        End If
    End Function

    ''-------------------------------------------
    ''9、チェック
    ''    セルF3に今日の日付を入力する関数を記述して下さい。セルF3の関数は、コピーしても常に今日の日付が表示される関数を記述して下さい。（つまり WorkBook を Open する時には実行される関数を記述して下さい。）
    ''-------------------------------------------
    Private Function CheckQ102() As Boolean
        On Error Resume Next

        Dim mystrFunctions As String
        Dim mystrNumberFormatLocal As String
        Q1 = True
        ' The formula is upper-cased, so =today() and =TODAY() compare equal. The comparison is
        ' otherwise exact, so a variant such as =TODAY()+0 fails.
        mystrFunctions = MyApp.Worksheets(1).Range("F3").Formula.ToUpper
        mystrNumberFormatLocal = MyApp.Worksheets(1).Range("F3").NumberFormatLocal.ToLower
        If mystrFunctions <> "=TODAY()" And mystrFunctions <> "=NOW()" Then Q1 = False
        ' The number format is lower-cased before searching, so a format typed with YYYY still
        ' matches. It passes when it contains either the long English date pattern or the
        ' year-month-day pattern with Japanese separators.
        If mystrNumberFormatLocal.IndexOf("dddd, mmmm dd, yyyy") < 0 And mystrNumberFormatLocal.IndexOf("yyyy""年""m""月""d""日""") < 0 Then Q1 = False
    End Function


    ''-------------------------------------------
    ''10、グラフの種類
    ''   「物件数グラフ」シートに作成されているグラフを棒グラフに変更して下さい。
    ''-------------------------------------------
    Private Function CheckQ103() As Boolean

        On Error Resume Next
        Dim myChart As Chart
        Dim myWorksheet As Worksheet
        Q1 = True
        myWorksheet = MyApp.Worksheets("物件数グラフ")
        ' Charts(1) is the first chart sheet in the workbook, not a chart embedded in a worksheet.
        myChart = MyApp.Charts(1)
        ' The chart must be a stacked 3-D column chart. The formula of its first series must name
        ' the source data, and the legend must list exactly 22 entries.
        If myChart.ChartType <> Excel.XlChartType.xl3DColumnStacked Then Q1 = False
        If myChart.SeriesCollection(1).formula.IndexOf("物件数") < 0 Then Q1 = False
        If myChart.Legend.LegendEntries.Count <> 22 Then Q1 = False
    End Function
    ''-------------------------------------------
    ''11、文書のプロパティ設定
    ''    「校外秘」チェックボタンがオン、タイトル
    ''    「1年1組」、作成者「加藤一郎」、それ以外は
    ''    全て空白に設定して下さい。
    ''-------------------------------------------
    Private Function CheckQ104() As Boolean
        On Error Resume Next

        Q1 = True
        With MyApp.Workbooks(1)
            ' Built-in properties are read by their English names. Subject through Category must
            ' equal an empty string, so any text left in them fails.
            If .BuiltinDocumentProperties("Title").Value <> "1年1組" Then Q1 = False
            If .BuiltinDocumentProperties("Author").Value <> "加藤一郎" Then Q1 = False
            If .CustomDocumentProperties("校外秘").Value <> True Then Q1 = False
            If .BuiltinDocumentProperties("Subject").Value <> "" Then Q1 = False
            If .BuiltinDocumentProperties("Keywords").Value <> "" Then Q1 = False
            If .BuiltinDocumentProperties("Comments").Value <> "" Then Q1 = False
            If .BuiltinDocumentProperties("Company").Value <> "" Then Q1 = False
            If .BuiltinDocumentProperties("Manager").Value <> "" Then Q1 = False
            If .BuiltinDocumentProperties("Category").Value <> "" Then Q1 = False
            ' Exactly one custom property is allowed, so the flag read above must be the only one,
            ' and any extra custom property fails.
            If .CustomDocumentProperties.Count <> 1 Then Q1 = False
        End With
    End Function

    ''-------------------------------------------
    ''12、データの入力規則
    ''    【D5：D20】のセル範囲で「入力時メッセージ」を表示しない様予期してください。 
    ''-------------------------------------------
    Private Function CheckQ105() As Boolean
        On Error Resume Next

        Dim i As Integer
        Dim myRange As Range
        Q1 = True
        ' Walks the sixteen cells D5 through D20 one at a time. Error-check item 3 must be marked
        ' as ignored in every one of them, so a single cell left as it was fails the check.
        For i = 5 To 20
            myRange = MyApp.Worksheets(1).Range("D" & i.ToString)
            If myRange.Errors(3).Ignore = False Then Q1 = False
        Next
    End Function


    ''' <summary>
    ''' Treats the second embedded chart on the first sheet as a combination chart. It needs exactly
    ''' six series: the first five as clustered columns on the primary axis and the sixth as a line
    ''' with markers on the secondary axis. Any other series count fails without any type being
    ''' read.
    ''' </summary>
    Private Function CheckQ106() As Boolean
        On Error Resume Next

        Dim myChart As Chart
        Q1 = True
        myChart = MyApp.Worksheets(1).ChartObjects(2).Chart
        If myChart.SeriesCollection().Count = 6 Then
            If myChart.SeriesCollection(1).ChartType <> Excel.XlChartType.xlColumnClustered Then Q1 = False
            If myChart.SeriesCollection(2).ChartType <> Excel.XlChartType.xlColumnClustered Then Q1 = False
            If myChart.SeriesCollection(3).ChartType <> Excel.XlChartType.xlColumnClustered Then Q1 = False
            If myChart.SeriesCollection(4).ChartType <> Excel.XlChartType.xlColumnClustered Then Q1 = False
            If myChart.SeriesCollection(5).ChartType <> Excel.XlChartType.xlColumnClustered Then Q1 = False
            If myChart.SeriesCollection(6).ChartType <> Excel.XlChartType.xlLineMarkers Then Q1 = False

            If myChart.SeriesCollection(1).AxisGroup <> Excel.XlAxisGroup.xlPrimary Then Q1 = False
            If myChart.SeriesCollection(2).AxisGroup <> Excel.XlAxisGroup.xlPrimary Then Q1 = False
            If myChart.SeriesCollection(3).AxisGroup <> Excel.XlAxisGroup.xlPrimary Then Q1 = False
            If myChart.SeriesCollection(4).AxisGroup <> Excel.XlAxisGroup.xlPrimary Then Q1 = False
            If myChart.SeriesCollection(5).AxisGroup <> Excel.XlAxisGroup.xlPrimary Then Q1 = False
            If myChart.SeriesCollection(6).AxisGroup <> Excel.XlAxisGroup.xlSecondary Then Q1 = False
        Else
            Q1 = False
        End If
    End Function
    ''-------------------------------------------
    ''14、シートの作成
    ''    セルC4を選択している時に、
    ''    1.「Ctrl」+「←」キーを実行するとC4を選択
    ''    2.「Ctrl」+「→」キーを実行するとC20を選択
    ''    3.「Ctrl」+「↑」キーを実行するとC16を選択
    ''    4.「Ctrl」+「↓」キーを実行するとI4を選択
    ''    して下さい。
    ''-------------------------------------------
    Private Function CheckQ107() As Boolean
        On Error Resume Next

        Q1 = True
        ' NavigateArrow follows a tracer arrow from C4 and returns the cell it lands on. True
        ' walks the precedent arrow and False walks the dependent arrow with the given number, so
        ' the arrows must already be displayed. Address(0, 0) gives the relative form, such as
        ' C20. The ElseIf chain stops at the first mismatch, so if the precedent arrow does not
        ' lead back to C4, no dependent arrow is checked.
        If MyApp.ActiveSheet.Range("C4").NavigateArrow(True, 1).Address(0, 0) <> "C4" Then
            Q1 = False
        ElseIf MyApp.ActiveSheet.Range("C4").NavigateArrow(False, 1).Address(0, 0) <> "C20" Then
            Q1 = False
        ElseIf MyApp.ActiveSheet.Range("C4").NavigateArrow(False, 2).Address(0, 0) <> "C16" Then
            Q1 = False
        ElseIf MyApp.ActiveSheet.Range("C4").NavigateArrow(False, 3).Address(0, 0) <> "I4" Then
            Q1 = False
        End If

        ' This test runs even when the chain above failed: the first dependent arrow from C20 must
        ' lead back to C20 itself.
        If MyApp.ActiveSheet.Range("C20").NavigateArrow(False, 1).Address(0, 0) <> "C20" Then Q1 = False
    End Function
    ''-------------------------------------------
    ''15、図形の作成
    ''    図形「領収書押印」が作成されていますので
    ''    マウスのドラッグ操作のみで、図形を図のように
    ''    移動して下さい。
    ''-------------------------------------------
    Private Function CheckQ108() As Boolean
        On Error Resume Next

        Dim myShape As Shape
        Q1 = True
        ' Fewer than two shapes fails at once, because the target is taken by index as the second
        ' shape.
        If MyApp.Worksheets(1).Shapes.Count < 2 Then
            Q1 = False
        Else
            myShape = MyApp.Worksheets(1).Shapes.item(2)
            ' The second shape must be a form control before its text, macro and position are
            ' checked.
            If myShape.Type <> Microsoft.Office.Core.MsoShapeType.msoFormControl Then
                Q1 = False
            Else
                If myShape.AlternativeText <> "領収書押印" Then Q1 = False
                ' OnAction stores the assigned macro with its workbook name followed by an
                ' exclamation mark, so the search includes that separator before the macro name.
                If myShape.OnAction.IndexOf("!押印") < 0 Then Q1 = False
                ' Each measurement is passed to ValueCheckWithError with a target and its own
                ' margin. The margins range from 5 for Top to 40 for Width, so vertical placement
                ' is held much tighter than width.
                If ValueCheckWithError(myShape.Top, 19.5, 5) = False Then Q1 = False
                If ValueCheckWithError(myShape.Height, 13.7, 8) = False Then Q1 = False
                If ValueCheckWithError(myShape.Left, 539.25, 20) = False Then Q1 = False
                If ValueCheckWithError(myShape.Width, 87.75, 40) = False Then Q1 = False
            End If
        End If
    End Function
    ''-------------------------------------------
    ''16、ピボットテーブルレポート
    ''    商品名(行ラベル)別の売上額(値)の合計を集計する
    ''    ピボットテーブルを作成して下さい。 
    ''    ピボットテーブルは新しいシートの
    ''    「売上集計」に作成して下さい。
    ''-------------------------------------------
    Private Function CheckQ109() As Boolean
        On Error Resume Next

        Dim i As Short
        Dim mywsSrc As Worksheet
        Dim mywsTarget As Worksheet

        Q1 = True
        mywsSrc = MyApp.Worksheets("売上一覧")
        mywsTarget = MyApp.Worksheets("売上集計")
        ' The pivot table is found by fixed cells: the value header in A3, the row-label caption
        ' in A4 and the grand total in A35. That leaves exactly thirty rows between them.
        If mywsTarget.Range("A3").Value <> "合計 / 金額" Then Q1 = False
        If mywsTarget.Range("A4").Value <> "行ラベル" Then Q1 = False
        If mywsTarget.Range("A35").Value <> "総計" Then Q1 = False

        ' Rows 5 through 34 hold those thirty row items. Each cell's text must contain the fixed
        ' month prefix, so every row is expected to fall in that one month.
        For i = 5 To 34
            If (mywsTarget.Range("A" & i.ToString).Value).ToString.IndexOf("2011/07/") < 0 Then Q1 = False
        Next
        ' Holds the expected captions in the exact order they must appear across row 4, ending
        ' with the grand total. ReDim 19 gives indexes 0 to 19, which is twenty entries.
        Dim myProducts() As String
        ReDim myProducts(19)
        myProducts(0) = "うに＆いくら豪華丼セット"
        myProducts(1) = "さくらんぼ（約５００ｇ）"
        myProducts(2) = "トロピカルパイン（３個）"
        myProducts(3) = "ひとくち昆布詰合せセット"
        myProducts(4) = "ぶどう詰合せ（約２ｋｇ）"
        myProducts(5) = "黄金のすいか（１玉）"
        myProducts(6) = "紀州南高梅しそ漬セット"
        myProducts(7) = "京漬物味わいセット"
        myProducts(8) = "四国おいしいうどんセット"
        myProducts(9) = "十割そば＆つゆ詰合せセット"
        myProducts(10) = "盛岡冷麺詰合せセット"
        myProducts(11) = "鯛のうす造りと釜飯セット"
        myProducts(12) = "長崎ちゃんぽんセット"
        myProducts(13) = "桃（約２ｋｇ）"
        myProducts(14) = "梅茶漬け、鮭茶漬けセット"
        myProducts(15) = "北の魚干物セット"
        myProducts(16) = "北海道ラーメン詰合せセット"
        myProducts(17) = "名古屋きしめんセット"
        myProducts(18) = "流しそうめんセット"
        myProducts(19) = "総計"
        ' Column i + 2 starts at B, so index 19 checks column 21 (U).
        For i = 0 To myProducts.Length - 1
            ' Captions are compared position by position, so a single extra or missing item shifts
            ' every later one and fails.
            If mywsTarget.Cells(4, i + 2).Value <> myProducts(i) Then Q1 = False
        Next
    End Function

    ''-------------------------------------------
    ''17、関数 COUNT
    ''    関数【COUNT】を使った場合の数式をセルC18に記述して下さい。（セルC18には数式が表示され、かつ、数式の結果「3」が表示される様にして下さい）
    ''-------------------------------------------
    Private Function CheckQ110() As Boolean
        On Error Resume Next

        Dim myFormula As String
        Dim myResult As Integer
        Q1 = True
        myFormula = MyApp.Worksheets(1).Range("C18").Formula.ToString
        ' The displayed value is converted with CInt and must be 3 before the formula text is
        ' examined at all.
        myResult = CInt(MyApp.Worksheets(1).Range("C18").Value)
        If myResult <> 3 Then
            Q1 = False
        Else
            myFormula = myFormula.ToUpper
            ' IndexOf returning 0 means the formula starts with =COUNT, so COUNTIF and COUNTIFS
            ' pass this test too. Both quoted criteria must appear somewhere in the formula.
            If myFormula.IndexOf("=COUNT") <> 0 Then Q1 = False
            If myFormula.IndexOf("""キンダー""") < 0 Then Q1 = False
            If myFormula.IndexOf("""第2球技場""") < 0 Then Q1 = False
        End If
    End Function
    ''-------------------------------------------
    ''18、関数の入力
    ''    セルG9に、セルF10を絶対参照で指定することにより、
    ''    セルG10をセルG11～セルG33にコピーしても、
    ''    所属部課の計が正しく表示される計算式を入力して下さい。
    ''-------------------------------------------
    Private Function CheckQ111() As Boolean
        On Error Resume Next

        Dim myFormula As String
        Q1 = True
        myFormula = MyApp.Worksheets(1).Range("G9").Formula.ToString
        ' The result is reset so that only one of the two spellings below can pass. The divisor's
        ' row must stay fixed when the formula is copied down.
        Q1 = False
        ' The comparison is exact, with no case folding or trimming, so =F9/F10 or =F9/$F10 leaves
        ' Q1 False.
        If myFormula = "=F9/$F$10" Then Q1 = True
        If myFormula = "=F9/F$10" Then Q1 = True
    End Function
    ''-------------------------------------------
    ''19、関数の入力
    ''    セルF10にセル範囲B4～B33の平均値を求める
    ''    計算式を入力して下さい。
    ''-------------------------------------------
    Private Function CheckQ112() As Boolean
        On Error Resume Next

        Dim myFormula As String
        Dim myResult As Double
        Q1 = True
        myFormula = MyApp.Worksheets(1).Range("F10").Formula.ToString
        myResult = CDbl(MyApp.Worksheets(1).Range("F10").Value)
        myFormula = myFormula.ToUpper
        ' The value must lie within 0.001 of the expected average. Separately, the formula must
        ' contain =AVERAGE and the range written in either direction, so =AVERAGE(B33:B4) is also
        ' accepted. All three tests always run.
        If ValueCheckWithError(myResult, 8.07333333, 0.001) = False Then Q1 = False
        If myFormula.IndexOf("=AVERAGE") < 0 Then Q1 = False
        If myFormula.IndexOf("B4:B33") < 0 And myFormula.IndexOf("B33:B4") < 0 Then Q1 = False
    End Function
    ''-------------------------------------------
    ''20、変更履歴の設定
    ''    「行全体の挿入」の操作の変更履歴のみ表示
    ''    する様にして下さい。変更履歴の挿入操作を
    ''    実行した時に、新しいシートが挿入されない様に設定して下さい。
    ''-------------------------------------------
    Private Function CheckQ113() As Boolean
        'Workbook.KeepChangeHistory プロパティ True に設定すると、空白ブックは自動的に共同ブックに変換されます。 
        On Error Resume Next

        Dim myRange As Range
        Q1 = True
        ' The workbook must be shared, keep its change history and highlight changes on screen,
        ' while listing changes on a separate sheet must be off.
        If MyApp.Workbooks(1).MultiUserEditing <> True Then Q1 = False
        If MyApp.Workbooks(1).KeepChangeHistory <> True Then Q1 = False   ''共同ブック、、？
        If MyApp.Workbooks(1).HighlightChangesOnScreen <> True Then Q1 = False
        If MyApp.Workbooks(1).ListChangesOnNewSheet = True Then Q1 = False
        myRange = MyApp.Worksheets(1).Range("A4")
        If MyApp.Workbooks(1).ListChangesOnNewSheet = True Then Q1 = False
    End Function

    ''' <summary>
    ''' Reads D4 on the first sheet. Its value must lie within 1000 of the expected amount, and only
    ''' then is the formula required to use PV. A correct number reached by a typed constant or
    ''' another function fails the second test.
    ''' </summary>
    Private Function CheckQ114() As Boolean
        On Error Resume Next
        Dim myFormula As String
        Dim myResult As Double
        Q1 = True
        myFormula = MyApp.Worksheets(1).Range("D4").Formula.ToString
        myResult = CDbl(MyApp.Worksheets(1).Range("D4").Value)
        If ValueCheckWithError(myResult, 25753430, 1000) = False Then
            Q1 = False
        Else
            myFormula = myFormula.ToUpper
            If myFormula.IndexOf("=PV(") < 0 Then Q1 = False
        End If
    End Function
    ''-------------------------------------------
    ''22、チェックボックスコントロールの作成
    ''    指定された場所に「スピンボタン」と同じ大きさの
    ''    「チェックボックス」を作成して下さい。
    ''-------------------------------------------
    Private Function CheckQ115() As Boolean
        On Error Resume Next

        Dim myWorksheet As Worksheet
        Q1 = True
        myWorksheet = MyApp.Worksheets(1)
        ' Exactly one check box must exist. None, or two or more, fails before any property is
        ' read.
        If myWorksheet.CheckBoxes.Count <> 1 Then
            Q1 = False
        Else
            If myWorksheet.CheckBoxes(1).Text <> "資料希望" Then Q1 = False
            ' Placement passes outright when the box's top-left corner lies in D13. Otherwise Top
            ' and then Left must each be near their targets, and a failed Top skips the Left test.
            If myWorksheet.CheckBoxes(1).TopLeftCell.Address(0, 0) = "D13" Then    '明確な位置の指定にしてました
            ElseIf ValueCheckWithError(myWorksheet.CheckBoxes(1).Top, 160.7, 20) = False Then
                Q1 = False
            ElseIf ValueCheckWithError(myWorksheet.CheckBoxes(1).Left, 172, 20) = False Then
                Q1 = False
            End If

            ' LinkedCell is compared as an absolute address string, so the link must read $A$13.
            If myWorksheet.CheckBoxes(1).LinkedCell <> "$A$13" Then Q1 = False

            ' _Default reads the check box's value, and 1 is the checked state, so the box must be
            ' ticked.
            If myWorksheet.CheckBoxes(1)._Default <> 1 Then Q1 = False
        End If
    End Function
    ''-------------------------------------------
    ''23、マクロの記録
    ''    マクロを作成する時は、場所を指定する必要が
    ''    ありません。
    ''    すでに作成されているマクロは指定された場所に
    ''    移動して下さい。
    ''-------------------------------------------
    Private Function CheckQ116() As Boolean
        On Error Resume Next

        Dim myWorksheet As Worksheet
        Q1 = True
        myWorksheet = MyApp.Worksheets(1)
        ' The sampled cells in the input areas must already be empty. If any of them holds a
        ' value, the macro is never run and the check fails.
        If myWorksheet.Range("B4").Value <> "" Then
            Q1 = False
        ElseIf myWorksheet.Range("B15").Value <> "" Then
            Q1 = False
        ElseIf myWorksheet.Range("E15").Value <> "" Then
            Q1 = False
        ElseIf myWorksheet.Range("E23").Value <> "" Then
            Q1 = False
        End If

        If Q1 = True Then
            ' Fills the input areas with a space so the macro has something to clear. This changes
            ' the open workbook.
            myWorksheet.Range("B4").Value = " "
            myWorksheet.Range("B15:B23").Value = " "
            myWorksheet.Range("E15:E23").Value = " "
            ' Application.Run executes the macro by name. Afterwards the selection must be B4, and
            ' the same sampled cells must be empty again.
            MyApp.Run("データ消去")
            If MyApp.Selection.Address(0, 0) <> "B4" Then Q1 = False
            If myWorksheet.Range("B4").Value <> "" Then
                Q1 = False
            ElseIf myWorksheet.Range("B15").Value <> "" Then
                Q1 = False
            ElseIf myWorksheet.Range("E15").Value <> "" Then
                Q1 = False
            ElseIf myWorksheet.Range("E23").Value <> "" Then
                Q1 = False
            End If
        End If
    End Function
    ''-------------------------------------------
    ''24、グラフシート、ピボットテーブルレポートの
    ''    移動
    ''    作成した「グラフシート」、「ピボットテーブルレポート」を
    ''    Q312と同じ場所に移動して下さい。
    ''-------------------------------------------
    Private Function CheckQ117() As Boolean
        On Error Resume Next

        Dim myChart As Chart
        Dim myWorksheet As Worksheet
        Q1 = True
        myWorksheet = MyApp.Worksheets("売上集計")
        ' Exactly one chart sheet must exist. Otherwise the function exits before the pivot layout
        ' is looked at.
        If MyApp.Charts.Count <> 1 Then
            Q1 = False
            Exit Function
        End If
        ' The pivot table is found by fixed cells: the grand total in A23 with nothing below it,
        ' and the value header in B3 with nothing to its right. The ElseIf chain reports only the
        ' first mismatch.
        If myWorksheet.Range("A23").Value <> "総計" Then
            Q1 = False
        ElseIf myWorksheet.Range("A24").Value <> "" Then
            Q1 = False
        ElseIf myWorksheet.Range("B3").Value <> "合計 / 金額" Then
            Q1 = False
        ElseIf myWorksheet.Range("C3").Value <> "" Then
            Q1 = False
        End If

        myChart = MyApp.Charts(1)
        If myChart.ChartType <> Excel.XlChartType.xlColumnClustered Then Q1 = False
        ' The first series formula must name the summary sheet, which ties the chart to the pivot
        ' data there.
        If myChart.SeriesCollection(1).formula.IndexOf("売上集計") < 0 Then Q1 = False
    End Function
    ''-------------------------------------------
    ''25、手動による再計算
    ''-------------------------------------------
    Private Function CheckQ118() As Boolean
        On Error Resume Next

        Q1 = True
        ' Calculation must be manual, with no recalculation before saving and no iteration. I20 on
        ' the active sheet must then show 3475, the value from whenever it was last calculated.
        If MyApp.Calculation <> Excel.XlCalculation.xlCalculationManual Then Q1 = False
        If MyApp.CalculateBeforeSave <> False Then Q1 = False
        If MyApp.Iteration <> False Then Q1 = False
        If MyApp.ActiveSheet.Range("I20").Value <> 3475 Then Q1 = False
    End Function
    ''-------------------------------------------
    ''26、スパークラインの作成
    ''    セル【G4：G23】に、スパークラインを
    ''    作成して下さい。
    ''-------------------------------------------
    Private Function CheckQ119() As Boolean
        On Error Resume Next

        Dim mySparklineGroup As SparklineGroup
        Q1 = True
        mySparklineGroup = MyApp.Worksheets(1).Range("$G$4:$G$23").SparklineGroups(1)

        If mySparklineGroup.Type <> Excel.XlSparkType.xlSparkLine Then Q1 = False
        ' Source data is compared as an exact string, so it must be the relative address C4:E23.
        If mySparklineGroup.SourceData <> "C4:E23" Then Q1 = False

        ' Of the point markers, only the high point may be shown. The first, last, low, negative
        ' and general markers must all be hidden.
        If mySparklineGroup.Points.Highpoint.Visible <> True Then Q1 = False
        If mySparklineGroup.Points.Firstpoint.Visible <> False Then Q1 = False
        If mySparklineGroup.Points.Lastpoint.Visible <> False Then Q1 = False
        If mySparklineGroup.Points.Lowpoint.Visible <> False Then Q1 = False
        If mySparklineGroup.Points.Markers.Visible <> False Then Q1 = False
        If mySparklineGroup.Points.Negative.Visible <> False Then Q1 = False
    End Function

    ''' <summary>
    ''' Checks slicer-filtered property data. The workbook must have exactly three worksheets, and
    ''' the source sheet must keep known values. Sheet1 must hold exactly three filtered rows, and
    ''' two slicers must have specific items selected.
    ''' </summary>
    Private Function CheckQ120() As Boolean
        On Error Resume Next

        Dim i As Integer
        Dim myWorkbook As Workbook
        Dim myWorksheet As Worksheet

        Dim mywsSrc As Worksheet
        Dim myslicercacheWalk As Object
        Dim myslicercacheLayout As Object
        Q1 = True
        myWorkbook = MyApp.ActiveWorkbook
        myWorksheet = MyApp.Worksheets("Sheet1")
        mywsSrc = MyApp.Worksheets("物件数")
        If MyApp.Worksheets.Count <> 3 Then
            Q1 = False
            Exit Function
        End If
        With mywsSrc
            If .Range("B4").Value <> "1R" Then Q1 = False
            If .Range("B12").Value <> 11 Then Q1 = False
            If .Range("C12").Value <> 11 Then Q1 = False

        End With
        With myWorksheet
            If .Range("A1").Value <> "物件番号" Then Q1 = False
            If .Range("A5").Value <> "" Then Q1 = False
            ' Rows 2 to 4 each need an ID containing MG00, the expected area name, a value of at
            ' most 5 in column C and layout 1R. A5 must be empty, so exactly three data rows are
            ' expected.
            For i = 2 To 4
                If .Cells(i, 1).Value.IndexOf("MG00") < 0 Then Q1 = False
                If .Cells(i, 2).Value <> "目黒" Then Q1 = False
                If .Cells(i, 3).Value > 5 Then Q1 = False
                If .Cells(i, 4).Value <> "1R" Then Q1 = False
            Next
        End With

        ' Exactly two slicer caches must exist, fetched by name. The walk cache must hold 14 items
        ' and the layout cache 9 before any selection is checked.
        If myWorkbook.SlicerCaches.Count <> 2 Then
            Q1 = False
        Else
            myslicercacheWalk = myWorkbook.SlicerCaches("スライサー_徒歩")
            myslicercacheLayout = myWorkbook.SlicerCaches("スライサー_間取")
            If myslicercacheWalk.SlicerItems.Count <> 14 Then
                Q1 = False   ''14を使ってもいいのだろうか？
            ElseIf myslicercacheLayout.SlicerItems.Count <> 9 Then
                Q1 = False
            Else
                ' Items are looked up by caption. In the walk slicer only six captions are tested,
                ' so the other eight may be selected or not. In the layout slicer all nine items
                ' are named, and only 1R may be selected.
                If myslicercacheWalk.SlicerItems("3").Selected <> True Then Q1 = False
                If myslicercacheWalk.SlicerItems("4").Selected <> True Then Q1 = False
                If myslicercacheWalk.SlicerItems("5").Selected <> True Then Q1 = False
                If myslicercacheWalk.SlicerItems("7").Selected <> False Then Q1 = False
                If myslicercacheWalk.SlicerItems("8").Selected <> False Then Q1 = False
                If myslicercacheWalk.SlicerItems("10").Selected <> False Then Q1 = False

                If myslicercacheLayout.SlicerItems("1R").Selected <> True Then Q1 = False
                If myslicercacheLayout.SlicerItems("1DK").Selected <> False Then Q1 = False
                If myslicercacheLayout.SlicerItems("1K").Selected <> False Then Q1 = False
                If myslicercacheLayout.SlicerItems("1LDK").Selected <> False Then Q1 = False
                If myslicercacheLayout.SlicerItems("2DK").Selected <> False Then Q1 = False
                If myslicercacheLayout.SlicerItems("3DK").Selected <> False Then Q1 = False
                If myslicercacheLayout.SlicerItems("3LDK").Selected <> False Then Q1 = False
                If myslicercacheLayout.SlicerItems("2K").Selected <> False Then Q1 = False
                If myslicercacheLayout.SlicerItems("2LDK").Selected <> False Then Q1 = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Checks the sharing settings of the first workbook. It must be shared and keep change history
    ''' for 20 days, with AutoUpdateFrequency at 0. Conflicting changes must be left for the user to
    ''' resolve.
    ''' </summary>
    Private Function CheckQ121() As Boolean
        On Error Resume Next

        Q1 = True
        If MyApp.Workbooks(1).MultiUserEditing <> True Then Q1 = False
        If MyApp.Workbooks(1).KeepChangeHistory <> True Then Q1 = False
        If MyApp.Workbooks(1).ChangeHistoryDuration <> 20 Then Q1 = False
        If MyApp.Workbooks(1).AutoUpdateFrequency <> 0 Then Q1 = False
        If MyApp.ActiveWorkbook.ConflictResolution <> Excel.XlSaveConflictResolution.xlUserResolution Then Q1 = False
    End Function
    ''-------------------------------------------
    ''29、テンプレートの作成
    ''    Q425で作成したブックをテンプレートに「請求書」と
    ''    いう名前で保存し、「請求書」テンプレートのみから作成できる様にして下さい。
    ''-------------------------------------------
    Private Function CheckQ122() As Boolean
        On Error Resume Next

        Dim myTemplateFileName As String
        Q1 = True
        ' The template must exist in the Microsoft\Templates folder under the user's roaming
        ' application data, saved with the .xltx extension.
        myTemplateFileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Microsoft\Templates\請求書.xltx"
        If FileExist(myTemplateFileName) = False Then
            Q1 = False
        ElseIf MyApp.ActiveWorkbook.Name.ToLower.IndexOf("請求書.xltx") <> 0 Then
            Q1 = False
        End If
    End Function
    ''-------------------------------------------
    ''30、フィールドボタンの非表示設定
    ''    作成されているグラフを選択した時にピボットテーブルの
    ''    フィルターボタンその他すべてのフィールドボタンを
    ''    表示しない様に設定して下さい。
    ''-------------------------------------------
    Private Function CheckQ123() As Boolean
        On Error Resume Next

        Dim myChart As Chart
        Dim myWorksheet As Worksheet
        Q1 = True
        myWorksheet = MyApp.Worksheets("物件数グラフ")
        ' Charts(1) is the first chart sheet, and all of its pivot field buttons must be hidden.
        myChart = MyApp.Charts(1)
        If myChart.ShowAllFieldButtons <> False Then Q1 = False
    End Function
    ''-------------------------------------------
    ''31、関数「CONCATENATE」の入力
    ''    セル範囲【B5：E20】には顧客情報の一部が表示されています。
    ''    これらの顧客情報を<HP>「詳細」の列に関数を利用して
    ''    表示して下さい。
    ''-------------------------------------------
    ''式を入力して、同じならばOK
    ''Q411として
    ''====================================================
    Private Function CheckQ124() As Boolean
        On Error Resume Next

        Dim myFormula As String
        Dim myData As String
        Dim myShimei As String
        Dim myTel As String
        Dim myAddress As String

        Dim i As Integer
        Q1 = True
        ' Each of rows 5 to 20 is checked. E must equal the text of B, C and D joined with no
        ' separator; for example, B "A", C "1" and D "X" require E to read "A1X". E's formula must
        ' also contain =CONCATENATE( exactly as written, since this search is case-sensitive.
        For i = 5 To 20
            myShimei = CStr(MyApp.Worksheets(1).Range("B" & i.ToString).Value)
            myTel = CStr(MyApp.Worksheets(1).Range("C" & i.ToString).Value)
            myAddress = CStr(MyApp.Worksheets(1).Range("D" & i.ToString).Value)
            myData = CStr(MyApp.Worksheets(1).Range("E" & i.ToString).Value)
            If myData <> myShimei & myTel & myAddress Then Q1 = False
            myFormula = CStr(MyApp.Worksheets(1).Range("E" & i.ToString).Formula)
            If myFormula.IndexOf("=CONCATENATE(") < 0 Then Q1 = False
        Next
    End Function
    ''-------------------------------------------
    ''32、近似曲線の作成
    ''    作成されているグラフに下記の必要事項をすべて設定した近似曲線(多項式近似)を追加して
    ''    下さい。
    ''-------------------------------------------
    Private Function CheckQ125() As Boolean
        On Error Resume Next

        Dim myChart As Chart
        Q1 = True
        myChart = MyApp.Worksheets(1).ChartObjects(1).Chart
        ' Series 1 of the first embedded chart must carry exactly one trendline. It must be
        ' polynomial and project forward 3 periods, show neither the equation nor R-squared, and
        ' have a name containing the word for polynomial.
        If myChart.SeriesCollection(1).Trendlines.Count <> 1 Then
            Q1 = False
        Else
            If myChart.SeriesCollection(1).Trendlines(1).Type <> Excel.XlTrendlineType.xlPolynomial Then Q1 = False
            If myChart.SeriesCollection(1).Trendlines(1).Forward <> 3 Then Q1 = False
            If myChart.SeriesCollection(1).Trendlines(1).DisplayEquation <> 0 Then Q1 = False
            If myChart.SeriesCollection(1).Trendlines(1).DisplayRSquared <> 0 Then Q1 = False
            If myChart.SeriesCollection(1).Trendlines(1).Name.IndexOf("多項式") < 0 Then Q1 = False
            ' The chart must also have that one series only, drawn as clustered columns on the
            ' primary axis. A second series fails the check.
            If myChart.SeriesCollection.Count() = 1 Then    '222からずれてる?
                If myChart.SeriesCollection(1).ChartType <> Excel.XlChartType.xlColumnClustered Then Q1 = False
                If myChart.SeriesCollection(1).AxisGroup <> Excel.XlAxisGroup.xlPrimary Then Q1 = False
            Else
                Q1 = False
            End If
        End If
    End Function

    ''-------------------------------------------
    ''34、アドインのインストール　Excel
    ''    登録マクロを実行できる様に、Excelのオプションに
    ''    <HP>「詳細印刷レイアウト」というタブをグループとして作成し、
    ''    そのタブに２３で作成した【詳細印刷レイアウト】マクロを実行する
    ''    「詳細印刷レイアウト」というボタンを作成しリボンに表示する様に
    ''    して下さい。（Q332で作成したブック内に登録されたマクロのみ実行
    ''    できる様にして下さい。）
    ''-------------------------------------------
    Private Function CheckQ126() As Boolean
        On Error Resume Next

        Dim myRead() As Byte
        Dim mystr As String
        Dim startDev, startMacro, startDetail, startXLSM, eof_tabs, start_Button As Integer

        Q1 = True
        ' OfficeUIFile is the ribbon customization file read below. If it is absent, the check
        ' fails before any parsing.
        If FileExist(OfficeUIFile) = False Then
            Q1 = False
            Exit Function
        End If

        Dim mystrStartDev As String = "<mso:tabs><mso:tab idQ=""mso:TabDeveloper""><mso:group "
        Dim mystrStartMacro As String = " label=""登録マクロ"
        Dim mystrStartDetail As String = " label=""詳細印刷レイアウト"""
        Dim mystrStartXLSM As String = "xlsm!詳細印刷レイアウト"
        Dim mystr_eof_tabs As String = "</mso:group></mso:tab></mso:tabs></mso:ribbon>"
        Dim mystrBtnButton As String = "<mso:button "


        '----------ファイルを読み込む----------
        'ファイルを開く
        Dim fs As New System.IO.FileStream(OfficeUIFile, IO.FileMode.Open, IO.FileAccess.Read)
        'ファイルを読み込むバイト型配列を作成する
        ReDim myRead(fs.Length - 1)
        'ファイルの内容をすべて読み込む
        fs.Read(myRead, 0, myRead.Length)
        '閉じる
        fs.Close()

        'バイト型配列を文字列に変換
        mystr = UTF8Encoding.UTF8.GetString(myRead)

        'なんか動かないので手抜き作戦(^^;)
        startDev = mystr.IndexOf(mystrStartDev)
        ' Each search starts from the previous hit, so the markers must appear in this order: the
        ' developer tab group, the macro group label, the button label, the workbook-qualified
        ' macro reference and then the end of the tabs.
        startMacro = mystr.IndexOf(mystrStartMacro, startDev)
        startDetail = mystr.IndexOf(mystrStartDetail, startMacro)
        startXLSM = mystr.IndexOf(mystrStartXLSM, startDetail)
        eof_tabs = mystr.IndexOf(mystr_eof_tabs, startXLSM)

        '順番にチェック
        Q1 = False
        ' A missing marker gives -1. The next IndexOf with that negative start throws, and On
        ' Error Resume Next skips the assignment, leaving that variable at its default 0.
        ' Requiring every position to be above zero rejects both cases.
        If startDev > 0 And startMacro > 0 And startDetail > 0 And startXLSM > 0 And eof_tabs > 0 Then
            Q1 = True
            'グループ内にボタンが複数あったらEXCEL2010EXPERTで何とかしてくれ、ダメだったらゴメン！
            If startDetail - startMacro > 155 Then Q1 = False     '155まではOKするよ！
            If eof_tabs - startXLSM > 72 Then Q1 = False   '詳細印刷レイアウト の後に1つしか無いスペースは0か1(0はここに無い)
            'ボタン２が可能性あり（ふざけてたらゴメン！）
            start_Button = mystr.IndexOf(mystrBtnButton, startXLSM)
            If start_Button > 0 Then Q1 = False
        End If
    End Function

    ''' <summary>
    ''' Checks the first drop-down list on the first sheet. Its list source must be the absolute
    ''' range I10:I15, and the last cell of that range must hold the expected caption.
    ''' </summary>
    Private Function CheckQ127() As Boolean
        On Error Resume Next

        Dim myWorksheet As Worksheet
        Q1 = True
        myWorksheet = MyApp.Worksheets(1)
        If myWorksheet.DropDowns(1).ListFillRange <> "$I$10:$I$15" Then Q1 = False
        If myWorksheet.Range("$I$15").Value <> "10代以下" Then Q1 = False
    End Function


    ''-------------------------------------------
    ''36、マイ テンプレートの場所
    ''    「支社別売上構成比」グラフをドラッグ操作のみでコピーし、
    ''    <HP>は【マイ テンプレートの場所】ディレクトリにchartsという
    ''    フォルダを作成し、そのフォルダに「支社別売上構成比」という
    ''    テンプレートを保存して下さい。
    ''-------------------------------------------
    Private Function CheckQ128() As Boolean
        On Error Resume Next

        Dim myWorksheet As Worksheet
        Dim myChart As Chart
        Dim myTemplateFileName As String
        Q1 = True

        ' The chart template must be a .crtx file in a charts subfolder of the user's Templates
        ' folder. The chart formatting is inspected only if that file exists.
        myTemplateFileName = GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\Microsoft\Templates\charts\支社別売上構成比.crtx"
        If FileExist(myTemplateFileName) = False Then
            Q1 = False
        Else
            '--------------- さらにテスト ----------------------------------------
            myWorksheet = MyApp.Worksheets("年間売上実績")
            ' Takes the first shape on the sales sheet as the chart. Its chart-area fill must be a
            ' corner gradient with several colors, variant 4 and an angle close to the target.
            myChart = myWorksheet.Shapes.item(1).Chart
            With myChart
                If .ChartArea.Format.Fill.GradientStyle <> Microsoft.Office.Core.MsoGradientStyle.msoGradientFromCorner Then Q1 = False
                If .ChartArea.Format.Fill.GradientColorType <> Microsoft.Office.Core.MsoGradientColorType.msoGradientMultiColor Then Q1 = False
                If .ChartArea.Format.Fill.ForeColor.SchemeColor <> 44 Then Q1 = False   ''青
                If .ChartArea.Format.Fill.BackColor.SchemeColor <> 31 Then Q1 = False   ''白
                If ValueCheckWithError(.ChartArea.Format.Fill.GradientDegree, 0.8825, 0.001) = False Then Q1 = False  ''グラデーションの角度がおかしい ''0,8825 干渉があるなぁ
                If .ChartArea.Format.Fill.GradientVariant <> 4 Then Q1 = False   ''グラデーションのバリエーションで 4を指定
                ' Exactly three gradient stops are required, at positions 0, 0.5 and 1. The first
                ' two share one scheme color, and the last uses another.
                If .ChartArea.Format.Fill.GradientStops.Count <> 3 Then
                    Q1 = False
                Else
                    If .ChartArea.Format.Fill.GradientStops(1).Position <> 0 Then Q1 = False
                    If .ChartArea.Format.Fill.GradientStops(2).Position <> 0.5 Then Q1 = False
                    If .ChartArea.Format.Fill.GradientStops(3).Position <> 1 Then Q1 = False
                    If .ChartArea.Format.Fill.GradientStops(1).Color.SchemeColor <> 44 Then Q1 = False   ''0% 青
                    If .ChartArea.Format.Fill.GradientStops(2).Color.SchemeColor <> 44 Then Q1 = False    '50% 青
                    If .ChartArea.Format.Fill.GradientStops(3).Color.SchemeColor <> 31 Then Q1 = False   '100% 白
                End If
            End With
        End If
    End Function

    ''' <summary>
    ''' Verifies that a workbook in the user's Documents folder requires both an open password and a
    ''' write password, by trying to open it in several ways and judging which attempts succeed. It
    ''' closes every open workbook first and leaves the application visible.
    ''' </summary>
    Private Function CheckQ129() As Boolean
        'うーん、EXCEL2010上で指定されたFortmatで保存されたファイルを、読み込み失敗で２つメッセージがでるんだよな
        '何とかならないの？
        On Error Resume Next

        Q1 = True
        Dim myFileName As String = GetFolderPath(System.Environment.SpecialFolder.MyDocuments) & "\1年1組名簿.xlsx"
        Dim openReadOnly As Boolean
        Const adReadPassword As String = "read"
        Const adWritePassword As String = "write"
        openReadOnly = False

        If FileExist(myFileName) = False Then
            Q1 = False   '試しに作ってください
            Exit Function
        End If

        ' All workbooks are closed so the file is opened fresh. From here Q1 starts False, and
        ' only the open that uses both passwords sets it True.
        MyApp.Workbooks.Close()  '考えてみれば、すべてのブックは必要ないOPENできなくなるのはﾀﾞﾒ
        Q1 = False   '以後OPENすれば正解
        'まず、パスワードを指定せずに失敗
        On Error GoTo L0
        MyApp.Workbooks.Open(Filename:=myFileName, ReadOnly:=False, _
            Password:="", WriteResPassword:="")
        Q1 = False
        GoTo L4
L0:
        openReadOnly = False
        On Error GoTo L1
        '読み込みパスワードの書き込みをしてみる　NG
        MyApp.Workbooks.Open(Filename:=myFileName, ReadOnly:=True, _
            Password:=adReadPassword, WriteResPassword:="")
        ' openReadOnly becomes True only after the read-only open with the read password returns.
        ' Control continues past L1 only in that case.
        openReadOnly = True
L1:
        'READ オンリーが開けなければ、全滅作戦
        If openReadOnly <> True Then Exit Function
        '改めて、読み込みパスワードで読み込み可能かチェック
        On Error GoTo L2
        ' Opening for editing with both passwords must succeed for Q1 to become True.
        MyApp.Workbooks.Open(Filename:=myFileName, ReadOnly:=False, _
            Password:=adReadPassword, WriteResPassword:=adWritePassword)  'OK
        Q1 = True
L2:
        'なんかおかしい！EXCEL上では、読み込み時にエラーメッセージが２つですよ
        '読み込みパスワードが有効だからこのメッセージが出ているのでは？なぁ
        On Error GoTo L4
        ' The last attempt reopens the file with the read password but no write password. If that
        ' open succeeds, the write password is not enforced, and Q1 is cleared again.
        MyApp.Workbooks.Close()
        MyApp.Visible = True
        MyApp.Workbooks.Open(Filename:=myFileName, ReadOnly:=False, _
            Password:=adReadPassword, WriteResPassword:="")  'OK
        Q1 = False   '閉じるの失敗いれてないよな
L4:
        ' Every path that reaches L4 leaves the application visible.
        MyApp.Visible = True
    End Function

    ''' <summary>
    ''' Checks the second worksheet. C4 must lie within 10 of -131964 and E4 within 10 of -10000000,
    ''' and only when both values pass must E4's formula contain =FV(.
    ''' </summary>
    Private Function CheckQ130() As Boolean
        On Error Resume Next

        Dim myFormula As String
        ' Both variables are Double, because As applies to every name in the list.
        Dim myResponseE4, myResponseC4 As Double
        Q1 = True

        myFormula = MyApp.Worksheets(2).Range("E4").Formula.ToString
        myResponseE4 = CDbl(MyApp.Worksheets(2).Range("E4").Value)
        myResponseC4 = CDbl(MyApp.Worksheets(2).Range("C4").Value)


        If ValueCheckWithError(myResponseC4, -131964, 10) = False Then
            Q1 = False
        ElseIf ValueCheckWithError(myResponseE4, -10000000, 10) = False Then
            Q1 = False
        Else
            myFormula = myFormula.ToUpper
            If myFormula.IndexOf("=FV(") < 0 Then
                Q1 = False
            End If
        End If
    End Function
End Module
