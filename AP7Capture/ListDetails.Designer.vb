Partial Class ListDetails
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.DetailsPanel = New System.Windows.Forms.Panel
        Me.lblant_elevrows = New System.Windows.Forms.Label
        Me.lblhor_elevrows = New System.Windows.Forms.Label
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.txtd_rcv = New System.Windows.Forms.TextBox
        Me.EstnsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label17 = New System.Windows.Forms.Label
        Me.DataGridView3 = New System.Windows.Forms.DataGridView
        Me.rowno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AzmDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ElevangDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EantElevsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.txtntf_rsn = New System.Windows.Forms.TextBox
        Me.cmbctry = New System.Windows.Forms.ComboBox
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbsat_name = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtlong_nom = New System.Windows.Forms.TextBox
        Me.lblstn_type = New System.Windows.Forms.Label
        Me.lbllat_sec = New System.Windows.Forms.Label
        Me.lbllat_min = New System.Windows.Forms.Label
        Me.lbllat_ns = New System.Windows.Forms.Label
        Me.lbllat_deg = New System.Windows.Forms.Label
        Me.lbllong_sec = New System.Windows.Forms.Label
        Me.lbllong_min = New System.Windows.Forms.Label
        Me.lbllong_ew = New System.Windows.Forms.Label
        Me.lbllong_deg = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.opttypical = New System.Windows.Forms.RadioButton
        Me.optspecific = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblntc_type = New System.Windows.Forms.Label
        Me.pnlpattern_lookup = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbPatterns = New System.Windows.Forms.ComboBox
        Me.lbllong_nom = New System.Windows.Forms.Label
        Me.flgeo_coord_txt = New System.Windows.Forms.FlowLayoutPanel
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtlong_deg = New System.Windows.Forms.TextBox
        Me.txtlong_ew = New System.Windows.Forms.TextBox
        Me.txtlong_min = New System.Windows.Forms.TextBox
        Me.txtlong_sec = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtlat_deg = New System.Windows.Forms.TextBox
        Me.txtlat_ns = New System.Windows.Forms.TextBox
        Me.txtlat_min = New System.Windows.Forms.TextBox
        Me.txtlat_sec = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtctry = New System.Windows.Forms.TextBox
        Me.txtsat_org = New System.Windows.Forms.TextBox
        Me.txtadm = New System.Windows.Forms.TextBox
        Me.Txtsat_name = New System.Windows.Forms.TextBox
        Me.Txtstn_name = New System.Windows.Forms.TextBox
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.BeamnameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EmircpDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GainDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.StnclsDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FreqminDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FreqmaxDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NoisetDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PwrdsmaxDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PatternDataGridViewButtonColumn = New System.Windows.Forms.DataGridViewButtonColumn
        Me.CoefaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CoefbDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CoefcDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CoefdDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Phi1DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PatternidDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.grp_id = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EantsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.row_no = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AzmDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ElevangDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HordistDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HorElevsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.cmbadm = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbstn_name = New System.Windows.Forms.ComboBox
        Me.savebutton = New System.Windows.Forms.Button
        Me.ListButton = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ErrorProvider2 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.saveasbutton = New System.Windows.Forms.Button
        Me.closebutton = New System.Windows.Forms.Button
        Me.DetailsPanel.SuspendLayout()
        CType(Me.EstnsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EantElevsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlpattern_lookup.SuspendLayout()
        Me.flgeo_coord_txt.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EantsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HorElevsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DetailsPanel
        '
        Me.DetailsPanel.BackColor = System.Drawing.Color.Transparent
        Me.DetailsPanel.BackgroundImage = My.Resources.Resources.panel_dvdInfo_noTxt
        Me.DetailsPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.DetailsPanel.Controls.Add(Me.lblant_elevrows)
        Me.DetailsPanel.Controls.Add(Me.lblhor_elevrows)
        Me.DetailsPanel.Controls.Add(Me.DateTimePicker1)
        Me.DetailsPanel.Controls.Add(Me.txtd_rcv)
        Me.DetailsPanel.Controls.Add(Me.Label17)
        Me.DetailsPanel.Controls.Add(Me.DataGridView3)
        Me.DetailsPanel.Controls.Add(Me.TitleLabel)
        Me.DetailsPanel.Controls.Add(Me.txtntf_rsn)
        Me.DetailsPanel.Controls.Add(Me.cmbctry)
        Me.DetailsPanel.Controls.Add(Me.FlowLayoutPanel1)
        Me.DetailsPanel.Controls.Add(Me.lbllat_sec)
        Me.DetailsPanel.Controls.Add(Me.lbllat_min)
        Me.DetailsPanel.Controls.Add(Me.lbllat_ns)
        Me.DetailsPanel.Controls.Add(Me.lbllat_deg)
        Me.DetailsPanel.Controls.Add(Me.lbllong_sec)
        Me.DetailsPanel.Controls.Add(Me.lbllong_min)
        Me.DetailsPanel.Controls.Add(Me.lbllong_ew)
        Me.DetailsPanel.Controls.Add(Me.lbllong_deg)
        Me.DetailsPanel.Controls.Add(Me.Panel1)
        Me.DetailsPanel.Controls.Add(Me.Label5)
        Me.DetailsPanel.Controls.Add(Me.lblntc_type)
        Me.DetailsPanel.Controls.Add(Me.pnlpattern_lookup)
        Me.DetailsPanel.Controls.Add(Me.lbllong_nom)
        Me.DetailsPanel.Controls.Add(Me.flgeo_coord_txt)
        Me.DetailsPanel.Controls.Add(Me.Label1)
        Me.DetailsPanel.Controls.Add(Me.Label10)
        Me.DetailsPanel.Controls.Add(Me.txtctry)
        Me.DetailsPanel.Controls.Add(Me.txtsat_org)
        Me.DetailsPanel.Controls.Add(Me.txtadm)
        Me.DetailsPanel.Controls.Add(Me.Txtsat_name)
        Me.DetailsPanel.Controls.Add(Me.Txtstn_name)
        Me.DetailsPanel.Controls.Add(Me.DataGridView2)
        Me.DetailsPanel.Controls.Add(Me.DataGridView1)
        Me.DetailsPanel.Controls.Add(Me.cmbadm)
        Me.DetailsPanel.Controls.Add(Me.Label9)
        Me.DetailsPanel.Controls.Add(Me.cmbstn_name)
        Me.DetailsPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DetailsPanel.ForeColor = System.Drawing.Color.White
        Me.DetailsPanel.Location = New System.Drawing.Point(11, -9)
        Me.DetailsPanel.Name = "DetailsPanel"
        Me.DetailsPanel.Size = New System.Drawing.Size(781, 516)
        Me.DetailsPanel.TabIndex = 0
        '
        'lblant_elevrows
        '
        Me.lblant_elevrows.AutoSize = True
        Me.lblant_elevrows.Location = New System.Drawing.Point(479, 475)
        Me.lblant_elevrows.Name = "lblant_elevrows"
        Me.lblant_elevrows.Size = New System.Drawing.Size(188, 15)
        Me.lblant_elevrows.TabIndex = 136
        Me.lblant_elevrows.Text = "A7a. Antenna Elevation rows"
        '
        'lblhor_elevrows
        '
        Me.lblhor_elevrows.AutoSize = True
        Me.lblhor_elevrows.Location = New System.Drawing.Point(100, 475)
        Me.lblhor_elevrows.Name = "lblhor_elevrows"
        Me.lblhor_elevrows.Size = New System.Drawing.Size(186, 15)
        Me.lblhor_elevrows.TabIndex = 135
        Me.lblhor_elevrows.Text = "A7a. Horizon Elevation rows"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(12, 94)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(118, 21)
        Me.DateTimePicker1.TabIndex = 134
        '
        'txtd_rcv
        '
        Me.txtd_rcv.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EstnsBindingSource, "d_rcv", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Nothing, "d"))
        Me.txtd_rcv.Location = New System.Drawing.Point(14, 92)
        Me.txtd_rcv.Name = "txtd_rcv"
        Me.txtd_rcv.Size = New System.Drawing.Size(83, 21)
        Me.txtd_rcv.TabIndex = 133
        '
        'EstnsBindingSource
        '
        Me.EstnsBindingSource.AllowNew = True
        Me.EstnsBindingSource.DataSource = GetType(MiveLia.e_stn)
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.DimGray
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(54, 71)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(68, 15)
        Me.Label17.TabIndex = 132
        Me.Label17.Text = "Date Rcv:"
        '
        'DataGridView3
        '
        Me.DataGridView3.AutoGenerateColumns = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.ControlDark
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView3.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.rowno, Me.AzmDataGridViewTextBoxColumn1, Me.ElevangDataGridViewTextBoxColumn1})
        Me.DataGridView3.DataSource = Me.EantElevsBindingSource
        Me.DataGridView3.Location = New System.Drawing.Point(421, 350)
        Me.DataGridView3.Name = "DataGridView3"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.ControlDark
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView3.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.BlanchedAlmond
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridView3.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView3.RowTemplate.Height = 24
        Me.DataGridView3.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView3.Size = New System.Drawing.Size(273, 122)
        Me.DataGridView3.TabIndex = 131
        '
        'rowno
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.rowno.DefaultCellStyle = DataGridViewCellStyle4
        Me.rowno.HeaderText = "Row No"
        Me.rowno.Name = "rowno"
        Me.rowno.ReadOnly = True
        Me.rowno.Width = 60
        '
        'AzmDataGridViewTextBoxColumn1
        '
        Me.AzmDataGridViewTextBoxColumn1.DataPropertyName = "azm"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N1"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.AzmDataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle5
        Me.AzmDataGridViewTextBoxColumn1.HeaderText = "Azimuth"
        Me.AzmDataGridViewTextBoxColumn1.Name = "AzmDataGridViewTextBoxColumn1"
        Me.AzmDataGridViewTextBoxColumn1.Width = 70
        '
        'ElevangDataGridViewTextBoxColumn1
        '
        Me.ElevangDataGridViewTextBoxColumn1.DataPropertyName = "elev_ang"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N1"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.ElevangDataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle6
        Me.ElevangDataGridViewTextBoxColumn1.HeaderText = "Elevation Angle"
        Me.ElevangDataGridViewTextBoxColumn1.Name = "ElevangDataGridViewTextBoxColumn1"
        Me.ElevangDataGridViewTextBoxColumn1.Width = 75
        '
        'EantElevsBindingSource
        '
        Me.EantElevsBindingSource.AllowNew = True
        Me.EantElevsBindingSource.DataSource = GetType(MiveLia.e_ant_elev)
        '
        'TitleLabel
        '
        Me.TitleLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.BackColor = System.Drawing.Color.DimGray
        Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.White
        Me.TitleLabel.Location = New System.Drawing.Point(116, 24)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(136, 15)
        Me.TitleLabel.TabIndex = 130
        Me.TitleLabel.Text = "Earth Station Name:"
        '
        'txtntf_rsn
        '
        Me.txtntf_rsn.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EstnsBindingSource, "ntf_rsn", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtntf_rsn.Location = New System.Drawing.Point(597, 377)
        Me.txtntf_rsn.Name = "txtntf_rsn"
        Me.txtntf_rsn.Size = New System.Drawing.Size(22, 21)
        Me.txtntf_rsn.TabIndex = 129
        '
        'cmbctry
        '
        Me.cmbctry.FormattingEnabled = True
        Me.cmbctry.Location = New System.Drawing.Point(226, 92)
        Me.cmbctry.MaxLength = 3
        Me.cmbctry.Name = "cmbctry"
        Me.cmbctry.Size = New System.Drawing.Size(80, 23)
        Me.cmbctry.TabIndex = 2
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.Label2)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmbsat_name)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label4)
        Me.FlowLayoutPanel1.Controls.Add(Me.txtlong_nom)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblstn_type)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(14, 130)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(754, 37)
        Me.FlowLayoutPanel1.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.DimGray
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 15)
        Me.Label2.TabIndex = 130
        Me.Label2.Text = "Satellite Name:"
        '
        'cmbsat_name
        '
        Me.cmbsat_name.FormattingEnabled = True
        Me.cmbsat_name.Location = New System.Drawing.Point(115, 3)
        Me.cmbsat_name.MaxLength = 20
        Me.cmbsat_name.Name = "cmbsat_name"
        Me.cmbsat_name.Size = New System.Drawing.Size(370, 23)
        Me.cmbsat_name.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.DimGray
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(491, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 15)
        Me.Label4.TabIndex = 59
        Me.Label4.Text = "Long nom:"
        '
        'txtlong_nom
        '
        Me.txtlong_nom.Location = New System.Drawing.Point(572, 3)
        Me.txtlong_nom.MaxLength = 7
        Me.txtlong_nom.Name = "txtlong_nom"
        Me.txtlong_nom.Size = New System.Drawing.Size(61, 21)
        Me.txtlong_nom.TabIndex = 1
        Me.txtlong_nom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblstn_type
        '
        Me.lblstn_type.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblstn_type.AutoSize = True
        Me.lblstn_type.BackColor = System.Drawing.Color.DimGray
        Me.lblstn_type.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblstn_type.ForeColor = System.Drawing.Color.White
        Me.lblstn_type.Location = New System.Drawing.Point(639, 0)
        Me.lblstn_type.Name = "lblstn_type"
        Me.lblstn_type.Size = New System.Drawing.Size(100, 15)
        Me.lblstn_type.TabIndex = 131
        Me.lblstn_type.Text = "GSO/Non-GSO"
        '
        'lbllat_sec
        '
        Me.lbllat_sec.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbllat_sec.AutoSize = True
        Me.lbllat_sec.BackColor = System.Drawing.Color.DimGray
        Me.lbllat_sec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllat_sec.ForeColor = System.Drawing.Color.White
        Me.lbllat_sec.Location = New System.Drawing.Point(687, 70)
        Me.lbllat_sec.Name = "lbllat_sec"
        Me.lbllat_sec.Size = New System.Drawing.Size(35, 15)
        Me.lbllat_sec.TabIndex = 128
        Me.lbllat_sec.Text = "Sec:"
        '
        'lbllat_min
        '
        Me.lbllat_min.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbllat_min.AutoSize = True
        Me.lbllat_min.BackColor = System.Drawing.Color.DimGray
        Me.lbllat_min.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllat_min.ForeColor = System.Drawing.Color.White
        Me.lbllat_min.Location = New System.Drawing.Point(646, 70)
        Me.lbllat_min.Name = "lbllat_min"
        Me.lbllat_min.Size = New System.Drawing.Size(35, 15)
        Me.lbllat_min.TabIndex = 127
        Me.lbllat_min.Text = "Min:"
        '
        'lbllat_ns
        '
        Me.lbllat_ns.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbllat_ns.AutoSize = True
        Me.lbllat_ns.BackColor = System.Drawing.Color.DimGray
        Me.lbllat_ns.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllat_ns.ForeColor = System.Drawing.Color.White
        Me.lbllat_ns.Location = New System.Drawing.Point(611, 69)
        Me.lbllat_ns.Name = "lbllat_ns"
        Me.lbllat_ns.Size = New System.Drawing.Size(38, 15)
        Me.lbllat_ns.TabIndex = 126
        Me.lbllat_ns.Text = "N/S :"
        '
        'lbllat_deg
        '
        Me.lbllat_deg.AutoSize = True
        Me.lbllat_deg.Location = New System.Drawing.Point(562, 71)
        Me.lbllat_deg.Name = "lbllat_deg"
        Me.lbllat_deg.Size = New System.Drawing.Size(37, 15)
        Me.lbllat_deg.TabIndex = 125
        Me.lbllat_deg.Text = "Deg:"
        '
        'lbllong_sec
        '
        Me.lbllong_sec.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbllong_sec.AutoSize = True
        Me.lbllong_sec.BackColor = System.Drawing.Color.DimGray
        Me.lbllong_sec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllong_sec.ForeColor = System.Drawing.Color.White
        Me.lbllong_sec.Location = New System.Drawing.Point(490, 69)
        Me.lbllong_sec.Name = "lbllong_sec"
        Me.lbllong_sec.Size = New System.Drawing.Size(35, 15)
        Me.lbllong_sec.TabIndex = 124
        Me.lbllong_sec.Text = "Sec:"
        '
        'lbllong_min
        '
        Me.lbllong_min.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbllong_min.AutoSize = True
        Me.lbllong_min.BackColor = System.Drawing.Color.DimGray
        Me.lbllong_min.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllong_min.ForeColor = System.Drawing.Color.White
        Me.lbllong_min.Location = New System.Drawing.Point(449, 69)
        Me.lbllong_min.Name = "lbllong_min"
        Me.lbllong_min.Size = New System.Drawing.Size(35, 15)
        Me.lbllong_min.TabIndex = 123
        Me.lbllong_min.Text = "Min:"
        '
        'lbllong_ew
        '
        Me.lbllong_ew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbllong_ew.AutoSize = True
        Me.lbllong_ew.BackColor = System.Drawing.Color.DimGray
        Me.lbllong_ew.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllong_ew.ForeColor = System.Drawing.Color.White
        Me.lbllong_ew.Location = New System.Drawing.Point(407, 69)
        Me.lbllong_ew.Name = "lbllong_ew"
        Me.lbllong_ew.Size = New System.Drawing.Size(36, 15)
        Me.lbllong_ew.TabIndex = 122
        Me.lbllong_ew.Text = "E/W:"
        '
        'lbllong_deg
        '
        Me.lbllong_deg.AutoSize = True
        Me.lbllong_deg.Location = New System.Drawing.Point(364, 70)
        Me.lbllong_deg.Name = "lbllong_deg"
        Me.lbllong_deg.Size = New System.Drawing.Size(37, 15)
        Me.lbllong_deg.TabIndex = 121
        Me.lbllong_deg.Text = "Deg:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.opttypical)
        Me.Panel1.Controls.Add(Me.optspecific)
        Me.Panel1.Location = New System.Drawing.Point(6, 17)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(106, 44)
        Me.Panel1.TabIndex = 120
        '
        'opttypical
        '
        Me.opttypical.AutoSize = True
        Me.opttypical.Location = New System.Drawing.Point(15, 25)
        Me.opttypical.Name = "opttypical"
        Me.opttypical.Size = New System.Drawing.Size(70, 19)
        Me.opttypical.TabIndex = 2
        Me.opttypical.Text = "Typical"
        Me.opttypical.UseVisualStyleBackColor = True
        '
        'optspecific
        '
        Me.optspecific.AutoSize = True
        Me.optspecific.Location = New System.Drawing.Point(15, 3)
        Me.optspecific.Name = "optspecific"
        Me.optspecific.Size = New System.Drawing.Size(76, 19)
        Me.optspecific.TabIndex = 1
        Me.optspecific.Text = "Specific"
        Me.optspecific.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(465, 332)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(182, 15)
        Me.Label5.TabIndex = 119
        Me.Label5.Text = "A7e. Min Antenna Elevation"
        '
        'lblntc_type
        '
        Me.lblntc_type.AutoSize = True
        Me.lblntc_type.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EstnsBindingSource, "ntc_type", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.lblntc_type.Location = New System.Drawing.Point(523, 350)
        Me.lblntc_type.Name = "lblntc_type"
        Me.lblntc_type.Size = New System.Drawing.Size(60, 15)
        Me.lblntc_type.TabIndex = 118
        Me.lblntc_type.Text = "ntc_type"
        '
        'pnlpattern_lookup
        '
        Me.pnlpattern_lookup.Controls.Add(Me.Label7)
        Me.pnlpattern_lookup.Controls.Add(Me.cmbPatterns)
        Me.pnlpattern_lookup.Location = New System.Drawing.Point(355, 231)
        Me.pnlpattern_lookup.Name = "pnlpattern_lookup"
        Me.pnlpattern_lookup.Size = New System.Drawing.Size(400, 59)
        Me.pnlpattern_lookup.TabIndex = 115
        Me.pnlpattern_lookup.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(31, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(306, 15)
        Me.Label7.TabIndex = 107
        Me.Label7.Text = "Please select an Antenna Pattern from this list."
        '
        'cmbPatterns
        '
        Me.cmbPatterns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPatterns.FormattingEnabled = True
        Me.cmbPatterns.Location = New System.Drawing.Point(12, 30)
        Me.cmbPatterns.Name = "cmbPatterns"
        Me.cmbPatterns.Size = New System.Drawing.Size(377, 23)
        Me.cmbPatterns.TabIndex = 106
        Me.cmbPatterns.Visible = False
        '
        'lbllong_nom
        '
        Me.lbllong_nom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbllong_nom.AutoSize = True
        Me.lbllong_nom.BackColor = System.Drawing.Color.DimGray
        Me.lbllong_nom.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EstnsBindingSource, "long_nom", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.lbllong_nom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllong_nom.ForeColor = System.Drawing.Color.White
        Me.lbllong_nom.Location = New System.Drawing.Point(588, 350)
        Me.lbllong_nom.Name = "lbllong_nom"
        Me.lbllong_nom.Size = New System.Drawing.Size(83, 15)
        Me.lbllong_nom.TabIndex = 4
        Me.lbllong_nom.Text = "Long_nom: "
        '
        'flgeo_coord_txt
        '
        Me.flgeo_coord_txt.Controls.Add(Me.Label11)
        Me.flgeo_coord_txt.Controls.Add(Me.txtlong_deg)
        Me.flgeo_coord_txt.Controls.Add(Me.txtlong_ew)
        Me.flgeo_coord_txt.Controls.Add(Me.txtlong_min)
        Me.flgeo_coord_txt.Controls.Add(Me.txtlong_sec)
        Me.flgeo_coord_txt.Controls.Add(Me.Label20)
        Me.flgeo_coord_txt.Controls.Add(Me.txtlat_deg)
        Me.flgeo_coord_txt.Controls.Add(Me.txtlat_ns)
        Me.flgeo_coord_txt.Controls.Add(Me.txtlat_min)
        Me.flgeo_coord_txt.Controls.Add(Me.txtlat_sec)
        Me.flgeo_coord_txt.Location = New System.Drawing.Point(312, 87)
        Me.flgeo_coord_txt.Name = "flgeo_coord_txt"
        Me.flgeo_coord_txt.Size = New System.Drawing.Size(426, 37)
        Me.flgeo_coord_txt.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.DimGray
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(3, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(43, 15)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Long:"
        '
        'txtlong_deg
        '
        Me.txtlong_deg.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EstnsBindingSource, "long_deg", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Nothing, "N0"))
        Me.txtlong_deg.Location = New System.Drawing.Point(52, 3)
        Me.txtlong_deg.MaxLength = 3
        Me.txtlong_deg.Name = "txtlong_deg"
        Me.txtlong_deg.Size = New System.Drawing.Size(43, 21)
        Me.txtlong_deg.TabIndex = 1
        Me.txtlong_deg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtlong_ew
        '
        Me.txtlong_ew.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EstnsBindingSource, "long_ew", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtlong_ew.Location = New System.Drawing.Point(101, 3)
        Me.txtlong_ew.MaxLength = 1
        Me.txtlong_ew.Name = "txtlong_ew"
        Me.txtlong_ew.Size = New System.Drawing.Size(29, 21)
        Me.txtlong_ew.TabIndex = 2
        '
        'txtlong_min
        '
        Me.txtlong_min.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EstnsBindingSource, "long_min", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Nothing, "N0"))
        Me.txtlong_min.Location = New System.Drawing.Point(136, 3)
        Me.txtlong_min.MaxLength = 2
        Me.txtlong_min.Name = "txtlong_min"
        Me.txtlong_min.Size = New System.Drawing.Size(32, 21)
        Me.txtlong_min.TabIndex = 3
        Me.txtlong_min.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtlong_sec
        '
        Me.txtlong_sec.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EstnsBindingSource, "long_sec", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Nothing, "N0"))
        Me.txtlong_sec.Location = New System.Drawing.Point(174, 3)
        Me.txtlong_sec.MaxLength = 2
        Me.txtlong_sec.Name = "txtlong_sec"
        Me.txtlong_sec.Size = New System.Drawing.Size(32, 21)
        Me.txtlong_sec.TabIndex = 4
        Me.txtlong_sec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.DimGray
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(212, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(35, 15)
        Me.Label20.TabIndex = 14
        Me.Label20.Text = "Lat: "
        '
        'txtlat_deg
        '
        Me.txtlat_deg.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EstnsBindingSource, "lat_deg", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtlat_deg.Location = New System.Drawing.Point(253, 3)
        Me.txtlat_deg.MaxLength = 2
        Me.txtlat_deg.Name = "txtlat_deg"
        Me.txtlat_deg.Size = New System.Drawing.Size(43, 21)
        Me.txtlat_deg.TabIndex = 5
        Me.txtlat_deg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtlat_ns
        '
        Me.txtlat_ns.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EstnsBindingSource, "lat_ns", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtlat_ns.Location = New System.Drawing.Point(302, 3)
        Me.txtlat_ns.MaxLength = 1
        Me.txtlat_ns.Name = "txtlat_ns"
        Me.txtlat_ns.Size = New System.Drawing.Size(29, 21)
        Me.txtlat_ns.TabIndex = 5
        '
        'txtlat_min
        '
        Me.txtlat_min.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EstnsBindingSource, "lat_min", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Nothing, "N0"))
        Me.txtlat_min.Location = New System.Drawing.Point(337, 3)
        Me.txtlat_min.MaxLength = 2
        Me.txtlat_min.Name = "txtlat_min"
        Me.txtlat_min.Size = New System.Drawing.Size(32, 21)
        Me.txtlat_min.TabIndex = 6
        Me.txtlat_min.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtlat_sec
        '
        Me.txtlat_sec.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EstnsBindingSource, "lat_sec", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Nothing, "N0"))
        Me.txtlat_sec.Location = New System.Drawing.Point(375, 3)
        Me.txtlat_sec.MaxLength = 2
        Me.txtlat_sec.Name = "txtlat_sec"
        Me.txtlat_sec.Size = New System.Drawing.Size(32, 21)
        Me.txtlat_sec.TabIndex = 7
        Me.txtlat_sec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(100, 332)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 15)
        Me.Label1.TabIndex = 113
        Me.Label1.Text = "A7a. Horizon Elevation"
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.DimGray
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(258, 71)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 15)
        Me.Label10.TabIndex = 110
        Me.Label10.Text = "Ctry:"
        '
        'txtctry
        '
        Me.txtctry.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EstnsBindingSource, "ctry", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtctry.Location = New System.Drawing.Point(482, 377)
        Me.txtctry.MaxLength = 3
        Me.txtctry.Name = "txtctry"
        Me.txtctry.Size = New System.Drawing.Size(47, 21)
        Me.txtctry.TabIndex = 107
        Me.txtctry.TabStop = False
        '
        'txtsat_org
        '
        Me.txtsat_org.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsat_org.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EstnsBindingSource, "ntwk_org", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtsat_org.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtsat_org.Location = New System.Drawing.Point(510, 421)
        Me.txtsat_org.MaxLength = 3
        Me.txtsat_org.Name = "txtsat_org"
        Me.txtsat_org.Size = New System.Drawing.Size(58, 21)
        Me.txtsat_org.TabIndex = 103
        Me.txtsat_org.TabStop = False
        '
        'txtadm
        '
        Me.txtadm.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtadm.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EstnsBindingSource, "adm", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtadm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtadm.Location = New System.Drawing.Point(549, 377)
        Me.txtadm.MaxLength = 3
        Me.txtadm.Name = "txtadm"
        Me.txtadm.Size = New System.Drawing.Size(58, 21)
        Me.txtadm.TabIndex = 88
        Me.txtadm.TabStop = False
        '
        'Txtsat_name
        '
        Me.Txtsat_name.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txtsat_name.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EstnsBindingSource, "sat_name", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Txtsat_name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txtsat_name.Location = New System.Drawing.Point(529, 404)
        Me.Txtsat_name.MaxLength = 20
        Me.Txtsat_name.Name = "Txtsat_name"
        Me.Txtsat_name.Size = New System.Drawing.Size(99, 21)
        Me.Txtsat_name.TabIndex = 87
        Me.Txtsat_name.TabStop = False
        '
        'Txtstn_name
        '
        Me.Txtstn_name.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txtstn_name.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EstnsBindingSource, "stn_name", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Txtstn_name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txtstn_name.Location = New System.Drawing.Point(522, 448)
        Me.Txtstn_name.MaxLength = 20
        Me.Txtstn_name.Name = "Txtstn_name"
        Me.Txtstn_name.Size = New System.Drawing.Size(99, 21)
        Me.Txtstn_name.TabIndex = 86
        Me.Txtstn_name.TabStop = False
        Me.Txtstn_name.WordWrap = False
        '
        'DataGridView2
        '
        Me.DataGridView2.AutoGenerateColumns = False
        Me.DataGridView2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView2.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.DataGridView2.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.ControlDark
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.BeamnameDataGridViewTextBoxColumn, Me.EmircpDataGridViewTextBoxColumn, Me.GainDataGridViewTextBoxColumn, Me.dgso, Me.StnclsDataGridViewTextBoxColumn, Me.FreqminDataGridViewTextBoxColumn, Me.FreqmaxDataGridViewTextBoxColumn, Me.NoisetDataGridViewTextBoxColumn, Me.PwrdsmaxDataGridViewTextBoxColumn, Me.PatternDataGridViewButtonColumn, Me.CoefaDataGridViewTextBoxColumn, Me.CoefbDataGridViewTextBoxColumn, Me.CoefcDataGridViewTextBoxColumn, Me.CoefdDataGridViewTextBoxColumn, Me.Phi1DataGridViewTextBoxColumn, Me.PatternidDataGridViewTextBoxColumn, Me.grp_id})
        Me.DataGridView2.DataSource = Me.EantsBindingSource
        Me.DataGridView2.Location = New System.Drawing.Point(12, 162)
        Me.DataGridView2.MultiSelect = False
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.ControlDark
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.BlanchedAlmond
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridView2.RowsDefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridView2.RowTemplate.Height = 24
        Me.DataGridView2.Size = New System.Drawing.Size(758, 156)
        Me.DataGridView2.TabIndex = 7
        '
        'BeamnameDataGridViewTextBoxColumn
        '
        Me.BeamnameDataGridViewTextBoxColumn.DataPropertyName = "beam_name"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.NullValue = Nothing
        Me.BeamnameDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle10
        Me.BeamnameDataGridViewTextBoxColumn.HeaderText = "Satellite Beam Name"
        Me.BeamnameDataGridViewTextBoxColumn.MaxInputLength = 8
        Me.BeamnameDataGridViewTextBoxColumn.Name = "BeamnameDataGridViewTextBoxColumn"
        Me.BeamnameDataGridViewTextBoxColumn.Width = 80
        '
        'EmircpDataGridViewTextBoxColumn
        '
        Me.EmircpDataGridViewTextBoxColumn.DataPropertyName = "emi_rcp"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.EmircpDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle11
        Me.EmircpDataGridViewTextBoxColumn.HeaderText = "E/R"
        Me.EmircpDataGridViewTextBoxColumn.MaxInputLength = 1
        Me.EmircpDataGridViewTextBoxColumn.Name = "EmircpDataGridViewTextBoxColumn"
        Me.EmircpDataGridViewTextBoxColumn.ToolTipText = "E for emitting antenna, R for receving Antenna"
        Me.EmircpDataGridViewTextBoxColumn.Width = 40
        '
        'GainDataGridViewTextBoxColumn
        '
        Me.GainDataGridViewTextBoxColumn.DataPropertyName = "gain"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "N2"
        DataGridViewCellStyle12.NullValue = Nothing
        Me.GainDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle12
        Me.GainDataGridViewTextBoxColumn.HeaderText = "Gain"
        Me.GainDataGridViewTextBoxColumn.MaxInputLength = 8
        Me.GainDataGridViewTextBoxColumn.Name = "GainDataGridViewTextBoxColumn"
        Me.GainDataGridViewTextBoxColumn.Width = 60
        '
        'dgso
        '
        Me.dgso.DataPropertyName = "dgso"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dgso.DefaultCellStyle = DataGridViewCellStyle13
        Me.dgso.HeaderText = "dgso"
        Me.dgso.MaxInputLength = 8
        Me.dgso.Name = "dgso"
        Me.dgso.Width = 60
        '
        'StnclsDataGridViewTextBoxColumn
        '
        Me.StnclsDataGridViewTextBoxColumn.DataPropertyName = "stn_cls"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.StnclsDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle14
        Me.StnclsDataGridViewTextBoxColumn.HeaderText = "Cls of Stn"
        Me.StnclsDataGridViewTextBoxColumn.MaxInputLength = 12
        Me.StnclsDataGridViewTextBoxColumn.Name = "StnclsDataGridViewTextBoxColumn"
        Me.StnclsDataGridViewTextBoxColumn.ToolTipText = "Use a comma to separate classes of station"
        Me.StnclsDataGridViewTextBoxColumn.Width = 80
        '
        'FreqminDataGridViewTextBoxColumn
        '
        Me.FreqminDataGridViewTextBoxColumn.DataPropertyName = "freq_min"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.Format = "N5"
        DataGridViewCellStyle15.NullValue = Nothing
        Me.FreqminDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle15
        Me.FreqminDataGridViewTextBoxColumn.HeaderText = "Min freq in MHz"
        Me.FreqminDataGridViewTextBoxColumn.Name = "FreqminDataGridViewTextBoxColumn"
        Me.FreqminDataGridViewTextBoxColumn.Width = 90
        '
        'FreqmaxDataGridViewTextBoxColumn
        '
        Me.FreqmaxDataGridViewTextBoxColumn.DataPropertyName = "freq_max"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.Format = "N5"
        DataGridViewCellStyle16.NullValue = Nothing
        Me.FreqmaxDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle16
        Me.FreqmaxDataGridViewTextBoxColumn.HeaderText = "Max freq in MHz"
        Me.FreqmaxDataGridViewTextBoxColumn.Name = "FreqmaxDataGridViewTextBoxColumn"
        Me.FreqmaxDataGridViewTextBoxColumn.Width = 90
        '
        'NoisetDataGridViewTextBoxColumn
        '
        Me.NoisetDataGridViewTextBoxColumn.DataPropertyName = "noise_t"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.Format = "N0"
        Me.NoisetDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle17
        Me.NoisetDataGridViewTextBoxColumn.HeaderText = "Noise Temp"
        Me.NoisetDataGridViewTextBoxColumn.MaxInputLength = 10
        Me.NoisetDataGridViewTextBoxColumn.Name = "NoisetDataGridViewTextBoxColumn"
        Me.NoisetDataGridViewTextBoxColumn.Width = 70
        '
        'PwrdsmaxDataGridViewTextBoxColumn
        '
        Me.PwrdsmaxDataGridViewTextBoxColumn.DataPropertyName = "pwr_ds_max"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.Format = "N1"
        Me.PwrdsmaxDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle18
        Me.PwrdsmaxDataGridViewTextBoxColumn.HeaderText = "Pwr ds max"
        Me.PwrdsmaxDataGridViewTextBoxColumn.MaxInputLength = 8
        Me.PwrdsmaxDataGridViewTextBoxColumn.Name = "PwrdsmaxDataGridViewTextBoxColumn"
        Me.PwrdsmaxDataGridViewTextBoxColumn.Width = 70
        '
        'PatternDataGridViewButtonColumn
        '
        Me.PatternDataGridViewButtonColumn.DataPropertyName = "pattern"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.AliceBlue
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PatternDataGridViewButtonColumn.DefaultCellStyle = DataGridViewCellStyle19
        Me.PatternDataGridViewButtonColumn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PatternDataGridViewButtonColumn.HeaderText = "Antenna pattern"
        Me.PatternDataGridViewButtonColumn.Name = "PatternDataGridViewButtonColumn"
        Me.PatternDataGridViewButtonColumn.ReadOnly = True
        Me.PatternDataGridViewButtonColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PatternDataGridViewButtonColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.PatternDataGridViewButtonColumn.ToolTipText = "Press to load antenna pattern list"
        '
        'CoefaDataGridViewTextBoxColumn
        '
        Me.CoefaDataGridViewTextBoxColumn.DataPropertyName = "coefa"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.AliceBlue
        DataGridViewCellStyle20.ForeColor = System.Drawing.Color.Black
        Me.CoefaDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle20
        Me.CoefaDataGridViewTextBoxColumn.HeaderText = "Coefa"
        Me.CoefaDataGridViewTextBoxColumn.MaxInputLength = 8
        Me.CoefaDataGridViewTextBoxColumn.Name = "CoefaDataGridViewTextBoxColumn"
        Me.CoefaDataGridViewTextBoxColumn.ReadOnly = True
        Me.CoefaDataGridViewTextBoxColumn.Width = 70
        '
        'CoefbDataGridViewTextBoxColumn
        '
        Me.CoefbDataGridViewTextBoxColumn.DataPropertyName = "coefb"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.AliceBlue
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.CoefbDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle21
        Me.CoefbDataGridViewTextBoxColumn.HeaderText = "coefb"
        Me.CoefbDataGridViewTextBoxColumn.MaxInputLength = 8
        Me.CoefbDataGridViewTextBoxColumn.Name = "CoefbDataGridViewTextBoxColumn"
        Me.CoefbDataGridViewTextBoxColumn.ReadOnly = True
        Me.CoefbDataGridViewTextBoxColumn.Width = 70
        '
        'CoefcDataGridViewTextBoxColumn
        '
        Me.CoefcDataGridViewTextBoxColumn.DataPropertyName = "coefc"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.BackColor = System.Drawing.Color.AliceBlue
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CoefcDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle22
        Me.CoefcDataGridViewTextBoxColumn.HeaderText = "coefc"
        Me.CoefcDataGridViewTextBoxColumn.MaxInputLength = 8
        Me.CoefcDataGridViewTextBoxColumn.Name = "CoefcDataGridViewTextBoxColumn"
        Me.CoefcDataGridViewTextBoxColumn.ReadOnly = True
        Me.CoefcDataGridViewTextBoxColumn.Width = 70
        '
        'CoefdDataGridViewTextBoxColumn
        '
        Me.CoefdDataGridViewTextBoxColumn.DataPropertyName = "coefd"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.AliceBlue
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CoefdDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle23
        Me.CoefdDataGridViewTextBoxColumn.HeaderText = "coefd"
        Me.CoefdDataGridViewTextBoxColumn.MaxInputLength = 8
        Me.CoefdDataGridViewTextBoxColumn.Name = "CoefdDataGridViewTextBoxColumn"
        Me.CoefdDataGridViewTextBoxColumn.ReadOnly = True
        Me.CoefdDataGridViewTextBoxColumn.Width = 70
        '
        'Phi1DataGridViewTextBoxColumn
        '
        Me.Phi1DataGridViewTextBoxColumn.DataPropertyName = "phi1"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle24.BackColor = System.Drawing.Color.AliceBlue
        DataGridViewCellStyle24.ForeColor = System.Drawing.Color.Black
        Me.Phi1DataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle24
        Me.Phi1DataGridViewTextBoxColumn.HeaderText = "phi1"
        Me.Phi1DataGridViewTextBoxColumn.MaxInputLength = 8
        Me.Phi1DataGridViewTextBoxColumn.Name = "Phi1DataGridViewTextBoxColumn"
        Me.Phi1DataGridViewTextBoxColumn.ReadOnly = True
        Me.Phi1DataGridViewTextBoxColumn.Width = 70
        '
        'PatternidDataGridViewTextBoxColumn
        '
        Me.PatternidDataGridViewTextBoxColumn.DataPropertyName = "pattern_id"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle25.Format = "N0"
        DataGridViewCellStyle25.NullValue = Nothing
        Me.PatternidDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle25
        Me.PatternidDataGridViewTextBoxColumn.HeaderText = "pattern_id"
        Me.PatternidDataGridViewTextBoxColumn.MaxInputLength = 4
        Me.PatternidDataGridViewTextBoxColumn.Name = "PatternidDataGridViewTextBoxColumn"
        Me.PatternidDataGridViewTextBoxColumn.ReadOnly = True
        '
        'grp_id
        '
        Me.grp_id.DataPropertyName = "grp_id"
        Me.grp_id.HeaderText = "grp_id"
        Me.grp_id.MaxInputLength = 10
        Me.grp_id.Name = "grp_id"
        Me.grp_id.Visible = False
        '
        'EantsBindingSource
        '
        Me.EantsBindingSource.AllowNew = True
        Me.EantsBindingSource.DataSource = GetType(MiveLia.e_ant)
        '
        'DataGridView1
        '
        Me.DataGridView1.AutoGenerateColumns = False
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.ControlDark
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.GradientActiveCaption
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle26
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.row_no, Me.AzmDataGridViewTextBoxColumn, Me.ElevangDataGridViewTextBoxColumn, Me.HordistDataGridViewTextBoxColumn})
        Me.DataGridView1.DataSource = Me.HorElevsBindingSource
        Me.DataGridView1.Location = New System.Drawing.Point(12, 350)
        Me.DataGridView1.Name = "DataGridView1"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.ControlDark
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.InactiveCaptionText
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.GrayText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle27
        DataGridViewCellStyle28.SelectionBackColor = System.Drawing.Color.BlanchedAlmond
        DataGridViewCellStyle28.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridView1.RowTemplate.Height = 24
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(353, 122)
        Me.DataGridView1.TabIndex = 8
        '
        'row_no
        '
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.row_no.DefaultCellStyle = DataGridViewCellStyle29
        Me.row_no.HeaderText = "Row No"
        Me.row_no.Name = "row_no"
        Me.row_no.ReadOnly = True
        Me.row_no.Width = 60
        '
        'AzmDataGridViewTextBoxColumn
        '
        Me.AzmDataGridViewTextBoxColumn.DataPropertyName = "azm"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle30.Format = "N1"
        DataGridViewCellStyle30.NullValue = Nothing
        Me.AzmDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle30
        Me.AzmDataGridViewTextBoxColumn.HeaderText = "Azimuth"
        Me.AzmDataGridViewTextBoxColumn.Name = "AzmDataGridViewTextBoxColumn"
        Me.AzmDataGridViewTextBoxColumn.Width = 70
        '
        'ElevangDataGridViewTextBoxColumn
        '
        Me.ElevangDataGridViewTextBoxColumn.DataPropertyName = "elev_ang"
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle31.Format = "N1"
        DataGridViewCellStyle31.NullValue = Nothing
        Me.ElevangDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle31
        Me.ElevangDataGridViewTextBoxColumn.HeaderText = "Elevation  Angle"
        Me.ElevangDataGridViewTextBoxColumn.Name = "ElevangDataGridViewTextBoxColumn"
        Me.ElevangDataGridViewTextBoxColumn.Width = 75
        '
        'HordistDataGridViewTextBoxColumn
        '
        Me.HordistDataGridViewTextBoxColumn.DataPropertyName = "hor_dist"
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle32.Format = "N1"
        DataGridViewCellStyle32.NullValue = Nothing
        Me.HordistDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle32
        Me.HordistDataGridViewTextBoxColumn.HeaderText = "Distance km"
        Me.HordistDataGridViewTextBoxColumn.Name = "HordistDataGridViewTextBoxColumn"
        Me.HordistDataGridViewTextBoxColumn.Width = 75
        '
        'HorElevsBindingSource
        '
        Me.HorElevsBindingSource.AllowNew = True
        Me.HorElevsBindingSource.DataSource = GetType(MiveLia.hor_elev)
        '
        'cmbadm
        '
        Me.cmbadm.FormattingEnabled = True
        Me.cmbadm.Location = New System.Drawing.Point(136, 92)
        Me.cmbadm.MaxLength = 3
        Me.cmbadm.Name = "cmbadm"
        Me.cmbadm.Size = New System.Drawing.Size(84, 23)
        Me.cmbadm.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.DimGray
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(166, 70)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 15)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Adm:"
        '
        'cmbstn_name
        '
        Me.cmbstn_name.FormattingEnabled = True
        Me.cmbstn_name.Location = New System.Drawing.Point(251, 24)
        Me.cmbstn_name.MaxLength = 30
        Me.cmbstn_name.Name = "cmbstn_name"
        Me.cmbstn_name.Size = New System.Drawing.Size(500, 23)
        Me.cmbstn_name.TabIndex = 0
        '
        'savebutton
        '
        Me.savebutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.savebutton.BackColor = System.Drawing.Color.Transparent
        Me.savebutton.BackgroundImage = My.Resources.Resources.button_smallBlue_search
        Me.savebutton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.savebutton.FlatAppearance.BorderSize = 0
        Me.savebutton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.savebutton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.savebutton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.savebutton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.savebutton.ForeColor = System.Drawing.Color.Black
        Me.savebutton.Location = New System.Drawing.Point(798, 174)
        Me.savebutton.Name = "savebutton"
        Me.savebutton.Size = New System.Drawing.Size(99, 32)
        Me.savebutton.TabIndex = 2
        Me.savebutton.Text = "Save"
        Me.savebutton.UseVisualStyleBackColor = False
        '
        'ListButton
        '
        Me.ListButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListButton.BackColor = System.Drawing.Color.Transparent
        Me.ListButton.BackgroundImage = My.Resources.Resources.button_smallBlue_search
        Me.ListButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ListButton.FlatAppearance.BorderSize = 0
        Me.ListButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ListButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ListButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ListButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListButton.ForeColor = System.Drawing.Color.Black
        Me.ListButton.Location = New System.Drawing.Point(798, 284)
        Me.ListButton.Name = "ListButton"
        Me.ListButton.Size = New System.Drawing.Size(99, 32)
        Me.ListButton.TabIndex = 2
        Me.ListButton.Text = "Back to List"
        Me.ListButton.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Common image files (*.jpg;*.gif;*.bmp;*.png)|*.jpg;*.gif;*.bmp;*.png|Jpeg files (" & _
            "*.jpg)|*.jpg|GIF files (*.gif)|*.gif|Bitmap files (*.bmp)|*.bmp|PNG files (*.png)" & _
            "|*.png"
        Me.OpenFileDialog1.Title = "Select the image file to import and press Open: "
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.DataSource = Me.EantsBindingSource
        '
        'ErrorProvider2
        '
        Me.ErrorProvider2.ContainerControl = Me
        Me.ErrorProvider2.DataSource = Me.EstnsBindingSource
        '
        'saveasbutton
        '
        Me.saveasbutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.saveasbutton.BackColor = System.Drawing.Color.Transparent
        Me.saveasbutton.BackgroundImage = My.Resources.Resources.button_smallBlue_search
        Me.saveasbutton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.saveasbutton.FlatAppearance.BorderSize = 0
        Me.saveasbutton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.saveasbutton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.saveasbutton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.saveasbutton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.saveasbutton.ForeColor = System.Drawing.Color.Black
        Me.saveasbutton.Location = New System.Drawing.Point(798, 212)
        Me.saveasbutton.Name = "saveasbutton"
        Me.saveasbutton.Size = New System.Drawing.Size(99, 32)
        Me.saveasbutton.TabIndex = 3
        Me.saveasbutton.Text = "Save As"
        Me.saveasbutton.UseVisualStyleBackColor = False
        '
        'closebutton
        '
        Me.closebutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.closebutton.BackColor = System.Drawing.Color.Transparent
        Me.closebutton.BackgroundImage = My.Resources.Resources.button_smallBlue_search
        Me.closebutton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.closebutton.FlatAppearance.BorderSize = 0
        Me.closebutton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.closebutton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.closebutton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.closebutton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.closebutton.ForeColor = System.Drawing.Color.Black
        Me.closebutton.Location = New System.Drawing.Point(798, 323)
        Me.closebutton.Name = "closebutton"
        Me.closebutton.Size = New System.Drawing.Size(99, 32)
        Me.closebutton.TabIndex = 4
        Me.closebutton.Text = "Close"
        Me.closebutton.UseVisualStyleBackColor = False
        '
        'ListDetails
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = My.Resources.Resources.PanelBG_Tile
        Me.Controls.Add(Me.closebutton)
        Me.Controls.Add(Me.saveasbutton)
        Me.Controls.Add(Me.DetailsPanel)
        Me.Controls.Add(Me.ListButton)
        Me.Controls.Add(Me.savebutton)
        Me.Name = "ListDetails"
        Me.Size = New System.Drawing.Size(900, 510)
        Me.DetailsPanel.ResumeLayout(False)
        Me.DetailsPanel.PerformLayout()
        CType(Me.EstnsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EantElevsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlpattern_lookup.ResumeLayout(False)
        Me.pnlpattern_lookup.PerformLayout()
        Me.flgeo_coord_txt.ResumeLayout(False)
        Me.flgeo_coord_txt.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EantsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HorElevsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
