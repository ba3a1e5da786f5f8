<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblKai = New System.Windows.Forms.Label()
        Me.lstKai = New System.Windows.Forms.ListBox()
        Me.lblNo = New System.Windows.Forms.Label()
        Me.lblQuestion = New System.Windows.Forms.Label()
        Me.txtQuestionInfo = New System.Windows.Forms.TextBox()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.txtResult = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblKai
        '
        Me.lblKai.AutoSize = True
        Me.lblKai.Location = New System.Drawing.Point(12, 12)
        Me.lblKai.Name = "lblKai"
        Me.lblKai.Text = "模擬試験を選んでください"
        '
        'lstKai
        '
        Me.lstKai.Location = New System.Drawing.Point(12, 36)
        Me.lstKai.Name = "lstKai"
        Me.lstKai.Size = New System.Drawing.Size(160, 100)
        Me.lstKai.TabIndex = 0
        '
        'lblNo
        '
        Me.lblNo.AutoSize = True
        Me.lblNo.Location = New System.Drawing.Point(190, 12)
        Me.lblNo.Name = "lblNo"
        '
        'lblQuestion
        '
        Me.lblQuestion.AutoSize = True
        Me.lblQuestion.Location = New System.Drawing.Point(190, 36)
        Me.lblQuestion.Name = "lblQuestion"
        '
        'txtQuestionInfo
        '
        Me.txtQuestionInfo.Location = New System.Drawing.Point(190, 60)
        Me.txtQuestionInfo.Multiline = True
        Me.txtQuestionInfo.Name = "txtQuestionInfo"
        Me.txtQuestionInfo.ReadOnly = True
        Me.txtQuestionInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtQuestionInfo.Size = New System.Drawing.Size(480, 120)
        Me.txtQuestionInfo.TabIndex = 1
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(12, 146)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(160, 28)
        Me.btnStart.TabIndex = 2
        Me.btnStart.Text = "開始"
        '
        'btnNext
        '
        Me.btnNext.Enabled = False
        Me.btnNext.Location = New System.Drawing.Point(590, 186)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(80, 28)
        Me.btnNext.TabIndex = 3
        Me.btnNext.Text = "次へ"
        '
        'txtResult
        '
        Me.txtResult.Location = New System.Drawing.Point(190, 220)
        Me.txtResult.Multiline = True
        Me.txtResult.Name = "txtResult"
        Me.txtResult.ReadOnly = True
        Me.txtResult.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtResult.Size = New System.Drawing.Size(480, 188)
        Me.txtResult.TabIndex = 4
        '
        'MainForm
        '
        Me.ClientSize = New System.Drawing.Size(690, 420)
        Me.Controls.Add(Me.lblKai)
        Me.Controls.Add(Me.lstKai)
        Me.Controls.Add(Me.lblNo)
        Me.Controls.Add(Me.lblQuestion)
        Me.Controls.Add(Me.txtQuestionInfo)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.txtResult)
        Me.Name = "MainForm"
        Me.Text = "MOS Excel 2010 Expert 模擬試験"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblKai As System.Windows.Forms.Label
    Friend WithEvents lstKai As System.Windows.Forms.ListBox
    Friend WithEvents lblNo As System.Windows.Forms.Label
    Friend WithEvents lblQuestion As System.Windows.Forms.Label
    Friend WithEvents txtQuestionInfo As System.Windows.Forms.TextBox
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents txtResult As System.Windows.Forms.TextBox
End Class
