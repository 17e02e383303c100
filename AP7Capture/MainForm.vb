' Hosts two views in TargetPanel and switches between them: a SearchOnline list and a ListDetails
' editor, each created on first use. The public fields and properties (database name, station id,
' notification reason, clone and new-station flags, dialog caption) are read when a view is shown.
' They must be set before ShowListDetailsPart or OpenDatabase is called. OpenDatabase picks a .mdb
' file, can create it from a configured empty template, checks its version, then reloads and shows
' the search view.
Imports System.Configuration
Imports MiveLia

Public Class MainForm

    ''' <summary>
    ''' Stays Nothing until ListDetailsPart is first read, and is never reset, so the control is
    ''' added to TargetPanel only once.
    ''' </summary>
    Dim m_ListDetailsPart As ListDetails
    Dim m_SearchOnlinePart As SearchOnline
    Public cankeepntc_id As Boolean = False
    Public openclone_mdb As Boolean = False
    Public clonemdb As String
    Public myglobals As New AccessingData
    ''' <summary>
    ''' Read directly by ShowListDetailsPart for the station id label.
    ''' </summary>
    Private m_ntc_id As Long
    Private m_ntf_rsn As String
    Private _dbname As String
    Private _whatifstudy As Boolean
    Private _newEstn As Boolean
    Private _refreshlist As Boolean
    Private _openFileCaption As String
    Public Sub New()

        ' Transferer InitializeComponent() cet appel au constructeur
        InitializeComponent()

        ' Ajouter du code d'initialisation après l'appel enAppelant InitializeComponent()
        Application.EnableVisualStyles()

    End Sub
    ''' <summary>
    ''' Creates the editor on first access, adds it to TargetPanel and docks it to fill; later reads
    ''' return the same instance. ShowSearchOnlinePart reads this, so the editor is already built
    ''' when the form loads.
    ''' </summary>
    Friend ReadOnly Property ListDetailsPart() As ListDetails

        Get
            If m_ListDetailsPart Is Nothing Then
                m_ListDetailsPart = New ListDetails
                TargetPanel.Controls.Add(m_ListDetailsPart)
                m_ListDetailsPart.Dock = DockStyle.Fill
            End If
            Return m_ListDetailsPart
        End Get

    End Property
    Public Property ntc_id() As Long

        Get
            Return m_ntc_id
        End Get
        Set(ByVal value As Long)
            m_ntc_id = value
        End Set

    End Property
    Public Property ntf_rsn() As String

        Get
            Return m_ntf_rsn
        End Get
        Set(ByVal value As String)
            m_ntf_rsn = value
        End Set

    End Property

    Public Property dbname() As String

        Get
            Return _dbname
        End Get
        Set(ByVal Value As String)
            _dbname = Value
        End Set

    End Property
    Public Property whatifstudy() As Boolean

        Get
            Return _whatifstudy
        End Get
        Set(ByVal Value As Boolean)
            _whatifstudy = Value
        End Set

    End Property
    Public Property newEstn() As Boolean

        Get
            Return _newEstn
        End Get
        Set(ByVal Value As Boolean)
            _newEstn = Value
        End Set

    End Property
    Public Property refreshlist() As Boolean

        Get
            Return _refreshlist
        End Get
        Set(ByVal Value As Boolean)
            _refreshlist = Value
        End Set

    End Property
    Public Property openFileCaption() As String

        Get
            Return _openFileCaption
        End Get
        Set(ByVal Value As String)
            _openFileCaption = Value
        End Set

    End Property
    ''' <summary>
    ''' Same lazy pattern as ListDetailsPart: both controls fill TargetPanel, and only their Visible
    ''' flags decide which one is seen.
    ''' </summary>
    Friend ReadOnly Property SearchOnlinePart() As SearchOnline

        Get
            If m_SearchOnlinePart Is Nothing Then
                m_SearchOnlinePart = New SearchOnline
                TargetPanel.Controls.Add(m_SearchOnlinePart)
                m_SearchOnlinePart.Dock = DockStyle.Fill
            End If
            Return m_SearchOnlinePart
        End Get

    End Property
