''' <summary>
''' Fills thirty entries of the shared ShikenInfo table. All of them use the fixed first index 9998,
''' and the second index runs from 0 to 29. Each entry names its own workbook, ex0X-01.xlsx through
''' ex0X-30.xlsx, gets the same instruction text, and holds exactly one sub-question in
''' QuestionInfo(0); every entry sets the same keyword, ID, skill, rank, task and point values.
''' SetQuestionX keeps no state of its own and returns nothing: it writes straight into ShikenInfo,
''' so it must run before any code reads these entries. Errors are suppressed throughout, so a
''' failed assignment leaves that field as it was and setup carries on with the next line.
''' </summary>
Module QuestionX
  '模擬試験用設問定義
  Sub SetQuestionX()
    ' With Resume Next in force, a runtime error on any assignment below is swallowed and
    ' execution moves on to the following line. For example, an index outside ShikenInfo's bounds,
    ' or a QuestionInfo array that has not been allocated, does not stop the run. The affected
    ' field keeps its previous value, and the caller gets no sign that anything failed.
    On Error Resume Next

    ' Fixed first index shared by all thirty entries. Only the single assignment below sets it, so
    ' changing that literal moves the whole block of questions to a different row of ShikenInfo.
    Dim M As Short
    ' Second index into ShikenInfo, advanced by one before each entry after the first. It ends at
    ' 29, far below the Short limit of 32767, so the increments cannot overflow.
    Dim i As Short

    ' Every ShikenInfo(M, i) write in this procedure lands under this one value. Entries under any
    ' other first index are never touched here.
    M = 9998

    ' Starts at zero, so the first workbook goes to slot 0 and each file number equals i + 1.
    i = 0
    ' The two-digit number in each file name is always one more than i. Here i = 0 pairs with
    ' ex0X-01.xlsx, and the final entry pairs i = 29 with ex0X-30.xlsx. Inserting or removing a
    ' block shifts every later slot, and the names will no longer follow that rule unless they are
    ' renumbered.
    ShikenInfo(M, i).QuestionFile = "ex0X-01.xlsx"
    ' The same instruction, "Please perform the following operation.", is stored on all thirty
    ' entries. The only per-entry difference in this procedure is QuestionFile.
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ' Set to 1, matching the single QuestionInfo slot (index 0) filled below. No other
    ' QuestionInfo index is written for any entry, so adding a sub-question means raising this
    ' count and filling the next slot together.
    ShikenInfo(M, i).SetsumonCount = 1
    ' The sub-question text is a full-width space followed by a middle-dot bullet, with nothing
    ' after it. The same text appears in every entry.
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ' Both keyword fields get vbNullString, which is Nothing in VB. The VB = operator treats
    ' Nothing as equal to "", but calling an instance member such as Length on these fields would
    ' raise an error.
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ' Both context IDs are zero for all thirty entries. No non-zero ID is assigned anywhere in
    ' this procedure.
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ' Skill gets an actual empty string rather than vbNullString, unlike the keyword fields above.
    ' That makes it safe to call string members on it directly, while VB equality tests treat both
    ' forms the same.
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ' Rank "A", SyouTask 1 and Point1 1 are identical across every entry. The thirty questions
    ' therefore differ in this table only by their workbook file.
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    ' Increments before writing, so this second block fills slot 1 with ex0X-02.xlsx. Every later
    ' block repeats this step, giving the mapping slot n holds file n + 1.
    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-02.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    ' After this increment i is 2, so ex0X-03.xlsx lands in slot 2.
    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-03.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    ' i becomes 3 here; ex0X-04.xlsx goes to slot 3 with the same fixed field values as the blocks
    ' before it.
    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-04.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-05.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    ' Sixth entry: i is 5 after the increment, holding ex0X-06.xlsx.
    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-06.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-07.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    ' i reaches 7 here, so ex0X-08.xlsx is stored at ShikenInfo(9998, 7).
    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-08.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-09.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-10.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    ' At this point i is 10, and ex0X-11.xlsx fills slot 10. The first ten entries, slots 0 to 9,
    ' are already written.
    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-11.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-12.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-13.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    ' i is 13 here, placing ex0X-14.xlsx in slot 13.
    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-14.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-15.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    ' i becomes 15 here; ex0X-16.xlsx fills slot 15, and the entries from here on follow the same
    ' field layout.
    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-16.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-17.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    ' i reaches 17 here, so ex0X-18.xlsx goes to slot 17.
    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-18.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-19.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-20.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    ' i is 20 after this step, so ex0X-21.xlsx lands in slot 20. Ten slots, 20 through 29, remain
    ' to be filled.
    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-21.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-22.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-23.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    ' i becomes 23, holding ex0X-24.xlsx.
    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-24.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-25.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    ' Slot 25 receives ex0X-26.xlsx after this increment.
    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-26.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-27.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-28.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    ' i reaches 28 here, so ex0X-29.xlsx goes to slot 28.
    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-29.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

    ' The last increment makes i 29, so ex0X-30.xlsx goes to slot 29. Slots 0 through 29 are then
    ' filled, which is thirty entries in all.
    i = i + 1
    ShikenInfo(M, i).QuestionFile = "ex0X-30.xlsx"
    ShikenInfo(M, i).Question = "次の操作を実行してください。"
    ShikenInfo(M, i).SetsumonCount = 1
    ShikenInfo(M, i).QuestionInfo(0).Question = "　・"
    ShikenInfo(M, i).QuestionInfo(0).Keyword1 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).Keyword2 = vbNullString
    ShikenInfo(M, i).QuestionInfo(0).ContextID1 = 0
    ShikenInfo(M, i).QuestionInfo(0).ContextID2 = 0
    ShikenInfo(M, i).QuestionInfo(0).Skill = ""
    ShikenInfo(M, i).QuestionInfo(0).Rank = "A"
    ShikenInfo(M, i).QuestionInfo(0).SyouTask = 1
    ' Last write of the procedure. The total of thirty entries is not stored anywhere here, so any
    ' count of questions under index 9998 has to be kept in step by hand if blocks are added or
    ' removed.
    ShikenInfo(M, i).QuestionInfo(0).Point1 = 1

  End Sub

End Module
