Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' Runs one round of 30 questions. Start opens the first question, and each Next grades the open
''' workbook, closes it and opens the following one. After the 30th the totals are shown, and kai
''' and mondai keep the position between clicks.
''' </summary>
Public Class MainForm
    '試験中の回（行）と問題（0から）、各問題の正誤
    Private kai As Integer
    Private mondai As Integer
    ''' <summary>
    ''' Every slot is written during a full round before ShowResults reads it, which happens only
    ''' once mondai reaches 30.
    ''' </summary>
    Private kekka(29) As Boolean

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' This must come before SelectedIndex is set below, because that assignment raises
        ' SelectedIndexChanged and makes ShowTask read ShikenInfo.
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
        ' A SetsumonCount of 0 shows nothing, and one larger than the QuestionInfo array throws
        ' IndexOutOfRangeException.
        For k = 0 To ShikenInfo(r, i).SetsumonCount - 1
            txtQuestionInfo.AppendText(ShikenInfo(r, i).QuestionInfo(k).Question & vbCrLf)
        Next
    End Sub

    Private Sub btnStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStart.Click
        If lstKai.SelectedIndex < 0 Then Exit Sub
        kai = lstKai.SelectedIndex
        mondai = 0
        txtResult.Text = ""
        lstKai.Enabled = False
        btnStart.Enabled = False
        btnNext.Enabled = True
        OpenTask()
    End Sub

    '前処理をして、問題のブックをドキュメント フォルダに写して開く。失敗した手順は飛ばす
    Private Sub OpenTask()
        ' A failing step is skipped and the next one still runs, so ShowTask is reached even if
        ' Open fails.
        On Error Resume Next
        Dim docFile As String = GetFolderPath(CSIDL_PERSONAL) & "\" & ShikenInfo(kai, mondai).QuestionFile
        QuestionFileName = ShikenInfo(kai, mondai).QuestionFile
        ' RunBefore comes ahead of the copy and Open, so its files and calculation settings are in
        ' place first.
        RunBefore(ShikenInfo(kai, mondai).QuestionInfo(0))
        IO.File.Copy(SourceDir & QuestionFileName, docFile, True)
        MyApp.Workbooks.Open(docFile)
        ShowTask(kai, mondai)
    End Sub

    '採点して（結果は Q1）、ブックを閉じ、後処理をして次の問題へ
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        On Error Resume Next
        ' kai 0 to 4 selects CheckQ1 to CheckQ5. Each is expected to leave its result in Q1, which
        ' the next line records.
        Select Case kai
            Case 0
                CheckQ1(mondai)
            Case 1
                CheckQ2(mondai)
            Case 2
                CheckQ3(mondai)
            Case 3
                CheckQ4(mondai)
            Case 4
                CheckQ5(mondai)
        End Select
        kekka(mondai) = Q1
        MyApp.Workbooks.Close()
        RunAfter(ShikenInfo(kai, mondai).QuestionInfo(0))
        mondai += 1
        If mondai < 30 Then
            OpenTask()
        Else
            ShowResults()
        End If
    End Sub

    '各問題の○×、得点、スキルごとの正解数
    Private Sub ShowResults()
        Dim i As Integer
        Dim tokuten, manten As Integer
        ' The value is {correct, total} for each Skill text, sorted by key. For example, a skill
        ' with 3 questions, 2 of them correct, prints 2 / 3.
        Dim skills As New SortedDictionary(Of String, Integer())
        lblNo.Text = "結果"
        lblQuestion.Text = ""
        txtQuestionInfo.Text = ""
        For i = 0 To 29
            With ShikenInfo(kai, i).QuestionInfo(0)
                txtResult.AppendText("問題 " & (i + 1).ToString & "　" & If(kekka(i), "○", "×") & vbCrLf)
                ' With a Point1 of 3 on every question and 25 correct, tokuten is 75 and manten is
                ' 90.
                manten += .Point1
                If Not skills.ContainsKey(.Skill) Then skills(.Skill) = New Integer() {0, 0}
                skills(.Skill)(1) += 1
                If kekka(i) Then
                    tokuten += .Point1
                    skills(.Skill)(0) += 1
                End If
            End With
        Next
        txtResult.AppendText("得点　" & tokuten.ToString & " / " & manten.ToString & vbCrLf)
        For Each s In skills
            txtResult.AppendText("スキル " & s.Key & "　" & s.Value(0).ToString & " / " & s.Value(1).ToString & vbCrLf)
        Next
        btnNext.Enabled = False
        btnStart.Enabled = True
        lstKai.Enabled = True
    End Sub

    Private Sub RunBefore(ByVal info As QuestionInfoType)
        On Error Resume Next
        ' Code 101 copies between two given paths. Code 108 copies two files from the SourceDir
        ' subfolder BeforePara1 into Documents. Any other code goes to SetCalculation.
        Select Case info.BeforeQuestion
            Case 101
                IO.File.Copy(info.BeforePara1, info.BeforePara2, True)
            Case 108
                ' BeforePara1 must end with a separator. With BeforePara1 "data\" and BeforePara2
                ' "a.xlsx", the source is SourceDir & "data\a.xlsx" and the target is
                ' Documents\a.xlsx.
                IO.File.Copy(SourceDir & info.BeforePara1 & info.BeforePara2, GetFolderPath(CSIDL_PERSONAL) & "\" & info.BeforePara2, True)
                IO.File.Copy(SourceDir & info.BeforePara1 & info.BeforePara3, GetFolderPath(CSIDL_PERSONAL) & "\" & info.BeforePara3, True)
            Case Else
                SetCalculation(info.BeforeQuestion)
        End Select
    End Sub

    Private Sub RunAfter(ByVal info As QuestionInfoType)
        On Error Resume Next
        Select Case info.AfterQuestion
            Case 107, 113
                Kill(info.AfterPara1)
                Kill(info.AfterPara2)
            Case 100
                MyApp.CommandBars(info.AfterPara1).Visible = False
            Case Else
                SetCalculation(info.AfterQuestion)
        End Select
    End Sub

    '計算の設定（Excel の設定で、ブックのものではないので、後の問題にも残る）
    Private Sub SetCalculation(ByVal code As Short)
        ' The settings outlast the workbook, so manual calculation set by 160 or 162 stays until a
        ' later 159 or 166 restores it. Codes not listed here change nothing.
        Select Case code
            Case 160, 162
                '手動で計算する
                MyApp.Calculation = Excel.XlCalculation.xlCalculationManual
            Case 159, 166
                '既定：自動で計算し、保存する前に再計算する
                MyApp.Calculation = Excel.XlCalculation.xlCalculationAutomatic
                MyApp.CalculateBeforeSave = True
            Case 161, 167
                '既定：反復計算をしない（最大 100 回）
                MyApp.Iteration = False
                MyApp.MaxIterations = 100
            Case 169
                '既定：エラー インジケーターの色は自動
                MyApp.ErrorCheckingOptions.IndicatorColorIndex = Excel.Constants.xlAutomatic
        End Select
    End Sub
End Class
