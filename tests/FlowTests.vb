Imports Microsoft.Office.Interop.Excel

''' <summary>
''' 試験の流れ：開始、問題ごとの採点と前後処理、結果の表示（フォームのボタンから）。
''' </summary>
Public Class FlowTests
    ''' <summary>
    ''' The Documents folder, where the flow copies data files and where saved books are checked.
    ''' </summary>
    Private ReadOnly docs As String = GetFolderPath(CSIDL_PERSONAL)

    ''' <summary>
    ''' Each call creates a new randomly named folder under the temp path.
    ''' </summary>
    Private Shared Function TempFolder() As String
        ' A trailing separator lets callers append a file name directly, as in SourceDir &
        ' "ex01-01.xlsx".
        Dim d As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(d)
        Return d
    End Function

    <Fact>
    Public Sub Exam1WithTheFirstTaskCorrect()
        Using f As New MainForm()
            f.Show()
            ' SourceDir must be set before Start so the empty placeholder book is found in the new
            ' folder.
            SourceDir = TempFolder()
            File.WriteAllBytes(SourceDir & "ex01-01.xlsx", New Byte() {})
            ' With no exam chosen, Start opens the first exam's first book.
            f.btnStart.PerformClick()
            Assert.Equal("ex01-01.xlsx", MyApp.ActiveWorkbook.Name)
            ' Unlocking D4:D23 and protecting with 1122 is the work that makes task 1 correct.
            MyApp.Worksheets(1).Range("D4:D23").Locked = False
            MyApp.Worksheets(1).Protect("1122")
            ' The label shows the current task before each click; the 30th click ends the exam and
            ' fills the results.
            For i = 1 To 30
                Assert.Equal("問題 " & i & " / 30", f.lblNo.Text)
                f.btnNext.PerformClick()
            Next
            Dim lines = f.txtResult.Lines
            Assert.Equal("問題 1　○", lines(0))
            For i = 2 To 30
                Assert.Equal("問題 " & i & "　×", lines(i - 1))
            Next
            Assert.Equal("得点　1 / 30", lines(30))
            ' Only the prefixes are matched, so the skill totals' denominators are not pinned.
            Assert.Contains("スキル 1　1 / ", f.txtResult.Text)
            Assert.Contains("スキル 2　0 / ", f.txtResult.Text)
            ' Ending the exam closes every workbook.
            Assert.Equal(0, MyApp.Workbooks.Count)
        End Using
    End Sub

    '前処理 101 でデータ ファイルがドキュメントに写り、後処理 107 で消える
    <Fact>
    Public Sub DataFileCopiedBeforeTheTaskAndDeletedAfterIt()
        Using f As New MainForm()
            f.Show()
            Dim src As String = TempFolder()
            File.WriteAllText(src & "売上.accdb", "data")
            ' ShikenInfo(2, 3) is the fourth task of the third exam, the one chosen below; its
            ' copy source is pointed at the temp file.
            ShikenInfo(2, 3).QuestionInfo(0).BeforePara1 = src & "売上.accdb"
            Directory.CreateDirectory(docs & "\My Data Sources")
            ' This connection file is created up front, so its removal by the post-step can be
            ' checked.
            File.WriteAllText(docs & "\My Data Sources\売上 (1).odc", "")
            f.lstKai.SelectedIndex = 2
            ' Three clicks reach task 4, whose pre-step has copied the data file into Documents.
            f.btnStart.PerformClick()
            For i = 1 To 3
                f.btnNext.PerformClick()
            Next
            Assert.Equal("問題 4 / 30", f.lblNo.Text)
            Assert.Equal("data", File.ReadAllText(docs & "\売上.accdb"))
            f.btnNext.PerformClick()
            ' Leaving task 4 runs its post-step, which deletes both the data file and the
            ' connection file.
            Assert.False(File.Exists(docs & "\売上.accdb"))
            Assert.False(File.Exists(docs & "\My Data Sources\売上 (1).odc"))
        End Using
    End Sub
    '第1回の問題29でパスワードを付けて保存したブックは後処理で消える。続く第2回の問題18は同じ名前の自分のブックを開ける
    <Fact>
    Public Sub PasswordsGoWithTheSavedFile()
        Using f As New MainForm()
            f.Show()
            SourceDir = TempFolder()
            ' Both placeholders sit in SourceDir: the task 29 book and the book opened in the
            ' second exam.
            File.WriteAllBytes(SourceDir & "ex01-29.xlsx", New Byte() {})
            File.WriteAllBytes(SourceDir & "1年1組名簿.xlsx", New Byte() {})
            f.btnStart.PerformClick()
            For i = 1 To 28
                f.btnNext.PerformClick()
            Next
            ' Saving over Documents with read and write passwords is the work for task 29.
            MyApp.ActiveWorkbook.SaveAs(docs & "\1年1組名簿.xlsx", Password:="read", WriteResPassword:="write")
            f.btnNext.PerformClick()
            ' These two clicks end the exam (30 in all), so the results are shown.
            f.btnNext.PerformClick()
            Assert.Equal("問題 29　○", f.txtResult.Lines(28))
            ' Starting the second exam and moving to task 18 must open the book saved with
            ' passwords above.
            f.lstKai.SelectedIndex = 1
            f.btnStart.PerformClick()
            For i = 1 To 17
                f.btnNext.PerformClick()
            Next
            ' The book opens by name without a password prompt, so the protected copy was removed
            ' after task 29.
            Assert.Equal("1年1組名簿.xlsx", MyApp.ActiveWorkbook.Name)
        End Using
    End Sub

    '第5回を続けて2度受ける：問題2のウォッチはブックを閉じるとなくなり、2度目も正解
    <Fact>
    Public Sub WatchesGoWithTheClosedBooks()
        Using f As New MainForm()
            f.Show()
            SourceDir = TempFolder()
            ' The fifth exam's task 2 book.
            File.WriteAllBytes(SourceDir & "ex05-02.xlsx", New Byte() {})
            f.lstKai.SelectedIndex = 4
            ' Each pass starts the exam, does task 2's work, and finishes; the second pass checks
            ' that the first pass's watch is gone.
            For take = 1 To 2
                f.btnStart.PerformClick()
                ' One click moves from task 1 to task 2.
                f.btnNext.PerformClick()
                Dim wb = MyApp.ActiveWorkbook
                wb.Worksheets(1).Name = "注文明細"
                wb.Worksheets.Add().Name = "割引率"
                wb.Worksheets("割引率").Range("A5").Value = 4
                MyApp.Watches.Add(New Watch With {.Source = wb.Worksheets("注文明細").Range("F20")})
                MyApp.CommandBars("Watch Window").Visible = True
                ' The remaining 29 clicks finish the exam.
                For i = 2 To 30
                    f.btnNext.PerformClick()
                Next
                Assert.Equal("問題 2　○", f.txtResult.Lines(1))
            Next
        End Using
    End Sub

    '計算の設定は Excel のもので後の問題にも残る：問題の前処理・後処理が設定し、既定に戻す
    <Fact>
    Public Sub CalculationSettingsSetAndRestoredAroundTheirTasks()
        Using f As New MainForm()
            f.Show()
            SourceDir = TempFolder()
            For Each book In {"ex05-08.xlsx", "ex01-18.xlsx", "ex02-19.xlsx", "ex04-25.xlsx"}
                File.WriteAllBytes(SourceDir & book, New Byte() {})
            Next
            '回（0から）を受け、問題 task で work をして、その問題の○×を返す
            Dim take = Function(kai As Integer, task As Integer, work As Action) As String
                           f.lstKai.SelectedIndex = kai
                           f.btnStart.PerformClick()
                           ' Here the task has been reached.
                           For i = 1 To task - 1 : f.btnNext.PerformClick() : Next
                           work()
                           ' These clicks finish the exam.
                           For i = task To 30 : f.btnNext.PerformClick() : Next
                           Return f.txtResult.Lines(task - 1)
                       End Function
            '第5回の問題8のブック（会費計算の A3:F8）
            Dim fillBook = Sub()
                               Dim ws = MyApp.Worksheets(1)
                               ws.Name = "会費計算"
                               ' Six comma-separated rows fill A3:F8; trailing commas keep six
                               ' fields per row.
                               Dim rows = {"出金,,,入金,※会場収容人数：最大50人,", "会場使用料,50000,,会費,人数,合計", "飲食代,105000,,5000,35,175000",
                                           "ゲーム景品,15000,,,,", "雑費,5000,,,,", "出費合計,175000,,,,"}
                               For r = 0 To 5
                                   Dim cells = rows(r).Split(","c)
                                   For c = 0 To 5
                                       ' Empty fields are skipped; numbers are written as
                                       ' formatted text, so 50000 becomes "50,000".
                                       If cells(c) <> "" Then ws.Cells(r + 3, c + 1).Value = If(IsNumeric(cells(c)), CInt(cells(c)).ToString("#,##0"), cells(c))
                                   Next
                               Next
                           End Sub
            ' Turning iteration on with 50 steps makes the fifth exam's task 8 correct.
            Assert.Equal("問題 8　○", take(4, 8, Sub()
                                                   fillBook()
                                                   MyApp.Iteration = True
                                                   MyApp.MaxIterations = 50
                                               End Sub))
            Assert.Equal("問題 18　○", take(0, 18, Sub()
                                                    MyApp.Calculation = XlCalculation.xlCalculationManual
                                                    MyApp.CalculateBeforeSave = False
                                                    MyApp.ActiveSheet.Range("I20").Value = 3475
                                                End Sub))
            ' The same book without iteration is graded wrong, so the earlier iteration setting
            ' was not left behind.
            Assert.Equal("問題 8　×", take(4, 8, fillBook))
            Assert.Equal("問題 19　×", take(1, 19, Sub()
                                                End Sub))
            Assert.Equal("問題 25　○", take(3, 25, Sub()
                                                    MyApp.ActiveSheet.Range("C7").Value = 90
                                                    MyApp.ActiveSheet.Range("I20").Value = 3509
                                                End Sub))
            ' After the manual calculation set in the first exam's task 18, calculation is
            ' automatic again.
            Assert.Equal(XlCalculation.xlCalculationAutomatic, MyApp.Calculation)
        End Using
    End Sub
End Class
