<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormColor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ComboBoxColor = New System.Windows.Forms.ComboBox()
        Me.ButtonEnd = New System.Windows.Forms.Button()
        Me.PictureBoxColor = New System.Windows.Forms.PictureBox()
        Me.ButtonDel = New System.Windows.Forms.Button()
        Me.ButtonAdd = New System.Windows.Forms.Button()
        Me.ColorDialog = New System.Windows.Forms.ColorDialog()
        Me.ButtonChange = New System.Windows.Forms.Button()
        CType(Me.PictureBoxColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComboBoxColor
        '
        Me.ComboBoxColor.FormattingEnabled = True
        Me.ComboBoxColor.Location = New System.Drawing.Point(53, 12)
        Me.ComboBoxColor.Name = "ComboBoxColor"
        Me.ComboBoxColor.Size = New System.Drawing.Size(210, 20)
        Me.ComboBoxColor.TabIndex = 0
        '
        'ButtonEnd
        '
        Me.ButtonEnd.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonEnd.Location = New System.Drawing.Point(171, 68)
        Me.ButtonEnd.Name = "ButtonEnd"
        Me.ButtonEnd.Size = New System.Drawing.Size(92, 25)
        Me.ButtonEnd.TabIndex = 1
        Me.ButtonEnd.Text = "閉じる"
        Me.ButtonEnd.UseVisualStyleBackColor = True
        '
        'PictureBoxColor
        '
        Me.PictureBoxColor.BackColor = System.Drawing.Color.Silver
        Me.PictureBoxColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBoxColor.Location = New System.Drawing.Point(12, 12)
        Me.PictureBoxColor.Name = "PictureBoxColor"
        Me.PictureBoxColor.Size = New System.Drawing.Size(35, 51)
        Me.PictureBoxColor.TabIndex = 2
        Me.PictureBoxColor.TabStop = False
        '
        'ButtonDel
        '
        Me.ButtonDel.Location = New System.Drawing.Point(125, 38)
        Me.ButtonDel.Name = "ButtonDel"
        Me.ButtonDel.Size = New System.Drawing.Size(66, 25)
        Me.ButtonDel.TabIndex = 3
        Me.ButtonDel.Text = "削除"
        Me.ButtonDel.UseVisualStyleBackColor = True
        '
        'ButtonAdd
        '
        Me.ButtonAdd.Location = New System.Drawing.Point(53, 38)
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.Size = New System.Drawing.Size(66, 25)
        Me.ButtonAdd.TabIndex = 4
        Me.ButtonAdd.Text = "追加"
        Me.ButtonAdd.UseVisualStyleBackColor = True
        '
        'ButtonChange
        '
        Me.ButtonChange.Location = New System.Drawing.Point(197, 37)
        Me.ButtonChange.Name = "ButtonChange"
        Me.ButtonChange.Size = New System.Drawing.Size(66, 25)
        Me.ButtonChange.TabIndex = 5
        Me.ButtonChange.Text = "変更"
        Me.ButtonChange.UseVisualStyleBackColor = True
        '
        'FormColor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(274, 105)
        Me.Controls.Add(Me.ButtonChange)
        Me.Controls.Add(Me.ButtonAdd)
        Me.Controls.Add(Me.ButtonDel)
        Me.Controls.Add(Me.PictureBoxColor)
        Me.Controls.Add(Me.ButtonEnd)
        Me.Controls.Add(Me.ComboBoxColor)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "FormColor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "色設定"
        CType(Me.PictureBoxColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ComboBoxColor As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonEnd As System.Windows.Forms.Button
    Friend WithEvents PictureBoxColor As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonDel As System.Windows.Forms.Button
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents ColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents ButtonChange As System.Windows.Forms.Button
End Class
