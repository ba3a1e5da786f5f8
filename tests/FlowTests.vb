Imports Microsoft.Office.Interop.Excel

''' <summary>
''' 試験の流れ：開始、問題ごとの採点と前後処理、結果の表示（フォームのボタンから）。
''' </summary>
Public Class FlowTests
    Private ReadOnly docs As String = GetFolderPath(CSIDL_PERSONAL)

    Private Shared Function TempFolder() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(d)
        Return d
    End Function

    <Fact>
    Public Sub Exam1WithTheFirstTaskCorrect()
        Using f As New MainForm()
            f.Show()
            SourceDir = TempFolder()
            File.WriteAllBytes(SourceDir & "ex01-01.xlsx", New Byte() {})
            f.btnStart.PerformClick()
            Assert.Equal("ex01-01.xlsx", MyApp.ActiveWorkbook.Name)
            MyApp.Worksheets(1).Range("D4:D23").Locked = False
            MyApp.Worksheets(1).Protect("1122")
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
            Assert.Contains("スキル 1　1 / ", f.txtResult.Text)
            Assert.Contains("スキル 2　0 / ", f.txtResult.Text)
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
            ShikenInfo(2, 3).QuestionInfo(0).BeforePara1 = src & "売上.accdb"
            Directory.CreateDirectory(docs & "\My Data Sources")
            File.WriteAllText(docs & "\My Data Sources\売上 (1).odc", "")
            f.lstKai.SelectedIndex = 2
            f.btnStart.PerformClick()
            For i = 1 To 3
                f.btnNext.PerformClick()
            Next
            Assert.Equal("問題 4 / 30", f.lblNo.Text)
            Assert.Equal("data", File.ReadAllText(docs & "\売上.accdb"))
            f.btnNext.PerformClick()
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
            File.WriteAllBytes(SourceDir & "ex01-29.xlsx", New Byte() {})
            File.WriteAllBytes(SourceDir & "1年1組名簿.xlsx", New Byte() {})
            f.btnStart.PerformClick()
            For i = 1 To 28
                f.btnNext.PerformClick()
            Next
            MyApp.ActiveWorkbook.SaveAs(docs & "\1年1組名簿.xlsx", Password:="read", WriteResPassword:="write")
            f.btnNext.PerformClick()
            f.btnNext.PerformClick()
            Assert.Equal("問題 29　○", f.txtResult.Lines(28))
            f.lstKai.SelectedIndex = 1
            f.btnStart.PerformClick()
            For i = 1 To 17
                f.btnNext.PerformClick()
            Next
            Assert.Equal("1年1組名簿.xlsx", MyApp.ActiveWorkbook.Name)
        End Using
    End Sub

    '第5回を続けて2度受ける：問題2のウォッチはブックを閉じるとなくなり、2度目も正解
    <Fact>
    Public Sub WatchesGoWithTheClosedBooks()
        Using f As New MainForm()
            f.Show()
            SourceDir = TempFolder()
            File.WriteAllBytes(SourceDir & "ex05-02.xlsx", New Byte() {})
            f.lstKai.SelectedIndex = 4
            For take = 1 To 2
                f.btnStart.PerformClick()
                f.btnNext.PerformClick()
                Dim wb = MyApp.ActiveWorkbook
                wb.Worksheets(1).Name = "注文明細"
                wb.Worksheets.Add().Name = "割引率"
                wb.Worksheets("割引率").Range("A5").Value = 4
                MyApp.Watches.Add(New Watch With {.Source = wb.Worksheets("注文明細").Range("F20")})
                MyApp.CommandBars("Watch Window").Visible = True
                For i = 2 To 30
                    f.btnNext.PerformClick()
                Next
                Assert.Equal("問題 2　○", f.txtResult.Lines(1))
            Next
        End Using
    End Sub
End Class
