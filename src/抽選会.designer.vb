<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 抽選会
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
        Me.Start = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.StartNumber = New System.Windows.Forms.TextBox()
        Me.sound = New System.Windows.Forms.CheckBox()
        Me.EndNumber = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Reset = New System.Windows.Forms.Button()
        Me.ResultNumber = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Quit = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Start
        '
        Me.Start.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Start.Location = New System.Drawing.Point(76, 402)
        Me.Start.Name = "Start"
        Me.Start.Size = New System.Drawing.Size(130, 60)
        Me.Start.TabIndex = 3
        Me.Start.Text = "スタート"
        Me.Start.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(658, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 37)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "から"
        '
        'StartNumber
        '
        Me.StartNumber.Font = New System.Drawing.Font("MS UI Gothic", 39.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StartNumber.Location = New System.Drawing.Point(40, 48)
        Me.StartNumber.Name = "StartNumber"
        Me.StartNumber.Size = New System.Drawing.Size(612, 60)
        Me.StartNumber.TabIndex = 1
        Me.StartNumber.Text = "1000"
        '
        'sound
        '
        Me.sound.AutoSize = True
        Me.sound.Checked = True
        Me.sound.CheckState = System.Windows.Forms.CheckState.Checked
        Me.sound.Location = New System.Drawing.Point(670, 433)
        Me.sound.Name = "sound"
        Me.sound.Size = New System.Drawing.Size(61, 16)
        Me.sound.TabIndex = 3
        Me.sound.Text = "サウンド"
        Me.sound.UseVisualStyleBackColor = True
        '
        'EndNumber
        '
        Me.EndNumber.Font = New System.Drawing.Font("MS UI Gothic", 39.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EndNumber.Location = New System.Drawing.Point(40, 128)
        Me.EndNumber.Name = "EndNumber"
        Me.EndNumber.Size = New System.Drawing.Size(610, 60)
        Me.EndNumber.TabIndex = 2
        Me.EndNumber.Text = "2000"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(656, 145)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 37)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "まで"
        '
        'Reset
        '
        Me.Reset.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Reset.Location = New System.Drawing.Point(293, 402)
        Me.Reset.Name = "Reset"
        Me.Reset.Size = New System.Drawing.Size(130, 60)
        Me.Reset.TabIndex = 4
        Me.Reset.Text = "リセット"
        Me.Reset.UseVisualStyleBackColor = True
        '
        'ResultNumber
        '
        Me.ResultNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ResultNumber.Font = New System.Drawing.Font("MS UI Gothic", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ResultNumber.Location = New System.Drawing.Point(40, 296)
        Me.ResultNumber.Name = "ResultNumber"
        Me.ResultNumber.Size = New System.Drawing.Size(678, 71)
        Me.ResultNumber.TabIndex = 8
        Me.ResultNumber.TabStop = False
        Me.ResultNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(332, 234)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 37)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "結果"
        '
        'Quit
        '
        Me.Quit.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Quit.Location = New System.Drawing.Point(502, 402)
        Me.Quit.Name = "Quit"
        Me.Quit.Size = New System.Drawing.Size(130, 60)
        Me.Quit.TabIndex = 5
        Me.Quit.Text = "終了"
        Me.Quit.UseVisualStyleBackColor = True
        '
        '抽選会
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.ClientSize = New System.Drawing.Size(756, 512)
        Me.Controls.Add(Me.Quit)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ResultNumber)
        Me.Controls.Add(Me.Reset)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.EndNumber)
        Me.Controls.Add(Me.sound)
        Me.Controls.Add(Me.StartNumber)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Start)
        Me.Name = "抽選会"
        Me.Text = "抽選会"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Start As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents StartNumber As System.Windows.Forms.TextBox
    Friend WithEvents sound As System.Windows.Forms.CheckBox
    Friend WithEvents EndNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Reset As System.Windows.Forms.Button
    Friend WithEvents ResultNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Quit As System.Windows.Forms.Button

End Class
