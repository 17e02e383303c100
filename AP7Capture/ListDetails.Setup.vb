' Sets up the ListDetails control. The constructor reads the reference database name from app
' settings, opens a connection with it, fills four combo boxes and sets grid text to black. A
' file-pick handler stores a chosen .mdb path on MainForm. SetRequiredFields copies combo and
' option choices into text boxes, labels and the current bound record.
Imports System.Data.SqlClient

Partial Public Class ListDetails
    Inherits System.Windows.Forms.UserControl

    Private WithEvents hostingForm As Form

    Dim refdb_cn As New OleDb.OleDbConnection
    Dim DataSet1 As New DataSet
    Private Sub ListDetails_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim refdbName As String = GetrefdbName()
        OpenAccessCn(refdbName)
        LoadEStnCombo()
        LoadSatNameCombo()
        LoadAdmCombo()
        LoadCtryCombo()
        ' Black cell text is set on all three grids after the combos are loaded.
        DataGridView1.DefaultCellStyle.ForeColor = Color.Black
        DataGridView2.DefaultCellStyle.ForeColor = Color.Black
        DataGridView3.DefaultCellStyle.ForeColor = Color.Black

    End Sub


    Private Sub ListDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Dim c_p_grid As Integer = 0
    Private Sub FilterButton_Clicked(sender As Object, e As EventArgs)
        OpenFileDialog1.InitialDirectory = "c:\"
        OpenFileDialog1.Filter = "Microsoft Access files (*.mdb)|*.mdb"
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.RestoreDirectory = True
        ' On cancel, MainForm.dbname keeps its earlier value, but the list button is still shown
        ' and the online search part still opened.
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            MainForm.dbname = OpenFileDialog1.FileName
        End If
        ListButton.Visible = True
        MainForm.ShowSearchOnlinePart()
    End Sub

    Private Sub SetRequiredFields()
        ' A text box is overwritten only when it differs from its combo, so the combo's text
        ' always wins.
        If cmbstn_name.Text <> Txtstn_name.Text Then
            Txtstn_name.Text = cmbstn_name.Text
        End If
        If cmbsat_name.Text <> Txtsat_name.Text Then
            Txtsat_name.Text = cmbsat_name.Text
        End If
        If cmbadm.Text <> txtadm.Text Then
            txtadm.Text = cmbadm.Text
        End If
        If cmbctry.Text <> txtctry.Text Then
            txtctry.Text = cmbctry.Text
        End If
        lbllong_nom.Text = txtlong_nom.Text
        ' An empty text box stores Nothing in the current record rather than an empty string.
        If txtlong_nom.Text = "" Then

            EstnsBindingSource.Current.long_nom = Nothing
        Else
            EstnsBindingSource.Current.long_nom = txtlong_nom.Text
        End If
        ' If neither option is checked, lblntc_type keeps its earlier letter.
        If optspecific.Checked = True Then
            lblntc_type.Text = "S"
        End If
        If opttypical.Checked = True Then
            lblntc_type.Text = "T"
        End If
    End Sub

    Private Function GetrefdbName() As String
        ' read from app.settings
        Dim appsettings As System.Collections.Specialized.NameValueCollection
        appsettings = System.Configuration.ConfigurationManager.AppSettings
        ' A missing refdbName key makes Get return Nothing, so ToString throws and construction
        ' fails.
        Return appsettings.Get("refdbName").ToString()
    End Function
End Class
