<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMT5041_履歴表示
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.CntHP = New cntHaedPanel.cntHeadPanel
        Me.CntFP = New cntFkeyPanel.cntFkeyPanel
        Me.txtTenpo_F = New NnsTextBox.NnsTextBox
        Me.lblTenpo = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.dgvMT5041 = New System.Windows.Forms.DataGridView
        Me.lblTenpo_FNm = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtDate_T = New NnsTextBox.NnsTextBox
        Me.lblDate_Kara = New System.Windows.Forms.Label
        Me.txtSyohn_T = New NnsTextBox.NnsTextBox
        Me.lblSyohn_Kara = New System.Windows.Forms.Label
        Me.txtSyohn_F = New NnsTextBox.NnsTextBox
        Me.lblSyohn = New System.Windows.Forms.Label
        Me.lblSiire_TNm = New System.Windows.Forms.Label
        Me.txtSiire_T = New NnsTextBox.NnsTextBox
        Me.lblSiire_Kara = New System.Windows.Forms.Label
        Me.lblSiire_FNm = New System.Windows.Forms.Label
        Me.txtSiire_F = New NnsTextBox.NnsTextBox
        Me.lblSIIRE = New System.Windows.Forms.Label
        Me.lblBumon_TNm = New System.Windows.Forms.Label
        Me.txtBumon_T = New NnsTextBox.NnsTextBox
        Me.lblBumon_Kara = New System.Windows.Forms.Label
        Me.lblBumon_FNm = New System.Windows.Forms.Label
        Me.txtBumon_F = New NnsTextBox.NnsTextBox
        Me.lblBumon = New System.Windows.Forms.Label
        Me.txtDate_F = New NnsTextBox.NnsTextBox
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblTenpo_TNm = New System.Windows.Forms.Label
        Me.txtTenpo_T = New NnsTextBox.NnsTextBox
        Me.lblTenpo_Kara = New System.Windows.Forms.Label
        Me.BUMON = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JAN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JAN_NM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MAKER = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HINCOSI = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SIIRE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SDATE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TENPO = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.KUBN_NM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DENP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.KOSU = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DKINN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DKEIN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BIKOU = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HDENP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TANTO = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UKINN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UKEIN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BUMON_NM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SIIRE_NM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MAKER_NM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TENPO_NM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TANTO_NM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.KUBN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SEQ = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GYO = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DELDATE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvMT5041, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'CntHP
        '
        Me.CntHP.Location = New System.Drawing.Point(0, 0)
        Me.CntHP.Name = "CntHP"
        Me.CntHP.Size = New System.Drawing.Size(1008, 88)
        Me.CntHP.TabIndex = 10
        '
        'CntFP
        '
        Me.CntFP.Location = New System.Drawing.Point(0, 620)
        Me.CntFP.Name = "CntFP"
        Me.CntFP.Size = New System.Drawing.Size(1016, 100)
        Me.CntFP.TabIndex = 11
        '
        'txtTenpo_F
        '
        Me.txtTenpo_F.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTenpo_F.Location = New System.Drawing.Point(76, 14)
        Me.txtTenpo_F.Name = "txtTenpo_F"
        Me.txtTenpo_F.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.NUMBER
        Me.txtTenpo_F.NnsDecimal = 0
        Me.txtTenpo_F.NnsDefault = ""
        Me.txtTenpo_F.NnsErrValue = False
        Me.txtTenpo_F.NnsExitCheck = True
        Me.txtTenpo_F.NnsFormat = ""
        Me.txtTenpo_F.NnsMaxByte = 32767
        Me.txtTenpo_F.NnsMaxValue = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txtTenpo_F.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTenpo_F.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.FULL
        Me.txtTenpo_F.NnsMsg = ""
        Me.txtTenpo_F.NnsNextFocus = True
        Me.txtTenpo_F.NnsOnlyChar = ""
        Me.txtTenpo_F.NnsSelAll = True
        Me.txtTenpo_F.Nnsﾏｲﾅｽ = False
        Me.txtTenpo_F.ReadOnly = True
        Me.txtTenpo_F.Size = New System.Drawing.Size(60, 19)
        Me.txtTenpo_F.TabIndex = 13
        Me.txtTenpo_F.TabStop = False
        Me.txtTenpo_F.Text = "123456789"
        Me.txtTenpo_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTenpo
        '
        Me.lblTenpo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTenpo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTenpo.Location = New System.Drawing.Point(12, 14)
        Me.lblTenpo.Name = "lblTenpo"
        Me.lblTenpo.Size = New System.Drawing.Size(64, 18)
        Me.lblTenpo.TabIndex = 12
        Me.lblTenpo.Text = "店舗 :"
        Me.lblTenpo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dgvMT5041)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 170)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(986, 446)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        '
        'dgvMT5041
        '
        Me.dgvMT5041.AllowUserToAddRows = False
        Me.dgvMT5041.AllowUserToDeleteRows = False
        Me.dgvMT5041.AllowUserToResizeRows = False
        Me.dgvMT5041.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMT5041.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvMT5041.ColumnHeadersHeight = 25
        Me.dgvMT5041.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvMT5041.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.BUMON, Me.JAN, Me.JAN_NM, Me.MAKER, Me.HINCOSI, Me.SIIRE, Me.SDATE, Me.TENPO, Me.KUBN_NM, Me.DENP, Me.KOSU, Me.DKINN, Me.DKEIN, Me.BIKOU, Me.HDENP, Me.TANTO, Me.UKINN, Me.UKEIN, Me.BUMON_NM, Me.SIIRE_NM, Me.MAKER_NM, Me.TENPO_NM, Me.TANTO_NM, Me.KUBN, Me.SEQ, Me.GYO, Me.DELDATE})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvMT5041.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvMT5041.Location = New System.Drawing.Point(6, 12)
        Me.dgvMT5041.MultiSelect = False
        Me.dgvMT5041.Name = "dgvMT5041"
        Me.dgvMT5041.ReadOnly = True
        Me.dgvMT5041.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMT5041.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvMT5041.RowHeadersVisible = False
        Me.dgvMT5041.RowHeadersWidth = 20
        Me.dgvMT5041.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvMT5041.RowTemplate.Height = 21
        Me.dgvMT5041.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMT5041.Size = New System.Drawing.Size(954, 432)
        Me.dgvMT5041.TabIndex = 1
        '
        'lblTenpo_FNm
        '
        Me.lblTenpo_FNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblTenpo_FNm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTenpo_FNm.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTenpo_FNm.Location = New System.Drawing.Point(136, 14)
        Me.lblTenpo_FNm.Name = "lblTenpo_FNm"
        Me.lblTenpo_FNm.Size = New System.Drawing.Size(134, 18)
        Me.lblTenpo_FNm.TabIndex = 16
        Me.lblTenpo_FNm.Text = "対象年月 :"
        Me.lblTenpo_FNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtDate_T)
        Me.GroupBox2.Controls.Add(Me.lblDate_Kara)
        Me.GroupBox2.Controls.Add(Me.txtSyohn_T)
        Me.GroupBox2.Controls.Add(Me.lblSyohn_Kara)
        Me.GroupBox2.Controls.Add(Me.txtSyohn_F)
        Me.GroupBox2.Controls.Add(Me.lblSyohn)
        Me.GroupBox2.Controls.Add(Me.lblSiire_TNm)
        Me.GroupBox2.Controls.Add(Me.txtSiire_T)
        Me.GroupBox2.Controls.Add(Me.lblSiire_Kara)
        Me.GroupBox2.Controls.Add(Me.lblSiire_FNm)
        Me.GroupBox2.Controls.Add(Me.txtSiire_F)
        Me.GroupBox2.Controls.Add(Me.lblSIIRE)
        Me.GroupBox2.Controls.Add(Me.lblBumon_TNm)
        Me.GroupBox2.Controls.Add(Me.txtBumon_T)
        Me.GroupBox2.Controls.Add(Me.lblBumon_Kara)
        Me.GroupBox2.Controls.Add(Me.lblBumon_FNm)
        Me.GroupBox2.Controls.Add(Me.txtBumon_F)
        Me.GroupBox2.Controls.Add(Me.lblBumon)
        Me.GroupBox2.Controls.Add(Me.txtDate_F)
        Me.GroupBox2.Controls.Add(Me.lblDate)
        Me.GroupBox2.Controls.Add(Me.lblTenpo_TNm)
        Me.GroupBox2.Controls.Add(Me.txtTenpo_T)
        Me.GroupBox2.Controls.Add(Me.lblTenpo_Kara)
        Me.GroupBox2.Controls.Add(Me.lblTenpo_FNm)
        Me.GroupBox2.Controls.Add(Me.txtTenpo_F)
        Me.GroupBox2.Controls.Add(Me.lblTenpo)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 90)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(988, 78)
        Me.GroupBox2.TabIndex = 26
        Me.GroupBox2.TabStop = False
        '
        'txtDate_T
        '
        Me.txtDate_T.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDate_T.Location = New System.Drawing.Point(784, 16)
        Me.txtDate_T.Name = "txtDate_T"
        Me.txtDate_T.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.NUMBER
        Me.txtDate_T.NnsDecimal = 0
        Me.txtDate_T.NnsDefault = ""
        Me.txtDate_T.NnsErrValue = False
        Me.txtDate_T.NnsExitCheck = True
        Me.txtDate_T.NnsFormat = ""
        Me.txtDate_T.NnsMaxByte = 32767
        Me.txtDate_T.NnsMaxValue = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txtDate_T.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDate_T.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.FULL
        Me.txtDate_T.NnsMsg = ""
        Me.txtDate_T.NnsNextFocus = True
        Me.txtDate_T.NnsOnlyChar = ""
        Me.txtDate_T.NnsSelAll = True
        Me.txtDate_T.Nnsﾏｲﾅｽ = False
        Me.txtDate_T.ReadOnly = True
        Me.txtDate_T.Size = New System.Drawing.Size(74, 19)
        Me.txtDate_T.TabIndex = 42
        Me.txtDate_T.TabStop = False
        Me.txtDate_T.Text = "9999/99/99"
        Me.txtDate_T.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDate_Kara
        '
        Me.lblDate_Kara.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDate_Kara.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDate_Kara.Location = New System.Drawing.Point(758, 16)
        Me.lblDate_Kara.Name = "lblDate_Kara"
        Me.lblDate_Kara.Size = New System.Drawing.Size(26, 18)
        Me.lblDate_Kara.TabIndex = 46
        Me.lblDate_Kara.Text = "～"
        Me.lblDate_Kara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSyohn_T
        '
        Me.txtSyohn_T.AcceptsTab = True
        Me.txtSyohn_T.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSyohn_T.Location = New System.Drawing.Point(784, 54)
        Me.txtSyohn_T.Name = "txtSyohn_T"
        Me.txtSyohn_T.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.NUMBER
        Me.txtSyohn_T.NnsDecimal = 0
        Me.txtSyohn_T.NnsDefault = ""
        Me.txtSyohn_T.NnsErrValue = False
        Me.txtSyohn_T.NnsExitCheck = True
        Me.txtSyohn_T.NnsFormat = ""
        Me.txtSyohn_T.NnsMaxByte = 32767
        Me.txtSyohn_T.NnsMaxValue = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txtSyohn_T.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSyohn_T.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.FULL
        Me.txtSyohn_T.NnsMsg = ""
        Me.txtSyohn_T.NnsNextFocus = True
        Me.txtSyohn_T.NnsOnlyChar = ""
        Me.txtSyohn_T.NnsSelAll = True
        Me.txtSyohn_T.Nnsﾏｲﾅｽ = False
        Me.txtSyohn_T.ReadOnly = True
        Me.txtSyohn_T.Size = New System.Drawing.Size(98, 19)
        Me.txtSyohn_T.TabIndex = 75
        Me.txtSyohn_T.TabStop = False
        Me.txtSyohn_T.Text = "12345678901234"
        Me.txtSyohn_T.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSyohn_Kara
        '
        Me.lblSyohn_Kara.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyohn_Kara.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSyohn_Kara.Location = New System.Drawing.Point(758, 53)
        Me.lblSyohn_Kara.Name = "lblSyohn_Kara"
        Me.lblSyohn_Kara.Size = New System.Drawing.Size(26, 18)
        Me.lblSyohn_Kara.TabIndex = 74
        Me.lblSyohn_Kara.Text = "～"
        Me.lblSyohn_Kara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSyohn_F
        '
        Me.txtSyohn_F.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSyohn_F.Location = New System.Drawing.Point(564, 54)
        Me.txtSyohn_F.Name = "txtSyohn_F"
        Me.txtSyohn_F.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.NUMBER
        Me.txtSyohn_F.NnsDecimal = 0
        Me.txtSyohn_F.NnsDefault = ""
        Me.txtSyohn_F.NnsErrValue = False
        Me.txtSyohn_F.NnsExitCheck = True
        Me.txtSyohn_F.NnsFormat = ""
        Me.txtSyohn_F.NnsMaxByte = 32767
        Me.txtSyohn_F.NnsMaxValue = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txtSyohn_F.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSyohn_F.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.FULL
        Me.txtSyohn_F.NnsMsg = ""
        Me.txtSyohn_F.NnsNextFocus = True
        Me.txtSyohn_F.NnsOnlyChar = ""
        Me.txtSyohn_F.NnsSelAll = True
        Me.txtSyohn_F.Nnsﾏｲﾅｽ = False
        Me.txtSyohn_F.ReadOnly = True
        Me.txtSyohn_F.Size = New System.Drawing.Size(98, 19)
        Me.txtSyohn_F.TabIndex = 67
        Me.txtSyohn_F.TabStop = False
        Me.txtSyohn_F.Text = "12345678901234"
        Me.txtSyohn_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSyohn
        '
        Me.lblSyohn.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyohn.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSyohn.Location = New System.Drawing.Point(500, 53)
        Me.lblSyohn.Name = "lblSyohn"
        Me.lblSyohn.Size = New System.Drawing.Size(64, 18)
        Me.lblSyohn.TabIndex = 66
        Me.lblSyohn.Text = "店舗 :"
        Me.lblSyohn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSiire_TNm
        '
        Me.lblSiire_TNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSiire_TNm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSiire_TNm.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSiire_TNm.Location = New System.Drawing.Point(356, 34)
        Me.lblSiire_TNm.Name = "lblSiire_TNm"
        Me.lblSiire_TNm.Size = New System.Drawing.Size(134, 18)
        Me.lblSiire_TNm.TabIndex = 53
        Me.lblSiire_TNm.Text = "対象年月 :"
        Me.lblSiire_TNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSiire_T
        '
        Me.txtSiire_T.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSiire_T.Location = New System.Drawing.Point(296, 34)
        Me.txtSiire_T.Name = "txtSiire_T"
        Me.txtSiire_T.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.NUMBER
        Me.txtSiire_T.NnsDecimal = 0
        Me.txtSiire_T.NnsDefault = ""
        Me.txtSiire_T.NnsErrValue = False
        Me.txtSiire_T.NnsExitCheck = True
        Me.txtSiire_T.NnsFormat = ""
        Me.txtSiire_T.NnsMaxByte = 32767
        Me.txtSiire_T.NnsMaxValue = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txtSiire_T.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSiire_T.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.FULL
        Me.txtSiire_T.NnsMsg = ""
        Me.txtSiire_T.NnsNextFocus = True
        Me.txtSiire_T.NnsOnlyChar = ""
        Me.txtSiire_T.NnsSelAll = True
        Me.txtSiire_T.Nnsﾏｲﾅｽ = False
        Me.txtSiire_T.ReadOnly = True
        Me.txtSiire_T.Size = New System.Drawing.Size(60, 19)
        Me.txtSiire_T.TabIndex = 52
        Me.txtSiire_T.TabStop = False
        Me.txtSiire_T.Text = "1234"
        Me.txtSiire_T.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSiire_Kara
        '
        Me.lblSiire_Kara.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSiire_Kara.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSiire_Kara.Location = New System.Drawing.Point(270, 34)
        Me.lblSiire_Kara.Name = "lblSiire_Kara"
        Me.lblSiire_Kara.Size = New System.Drawing.Size(26, 18)
        Me.lblSiire_Kara.TabIndex = 51
        Me.lblSiire_Kara.Text = "～"
        Me.lblSiire_Kara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSiire_FNm
        '
        Me.lblSiire_FNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSiire_FNm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSiire_FNm.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSiire_FNm.Location = New System.Drawing.Point(136, 34)
        Me.lblSiire_FNm.Name = "lblSiire_FNm"
        Me.lblSiire_FNm.Size = New System.Drawing.Size(134, 18)
        Me.lblSiire_FNm.TabIndex = 50
        Me.lblSiire_FNm.Text = "対象年月 :"
        Me.lblSiire_FNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSiire_F
        '
        Me.txtSiire_F.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSiire_F.Location = New System.Drawing.Point(76, 34)
        Me.txtSiire_F.Name = "txtSiire_F"
        Me.txtSiire_F.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.NUMBER
        Me.txtSiire_F.NnsDecimal = 0
        Me.txtSiire_F.NnsDefault = ""
        Me.txtSiire_F.NnsErrValue = False
        Me.txtSiire_F.NnsExitCheck = True
        Me.txtSiire_F.NnsFormat = ""
        Me.txtSiire_F.NnsMaxByte = 32767
        Me.txtSiire_F.NnsMaxValue = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txtSiire_F.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSiire_F.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.FULL
        Me.txtSiire_F.NnsMsg = ""
        Me.txtSiire_F.NnsNextFocus = True
        Me.txtSiire_F.NnsOnlyChar = ""
        Me.txtSiire_F.NnsSelAll = True
        Me.txtSiire_F.Nnsﾏｲﾅｽ = False
        Me.txtSiire_F.ReadOnly = True
        Me.txtSiire_F.Size = New System.Drawing.Size(60, 19)
        Me.txtSiire_F.TabIndex = 49
        Me.txtSiire_F.TabStop = False
        Me.txtSiire_F.Text = "123456789"
        Me.txtSiire_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSIIRE
        '
        Me.lblSIIRE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSIIRE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSIIRE.Location = New System.Drawing.Point(12, 34)
        Me.lblSIIRE.Name = "lblSIIRE"
        Me.lblSIIRE.Size = New System.Drawing.Size(64, 18)
        Me.lblSIIRE.TabIndex = 48
        Me.lblSIIRE.Text = "店舗 :"
        Me.lblSIIRE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBumon_TNm
        '
        Me.lblBumon_TNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBumon_TNm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBumon_TNm.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBumon_TNm.Location = New System.Drawing.Point(844, 34)
        Me.lblBumon_TNm.Name = "lblBumon_TNm"
        Me.lblBumon_TNm.Size = New System.Drawing.Size(134, 18)
        Me.lblBumon_TNm.TabIndex = 47
        Me.lblBumon_TNm.Text = "対象年月 :"
        Me.lblBumon_TNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBumon_T
        '
        Me.txtBumon_T.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBumon_T.Location = New System.Drawing.Point(784, 34)
        Me.txtBumon_T.Name = "txtBumon_T"
        Me.txtBumon_T.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.NUMBER
        Me.txtBumon_T.NnsDecimal = 0
        Me.txtBumon_T.NnsDefault = ""
        Me.txtBumon_T.NnsErrValue = False
        Me.txtBumon_T.NnsExitCheck = True
        Me.txtBumon_T.NnsFormat = ""
        Me.txtBumon_T.NnsMaxByte = 32767
        Me.txtBumon_T.NnsMaxValue = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txtBumon_T.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBumon_T.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.FULL
        Me.txtBumon_T.NnsMsg = ""
        Me.txtBumon_T.NnsNextFocus = True
        Me.txtBumon_T.NnsOnlyChar = ""
        Me.txtBumon_T.NnsSelAll = True
        Me.txtBumon_T.Nnsﾏｲﾅｽ = False
        Me.txtBumon_T.ReadOnly = True
        Me.txtBumon_T.Size = New System.Drawing.Size(60, 19)
        Me.txtBumon_T.TabIndex = 46
        Me.txtBumon_T.TabStop = False
        Me.txtBumon_T.Text = "1234"
        Me.txtBumon_T.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBumon_Kara
        '
        Me.lblBumon_Kara.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBumon_Kara.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBumon_Kara.Location = New System.Drawing.Point(758, 34)
        Me.lblBumon_Kara.Name = "lblBumon_Kara"
        Me.lblBumon_Kara.Size = New System.Drawing.Size(26, 18)
        Me.lblBumon_Kara.TabIndex = 45
        Me.lblBumon_Kara.Text = "～"
        Me.lblBumon_Kara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBumon_FNm
        '
        Me.lblBumon_FNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBumon_FNm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBumon_FNm.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBumon_FNm.Location = New System.Drawing.Point(624, 34)
        Me.lblBumon_FNm.Name = "lblBumon_FNm"
        Me.lblBumon_FNm.Size = New System.Drawing.Size(134, 18)
        Me.lblBumon_FNm.TabIndex = 44
        Me.lblBumon_FNm.Text = "対象年月 :"
        Me.lblBumon_FNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBumon_F
        '
        Me.txtBumon_F.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBumon_F.Location = New System.Drawing.Point(564, 34)
        Me.txtBumon_F.Name = "txtBumon_F"
        Me.txtBumon_F.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.NUMBER
        Me.txtBumon_F.NnsDecimal = 0
        Me.txtBumon_F.NnsDefault = ""
        Me.txtBumon_F.NnsErrValue = False
        Me.txtBumon_F.NnsExitCheck = True
        Me.txtBumon_F.NnsFormat = ""
        Me.txtBumon_F.NnsMaxByte = 32767
        Me.txtBumon_F.NnsMaxValue = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txtBumon_F.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBumon_F.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.FULL
        Me.txtBumon_F.NnsMsg = ""
        Me.txtBumon_F.NnsNextFocus = True
        Me.txtBumon_F.NnsOnlyChar = ""
        Me.txtBumon_F.NnsSelAll = True
        Me.txtBumon_F.Nnsﾏｲﾅｽ = False
        Me.txtBumon_F.ReadOnly = True
        Me.txtBumon_F.Size = New System.Drawing.Size(60, 19)
        Me.txtBumon_F.TabIndex = 43
        Me.txtBumon_F.TabStop = False
        Me.txtBumon_F.Text = "123456789"
        Me.txtBumon_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBumon
        '
        Me.lblBumon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBumon.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBumon.Location = New System.Drawing.Point(500, 34)
        Me.lblBumon.Name = "lblBumon"
        Me.lblBumon.Size = New System.Drawing.Size(64, 18)
        Me.lblBumon.TabIndex = 42
        Me.lblBumon.Text = "店舗 :"
        Me.lblBumon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDate_F
        '
        Me.txtDate_F.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDate_F.Location = New System.Drawing.Point(564, 14)
        Me.txtDate_F.Name = "txtDate_F"
        Me.txtDate_F.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.NUMBER
        Me.txtDate_F.NnsDecimal = 0
        Me.txtDate_F.NnsDefault = ""
        Me.txtDate_F.NnsErrValue = False
        Me.txtDate_F.NnsExitCheck = True
        Me.txtDate_F.NnsFormat = ""
        Me.txtDate_F.NnsMaxByte = 32767
        Me.txtDate_F.NnsMaxValue = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txtDate_F.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDate_F.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.FULL
        Me.txtDate_F.NnsMsg = ""
        Me.txtDate_F.NnsNextFocus = True
        Me.txtDate_F.NnsOnlyChar = ""
        Me.txtDate_F.NnsSelAll = True
        Me.txtDate_F.Nnsﾏｲﾅｽ = False
        Me.txtDate_F.ReadOnly = True
        Me.txtDate_F.Size = New System.Drawing.Size(74, 19)
        Me.txtDate_F.TabIndex = 41
        Me.txtDate_F.TabStop = False
        Me.txtDate_F.Text = "9999/99/99"
        Me.txtDate_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDate
        '
        Me.lblDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDate.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDate.Location = New System.Drawing.Point(500, 14)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(64, 18)
        Me.lblDate.TabIndex = 40
        Me.lblDate.Text = "店舗 :"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTenpo_TNm
        '
        Me.lblTenpo_TNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblTenpo_TNm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTenpo_TNm.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTenpo_TNm.Location = New System.Drawing.Point(356, 14)
        Me.lblTenpo_TNm.Name = "lblTenpo_TNm"
        Me.lblTenpo_TNm.Size = New System.Drawing.Size(134, 18)
        Me.lblTenpo_TNm.TabIndex = 39
        Me.lblTenpo_TNm.Text = "対象年月 :"
        Me.lblTenpo_TNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTenpo_T
        '
        Me.txtTenpo_T.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTenpo_T.Location = New System.Drawing.Point(296, 14)
        Me.txtTenpo_T.Name = "txtTenpo_T"
        Me.txtTenpo_T.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.NUMBER
        Me.txtTenpo_T.NnsDecimal = 0
        Me.txtTenpo_T.NnsDefault = ""
        Me.txtTenpo_T.NnsErrValue = False
        Me.txtTenpo_T.NnsExitCheck = True
        Me.txtTenpo_T.NnsFormat = ""
        Me.txtTenpo_T.NnsMaxByte = 32767
        Me.txtTenpo_T.NnsMaxValue = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txtTenpo_T.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTenpo_T.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.FULL
        Me.txtTenpo_T.NnsMsg = ""
        Me.txtTenpo_T.NnsNextFocus = True
        Me.txtTenpo_T.NnsOnlyChar = ""
        Me.txtTenpo_T.NnsSelAll = True
        Me.txtTenpo_T.Nnsﾏｲﾅｽ = False
        Me.txtTenpo_T.ReadOnly = True
        Me.txtTenpo_T.Size = New System.Drawing.Size(60, 19)
        Me.txtTenpo_T.TabIndex = 38
        Me.txtTenpo_T.TabStop = False
        Me.txtTenpo_T.Text = "1234"
        Me.txtTenpo_T.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTenpo_Kara
        '
        Me.lblTenpo_Kara.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTenpo_Kara.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTenpo_Kara.Location = New System.Drawing.Point(270, 14)
        Me.lblTenpo_Kara.Name = "lblTenpo_Kara"
        Me.lblTenpo_Kara.Size = New System.Drawing.Size(26, 18)
        Me.lblTenpo_Kara.TabIndex = 37
        Me.lblTenpo_Kara.Text = "～"
        Me.lblTenpo_Kara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BUMON
        '
        Me.BUMON.DataPropertyName = "BUMON"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.BUMON.DefaultCellStyle = DataGridViewCellStyle8
        Me.BUMON.HeaderText = "BUMON"
        Me.BUMON.Name = "BUMON"
        Me.BUMON.ReadOnly = True
        Me.BUMON.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.BUMON.Width = 40
        '
        'JAN
        '
        Me.JAN.DataPropertyName = "JAN"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.JAN.DefaultCellStyle = DataGridViewCellStyle9
        Me.JAN.HeaderText = "JAN"
        Me.JAN.Name = "JAN"
        Me.JAN.ReadOnly = True
        Me.JAN.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.JAN.Width = 90
        '
        'JAN_NM
        '
        Me.JAN_NM.DataPropertyName = "JAN_NM"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.JAN_NM.DefaultCellStyle = DataGridViewCellStyle10
        Me.JAN_NM.HeaderText = "JAN_nm"
        Me.JAN_NM.Name = "JAN_NM"
        Me.JAN_NM.ReadOnly = True
        Me.JAN_NM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.JAN_NM.Width = 250
        '
        'MAKER
        '
        Me.MAKER.DataPropertyName = "MAKER"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.MAKER.DefaultCellStyle = DataGridViewCellStyle11
        Me.MAKER.HeaderText = "MAKER"
        Me.MAKER.Name = "MAKER"
        Me.MAKER.ReadOnly = True
        Me.MAKER.Visible = False
        Me.MAKER.Width = 80
        '
        'HINCOSI
        '
        Me.HINCOSI.DataPropertyName = "HINCOSI"
        Me.HINCOSI.HeaderText = "HINCOSI"
        Me.HINCOSI.Name = "HINCOSI"
        Me.HINCOSI.ReadOnly = True
        Me.HINCOSI.Visible = False
        Me.HINCOSI.Width = 240
        '
        'SIIRE
        '
        Me.SIIRE.DataPropertyName = "SIIRE"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.SIIRE.DefaultCellStyle = DataGridViewCellStyle4
        Me.SIIRE.HeaderText = "SIIRE"
        Me.SIIRE.Name = "SIIRE"
        Me.SIIRE.ReadOnly = True
        Me.SIIRE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SIIRE.Width = 60
        '
        'SDATE
        '
        Me.SDATE.DataPropertyName = "SDATE"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Format = "0000/00/00"
        Me.SDATE.DefaultCellStyle = DataGridViewCellStyle5
        Me.SDATE.HeaderText = "SDATE"
        Me.SDATE.Name = "SDATE"
        Me.SDATE.ReadOnly = True
        Me.SDATE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SDATE.Width = 80
        '
        'TENPO
        '
        Me.TENPO.DataPropertyName = "TENPO"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.TENPO.DefaultCellStyle = DataGridViewCellStyle6
        Me.TENPO.HeaderText = "TENPO"
        Me.TENPO.Name = "TENPO"
        Me.TENPO.ReadOnly = True
        Me.TENPO.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TENPO.Width = 40
        '
        'KUBN_NM
        '
        Me.KUBN_NM.DataPropertyName = "KUBN_NM"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.KUBN_NM.DefaultCellStyle = DataGridViewCellStyle7
        Me.KUBN_NM.HeaderText = "KUBN_NM"
        Me.KUBN_NM.Name = "KUBN_NM"
        Me.KUBN_NM.ReadOnly = True
        Me.KUBN_NM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.KUBN_NM.Width = 60
        '
        'DENP
        '
        Me.DENP.DataPropertyName = "DENP"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DENP.DefaultCellStyle = DataGridViewCellStyle16
        Me.DENP.HeaderText = "DENP"
        Me.DENP.Name = "DENP"
        Me.DENP.ReadOnly = True
        Me.DENP.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DENP.Width = 70
        '
        'KOSU
        '
        Me.KOSU.DataPropertyName = "KOSU"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.Format = "#,##0"
        Me.KOSU.DefaultCellStyle = DataGridViewCellStyle17
        Me.KOSU.HeaderText = "KOSU"
        Me.KOSU.Name = "KOSU"
        Me.KOSU.ReadOnly = True
        Me.KOSU.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.KOSU.Width = 60
        '
        'DKINN
        '
        Me.DKINN.DataPropertyName = "DKINN"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "#,##0.00"
        Me.DKINN.DefaultCellStyle = DataGridViewCellStyle12
        Me.DKINN.HeaderText = "DKINN"
        Me.DKINN.Name = "DKINN"
        Me.DKINN.ReadOnly = True
        Me.DKINN.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DKINN.Width = 70
        '
        'DKEIN
        '
        Me.DKEIN.DataPropertyName = "DKEIN"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "#,##0"
        Me.DKEIN.DefaultCellStyle = DataGridViewCellStyle13
        Me.DKEIN.HeaderText = "DKEIN"
        Me.DKEIN.Name = "DKEIN"
        Me.DKEIN.ReadOnly = True
        Me.DKEIN.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DKEIN.Width = 70
        '
        'BIKOU
        '
        Me.BIKOU.DataPropertyName = "BIKOU"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.BIKOU.DefaultCellStyle = DataGridViewCellStyle14
        Me.BIKOU.HeaderText = "BIKOU"
        Me.BIKOU.Name = "BIKOU"
        Me.BIKOU.ReadOnly = True
        Me.BIKOU.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'HDENP
        '
        Me.HDENP.DataPropertyName = "HDENP"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.HDENP.DefaultCellStyle = DataGridViewCellStyle15
        Me.HDENP.HeaderText = "HDENP"
        Me.HDENP.Name = "HDENP"
        Me.HDENP.ReadOnly = True
        Me.HDENP.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.HDENP.Width = 60
        '
        'TANTO
        '
        Me.TANTO.DataPropertyName = "TANTO"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.TANTO.DefaultCellStyle = DataGridViewCellStyle19
        Me.TANTO.HeaderText = "TANTO"
        Me.TANTO.Name = "TANTO"
        Me.TANTO.ReadOnly = True
        Me.TANTO.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TANTO.Width = 60
        '
        'UKINN
        '
        Me.UKINN.DataPropertyName = "UKINN"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.Format = "#,##0"
        Me.UKINN.DefaultCellStyle = DataGridViewCellStyle18
        Me.UKINN.HeaderText = "UKINN"
        Me.UKINN.Name = "UKINN"
        Me.UKINN.ReadOnly = True
        Me.UKINN.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.UKINN.Width = 60
        '
        'UKEIN
        '
        Me.UKEIN.DataPropertyName = "UKEIN"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.Format = "#,##0"
        Me.UKEIN.DefaultCellStyle = DataGridViewCellStyle20
        Me.UKEIN.HeaderText = "UKEIN"
        Me.UKEIN.Name = "UKEIN"
        Me.UKEIN.ReadOnly = True
        Me.UKEIN.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.UKEIN.Width = 70
        '
        'BUMON_NM
        '
        Me.BUMON_NM.DataPropertyName = "BUMON_NM"
        Me.BUMON_NM.HeaderText = "BUMON_NM"
        Me.BUMON_NM.Name = "BUMON_NM"
        Me.BUMON_NM.ReadOnly = True
        Me.BUMON_NM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'SIIRE_NM
        '
        Me.SIIRE_NM.DataPropertyName = "SIIRE_NM"
        Me.SIIRE_NM.HeaderText = "SIIRE_NM"
        Me.SIIRE_NM.Name = "SIIRE_NM"
        Me.SIIRE_NM.ReadOnly = True
        Me.SIIRE_NM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'MAKER_NM
        '
        Me.MAKER_NM.DataPropertyName = "MAKER_NM"
        Me.MAKER_NM.HeaderText = "MAKER_NM"
        Me.MAKER_NM.Name = "MAKER_NM"
        Me.MAKER_NM.ReadOnly = True
        Me.MAKER_NM.Visible = False
        '
        'TENPO_NM
        '
        Me.TENPO_NM.DataPropertyName = "TENPO_NM"
        Me.TENPO_NM.HeaderText = "TENPO_NM"
        Me.TENPO_NM.Name = "TENPO_NM"
        Me.TENPO_NM.ReadOnly = True
        Me.TENPO_NM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TANTO_NM
        '
        Me.TANTO_NM.DataPropertyName = "TANTO_NM"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.TANTO_NM.DefaultCellStyle = DataGridViewCellStyle21
        Me.TANTO_NM.HeaderText = "TANTO_NM"
        Me.TANTO_NM.Name = "TANTO_NM"
        Me.TANTO_NM.ReadOnly = True
        '
        'KUBN
        '
        Me.KUBN.DataPropertyName = "KUBN"
        Me.KUBN.HeaderText = "KUBN"
        Me.KUBN.Name = "KUBN"
        Me.KUBN.ReadOnly = True
        Me.KUBN.Visible = False
        '
        'SEQ
        '
        Me.SEQ.DataPropertyName = "SEQ"
        Me.SEQ.HeaderText = "SEQ"
        Me.SEQ.Name = "SEQ"
        Me.SEQ.ReadOnly = True
        Me.SEQ.Visible = False
        '
        'GYO
        '
        Me.GYO.DataPropertyName = "GYO"
        Me.GYO.HeaderText = "GYO"
        Me.GYO.Name = "GYO"
        Me.GYO.ReadOnly = True
        Me.GYO.Visible = False
        '
        'DELDATE
        '
        Me.DELDATE.DataPropertyName = "DELDATE"
        Me.DELDATE.HeaderText = "DELDATE"
        Me.DELDATE.Name = "DELDATE"
        Me.DELDATE.ReadOnly = True
        Me.DELDATE.Visible = False
        '
        'FrmMT5041_履歴表示
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1012, 723)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CntFP)
        Me.Controls.Add(Me.CntHP)
        Me.KeyPreview = True
        Me.Name = "FrmMT5041_履歴表示"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmMT2412_問合せ"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgvMT5041, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CntHP As cntHaedPanel.cntHeadPanel
    Friend WithEvents CntFP As cntFkeyPanel.cntFkeyPanel
    Friend WithEvents txtTenpo_F As NnsTextBox.NnsTextBox
    Friend WithEvents lblTenpo As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvMT5041 As System.Windows.Forms.DataGridView
    Friend WithEvents lblTenpo_FNm As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTenpo_TNm As System.Windows.Forms.Label
    Friend WithEvents txtTenpo_T As NnsTextBox.NnsTextBox
    Friend WithEvents lblTenpo_Kara As System.Windows.Forms.Label
    Friend WithEvents txtDate_F As NnsTextBox.NnsTextBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblBumon_TNm As System.Windows.Forms.Label
    Friend WithEvents txtBumon_T As NnsTextBox.NnsTextBox
    Friend WithEvents lblBumon_Kara As System.Windows.Forms.Label
    Friend WithEvents lblBumon_FNm As System.Windows.Forms.Label
    Friend WithEvents txtBumon_F As NnsTextBox.NnsTextBox
    Friend WithEvents lblBumon As System.Windows.Forms.Label
    Friend WithEvents lblSiire_TNm As System.Windows.Forms.Label
    Friend WithEvents txtSiire_T As NnsTextBox.NnsTextBox
    Friend WithEvents lblSiire_Kara As System.Windows.Forms.Label
    Friend WithEvents lblSiire_FNm As System.Windows.Forms.Label
    Friend WithEvents txtSiire_F As NnsTextBox.NnsTextBox
    Friend WithEvents lblSIIRE As System.Windows.Forms.Label
    Friend WithEvents txtSyohn_F As NnsTextBox.NnsTextBox
    Friend WithEvents lblSyohn As System.Windows.Forms.Label
    Friend WithEvents txtSyohn_T As NnsTextBox.NnsTextBox
    Friend WithEvents lblSyohn_Kara As System.Windows.Forms.Label
    Friend WithEvents txtDate_T As NnsTextBox.NnsTextBox
    Friend WithEvents lblDate_Kara As System.Windows.Forms.Label
    Friend WithEvents BUMON As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JAN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JAN_NM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MAKER As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HINCOSI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SIIRE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SDATE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TENPO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KUBN_NM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DENP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KOSU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DKINN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DKEIN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BIKOU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HDENP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TANTO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UKINN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UKEIN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BUMON_NM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SIIRE_NM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MAKER_NM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TENPO_NM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TANTO_NM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KUBN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SEQ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GYO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DELDATE As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