#Region "View Menu Functions"

    ''' <summary>
    ''' At load dbname is still empty, so ShowSearchControls hides the action buttons. The list
    ''' reloads only if refreshlist was set before the form loaded.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Start with the SearchOnline Part
        ShowSearchOnlinePart()
    End Sub

#End Region

#Region "Notify Icon Event Handlers"


    Private Sub NotifyIcon1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.Click
        RestoreWindow()
    End Sub

    Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick
        RestoreWindow()
    End Sub

#End Region

#Region "Menu Bar Button Handlers"

    Private Sub ViewDetailsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowListDetailsPart()
    End Sub

    Private Sub SearchOnlineButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowSearchOnlinePart()
    End Sub

#End Region

#Region "Utility Functions"

    ''' <summary>
    ''' Setting Visible as well as WindowState brings the window back whether it was minimized or
    ''' hidden.
    ''' </summary>
    Private Sub RestoreWindow()
        Me.WindowState = FormWindowState.Normal
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' The label text is chosen in priority order: whatifstudy first, then newEstn, then a plain
    ''' id. For example, whatifstudy True with ntc_id 123 gives "Cloning Earth Station Id:  123"
    ''' even when newEstn is also True.
    ''' </summary>
    Friend Sub ShowListDetailsPart()
        If Not SearchOnlinePart Is Nothing Then SearchOnlinePart.Visible = False
        lblntc_id.Visible = True
        lblntf_rsn.Visible = True
        If Me.whatifstudy Then
            lblntc_id.Text = "Cloning Earth Station Id:  " & Me.m_ntc_id
        ElseIf Me.newEstn Then
            lblntc_id.Text = "New Earth Station:  "
        Else
            lblntc_id.Text = "Earth Station Id:  " & Me.m_ntc_id
        End If
        ' Only an exact "D" gives D; any other value, including Nothing, shows N.
        If Me.ntf_rsn = "D" Then
            lblntf_rsn.Text = "NtfRsn: D"
        Else
            lblntf_rsn.Text = "NtfRsn: N"
        End If
        lbl_stnparms.Visible = True
        If Me.whatifstudy Then
            lblclone.Visible = True
        Else
            lblclone.Visible = False
        End If
        ' Data is loaded before the editor is made visible, so the flags and ntc_id must already
        ' hold the station to edit.
        ListDetailsPart.LoadAP7_Input_frommdb()
        ListDetailsPart.Visible = True

    End Sub
    ''' <summary>
    ''' Hides the editor and clears the station labels so no stale id stays on screen.
    ''' </summary>
    Friend Sub ShowSearchOnlinePart()
        ListDetailsPart.Visible = False
        SearchOnlinePart.Visible = True
        ShowSearchControls()
        lblntc_id.Visible = False
        lblntc_id.Text = ""
        lblntf_rsn.Text = ""
        lblntf_rsn.Visible = False
        lbl_stnparms.Visible = False
        lblclone.Visible = False
        ' refreshlist is a one-shot request: it is cleared after one reload, so later view
        ' switches do not query again.
        If refreshlist Then
            SearchOnlinePart.Loadestations()
            refreshlist = False
        End If

    End Sub
    ''' <summary>
    ''' VB treats Nothing as equal to "", so an unset dbname counts as no open database. In the else
    ''' branch DataGridView1 is not touched and keeps its previous visibility.
    ''' </summary>
    Private Sub ShowSearchControls()
        If dbname <> "" Then
            SearchOnlinePart.pnlsearch.Visible = True
            SearchOnlinePart.DataGridView1.Visible = True
            SearchOnlinePart.btnDelete.Visible = True
            SearchOnlinePart.btndetails.Visible = True
            SearchOnlinePart.btnNew.Visible = True
            SearchOnlinePart.btnwhatif.Visible = True
            SearchOnlinePart.lblselect.Visible = True
            SearchOnlinePart.lblresults.Visible = True

        Else
            SearchOnlinePart.pnlsearch.Visible = True
            SearchOnlinePart.btnDelete.Visible = False
            SearchOnlinePart.btndetails.Visible = False
            SearchOnlinePart.btnNew.Visible = False
            SearchOnlinePart.btnwhatif.Visible = False
            SearchOnlinePart.lblselect.Visible = False
            SearchOnlinePart.lblresults.Visible = False
        End If
    End Sub



#End Region

    ''' <summary>
    ''' Any name that contains ".mdb" anywhere, in any case, is kept unchanged, so "x.mdb.bak" gets
    ''' no extension added. A copy failure is shown to the user and gives False, so that callers
    ''' drop the name they gave.
    ''' </summary>
    Public Function CreateNewMdb(ByVal newdbname As String) As Boolean
        Dim emptydbname As String
        ' determine if a file has an .mdb extension
        If InStr(1, newdbname, ".mdb", CompareMethod.Text) <> 0 Then
            ' then its ok.
        Else
            ' add the file extension
            newdbname = newdbname & ".mdb"
        End If

        ' The EmptyDBV8 setting gives the template file path. This line sits outside the Try, so
        ' its exceptions reach the caller instead of the message box.
        emptydbname = ConfigurationManager.AppSettings.Get("EmptyDBV8").ToString

        Try
            FileCopy(emptydbname, newdbname)
        Catch ex As Exception
            MessageBox.Show("Failed creating new database: " & newdbname & ControlChars.NewLine & ex.Message)
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' This caption differs from "Create new SNS Database", so OpenDatabase runs in open mode.
    ''' </summary>
    Private Sub OpenDatabaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenDatabaseToolStripMenuItem.Click
        openFileCaption = "Open SNS Database"
        OpenDatabase()
    End Sub

    Private Sub FileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileToolStripMenuItem.Click

    End Sub
    Private Sub TargetPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TargetPanel.Paint

    End Sub
    ''' <summary>
    ''' The caption picks the mode: exactly "Create new SNS Database" means create, and any other
    ''' value means open. On return, an empty _dbname means no usable database. CheckFileExists is
    ''' False so the user can type a name that does not exist yet.
    ''' </summary>
    Public Sub OpenDatabase()
        If _openFileCaption <> "" Then
            OpenFileDialog1.Title = _openFileCaption
        End If
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Microsoft Access files (*.mdb)|*.mdb"
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.CheckFileExists = False

        ' On Cancel, nothing is done and _dbname keeps the database already open.
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            _dbname = OpenFileDialog1.FileName
        Else
            Return
        End If

        If _openFileCaption = "Create new SNS Database" Then
            If _dbname <> "" Then
                ' Dir returns "" when no file matches the name.
                If Dir(_dbname) = "" Then

                    'there is not a file of that name so create a new database
                    If Not CreateNewMdb(_dbname) Then _dbname = ""
                Else
                    If MessageBox.Show("This file already exists." & ControlChars.Cr & _
                        "Do you want to replace it ?", " Sns database ", _
                        MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                        ' The existing file is deleted before the copy, so if CreateNewMdb then
                        ' fails, the old file is gone and _dbname is cleared.
                        Kill(_dbname)
                        If Not CreateNewMdb(_dbname) Then _dbname = ""
                    Else
                        _dbname = ""
                    End If
                End If
            End If

        Else
            If _dbname <> "" Then

                ' In open mode a missing file may still be created from the template, but only
                ' after the user confirms.
                If Dir(_dbname) = "" Then
                    'there is not a file of that name 
                    If MessageBox.Show("This file does not exist." & ControlChars.Cr & _
                          "Do you want to create it ?", " Sns database ", _
                          MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        If Not CreateNewMdb(_dbname) Then _dbname = ""
                    Else
                        _dbname = ""
                    End If
                End If
            End If
        End If
        ' Shared by both modes: any path that keeps a name goes on to the version check.
        If _dbname <> "" Then

            lbldbname.Text = _dbname

            Dim bOK As Boolean
            Dim mdbofLecture As New AP7InputDataAccess
            mdbofLecture._dbName = _dbname
            ' On the early returns below, _dbname is cleared as when the user declines, so callers
            ' go no further, while lbldbname already shows the new name.
            Try
                bOK = mdbofLecture.ValidateDBVersion()
            Catch ex As Exception
                MessageBox.Show("Failed retrieving version number  " & ex.Message)
                _dbname = ""
                Return
            End Try
            If bOK = False Then
                MsgBox("This is not a Version 8 Database.  Please convert it to version 8 using SRSConvert7to8.", MsgBoxStyle.Information)
                _dbname = ""
                Return
            End If

            ' The list is reloaded here directly, so refreshlist is not needed.
            ' ShowSearchOnlinePart then shows the action buttons because dbname is now set.
            SearchOnlinePart.RefreshList()

            ShowSearchOnlinePart()

        End If

    End Sub

    ''' <summary>
    ''' openFileCaption is not set here, so whichever caption was used last decides create or open
    ''' mode.
    ''' </summary>
    Private Sub NewEarthStationDatabaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewEarthStationDatabaseToolStripMenuItem.Click
        ' Opens an existing Sns Database or creates a new one
        OpenDatabase()
        ' After Cancel, dbname still holds any earlier database, so the new-station editor opens
        ' against that database.
        If dbname <> "" Then
            Me.whatifstudy = False
            newEstn = True
            ' With newEstn True and whatifstudy False, the label reads "New Earth Station:" and
            ' this zero id is not shown.
            ntc_id = 0
            ShowListDetailsPart()
        End If
    End Sub
    ''' <summary>
    ''' Shows no dialog and runs no version check; _dbname must already name a database.
    ''' </summary>
    Public Sub OpenCloneDatabase()
        ' Opens an existing Sns Database for setting up a reporting cap
        If _dbname <> "" Then
            lbldbname.Text = _dbname
            SearchOnlinePart.RefreshList()
            ShowSearchOnlinePart()

        End If
    End Sub

    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        ' Only a file name is passed; myglobals decides where the manual is found.
        myglobals.ShowPdfFile("AP7Capture_usermanual.pdf")
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click

    End Sub

    ''' <summary>
    ''' Copy and paste act on the editor; reading ListDetailsPart creates it if needed, even while
    ''' the search view is shown.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        ListDetailsPart.Copy_stuff()
    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        ListDetailsPart.Paste_stuff()
    End Sub
End Class
