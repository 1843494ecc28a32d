<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CmbStage = New System.Windows.Forms.ComboBox()
        Me.BtnStart = New System.Windows.Forms.Button()
        Me.BtnRecord = New System.Windows.Forms.Button()
        Me.LblQuestion = New 小６分数のわり算.LabelEx()
        Me.LblSteps = New System.Windows.Forms.Label()
        Me.TxtAnswer = New System.Windows.Forms.TextBox()
        Me.BtnCheck = New System.Windows.Forms.Button()
        Me.LblMark = New System.Windows.Forms.Label()
        Me.BtnHint = New System.Windows.Forms.Button()
        Me.RtbHint = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'CmbStage
        '
        Me.CmbStage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbStage.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmbStage.Items.AddRange(New Object() {"１．分数のわり算", "２．分数のわり算(初めに約分)", "３．整数と分数のわり算", "４．分数と整数のわり算", "５．帯分数を含む分数のわり算", "６．３つの数(分数、整数)のわり算を含む計算"})
        Me.CmbStage.Location = New System.Drawing.Point(12, 12)
        Me.CmbStage.Name = "CmbStage"
        Me.CmbStage.Size = New System.Drawing.Size(300, 26)
        Me.CmbStage.TabIndex = 0
        '
        'BtnStart
        '
        Me.BtnStart.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnStart.Location = New System.Drawing.Point(320, 11)
        Me.BtnStart.Name = "BtnStart"
        Me.BtnStart.Size = New System.Drawing.Size(90, 28)
        Me.BtnStart.TabIndex = 1
        Me.BtnStart.Text = "スタート"
        '
        'BtnRecord
        '
        Me.BtnRecord.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnRecord.Location = New System.Drawing.Point(422, 11)
        Me.BtnRecord.Name = "BtnRecord"
        Me.BtnRecord.Size = New System.Drawing.Size(90, 28)
        Me.BtnRecord.TabIndex = 2
        Me.BtnRecord.Text = "成績"
        '
        'LblQuestion
        '
        Me.LblQuestion.Font = New System.Drawing.Font("メイリオ", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblQuestion.Location = New System.Drawing.Point(12, 52)
        Me.LblQuestion.Name = "LblQuestion"
        Me.LblQuestion.Size = New System.Drawing.Size(500, 36)
        Me.LblQuestion.TabIndex = 3
        Me.LblQuestion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblQuestion.UseMnemonic = False
        '
        'LblSteps
        '
        Me.LblSteps.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblSteps.Location = New System.Drawing.Point(12, 94)
        Me.LblSteps.Name = "LblSteps"
        Me.LblSteps.Size = New System.Drawing.Size(500, 150)
        Me.LblSteps.TabIndex = 4
        '
        'TxtAnswer
        '
        Me.TxtAnswer.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtAnswer.Location = New System.Drawing.Point(12, 252)
        Me.TxtAnswer.Name = "TxtAnswer"
        Me.TxtAnswer.Size = New System.Drawing.Size(300, 31)
        Me.TxtAnswer.TabIndex = 5
        '
        'BtnCheck
        '
        Me.BtnCheck.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnCheck.Location = New System.Drawing.Point(320, 252)
        Me.BtnCheck.Name = "BtnCheck"
        Me.BtnCheck.Size = New System.Drawing.Size(110, 31)
        Me.BtnCheck.TabIndex = 6
        Me.BtnCheck.Text = "答え合わせ"
        '
        'LblMark
        '
        Me.LblMark.Font = New System.Drawing.Font("メイリオ", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblMark.ForeColor = System.Drawing.Color.Red
        Me.LblMark.Location = New System.Drawing.Point(440, 248)
        Me.LblMark.Name = "LblMark"
        Me.LblMark.Size = New System.Drawing.Size(40, 36)
        Me.LblMark.TabIndex = 7
        '
        'BtnHint
        '
        Me.BtnHint.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnHint.Location = New System.Drawing.Point(12, 294)
        Me.BtnHint.Name = "BtnHint"
        Me.BtnHint.Size = New System.Drawing.Size(90, 28)
        Me.BtnHint.TabIndex = 8
        Me.BtnHint.Text = "ヒント"
        '
        'RtbHint
        '
        Me.RtbHint.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RtbHint.Location = New System.Drawing.Point(12, 330)
        Me.RtbHint.Name = "RtbHint"
        Me.RtbHint.ReadOnly = True
        Me.RtbHint.Size = New System.Drawing.Size(500, 110)
        Me.RtbHint.TabIndex = 9
        Me.RtbHint.Text = ""
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(524, 452)
        Me.Controls.Add(Me.RtbHint)
        Me.Controls.Add(Me.BtnHint)
        Me.Controls.Add(Me.LblMark)
        Me.Controls.Add(Me.BtnCheck)
        Me.Controls.Add(Me.TxtAnswer)
        Me.Controls.Add(Me.LblSteps)
        Me.Controls.Add(Me.LblQuestion)
        Me.Controls.Add(Me.BtnRecord)
        Me.Controls.Add(Me.BtnStart)
        Me.Controls.Add(Me.CmbStage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FormMain"
        Me.Text = "小６分数のわり算"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmbStage As System.Windows.Forms.ComboBox
    Friend WithEvents BtnStart As System.Windows.Forms.Button
    Friend WithEvents BtnRecord As System.Windows.Forms.Button
    Friend WithEvents LblQuestion As LabelEx
    Friend WithEvents LblSteps As System.Windows.Forms.Label
    Friend WithEvents TxtAnswer As System.Windows.Forms.TextBox
    Friend WithEvents BtnCheck As System.Windows.Forms.Button
    Friend WithEvents LblMark As System.Windows.Forms.Label
    Friend WithEvents BtnHint As System.Windows.Forms.Button
    Friend WithEvents RtbHint As System.Windows.Forms.RichTextBox
End Class
