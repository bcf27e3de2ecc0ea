<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTypeCreate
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
        Me.DataGridViewTypeCreate = New System.Windows.Forms.DataGridView
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonTypeHide = New System.Windows.Forms.Button
        Me.ButtonAdd = New System.Windows.Forms.Button
        Me.TypeOpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.ButtonLoad = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.CheckBoxTenShita = New System.Windows.Forms.CheckBox
        Me.CheckBoxTen = New System.Windows.Forms.CheckBox
        Me.CheckBoxKabeShita = New System.Windows.Forms.CheckBox
        Me.CheckBoxBord = New System.Windows.Forms.CheckBox
        Me.CheckBoxKabe = New System.Windows.Forms.CheckBox
        Me.CheckBoxHabaki = New System.Windows.Forms.CheckBox
        Me.CheckBoxYuka = New System.Windows.Forms.CheckBox
        Me.CheckBoxYukaShita = New System.Windows.Forms.CheckBox
        CType(Me.DataGridViewTypeCreate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridViewTypeCreate
        '
        Me.DataGridViewTypeCreate.AllowUserToAddRows = False
        Me.DataGridViewTypeCreate.AllowUserToDeleteRows = False
        Me.DataGridViewTypeCreate.AllowUserToResizeColumns = False
        Me.DataGridViewTypeCreate.AllowUserToResizeRows = False
        Me.DataGridViewTypeCreate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewTypeCreate.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewTypeCreate.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewTypeCreate.Location = New System.Drawing.Point(12, 12)
        Me.DataGridViewTypeCreate.Name = "DataGridViewTypeCreate"
        Me.DataGridViewTypeCreate.RowHeadersVisible = False
        Me.DataGridViewTypeCreate.RowHeadersWidth = 100
        Me.DataGridViewTypeCreate.RowTemplate.Height = 21
        Me.DataGridViewTypeCreate.Size = New System.Drawing.Size(944, 226)
        Me.DataGridViewTypeCreate.TabIndex = 0
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.Location = New System.Drawing.Point(853, 263)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(101, 28)
        Me.ButtonOK.TabIndex = 3
        Me.ButtonOK.Text = "確定"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.Location = New System.Drawing.Point(746, 263)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(101, 28)
        Me.ButtonCancel.TabIndex = 4
        Me.ButtonCancel.Text = "キャンセル"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonTypeHide
        '
        Me.ButtonTypeHide.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonTypeHide.Location = New System.Drawing.Point(449, 263)
        Me.ButtonTypeHide.Name = "ButtonTypeHide"
        Me.ButtonTypeHide.Size = New System.Drawing.Size(77, 28)
        Me.ButtonTypeHide.TabIndex = 8
        Me.ButtonTypeHide.Text = "表示設定"
        Me.ButtonTypeHide.UseVisualStyleBackColor = True
        Me.ButtonTypeHide.Visible = False
        '
        'ButtonAdd
        '
        Me.ButtonAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAdd.Location = New System.Drawing.Point(532, 263)
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.Size = New System.Drawing.Size(101, 28)
        Me.ButtonAdd.TabIndex = 9
        Me.ButtonAdd.Text = "部屋タイプ追加"
        Me.ButtonAdd.UseVisualStyleBackColor = True
        '
        'TypeOpenFileDialog
        '
        Me.TypeOpenFileDialog.FileName = "OpenFileDialog1"
        '
        'ButtonLoad
        '
        Me.ButtonLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonLoad.Location = New System.Drawing.Point(639, 263)
        Me.ButtonLoad.Name = "ButtonLoad"
        Me.ButtonLoad.Size = New System.Drawing.Size(101, 28)
        Me.ButtonLoad.TabIndex = 10
        Me.ButtonLoad.Text = "読込"
        Me.ButtonLoad.UseVisualStyleBackColor = True
        Me.ButtonLoad.Visible = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(400, 245)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "天井"
        Me.Label3.Visible = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(215, 246)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "壁"
        Me.Label2.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 245)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "床"
        Me.Label1.Visible = False
        '
        'CheckBoxTenShita
        '
        Me.CheckBoxTenShita.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxTenShita.AutoSize = True
        Me.CheckBoxTenShita.Checked = True
        Me.CheckBoxTenShita.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxTenShita.Location = New System.Drawing.Point(486, 244)
        Me.CheckBoxTenShita.Name = "CheckBoxTenShita"
        Me.CheckBoxTenShita.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxTenShita.TabIndex = 30
        Me.CheckBoxTenShita.Text = "下地"
        Me.CheckBoxTenShita.UseVisualStyleBackColor = True
        Me.CheckBoxTenShita.Visible = False
        '
        'CheckBoxTen
        '
        Me.CheckBoxTen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxTen.AutoSize = True
        Me.CheckBoxTen.Checked = True
        Me.CheckBoxTen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxTen.Location = New System.Drawing.Point(432, 244)
        Me.CheckBoxTen.Name = "CheckBoxTen"
        Me.CheckBoxTen.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxTen.TabIndex = 29
        Me.CheckBoxTen.Text = "仕上"
        Me.CheckBoxTen.UseVisualStyleBackColor = True
        Me.CheckBoxTen.Visible = False
        '
        'CheckBoxKabeShita
        '
        Me.CheckBoxKabeShita.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxKabeShita.AutoSize = True
        Me.CheckBoxKabeShita.Checked = True
        Me.CheckBoxKabeShita.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxKabeShita.Location = New System.Drawing.Point(346, 245)
        Me.CheckBoxKabeShita.Name = "CheckBoxKabeShita"
        Me.CheckBoxKabeShita.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxKabeShita.TabIndex = 28
        Me.CheckBoxKabeShita.Text = "下地"
        Me.CheckBoxKabeShita.UseVisualStyleBackColor = True
        Me.CheckBoxKabeShita.Visible = False
        '
        'CheckBoxBord
        '
        Me.CheckBoxBord.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxBord.AutoSize = True
        Me.CheckBoxBord.Checked = True
        Me.CheckBoxBord.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxBord.Location = New System.Drawing.Point(292, 245)
        Me.CheckBoxBord.Name = "CheckBoxBord"
        Me.CheckBoxBord.Size = New System.Drawing.Size(53, 16)
        Me.CheckBoxBord.TabIndex = 27
        Me.CheckBoxBord.Text = "ボード"
        Me.CheckBoxBord.UseVisualStyleBackColor = True
        Me.CheckBoxBord.Visible = False
        '
        'CheckBoxKabe
        '
        Me.CheckBoxKabe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxKabe.AutoSize = True
        Me.CheckBoxKabe.Checked = True
        Me.CheckBoxKabe.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxKabe.Location = New System.Drawing.Point(238, 245)
        Me.CheckBoxKabe.Name = "CheckBoxKabe"
        Me.CheckBoxKabe.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxKabe.TabIndex = 26
        Me.CheckBoxKabe.Text = "仕上"
        Me.CheckBoxKabe.UseVisualStyleBackColor = True
        Me.CheckBoxKabe.Visible = False
        '
        'CheckBoxHabaki
        '
        Me.CheckBoxHabaki.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxHabaki.AutoSize = True
        Me.CheckBoxHabaki.Checked = True
        Me.CheckBoxHabaki.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxHabaki.Location = New System.Drawing.Point(152, 245)
        Me.CheckBoxHabaki.Name = "CheckBoxHabaki"
        Me.CheckBoxHabaki.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxHabaki.TabIndex = 25
        Me.CheckBoxHabaki.Text = "巾木"
        Me.CheckBoxHabaki.UseVisualStyleBackColor = True
        Me.CheckBoxHabaki.Visible = False
        '
        'CheckBoxYuka
        '
        Me.CheckBoxYuka.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxYuka.AutoSize = True
        Me.CheckBoxYuka.Checked = True
        Me.CheckBoxYuka.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxYuka.Location = New System.Drawing.Point(44, 245)
        Me.CheckBoxYuka.Name = "CheckBoxYuka"
        Me.CheckBoxYuka.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxYuka.TabIndex = 23
        Me.CheckBoxYuka.Text = "仕上"
        Me.CheckBoxYuka.UseVisualStyleBackColor = True
        Me.CheckBoxYuka.Visible = False
        '
        'CheckBoxYukaShita
        '
        Me.CheckBoxYukaShita.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxYukaShita.AutoSize = True
        Me.CheckBoxYukaShita.Checked = True
        Me.CheckBoxYukaShita.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxYukaShita.Location = New System.Drawing.Point(98, 245)
        Me.CheckBoxYukaShita.Name = "CheckBoxYukaShita"
        Me.CheckBoxYukaShita.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxYukaShita.TabIndex = 24
        Me.CheckBoxYukaShita.Text = "下地"
        Me.CheckBoxYukaShita.UseVisualStyleBackColor = True
        Me.CheckBoxYukaShita.Visible = False
        '
        'FormTypeCreate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(970, 297)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckBoxTenShita)
        Me.Controls.Add(Me.CheckBoxTen)
        Me.Controls.Add(Me.CheckBoxKabeShita)
        Me.Controls.Add(Me.CheckBoxBord)
        Me.Controls.Add(Me.CheckBoxKabe)
        Me.Controls.Add(Me.CheckBoxHabaki)
        Me.Controls.Add(Me.CheckBoxYuka)
        Me.Controls.Add(Me.CheckBoxYukaShita)
        Me.Controls.Add(Me.ButtonLoad)
        Me.Controls.Add(Me.ButtonAdd)
        Me.Controls.Add(Me.ButtonTypeHide)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.DataGridViewTypeCreate)
        Me.MinimumSize = New System.Drawing.Size(760, 300)
        Me.Name = "FormTypeCreate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "タイプ設定"
        CType(Me.DataGridViewTypeCreate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridViewTypeCreate As System.Windows.Forms.DataGridView
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonTypeHide As System.Windows.Forms.Button
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents TypeOpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ButtonLoad As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxTenShita As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTen As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxKabeShita As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBord As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxKabe As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxHabaki As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxYuka As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxYukaShita As System.Windows.Forms.CheckBox
End Class
