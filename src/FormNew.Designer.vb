<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormNew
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxHeya = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxKai = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxStart = New System.Windows.Forms.TextBox()
        Me.CheckBoxUnder = New System.Windows.Forms.CheckBox()
        Me.CheckBoxColor = New System.Windows.Forms.CheckBox()
        Me.DataGridViewNode = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        CType(Me.DataGridViewNode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "部屋数"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxHeya
        '
        Me.TextBoxHeya.Location = New System.Drawing.Point(128, 12)
        Me.TextBoxHeya.Name = "TextBoxHeya"
        Me.TextBoxHeya.Size = New System.Drawing.Size(63, 19)
        Me.TextBoxHeya.TabIndex = 1
        Me.TextBoxHeya.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 19)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "階層数"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxKai
        '
        Me.TextBoxKai.Location = New System.Drawing.Point(128, 37)
        Me.TextBoxKai.Name = "TextBoxKai"
        Me.TextBoxKai.Size = New System.Drawing.Size(63, 19)
        Me.TextBoxKai.TabIndex = 3
        Me.TextBoxKai.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 19)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "開始階"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxStart
        '
        Me.TextBoxStart.Location = New System.Drawing.Point(128, 62)
        Me.TextBoxStart.Name = "TextBoxStart"
        Me.TextBoxStart.Size = New System.Drawing.Size(63, 19)
        Me.TextBoxStart.TabIndex = 5
        Me.TextBoxStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CheckBoxUnder
        '
        Me.CheckBoxUnder.Location = New System.Drawing.Point(14, 87)
        Me.CheckBoxUnder.Name = "CheckBoxUnder"
        Me.CheckBoxUnder.Size = New System.Drawing.Size(177, 19)
        Me.CheckBoxUnder.TabIndex = 6
        Me.CheckBoxUnder.Text = "地階から開始"
        Me.CheckBoxUnder.UseVisualStyleBackColor = True
        '
        'CheckBoxColor
        '
        Me.CheckBoxColor.Location = New System.Drawing.Point(14, 112)
        Me.CheckBoxColor.Name = "CheckBoxColor"
        Me.CheckBoxColor.Size = New System.Drawing.Size(177, 19)
        Me.CheckBoxColor.TabIndex = 7
        Me.CheckBoxColor.Text = "カラーを使用する"
        Me.CheckBoxColor.UseVisualStyleBackColor = True
        '
        'DataGridViewNode
        '
        Me.DataGridViewNode.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewNode.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewNode.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1})
        Me.DataGridViewNode.Location = New System.Drawing.Point(14, 137)
        Me.DataGridViewNode.Name = "DataGridViewNode"
        Me.DataGridViewNode.RowTemplate.Height = 21
        Me.DataGridViewNode.Size = New System.Drawing.Size(177, 120)
        Me.DataGridViewNode.TabIndex = 8
        '
        'Column1
        '
        Me.Column1.HeaderText = "工種"
        Me.Column1.Name = "Column1"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(14, 266)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(84, 25)
        Me.ButtonOK.TabIndex = 9
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(107, 266)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(84, 25)
        Me.ButtonCancel.TabIndex = 10
        Me.ButtonCancel.Text = "キャンセル"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'FormNew
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(205, 303)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.DataGridViewNode)
        Me.Controls.Add(Me.CheckBoxColor)
        Me.Controls.Add(Me.CheckBoxUnder)
        Me.Controls.Add(Me.TextBoxStart)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxKai)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBoxHeya)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "FormNew"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "階層指定"
        CType(Me.DataGridViewNode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxHeya As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxKai As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxStart As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxUnder As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxColor As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridViewNode As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
