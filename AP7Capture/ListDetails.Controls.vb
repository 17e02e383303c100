Partial Class ListDetails
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents DetailsPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' Runs MainForm.ShowSearchOnlinePart. The save paths call the same method only when dbname
    ''' differs from clonemdb.
    ''' </summary>
    Friend WithEvents ListButton As System.Windows.Forms.Button
    Friend WithEvents savebutton As System.Windows.Forms.Button
    ''' <summary>
    ''' CheckFileExists is turned off in GetWhatIfDbName, so a new .mdb name can be typed and then
    ''' created.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' Items read "name ::long:... lat:... ctry:...". The Validated handler parses that text back
    ''' into the coordinate boxes.
    ''' </summary>
    Friend WithEvents cmbstn_name As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Holds at most 20 upper-case characters of the combo's name and must be non-empty to save.
    ''' </summary>
    Friend WithEvents Txtstn_name As System.Windows.Forms.TextBox
    Friend WithEvents Txtsat_name As System.Windows.Forms.TextBox
    Friend WithEvents txtadm As System.Windows.Forms.TextBox
    Friend WithEvents EantsBindingSource As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Its single station row is written before the three child lists, which all take its ntc_id.
    ''' </summary>
    Friend WithEvents EstnsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents HorElevsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents EantElevsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents cmbadm As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtsat_org As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents txtctry As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbctry As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider2 As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' Enabled for a specific station. When typical is chosen it is disabled but stays visible.
    ''' </summary>
    Friend WithEvents flgeo_coord_txt As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtlong_deg As System.Windows.Forms.TextBox
    Friend WithEvents txtlong_ew As System.Windows.Forms.TextBox
    Friend WithEvents txtlong_min As System.Windows.Forms.TextBox
    Friend WithEvents txtlong_sec As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
End Class
