<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMT2451_抽出表示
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.CntFP1 = New cntFkeyPanel.cntFkeyPanel()
        Me.CntHP1 = New cntHaedPanel.cntHeadPanel()
        Me.dgvMT2451 = New System.Windows.Forms.DataGridView()
        Me.SYOHN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MAKER = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MAKERNM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SNAME = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BUMON = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KOSU0 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KOSU1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KOSU2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KOSU3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KOSU4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KOSU5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KOSU6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KOSU7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KOSU8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KOSU9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KOSU10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblTENPO_T = New System.Windows.Forms.Label()
        Me.txtTenpo_T = New NnsTextBox.NnsTextBox()
        Me.lblTENPO_F = New System.Windows.Forms.Label()
        Me.txtTenpo_F = New NnsTextBox.NnsTextBox()
        Me.lblTenpokara = New System.Windows.Forms.Label()
        Me.lblTENPO = New System.Windows.Forms.Label()
        Me.lblBUMON_T = New System.Windows.Forms.Label()
        Me.txtBUMON_T = New NnsTextBox.NnsTextBox()
        Me.lblBUMON_F = New System.Windows.Forms.Label()
        Me.txtBUMON_F = New NnsTextBox.NnsTextBox()
        Me.lblBUMONkara = New System.Windows.Forms.Label()
        Me.lblBUMON = New System.Windows.Forms.Label()
        Me.lblSIIRE_T = New System.Windows.Forms.Label()
        Me.txtSIIRE_T = New NnsTextBox.NnsTextBox()
        Me.lblSIIRE_F = New System.Windows.Forms.Label()
        Me.txtSIIRE_F = New NnsTextBox.NnsTextBox()
        Me.lblSIIREkara = New System.Windows.Forms.Label()
        Me.lblSIIRE = New System.Windows.Forms.Label()
        Me.lblMAKER_T = New System.Windows.Forms.Label()
        Me.txtMAKER_T = New NnsTextBox.NnsTextBox()
        Me.lblMAKER_F = New System.Windows.Forms.Label()
        Me.txtMAKER_F = New NnsTextBox.NnsTextBox()
        Me.lblMAKERkara = New System.Windows.Forms.Label()
        Me.lblMAKER = New System.Windows.Forms.Label()
        Me.lblJAN_T = New System.Windows.Forms.Label()
        Me.txtJAN_T = New NnsTextBox.NnsTextBox()
        Me.lblJAN_F = New System.Windows.Forms.Label()
        Me.txtJAN_F = New NnsTextBox.NnsTextBox()
        Me.lblJANkara = New System.Windows.Forms.Label()
        Me.lblJAN = New System.Windows.Forms.Label()
        Me.lblBUNRI_T = New System.Windows.Forms.Label()
        Me.txtBUNRI_T = New NnsTextBox.NnsTextBox()
        Me.lblBUNRI_F = New System.Windows.Forms.Label()
        Me.txtBUNRI_F = New NnsTextBox.NnsTextBox()
        Me.lblBUNRIkara = New System.Windows.Forms.Label()
        Me.lblBUNRI = New System.Windows.Forms.Label()
        Me.lblCond1 = New System.Windows.Forms.Label()
        Me.lblCond2 = New System.Windows.Forms.Label()
        Me.lblCLASS_T = New System.Windows.Forms.Label()
        Me.txtCLASS_T = New NnsTextBox.NnsTextBox()
        Me.lblCLASS_F = New System.Windows.Forms.Label()
        Me.txtCLASS_F = New NnsTextBox.NnsTextBox()
        Me.lblCLASSKara = New System.Windows.Forms.Label()
        Me.lblCLASS = New System.Windows.Forms.Label()
        CType(Me.dgvMT2451, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CntFP1
        '
        Me.CntFP1.Location = New System.Drawing.Point(0, 608)
        Me.CntFP1.Name = "CntFP1"
        Me.CntFP1.Size = New System.Drawing.Size(1016, 100)
        Me.CntFP1.TabIndex = 0
        '
        'CntHP1
        '
        Me.CntHP1.Location = New System.Drawing.Point(0, 0)
        Me.CntHP1.Name = "CntHP1"
        Me.CntHP1.Size = New System.Drawing.Size(1012, 100)
        Me.CntHP1.TabIndex = 1
        '
        'dgvMT2451
        '
        Me.dgvMT2451.AllowUserToAddRows = False
        Me.dgvMT2451.AllowUserToDeleteRows = False
        Me.dgvMT2451.AllowUserToResizeRows = False
        Me.dgvMT2451.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMT2451.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvMT2451.ColumnHeadersHeight = 25
        Me.dgvMT2451.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvMT2451.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SYOHN, Me.MAKER, Me.MAKERNM, Me.SNAME, Me.BUMON, Me.KOSU0, Me.KOSU1, Me.KOSU2, Me.KOSU3, Me.KOSU4, Me.KOSU5, Me.KOSU6, Me.KOSU7, Me.KOSU8, Me.KOSU9, Me.KOSU10})
        Me.dgvMT2451.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnF2
        Me.dgvMT2451.Location = New System.Drawing.Point(12, 188)
        Me.dgvMT2451.MultiSelect = False
        Me.dgvMT2451.Name = "dgvMT2451"
        Me.dgvMT2451.ReadOnly = True
        Me.dgvMT2451.RowHeadersVisible = False
        Me.dgvMT2451.RowTemplate.Height = 21
        Me.dgvMT2451.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMT2451.Size = New System.Drawing.Size(976, 408)
        Me.dgvMT2451.TabIndex = 2
        '
        'SYOHN
        '
        Me.SYOHN.DataPropertyName = "SYOHN"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "#"
        Me.SYOHN.DefaultCellStyle = DataGridViewCellStyle8
        Me.SYOHN.HeaderText = "商品"
        Me.SYOHN.Name = "SYOHN"
        Me.SYOHN.ReadOnly = True
        Me.SYOHN.Width = 90
        '
        'MAKER
        '
        Me.MAKER.DataPropertyName = "MAKER"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.MAKER.DefaultCellStyle = DataGridViewCellStyle3
        Me.MAKER.HeaderText = "ﾒｰｶｰ"
        Me.MAKER.Name = "MAKER"
        Me.MAKER.ReadOnly = True
        Me.MAKER.Width = 60
        '
        'MAKERNM
        '
        Me.MAKERNM.DataPropertyName = "MAKERNM"
        Me.MAKERNM.HeaderText = "ﾒｰｶｰ名称"
        Me.MAKERNM.Name = "MAKERNM"
        Me.MAKERNM.ReadOnly = True
        '
        'SNAME
        '
        Me.SNAME.DataPropertyName = "SNAME"
        Me.SNAME.HeaderText = "商品名称"
        Me.SNAME.Name = "SNAME"
        Me.SNAME.ReadOnly = True
        Me.SNAME.Width = 300
        '
        'BUMON
        '
        Me.BUMON.DataPropertyName = "BUMON"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "#"
        Me.BUMON.DefaultCellStyle = DataGridViewCellStyle4
        Me.BUMON.HeaderText = "部門"
        Me.BUMON.Name = "BUMON"
        Me.BUMON.ReadOnly = True
        Me.BUMON.Width = 50
        '
        'KOSU0
        '
        Me.KOSU0.DataPropertyName = "KOSU0"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "#,##0"
        Me.KOSU0.DefaultCellStyle = DataGridViewCellStyle5
        Me.KOSU0.HeaderText = "合計"
        Me.KOSU0.Name = "KOSU0"
        Me.KOSU0.ReadOnly = True
        Me.KOSU0.Width = 60
        '
        'KOSU1
        '
        Me.KOSU1.DataPropertyName = "KOSU1"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "#,###"
        Me.KOSU1.DefaultCellStyle = DataGridViewCellStyle6
        Me.KOSU1.HeaderText = "店舗1"
        Me.KOSU1.Name = "KOSU1"
        Me.KOSU1.ReadOnly = True
        Me.KOSU1.Width = 60
        '
        'KOSU2
        '
        Me.KOSU2.DataPropertyName = "kosu2"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "#,###"
        Me.KOSU2.DefaultCellStyle = DataGridViewCellStyle7
        Me.KOSU2.HeaderText = "店舗2"
        Me.KOSU2.Name = "KOSU2"
        Me.KOSU2.ReadOnly = True
        Me.KOSU2.Width = 60
        '
        'KOSU3
        '
        Me.KOSU3.DataPropertyName = "kosu3"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "#,###"
        Me.KOSU3.DefaultCellStyle = DataGridViewCellStyle9
        Me.KOSU3.HeaderText = "店舗3"
        Me.KOSU3.Name = "KOSU3"
        Me.KOSU3.ReadOnly = True
        Me.KOSU3.Width = 60
        '
        'KOSU4
        '
        Me.KOSU4.DataPropertyName = "kosu4"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.Format = "#,###"
        Me.KOSU4.DefaultCellStyle = DataGridViewCellStyle15
        Me.KOSU4.HeaderText = "店舗4"
        Me.KOSU4.Name = "KOSU4"
        Me.KOSU4.ReadOnly = True
        Me.KOSU4.Width = 60
        '
        'KOSU5
        '
        Me.KOSU5.DataPropertyName = "kosu5"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "#,###"
        Me.KOSU5.DefaultCellStyle = DataGridViewCellStyle10
        Me.KOSU5.HeaderText = "店舗5"
        Me.KOSU5.Name = "KOSU5"
        Me.KOSU5.ReadOnly = True
        Me.KOSU5.Width = 60
        '
        'KOSU6
        '
        Me.KOSU6.DataPropertyName = "kosu6"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "#,###"
        Me.KOSU6.DefaultCellStyle = DataGridViewCellStyle11
        Me.KOSU6.HeaderText = "店舗6"
        Me.KOSU6.Name = "KOSU6"
        Me.KOSU6.ReadOnly = True
        Me.KOSU6.Width = 60
        '
        'KOSU7
        '
        Me.KOSU7.DataPropertyName = "kosu7"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "#,###"
        Me.KOSU7.DefaultCellStyle = DataGridViewCellStyle12
        Me.KOSU7.HeaderText = "店舗7"
        Me.KOSU7.Name = "KOSU7"
        Me.KOSU7.ReadOnly = True
        Me.KOSU7.Width = 60
        '
        'KOSU8
        '
        Me.KOSU8.DataPropertyName = "kosu8"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "#,###"
        Me.KOSU8.DefaultCellStyle = DataGridViewCellStyle13
        Me.KOSU8.HeaderText = "店舗8"
        Me.KOSU8.Name = "KOSU8"
        Me.KOSU8.ReadOnly = True
        Me.KOSU8.Width = 60
        '
        'KOSU9
        '
        Me.KOSU9.DataPropertyName = "kosu9"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "#,###"
        Me.KOSU9.DefaultCellStyle = DataGridViewCellStyle14
        Me.KOSU9.HeaderText = "店舗9"
        Me.KOSU9.Name = "KOSU9"
        Me.KOSU9.ReadOnly = True
        Me.KOSU9.Width = 60
        '
        'KOSU10
        '
        Me.KOSU10.DataPropertyName = "kosu10"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "#,###"
        Me.KOSU10.DefaultCellStyle = DataGridViewCellStyle1
        Me.KOSU10.HeaderText = "店舗10"
        Me.KOSU10.Name = "KOSU10"
        Me.KOSU10.ReadOnly = True
        Me.KOSU10.Width = 60
        '
        'lblTENPO_T
        '
        Me.lblTENPO_T.AllowDrop = True
        Me.lblTENPO_T.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTENPO_T.AutoEllipsis = True
        Me.lblTENPO_T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTENPO_T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTENPO_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTENPO_T.Location = New System.Drawing.Point(364, 108)
        Me.lblTENPO_T.Name = "lblTENPO_T"
        Me.lblTENPO_T.Size = New System.Drawing.Size(140, 18)
        Me.lblTENPO_T.TabIndex = 106
        Me.lblTENPO_T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTENPO_T.Visible = False
        '
        'txtTenpo_T
        '
        Me.txtTenpo_T.AllowDrop = True
        Me.txtTenpo_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTenpo_T.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTenpo_T.Location = New System.Drawing.Point(304, 108)
        Me.txtTenpo_T.MaxLength = 5
        Me.txtTenpo_T.Name = "txtTenpo_T"
        Me.txtTenpo_T.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.英数字
        Me.txtTenpo_T.NnsDecimal = 0
        Me.txtTenpo_T.NnsDefault = ""
        Me.txtTenpo_T.NnsErrValue = False
        Me.txtTenpo_T.NnsExitCheck = True
        Me.txtTenpo_T.NnsFormat = ""
        Me.txtTenpo_T.NnsMaxByte = 5
        Me.txtTenpo_T.NnsMaxValue = CType(99999, Decimal)
        Me.txtTenpo_T.NnsMinValue = CType(0, Decimal)
        Me.txtTenpo_T.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.全角
        Me.txtTenpo_T.NnsMsg = "桁数オーバーです"
        Me.txtTenpo_T.NnsNextFocus = True
        Me.txtTenpo_T.NnsOnlyChar = ""
        Me.txtTenpo_T.NnsSelAll = True
        Me.txtTenpo_T.Nnsﾏｲﾅｽ = False
        Me.txtTenpo_T.ReadOnly = True
        Me.txtTenpo_T.Size = New System.Drawing.Size(60, 18)
        Me.txtTenpo_T.TabIndex = 102
        Me.txtTenpo_T.Tag = "2"
        Me.txtTenpo_T.Text = "99999"
        Me.txtTenpo_T.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTenpo_T.Visible = False
        '
        'lblTENPO_F
        '
        Me.lblTENPO_F.AllowDrop = True
        Me.lblTENPO_F.AutoEllipsis = True
        Me.lblTENPO_F.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTENPO_F.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTENPO_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTENPO_F.Location = New System.Drawing.Point(144, 108)
        Me.lblTENPO_F.Name = "lblTENPO_F"
        Me.lblTENPO_F.Size = New System.Drawing.Size(140, 18)
        Me.lblTENPO_F.TabIndex = 105
        Me.lblTENPO_F.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTENPO_F.Visible = False
        '
        'txtTenpo_F
        '
        Me.txtTenpo_F.AllowDrop = True
        Me.txtTenpo_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTenpo_F.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTenpo_F.Location = New System.Drawing.Point(84, 108)
        Me.txtTenpo_F.MaxLength = 5
        Me.txtTenpo_F.Name = "txtTenpo_F"
        Me.txtTenpo_F.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.英数字
        Me.txtTenpo_F.NnsDecimal = 0
        Me.txtTenpo_F.NnsDefault = ""
        Me.txtTenpo_F.NnsErrValue = False
        Me.txtTenpo_F.NnsExitCheck = True
        Me.txtTenpo_F.NnsFormat = ""
        Me.txtTenpo_F.NnsMaxByte = 5
        Me.txtTenpo_F.NnsMaxValue = CType(99999, Decimal)
        Me.txtTenpo_F.NnsMinValue = CType(0, Decimal)
        Me.txtTenpo_F.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.全角
        Me.txtTenpo_F.NnsMsg = "桁数オーバーです"
        Me.txtTenpo_F.NnsNextFocus = True
        Me.txtTenpo_F.NnsOnlyChar = ""
        Me.txtTenpo_F.NnsSelAll = True
        Me.txtTenpo_F.Nnsﾏｲﾅｽ = False
        Me.txtTenpo_F.ReadOnly = True
        Me.txtTenpo_F.Size = New System.Drawing.Size(60, 18)
        Me.txtTenpo_F.TabIndex = 101
        Me.txtTenpo_F.Tag = "1"
        Me.txtTenpo_F.Text = "12345678901234"
        Me.txtTenpo_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTenpo_F.Visible = False
        '
        'lblTenpokara
        '
        Me.lblTenpokara.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTenpokara.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTenpokara.Location = New System.Drawing.Point(284, 108)
        Me.lblTenpokara.Name = "lblTenpokara"
        Me.lblTenpokara.Size = New System.Drawing.Size(18, 18)
        Me.lblTenpokara.TabIndex = 104
        Me.lblTenpokara.Text = "～"
        Me.lblTenpokara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTenpokara.Visible = False
        '
        'lblTENPO
        '
        Me.lblTENPO.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTENPO.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTENPO.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTENPO.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTENPO.Location = New System.Drawing.Point(12, 108)
        Me.lblTENPO.Name = "lblTENPO"
        Me.lblTENPO.Size = New System.Drawing.Size(70, 18)
        Me.lblTENPO.TabIndex = 103
        Me.lblTENPO.Text = "店舗*:"
        Me.lblTENPO.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTENPO.Visible = False
        '
        'lblBUMON_T
        '
        Me.lblBUMON_T.AllowDrop = True
        Me.lblBUMON_T.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblBUMON_T.AutoEllipsis = True
        Me.lblBUMON_T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblBUMON_T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBUMON_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBUMON_T.Location = New System.Drawing.Point(860, 108)
        Me.lblBUMON_T.Name = "lblBUMON_T"
        Me.lblBUMON_T.Size = New System.Drawing.Size(140, 18)
        Me.lblBUMON_T.TabIndex = 112
        Me.lblBUMON_T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblBUMON_T.Visible = False
        '
        'txtBUMON_T
        '
        Me.txtBUMON_T.AllowDrop = True
        Me.txtBUMON_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBUMON_T.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtBUMON_T.Location = New System.Drawing.Point(800, 108)
        Me.txtBUMON_T.MaxLength = 5
        Me.txtBUMON_T.Name = "txtBUMON_T"
        Me.txtBUMON_T.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.英数字
        Me.txtBUMON_T.NnsDecimal = 0
        Me.txtBUMON_T.NnsDefault = ""
        Me.txtBUMON_T.NnsErrValue = False
        Me.txtBUMON_T.NnsExitCheck = True
        Me.txtBUMON_T.NnsFormat = ""
        Me.txtBUMON_T.NnsMaxByte = 5
        Me.txtBUMON_T.NnsMaxValue = CType(99999, Decimal)
        Me.txtBUMON_T.NnsMinValue = CType(0, Decimal)
        Me.txtBUMON_T.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.全角
        Me.txtBUMON_T.NnsMsg = "桁数オーバーです"
        Me.txtBUMON_T.NnsNextFocus = True
        Me.txtBUMON_T.NnsOnlyChar = ""
        Me.txtBUMON_T.NnsSelAll = True
        Me.txtBUMON_T.Nnsﾏｲﾅｽ = False
        Me.txtBUMON_T.ReadOnly = True
        Me.txtBUMON_T.Size = New System.Drawing.Size(60, 18)
        Me.txtBUMON_T.TabIndex = 108
        Me.txtBUMON_T.Tag = "2"
        Me.txtBUMON_T.Text = "99999"
        Me.txtBUMON_T.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBUMON_T.Visible = False
        '
        'lblBUMON_F
        '
        Me.lblBUMON_F.AllowDrop = True
        Me.lblBUMON_F.AutoEllipsis = True
        Me.lblBUMON_F.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblBUMON_F.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBUMON_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBUMON_F.Location = New System.Drawing.Point(640, 108)
        Me.lblBUMON_F.Name = "lblBUMON_F"
        Me.lblBUMON_F.Size = New System.Drawing.Size(140, 18)
        Me.lblBUMON_F.TabIndex = 111
        Me.lblBUMON_F.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblBUMON_F.Visible = False
        '
        'txtBUMON_F
        '
        Me.txtBUMON_F.AllowDrop = True
        Me.txtBUMON_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBUMON_F.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtBUMON_F.Location = New System.Drawing.Point(580, 108)
        Me.txtBUMON_F.MaxLength = 5
        Me.txtBUMON_F.Name = "txtBUMON_F"
        Me.txtBUMON_F.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.英数字
        Me.txtBUMON_F.NnsDecimal = 0
        Me.txtBUMON_F.NnsDefault = ""
        Me.txtBUMON_F.NnsErrValue = False
        Me.txtBUMON_F.NnsExitCheck = True
        Me.txtBUMON_F.NnsFormat = ""
        Me.txtBUMON_F.NnsMaxByte = 5
        Me.txtBUMON_F.NnsMaxValue = CType(99999, Decimal)
        Me.txtBUMON_F.NnsMinValue = CType(0, Decimal)
        Me.txtBUMON_F.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.全角
        Me.txtBUMON_F.NnsMsg = "桁数オーバーです"
        Me.txtBUMON_F.NnsNextFocus = True
        Me.txtBUMON_F.NnsOnlyChar = ""
        Me.txtBUMON_F.NnsSelAll = True
        Me.txtBUMON_F.Nnsﾏｲﾅｽ = False
        Me.txtBUMON_F.ReadOnly = True
        Me.txtBUMON_F.Size = New System.Drawing.Size(60, 18)
        Me.txtBUMON_F.TabIndex = 107
        Me.txtBUMON_F.Tag = "1"
        Me.txtBUMON_F.Text = "123456789"
        Me.txtBUMON_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBUMON_F.Visible = False
        '
        'lblBUMONkara
        '
        Me.lblBUMONkara.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBUMONkara.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBUMONkara.Location = New System.Drawing.Point(780, 108)
        Me.lblBUMONkara.Name = "lblBUMONkara"
        Me.lblBUMONkara.Size = New System.Drawing.Size(18, 18)
        Me.lblBUMONkara.TabIndex = 110
        Me.lblBUMONkara.Text = "～"
        Me.lblBUMONkara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblBUMONkara.Visible = False
        '
        'lblBUMON
        '
        Me.lblBUMON.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblBUMON.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBUMON.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBUMON.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblBUMON.Location = New System.Drawing.Point(508, 108)
        Me.lblBUMON.Name = "lblBUMON"
        Me.lblBUMON.Size = New System.Drawing.Size(70, 18)
        Me.lblBUMON.TabIndex = 109
        Me.lblBUMON.Text = "店舗*:"
        Me.lblBUMON.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblBUMON.Visible = False
        '
        'lblSIIRE_T
        '
        Me.lblSIIRE_T.AllowDrop = True
        Me.lblSIIRE_T.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblSIIRE_T.AutoEllipsis = True
        Me.lblSIIRE_T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSIIRE_T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSIIRE_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSIIRE_T.Location = New System.Drawing.Point(364, 148)
        Me.lblSIIRE_T.Name = "lblSIIRE_T"
        Me.lblSIIRE_T.Size = New System.Drawing.Size(140, 18)
        Me.lblSIIRE_T.TabIndex = 118
        Me.lblSIIRE_T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSIIRE_T.Visible = False
        '
        'txtSIIRE_T
        '
        Me.txtSIIRE_T.AllowDrop = True
        Me.txtSIIRE_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSIIRE_T.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtSIIRE_T.Location = New System.Drawing.Point(304, 148)
        Me.txtSIIRE_T.MaxLength = 5
        Me.txtSIIRE_T.Name = "txtSIIRE_T"
        Me.txtSIIRE_T.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.英数字
        Me.txtSIIRE_T.NnsDecimal = 0
        Me.txtSIIRE_T.NnsDefault = ""
        Me.txtSIIRE_T.NnsErrValue = False
        Me.txtSIIRE_T.NnsExitCheck = True
        Me.txtSIIRE_T.NnsFormat = ""
        Me.txtSIIRE_T.NnsMaxByte = 5
        Me.txtSIIRE_T.NnsMaxValue = CType(99999, Decimal)
        Me.txtSIIRE_T.NnsMinValue = CType(0, Decimal)
        Me.txtSIIRE_T.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.全角
        Me.txtSIIRE_T.NnsMsg = "桁数オーバーです"
        Me.txtSIIRE_T.NnsNextFocus = True
        Me.txtSIIRE_T.NnsOnlyChar = ""
        Me.txtSIIRE_T.NnsSelAll = True
        Me.txtSIIRE_T.Nnsﾏｲﾅｽ = False
        Me.txtSIIRE_T.ReadOnly = True
        Me.txtSIIRE_T.Size = New System.Drawing.Size(60, 18)
        Me.txtSIIRE_T.TabIndex = 114
        Me.txtSIIRE_T.Tag = "2"
        Me.txtSIIRE_T.Text = "99999"
        Me.txtSIIRE_T.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSIIRE_T.Visible = False
        '
        'lblSIIRE_F
        '
        Me.lblSIIRE_F.AllowDrop = True
        Me.lblSIIRE_F.AutoEllipsis = True
        Me.lblSIIRE_F.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSIIRE_F.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSIIRE_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSIIRE_F.Location = New System.Drawing.Point(144, 148)
        Me.lblSIIRE_F.Name = "lblSIIRE_F"
        Me.lblSIIRE_F.Size = New System.Drawing.Size(140, 18)
        Me.lblSIIRE_F.TabIndex = 117
        Me.lblSIIRE_F.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSIIRE_F.Visible = False
        '
        'txtSIIRE_F
        '
        Me.txtSIIRE_F.AllowDrop = True
        Me.txtSIIRE_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSIIRE_F.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtSIIRE_F.Location = New System.Drawing.Point(84, 148)
        Me.txtSIIRE_F.MaxLength = 5
        Me.txtSIIRE_F.Name = "txtSIIRE_F"
        Me.txtSIIRE_F.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.英数字
        Me.txtSIIRE_F.NnsDecimal = 0
        Me.txtSIIRE_F.NnsDefault = ""
        Me.txtSIIRE_F.NnsErrValue = False
        Me.txtSIIRE_F.NnsExitCheck = True
        Me.txtSIIRE_F.NnsFormat = ""
        Me.txtSIIRE_F.NnsMaxByte = 5
        Me.txtSIIRE_F.NnsMaxValue = CType(99999, Decimal)
        Me.txtSIIRE_F.NnsMinValue = CType(0, Decimal)
        Me.txtSIIRE_F.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.全角
        Me.txtSIIRE_F.NnsMsg = "桁数オーバーです"
        Me.txtSIIRE_F.NnsNextFocus = True
        Me.txtSIIRE_F.NnsOnlyChar = ""
        Me.txtSIIRE_F.NnsSelAll = True
        Me.txtSIIRE_F.Nnsﾏｲﾅｽ = False
        Me.txtSIIRE_F.ReadOnly = True
        Me.txtSIIRE_F.Size = New System.Drawing.Size(60, 18)
        Me.txtSIIRE_F.TabIndex = 113
        Me.txtSIIRE_F.Tag = "1"
        Me.txtSIIRE_F.Text = "123456789"
        Me.txtSIIRE_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSIIRE_F.Visible = False
        '
        'lblSIIREkara
        '
        Me.lblSIIREkara.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSIIREkara.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSIIREkara.Location = New System.Drawing.Point(284, 148)
        Me.lblSIIREkara.Name = "lblSIIREkara"
        Me.lblSIIREkara.Size = New System.Drawing.Size(18, 18)
        Me.lblSIIREkara.TabIndex = 116
        Me.lblSIIREkara.Text = "～"
        Me.lblSIIREkara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSIIREkara.Visible = False
        '
        'lblSIIRE
        '
        Me.lblSIIRE.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSIIRE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSIIRE.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSIIRE.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSIIRE.Location = New System.Drawing.Point(12, 148)
        Me.lblSIIRE.Name = "lblSIIRE"
        Me.lblSIIRE.Size = New System.Drawing.Size(70, 18)
        Me.lblSIIRE.TabIndex = 115
        Me.lblSIIRE.Text = "店舗*:"
        Me.lblSIIRE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSIIRE.Visible = False
        '
        'lblMAKER_T
        '
        Me.lblMAKER_T.AllowDrop = True
        Me.lblMAKER_T.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblMAKER_T.AutoEllipsis = True
        Me.lblMAKER_T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblMAKER_T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMAKER_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMAKER_T.Location = New System.Drawing.Point(860, 128)
        Me.lblMAKER_T.Name = "lblMAKER_T"
        Me.lblMAKER_T.Size = New System.Drawing.Size(140, 18)
        Me.lblMAKER_T.TabIndex = 124
        Me.lblMAKER_T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMAKER_T.Visible = False
        '
        'txtMAKER_T
        '
        Me.txtMAKER_T.AllowDrop = True
        Me.txtMAKER_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMAKER_T.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtMAKER_T.Location = New System.Drawing.Point(800, 128)
        Me.txtMAKER_T.MaxLength = 5
        Me.txtMAKER_T.Name = "txtMAKER_T"
        Me.txtMAKER_T.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.英数字
        Me.txtMAKER_T.NnsDecimal = 0
        Me.txtMAKER_T.NnsDefault = ""
        Me.txtMAKER_T.NnsErrValue = False
        Me.txtMAKER_T.NnsExitCheck = True
        Me.txtMAKER_T.NnsFormat = ""
        Me.txtMAKER_T.NnsMaxByte = 5
        Me.txtMAKER_T.NnsMaxValue = CType(99999, Decimal)
        Me.txtMAKER_T.NnsMinValue = CType(0, Decimal)
        Me.txtMAKER_T.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.全角
        Me.txtMAKER_T.NnsMsg = "桁数オーバーです"
        Me.txtMAKER_T.NnsNextFocus = True
        Me.txtMAKER_T.NnsOnlyChar = ""
        Me.txtMAKER_T.NnsSelAll = True
        Me.txtMAKER_T.Nnsﾏｲﾅｽ = False
        Me.txtMAKER_T.ReadOnly = True
        Me.txtMAKER_T.Size = New System.Drawing.Size(60, 18)
        Me.txtMAKER_T.TabIndex = 120
        Me.txtMAKER_T.Tag = "2"
        Me.txtMAKER_T.Text = "99999"
        Me.txtMAKER_T.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMAKER_T.Visible = False
        '
        'lblMAKER_F
        '
        Me.lblMAKER_F.AllowDrop = True
        Me.lblMAKER_F.AutoEllipsis = True
        Me.lblMAKER_F.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblMAKER_F.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMAKER_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMAKER_F.Location = New System.Drawing.Point(640, 128)
        Me.lblMAKER_F.Name = "lblMAKER_F"
        Me.lblMAKER_F.Size = New System.Drawing.Size(140, 18)
        Me.lblMAKER_F.TabIndex = 123
        Me.lblMAKER_F.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMAKER_F.Visible = False
        '
        'txtMAKER_F
        '
        Me.txtMAKER_F.AllowDrop = True
        Me.txtMAKER_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMAKER_F.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtMAKER_F.Location = New System.Drawing.Point(580, 128)
        Me.txtMAKER_F.MaxLength = 5
        Me.txtMAKER_F.Name = "txtMAKER_F"
        Me.txtMAKER_F.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.英数字
        Me.txtMAKER_F.NnsDecimal = 0
        Me.txtMAKER_F.NnsDefault = ""
        Me.txtMAKER_F.NnsErrValue = False
        Me.txtMAKER_F.NnsExitCheck = True
        Me.txtMAKER_F.NnsFormat = ""
        Me.txtMAKER_F.NnsMaxByte = 5
        Me.txtMAKER_F.NnsMaxValue = CType(99999, Decimal)
        Me.txtMAKER_F.NnsMinValue = CType(0, Decimal)
        Me.txtMAKER_F.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.全角
        Me.txtMAKER_F.NnsMsg = "桁数オーバーです"
        Me.txtMAKER_F.NnsNextFocus = True
        Me.txtMAKER_F.NnsOnlyChar = ""
        Me.txtMAKER_F.NnsSelAll = True
        Me.txtMAKER_F.Nnsﾏｲﾅｽ = False
        Me.txtMAKER_F.ReadOnly = True
        Me.txtMAKER_F.Size = New System.Drawing.Size(60, 18)
        Me.txtMAKER_F.TabIndex = 119
        Me.txtMAKER_F.Tag = "1"
        Me.txtMAKER_F.Text = "123456789"
        Me.txtMAKER_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMAKER_F.Visible = False
        '
        'lblMAKERkara
        '
        Me.lblMAKERkara.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMAKERkara.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMAKERkara.Location = New System.Drawing.Point(780, 128)
        Me.lblMAKERkara.Name = "lblMAKERkara"
        Me.lblMAKERkara.Size = New System.Drawing.Size(18, 18)
        Me.lblMAKERkara.TabIndex = 122
        Me.lblMAKERkara.Text = "～"
        Me.lblMAKERkara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMAKERkara.Visible = False
        '
        'lblMAKER
        '
        Me.lblMAKER.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblMAKER.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMAKER.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMAKER.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMAKER.Location = New System.Drawing.Point(508, 128)
        Me.lblMAKER.Name = "lblMAKER"
        Me.lblMAKER.Size = New System.Drawing.Size(70, 18)
        Me.lblMAKER.TabIndex = 121
        Me.lblMAKER.Text = "店舗*:"
        Me.lblMAKER.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMAKER.Visible = False
        '
        'lblJAN_T
        '
        Me.lblJAN_T.AllowDrop = True
        Me.lblJAN_T.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblJAN_T.AutoEllipsis = True
        Me.lblJAN_T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblJAN_T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJAN_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblJAN_T.Location = New System.Drawing.Point(440, 168)
        Me.lblJAN_T.Name = "lblJAN_T"
        Me.lblJAN_T.Size = New System.Drawing.Size(150, 18)
        Me.lblJAN_T.TabIndex = 130
        Me.lblJAN_T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblJAN_T.Visible = False
        '
        'txtJAN_T
        '
        Me.txtJAN_T.AllowDrop = True
        Me.txtJAN_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtJAN_T.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtJAN_T.Location = New System.Drawing.Point(348, 168)
        Me.txtJAN_T.MaxLength = 5
        Me.txtJAN_T.Name = "txtJAN_T"
        Me.txtJAN_T.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.英数字
        Me.txtJAN_T.NnsDecimal = 0
        Me.txtJAN_T.NnsDefault = ""
        Me.txtJAN_T.NnsErrValue = False
        Me.txtJAN_T.NnsExitCheck = True
        Me.txtJAN_T.NnsFormat = ""
        Me.txtJAN_T.NnsMaxByte = 5
        Me.txtJAN_T.NnsMaxValue = CType(99999, Decimal)
        Me.txtJAN_T.NnsMinValue = CType(0, Decimal)
        Me.txtJAN_T.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.全角
        Me.txtJAN_T.NnsMsg = "桁数オーバーです"
        Me.txtJAN_T.NnsNextFocus = True
        Me.txtJAN_T.NnsOnlyChar = ""
        Me.txtJAN_T.NnsSelAll = True
        Me.txtJAN_T.Nnsﾏｲﾅｽ = False
        Me.txtJAN_T.ReadOnly = True
        Me.txtJAN_T.Size = New System.Drawing.Size(90, 18)
        Me.txtJAN_T.TabIndex = 126
        Me.txtJAN_T.Tag = "2"
        Me.txtJAN_T.Text = "99999"
        Me.txtJAN_T.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtJAN_T.Visible = False
        '
        'lblJAN_F
        '
        Me.lblJAN_F.AllowDrop = True
        Me.lblJAN_F.AutoEllipsis = True
        Me.lblJAN_F.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblJAN_F.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJAN_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblJAN_F.Location = New System.Drawing.Point(176, 168)
        Me.lblJAN_F.Name = "lblJAN_F"
        Me.lblJAN_F.Size = New System.Drawing.Size(150, 18)
        Me.lblJAN_F.TabIndex = 129
        Me.lblJAN_F.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblJAN_F.Visible = False
        '
        'txtJAN_F
        '
        Me.txtJAN_F.AllowDrop = True
        Me.txtJAN_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtJAN_F.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtJAN_F.Location = New System.Drawing.Point(84, 168)
        Me.txtJAN_F.MaxLength = 5
        Me.txtJAN_F.Name = "txtJAN_F"
        Me.txtJAN_F.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.英数字
        Me.txtJAN_F.NnsDecimal = 0
        Me.txtJAN_F.NnsDefault = ""
        Me.txtJAN_F.NnsErrValue = False
        Me.txtJAN_F.NnsExitCheck = True
        Me.txtJAN_F.NnsFormat = ""
        Me.txtJAN_F.NnsMaxByte = 5
        Me.txtJAN_F.NnsMaxValue = CType(99999, Decimal)
        Me.txtJAN_F.NnsMinValue = CType(0, Decimal)
        Me.txtJAN_F.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.全角
        Me.txtJAN_F.NnsMsg = "桁数オーバーです"
        Me.txtJAN_F.NnsNextFocus = True
        Me.txtJAN_F.NnsOnlyChar = ""
        Me.txtJAN_F.NnsSelAll = True
        Me.txtJAN_F.Nnsﾏｲﾅｽ = False
        Me.txtJAN_F.ReadOnly = True
        Me.txtJAN_F.Size = New System.Drawing.Size(90, 18)
        Me.txtJAN_F.TabIndex = 125
        Me.txtJAN_F.Tag = "1"
        Me.txtJAN_F.Text = "123456789"
        Me.txtJAN_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtJAN_F.Visible = False
        '
        'lblJANkara
        '
        Me.lblJANkara.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJANkara.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblJANkara.Location = New System.Drawing.Point(328, 168)
        Me.lblJANkara.Name = "lblJANkara"
        Me.lblJANkara.Size = New System.Drawing.Size(18, 18)
        Me.lblJANkara.TabIndex = 128
        Me.lblJANkara.Text = "～"
        Me.lblJANkara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblJANkara.Visible = False
        '
        'lblJAN
        '
        Me.lblJAN.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblJAN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJAN.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblJAN.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblJAN.Location = New System.Drawing.Point(12, 168)
        Me.lblJAN.Name = "lblJAN"
        Me.lblJAN.Size = New System.Drawing.Size(70, 18)
        Me.lblJAN.TabIndex = 127
        Me.lblJAN.Text = "店舗*:"
        Me.lblJAN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblJAN.Visible = False
        '
        'lblBUNRI_T
        '
        Me.lblBUNRI_T.AllowDrop = True
        Me.lblBUNRI_T.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblBUNRI_T.AutoEllipsis = True
        Me.lblBUNRI_T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblBUNRI_T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBUNRI_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBUNRI_T.Location = New System.Drawing.Point(364, 128)
        Me.lblBUNRI_T.Name = "lblBUNRI_T"
        Me.lblBUNRI_T.Size = New System.Drawing.Size(140, 18)
        Me.lblBUNRI_T.TabIndex = 136
        Me.lblBUNRI_T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblBUNRI_T.Visible = False
        '
        'txtBUNRI_T
        '
        Me.txtBUNRI_T.AllowDrop = True
        Me.txtBUNRI_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBUNRI_T.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtBUNRI_T.Location = New System.Drawing.Point(304, 128)
        Me.txtBUNRI_T.MaxLength = 5
        Me.txtBUNRI_T.Name = "txtBUNRI_T"
        Me.txtBUNRI_T.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.英数字
        Me.txtBUNRI_T.NnsDecimal = 0
        Me.txtBUNRI_T.NnsDefault = ""
        Me.txtBUNRI_T.NnsErrValue = False
        Me.txtBUNRI_T.NnsExitCheck = True
        Me.txtBUNRI_T.NnsFormat = ""
        Me.txtBUNRI_T.NnsMaxByte = 5
        Me.txtBUNRI_T.NnsMaxValue = CType(99999, Decimal)
        Me.txtBUNRI_T.NnsMinValue = CType(0, Decimal)
        Me.txtBUNRI_T.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.全角
        Me.txtBUNRI_T.NnsMsg = "桁数オーバーです"
        Me.txtBUNRI_T.NnsNextFocus = True
        Me.txtBUNRI_T.NnsOnlyChar = ""
        Me.txtBUNRI_T.NnsSelAll = True
        Me.txtBUNRI_T.Nnsﾏｲﾅｽ = False
        Me.txtBUNRI_T.ReadOnly = True
        Me.txtBUNRI_T.Size = New System.Drawing.Size(60, 18)
        Me.txtBUNRI_T.TabIndex = 132
        Me.txtBUNRI_T.Tag = "2"
        Me.txtBUNRI_T.Text = "99999"
        Me.txtBUNRI_T.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBUNRI_T.Visible = False
        '
        'lblBUNRI_F
        '
        Me.lblBUNRI_F.AllowDrop = True
        Me.lblBUNRI_F.AutoEllipsis = True
        Me.lblBUNRI_F.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblBUNRI_F.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBUNRI_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBUNRI_F.Location = New System.Drawing.Point(144, 128)
        Me.lblBUNRI_F.Name = "lblBUNRI_F"
        Me.lblBUNRI_F.Size = New System.Drawing.Size(140, 18)
        Me.lblBUNRI_F.TabIndex = 135
        Me.lblBUNRI_F.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblBUNRI_F.Visible = False
        '
        'txtBUNRI_F
        '
        Me.txtBUNRI_F.AllowDrop = True
        Me.txtBUNRI_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBUNRI_F.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtBUNRI_F.Location = New System.Drawing.Point(84, 128)
        Me.txtBUNRI_F.MaxLength = 5
        Me.txtBUNRI_F.Name = "txtBUNRI_F"
        Me.txtBUNRI_F.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.英数字
        Me.txtBUNRI_F.NnsDecimal = 0
        Me.txtBUNRI_F.NnsDefault = ""
        Me.txtBUNRI_F.NnsErrValue = False
        Me.txtBUNRI_F.NnsExitCheck = True
        Me.txtBUNRI_F.NnsFormat = ""
        Me.txtBUNRI_F.NnsMaxByte = 5
        Me.txtBUNRI_F.NnsMaxValue = CType(99999, Decimal)
        Me.txtBUNRI_F.NnsMinValue = CType(0, Decimal)
        Me.txtBUNRI_F.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.全角
        Me.txtBUNRI_F.NnsMsg = "桁数オーバーです"
        Me.txtBUNRI_F.NnsNextFocus = True
        Me.txtBUNRI_F.NnsOnlyChar = ""
        Me.txtBUNRI_F.NnsSelAll = True
        Me.txtBUNRI_F.Nnsﾏｲﾅｽ = False
        Me.txtBUNRI_F.ReadOnly = True
        Me.txtBUNRI_F.Size = New System.Drawing.Size(60, 18)
        Me.txtBUNRI_F.TabIndex = 131
        Me.txtBUNRI_F.Tag = "1"
        Me.txtBUNRI_F.Text = "123456789"
        Me.txtBUNRI_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBUNRI_F.Visible = False
        '
        'lblBUNRIkara
        '
        Me.lblBUNRIkara.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBUNRIkara.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBUNRIkara.Location = New System.Drawing.Point(284, 128)
        Me.lblBUNRIkara.Name = "lblBUNRIkara"
        Me.lblBUNRIkara.Size = New System.Drawing.Size(18, 18)
        Me.lblBUNRIkara.TabIndex = 134
        Me.lblBUNRIkara.Text = "～"
        Me.lblBUNRIkara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblBUNRIkara.Visible = False
        '
        'lblBUNRI
        '
        Me.lblBUNRI.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblBUNRI.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBUNRI.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBUNRI.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblBUNRI.Location = New System.Drawing.Point(12, 128)
        Me.lblBUNRI.Name = "lblBUNRI"
        Me.lblBUNRI.Size = New System.Drawing.Size(70, 18)
        Me.lblBUNRI.TabIndex = 133
        Me.lblBUNRI.Text = "店舗*:"
        Me.lblBUNRI.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblBUNRI.Visible = False
        '
        'lblCond1
        '
        Me.lblCond1.AllowDrop = True
        Me.lblCond1.AutoEllipsis = True
        Me.lblCond1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblCond1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCond1.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCond1.Location = New System.Drawing.Point(640, 168)
        Me.lblCond1.Name = "lblCond1"
        Me.lblCond1.Size = New System.Drawing.Size(140, 18)
        Me.lblCond1.TabIndex = 137
        Me.lblCond1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCond1.Visible = False
        '
        'lblCond2
        '
        Me.lblCond2.AllowDrop = True
        Me.lblCond2.AutoEllipsis = True
        Me.lblCond2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblCond2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCond2.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCond2.Location = New System.Drawing.Point(860, 168)
        Me.lblCond2.Name = "lblCond2"
        Me.lblCond2.Size = New System.Drawing.Size(140, 18)
        Me.lblCond2.TabIndex = 138
        Me.lblCond2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCond2.Visible = False
        '
        'lblCLASS_T
        '
        Me.lblCLASS_T.AllowDrop = True
        Me.lblCLASS_T.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblCLASS_T.AutoEllipsis = True
        Me.lblCLASS_T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblCLASS_T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCLASS_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCLASS_T.Location = New System.Drawing.Point(860, 148)
        Me.lblCLASS_T.Name = "lblCLASS_T"
        Me.lblCLASS_T.Size = New System.Drawing.Size(140, 18)
        Me.lblCLASS_T.TabIndex = 144
        Me.lblCLASS_T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCLASS_T.Visible = False
        '
        'txtCLASS_T
        '
        Me.txtCLASS_T.AllowDrop = True
        Me.txtCLASS_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCLASS_T.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtCLASS_T.Location = New System.Drawing.Point(800, 148)
        Me.txtCLASS_T.MaxLength = 5
        Me.txtCLASS_T.Name = "txtCLASS_T"
        Me.txtCLASS_T.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.英数字
        Me.txtCLASS_T.NnsDecimal = 0
        Me.txtCLASS_T.NnsDefault = ""
        Me.txtCLASS_T.NnsErrValue = False
        Me.txtCLASS_T.NnsExitCheck = True
        Me.txtCLASS_T.NnsFormat = ""
        Me.txtCLASS_T.NnsMaxByte = 5
        Me.txtCLASS_T.NnsMaxValue = CType(99999, Decimal)
        Me.txtCLASS_T.NnsMinValue = CType(0, Decimal)
        Me.txtCLASS_T.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.全角
        Me.txtCLASS_T.NnsMsg = "桁数オーバーです"
        Me.txtCLASS_T.NnsNextFocus = True
        Me.txtCLASS_T.NnsOnlyChar = ""
        Me.txtCLASS_T.NnsSelAll = True
        Me.txtCLASS_T.Nnsﾏｲﾅｽ = False
        Me.txtCLASS_T.ReadOnly = True
        Me.txtCLASS_T.Size = New System.Drawing.Size(60, 18)
        Me.txtCLASS_T.TabIndex = 140
        Me.txtCLASS_T.Tag = "2"
        Me.txtCLASS_T.Text = "99999"
        Me.txtCLASS_T.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCLASS_T.Visible = False
        '
        'lblCLASS_F
        '
        Me.lblCLASS_F.AllowDrop = True
        Me.lblCLASS_F.AutoEllipsis = True
        Me.lblCLASS_F.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblCLASS_F.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCLASS_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCLASS_F.Location = New System.Drawing.Point(640, 148)
        Me.lblCLASS_F.Name = "lblCLASS_F"
        Me.lblCLASS_F.Size = New System.Drawing.Size(140, 18)
        Me.lblCLASS_F.TabIndex = 143
        Me.lblCLASS_F.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCLASS_F.Visible = False
        '
        'txtCLASS_F
        '
        Me.txtCLASS_F.AllowDrop = True
        Me.txtCLASS_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCLASS_F.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtCLASS_F.Location = New System.Drawing.Point(580, 148)
        Me.txtCLASS_F.MaxLength = 5
        Me.txtCLASS_F.Name = "txtCLASS_F"
        Me.txtCLASS_F.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.英数字
        Me.txtCLASS_F.NnsDecimal = 0
        Me.txtCLASS_F.NnsDefault = ""
        Me.txtCLASS_F.NnsErrValue = False
        Me.txtCLASS_F.NnsExitCheck = True
        Me.txtCLASS_F.NnsFormat = ""
        Me.txtCLASS_F.NnsMaxByte = 5
        Me.txtCLASS_F.NnsMaxValue = CType(99999, Decimal)
        Me.txtCLASS_F.NnsMinValue = CType(0, Decimal)
        Me.txtCLASS_F.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.全角
        Me.txtCLASS_F.NnsMsg = "桁数オーバーです"
        Me.txtCLASS_F.NnsNextFocus = True
        Me.txtCLASS_F.NnsOnlyChar = ""
        Me.txtCLASS_F.NnsSelAll = True
        Me.txtCLASS_F.Nnsﾏｲﾅｽ = False
        Me.txtCLASS_F.ReadOnly = True
        Me.txtCLASS_F.Size = New System.Drawing.Size(60, 18)
        Me.txtCLASS_F.TabIndex = 139
        Me.txtCLASS_F.Tag = "1"
        Me.txtCLASS_F.Text = "123456789"
        Me.txtCLASS_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCLASS_F.Visible = False
        '
        'lblCLASSKara
        '
        Me.lblCLASSKara.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCLASSKara.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCLASSKara.Location = New System.Drawing.Point(780, 148)
        Me.lblCLASSKara.Name = "lblCLASSKara"
        Me.lblCLASSKara.Size = New System.Drawing.Size(18, 18)
        Me.lblCLASSKara.TabIndex = 142
        Me.lblCLASSKara.Text = "～"
        Me.lblCLASSKara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCLASSKara.Visible = False
        '
        'lblCLASS
        '
        Me.lblCLASS.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblCLASS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCLASS.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCLASS.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCLASS.Location = New System.Drawing.Point(508, 148)
        Me.lblCLASS.Name = "lblCLASS"
        Me.lblCLASS.Size = New System.Drawing.Size(70, 18)
        Me.lblCLASS.TabIndex = 141
        Me.lblCLASS.Text = "店舗*:"
        Me.lblCLASS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCLASS.Visible = False
        '
        'FrmMT2451_抽出表示
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1013, 708)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblCLASS_T)
        Me.Controls.Add(Me.txtCLASS_T)
        Me.Controls.Add(Me.lblCLASS_F)
        Me.Controls.Add(Me.txtCLASS_F)
        Me.Controls.Add(Me.lblCLASSKara)
        Me.Controls.Add(Me.lblCLASS)
        Me.Controls.Add(Me.lblCond2)
        Me.Controls.Add(Me.lblCond1)
        Me.Controls.Add(Me.lblBUNRI_T)
        Me.Controls.Add(Me.txtBUNRI_T)
        Me.Controls.Add(Me.lblBUNRI_F)
        Me.Controls.Add(Me.txtBUNRI_F)
        Me.Controls.Add(Me.lblBUNRIkara)
        Me.Controls.Add(Me.lblBUNRI)
        Me.Controls.Add(Me.lblJAN_T)
        Me.Controls.Add(Me.txtJAN_T)
        Me.Controls.Add(Me.lblJAN_F)
        Me.Controls.Add(Me.txtJAN_F)
        Me.Controls.Add(Me.lblJANkara)
        Me.Controls.Add(Me.lblJAN)
        Me.Controls.Add(Me.lblMAKER_T)
        Me.Controls.Add(Me.txtMAKER_T)
        Me.Controls.Add(Me.lblMAKER_F)
        Me.Controls.Add(Me.txtMAKER_F)
        Me.Controls.Add(Me.lblMAKERkara)
        Me.Controls.Add(Me.lblMAKER)
        Me.Controls.Add(Me.lblSIIRE_T)
        Me.Controls.Add(Me.txtSIIRE_T)
        Me.Controls.Add(Me.lblSIIRE_F)
        Me.Controls.Add(Me.txtSIIRE_F)
        Me.Controls.Add(Me.lblSIIREkara)
        Me.Controls.Add(Me.lblSIIRE)
        Me.Controls.Add(Me.lblBUMON_T)
        Me.Controls.Add(Me.txtBUMON_T)
        Me.Controls.Add(Me.lblBUMON_F)
        Me.Controls.Add(Me.txtBUMON_F)
        Me.Controls.Add(Me.lblBUMONkara)
        Me.Controls.Add(Me.lblBUMON)
        Me.Controls.Add(Me.lblTENPO_T)
        Me.Controls.Add(Me.txtTenpo_T)
        Me.Controls.Add(Me.lblTENPO_F)
        Me.Controls.Add(Me.txtTenpo_F)
        Me.Controls.Add(Me.lblTenpokara)
        Me.Controls.Add(Me.lblTENPO)
        Me.Controls.Add(Me.dgvMT2451)
        Me.Controls.Add(Me.CntHP1)
        Me.Controls.Add(Me.CntFP1)
        Me.KeyPreview = True
        Me.Name = "FrmMT2451_抽出表示"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmMT2451_抽出表示"
        CType(Me.dgvMT2451, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CntFP1 As cntFkeyPanel.cntFkeyPanel
    Friend WithEvents CntHP1 As cntHaedPanel.cntHeadPanel
    Friend WithEvents dgvMT2451 As System.Windows.Forms.DataGridView
    Friend WithEvents lblTENPO_T As System.Windows.Forms.Label
    Friend WithEvents txtTenpo_T As NnsTextBox.NnsTextBox
    Friend WithEvents lblTENPO_F As System.Windows.Forms.Label
    Friend WithEvents txtTenpo_F As NnsTextBox.NnsTextBox
    Friend WithEvents lblTenpokara As System.Windows.Forms.Label
    Friend WithEvents lblTENPO As System.Windows.Forms.Label
    Friend WithEvents lblBUMON_T As System.Windows.Forms.Label
    Friend WithEvents txtBUMON_T As NnsTextBox.NnsTextBox
    Friend WithEvents lblBUMON_F As System.Windows.Forms.Label
    Friend WithEvents txtBUMON_F As NnsTextBox.NnsTextBox
    Friend WithEvents lblBUMONkara As System.Windows.Forms.Label
    Friend WithEvents lblBUMON As System.Windows.Forms.Label
    Friend WithEvents lblSIIRE_T As System.Windows.Forms.Label
    Friend WithEvents txtSIIRE_T As NnsTextBox.NnsTextBox
    Friend WithEvents lblSIIRE_F As System.Windows.Forms.Label
    Friend WithEvents txtSIIRE_F As NnsTextBox.NnsTextBox
    Friend WithEvents lblSIIREkara As System.Windows.Forms.Label
    Friend WithEvents lblSIIRE As System.Windows.Forms.Label
    Friend WithEvents lblMAKER_T As System.Windows.Forms.Label
    Friend WithEvents txtMAKER_T As NnsTextBox.NnsTextBox
    Friend WithEvents lblMAKER_F As System.Windows.Forms.Label
    Friend WithEvents txtMAKER_F As NnsTextBox.NnsTextBox
    Friend WithEvents lblMAKERkara As System.Windows.Forms.Label
    Friend WithEvents lblMAKER As System.Windows.Forms.Label
    Friend WithEvents lblJAN_T As System.Windows.Forms.Label
    Friend WithEvents txtJAN_T As NnsTextBox.NnsTextBox
    Friend WithEvents lblJAN_F As System.Windows.Forms.Label
    Friend WithEvents txtJAN_F As NnsTextBox.NnsTextBox
    Friend WithEvents lblJANkara As System.Windows.Forms.Label
    Friend WithEvents lblJAN As System.Windows.Forms.Label
    Friend WithEvents lblBUNRI_T As System.Windows.Forms.Label
    Friend WithEvents txtBUNRI_T As NnsTextBox.NnsTextBox
    Friend WithEvents lblBUNRI_F As System.Windows.Forms.Label
    Friend WithEvents txtBUNRI_F As NnsTextBox.NnsTextBox
    Friend WithEvents lblBUNRIkara As System.Windows.Forms.Label
    Friend WithEvents lblBUNRI As System.Windows.Forms.Label
    Friend WithEvents lblCond1 As System.Windows.Forms.Label
    Friend WithEvents lblCond2 As System.Windows.Forms.Label
    Friend WithEvents NAME1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SYOHN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MAKER As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MAKERNM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SNAME As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BUMON As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KOSU0 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KOSU1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KOSU2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KOSU3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KOSU4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KOSU5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KOSU6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KOSU7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KOSU8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KOSU9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KOSU10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblCLASS_T As System.Windows.Forms.Label
    Friend WithEvents txtCLASS_T As NnsTextBox.NnsTextBox
    Friend WithEvents lblCLASS_F As System.Windows.Forms.Label
    Friend WithEvents txtCLASS_F As NnsTextBox.NnsTextBox
    Friend WithEvents lblCLASSKara As System.Windows.Forms.Label
    Friend WithEvents lblCLASS As System.Windows.Forms.Label
End Class
