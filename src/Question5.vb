''' <summary>
''' Loads the thirty tasks of one mock exam into the shared ShikenInfo table, row 4, using only
''' straight field assignments with no loops, lookups or branches. SetQuestion5 is the only routine
''' here. It writes only the fields it names, so any field it leaves out keeps whatever value it
''' held before the call. Each task gets a workbook name, a common heading, one sub-question in
''' QuestionInfo(0) and scoring attributes. Eleven tasks also get Before/After codes with
''' parameters, and some of those parameters are paths built at run time from SourceDir and
''' GetFolderPath.
''' </summary>
Module Question5
    ''' <summary>
    ''' Fills row 4 of ShikenInfo, which holds the fifth mock exam, with its thirty tasks at indices
    ''' 0 to 29. A section labelled "4-n" stores task n at intQ = n - 1, so "4-1" lands at index 0
    ''' and "4-30" at index 29.
    ''' </summary>
    Public Sub SetQuestion5()
        ' With Resume Next, a failing assignment is skipped and the next statement runs. If an
        ' index is out of range or GetFolderPath raises an error, the routine still returns
        ' normally. The affected field then keeps its earlier value, and no error reaches the
        ' caller.
        On Error Resume Next
        ' Short is plenty for both indices: intStage is always 4 and intQ only goes from 0 to 29.
        Dim intStage As Short
        Dim intQ As Short

        ' Every block below writes through intStage, so this single value decides which row the
        ' whole exam lands in. Changing it moves all thirty tasks together and overwrites whatever
        ' another routine stored in that row.
        intStage = 4
        '***************************************
        '4-1
        intQ = 0
        ' intQ starts at 0 here, and each later block adds 1 before its own assignments. A task's
        ' index therefore comes only from its position in this list: inserting, removing or
        ' reordering a block shifts every task after it.
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-01.xlsx"
        ' All thirty tasks use this same heading string. The task-specific instruction lives in
        ' QuestionInfo(0).Question, not here.
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ' SetsumonCount is 1 in every task, and each block fills only QuestionInfo(0). To add a
        ' second sub-question to a task, raise this count and fill QuestionInfo(1) in the same
        ' block.
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ' The stored text keeps its leading full-width space and bullet, so whatever shows it
        ' displays them exactly as written.
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
         "　・変更箇所を画面に表示し、変更履歴は60日間保持するように設定します（注意：指示された設定を除いて、既定の設定をそのまま使用します）。セルC5を「350」に修正します。"
        ' Keyword1 and Keyword2 are Nothing, and ContextID1 and ContextID2 are 0, in all thirty
        ' tasks. They are still assigned explicitly each time, so earlier values in this row do
        ' not carry over into these fields.
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ' Skill is stored as a one-digit string, not a number. Across this routine the values
        ' split as "1" in 7 tasks, "2" in 11, "3" in 7 and "4" in 5, which adds up to 30.
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "1"
        ' Rank "A", SyouTask 1 and Point1 1 are identical in all thirty tasks, so a sum of Point1
        ' over row 4 comes to 30.
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        '************************************************************************
        '4-2
        intQ += 1
        ' Workbook names follow "ex05-" plus the two-digit task number, so task 4-2 maps to
        ' "ex05-02.xlsx" and task 4-30 to "ex05-30.xlsx". A renamed or inserted block needs a
        ' matching file name.
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-02.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・ウォッチウィンドウを使用して、ワークシート「注文明細」のセルG8の値を確認しながら、ワークシート「割引率」のセルA5の値を「4」に変更します。操作後、ウォッチウィンドウは閉じずに表示したままにします。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "2"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        ' This task is the first one with an After code. 100 appears nowhere else in this routine,
        ' and it is paired with a single text parameter in AfterPara1.
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterQuestion = 100
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterPara1 = "Watch Window"
        '************************************************************************
        '4-3
        intQ += 1
        ' Like 4-1, this block sets no Before or After fields. Nineteen of the thirty tasks follow
        ' this plain pattern, and they rely on whatever those fields already held.
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-03.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・RIGHT関数を使用して、会員番号の右端の1文字を取り出し、セル範囲D4:D10に表示します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "2"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        '************************************************************************
        '4-4
        intQ += 1
        ' Task 4-4 is the first of three tasks that set the same After pair.
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-04.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・通貨表示形式を設定し、「上位10項目」に「濃い緑の文字、緑の背景」の書式を適用するマクロを作成します。このマクロに「ベスト10」という名前を付けて、作業中のブックにのみ保存します（注：その他はすべて既定の設定を使用します）。書式を設定したセルを元に戻し、このマクロを「売上高」列のデータに適用します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "4"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        ' AfterQuestion 124 with this exact AfterPara1 string appears in tasks 4-4, 4-7 and 4-23.
        ' If you change the pair in one place, check whether the other two should change as well.
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterQuestion = 124
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterPara1 = "wndclass_desked_gsk"
        '************************************************************************
        '4-5
        intQ += 1
        ' A plain task: it has only the shared fields and the instruction text.
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-05.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・入力規則に合わない値が入力されているセルをマークします。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "2"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        '************************************************************************
        '4-6
        intQ += 1
        ' A plain task with Skill "1". It sets no Before or After fields.
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-06.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・新しいウィンドウを開き、ワークシート「個人負担額」とワークシート「健保料額」を上下に並べて表示します。シート構成とウィンドウ構成が変更できないように任意のパスワードを設定してブックを保護します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "1"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        '************************************************************************
        '4-7
        intQ += 1
        ' Only tasks 4-7 and 4-23 use an .xlsm workbook. All the others use .xlsx.
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-07.xlsm"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・セル範囲J1:K2の範囲内にフォームコントロールのボタンを作成し、マクロ「点数順」を登録します。作成したボタンには「点数順」と表示します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "4"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        ' This is the same 124 pair as in 4-4 and 4-23.
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterQuestion = 124
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterPara1 = "wndclass_desked_gsk"
        '************************************************************************
        '4-8
        intQ += 1
        ' Task 4-8 sets both a Before code and an After code but no parameters for either.
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-08.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・セルF5に入力された数式の循環参照を解決するために、反復計算を許可する設定にし、最大反復回数を「50」回にします（注意：指示された設定を除いて、既定の設定をそのまま使用します）。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "2"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        ' 161 and 167 appear only in this task. Task 4-21 follows the same shape with 163 and 171,
        ' and neither task sets any Before or After parameter.
        ShikenInfo(intStage, intQ).QuestionInfo(0).BeforeQuestion = 161
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterQuestion = 167
        '************************************************************************
        '4-9
        intQ += 1
        ' Task 4-9 has the most Before and After fields of any task: one Before code with two
        ' parameters and one After code with two parameters.
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-09.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ' The instruction is built from five lines joined by vbCrLf. Each sub-line starts with
        ' more full-width spaces than the first line, so the stored text carries its own
        ' indentation.
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・次の指示に従い、ピボットテーブルを作成します。" & vbCrLf & _
          "　　　・［ドキュメント］フォルダー内のAccessデータベース「上半期売上」の「売上一覧」テーブルを基に、ワークシート「ピボット」のセルA1にピボットテーブルを作成します。" & vbCrLf & _
          "　　　・行ラベルに「支店名」、列ラベルに「商品名」を設定します。" & vbCrLf & _
          "　　　・値に「数量」の合計を表示します。" & vbCrLf & _
          "　　　・スライサーを使用して、支店名が「新宿支店」と「大宮支店」のデータのみを表示します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "3"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        ' BeforeQuestion 101 is used only by this task. Its two parameters name a source file and
        ' a destination file with the same name.
        ShikenInfo(intStage, intQ).QuestionInfo(0).BeforeQuestion = 101
        ' SourceDir is concatenated directly with no "\" added, so the result is a valid path only
        ' if SourceDir already ends with a separator. The GetFolderPath paths below add "\"
        ' themselves.
        ShikenInfo(intStage, intQ).QuestionInfo(0).BeforePara1 = SourceDir & "上半期売上.accdb"
        ' CSIDL_PERSONAL identifies the user's Documents folder, the same folder the instruction
        ' text calls ［ドキュメント］. GetFolderPath runs each time SetQuestion5 runs, so the path is
        ' fixed when the table is filled, not when the task is used.
        ShikenInfo(intStage, intQ).QuestionInfo(0).BeforePara2 = GetFolderPath(CSIDL_PERSONAL) & "\上半期売上.accdb"
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterQuestion = 107
        ' This is the same Documents path as BeforePara2, so the Before step and the After step
        ' refer to one file. Keep the two strings identical if the file name changes.
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterPara1 = GetFolderPath(CSIDL_PERSONAL) & "\上半期売上.accdb"
        ' Because of the asterisk, this is a file-name pattern rather than a single path. It
        ' matches any .odc file under "My Data Sources" in Documents whose name starts with the
        ' database's base name.
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterPara2 = GetFolderPath(CSIDL_PERSONAL) & "\My Data Sources\上半期売上*.odc"
        '************************************************************************
        '4-10
        intQ += 1
        ' A plain task: it has only the shared fields and the instruction text.
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-10.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
         "　・「人数」を「50」に変化させるシナリオ「50人参加」を作成して、表示します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "3"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        '************************************************************************
        '4-11
        intQ += 1
        ' A plain task with Skill "2".
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-11.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・COUNTIF関数を使用して、「会員種別」が「一般」の会員数をセルM4に求めます。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "2"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        '************************************************************************
        '4-12
        intQ += 1
        ' Task 4-12 is the first of three tasks that use AfterQuestion 113 with a full path in
        ' AfterPara1. The other two are 4-14 and 4-27.
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-12.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
         "　・ワークシート「4-6月売上」のグラフを「売上グラフ」という名前でテンプレートとして保存します（注意：指示された設定を除いて、既定の設定をそのまま使用します）。保存したテンプレートをワークシート「7-9月売上」のグラフに適用します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "3"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        ' The line continuation joins the CSIDL_APPDATA folder with
        ' "\Microsoft\Templates\charts\売上グラフ.crtx". The file's base name repeats the template name
        ' in the instruction text, so the two must change together.
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterQuestion = 113
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterPara1 = GetFolderPath(CSIDL_APPDATA) & _
                     "\Microsoft\Templates\charts\売上グラフ.crtx"
        '************************************************************************
        '4-13
        intQ += 1
        ' Task 4-13 has no extra fields, but its instruction is multi-line.
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-13.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ' The instruction has four lines joined by vbCrLf: a main line and three indented detail
        ' lines.
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
         "　・セル範囲J4:J44は、現在の日付以降の日付が入力できないように設定し、違反するデータを入力した場合は、次のようなエラーメッセージが表示されるようにします。" & vbCrLf & _
         "　　　・スタイル:  停止" & vbCrLf & _
         "　　　・タイトル:  エラー" & vbCrLf & _
         "　　　・エラーメッセージ：現在の日付以降の日付は入力できません。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "1"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        '************************************************************************
        '4-14
        intQ += 1
        ' Task 4-14 uses AfterQuestion 113 again, this time with a file in Documents.
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-14.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・現在のブックに、既存のXMLの対応付けを使用して、XML要素を対応付けます。さらに現在のワークシートをXMLファイルとして、「前期売上XML」という名前で、［ドキュメント］フォルダーにエクスポートします。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "1"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterQuestion = 113
        ' The base name "前期売上XML" must match the export name given in the instruction text above.
        ' Only the ".xml" extension is added here.
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterPara1 = GetFolderPath(CSIDL_PERSONAL) & "\前期売上XML.xml"
        '************************************************************************
        '4-15
        intQ += 1
        ' A plain task with Skill "4". Like 4-28, it is a Skill "4" task that sets no After pair.
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-15.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
         "　・セルD7に物件種別を選択するフォームコントロールのコンボボックスを作成します。リストにはセル範囲I4:I8の種別が表示され、セルG7にリンクする設定にします。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "4"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        '************************************************************************
        '4-16
        intQ += 1
        ' A plain task with Skill "3".
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-16.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・「体力テスト1学期」「体力テスト2学期」「体力テスト3学期」という名前が定義されている範囲のデータを上端行と左端列を基準に統合し、平均を新しいワークシートのセルA1以降に表示します。ワークシート名は「体力テスト平均」とします。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "3"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        '************************************************************************
        '4-17
        intQ += 1
        ' A plain task with Skill "3".
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-17.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
         "　・新しいワークシートのセルA10の位置にピボットグラフを作成して、日付ごとの定食の売上数量を表示します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "3"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        '************************************************************************
        '4-18
        intQ += 1
        ' A plain task with Skill "1".
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-18.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・ブックに「部員数」という名前の新しいプロパティを定義して、種類を「数値」、値を「25」に設定し、最終版にします。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "1"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        '************************************************************************
        '4-19
        intQ += 1
        ' A plain task with Skill "2".
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-19.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・SUMIFS関数を使用して、「営業部」の「出張旅費」の合計をセルD30に求めます。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "2"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        '************************************************************************
        '4-20
        intQ += 1
        ' A plain task with Skill "3".
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-20.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・ピボットテーブルを新しいワークシートに作成して、行ラベルに「入会日」、列ラベルに「会員種別」、値に「No.」の個数を表示します。入会日は月単位でグループ化します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "3"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        '************************************************************************
        '4-21
        intQ += 1
        ' Task 4-21 has the same shape as 4-8: a Before code and an After code, with no
        ' parameters.
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-21.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・現在のワークシートで発生しているエラーをチェックし、エラーの内容が「矛盾した数式」である場合に、そのセルの数式を上のセルからコピーします。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "2"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        ' 163 and 171 appear only in this task.
        ShikenInfo(intStage, intQ).QuestionInfo(0).BeforeQuestion = 163
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterQuestion = 171
        '************************************************************************
        '4-22
        intQ += 1
        ' Task 4-22 sets only an After code.
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-22.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・グラフのデータソースを変更して、「硬式野球部　打率表」の「伊集院元」のデータまで表示されるようにし、グラフを新しいグラフシート「個人別成績グラフ」に移動します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "3"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        ' 136 appears only here, and no AfterPara field is set with it.
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterQuestion = 136
        '************************************************************************
        '4-23
        intQ += 1
        ' Task 4-23 is the second .xlsm task, and it is the third and last user of the 124 pair.
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-23.xlsm"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・ワークシート「納品書」の［領収書押印］ボタンとマクロ「押印」を削除します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "4"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        ' This is the same 124 code and the same AfterPara1 string as in tasks 4-4 and 4-7.
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterQuestion = 124
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterPara1 = "wndclass_desked_gsk"
        '************************************************************************
        '4-24
        intQ += 1
        ' A plain task with Skill "1".
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-24.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・ワークシートにパスワード「123456」を設定して保護します。ただし、セル範囲B4:B7とD5:E5以外は選択できないようにします（注意：指示された設定を除いて、既定の設定をそのまま使用します）。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "1"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        '************************************************************************
        '4-25
        intQ += 1
        ' A plain task with Skill "2".
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-25.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・セルB9に、セルA9に入力されたコードに対応する科目表の科目が表示されるように数式を作成します。なお、IF関数と組み合わせて、コードが入力されていないときはエラーが表示されないようにします。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "2"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        '************************************************************************
        '4-26
        intQ += 1
        ' A plain task with Skill "2".
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-26.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・セルG4のエラーの原因を数式の検証機能を使用して確認し、エラーを修正します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "2"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        '************************************************************************
        '4-27
        intQ += 1
        ' Task 4-27 is the only task that sets BeforeQuestion 108 and the only one that uses
        ' BeforePara3.
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-27.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・［ドキュメント］フォルダーに保存されているXMLデータ「支店別売上」を、ワークシート「支店別売上」のセルA1にXMLテーブルとしてインポートします。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "1"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).BeforeQuestion = 108
        ' BeforePara1 is set explicitly here, so a value left over from an earlier call does not
        ' remain in this field.
        ShikenInfo(intStage, intQ).QuestionInfo(0).BeforePara1 = ""
        ' BeforePara2 and BeforePara3 are bare file names without a folder. AfterPara1 and
        ' AfterPara2 give the same two names as full paths in Documents, so all four strings must
        ' stay in step with the "支店別売上" name in the instruction text.
        ShikenInfo(intStage, intQ).QuestionInfo(0).BeforePara2 = "支店別売上.xml"
        ShikenInfo(intStage, intQ).QuestionInfo(0).BeforePara3 = "支店別売上.xsd"
        ' This is the third use of AfterQuestion 113, and the only one that also sets AfterPara2.
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterQuestion = 113
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterPara1 = GetFolderPath(CSIDL_PERSONAL) & "\支店別売上.xml"
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterPara2 = GetFolderPath(CSIDL_PERSONAL) & "\支店別売上.xsd"
        '************************************************************************
        '4-28
        intQ += 1
        ' A plain task with Skill "4".
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-28.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・セルE9のスピンボタンをクリックすることによって、セルD9に500ずつ増加する500～8000までの値が入力できるように設定します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "4"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        '************************************************************************
        '4-29
        intQ += 1
        ' A plain task with Skill "2".
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-29.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・セルF4の参照先のすべてのセルをトレースします。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "2"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        '************************************************************************
        '4-30
        intQ += 1
        ' This last block writes index 29. A 31st block would write index 30; if ShikenInfo's
        ' second dimension stops at 29, those writes fail, and under Resume Next they are skipped
        ' without any visible error.
        ShikenInfo(intStage, intQ).QuestionFile = "ex05-30.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ' The final task is plain like most others. After this block, intQ holds 29 and nothing
        ' else runs before the routine returns.
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = _
          "　・COUNTIFS関数を使用して、築年数が5年未満で、家賃が10万円以下の物件数をセルL4に求めます。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "2"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = 1
        '************************************************************************
    End Sub
End Module
