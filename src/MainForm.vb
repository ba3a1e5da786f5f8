Public Class MainForm
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        LoadShikenInfo()
        StartExcel()
        Dim n As Integer
        For n = 1 To 5
            lstKai.Items.Add("第" & n.ToString & "回")
        Next
        lstKai.SelectedIndex = 0
    End Sub

    '選んだ回の1問目を表示する
    Private Sub lstKai_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstKai.SelectedIndexChanged
        If lstKai.SelectedIndex >= 0 Then ShowTask(lstKai.SelectedIndex, 0)
    End Sub

    Private Sub ShowTask(ByVal r As Integer, ByVal i As Integer)
        Dim k As Integer
        lblNo.Text = "問題 " & (i + 1).ToString & " / 30"
        lblQuestion.Text = ShikenInfo(r, i).Question
        txtQuestionInfo.Text = ""
        For k = 0 To ShikenInfo(r, i).SetsumonCount - 1
            txtQuestionInfo.AppendText(ShikenInfo(r, i).QuestionInfo(k).Question & vbCrLf)
        Next
    End Sub
End Class
