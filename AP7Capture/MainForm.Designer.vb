<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon


    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewEarthStationDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.lblntc_id = New System.Windows.Forms.Label
        Me.lblclone = New System.Windows.Forms.Label
        Me.lbldbname = New System.Windows.Forms.Label
        Me.lbl_stnparms = New System.Windows.Forms.Label
        Me.TargetPanel = New System.Windows.Forms.Panel
        Me.lblntf_rsn = New System.Windows.Forms.Label
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipText = Nothing
        Me.NotifyIcon1.BalloonTipTitle = Nothing
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Work with My AP7 Input"
        Me.NotifyIcon1.Visible = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.Transparent
        Me.MenuStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolStripMenuItem1, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(130, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.BackColor = System.Drawing.Color.Transparent
        Me.FileToolStripMenuItem.BackgroundImage = My.Resources.Resources.Blue_fullBg_noSideText
        Me.FileToolStripMenuItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenDatabaseToolStripMenuItem, Me.NewEarthStationDatabaseToolStripMenuItem})
        Me.FileToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(38, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        Me.FileToolStripMenuItem.ToolTipText = "Open Database"
        '
        'OpenDatabaseToolStripMenuItem
        '
        Me.OpenDatabaseToolStripMenuItem.Name = "OpenDatabaseToolStripMenuItem"
        Me.OpenDatabaseToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.OpenDatabaseToolStripMenuItem.Text = "Open Existing Database"
        Me.OpenDatabaseToolStripMenuItem.ToolTipText = "Open an existing SNS Database"
        '
        'NewEarthStationDatabaseToolStripMenuItem
        '
        Me.NewEarthStationDatabaseToolStripMenuItem.Name = "NewEarthStationDatabaseToolStripMenuItem"
        Me.NewEarthStationDatabaseToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.NewEarthStationDatabaseToolStripMenuItem.Text = "New AP7 Input"
        Me.NewEarthStationDatabaseToolStripMenuItem.ToolTipText = "Create a New Earth Station in an empty SNS Database"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem})
        Me.ToolStripMenuItem1.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(40, 20)
        Me.ToolStripMenuItem1.Text = "&Edit"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(106, 22)
        Me.CopyToolStripMenuItem.Text = "&Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(106, 22)
        Me.PasteToolStripMenuItem.Text = "&Paste"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'lblntc_id
        '
        Me.lblntc_id.AutoSize = True
        Me.lblntc_id.BackColor = System.Drawing.Color.Transparent
        Me.lblntc_id.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblntc_id.ForeColor = System.Drawing.Color.White
        Me.lblntc_id.Location = New System.Drawing.Point(104, 87)
        Me.lblntc_id.Name = "lblntc_id"
        Me.lblntc_id.Size = New System.Drawing.Size(175, 13)
        Me.lblntc_id.TabIndex = 5
        Me.lblntc_id.Text = "Earth Station Id:   106520543"
        Me.lblntc_id.Visible = False
        '
        'lblclone
        '
        Me.lblclone.AutoSize = True
        Me.lblclone.BackColor = System.Drawing.Color.Transparent
        Me.lblclone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblclone.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblclone.Location = New System.Drawing.Point(129, 72)
        Me.lblclone.Name = "lblclone"
        Me.lblclone.Size = New System.Drawing.Size(450, 13)
        Me.lblclone.TabIndex = 6
        Me.lblclone.Text = "Make desired modifications then press the Save button to complete the clone."
        Me.lblclone.Visible = False
        '
        'lbldbname
        '
        Me.lbldbname.AutoSize = True
        Me.lbldbname.BackColor = System.Drawing.Color.Transparent
        Me.lbldbname.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lbldbname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldbname.ForeColor = System.Drawing.Color.DarkBlue
        Me.lbldbname.Location = New System.Drawing.Point(0, 602)
        Me.lbldbname.Name = "lbldbname"
        Me.lbldbname.Size = New System.Drawing.Size(524, 16)
        Me.lbldbname.TabIndex = 7
        Me.lbldbname.Text = "No database currently open.  Please use the file menu to open a database."
        '
        'lbl_stnparms
        '
        Me.lbl_stnparms.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_stnparms.AutoSize = True
        Me.lbl_stnparms.BackColor = System.Drawing.Color.Transparent
        Me.lbl_stnparms.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_stnparms.ForeColor = System.Drawing.Color.White
        Me.lbl_stnparms.Location = New System.Drawing.Point(354, 85)
        Me.lbl_stnparms.Name = "lbl_stnparms"
        Me.lbl_stnparms.Size = New System.Drawing.Size(176, 15)
        Me.lbl_stnparms.TabIndex = 130
        Me.lbl_stnparms.Text = "Earth Station Parameters: "
        Me.lbl_stnparms.Visible = False
        '
        'TargetPanel
        '
        Me.TargetPanel.BackColor = System.Drawing.Color.DimGray
        Me.TargetPanel.Location = New System.Drawing.Point(0, 103)
        Me.TargetPanel.Name = "TargetPanel"
        Me.TargetPanel.Size = New System.Drawing.Size(920, 494)
        Me.TargetPanel.TabIndex = 2
        '
        'lblntf_rsn
        '
        Me.lblntf_rsn.AutoSize = True
        Me.lblntf_rsn.BackColor = System.Drawing.Color.Transparent
        Me.lblntf_rsn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblntf_rsn.ForeColor = System.Drawing.Color.White
        Me.lblntf_rsn.Location = New System.Drawing.Point(31, 87)
        Me.lblntf_rsn.Name = "lblntf_rsn"
        Me.lblntf_rsn.Size = New System.Drawing.Size(67, 13)
        Me.lblntf_rsn.TabIndex = 131
        Me.lblntf_rsn.Text = "NtfRsn: D "
        Me.lblntf_rsn.Visible = False
        '
        'MainForm
        '
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(914, 618)
        Me.Controls.Add(Me.lbldbname)
        Me.Controls.Add(Me.lblntf_rsn)
        Me.Controls.Add(Me.lbl_stnparms)
        Me.Controls.Add(Me.lblclone)
        Me.Controls.Add(Me.lblntc_id)
        Me.Controls.Add(Me.TargetPanel)
        Me.Controls.Add(Me.MenuStrip1)
        Me.ForeColor = System.Drawing.Color.DimGray
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AP7 Input Capture"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblntc_id As System.Windows.Forms.Label
    Friend WithEvents lblclone As System.Windows.Forms.Label
    Friend WithEvents lbldbname As System.Windows.Forms.Label
    Friend WithEvents lbl_stnparms As System.Windows.Forms.Label
    Friend WithEvents TargetPanel As System.Windows.Forms.Panel
    Friend WithEvents NewEarthStationDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblntf_rsn As System.Windows.Forms.Label
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
