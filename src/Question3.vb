''' <summary>
''' Fills row 2 of the shared ShikenInfo table with thirty spreadsheet exercises, writing one entry
''' per index from 0 through 29. Each entry gets a workbook file name, a common prompt and exactly
''' one sub-question, which holds the instruction text, a skill code, a rank and scoring values.
''' SetQuestion3 is the only member and runs straight through without branches or loops. The counter
''' i is bumped before every block after the first, so the order of the blocks fixes each exercise's
''' index. Ten entries also get BeforeQuestion/AfterQuestion codes, and some of those get parameter
''' strings, mostly paths built from SourceDir or GetFolderPath(5).
''' </summary>
Module Question3
    ''' <summary>
    ''' Assigns every value with fixed literals or simple path concatenation, so a repeated call
    ''' writes the same contents again. Fields a block does not assign keep whatever value they held
    ''' before the call.
    ''' </summary>
    Public Sub SetQuestion3()
        ' Resume Next means any failing assignment is skipped and execution carries on with the
        ' next line. Examples are an index outside ShikenInfo's bounds, a QuestionInfo array that
        ' was never allocated, or an exception raised inside GetFolderPath. A bad setup therefore
        ' shows up only as missing or stale entries, never as an error from this method.
        On Error Resume Next

        ' Short is ample for both counters here, since SeqNo stays at 2 and i only climbs to 29.
        Dim SeqNo As Short
        Dim i As Short

        ' Every assignment below writes into row 2 of ShikenInfo. Changing this one value moves
        ' all thirty exercises to another row together.
        SeqNo = 2
        ' The first block writes index 0, and each later block adds 1 before writing, so the
        ' thirtieth block ends at index 29. Inserting or removing a block shifts the index of
        ' every block after it by one.
        i = 0

        '=====<  1問目  >===============================================
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-01.xlsx"
        ' Every entry stores this same prompt string. What differs between exercises is the text
        ' placed in QuestionInfo(0).Question.
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ' SetsumonCount is 1 in all thirty blocks, which matches each block filling only slot 0 of
        ' QuestionInfo. If the count is raised for an entry, slots beyond 0 would also have to be
        ' filled by this method.
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
         "　・ワークシート「4-6月売上」のセルE4に入力されている関数のエラーを確認し、セル範囲B4:D4の合計を求めるように数式を修正します。"
        ' In every block the two keyword fields are cleared to Nothing and both ContextIDs are set
        ' to 0. So no entry in this set carries keyword or context data, and the assignments are
        ' explicit rather than relying on earlier contents.
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ' Skill holds a string code rather than a number. Across this method only "1", "2", "3"
        ' and "4" occur, and the four groups together cover all thirty entries: seven, eleven,
        ' eight and four entries respectively.
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "2"
        ' Rank "A", SyouTask 1 and Point1 1 are identical in all thirty blocks. Between entries
        ' only the file name, instruction text, Skill and the optional Before/After fields vary.
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1

        '=====<  2問目  >===============================================
        i = i + 1
        ' The .xlsm extension marks a macro-enabled workbook. Entries 2, 8, 12, 23 and 30 use it,
        ' and the other twenty-five use .xlsx.
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-02.xlsm"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
             "　・現在開かれているブックのクイックアクセスツールバーにマクロ「順位並べ替え」をボタンとして登録します。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "4"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1
        ' This is the first block to assign BeforeQuestion and AfterQuestion. Like entries 11 and
        ' 27, it sets only the two codes and no parameter strings. Entries that skip these
        ' assignments leave the fields holding whatever they held before.
        ShikenInfo(SeqNo, i).QuestionInfo(0).BeforeQuestion = 123
        ShikenInfo(SeqNo, i).QuestionInfo(0).AfterQuestion = 122

        '=====<  3問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-03.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
            "　・配列数式を使用して、単価と数量をかけて売上金額を求める数式をセル範囲D4:D13に入力します。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "2"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1

        '=====<  4問目  >===============================================
        i = i + 1
        ' The instruction for this entry is several lines joined with vbNewLine. The lead line is
        ' indented with one full-width space and each sub-step with two, so the steps read as a
        ' nested list.
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-04.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
         "　・次の指示に従い、ピボットテーブルを作成します。" & vbNewLine & _
         "　　［ドキュメント］フォルダー内のAccessデータベース「売上」の「売上一覧」テーブルを基に、ワークシート「売上一覧」のセルA3にピボットテーブルを作成します。" & vbNewLine & _
         "　　・列ラベルに「営業担当」、行ラベルに「商品名」を設定します。" & vbNewLine & _
         "　　・値に「販売数」の合計を表示します。" & vbNewLine & _
         "　　・スライサーを使用して、営業担当が「斉藤」と「鈴本」のデータのみを表示します。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ' Skill "3" is used by eight entries: 4, 6, 10, 14, 20, 26, 28 and 29.
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "3"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).BeforeQuestion = 101
        ' BeforePara1 joins SourceDir directly to the file name with no separator, so SourceDir
        ' must already end with a path separator. The Para values on the following lines instead
        ' insert "\" themselves. For example, if GetFolderPath(5) returned C:\X, BeforePara2 would
        ' be C:\X\売上.accdb.
        ShikenInfo(SeqNo, i).QuestionInfo(0).BeforePara1 = SourceDir & "売上.accdb"
        ' GetFolderPath(5) must return a folder without a trailing separator. Otherwise this
        ' concatenation, and every other one in the method, produces a doubled backslash.
        ShikenInfo(SeqNo, i).QuestionInfo(0).BeforePara2 = GetFolderPath(5) & "\売上.accdb"
        ' Entry 4 is the only one whose Before and After sides both carry parameter strings.
        ' BeforeQuestion 101 and AfterQuestion 107 appear nowhere else in this method.
        ShikenInfo(SeqNo, i).QuestionInfo(0).AfterQuestion = 107
        ' AfterPara1 repeats the exact path stored in BeforePara2. Both are built separately by
        ' calling GetFolderPath(5) again, so they match only while that call returns the same
        ' value each time.
        ShikenInfo(SeqNo, i).QuestionInfo(0).AfterPara1 = GetFolderPath(5) & "\売上.accdb"
        ' AfterPara2 points into the My Data Sources subfolder and contains a "*". It therefore
        ' describes a pattern: 売上, then a space, then any text, then .odc, rather than one literal
        ' file name.
        ShikenInfo(SeqNo, i).QuestionInfo(0).AfterPara2 = GetFolderPath(5) & "\My Data Sources\" & "売上 *.odc"

        '=====<  5問目  >===============================================
        i = i + 1
        ' File names follow ex03-NN, where NN is the block number, which is always i + 1. For
        ' example, index 4 holds ex03-05.xlsx, and index 29 holds ex03-30.xlsm.
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-05.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
         "　・セルB11にフォームコントロールのコンボボックスを作成します。コンボボックスの入力範囲にセル範囲B4:B8、リンクするセルにセルC13を指定します。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "4"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1

        '=====<  6問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-06.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
         "　・次の指示に従い、ピボットグラフを作成します。" & vbNewLine & _
         "　　・セル範囲A3:G103を基に新規ワークシートにピボットグラフを作成します。" & vbNewLine & _
         "　　・凡例フィールドに「商品名」、軸フィールドに「担当者」を設定します。" & vbNewLine & _
         "　　・値に「数量」の合計を表示します。" & vbNewLine & _
         "　　・グラフの種類を積み上げ縦棒に設定します。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "3"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1

        '=====<  7問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-07.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
            "　・セルC3に現在の日付と時刻を求める関数を入力します。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ' Skill "2" is the most common code here, used by eleven entries: 1, 3, 7, 9, 11, 15, 16,
        ' 18, 19, 23 and 27.
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "2"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1

        '=====<  8問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-08.xlsm"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
             "　・斜体を設定し、条件付き書式を使用して性別が「女」のセルに「濃い赤の文字、明るい赤の背景」の書式を適用するマクロを作成します。このマクロに「性別」という名前を付けて、作業中のブックにのみ保存します（注：その他はすべて既定の設定を使用します）。書式を設定したセルを元に戻し、このマクロを「性別」列のデータに適用します。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "4"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1
        ' Entries 8 and 12 carry the same AfterQuestion code, 124, and the same AfterPara1 string,
        ' and neither sets BeforeQuestion. Changing the pair in one block without the other makes
        ' the two macro entries behave differently.
        ShikenInfo(SeqNo, i).QuestionInfo(0).AfterQuestion = 124
        ShikenInfo(SeqNo, i).QuestionInfo(0).AfterPara1 = "wndclass_desked_gsk"

        '=====<  9問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-09.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
             "　・セルB7に、セル範囲B3:B5に入力されている値を利用して毎月の返済額を求める数式を入力します。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "2"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1

        '=====<  10問目  >===============================================
        i = i + 1
        ' The three-line instruction for this entry follows the same vbNewLine and full-width
        ' indent layout as entries 4 and 6.
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-10.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
         "　・次の指示に従い、ワークシート「ピボット」のピボットテーブルを変更します。" & vbNewLine & _
         "　　・列ラベルの「注文日」を月単位にグループ化します。" & vbNewLine & _
         "　　・行ラベルの「商品名」の下に「顧客名」を追加します。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "3"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1

        '=====<  11問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-11.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
             "　・ブックの計算が自動的に行われないように設定を変更します。再計算は手動でのみ行い、ブックを保存する前に自動計算が行われないようにします。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "2"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1
        ' BeforeQuestion 159 with AfterQuestion 166 here is close to entry 27's pair, 161 with
        ' 167. Both entries set the codes with no Para strings.
        ShikenInfo(SeqNo, i).QuestionInfo(0).BeforeQuestion = 159
        ShikenInfo(SeqNo, i).QuestionInfo(0).AfterQuestion = 166

        '=====<  12問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-12.xlsm"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
             "　・Visual Basic Editorを使用して、マクロ「順位並べ替え」のコードを次のように修正し、修正後のマクロを実行します。" & vbNewLine & _
             "　　・マクロ名を「社員番号並べ替え」に変更します。" & vbNewLine & _
             "　　・並べ替えのキーを「順位」から「社員番号」に変更します。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "4"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1
        ' This code and string duplicate entry 8 value for value.
        ShikenInfo(SeqNo, i).QuestionInfo(0).AfterQuestion = 124
        ShikenInfo(SeqNo, i).QuestionInfo(0).AfterPara1 = "wndclass_desked_gsk"

        '=====<  13問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-13.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
             "　・ブックをパスワード「1234」を設定して暗号化します。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "1"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1
        ' AfterQuestion 113 occurs on entries 13, 17 and 21. Each time AfterPara1 is a full path
        ' under GetFolderPath(5): mostemp.xlsx here, 商品一覧.xml in entry 17, and 売上一覧.xltx in entry
        ' 21.
        ShikenInfo(SeqNo, i).QuestionInfo(0).AfterQuestion = 113
        ShikenInfo(SeqNo, i).QuestionInfo(0).AfterPara1 = GetFolderPath(5) & "\mostemp.xlsx"

        '=====<  14問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-14.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
         "　・ワークシート「集計」に作成されているグラフの合計の系列のみを折れ線グラフに変更し、折れ線グラフは第2軸を使用するように設定します。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ' This entry keeps the default-free layout of the simpler blocks: no Before/After fields
        ' are assigned, so they retain prior contents.
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "3"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1

        '=====<  15問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-15.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
             "　・SUMIFS関数を使用して、セルJ3とセルJ4に入力されている条件の両方を満たす期間の売上金額の合計をセルJ5に求めます。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ' Entries 15, 16, 18 and 19 are plain single-line formula tasks with Skill "2" and no
        ' Before/After fields.
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "2"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1

        '=====<  16問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-16.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
             "　・セルD5に入力した数式をセルD17までコピーすると数式がエラーになります。数式をコピーしてもエラーにならないようにセルD5の数式を修正し、セルD17までコピーします。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "2"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1

        '=====<  17問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-17.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
         "　・［ドキュメント］フォルダーに保存されているXMLデータ「商品一覧」を、ワークシート「商品一覧」のセルA1にXMLテーブルとしてインポートします。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "1"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1
        ' BeforeQuestion 108 is used only by this entry, which is also the only one to fill
        ' BeforePara3.
        ShikenInfo(SeqNo, i).QuestionInfo(0).BeforeQuestion = 108
        ShikenInfo(SeqNo, i).QuestionInfo(0).BeforePara1 = ""
        ' BeforePara2 and BeforePara3 are bare file names with no folder. The After parameters
        ' below are the same two names prefixed with GetFolderPath(5) and a backslash.
        ShikenInfo(SeqNo, i).QuestionInfo(0).BeforePara2 = "商品一覧.xml"
        ShikenInfo(SeqNo, i).QuestionInfo(0).BeforePara3 = "商品一覧.xsd"
        ' Unlike entries 13 and 21, this entry's AfterQuestion 113 also sets AfterPara2, so it
        ' carries two paths instead of one.
        ShikenInfo(SeqNo, i).QuestionInfo(0).AfterQuestion = 113
        ShikenInfo(SeqNo, i).QuestionInfo(0).AfterPara1 = GetFolderPath(5) & "\商品一覧.xml"
        ShikenInfo(SeqNo, i).QuestionInfo(0).AfterPara2 = GetFolderPath(5) & "\商品一覧.xsd"

        '=====<  18問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-18.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
             "　・セルG4が参照しているすべてのセルをトレースします。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ' This is a single-line task whose block writes only the standard fields.
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "2"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1

        '=====<  19問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-19.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
             "　・AVERAGEIF関数を使用して、セルF21に男性の点数の平均を求めます。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "2"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1

        '=====<  20問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-20.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
             "　・グラフシート「ピボットグラフ」に作成されているピボットグラフを変更し、各支店の担当者別の商品の売上金額を表示します。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ' Entry 20 adds to the Skill "3" group, alongside the other chart and pivot tasks in this
        ' method.
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "3"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1

        '=====<  21問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-21.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
             "　・ブックを［ドキュメント］フォルダーに「売上一覧」という名前で、テンプレートとして保存します。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "1"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1
        ' The .xltx extension in AfterPara1 differs from the .xlsx of this entry's QuestionFile.
        ' The stored path names the template file instead of the exercise workbook.
        ShikenInfo(SeqNo, i).QuestionInfo(0).AfterQuestion = 113
        ShikenInfo(SeqNo, i).QuestionInfo(0).AfterPara1 = GetFolderPath(5) & "\売上一覧.xltx"

        '=====<  22問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-22.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
         "　・パスワード「pass」を設定して、ワークシート構成を変更できないようにブックを保護します。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ' Skill "1" covers seven entries: 13, 17, 21, 22, 24, 25 and 30.
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "1"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1

        '=====<  23問目  >===============================================
        i = i + 1
        ' This entry uses a macro-enabled file yet has Skill "2" and no Before/After fields. The
        ' file extension alone therefore does not decide those values.
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-23.xlsm"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
             "　・セルH4を参照しているセルをトレースします。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "2"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1

        '=====<  24問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-24.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
         "　・ピボットテーブルレポートの使用を許可してワークシートを保護します（注意：指示された設定を除いて、既定の設定をそのまま使用します）。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "1"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1

        '=====<  25問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-25.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
             "　・ブックのプロパティのタイトルに「支店別売上高」、分類に「2008年～2010年」、作成者に「佐藤浩二」と設定します。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "1"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1

        '=====<  26問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-26.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
         "　・ゴールシークを利用して、セルF5の入金合計を「175000」にするためには一人あたりの会費をいくらにすればよいかをセルD5に求めます。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ' Entry 26 carries Skill "3" even though its instruction is not about a chart or pivot
        ' table. Skill groups cannot be inferred from the kind of task.
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "3"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1

        '=====<  27問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-27.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
         "　・セルB4に、セルB5がセルB6以上の場合はセルB4の値を表示し、それ以外の場合はセルB4に1を足すための数式を入力します。入力した数式の循環参照を解決するために、反復計算を許可する設定をします（注意：指示された設定を除いて、既定の設定をそのまま使用します）。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "2"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1
        ' These codes pair with entry 11's 159 and 166. Both entries give only the codes, with no
        ' parameter strings.
        ShikenInfo(SeqNo, i).QuestionInfo(0).BeforeQuestion = 161
        ShikenInfo(SeqNo, i).QuestionInfo(0).AfterQuestion = 167

        '=====<  28問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-28.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
         "　・ワークシート「集計」のグラフに2年後までの売上を予測する近似曲線を追加します。近似曲線は指数近似曲線を選択し、近似曲線名は「2年予測」とします（注意：指示された設定を除いて、既定の設定をそのまま使用します）。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "3"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1

        '=====<  29問目  >===============================================
        i = i + 1
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-29.xlsx"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
         "　・ワークシート「担当者別集計」に作成されているピボットテーブルにスライサーを追加し、担当者が「大野」で月が「4月」のデータのみを表示します。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ' Entry 29 is the last Skill "3" entry, and like most in that group it sets no
        ' Before/After fields.
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "3"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1

        '=====<  30問目  >===============================================
        i = i + 1
        ' The last block writes index 29. Adding a thirty-first block would write index 30, which
        ' must exist in ShikenInfo's second dimension. Otherwise the Resume Next handler drops
        ' every assignment for it without notice.
        ShikenInfo(SeqNo, i).QuestionFile = "ex03-30.xlsm"
        ShikenInfo(SeqNo, i).Question = "次の操作を実行してください。"
        ShikenInfo(SeqNo, i).SetsumonCount = 1

        '設問情報
        ShikenInfo(SeqNo, i).QuestionInfo(0).Question = _
         "　・ワークシートを保護します。ただし、セル範囲D4:E19以外は選択できないようにします（注意：指示された設定を除いて、既定の設定をそのまま使用します）。"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(SeqNo, i).QuestionInfo(0).Skill = "1"
        ShikenInfo(SeqNo, i).QuestionInfo(0).Rank = "A"
        ShikenInfo(SeqNo, i).QuestionInfo(0).SyouTask = 1
        ShikenInfo(SeqNo, i).QuestionInfo(0).Point1 = 1
    End Sub

End Module
