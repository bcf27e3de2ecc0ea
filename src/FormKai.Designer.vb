<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormKai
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBoxKaiCopy = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButtonCopy = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelStart = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'TextBoxKaiCopy
        '
        Me.TextBoxKaiCopy.Location = New System.Drawing.Point(128, 37)
        Me.TextBoxKaiCopy.MaxLength = 2
        Me.TextBoxKaiCopy.Name = "TextBoxKaiCopy"
        Me.TextBoxKaiCopy.Size = New System.Drawing.Size(63, 19)
        Me.TextBoxKaiCopy.TabIndex = 4
        Me.TextBoxKaiCopy.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 19)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "コピーする階層数"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonCopy
        '
        Me.ButtonCopy.Location = New System.Drawing.Point(96, 74)
        Me.ButtonCopy.Name = "ButtonCopy"
        Me.ButtonCopy.Size = New System.Drawing.Size(115, 21)
        Me.ButtonCopy.TabIndex = 6
        Me.ButtonCopy.Text = "コピー"
        Me.ButtonCopy.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 19)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "コピー階層"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelStart
        '
        Me.LabelStart.Location = New System.Drawing.Point(123, 9)
        Me.LabelStart.Name = "LabelStart"
        Me.LabelStart.Size = New System.Drawing.Size(68, 19)
        Me.LabelStart.TabIndex = 8
        Me.LabelStart.Text = "F"
        Me.LabelStart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FormKai
        '
        Me.AcceptButton = Me.ButtonCopy
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(223, 107)
        Me.Controls.Add(Me.LabelStart)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ButtonCopy)
        Me.Controls.Add(Me.TextBoxKaiCopy)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "FormKai"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "階層コピー"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxKaiCopy As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonCopy As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelStart As System.Windows.Forms.Label
End Class
