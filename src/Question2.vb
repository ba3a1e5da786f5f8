''' <summary>
''' Loads thirty fixed spreadsheet-exercise entries into the shared ShikenInfo table, all under
''' first index 1 and second indexes 0 through 29. SetQuestion2 adds one to a column counter before
''' each block, so an entry's slot depends only on where its block sits in the routine. Each entry
''' stores a workbook file name, a shared heading and a single sub-question in QuestionInfo(0) with
''' its skill, rank and point fields. A few entries also set BeforeQuestion, AfterQuestion or
''' AfterPara1, and two of those build a folder path at the moment the routine runs. Fields an entry
''' does not assign keep whatever that slot held before the call.
''' </summary>
Module Question2
    ''' <summary>
    ''' Writes only slots (1, 0) through (1, 29) of ShikenInfo. Calling it again stores the same
    ''' values again, and the fields a block skips stay as they were, so it never clears an earlier
    ''' entry. For an entry to be stored, ShikenInfo must allow index (1, 29) and each entry's
    ''' QuestionInfo must allow element 0 before this runs.
    ''' </summary>
    Sub SetQuestion2()
        ' Under Resume Next, a statement that raises an error is skipped and the next line runs. A
        ' bad index, a failed QuestionInfo access or a GetFolderPath call that throws therefore
        ' leaves only that field unchanged, and no error reaches the caller. Later entries are
        ' still written.
        On Error Resume Next

        ' Short is wide enough here: bunCount holds 1 throughout and mondaiCount ends at 29.
        Dim bunCount As Short
        Dim mondaiCount As Short

        ' Nothing below changes bunCount, so all thirty entries share first index 1.
        bunCount = 1
        ' Slot 0 takes ex02-01. Each later block adds one before writing, so for the ex02-NN files
        ' the slot is the file number minus one: ex02-05 lands in 4 and ex02-30 lands in 29.
        mondaiCount = 0
        ' A macro-enabled workbook, as at slot 11. The other entries name .xlsx files.
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-01.xlsm"
        ' Every entry uses this same heading, so the task-specific wording lives only in
        ' QuestionInfo(0).Question.
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ' Every entry sets 1 here, which matches that only QuestionInfo(0) is written below.
        ' Raising it would also need QuestionInfo(1) and beyond to be filled in.
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ' Each sub-question text opens with a full-width space and a bullet. The multi-line ones
        ' indent their sub-items with further full-width spaces.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・現在のブックのみに、クイックアクセスツールバーにマクロ「シート名」をボタンとして登録し、マクロを実行します。"
        ' Keyword1 and Keyword2 are set to Nothing in every entry, so no entry in this routine
        ' carries keyword text.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ' ContextID1 and ContextID2 are 0 in every entry.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ' Skill is stored as text. Across the file it takes only "1", "2", "3" or "4"; this entry
        ' uses "4", like the other two macro tasks at slots 11 and 28.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "4"
        ' Every entry gets rank "A".
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ' SyouTask and Point1 are both 1 for every entry, so all thirty tasks carry the same value
        ' in Point1.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1
        ' Slot 0 is the only entry with AfterQuestion 122. Unlike the 113 and 124 entries it sets
        ' no AfterPara1, so that field keeps its prior value.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).AfterQuestion = 122

        ' Slot 1 (ex02-02). Skill "3", with no BeforeQuestion, AfterQuestion or AfterPara1
        ' assigned.
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-02.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・ワークシート「東京」「神戸」「福岡」の売上実績表のデータを上端行と左端行を基準に統合し、合計を新しいワークシートのセルA1以降に表示します。ワークシート名は「集計」とします。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ' "3" here; slots 2, 8, 9, 12, 14, 19, 23, 25 and 27 use the same value.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "3"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 2 (ex02-03). It assigns the same field set as slot 1.
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-03.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・グラフのデータソースを変更して、「支店別売上」表の「福岡」のデータまで表示されるようにします。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "3"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 3 (ex02-04).
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-04.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・セル範囲C4:E4に入力されている時分秒を基に、個人別のタイムを求める数式をセルF4に入力します。入力した数式をセル範囲F5:F8にコピーします。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ' "2" marks the formula tasks at slots 3, 6, 10, 15, 16, 18, 20, 24, 26 and 29.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "2"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 4 (ex02-05), the first of the entries with Skill "1".
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-05.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ' A single string that asks for two actions in order: rename and move the chart sheet,
        ' then protect the workbook. SetsumonCount still stays 1.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・グラフシート「Graph1」の名前を「集計グラフ」に変更し、ワークシート「売上集計」の右側に移動します。続いて、シート構成が変更できないように任意のパスワードを設定してブックを保護します。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "1"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 5 (ex02-06).
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-06.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ' The vbCrLf joins put each sub-item on its own line inside the one Question string. It
        ' stays a single QuestionInfo element rather than several.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・セル範囲A4:A22は、セル範囲H4:H12のデータのリストから選択して入力するように設定し、それ以外のデータを入力した場合は、次のようなエラーメッセージが表示されるようにします。" & vbCrLf &
            "　　　・スタイル:  注意" & vbCrLf &
            "　　　・タイトル:  エラー" & vbCrLf &
            "　　　・エラーメッセージ：リストから選択してください。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "1"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 6 (ex02-07).
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-07.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・セル範囲D4:D13に、通常料金の2割引きのキャンペーン料金を求めます。関数を使用して、100円未満は切り捨てます。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "2"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 7 (ex02-08). This is one of two entries with a wildcard file pattern in AfterPara1.
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-08.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・現在のブックに、既存のXMLの対応付けを使用して、XML要素を対応付けます。さらに現在のワークシートをXMLファイルとして、「商品一覧XML」という名前で、［ドキュメント］フォルダーにエクスポートします。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "1"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1
        ' AfterQuestion 113 also appears at slot 12. Both entries pair it with a wildcard file
        ' path in AfterPara1.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).AfterQuestion = 113
        ' The path is built when this line runs, from the folder GetFolderPath returns for
        ' CSIDL_PERSONAL. The * lets the pattern match the exported name the task asks for:
        ' 商品一覧XML.xml fits 商品一覧*.xml. If GetFolderPath throws, Resume Next leaves AfterPara1
        ' untouched.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).AfterPara1 = GetFolderPath(CSIDL_PERSONAL) & "\商品一覧*.xml"

        ' Slot 8 (ex02-09).
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-09.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・ピボットテーブルを新しいワークシートに作成して、行ラベルに「担当部署」、列ラベルに「地区」を設定し、値に「売上高」の最大値を表示します。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "3"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 9 (ex02-10).
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-10.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ' The text names C2, C4 and C9 as already filled in the workbook. Only the table range
        ' C10:C17 is left to the task.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・データテーブル機能を利用して、セル範囲B10:B17の身長に対応する標準体重をセル範囲C10:C17に求めます。なお、標準体重を求める数式は、セルC2の身長のデータを使用して、セルC4に入力されています。また、セルC9にはセルC4を参照する式が入力されています。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "3"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 10 (ex02-11).
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-11.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・SUBSTITUTE関数を使用して、ワークシート「コード改定」のセルA4に入力されている商品コードの先頭の文字の「A」を「B」に置き換える数式をセルC4に入力します。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "2"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 11 (ex02-12), the second .xlsm entry.
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-12.xlsm"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・ブックを開いたときに、マクロ「標準表示」が実行されるように設定します。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "4"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1
        ' AfterQuestion 124 is used here and at slot 28. Both entries set the same AfterPara1
        ' text, so a change to one pairing should be checked against the other.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).AfterQuestion = 124
        ' Unlike the 113 entries, this AfterPara1 is a fixed literal with no folder path or
        ' wildcard.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).AfterPara1 = "wndclass_desked_gsk"

        ' Slot 12 (ex02-13).
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-13.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・グラフのスタイルを「スタイル42」に変更し、「新規受注件数」という名前でグラフのテンプレートとして保存します（注意：指示された設定を除いて、既定の設定をそのまま使用します）。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "3"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1
        ' Shares AfterQuestion 113 with slot 7. The pattern here is rooted at CSIDL_APPDATA rather
        ' than CSIDL_PERSONAL.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).AfterQuestion = 113
        ' The pattern is cut to 新規受*, which still matches the instructed template name, since
        ' 新規受注件数.crtx fits 新規受*.crtx. The part of the path below the folder from
        ' GetFolderPath(CSIDL_APPDATA) is fixed text, so a template saved to any other subfolder
        ' produces no matching file.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).AfterPara1 = GetFolderPath(CSIDL_APPDATA) & "\Microsoft\Templates\charts\新規受*.crtx"

        ' Slot 13 (ex02-14).
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-14.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・ブックを最終版として保存します。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "1"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 14 (ex02-15).
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-15.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・ワークシート「アンケート集計」のピボットグラフを新しいシートに移動します。フィルターをクリアし、すべてのデータを表示します。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "3"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 15 (ex02-16).
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-16.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・セルE8のエラーの原因となっているセルをすべてトレースする矢印を表示します。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "2"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 16 (ex02-17).
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-17.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・SUMIF関数を使用して、コース名に「入門」が付くコースの売上金額の合計をセルN3に求めます。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "2"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 17 is the one entry whose workbook is not named ex02-NN. The numbering picks up
        ' again at ex02-19 in slot 18, so file number minus one still gives the slot for every
        ' other entry.
        mondaiCount += 1
        ' The sub-question refers to a shared workbook, so this file name is the one the task
        ' opens.
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "1年1組名簿.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・現在の共有ブックで、今までに「他のすべてのユーザー」が行った変更をすべて表示し、新しいシートに変更箇所一覧を作成します（注意：指示された設定を除いて、既定の設定をそのまま使用します）。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "1"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 18 (ex02-19). It is the first entry to assign BeforeQuestion.
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-19.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・現在のブックは、ブックの計算を手動で行う設定になっています。ブックの計算が自動で行われるように設定を変更します。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "2"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1
        ' BeforeQuestion is set only here (160) and at slot 26 (166). The other entries leave it
        ' as the slot held it.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).BeforeQuestion = 160
        ' 166 is this entry's AfterQuestion and also slot 26's BeforeQuestion.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).AfterQuestion = 166

        ' Slot 19 (ex02-20).
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-20.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・ピボットグラフを新しいワークシートに作成して、「英語」のコース別の申し込み数を「京都」、「三ノ宮」、「梅田」のデータのみ表示します 。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "3"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 20 (ex02-21).
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-21.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・RANK.EQ関数を使用して、セル範囲I4:I19に、「点数」の値を基に降順で順位を求めます。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "2"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 21 (ex02-22).
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-22.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・ブックに「請求日付」という名前の、種類が「日付」の新しいプロパティを定義して、値がセルF3のデータを参照するように設定します。なお、セルF3にはあらかじめ「請求日」という名前が定義されています。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "1"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 22 (ex02-23). Skill "4" here, though no macro is involved.
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-23.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ' The text fixes the spin button's range and step: from 0 to 30 in steps of 5, so C4 can
        ' take seven values (0, 5, 10, 15, 20, 25, 30).
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・セルD4にフォームコントロールのスピンボタンを作成し、ボタンをクリックすることによって、セルC4に5ずつ増加する0～30までの値が入力できるように設定します。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "4"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 23 (ex02-24).
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-24.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ' As at slot 5, the sub-items are joined with vbCrLf inside one Question string.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・ワークシート「部署別集計」内のピボットテーブルのレイアウトを次のように変更します。" & vbCrLf &
                                                                         "　　　・値ラベルの「合計/売上高」の左側に会社名の個数を「取引先数」という名前で表示します。" & vbCrLf &
                                                                         "　　　・ピボットテーブルのスタイルを「ピボットスタイル（中間5）」に変更します。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "3"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 24 (ex02-25).
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-25.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・COUNTIFS関数を使用して、合計が500点以上の男子の人数をセルF25に求めます。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "2"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 25 (ex02-26).
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-26.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・セルF12とセルF22に4～6月、7～9月の合計のデータを基にして、月ごとの売上の推移を表すスパークラインの縦棒グラフを作成します。スパークラインの色を標準の色の「オレンジ」にします。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "3"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 26 (ex02-27), the second entry with both BeforeQuestion and AfterQuestion set.
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-27.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・数式エラーが赤色で表示されるように設定を変更します。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "2"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1
        ' 166 repeats slot 18's AfterQuestion as this entry's BeforeQuestion.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).BeforeQuestion = 166
        ' 169 appears only here.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).AfterQuestion = 169

        ' Slot 27 (ex02-28).
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-28.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ' Both scenarios go in one string, one per line, with their two values each. Still only
        ' QuestionInfo(0) is used.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・参加費と会場費を変化させる次の2つのシナリオを作成し、「区民ホール」を表示します。" & vbCrLf &
                    "　　　・シナリオ名「区民ホール」／参加費：10000、会場費：100000" & vbCrLf &
                    "　　　・シナリオ名「文化会館」／参加費：15000、会場費：200000"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "3"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

        ' Slot 28 (ex02-29), a macro task even though its workbook is named .xlsx.
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-29.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・表の部門名に、行の高さを「20」、セルの文字を太字、上下中央揃えに設定するマクロを作成します。マクロは作業中のブックに「部門名書式」という名前で保存します。書式を設定したセルは元に戻します。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "4"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1
        ' Same AfterQuestion 124 and AfterPara1 literal as slot 11.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).AfterQuestion = 124
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).AfterPara1 = "wndclass_desked_gsk"

        ' Slot 29 (ex02-30) is the last one written. A block appended after it, with its own
        ' mondaiCount += 1, would land in slot 30, and ShikenInfo would need room for that index.
        mondaiCount += 1
        ShikenInfo(bunCount, mondaiCount).QuestionFile = "ex02-30.xlsx"
        ShikenInfo(bunCount, mondaiCount).Question = "次の操作を実行してください。"
        ShikenInfo(bunCount, mondaiCount).SetsumonCount = 1
        ' Skill "2", like the other tracing task at slot 15.
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Question = "　・セルJ4の参照元のすべてのセルをトレースします。"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword1 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Keyword2 = Nothing
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID1 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).ContextID2 = 0
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Skill = "2"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Rank = "A"
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).SyouTask = 1
        ShikenInfo(bunCount, mondaiCount).QuestionInfo(0).Point1 = 1

    End Sub

End Module
