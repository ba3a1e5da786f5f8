''' <summary>
''' Fills row 3 of the ShikenInfo table with thirty exercise entries, numbered 4.1 to 4.30 and
''' stored in columns 0 to 29. Each entry sets a workbook file name, the shared instruction sentence
''' and one sub-question in QuestionInfo(0). That sub-question gets its text, a skill code, rank,
''' task count and score. Ten of the entries also set BeforeQuestion and/or AfterQuestion codes,
''' some with path parameters built from SourceDir or GetFolderPath(5). The other entries leave
''' those fields untouched. ShikenInfo must already allow index (3, 29) and hold a QuestionInfo(0)
''' in each of those cells before SetQuestion4 runs.
''' </summary>
Module Question4

    ''' <summary>
    ''' Takes no input and returns nothing. Every value written is either a literal or is built from
    ''' SourceDir and GetFolderPath(5), so a second call rewrites the same thirty entries with the
    ''' same values. The one difference is that the path fields follow whatever those two give at
    ''' the time of the call. Only the fields assigned below change, so a field that an entry does
    ''' not assign keeps the value it had before the call.
    ''' </summary>
    Public Sub SetQuestion4()
        ' With Resume Next, a runtime error in any statement skips only that statement and the
        ' routine continues. Such an error could be an index beyond the bounds of ShikenInfo or
        ' QuestionInfo, or a failure inside GetFolderPath. The caller sees no exception; the
        ' result is an entry left partly filled or holding older values.
        On Error Resume Next

        ' Both indexes are Short. The largest value used below is 29, well inside the range of
        ' that type.
        Dim RowID As Short
        Dim ColID As Short

        ' RowID stays 3 for the whole routine. ColID is set to the exercise number minus one
        ' before each block, so 問題4.1 is stored at ShikenInfo(3, 0) and 問題4.17 at ShikenInfo(3,
        ' 16).
        RowID = 3
        ColID = 0

        '問題4.1
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-01.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ' The leading full-width space and the ・ are part of the stored string; nothing here adds
        ' them at display time. The later entries follow the same layout, and their sub-items use
        ' three full-width spaces before the ・.
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・SUMIFS関数を使用して、項目が「食費」で支払方法が「現金」の集計をセルH4に求めます。なお数式には範囲として登録されている名前を使用します。"
        ' In all thirty entries the keywords are set to Nothing and the context IDs to 0, so no
        ' entry in this routine carries keyword or context data.
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ' Skill is stored as a string, not a number. The values assigned across this routine are
        ' "1", "2", "3" and "4", and this entry uses "2".
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "2" '1:理解 2:技能 3:態度
        ' Rank "A", SyouTask 1 and Point1 1 are identical in all thirty entries, so the row totals
        ' thirty points when one is added per entry.
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点

        '問題4.2
        ColID = 1
        ' Entry 4.2, column 1, with Skill "3". Its ColID assignment has no trailing comment,
        ' unlike the later blocks, but it follows the same number-minus-one rule.
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-02.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ' One string joined with & and line continuations. Each vbCrLf starts a new line, so the
        ' text shows as four lines: the main instruction and three indented sub-items.
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・ワークシート「アンケート結果」のセル範囲A4:F120を基に、ワークシート「アンケート集計」のセルA4から始まる範囲にピボットテーブルを作成し、次のように設定します。" & vbCrLf & _
                                                            "　　　・列ラベルに「種類」を設定します。なお、種類はワークシート「アンケート結果」の種類コード表と同じ順序で表示されるようにします。" & vbCrLf & _
                                                            "　　　・行ラベルに「年齢」を設定し、10歳単位でグループ化します。" & vbCrLf & _
                                                            "　　　・値に「種類」の個数を表示します。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "3" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点

        '問題4.3
        ColID = 2      	'列指定
        ' Entry 4.3, column 2, with a single-line sub-question and Skill "2". Like most entries it
        ' assigns no Before/After fields, so those fields in ShikenInfo(3, 2) keep any earlier
        ' values.
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-03.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・セルD4に、セルA4の製品番号に対応する単価表の単価が表示されるように数式を作成します。さらにセル範囲D5:D22に数式だけをコピーします。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "2" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点

        '問題4.4
        ColID = 3      	'列指定
        ' Entry 4.4, column 3, with Skill "2" and no Before/After fields.
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-04.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・ワークシート「注文明細」のセルG20のエラーの原因を数式の検証機能を使用して確認し、エラーを修正します。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "2" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点

        '問題4.5
        ColID = 4      	'列指定
        ' Entry 4.5, column 4, with Skill "3" and no Before/After fields.
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-05.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・グラフに前年比のデータをマーカー付き折れ線グラフで追加し、第2軸を使用する設定にします。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "3" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点

        '問題4.6
        ColID = 5      	'列指定
        ' Entry 4.6, column 5, with Skill "2". The sub-question names the target range C4:C10
        ' directly in its text.
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-06.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・PHONETIC関数を使用して、漢字の名前からフリガナを取得し、セル範囲C4:C10に表示します。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "2" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点

        '問題4.7
        ColID = 6      	'列指定
        ' Entry 4.7, column 6. This is the first of four .xlsm workbooks in this routine; the
        ' others are 4.13, 4.17 and 4.26.
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-07.xlsm"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・オートフィルターを使用して地区が「関東」の行のデータだけを抽出し、売上高の高い順に表示するマクロを記録します。マクロ名は「関東」とします。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ' First use of Skill "4" in this routine. Entries 4.9, 4.13, 4.26 and 4.28 also use it.
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "4" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点
        ' Only an After code is set here, 125, with one string parameter in AfterPara1. Entry 4.13
        ' passes the identical string with code 124, so a change to that string should be made in
        ' both places if they are meant to agree.
        ShikenInfo(RowID, ColID).QuestionInfo(0).AfterQuestion = 125
        ShikenInfo(RowID, ColID).QuestionInfo(0).AfterPara1 = "wndclass_desked_gsk"

        '問題4.8
        ColID = 7      	'列指定
        ' Entry 4.8, column 7, with Skill "1". It is one of the entries that also sets file paths
        ' for its Before and After codes.
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-08.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・［ドキュメント］フォルダーのXMLファイル「顧客情報」のデータをセルA3にXMLテーブルとしてインポートします。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "1" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点
        ' BeforeQuestion 101 gets two paths to the same file name. BeforePara1 lies under
        ' SourceDir and BeforePara2 under the GetFolderPath(5) folder. SourceDir is joined with no
        ' separator while GetFolderPath(5) gets "\", so SourceDir must already end in a separator.
        ' For example, a SourceDir ending in "\" yields …\顧客情報.xml, while one without would run
        ' the folder name into the file name.
        ShikenInfo(RowID, ColID).QuestionInfo(0).BeforeQuestion = 101
        ShikenInfo(RowID, ColID).QuestionInfo(0).BeforePara1 = SourceDir & "顧客情報.xml"
        ShikenInfo(RowID, ColID).QuestionInfo(0).BeforePara2 = GetFolderPath(5) & "\顧客情報.xml"
        ' AfterQuestion 107 receives exactly the path that BeforePara2 builds. If the file name
        ' changes, the two strings must change together. Entry 4.14 uses the same 101/107 pairing.
        ShikenInfo(RowID, ColID).QuestionInfo(0).AfterQuestion = 107
        ShikenInfo(RowID, ColID).QuestionInfo(0).AfterPara1 = GetFolderPath(5) & "\顧客情報.xml"

        '問題4.9
        ColID = 8      	'列指定
        ' Entry 4.9, column 8, with Skill "4" and no Before/After fields.
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-09.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・ワークシート「注文明細」のセルA19のチェックボックスの表示名を「振り込み」に変更し、初期値でオンの状態にします。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "4" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点

        '問題4.10
        ColID = 9      	'列指定
        ' Entry 4.10, column 9, with Skill "3" and a single-line sub-question.
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-10.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・ワークシート「アンケート集計」のピボットテーブルの下のセルA11の位置に、男性の年代別の好きなお酒の種類を表す「3-D 100％ 積み上げ縦棒」のピボットグラフを作成します。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "3" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点

        '問題4.11
        ColID = 10      	'列指定
        ' Entry 4.11, column 10, with Skill "3".
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-11.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ' Three lines joined by vbCrLf: the main instruction, then one line per scenario with its
        ' three values.
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・セル範囲G12:G14を変化させる次の2つのシナリオを作成し、「夜の部」を表示します。さらに作成したシナリオを基にセルH16の結果を出力するレポートを作成します。" & vbCrLf & _
                                                            "　　　・シナリオ名「昼の部」／ウーロン茶：20、ジュース：10、缶ビール：24" & vbCrLf & _
                                                            "　　　・シナリオ名「夜の部」／ウーロン茶：15、ジュース：5、缶ビール：48"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "3" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点

        '問題4.12
        ColID = 11      	'列指定
        ' Entry 4.12, column 11, with Skill "2" and no Before/After fields.
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-12.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・ワークシート「請求書」のセルC15に入力されている関数にIF関数を組み合わせて、エラーが表示されないように修正します。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "2" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点

        '問題4.13
        ColID = 12      	'列指定
        ' Entry 4.13, column 12, the second .xlsm workbook, with Skill "4".
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-13.xlsm"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・登録されているマクロ「関東」をコピーして、地区が「甲信越」の行のデータだけを抽出し、売上高の高い順に表示するマクロを作成します。マクロ名は「甲信越」とします。作成後、このマクロを実行します。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "4" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点
        ' After code 124 with the same AfterPara1 string that 4.7 passes to code 125.
        ShikenInfo(RowID, ColID).QuestionInfo(0).AfterQuestion = 124
        ShikenInfo(RowID, ColID).QuestionInfo(0).AfterPara1 = "wndclass_desked_gsk"

        '問題4.14
        ColID = 13      	'列指定
        ' Entry 4.14, column 13, with Skill "3".
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-14.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ' The longest text in this routine: five lines joined by vbCrLf, one main line and four
        ' indented sub-items.
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・次の指示に従い、ピボットテーブルを作成します。" & vbCrLf & _
                                                            "　　　・［ドキュメント］フォルダー内のAccessデータベース「分譲マンション」の「T_マンション情報」テーブルを基に、ワークシート「ファミリータイプ」のセルA1にピボットテーブルを作成します。" & vbCrLf & _
                                                            "　　　・列ラベルに「間取り」、行ラベルに「駅名」を設定します。" & vbCrLf & _
                                                            "　　　・値に「ID」の個数を表示します。" & vbCrLf & _
                                                            "　　　・スライサーを使用して、間取りが「3LDK」と「4LDK」のデータのみを表示します。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "3" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点
        ' Same 101 pattern as 4.8, here for an .mdb file. The SourceDir path and the
        ' GetFolderPath(5) path share the name 分譲マンション.mdb.
        ShikenInfo(RowID, ColID).QuestionInfo(0).BeforeQuestion = 101
        ShikenInfo(RowID, ColID).QuestionInfo(0).BeforePara1 = SourceDir & "分譲マンション.mdb"
        ShikenInfo(RowID, ColID).QuestionInfo(0).BeforePara2 = GetFolderPath(5) & "\分譲マンション.mdb"
        ' Here code 107 gets two parameters. AfterPara1 repeats the path BeforePara2 built.
        ' AfterPara2 is a pattern under the My Data Sources subfolder of the same folder. The *
        ' lets it match any name that starts with 分譲マンション and ends in .odc, for example 分譲マンション
        ' T_マンション情報.odc.
        ShikenInfo(RowID, ColID).QuestionInfo(0).AfterQuestion = 107
        ShikenInfo(RowID, ColID).QuestionInfo(0).AfterPara1 = GetFolderPath(5) & "\分譲マンション.mdb"
        ShikenInfo(RowID, ColID).QuestionInfo(0).AfterPara2 = GetFolderPath(5) & "\My Data Sources\分譲マンション*.odc"

        '問題4.15
        ColID = 14      	'列指定
        ' Entry 4.15, column 14, with Skill "2".
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-15.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・数式エラーがオレンジ色で表示されるように設定を変更します。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "2" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点
        ' Codes 166 before and 169 after, with no path parameters. Code 166 also appears as the
        ' After code of 4.25.
        ShikenInfo(RowID, ColID).QuestionInfo(0).BeforeQuestion = 166
        ShikenInfo(RowID, ColID).QuestionInfo(0).AfterQuestion = 169

        '問題4.16
        ColID = 15      	'列指定
        ' Entry 4.16, column 15, with Skill "3" and no Before/After fields.
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-16.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・セルG12とG19に平成18年～22年の半期ごとの小計の推移を表す折れ線スパークラインを作成し、最小値と最大値を揃えます。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "3" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点

        '問題4.17
        ColID = 16      	'列指定
        ' Entry 4.17, column 16. Its workbook is .xlsm, yet its Skill is "2", so the file
        ' extension and the skill code are set independently.
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-17.xlsm"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・セルJ12にAVERAGEIFS関数を使用して、セルJ11に入力された曜日の平均勤務時間を集計します。なお、勤務時間が0の場合は計算対象外とします。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "2" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点

        '問題4.18
        ColID = 17      	'列指定
        ' Entry 4.18, column 17, with Skill "3" and no Before/After fields.
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-18.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・ゴールシークを利用して、セルE6の目標額を「1,000,000」にするためには積立月額をいくらにすればよいかを、セルC5に求めます。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "3" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点

        '問題4.19
        ColID = 18      	'列指定
        ' Entry 4.19, column 18, with Skill "2" and no Before/After fields.
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-19.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・セルF5に、配列数式を使用して、売上金額の合計を計算します。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "2" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点

        '問題4.20
        ColID = 19      	'列指定
        ' Entry 4.20, column 19, with Skill "1".
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-20.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・ブックを［ドキュメント］フォルダーに「集計表」という名前で保存します。保存するときに、ブックの読み取りパスワード「1234」を設定します（注意：指示された設定を除いて、既定の設定をそのまま使用します）。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "1" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点
        ' After code 113 with one full path, 集計表.xlsx in the GetFolderPath(5) folder. Entry 4.27
        ' also uses 113 but with a wildcard pattern, so the same code is given both exact names
        ' and patterns.
        ShikenInfo(RowID, ColID).QuestionInfo(0).AfterQuestion = 113
        ShikenInfo(RowID, ColID).QuestionInfo(0).AfterPara1 = GetFolderPath(5) & "\集計表.xlsx"

        '問題4.21
        ColID = 20      	'列指定
        ' Entry 4.21, column 20, with Skill "1" and no Before/After fields.
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-21.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・ピボットテーブルレポートの使用を許可してワークシート「アンケート集計」を保護します（注意：指示された設定を除いて、既定の設定をそのまま使用します）。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "1" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点

        '問題4.22
        ColID = 21      	'列指定
        ' Entry 4.22, column 21, with Skill "3" and no Before/After fields.
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-22.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・グラフ「漁獲高の推移」に次数が「3」の多項式近似曲線を追加し、近似曲線名を「2年予測」として、2年先までの漁獲高を予測します。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "3" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点

        '問題4.23
        ColID = 22      	'列指定
        ' Entry 4.23, column 22. This is the only file name that does not follow the ex04-NN
        ' pattern.
        ShikenInfo(RowID, ColID).QuestionFile = "練習計画.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・［ドキュメント］フォルダー内の共有ブック「練習計画（修正1）」「練習計画（修正2）」は、現在の共有ブックをコピーして変更したものです。現在の共有ブックのみに、クイックアクセスツールバーに［ブックの比較と反映］ボタンを追加し、「練習計画（修正1）」「練習計画（修正2）」を比較して変更を反映します。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "1" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点
        ' BeforeQuestion 108 takes three parameters. BeforePara2 and BeforePara3 are bare file
        ' names with no folder, unlike the full paths given to code 101 in 4.8 and 4.14.
        ShikenInfo(RowID, ColID).QuestionInfo(0).BeforeQuestion = 108
        ShikenInfo(RowID, ColID).QuestionInfo(0).BeforePara1 = ""
        ShikenInfo(RowID, ColID).QuestionInfo(0).BeforePara2 = "練習計画 （修正1）.xlsx"
        ShikenInfo(RowID, ColID).QuestionInfo(0).BeforePara3 = "練習計画 （修正2）.xlsx"
        ' The AfterPara1 pattern 練習計画 （修正*.* matches both names set just above, 練習計画 （修正1）.xlsx
        ' and 練習計画 （修正2）.xlsx, when they are in the GetFolderPath(5) folder. The half-width space
        ' and the full-width parenthesis must stay identical in all three strings for the match to
        ' hold.
        ShikenInfo(RowID, ColID).QuestionInfo(0).AfterQuestion = 107
        ShikenInfo(RowID, ColID).QuestionInfo(0).AfterPara1 = GetFolderPath(5) & "\練習計画 （修正*.*"

        '問題4.24
        ColID = 23      	'列指定
        ' Entry 4.24, column 23, with Skill "1".
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-24.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・ブックを共有します。その際、変更が競合した場合には保存時に変更箇所を反映する設定にします。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "1" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点
        ' Only an After code, 122, with no parameters.
        ShikenInfo(RowID, ColID).QuestionInfo(0).AfterQuestion = 122

        '問題4.25
        ColID = 24      	'列指定
        ' Entry 4.25, column 24, with Skill "2".
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-25.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・現在のブックは、ブックの計算を手動で行う設定になっています。セルC7の値を「90」に変更し、再計算を実行します。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "2" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点
        ' Codes 162 before and 166 after, with no parameters. The value 166 is the Before code of
        ' 4.15.
        ShikenInfo(RowID, ColID).QuestionInfo(0).BeforeQuestion = 162
        ShikenInfo(RowID, ColID).QuestionInfo(0).AfterQuestion = 166

        '問題4.26
        ColID = 25      	'列指定
        ' Entry 4.26, column 25, the last of the four .xlsm workbooks, with Skill "4" and no
        ' Before/After fields.
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-26.xlsm"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・セルB3にフォームコントロールのボタンを作成し、ブックに登録されているマクロ「抽出解除」を登録します。作成したボタンには「抽出解除」と表示し、マクロを実行します。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "4" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点

        '問題4.27
        ColID = 26      	'列指定
        ' Entry 4.27, column 26, with Skill "1".
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-27.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・顧客情報のテーブルに「10005　ワード機器株式会社」（住所、電話、FAXは空欄）を追加し、「顧客情報最新」という名前のXMLファイルとして［ドキュメント］フォルダーに保存します。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "1" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点
        ' Code 113 again, as in 4.20, but here AfterPara1 ends in *.*. It matches any file in that
        ' folder whose name starts with 顧客情報最新, whatever its extension.
        ShikenInfo(RowID, ColID).QuestionInfo(0).AfterQuestion = 113
        ShikenInfo(RowID, ColID).QuestionInfo(0).AfterPara1 = GetFolderPath(5) & "\顧客情報最新*.*"

        '問題4.28
        ColID = 27      	'列指定
        ' Entry 4.28, column 27, with Skill "4" and no Before/After fields.
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-28.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・ワークシート「注文明細」のセルB20の右端にフォームコントロールのスピンボタンを作成し、ボタンをクリックすることによって、セルB20に「1月」～「12月」が表示されるように設定します。作成したスピンボタンを使用して、セルB20に「3月」と表示します。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "4" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点

        '問題4.29
        ColID = 28      	'列指定
        ' Entry 4.29, column 28, with Skill "3" and no Before/After fields.
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-29.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・ワークシート「アンケート結果」のセルC5とセルC13のデータを「6」に変更し、ピボットグラフを更新します。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "3" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点

        '問題4.30
        ColID = 29      	'列指定
        ' Entry 4.30, column 29, the last and highest index written. Row 3 of ShikenInfo must
        ' reach column 29. With On Error Resume Next in force, a smaller table would drop these
        ' assignments without any error reaching the caller.
        ShikenInfo(RowID, ColID).QuestionFile = "ex04-30.xlsx"      'ブック名
        ShikenInfo(RowID, ColID).Question = "次の操作を実行してください。"
        ShikenInfo(RowID, ColID).SetsumonCount = 1
        ShikenInfo(RowID, ColID).QuestionInfo(0).Question = "　・ピボットテーブルの駅名が「大崎」の物件の詳細情報を別シートに表示します。"
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword1 = Nothing ''キーワード1（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).Keyword2 = Nothing ''キーワード2（指定した文字または*数字のみ）
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID1 = 0 ''コンテキストID1(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).ContextID2 = 0 ''コンテキストID2(指定した文字または*数字のみ)
        ShikenInfo(RowID, ColID).QuestionInfo(0).Skill = "3" '1:理解 2:技能 3:態度
        ShikenInfo(RowID, ColID).QuestionInfo(0).Rank = "A" 'A,B,C
        ShikenInfo(RowID, ColID).QuestionInfo(0).SyouTask = 1 '小タスク数
        ShikenInfo(RowID, ColID).QuestionInfo(0).Point1 = 1 '問題配点

    End Sub

End Module
