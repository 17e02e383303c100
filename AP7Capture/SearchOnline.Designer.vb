<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchOnline
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.NtcidDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.StnnameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AdmDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NtwkorgDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CtryDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LongdegDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LongewDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LongminDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LongsecDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LatdegDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LatnsDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LatminDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LatsecDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SatnameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LongnomDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ntf_rsn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.d_rcv = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EstnsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblselect = New System.Windows.Forms.Label
        Me.lblresults = New System.Windows.Forms.Label
        Me.btndetails = New System.Windows.Forms.Button
        Me.btnwhatif = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnopen_mdb = New System.Windows.Forms.Button
        Me.btnNew_mdb = New System.Windows.Forms.Button
        Me.pnlsearch = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.SearchNtc_id = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SearchButton = New System.Windows.Forms.Button
        Me.Searchstn_name = New System.Windows.Forms.TextBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EstnsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlsearch.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Sunken
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.LightSkyBlue
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.NullValue = """empty"""
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NtcidDataGridViewTextBoxColumn, Me.StnnameDataGridViewTextBoxColumn, Me.AdmDataGridViewTextBoxColumn, Me.NtwkorgDataGridViewTextBoxColumn, Me.CtryDataGridViewTextBoxColumn, Me.LongdegDataGridViewTextBoxColumn, Me.LongewDataGridViewTextBoxColumn, Me.LongminDataGridViewTextBoxColumn, Me.LongsecDataGridViewTextBoxColumn, Me.LatdegDataGridViewTextBoxColumn, Me.LatnsDataGridViewTextBoxColumn, Me.LatminDataGridViewTextBoxColumn, Me.LatsecDataGridViewTextBoxColumn, Me.SatnameDataGridViewTextBoxColumn, Me.LongnomDataGridViewTextBoxColumn, Me.ntf_rsn, Me.d_rcv})
        Me.DataGridView1.DataSource = Me.EstnsBindingSource
        Me.DataGridView1.EnableHeadersVisualStyles = False
        Me.DataGridView1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.DataGridView1.Location = New System.Drawing.Point(16, 158)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView1.RowTemplate.Height = 24
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(694, 243)
        Me.DataGridView1.StandardTab = True
        Me.DataGridView1.TabIndex = 3
        '
        'NtcidDataGridViewTextBoxColumn
        '
        Me.NtcidDataGridViewTextBoxColumn.DataPropertyName = "ntc_id"
        Me.NtcidDataGridViewTextBoxColumn.HeaderText = "ntc_id"
        Me.NtcidDataGridViewTextBoxColumn.Name = "NtcidDataGridViewTextBoxColumn"
        Me.NtcidDataGridViewTextBoxColumn.ReadOnly = True
        Me.NtcidDataGridViewTextBoxColumn.Width = 80
        '
        'StnnameDataGridViewTextBoxColumn
        '
        Me.StnnameDataGridViewTextBoxColumn.DataPropertyName = "stn_name"
        Me.StnnameDataGridViewTextBoxColumn.HeaderText = "stn_name"
        Me.StnnameDataGridViewTextBoxColumn.Name = "StnnameDataGridViewTextBoxColumn"
        Me.StnnameDataGridViewTextBoxColumn.ReadOnly = True
        Me.StnnameDataGridViewTextBoxColumn.Width = 120
        '
        'AdmDataGridViewTextBoxColumn
        '
        Me.AdmDataGridViewTextBoxColumn.DataPropertyName = "adm"
        Me.AdmDataGridViewTextBoxColumn.HeaderText = "adm"
        Me.AdmDataGridViewTextBoxColumn.Name = "AdmDataGridViewTextBoxColumn"
        Me.AdmDataGridViewTextBoxColumn.ReadOnly = True
        Me.AdmDataGridViewTextBoxColumn.Width = 50
        '
        'NtwkorgDataGridViewTextBoxColumn
        '
        Me.NtwkorgDataGridViewTextBoxColumn.DataPropertyName = "ntwk_org"
        Me.NtwkorgDataGridViewTextBoxColumn.HeaderText = "ntwk_org"
        Me.NtwkorgDataGridViewTextBoxColumn.Name = "NtwkorgDataGridViewTextBoxColumn"
        Me.NtwkorgDataGridViewTextBoxColumn.ReadOnly = True
        Me.NtwkorgDataGridViewTextBoxColumn.Width = 70
        '
        'CtryDataGridViewTextBoxColumn
        '
        Me.CtryDataGridViewTextBoxColumn.DataPropertyName = "ctry"
        Me.CtryDataGridViewTextBoxColumn.HeaderText = "ctry"
        Me.CtryDataGridViewTextBoxColumn.Name = "CtryDataGridViewTextBoxColumn"
        Me.CtryDataGridViewTextBoxColumn.ReadOnly = True
        Me.CtryDataGridViewTextBoxColumn.Width = 50
        '
        'LongdegDataGridViewTextBoxColumn
        '
        Me.LongdegDataGridViewTextBoxColumn.DataPropertyName = "long_deg"
        Me.LongdegDataGridViewTextBoxColumn.HeaderText = "long deg"
        Me.LongdegDataGridViewTextBoxColumn.Name = "LongdegDataGridViewTextBoxColumn"
        Me.LongdegDataGridViewTextBoxColumn.ReadOnly = True
        Me.LongdegDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LongdegDataGridViewTextBoxColumn.Width = 70
        '
        'LongewDataGridViewTextBoxColumn
        '
        Me.LongewDataGridViewTextBoxColumn.DataPropertyName = "long_ew"
        Me.LongewDataGridViewTextBoxColumn.HeaderText = "long_ew"
        Me.LongewDataGridViewTextBoxColumn.Name = "LongewDataGridViewTextBoxColumn"
        Me.LongewDataGridViewTextBoxColumn.ReadOnly = True
        Me.LongewDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LongewDataGridViewTextBoxColumn.Width = 60
        '
        'LongminDataGridViewTextBoxColumn
        '
        Me.LongminDataGridViewTextBoxColumn.DataPropertyName = "long_min"
        Me.LongminDataGridViewTextBoxColumn.HeaderText = "long_min"
        Me.LongminDataGridViewTextBoxColumn.Name = "LongminDataGridViewTextBoxColumn"
        Me.LongminDataGridViewTextBoxColumn.ReadOnly = True
        Me.LongminDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LongminDataGridViewTextBoxColumn.Width = 70
        '
        'LongsecDataGridViewTextBoxColumn
        '
        Me.LongsecDataGridViewTextBoxColumn.DataPropertyName = "long_sec"
        Me.LongsecDataGridViewTextBoxColumn.HeaderText = "long_sec"
        Me.LongsecDataGridViewTextBoxColumn.Name = "LongsecDataGridViewTextBoxColumn"
        Me.LongsecDataGridViewTextBoxColumn.ReadOnly = True
        Me.LongsecDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LongsecDataGridViewTextBoxColumn.Width = 70
        '
        'LatdegDataGridViewTextBoxColumn
        '
        Me.LatdegDataGridViewTextBoxColumn.DataPropertyName = "lat_deg"
        Me.LatdegDataGridViewTextBoxColumn.HeaderText = "lat_deg"
        Me.LatdegDataGridViewTextBoxColumn.Name = "LatdegDataGridViewTextBoxColumn"
        Me.LatdegDataGridViewTextBoxColumn.ReadOnly = True
        Me.LatdegDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LatdegDataGridViewTextBoxColumn.Width = 70
        '
        'LatnsDataGridViewTextBoxColumn
        '
        Me.LatnsDataGridViewTextBoxColumn.DataPropertyName = "lat_ns"
        Me.LatnsDataGridViewTextBoxColumn.HeaderText = "lat_ns"
        Me.LatnsDataGridViewTextBoxColumn.Name = "LatnsDataGridViewTextBoxColumn"
        Me.LatnsDataGridViewTextBoxColumn.ReadOnly = True
        Me.LatnsDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LatnsDataGridViewTextBoxColumn.Width = 60
        '
        'LatminDataGridViewTextBoxColumn
        '
        Me.LatminDataGridViewTextBoxColumn.DataPropertyName = "lat_min"
        Me.LatminDataGridViewTextBoxColumn.HeaderText = "lat_min"
        Me.LatminDataGridViewTextBoxColumn.Name = "LatminDataGridViewTextBoxColumn"
        Me.LatminDataGridViewTextBoxColumn.ReadOnly = True
        Me.LatminDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LatminDataGridViewTextBoxColumn.Width = 70
        '
        'LatsecDataGridViewTextBoxColumn
        '
        Me.LatsecDataGridViewTextBoxColumn.DataPropertyName = "lat_sec"
        Me.LatsecDataGridViewTextBoxColumn.HeaderText = "lat_sec"
        Me.LatsecDataGridViewTextBoxColumn.Name = "LatsecDataGridViewTextBoxColumn"
        Me.LatsecDataGridViewTextBoxColumn.ReadOnly = True
        Me.LatsecDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LatsecDataGridViewTextBoxColumn.Width = 70
        '
        'SatnameDataGridViewTextBoxColumn
        '
        Me.SatnameDataGridViewTextBoxColumn.DataPropertyName = "sat_name"
        Me.SatnameDataGridViewTextBoxColumn.HeaderText = "sat_name"
        Me.SatnameDataGridViewTextBoxColumn.Name = "SatnameDataGridViewTextBoxColumn"
        Me.SatnameDataGridViewTextBoxColumn.ReadOnly = True
        Me.SatnameDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'LongnomDataGridViewTextBoxColumn
        '
        Me.LongnomDataGridViewTextBoxColumn.DataPropertyName = "long_nom"
        Me.LongnomDataGridViewTextBoxColumn.HeaderText = "long_nom"
        Me.LongnomDataGridViewTextBoxColumn.Name = "LongnomDataGridViewTextBoxColumn"
        Me.LongnomDataGridViewTextBoxColumn.ReadOnly = True
        Me.LongnomDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LongnomDataGridViewTextBoxColumn.Width = 70
        '
        'ntf_rsn
        '
        Me.ntf_rsn.DataPropertyName = "ntf_rsn"
        Me.ntf_rsn.HeaderText = "ntf_rsn"
        Me.ntf_rsn.Name = "ntf_rsn"
        Me.ntf_rsn.ReadOnly = True
        Me.ntf_rsn.Width = 60
        '
        'd_rcv
        '
        Me.d_rcv.DataPropertyName = "d_rcv"
        Me.d_rcv.HeaderText = "d_rcv"
        Me.d_rcv.Name = "d_rcv"
        Me.d_rcv.ReadOnly = True
        Me.d_rcv.Width = 70
        '
        'EstnsBindingSource
        '
        Me.EstnsBindingSource.DataSource = GetType(MiveLia.e_stn)
        '
        'lblselect
        '
        Me.lblselect.BackColor = System.Drawing.Color.Transparent
        Me.lblselect.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblselect.ForeColor = System.Drawing.Color.GhostWhite
        Me.lblselect.Location = New System.Drawing.Point(13, 131)
        Me.lblselect.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.lblselect.Name = "lblselect"
        Me.lblselect.Size = New System.Drawing.Size(523, 25)
        Me.lblselect.TabIndex = 47
        Me.lblselect.Tag = ""
        Me.lblselect.Text = "Select an Earth Station"
        '
        'lblresults
        '
        Me.lblresults.AutoSize = True
        Me.lblresults.BackColor = System.Drawing.Color.Transparent
        Me.lblresults.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblresults.ForeColor = System.Drawing.Color.GhostWhite
        Me.lblresults.Location = New System.Drawing.Point(13, 411)
        Me.lblresults.Margin = New System.Windows.Forms.Padding(3, 1, 3, 3)
        Me.lblresults.Name = "lblresults"
        Me.lblresults.Size = New System.Drawing.Size(106, 15)
        Me.lblresults.TabIndex = 48
        Me.lblresults.Text = "0 results found."
        '
        'btndetails
        '
        Me.btndetails.BackColor = System.Drawing.Color.Transparent
        Me.btndetails.BackgroundImage = My.Resources.Resources.button_smallBlue_search
        Me.btndetails.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btndetails.FlatAppearance.BorderSize = 0
        Me.btndetails.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btndetails.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btndetails.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btndetails.ForeColor = System.Drawing.Color.Black
        Me.btndetails.Location = New System.Drawing.Point(725, 212)
        Me.btndetails.Name = "btndetails"
        Me.btndetails.Size = New System.Drawing.Size(156, 26)
        Me.btndetails.TabIndex = 4
        Me.btndetails.Text = "Edit Earth Station"
        Me.btndetails.UseVisualStyleBackColor = False
        '
        'btnwhatif
        '
        Me.btnwhatif.BackColor = System.Drawing.Color.Transparent
        Me.btnwhatif.BackgroundImage = My.Resources.Resources.button_smallBlue_search
        Me.btnwhatif.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnwhatif.FlatAppearance.BorderSize = 0
        Me.btnwhatif.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnwhatif.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnwhatif.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnwhatif.ForeColor = System.Drawing.Color.Black
        Me.btnwhatif.Location = New System.Drawing.Point(725, 254)
        Me.btnwhatif.Name = "btnwhatif"
        Me.btnwhatif.Size = New System.Drawing.Size(156, 26)
        Me.btnwhatif.TabIndex = 56
        Me.btnwhatif.Text = "Clone Earth Station"
        Me.btnwhatif.UseVisualStyleBackColor = False
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.Transparent
        Me.btnNew.BackgroundImage = My.Resources.Resources.button_smallBlue_search
        Me.btnNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNew.FlatAppearance.BorderSize = 0
        Me.btnNew.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnNew.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNew.ForeColor = System.Drawing.Color.Black
        Me.btnNew.Location = New System.Drawing.Point(725, 297)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(156, 26)
        Me.btnNew.TabIndex = 57
        Me.btnNew.Text = "New Earth Station"
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.BackgroundImage = My.Resources.Resources.button_smallBlue_search
        Me.btnDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDelete.FlatAppearance.BorderSize = 0
        Me.btnDelete.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnDelete.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDelete.ForeColor = System.Drawing.Color.Black
        Me.btnDelete.Location = New System.Drawing.Point(725, 338)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(156, 26)
        Me.btnDelete.TabIndex = 58
        Me.btnDelete.Text = "Delete Earth Station"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnopen_mdb
        '
        Me.btnopen_mdb.BackColor = System.Drawing.Color.Transparent
        Me.btnopen_mdb.BackgroundImage = My.Resources.Resources.button_smallBlue_search
        Me.btnopen_mdb.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnopen_mdb.FlatAppearance.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.btnopen_mdb.FlatAppearance.BorderSize = 200
        Me.btnopen_mdb.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnopen_mdb.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnopen_mdb.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnopen_mdb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnopen_mdb.ForeColor = System.Drawing.Color.Black
        Me.btnopen_mdb.Location = New System.Drawing.Point(16, 13)
        Me.btnopen_mdb.Name = "btnopen_mdb"
        Me.btnopen_mdb.Size = New System.Drawing.Size(114, 32)
        Me.btnopen_mdb.TabIndex = 59
        Me.btnopen_mdb.Text = "Open Database"
        Me.btnopen_mdb.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnopen_mdb.UseVisualStyleBackColor = False
        '
        'btnNew_mdb
        '
        Me.btnNew_mdb.BackColor = System.Drawing.Color.Transparent
        Me.btnNew_mdb.BackgroundImage = My.Resources.Resources.button_smallBlue_search
        Me.btnNew_mdb.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNew_mdb.FlatAppearance.BorderSize = 0
        Me.btnNew_mdb.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnNew_mdb.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnNew_mdb.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNew_mdb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew_mdb.ForeColor = System.Drawing.Color.Black
        Me.btnNew_mdb.Location = New System.Drawing.Point(13, 57)
        Me.btnNew_mdb.Name = "btnNew_mdb"
        Me.btnNew_mdb.Size = New System.Drawing.Size(117, 32)
        Me.btnNew_mdb.TabIndex = 60
        Me.btnNew_mdb.Text = "New AP7 Input"
        Me.btnNew_mdb.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNew_mdb.UseVisualStyleBackColor = False
        '
        'pnlsearch
        '
        Me.pnlsearch.BackColor = System.Drawing.Color.Transparent
        Me.pnlsearch.Controls.Add(Me.Label5)
        Me.pnlsearch.Controls.Add(Me.SearchNtc_id)
        Me.pnlsearch.Controls.Add(Me.Label4)
        Me.pnlsearch.Controls.Add(Me.Label1)
        Me.pnlsearch.Controls.Add(Me.SearchButton)
        Me.pnlsearch.Controls.Add(Me.Searchstn_name)
        Me.pnlsearch.Controls.Add(Me.PictureBox2)
        Me.pnlsearch.Location = New System.Drawing.Point(248, 13)
        Me.pnlsearch.Name = "pnlsearch"
        Me.pnlsearch.Size = New System.Drawing.Size(462, 112)
        Me.pnlsearch.TabIndex = 61
        Me.pnlsearch.Visible = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(59, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 22)
        Me.Label5.TabIndex = 61
        Me.Label5.Tag = ""
        Me.Label5.Text = "Notice ID:"
        '
        'SearchNtc_id
        '
        Me.SearchNtc_id.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchNtc_id.Location = New System.Drawing.Point(213, 44)
        Me.SearchNtc_id.Name = "SearchNtc_id"
        Me.SearchNtc_id.Size = New System.Drawing.Size(148, 21)
        Me.SearchNtc_id.TabIndex = 60
        Me.SearchNtc_id.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(59, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(102, 22)
        Me.Label4.TabIndex = 59
        Me.Label4.Tag = ""
        Me.Label4.Text = "Station name:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(60, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(228, 36)
        Me.Label1.TabIndex = 58
        Me.Label1.Tag = ""
        Me.Label1.Text = "Please type in a Notice ID or Station name and press Display:"
        '
        'SearchButton
        '
        Me.SearchButton.BackColor = System.Drawing.Color.Transparent
        Me.SearchButton.BackgroundImage = My.Resources.Resources.button_smallBlue_search
        Me.SearchButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SearchButton.FlatAppearance.BorderSize = 0
        Me.SearchButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.SearchButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.SearchButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SearchButton.ForeColor = System.Drawing.Color.Black
        Me.SearchButton.Location = New System.Drawing.Point(367, 62)
        Me.SearchButton.Name = "SearchButton"
        Me.SearchButton.Size = New System.Drawing.Size(70, 32)
        Me.SearchButton.TabIndex = 57
        Me.SearchButton.Text = "Display"
        Me.SearchButton.UseVisualStyleBackColor = False
        '
        'Searchstn_name
        '
        Me.Searchstn_name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Searchstn_name.Location = New System.Drawing.Point(167, 69)
        Me.Searchstn_name.Name = "Searchstn_name"
        Me.Searchstn_name.Size = New System.Drawing.Size(194, 21)
        Me.Searchstn_name.TabIndex = 56
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.icon_magnifyingGlass
        Me.PictureBox2.Location = New System.Drawing.Point(3, 6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(51, 88)
        Me.PictureBox2.TabIndex = 53
        Me.PictureBox2.TabStop = False
        '
        'SearchOnline
        '
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImage = My.Resources.Resources.PanelBG_Tile
        Me.Controls.Add(Me.pnlsearch)
        Me.Controls.Add(Me.btnNew_mdb)
        Me.Controls.Add(Me.btnopen_mdb)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnwhatif)
        Me.Controls.Add(Me.btndetails)
        Me.Controls.Add(Me.lblselect)
        Me.Controls.Add(Me.lblresults)
        Me.Controls.Add(Me.DataGridView1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "SearchOnline"
        Me.Size = New System.Drawing.Size(900, 500)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EstnsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlsearch.ResumeLayout(False)
        Me.pnlsearch.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblselect As System.Windows.Forms.Label
    Friend WithEvents lblresults As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btndetails As System.Windows.Forms.Button
    Friend WithEvents btnwhatif As System.Windows.Forms.Button
    Friend WithEvents EstnsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnopen_mdb As System.Windows.Forms.Button
    Friend WithEvents btnNew_mdb As System.Windows.Forms.Button
    Friend WithEvents pnlsearch As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents SearchNtc_id As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SearchButton As System.Windows.Forms.Button
    Friend WithEvents Searchstn_name As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents NtcidDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StnnameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AdmDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NtwkorgDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CtryDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LongdegDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LongewDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LongminDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LongsecDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LatdegDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LatnsDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LatminDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LatsecDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SatnameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LongnomDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ntf_rsn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents d_rcv As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
