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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ButtonEnd = New System.Windows.Forms.Button()
        Me.ButtonNew = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonLoad = New System.Windows.Forms.Button()
        Me.ContextMenuStripGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.タイプ変更ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.階層タイプ指定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.階層タイプコピーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.右へ移動ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.左へ移動ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonTypeCreate = New System.Windows.Forms.Button()
        Me.CheckBoxBui2 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBui1 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBui0 = New System.Windows.Forms.CheckBox()
        Me.ButtonTypeHide = New System.Windows.Forms.Button()
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.PanelLeft = New System.Windows.Forms.Panel()
        Me.ButtonPageMae = New System.Windows.Forms.Button()
        Me.LabelShape4 = New System.Windows.Forms.Label()
        Me.LabelShape3 = New System.Windows.Forms.Label()
        Me.LabelShape2 = New System.Windows.Forms.Label()
        Me.LabelShape1 = New System.Windows.Forms.Label()
        Me.LabelPage = New System.Windows.Forms.Label()
        Me.ComboBoxEditMode = New System.Windows.Forms.ComboBox()
        Me.ButtonPage = New System.Windows.Forms.Button()
        Me.DataGridViewMain = New System.Windows.Forms.DataGridView()
        Me.ButtonColor = New System.Windows.Forms.Button()
        Me.ButtonBuzai = New System.Windows.Forms.Button()
        Me.CheckBoxBui3 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBui4 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBui5 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBui6 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBui7 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBui8 = New System.Windows.Forms.CheckBox()
        Me.ButtonGroupNameChange = New System.Windows.Forms.Button()
        Me.ContextMenuStripGrid.SuspendLayout()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        Me.PanelLeft.SuspendLayout()
        CType(Me.DataGridViewMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonEnd
        '
        Me.ButtonEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonEnd.Location = New System.Drawing.Point(821, 520)
        Me.ButtonEnd.Name = "ButtonEnd"
        Me.ButtonEnd.Size = New System.Drawing.Size(137, 34)
        Me.ButtonEnd.TabIndex = 1
        Me.ButtonEnd.Text = "確定"
        Me.ButtonEnd.UseVisualStyleBackColor = True
        '
        'ButtonNew
        '
        Me.ButtonNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonNew.Location = New System.Drawing.Point(12, 480)
        Me.ButtonNew.Name = "ButtonNew"
        Me.ButtonNew.Size = New System.Drawing.Size(137, 34)
        Me.ButtonNew.TabIndex = 2
        Me.ButtonNew.Text = "階層指定"
        Me.ButtonNew.UseVisualStyleBackColor = True
        '
        'ButtonSave
        '
        Me.ButtonSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonSave.Location = New System.Drawing.Point(298, 480)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(137, 34)
        Me.ButtonSave.TabIndex = 3
        Me.ButtonSave.Text = "保存"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'ButtonLoad
        '
        Me.ButtonLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonLoad.Location = New System.Drawing.Point(298, 520)
        Me.ButtonLoad.Name = "ButtonLoad"
        Me.ButtonLoad.Size = New System.Drawing.Size(137, 34)
        Me.ButtonLoad.TabIndex = 4
        Me.ButtonLoad.Text = "読込"
        Me.ButtonLoad.UseVisualStyleBackColor = True
        '
        'ContextMenuStripGrid
        '
        Me.ContextMenuStripGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.タイプ変更ToolStripMenuItem, Me.階層タイプ指定ToolStripMenuItem, Me.階層タイプコピーToolStripMenuItem, Me.右へ移動ToolStripMenuItem, Me.左へ移動ToolStripMenuItem})
        Me.ContextMenuStripGrid.Name = "ContextMenuStripGrid"
        Me.ContextMenuStripGrid.Size = New System.Drawing.Size(173, 114)
        '
        'タイプ変更ToolStripMenuItem
        '
        Me.タイプ変更ToolStripMenuItem.Name = "タイプ変更ToolStripMenuItem"
        Me.タイプ変更ToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.タイプ変更ToolStripMenuItem.Text = "タイプ変更"
        '
        '階層タイプ指定ToolStripMenuItem
        '
        Me.階層タイプ指定ToolStripMenuItem.Name = "階層タイプ指定ToolStripMenuItem"
        Me.階層タイプ指定ToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.階層タイプ指定ToolStripMenuItem.Text = "階層タイプ指定"
        '
        '階層タイプコピーToolStripMenuItem
        '
        Me.階層タイプコピーToolStripMenuItem.Name = "階層タイプコピーToolStripMenuItem"
        Me.階層タイプコピーToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.階層タイプコピーToolStripMenuItem.Text = "階層タイプコピー"
        '
        '右へ移動ToolStripMenuItem
        '
        Me.右へ移動ToolStripMenuItem.Name = "右へ移動ToolStripMenuItem"
        Me.右へ移動ToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.右へ移動ToolStripMenuItem.Text = "右へ移動"
        '
        '左へ移動ToolStripMenuItem
        '
        Me.左へ移動ToolStripMenuItem.Name = "左へ移動ToolStripMenuItem"
        Me.左へ移動ToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.左へ移動ToolStripMenuItem.Text = "左へ移動"
        '
        'ButtonTypeCreate
        '
        Me.ButtonTypeCreate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonTypeCreate.Location = New System.Drawing.Point(155, 480)
        Me.ButtonTypeCreate.Name = "ButtonTypeCreate"
        Me.ButtonTypeCreate.Size = New System.Drawing.Size(137, 34)
        Me.ButtonTypeCreate.TabIndex = 5
        Me.ButtonTypeCreate.Text = "部屋タイプ設定"
        Me.ButtonTypeCreate.UseVisualStyleBackColor = True
        '
        'CheckBoxBui2
        '
        Me.CheckBoxBui2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxBui2.AutoSize = True
        Me.CheckBoxBui2.Checked = True
        Me.CheckBoxBui2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxBui2.Location = New System.Drawing.Point(620, 490)
        Me.CheckBoxBui2.Name = "CheckBoxBui2"
        Me.CheckBoxBui2.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxBui2.TabIndex = 10
        Me.CheckBoxBui2.Text = "巾木"
        Me.CheckBoxBui2.UseVisualStyleBackColor = True
        '
        'CheckBoxBui1
        '
        Me.CheckBoxBui1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxBui1.AutoSize = True
        Me.CheckBoxBui1.Checked = True
        Me.CheckBoxBui1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxBui1.Location = New System.Drawing.Point(530, 490)
        Me.CheckBoxBui1.Name = "CheckBoxBui1"
        Me.CheckBoxBui1.Size = New System.Drawing.Size(60, 16)
        Me.CheckBoxBui1.TabIndex = 9
        Me.CheckBoxBui1.Text = "床下地"
        Me.CheckBoxBui1.UseVisualStyleBackColor = True
        '
        'CheckBoxBui0
        '
        Me.CheckBoxBui0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxBui0.AutoSize = True
        Me.CheckBoxBui0.Checked = True
        Me.CheckBoxBui0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxBui0.Location = New System.Drawing.Point(440, 490)
        Me.CheckBoxBui0.Name = "CheckBoxBui0"
        Me.CheckBoxBui0.Size = New System.Drawing.Size(60, 16)
        Me.CheckBoxBui0.TabIndex = 8
        Me.CheckBoxBui0.Text = "床仕上"
        Me.CheckBoxBui0.UseVisualStyleBackColor = True
        '
        'ButtonTypeHide
        '
        Me.ButtonTypeHide.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonTypeHide.Location = New System.Drawing.Point(821, 480)
        Me.ButtonTypeHide.Name = "ButtonTypeHide"
        Me.ButtonTypeHide.Size = New System.Drawing.Size(77, 28)
        Me.ButtonTypeHide.TabIndex = 11
        Me.ButtonTypeHide.Text = "表示設定"
        Me.ButtonTypeHide.UseVisualStyleBackColor = True
        Me.ButtonTypeHide.Visible = False
        '
        'SplitContainer
        '
        Me.SplitContainer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer.Location = New System.Drawing.Point(12, 12)
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.Controls.Add(Me.PanelLeft)
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.DataGridViewMain)
        Me.SplitContainer.Size = New System.Drawing.Size(956, 462)
        Me.SplitContainer.SplitterDistance = 115
        Me.SplitContainer.TabIndex = 12
        '
        'PanelLeft
        '
        Me.PanelLeft.BackColor = System.Drawing.Color.Silver
        Me.PanelLeft.Controls.Add(Me.ButtonPageMae)
        Me.PanelLeft.Controls.Add(Me.LabelShape4)
        Me.PanelLeft.Controls.Add(Me.LabelShape3)
        Me.PanelLeft.Controls.Add(Me.LabelShape2)
        Me.PanelLeft.Controls.Add(Me.LabelShape1)
        Me.PanelLeft.Controls.Add(Me.LabelPage)
        Me.PanelLeft.Controls.Add(Me.ComboBoxEditMode)
        Me.PanelLeft.Controls.Add(Me.ButtonPage)
        Me.PanelLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.PanelLeft.Name = "PanelLeft"
        Me.PanelLeft.Size = New System.Drawing.Size(111, 458)
        Me.PanelLeft.TabIndex = 0
        '
        'ButtonPageMae
        '
        Me.ButtonPageMae.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonPageMae.Location = New System.Drawing.Point(4, 29)
        Me.ButtonPageMae.Name = "ButtonPageMae"
        Me.ButtonPageMae.Size = New System.Drawing.Size(53, 23)
        Me.ButtonPageMae.TabIndex = 8
        Me.ButtonPageMae.Text = "前へ"
        Me.ButtonPageMae.UseVisualStyleBackColor = True
        '
        'LabelShape4
        '
        Me.LabelShape4.BackColor = System.Drawing.Color.Lime
        Me.LabelShape4.Location = New System.Drawing.Point(28, 214)
        Me.LabelShape4.Name = "LabelShape4"
        Me.LabelShape4.Size = New System.Drawing.Size(63, 4)
        Me.LabelShape4.TabIndex = 7
        '
        'LabelShape3
        '
        Me.LabelShape3.BackColor = System.Drawing.Color.Lime
        Me.LabelShape3.Location = New System.Drawing.Point(87, 194)
        Me.LabelShape3.Name = "LabelShape3"
        Me.LabelShape3.Size = New System.Drawing.Size(4, 20)
        Me.LabelShape3.TabIndex = 6
        '
        'LabelShape2
        '
        Me.LabelShape2.BackColor = System.Drawing.Color.Lime
        Me.LabelShape2.Location = New System.Drawing.Point(28, 190)
        Me.LabelShape2.Name = "LabelShape2"
        Me.LabelShape2.Size = New System.Drawing.Size(63, 4)
        Me.LabelShape2.TabIndex = 5
        '
        'LabelShape1
        '
        Me.LabelShape1.BackColor = System.Drawing.Color.Lime
        Me.LabelShape1.Location = New System.Drawing.Point(28, 194)
        Me.LabelShape1.Name = "LabelShape1"
        Me.LabelShape1.Size = New System.Drawing.Size(4, 20)
        Me.LabelShape1.TabIndex = 4
        '
        'LabelPage
        '
        Me.LabelPage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelPage.Location = New System.Drawing.Point(63, 53)
        Me.LabelPage.Name = "LabelPage"
        Me.LabelPage.Size = New System.Drawing.Size(35, 14)
        Me.LabelPage.TabIndex = 3
        Me.LabelPage.Text = "1/1"
        Me.LabelPage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboBoxEditMode
        '
        Me.ComboBoxEditMode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxEditMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxEditMode.FormattingEnabled = True
        Me.ComboBoxEditMode.Location = New System.Drawing.Point(3, 3)
        Me.ComboBoxEditMode.Name = "ComboBoxEditMode"
        Me.ComboBoxEditMode.Size = New System.Drawing.Size(105, 20)
        Me.ComboBoxEditMode.TabIndex = 1
        '
        'ButtonPage
        '
        Me.ButtonPage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonPage.Location = New System.Drawing.Point(55, 29)
        Me.ButtonPage.Name = "ButtonPage"
        Me.ButtonPage.Size = New System.Drawing.Size(53, 23)
        Me.ButtonPage.TabIndex = 0
        Me.ButtonPage.Text = "次へ"
        Me.ButtonPage.UseVisualStyleBackColor = True
        '
        'DataGridViewMain
        '
        Me.DataGridViewMain.AllowUserToAddRows = False
        Me.DataGridViewMain.AllowUserToDeleteRows = False
        Me.DataGridViewMain.AllowUserToResizeRows = False
        Me.DataGridViewMain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewMain.ColumnHeadersVisible = False
        Me.DataGridViewMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewMain.Location = New System.Drawing.Point(0, 0)
        Me.DataGridViewMain.Name = "DataGridViewMain"
        Me.DataGridViewMain.RowHeadersVisible = False
        Me.DataGridViewMain.RowHeadersWidth = 50
        Me.DataGridViewMain.RowTemplate.Height = 21
        Me.DataGridViewMain.Size = New System.Drawing.Size(833, 458)
        Me.DataGridViewMain.TabIndex = 0
        '
        'ButtonColor
        '
        Me.ButtonColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonColor.Location = New System.Drawing.Point(12, 520)
        Me.ButtonColor.Name = "ButtonColor"
        Me.ButtonColor.Size = New System.Drawing.Size(137, 34)
        Me.ButtonColor.TabIndex = 13
        Me.ButtonColor.Text = "オプション設定"
        Me.ButtonColor.UseVisualStyleBackColor = True
        '
        'ButtonBuzai
        '
        Me.ButtonBuzai.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonBuzai.Location = New System.Drawing.Point(155, 520)
        Me.ButtonBuzai.Name = "ButtonBuzai"
        Me.ButtonBuzai.Size = New System.Drawing.Size(137, 34)
        Me.ButtonBuzai.TabIndex = 14
        Me.ButtonBuzai.Text = "部材設定"
        Me.ButtonBuzai.UseVisualStyleBackColor = True
        '
        'CheckBoxBui3
        '
        Me.CheckBoxBui3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxBui3.AutoSize = True
        Me.CheckBoxBui3.Checked = True
        Me.CheckBoxBui3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxBui3.Location = New System.Drawing.Point(440, 512)
        Me.CheckBoxBui3.Name = "CheckBoxBui3"
        Me.CheckBoxBui3.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxBui3.TabIndex = 15
        Me.CheckBoxBui3.UseVisualStyleBackColor = True
        '
        'CheckBoxBui4
        '
        Me.CheckBoxBui4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxBui4.AutoSize = True
        Me.CheckBoxBui4.Checked = True
        Me.CheckBoxBui4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxBui4.Location = New System.Drawing.Point(530, 512)
        Me.CheckBoxBui4.Name = "CheckBoxBui4"
        Me.CheckBoxBui4.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxBui4.TabIndex = 16
        Me.CheckBoxBui4.UseVisualStyleBackColor = True
        '
        'CheckBoxBui5
        '
        Me.CheckBoxBui5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxBui5.AutoSize = True
        Me.CheckBoxBui5.Checked = True
        Me.CheckBoxBui5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxBui5.Location = New System.Drawing.Point(620, 512)
        Me.CheckBoxBui5.Name = "CheckBoxBui5"
        Me.CheckBoxBui5.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxBui5.TabIndex = 17
        Me.CheckBoxBui5.UseVisualStyleBackColor = True
        '
        'CheckBoxBui6
        '
        Me.CheckBoxBui6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxBui6.AutoSize = True
        Me.CheckBoxBui6.Checked = True
        Me.CheckBoxBui6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxBui6.Location = New System.Drawing.Point(440, 534)
        Me.CheckBoxBui6.Name = "CheckBoxBui6"
        Me.CheckBoxBui6.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxBui6.TabIndex = 18
        Me.CheckBoxBui6.UseVisualStyleBackColor = True
        '
        'CheckBoxBui7
        '
        Me.CheckBoxBui7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxBui7.AutoSize = True
        Me.CheckBoxBui7.Checked = True
        Me.CheckBoxBui7.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxBui7.Location = New System.Drawing.Point(530, 534)
        Me.CheckBoxBui7.Name = "CheckBoxBui7"
        Me.CheckBoxBui7.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxBui7.TabIndex = 19
        Me.CheckBoxBui7.UseVisualStyleBackColor = True
        '
        'CheckBoxBui8
        '
        Me.CheckBoxBui8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxBui8.AutoSize = True
        Me.CheckBoxBui8.Checked = True
        Me.CheckBoxBui8.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxBui8.Location = New System.Drawing.Point(620, 534)
        Me.CheckBoxBui8.Name = "CheckBoxBui8"
        Me.CheckBoxBui8.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxBui8.TabIndex = 23
        Me.CheckBoxBui8.UseVisualStyleBackColor = True
        '
        'ButtonGroupNameChange
        '
        Me.ButtonGroupNameChange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonGroupNameChange.Location = New System.Drawing.Point(708, 526)
        Me.ButtonGroupNameChange.Name = "ButtonGroupNameChange"
        Me.ButtonGroupNameChange.Size = New System.Drawing.Size(96, 28)
        Me.ButtonGroupNameChange.TabIndex = 24
        Me.ButtonGroupNameChange.Text = "工種名称変更"
        Me.ButtonGroupNameChange.UseVisualStyleBackColor = True
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(970, 566)
        Me.Controls.Add(Me.CheckBoxBui8)
        Me.Controls.Add(Me.ButtonBuzai)
        Me.Controls.Add(Me.CheckBoxBui5)
        Me.Controls.Add(Me.CheckBoxBui6)
        Me.Controls.Add(Me.ButtonGroupNameChange)
        Me.Controls.Add(Me.CheckBoxBui7)
        Me.Controls.Add(Me.SplitContainer)
        Me.Controls.Add(Me.CheckBoxBui4)
        Me.Controls.Add(Me.ButtonColor)
        Me.Controls.Add(Me.ButtonLoad)
        Me.Controls.Add(Me.CheckBoxBui3)
        Me.Controls.Add(Me.CheckBoxBui2)
        Me.Controls.Add(Me.CheckBoxBui0)
        Me.Controls.Add(Me.ButtonTypeCreate)
        Me.Controls.Add(Me.CheckBoxBui1)
        Me.Controls.Add(Me.ButtonEnd)
        Me.Controls.Add(Me.ButtonTypeHide)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonNew)
        Me.MinimumSize = New System.Drawing.Size(986, 300)
        Me.Name = "FormMain"
        Me.Text = "階層情報"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ContextMenuStripGrid.ResumeLayout(False)
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        Me.PanelLeft.ResumeLayout(False)
        CType(Me.DataGridViewMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonEnd As System.Windows.Forms.Button
    Friend WithEvents ButtonNew As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ButtonLoad As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStripGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents タイプ変更ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 階層タイプ指定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 階層タイプコピーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonTypeCreate As System.Windows.Forms.Button
    Friend WithEvents CheckBoxBui2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBui1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBui0 As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonTypeHide As System.Windows.Forms.Button
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents DataGridViewMain As System.Windows.Forms.DataGridView
    Friend WithEvents PanelLeft As System.Windows.Forms.Panel
    Friend WithEvents ButtonPage As System.Windows.Forms.Button
    Friend WithEvents ComboBoxEditMode As System.Windows.Forms.ComboBox
    Friend WithEvents LabelPage As System.Windows.Forms.Label
    Friend WithEvents ButtonColor As System.Windows.Forms.Button
    Friend WithEvents LabelShape4 As System.Windows.Forms.Label
    Friend WithEvents LabelShape3 As System.Windows.Forms.Label
    Friend WithEvents LabelShape2 As System.Windows.Forms.Label
    Friend WithEvents LabelShape1 As System.Windows.Forms.Label
    Friend WithEvents ButtonBuzai As System.Windows.Forms.Button
    Friend WithEvents ButtonPageMae As System.Windows.Forms.Button
    Friend WithEvents CheckBoxBui3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBui4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBui5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBui6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBui7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBui8 As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonGroupNameChange As System.Windows.Forms.Button
    Friend WithEvents 右へ移動ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 左へ移動ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
