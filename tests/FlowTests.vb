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
End Class
