''' <summary>
''' 起動：メイン画面が実際の問題データで開くこと。
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub ChoosingExam2ShowsItsFirstTask()
        Using f As New MainForm()
            f.Show()
            ' Five exams are listed. Choosing index 1 shows 第2回 and its first task, which is about
            ' registering the macro as a button.
            Assert.Equal(5, f.lstKai.Items.Count)
            f.lstKai.SelectedIndex = 1
            Assert.Equal("第2回", f.lstKai.SelectedItem)
            Assert.Equal("問題 1 / 30", f.lblNo.Text)
            Assert.Equal("次の操作を実行してください。", f.lblQuestion.Text)
            Assert.Contains("マクロ「シート名」をボタンとして登録", f.txtQuestionInfo.Text)
        End Using
    End Sub
End Class
