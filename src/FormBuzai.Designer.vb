<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormBuzai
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
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle1 = New System.Windows.Forms.DataGridViewCellStyle
        Me.DataGridViewBuzai = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ComboBoxType = New System.Windows.Forms.ComboBox
        Me.ButtonEnd = New System.Windows.Forms.Button
        Me.DataGridViewBugakari = New System.Windows.Forms.DataGridView
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column12 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ComboBoxBugakari = New System.Windows.Forms.ComboBox
        Me.ButtonKeisan = New System.Windows.Forms.Button
        Me.ButtonNew = New System.Windows.Forms.Button
        Me.ButtonHanei = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelMenseki1 = New System.Windows.Forms.Label
        Me.LabelMenseki2 = New System.Windows.Forms.Label
        Me.DataGridViewList = New System.Windows.Forms.DataGridView
        Me.Column21 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column24 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Column22 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column23 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column25 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column26 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Column27 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Column28 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ButtonBuzaiAdd = New System.Windows.Forms.Button
        Me.ButtonSave = New System.Windows.Forms.Button
        Me.LabelMenseki3 = New System.Windows.Forms.Label
        Me.LabelMenseki4 = New System.Windows.Forms.Label
        Me.LabelMenseki5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ComboBoxBui = New System.Windows.Forms.ComboBox
        Me.ButtonNewBuzai = New System.Windows.Forms.Button
        Me.ButtonNewShiire = New System.Windows.Forms.Button
        Me.ButtonSetReference = New System.Windows.Forms.Button
        Me.RadioAtai1 = New System.Windows.Forms.RadioButton
        Me.RadioAtai2 = New System.Windows.Forms.RadioButton
        Me.RadioAtai3 = New System.Windows.Forms.RadioButton
        Me.RadioAtai4 = New System.Windows.Forms.RadioButton
        Me.RadioAtai5 = New System.Windows.Forms.RadioButton
        Me.RadioAtai6 = New System.Windows.Forms.RadioButton
        Me.LabelMenseki6 = New System.Windows.Forms.Label
        CType(Me.DataGridViewBuzai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewBugakari, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridViewBuzai
        '
        Me.DataGridViewBuzai.AllowUserToAddRows = False
        Me.DataGridViewBuzai.AllowUserToResizeRows = False
        Me.DataGridViewBuzai.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewBuzai.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewBuzai.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewBuzai.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column6, Me.Column4, Me.Column5, Me.Column7, Me.Column3})
        Me.DataGridViewBuzai.Location = New System.Drawing.Point(12, 68)
        Me.DataGridViewBuzai.Name = "DataGridViewBuzai"
        Me.DataGridViewBuzai.RowTemplate.Height = 21
        Me.DataGridViewBuzai.Size = New System.Drawing.Size(422, 437)
        Me.DataGridViewBuzai.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.FillWeight = 200.0!
        Me.Column1.HeaderText = "部材名称"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column2
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle8
        Me.Column2.HeaderText = "数量"
        Me.Column2.Name = "Column2"
        '
        'Column6
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle10
        Me.Column6.HeaderText = "単位"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Column4
        '
        Me.Column4.FillWeight = 200.0!
        Me.Column4.HeaderText = "仕入先"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Column5
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle2
        Me.Column5.HeaderText = "単価"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Visible = False
        '
        'Column7
        '
        Me.Column7.FillWeight = 120.0!
        Me.Column7.HeaderText = "科目"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Column3
        '
        Me.Column3.HeaderText = "部位ID"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Visible = False
        '
        'ComboBoxType
        '
        Me.ComboBoxType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxType.FormattingEnabled = True
        Me.ComboBoxType.Location = New System.Drawing.Point(96, 38)
        Me.ComboBoxType.Name = "ComboBoxType"
        Me.ComboBoxType.Size = New System.Drawing.Size(182, 20)
        Me.ComboBoxType.TabIndex = 1
        '
        'ButtonEnd
        '
        Me.ButtonEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonEnd.Location = New System.Drawing.Point(1106, 516)
        Me.ButtonEnd.Name = "ButtonEnd"
        Me.ButtonEnd.Size = New System.Drawing.Size(117, 35)
        Me.ButtonEnd.TabIndex = 2
        Me.ButtonEnd.Text = "閉じる"
        Me.ButtonEnd.UseVisualStyleBackColor = True
        '
        'DataGridViewBugakari
        '
        Me.DataGridViewBugakari.AllowUserToAddRows = False
        Me.DataGridViewBugakari.AllowUserToDeleteRows = False
        Me.DataGridViewBugakari.AllowUserToResizeRows = False
        Me.DataGridViewBugakari.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewBugakari.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewBugakari.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewBugakari.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column11, Me.Column12, Me.Column13, Me.Column14})
        Me.DataGridViewBugakari.Location = New System.Drawing.Point(647, 42)
        Me.DataGridViewBugakari.Name = "DataGridViewBugakari"
        Me.DataGridViewBugakari.RowTemplate.Height = 21
        Me.DataGridViewBugakari.Size = New System.Drawing.Size(584, 157)
        Me.DataGridViewBugakari.TabIndex = 3
        Me.DataGridViewBugakari.Visible = False
        '
        'Column11
        '
        Me.Column11.FillWeight = 300.0!
        Me.Column11.HeaderText = "部材名称"
        Me.Column11.Name = "Column11"
        '
        'Column12
        '
        Me.Column12.HeaderText = "基本"
        Me.Column12.Name = "Column12"
        Me.Column12.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Column13
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column13.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column13.HeaderText = "歩掛り"
        Me.Column13.Name = "Column13"
        '
        'Column14
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column14.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column14.HeaderText = "単位"
        Me.Column14.Name = "Column14"
        '
        'ComboBoxBugakari
        '
        Me.ComboBoxBugakari.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBugakari.FormattingEnabled = True
        Me.ComboBoxBugakari.Location = New System.Drawing.Point(731, 9)
        Me.ComboBoxBugakari.Name = "ComboBoxBugakari"
        Me.ComboBoxBugakari.Size = New System.Drawing.Size(228, 20)
        Me.ComboBoxBugakari.TabIndex = 4
        Me.ComboBoxBugakari.Visible = False
        '
        'ButtonKeisan
        '
        Me.ButtonKeisan.Location = New System.Drawing.Point(550, 68)
        Me.ButtonKeisan.Name = "ButtonKeisan"
        Me.ButtonKeisan.Size = New System.Drawing.Size(91, 48)
        Me.ButtonKeisan.TabIndex = 5
        Me.ButtonKeisan.Text = "＞＞計算＞＞"
        Me.ButtonKeisan.UseVisualStyleBackColor = True
        Me.ButtonKeisan.Visible = False
        '
        'ButtonNew
        '
        Me.ButtonNew.Location = New System.Drawing.Point(977, 3)
        Me.ButtonNew.Name = "ButtonNew"
        Me.ButtonNew.Size = New System.Drawing.Size(106, 31)
        Me.ButtonNew.TabIndex = 6
        Me.ButtonNew.Text = "新規"
        Me.ButtonNew.UseVisualStyleBackColor = True
        Me.ButtonNew.Visible = False
        '
        'ButtonHanei
        '
        Me.ButtonHanei.Location = New System.Drawing.Point(550, 122)
        Me.ButtonHanei.Name = "ButtonHanei"
        Me.ButtonHanei.Size = New System.Drawing.Size(91, 47)
        Me.ButtonHanei.TabIndex = 7
        Me.ButtonHanei.Text = "＜＜反映＜＜"
        Me.ButtonHanei.UseVisualStyleBackColor = True
        Me.ButtonHanei.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "タイプ名称"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(498, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "部材リスト"
        '
        'LabelMenseki1
        '
        Me.LabelMenseki1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelMenseki1.AutoSize = True
        Me.LabelMenseki1.Location = New System.Drawing.Point(35, 542)
        Me.LabelMenseki1.Name = "LabelMenseki1"
        Me.LabelMenseki1.Size = New System.Drawing.Size(29, 12)
        Me.LabelMenseki1.TabIndex = 10
        Me.LabelMenseki1.Text = "面積"
        '
        'LabelMenseki2
        '
        Me.LabelMenseki2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelMenseki2.AutoSize = True
        Me.LabelMenseki2.Location = New System.Drawing.Point(178, 542)
        Me.LabelMenseki2.Name = "LabelMenseki2"
        Me.LabelMenseki2.Size = New System.Drawing.Size(29, 12)
        Me.LabelMenseki2.TabIndex = 11
        Me.LabelMenseki2.Text = "巾木"
        '
        'DataGridViewList
        '
        Me.DataGridViewList.AllowUserToAddRows = False
        Me.DataGridViewList.AllowUserToResizeRows = False
        Me.DataGridViewList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column21, Me.Column24, Me.Column22, Me.Column9, Me.Column23, Me.Column25, Me.Column8, Me.Column26, Me.Column27, Me.Column28})
        Me.DataGridViewList.Location = New System.Drawing.Point(501, 42)
        Me.DataGridViewList.Name = "DataGridViewList"
        Me.DataGridViewList.RowTemplate.Height = 21
        Me.DataGridViewList.Size = New System.Drawing.Size(730, 463)
        Me.DataGridViewList.TabIndex = 12
        '
        'Column21
        '
        Me.Column21.FillWeight = 200.0!
        Me.Column21.HeaderText = "部材名称"
        Me.Column21.Name = "Column21"
        '
        'Column24
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column24.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column24.HeaderText = "単位"
        Me.Column24.Name = "Column24"
        Me.Column24.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column24.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Column22
        '
        Me.Column22.FillWeight = 200.0!
        Me.Column22.HeaderText = "仕入先"
        Me.Column22.Name = "Column22"
        Me.Column22.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column22.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Column9
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.Column9.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column9.HeaderText = "原価(円)"
        Me.Column9.Name = "Column9"
        Me.Column9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column9.Visible = False
        '
        'Column23
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column23.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column23.HeaderText = "原価(円)"
        Me.Column23.Name = "Column23"
        Me.Column23.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column25
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column25.DefaultCellStyle = DataGridViewCellStyle9
        Me.Column25.HeaderText = "歩掛り"
        Me.Column25.Name = "Column25"
        '
        'Column8
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle1
        Me.Column8.HeaderText = "ロス率(％)"
        Me.Column8.Name = "Column8"
        Me.Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column26
        '
        Me.Column26.HeaderText = "基本"
        Me.Column26.Name = "Column26"
        Me.Column26.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column26.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column26.Visible = False
        '
        'Column27
        '
        Me.Column27.HeaderText = "科目"
        Me.Column27.Name = "Column27"
        Me.Column27.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column27.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Column28
        '
        Me.Column28.HeaderText = "部位ID"
        Me.Column28.Name = "Column28"
        Me.Column28.Visible = False
        '
        'ButtonBuzaiAdd
        '
        Me.ButtonBuzaiAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonBuzaiAdd.Location = New System.Drawing.Point(440, 305)
        Me.ButtonBuzaiAdd.Name = "ButtonBuzaiAdd"
        Me.ButtonBuzaiAdd.Size = New System.Drawing.Size(55, 47)
        Me.ButtonBuzaiAdd.TabIndex = 13
        Me.ButtonBuzaiAdd.Text = "＜＜"
        Me.ButtonBuzaiAdd.UseVisualStyleBackColor = True
        '
        'ButtonSave
        '
        Me.ButtonSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonSave.Location = New System.Drawing.Point(1106, -15)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(130, 32)
        Me.ButtonSave.TabIndex = 14
        Me.ButtonSave.Text = "保存"
        Me.ButtonSave.UseVisualStyleBackColor = True
        Me.ButtonSave.Visible = False
        '
        'LabelMenseki3
        '
        Me.LabelMenseki3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelMenseki3.AutoSize = True
        Me.LabelMenseki3.Location = New System.Drawing.Point(321, 542)
        Me.LabelMenseki3.Name = "LabelMenseki3"
        Me.LabelMenseki3.Size = New System.Drawing.Size(29, 12)
        Me.LabelMenseki3.TabIndex = 15
        Me.LabelMenseki3.Text = "巾木"
        '
        'LabelMenseki4
        '
        Me.LabelMenseki4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelMenseki4.AutoSize = True
        Me.LabelMenseki4.Location = New System.Drawing.Point(464, 542)
        Me.LabelMenseki4.Name = "LabelMenseki4"
        Me.LabelMenseki4.Size = New System.Drawing.Size(29, 12)
        Me.LabelMenseki4.TabIndex = 16
        Me.LabelMenseki4.Text = "巾木"
        '
        'LabelMenseki5
        '
        Me.LabelMenseki5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelMenseki5.AutoSize = True
        Me.LabelMenseki5.Location = New System.Drawing.Point(607, 542)
        Me.LabelMenseki5.Name = "LabelMenseki5"
        Me.LabelMenseki5.Size = New System.Drawing.Size(29, 12)
        Me.LabelMenseki5.TabIndex = 17
        Me.LabelMenseki5.Text = "巾木"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "部位"
        '
        'ComboBoxBui
        '
        Me.ComboBoxBui.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBui.FormattingEnabled = True
        Me.ComboBoxBui.Location = New System.Drawing.Point(96, 9)
        Me.ComboBoxBui.Name = "ComboBoxBui"
        Me.ComboBoxBui.Size = New System.Drawing.Size(182, 20)
        Me.ComboBoxBui.TabIndex = 22
        '
        'ButtonNewBuzai
        '
        Me.ButtonNewBuzai.Location = New System.Drawing.Point(576, 8)
        Me.ButtonNewBuzai.Name = "ButtonNewBuzai"
        Me.ButtonNewBuzai.Size = New System.Drawing.Size(93, 30)
        Me.ButtonNewBuzai.TabIndex = 23
        Me.ButtonNewBuzai.Text = "部材追加"
        Me.ButtonNewBuzai.UseVisualStyleBackColor = True
        '
        'ButtonNewShiire
        '
        Me.ButtonNewShiire.Location = New System.Drawing.Point(676, 8)
        Me.ButtonNewShiire.Name = "ButtonNewShiire"
        Me.ButtonNewShiire.Size = New System.Drawing.Size(93, 30)
        Me.ButtonNewShiire.TabIndex = 24
        Me.ButtonNewShiire.Text = "仕入先追加"
        Me.ButtonNewShiire.UseVisualStyleBackColor = True
        '
        'ButtonSetReference
        '
        Me.ButtonSetReference.Location = New System.Drawing.Point(775, 8)
        Me.ButtonSetReference.Name = "ButtonSetReference"
        Me.ButtonSetReference.Size = New System.Drawing.Size(93, 30)
        Me.ButtonSetReference.TabIndex = 25
        Me.ButtonSetReference.Text = "参照数量設定"
        Me.ButtonSetReference.UseVisualStyleBackColor = True
        '
        'RadioAtai1
        '
        Me.RadioAtai1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioAtai1.Location = New System.Drawing.Point(15, 516)
        Me.RadioAtai1.Name = "RadioAtai1"
        Me.RadioAtai1.Size = New System.Drawing.Size(137, 20)
        Me.RadioAtai1.TabIndex = 26
        Me.RadioAtai1.TabStop = True
        Me.RadioAtai1.Text = "RadioButton1"
        Me.RadioAtai1.UseVisualStyleBackColor = True
        '
        'RadioAtai2
        '
        Me.RadioAtai2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioAtai2.Location = New System.Drawing.Point(158, 516)
        Me.RadioAtai2.Name = "RadioAtai2"
        Me.RadioAtai2.Size = New System.Drawing.Size(137, 20)
        Me.RadioAtai2.TabIndex = 27
        Me.RadioAtai2.TabStop = True
        Me.RadioAtai2.Text = "RadioButton1"
        Me.RadioAtai2.UseVisualStyleBackColor = True
        '
        'RadioAtai3
        '
        Me.RadioAtai3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioAtai3.Location = New System.Drawing.Point(301, 516)
        Me.RadioAtai3.Name = "RadioAtai3"
        Me.RadioAtai3.Size = New System.Drawing.Size(137, 20)
        Me.RadioAtai3.TabIndex = 28
        Me.RadioAtai3.TabStop = True
        Me.RadioAtai3.Text = "RadioButton1"
        Me.RadioAtai3.UseVisualStyleBackColor = True
        '
        'RadioAtai4
        '
        Me.RadioAtai4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioAtai4.Location = New System.Drawing.Point(444, 516)
        Me.RadioAtai4.Name = "RadioAtai4"
        Me.RadioAtai4.Size = New System.Drawing.Size(137, 20)
        Me.RadioAtai4.TabIndex = 29
        Me.RadioAtai4.TabStop = True
        Me.RadioAtai4.Text = "RadioButton1"
        Me.RadioAtai4.UseVisualStyleBackColor = True
        '
        'RadioAtai5
        '
        Me.RadioAtai5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioAtai5.Location = New System.Drawing.Point(587, 516)
        Me.RadioAtai5.Name = "RadioAtai5"
        Me.RadioAtai5.Size = New System.Drawing.Size(137, 20)
        Me.RadioAtai5.TabIndex = 30
        Me.RadioAtai5.TabStop = True
        Me.RadioAtai5.Text = "RadioButton1"
        Me.RadioAtai5.UseVisualStyleBackColor = True
        '
        'RadioAtai6
        '
        Me.RadioAtai6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioAtai6.Location = New System.Drawing.Point(730, 516)
        Me.RadioAtai6.Name = "RadioAtai6"
        Me.RadioAtai6.Size = New System.Drawing.Size(137, 20)
        Me.RadioAtai6.TabIndex = 31
        Me.RadioAtai6.TabStop = True
        Me.RadioAtai6.Text = "RadioButton1"
        Me.RadioAtai6.UseVisualStyleBackColor = True
        '
        'LabelMenseki6
        '
        Me.LabelMenseki6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelMenseki6.AutoSize = True
        Me.LabelMenseki6.Location = New System.Drawing.Point(750, 542)
        Me.LabelMenseki6.Name = "LabelMenseki6"
        Me.LabelMenseki6.Size = New System.Drawing.Size(29, 12)
        Me.LabelMenseki6.TabIndex = 32
        Me.LabelMenseki6.Text = "巾木"
        '
        'FormBuzai
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1243, 563)
        Me.ControlBox = False
        Me.Controls.Add(Me.LabelMenseki6)
        Me.Controls.Add(Me.RadioAtai6)
        Me.Controls.Add(Me.RadioAtai5)
        Me.Controls.Add(Me.RadioAtai4)
        Me.Controls.Add(Me.RadioAtai3)
        Me.Controls.Add(Me.RadioAtai2)
        Me.Controls.Add(Me.RadioAtai1)
        Me.Controls.Add(Me.ButtonSetReference)
        Me.Controls.Add(Me.ButtonEnd)
        Me.Controls.Add(Me.ButtonNewShiire)
        Me.Controls.Add(Me.ButtonNewBuzai)
        Me.Controls.Add(Me.ComboBoxBui)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.LabelMenseki5)
        Me.Controls.Add(Me.LabelMenseki4)
        Me.Controls.Add(Me.LabelMenseki3)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonBuzaiAdd)
        Me.Controls.Add(Me.DataGridViewList)
        Me.Controls.Add(Me.LabelMenseki2)
        Me.Controls.Add(Me.LabelMenseki1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonHanei)
        Me.Controls.Add(Me.ButtonNew)
        Me.Controls.Add(Me.ButtonKeisan)
        Me.Controls.Add(Me.ComboBoxBugakari)
        Me.Controls.Add(Me.DataGridViewBugakari)
        Me.Controls.Add(Me.ComboBoxType)
        Me.Controls.Add(Me.DataGridViewBuzai)
        Me.Name = "FormBuzai"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "部材登録"
        CType(Me.DataGridViewBuzai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewBugakari, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridViewBuzai As System.Windows.Forms.DataGridView
    Friend WithEvents ComboBoxType As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonEnd As System.Windows.Forms.Button
    Friend WithEvents DataGridViewBugakari As System.Windows.Forms.DataGridView
    Friend WithEvents ComboBoxBugakari As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonKeisan As System.Windows.Forms.Button
    Friend WithEvents ButtonNew As System.Windows.Forms.Button
    Friend WithEvents ButtonHanei As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelMenseki1 As System.Windows.Forms.Label
    Friend WithEvents LabelMenseki2 As System.Windows.Forms.Label
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewList As System.Windows.Forms.DataGridView
    Friend WithEvents ButtonBuzaiAdd As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents LabelMenseki3 As System.Windows.Forms.Label
    Friend WithEvents LabelMenseki4 As System.Windows.Forms.Label
    Friend WithEvents LabelMenseki5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxBui As System.Windows.Forms.ComboBox
    Friend WithEvents Column21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column24 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column22 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column26 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column27 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ButtonNewBuzai As System.Windows.Forms.Button
    Friend WithEvents ButtonNewShiire As System.Windows.Forms.Button
    Friend WithEvents ButtonSetReference As System.Windows.Forms.Button
    Friend WithEvents RadioAtai1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioAtai2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioAtai3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioAtai4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioAtai5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioAtai6 As System.Windows.Forms.RadioButton
    Friend WithEvents LabelMenseki6 As System.Windows.Forms.Label
End Class
