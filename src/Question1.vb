' Fills stage 0 of the shared ShikenInfo array with thirty spreadsheet exercises, one per slot
' from index 0 to 29, each tied to a workbook file named ex01-01 through ex01-30. Each block
' writes the workbook name, a common lead-in sentence and a single sub-item in QuestionInfo(0).
' That sub-item holds the task text, a Skill string, Rank, SyouTask and a one-point score, and
' then the slot counter advances. A few entries also set BeforeQuestion, AfterQuestion or
' AfterPara1, and every other entry leaves those fields as the array already holds them. The sub
' returns nothing and needs ShikenInfo and its QuestionInfo arrays allocated large enough before
' it runs; its whole effect is seen through that shared array.
Option Strict Off
Option Explicit On
Module Question1
    ''' <summary>
    ''' Every call rewrites the same thirty slots with the same constant values. The exceptions are
    ''' the folder-based paths in AfterPara1, which are recomputed from the current user's special
    ''' folders on each call. For one user, calling it twice leaves the array exactly as calling it
    ''' once does.
    ''' </summary>
    Public Sub SetQuestion1()
        ' Single score applied to Point1 of every entry below, so each of the thirty exercises is
        ' worth one point. Changing this constant changes all of them at once, with no per-entry
        ' override in this sub.
        Const conPoint As Short = 1
        ' First index into ShikenInfo. It is set to 0 once and never changed, so every entry
        ' written here belongs to the same stage.
        Dim intStage As Short
        ' Second index into ShikenInfo, counting exercises. It starts at 0 and rises by one
        ' between blocks, so workbook ex01-N lands in slot N - 1; for example ex01-08 ends up in
        ' slot 7.
        Dim intQ As Short

        ' With Resume Next in force, any runtime error in an assignment below is skipped silently
        ' and the sub moves on to the next statement. Examples are an index beyond the bounds of
        ' ShikenInfo or an unallocated QuestionInfo array. A wrongly sized array therefore shows
        ' up only as missing or stale entries, never as an exception reaching the caller.
        On Error Resume Next

        ' Both indices are reset explicitly before the first block, so the numbering does not
        ' depend on any earlier state of these locals.
        intStage = 0
        intQ = 0

        '第1回
        '問題1

        ShikenInfo(intStage, intQ).QuestionFile = "ex01-01.xlsx"
        ' Every entry uses this same lead-in sentence; the wording specific to the exercise goes
        ' in QuestionInfo(0).Question instead.
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ' SetsumonCount is 1 for each entry and only QuestionInfo(0) is ever filled, so the count
        ' matches the one sub-item written. Adding a second sub-item would mean filling
        ' QuestionInfo(1) and raising this count together.
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ' Each task text in this sub begins with a full-width space and a bullet mark, and the
        ' text is stored exactly as it will be shown.
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・ワークシートにパスワード「1122」を設定して保護します。ただし、セル範囲D4:D23は編集ができるようにします（注意：指示された設定を除いて、既定の設定をそのまま使用します）。"
        ' The two Keyword fields and the two ContextID fields are set to Nothing in every block.
        ' In VB this gives each field its type's default value and clears anything a previous call
        ' left in the slot.
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ' Skill is stored as a string, not a number. Across the thirty entries it takes only the
        ' values "1" to "4", while Rank is "A" and SyouTask is 1 in each entry.
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "1"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        ' intQ + 1 is computed as Integer and narrowed back to Short implicitly, which compiles
        ' only because Option Strict is Off. Each block must end with this increment; without it
        ' the next block would overwrite the slot just filled.
        intQ = intQ + 1

        ' Slot 1, Skill "2". Slot positions come only from the running counter, not from the file
        ' name. Inserting a new block anywhere above the last one shifts every later exercise up
        ' by one slot.
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-02.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・ワークシート「請求書」のセルF3に今日の日付を表示する関数を入力します。日付は「20xx年xx月xx日」の形式で表示します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "2"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        intQ = intQ + 1

        ' Slot 2, Skill "3".
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-03.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・グラフシート「物件数グラフ」のピボットグラフを、間取別の物件数を表す3-D積み上げ縦棒に変更します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "3"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        intQ = intQ + 1

        ' Slot 3, Skill "1". Skill values do not follow file order, so they cannot be derived from
        ' intQ and must be written per entry.
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-04.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・ブックのプロパティのタイトルを「1年1組」、作成者を「加藤一郎」とし、「校外秘」という名前の新しいプロパティを定義して、種類を「はい/いいえ」、値を「はい」に設定します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "1"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        intQ = intQ + 1

        ' Slot 4, Skill "2".
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-05.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・セル範囲D5:D20のエラーを無視する設定にします。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "2"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        intQ = intQ + 1

        ' Slot 5, Skill "3".
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-06.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・グラフ「売上高推移（営業部別）」の合計の系列のみを折れ線グラフ「マーカー付き折れ線」に変更し、第2軸を設定します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "3"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        intQ = intQ + 1

        ' Slot 6, Skill "2".
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-07.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・セルC4を参照しているセルをトレースします。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "2"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        intQ = intQ + 1

        ' Slot 7 is the first workbook with the .xlsm extension, the macro-enabled workbook
        ' format, which matches a task that registers a macro. Slots 15, 19 and 25 use the same
        ' extension.
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-08.xlsm"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・ワークシート「納品書」のセル範囲I2:J2の範囲内にフォームコントロールのボタンを作成し、領収書に社判を押印するマクロ「押印」を登録します。作成したボタンには「領収書押印」と表示します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "4"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint
        ' AfterQuestion and AfterPara1 are set here but not on most entries. Where a block omits
        ' them, the values already in the shared array for that slot remain, so moving these
        ' fields between blocks needs care.
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterQuestion = 124
        ' AfterPara1 here is a fixed string, unlike the later entries where it is a file path
        ' built at run time.
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterPara1 = "wndclass_desked_gsk"

        intQ = intQ + 1

        ' Slot 8, Skill "3".
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-09.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ' The task text spans three lines joined with vbCrLf, so the displayed instruction
        ' contains Windows line breaks. It is the only entry in this sub built this way.
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・ワークシート「売上集計」内のピボットテーブルのレイアウトを次のように変更します。" & vbCrLf & "　　　・「合計/数量」を削除します。" & vbCrLf & "　　　・「商品名」を行ラベルから列ラベルに変更します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "3"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        intQ = intQ + 1

        ' Slot 9, Skill "2"; it names a specific worksheet function in the task text.
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-10.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・COUNTIFS関数を使用して、「キンダー」クラスが「第2球技場」を使用する回数をセルC18に求めます。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "2"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        intQ = intQ + 1

        ' Slot 10, Skill "2".
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-11.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・ワークシート全体のエラーの数式とその内容をチェックし、エラーを修正します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "2"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        intQ = intQ + 1

        ' Slot 11, Skill "2".
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-12.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・配列数式を使用して、セルF10に、各生徒の良い方の記録の平均を求めます。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "2"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        intQ = intQ + 1

        ' Slot 12, Skill "1".
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-13.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・変更履歴を記録します。ワークシート「売上一覧」のセル範囲A4:F134に加えられた変更のみ画面に強調表示するようにします（注意：指示された設定を除いて、既定の設定をそのまま使用します）。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "1"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        intQ = intQ + 1

        ' Slot 13, Skill "2".
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-14.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・ワークシート「借入可能額」のセルD4に、返済額、期間、利率から借入可能額を求める数式を入力します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "2"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        intQ = intQ + 1

        ' Slot 14, Skill "4". It is a plain .xlsx workbook even though the task concerns a form
        ' control.
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-15.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・セルD13にフォームコントロールのチェックボックスを作成します。チェックボックス名を「資料希望」、値をオンの状態とし、リンクするセルにセルA13を指定します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "4"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        intQ = intQ + 1

        ' Slot 15 is an .xlsm workbook. It carries the same AfterQuestion and AfterPara1 pair as
        ' slot 7, so both entries hold identical values in those fields.
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-16.xlsm"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・登録されているマクロ「データ消去」のデータを消去するセル範囲にセルB4とセル範囲E15:E23を追加し、修正後のマクロを実行します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "4"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterQuestion = 124
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterPara1 = "wndclass_desked_gsk"

        intQ = intQ + 1

        ' Slot 16, Skill "3".
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-17.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・ワークシート「売上集計」のピボットテーブルの行ラベルの「日付」と値の「合計/数量」を削除し、集合縦棒のピボットグラフを新規シートに作成します（注意：指示された設定を除いて、既定の設定をそのまま使用します）。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "3"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        intQ = intQ + 1

        ' Slot 17, Skill "2".
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-18.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・ブックの計算が自動的に行われないように設定を変更します。再計算は手動でのみ行い、ブックを保存する前に自動計算が行われないようにします。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "2"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint
        ' Slot 17 is the only entry in this sub that sets BeforeQuestion. It also sets
        ' AfterQuestion without AfterPara1, so AfterPara1 keeps whatever the array already held
        ' for this slot.
        ShikenInfo(intStage, intQ).QuestionInfo(0).BeforeQuestion = 159
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterQuestion = 166

        intQ = intQ + 1

        ' Slot 18, Skill "3".
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-19.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・セル範囲G4:G23に、1～3学期の成績の推移を表す折れ線スパークラインを作成し、スパークラインに頂点（山）を表示します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "3"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        intQ = intQ + 1

        ' Slot 19, Skill "3", again an .xlsm workbook.
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-20.xlsm"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・ワークシート「物件数」のピボットテーブルに、スライサーを使用して、間取りが「1R」で徒歩「5」分以内の最寄り駅別の物件数を表示します。続いて、該当する「目黒」の物件の詳細を別シートに表示します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "3"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        intQ = intQ + 1

        ' Slot 20, Skill "1".
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-21.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・ブックを共有します。その際、変更履歴を20日間保持する設定にします。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "1"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        intQ = intQ + 1

        ' Slot 21, Skill "1".
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-22.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・ブックを「請求書」という名前のテンプレートとして、［Templates］フォルダーに保存します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "1"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint
        ' Slot 21 pairs AfterQuestion with a full file path in AfterPara1. Slots 27 and 28 use the
        ' same AfterQuestion value with different paths.
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterQuestion = 113
        ' The path is built at call time from the current user's ApplicationData folder plus a
        ' fixed tail. If that folder is <AppData>, the result is
        ' <AppData>\Microsoft\Templates\請求書.xltx, and .xltx is the workbook template format named
        ' in the task.
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterPara1 = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Microsoft\Templates\請求書.xltx"

        intQ = intQ + 1

        ' Slot 22, Skill "3".
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-23.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・グラフシート「物件数グラフ」のピボットグラフのフィールドボタンをすべて非表示にします。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "3"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        intQ = intQ + 1

        ' Slot 23, Skill "2"; it names a specific worksheet function in the task text.
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-24.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・CONCATENATE関数を使用して、「店舗区分」、「配送区分」、「受注No」を結合して「伝票番号」を作成し、セル範囲E5:E20に表示します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "2"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        intQ = intQ + 1

        ' Slot 24, Skill "3".
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-25.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・グラフ「売上高推移（全社）」に多項式近似曲線を追加し、3年後まで予測します（注意：指示された設定を除いて、既定の設定をそのまま使用します）。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "3"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        intQ = intQ + 1

        ' Slot 25, Skill "4", an .xlsm workbook.
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-26.xlsm"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・［開発］タブに新しいグループを作成し、名前を「登録マクロ」に変更します。作成したグループにマクロ「詳細印刷レイアウト」のボタンを登録します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "4"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint
        ' Slot 25 sets AfterQuestion only, with no AfterPara1, so that field keeps its existing
        ' value for this slot.
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterQuestion = 122

        intQ = intQ + 1

        ' Slot 26, Skill "4".
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-27.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・年齢を選択するコンボボックスのリストの「20代」の下に「10代以下」を追加します。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "4"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

        intQ = intQ + 1

        ' Slot 27, Skill "3".
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-28.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・グラフエリアの塗りつぶしの色をグラデーションの「淡色のバリエーション」の「右下隅から」に変更し、グラフを「支社別売上構成比」という名前でグラフのテンプレートとして保存します（注意：指示された設定を除いて、既定の設定をそのまま使用します）。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "3"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterQuestion = 113
        ' AfterPara1 here is built from the folder GetFolderPath returns for ApplicationData. It
        ' ends in a wildcard, 支社別*.crtx under Templates\charts, so it names a pattern rather than
        ' one exact file; .crtx is the chart template format.
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterPara1 = GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Microsoft\Templates\charts\支社別*.crtx"

        intQ = intQ + 1

        ' Slot 28, Skill "1".
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-29.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・ブックを［ドキュメント］フォルダーに「1年1組名簿」という名前で保存します。保存するときに、読み取りパスワード「read」、書き込みパスワード「write」を設定してブックを保護します（注意：指示された設定を除いて、既定の設定をそのまま使用します）。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "1"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterQuestion = 113
        ' The path joins the MyDocuments special folder with a fixed file name ending in .xlsx. It
        ' therefore varies by user and is fixed at the moment this sub runs.
        ShikenInfo(intStage, intQ).QuestionInfo(0).AfterPara1 = GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\1年1組名簿.xlsx"

        intQ = intQ + 1

        ' Slot 29 is the last one filled and no increment follows it. intQ ends at 29, and thirty
        ' slots, 0 through 29, hold stage 0 exercises.
        ShikenInfo(intStage, intQ).QuestionFile = "ex01-30.xlsx"
        ShikenInfo(intStage, intQ).Question = "次の操作を実行してください。"
        ShikenInfo(intStage, intQ).SetsumonCount = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Question = "　・ゴールシークを利用して、ワークシート「借入残高（10年後）」のセルE4の残高を「-10,000,000」にするためには返済月額をいくらにすればよいかを、セルC4に求めます。"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID1 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).ContextID2 = Nothing
        ShikenInfo(intStage, intQ).QuestionInfo(0).Skill = "3"
        ShikenInfo(intStage, intQ).QuestionInfo(0).Rank = "A"
        ShikenInfo(intStage, intQ).QuestionInfo(0).SyouTask = 1
        ShikenInfo(intStage, intQ).QuestionInfo(0).Point1 = conPoint

    End Sub


End Module
