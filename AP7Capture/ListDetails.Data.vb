' Fills the control's lookup combo boxes from a reference Access database on refdb_cn, loads one
' earth station record and its antenna, minimum antenna elevation and horizon elevation rows into
' four binding sources, and writes them back. savebutton_Click checks the input and the target
' file, then either updates rows in place through saveit or inserts a new record through
' MakeWhatIf, depending on MainForm.whatifstudy and MainForm.newEstn. Both save paths give the
' station's ntc_id to each child data-access object, so every row written for the station carries
' the same id. The combo loaders all run their queries on refdb_cn, so OpenAccessCn must have
' opened it first. The duplicate and consistency checks compare a candidate value with every grid
' row except the one being edited, and the copy and paste routines choose a grid from c_p_grid.
Imports System
Imports System.IO

Imports System.Data.OleDb
Imports MiveLia
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO

Partial Public Class ListDetails
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Builds one display string per station whose ctry is not null, in table order. For example,
    ''' ALPHA with long 12, E, 30, 15 and lat 45, N, 10, 5 and ctry F becomes "ALPHA ::long:12E30-15
    ''' lat:45N10-5 ctry:F". Degrees and minutes are joined with no separator, and a dash comes
    ''' before the seconds.
    ''' </summary>
    Private Sub LoadEStnCombo()

        Dim eStncmd As New System.Data.OleDb.OleDbCommand
        Dim eStnData As System.Data.OleDb.OleDbDataReader
        Dim theline As String
        theline = "Select stn_name, long_deg, long_ew, long_min, long_sec, lat_deg, lat_ns, lat_min, lat_sec, ctry from rf_stn_name "

        theline = theline & " where ctry is not null"
        eStncmd.CommandText = theline
        eStncmd.Connection = refdb_cn
        eStnData = eStncmd.ExecuteReader()

        ' Clearing first means that calling the loader again replaces the entries instead of
        ' adding a second copy of each one.
        cmbstn_name.Items.Clear()
        Do While eStnData.Read() = True
            cmbstn_name.Items.Add(eStnData.GetValue(0) & " ::long:" & eStnData.GetValue(1) & eStnData.GetValue(2) & eStnData.GetValue(3) & "-" _
                    & eStnData.GetValue(4) & " lat:" & eStnData.GetValue(5) & eStnData.GetValue(6) & eStnData.GetValue(7) & "-" _
                    & eStnData.GetValue(8) & " ctry:" & eStnData.GetValue(9))

        Loop
        ' ADO.NET allows only one open reader per connection, so each loader closes its reader
        ' before the next command runs on refdb_cn.
        eStnData.Close()

    End Sub
    ''' <summary>
    ''' Adds the raw adm values sorted by adm. The items are the column objects themselves, not
    ''' formatted strings.
    ''' </summary>
    Private Sub LoadAdmCombo()

        Dim admcmd As New System.Data.OleDb.OleDbCommand
        Dim admData As System.Data.OleDb.OleDbDataReader
        Dim theline As String
        theline = "Select adm from rf_adm order by adm "

        admcmd.CommandText = theline
        admcmd.Connection = refdb_cn
        admData = admcmd.ExecuteReader()

        cmbadm.Items.Clear()
        Do While admData.Read() = True
            cmbadm.Items.Add(admData.GetValue(0))

        Loop
        admData.Close()

    End Sub
    ''' <summary>
    ''' Same pattern as LoadAdmCombo, giving a sorted list of ctry values with no extra text.
    ''' </summary>
    Private Sub LoadCtryCombo()

        Dim ctrycmd As New System.Data.OleDb.OleDbCommand
        Dim ctryData As System.Data.OleDb.OleDbDataReader
        Dim theline As String
        theline = "Select ctry from rf_ctry order by ctry "

        ctrycmd.CommandText = theline
        ctrycmd.Connection = refdb_cn
        ctryData = ctrycmd.ExecuteReader()

        cmbctry.Items.Clear()
        Do While ctryData.Read() = True
            cmbctry.Items.Add(ctryData.GetValue(0))

        Loop
        ctryData.Close()

    End Sub
    ''' <summary>
    ''' An empty argument falls back to a fixed default .mdb path, opened through the Jet 4.0 OLE DB
    ''' provider. If opening fails, only a message is shown and refdb_cn stays closed, but the combo
    ''' loaders need it open.
    ''' </summary>
    Private Sub OpenAccessCn(ByVal AccessDB As String)

        If AccessDB = "" Then
            AccessDB = "c:\br_soft\refdata\spacerefdb.mdb"
        End If

        refdb_cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data source=" & AccessDB

        Try
            refdb_cn.Open()
        Catch ex As Exception
            MessageBox.Show("Failed to connect to data source")
        Finally
        End Try


    End Sub


    Private Sub cmbstn_name_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstn_name.Click

    End Sub
    Private Sub cmbstn_name_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstn_name.LostFocus

    End Sub
    Private Sub cmbstn_name_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbstn_name.SelectedValueChanged

    End Sub
    Private Sub cmbstn_name_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbstn_name.VisibleChanged

    End Sub

    Private Sub ListButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListButton.Click
        MainForm.ShowSearchOnlinePart()

    End Sub

    ''' <summary>
    ''' No ORDER BY, so satellites appear in whatever order the table returns them. Each item reads
    ''' "name ::nom long:value".
    ''' </summary>
    Private Sub LoadSatNameCombo()

        Dim ssatNamecmd As New System.Data.OleDb.OleDbCommand
        Dim satNameData As System.Data.OleDb.OleDbDataReader
        Dim theline As String
        theline = "Select sat_name, long_nom from rf_sat_name "
        ssatNamecmd.CommandText = theline
        ssatNamecmd.Connection = refdb_cn
        satNameData = ssatNamecmd.ExecuteReader()
        cmbsat_name.Items.Clear()
        Do While satNameData.Read() = True
            cmbsat_name.Items.Add(satNameData.GetValue(0) & " ::nom long:" & satNameData.GetValue(1))
        Loop
        satNameData.Close()

    End Sub

    ''' <summary>
    ''' Lists the patterns for the opposite direction from emi_rcp. "R" selects "E" patterns and "E"
    ''' selects "R" patterns. Any other value, including an empty string, keeps the default "R" set
    ''' at the start.
    ''' </summary>
    Private Sub LoadPatternCombo(ByVal emi_rcp As String)

        Dim azm_rcp_cmd As New System.Data.OleDb.OleDbCommand
        Dim azm_rcpData As System.Data.OleDb.OleDbDataReader

        Dim The_emi_rcp As String
        Dim theline As String

        The_emi_rcp = "R"

        Select Case emi_rcp
            Case "R"
                The_emi_rcp = "E"
            Case "E"
                The_emi_rcp = "R"
        End Select

        theline = "select pattern_id, pattern, coefa, coefb, coefc, coefd, phi1 from rf_ant_type where f_ant_type = 'E' and f_sub_type is null  and emi_rcp = '" & The_emi_rcp & "'order by pattern_id"

        azm_rcp_cmd.CommandText = theline
        azm_rcp_cmd.Connection = refdb_cn
        azm_rcpData = azm_rcp_cmd.ExecuteReader()

        cmbPatterns.Items.Clear()
        ' This fixed first entry uses id 0 in the same "id :: text" layout as the loaded rows, so
        ' index 0 is always the "None" choice.
        cmbPatterns.Items.Add("0 :: None")

        Do While azm_rcpData.Read() = True
            ' Example: pattern_id 5 with pattern P gives "5 :: P ::coefa 1 ::coefb 2 ::coefc 3
            ' ::coefd 4 ::phi1 6", with the values taken from the row.
            cmbPatterns.Items.Add(azm_rcpData.GetValue(0) & " :: " & azm_rcpData.GetValue(1) & " ::coefa " & azm_rcpData.GetValue(2) & " ::coefb " & azm_rcpData.GetValue(3) & " ::coefc " & azm_rcpData.GetValue(4) & " ::coefd " & azm_rcpData.GetValue(5) & " ::phi1 " & azm_rcpData.GetValue(6))
        Loop
        azm_rcpData.Close()


    End Sub
    Private Sub savebutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles savebutton.Click

        ' Make sure required fields are there
        'set the required fields
        SetRequiredFields()
        ' SetRequiredFields runs before these text boxes are tested, so the test sees whatever it
        ' sets.
        If Me.Txtstn_name.Text = "" Or Me.txtadm.Text = "" Or Me.Txtsat_name.Text = "" Then
            MessageBox.Show("Required field missing!  Station name, Admistration and Satellite name are required.", "Missing Data", MessageBoxButtons.OK)
            Exit Sub
        End If

        ' Only an update of an existing record asks for confirmation. What-if and new-station
        ' saves go straight through.
        If MainForm.whatifstudy = True Or MainForm.newEstn = True Then
        Else
            If MessageBox.Show("Are you sure you want to save these changes to " & MainForm.lbldbname.Text & " ? ", " Save dialog ", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Else
                Exit Sub
            End If

        End If

        ' The existence and read-only checks cover MainForm.dbname only. In a what-if study,
        ' MakeWhatIf may then write to a different file chosen in Dialog1.
        If FileIO.FileSystem.FileExists(MainForm.dbname) = False Then
            MessageBox.Show("The saving process failed. The database could not be found: " & MainForm.dbname)
            Exit Sub
        End If

        Dim file As FileInfo
        file = FileIO.FileSystem.GetFileInfo(MainForm.dbname)
        If file.IsReadOnly = True Then
            MessageBox.Show("The saving process failed. The database is a read only file. " & MainForm.dbname)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' The in-place update runs only when both flags are False. Any other combination inserts a
        ' new record.
        If MainForm.whatifstudy = False And MainForm.newEstn = False Then
            ' Update the record with the current values
            saveit()

        Else

            ' Insert new
            MakeWhatIf()

        End If

        Cursor.Current = Cursors.Default

        ' The online search list is redrawn only when the current database is not the clone
        ' target.
        MainForm.refreshlist = True
        ' Refresh the list of entries from the last online search if necessary.
        If MainForm.dbname <> MainForm.clonemdb Then
            MainForm.ShowSearchOnlinePart()
        End If

    End Sub


    ''' <summary>
    ''' Copies the chosen administration into txtadm, one of the three fields the save button
    ''' requires.
    ''' </summary>
    Private Sub cmbadm_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbadm.SelectedValueChanged

        txtadm.Text = cmbadm.Text

    End Sub

    ''' <summary>
    ''' Writes the station, its antennas, its minimum antenna elevations and its horizon elevations
    ''' back to MainForm.dbname, all keyed by the same ntc_id taken from MainForm.
    ''' </summary>
    Private Sub saveit()

        Dim estndataaccess As New MiveLia.AP7InputDataAccess
        estndataaccess.ntc_id = MainForm.ntc_id
        estndataaccess._dbName = MainForm.dbname
        estndataaccess.UpdateAll(EstnsBindingSource.List)

        Dim eantdataaccess As New e_antDataAccess
        eantdataaccess.ntc_id = estndataaccess.ntc_id
        eantdataaccess._dbName = MainForm.dbname
        ' DeleteEantRows runs after the antenna access object is set up and before its UpdateAll.
        ' Whatever it removes is therefore gone before the grid's antenna rows are written.
        Call DeleteEantRows()
        eantdataaccess.UpdateAll(EantsBindingSource.List)

        Dim EantElevdataaccess As New EantElevDataAccess
        EantElevdataaccess.ntc_id = estndataaccess.ntc_id
        EantElevdataaccess._dbName = MainForm.dbname
        EantElevdataaccess.UpdateAll(EantElevsBindingSource.List)

        Dim HorElevdataaccess As New HorElevDataAccess
        HorElevdataaccess.ntc_id = estndataaccess.ntc_id
        HorElevdataaccess._dbName = MainForm.dbname
        HorElevdataaccess.UpdateAll(HorElevsBindingSource.List)

    End Sub

    ''' <summary>
    ''' Returns the chosen path, or "" when the dialog is cancelled, when the user declines to
    ''' create a missing file, or when MainForm.CreateNewMdb returns False.
    ''' </summary>
    Private Function GetWhatIfDbName() As String

        ' This function displays a file dialog selector and returns the selected file name.
        Dim thefilename As String = ""

        OpenFileDialog1.InitialDirectory = "c:\"
        OpenFileDialog1.Filter = "Microsoft Access files (*.mdb)|*.mdb"
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.RestoreDirectory = True
        ' CheckFileExists is False, so the dialog accepts a name that does not exist yet, and the
        ' Dir test below handles that case.
        OpenFileDialog1.CheckFileExists = False

        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            thefilename = OpenFileDialog1.FileName
        End If

        If thefilename <> "" Then
            ' check to see if the file exists
            If Dir(thefilename) = "" Then
                If MessageBox.Show("This file does not exist." & Chr(13) & "Do you want to create it ?", " Sns database ", MessageBoxButtons.YesNo) = _
                Windows.Forms.DialogResult.Yes Then
                    If Not MainForm.CreateNewMdb(thefilename) Then thefilename = "" 'make a "empty" new database
                Else
                    thefilename = ""
                End If
            End If

        End If

        Return thefilename

    End Function

    Private Sub MakeWhatIf()

        ' Get the ntc_id from the estn database
        ' InsertNew uses the next ntc from rf_sat_name.nextntc
        ' or when cankeepntc_id = true, it simply uses the ntc that was chosen

        'Get the acces data control and load it with the current e_stn
        Dim estndataaccess As New MiveLia.AP7InputDataAccess
        ' Between this reset and the keepNtc_id test, the only other call is Dialog1.ShowDialog.
        ' keepNtc_id can therefore become True only through what happens during that dialog.
        MainForm.cankeepntc_id = False
        estndataaccess.ntc_id = MainForm.ntc_id
        'estn
        Dim eantsdataaccess As e_antDataAccess
        Dim EantElevdataaccess As EantElevDataAccess
        Dim HorElevdataaccess As HorElevDataAccess
        Dim thedbname As String
        thedbname = MainForm.dbname


        ' get the path of the new what if mdb
        'Choose frm Dialog1 if not BeingOnline
        If MainForm.whatifstudy = True Then
            ' clonemdb is cleared so that an empty value after the dialog closes can be read as a
            ' cancel, and nothing is inserted.
            MainForm.clonemdb = ""
            Dialog1.ShowDialog()
            If MainForm.clonemdb = "" Then
                Exit Sub
            Else
                thedbname = MainForm.clonemdb
            End If
        End If

        ' InStr returns 0 when ".mdb" is absent, so a bare name such as "study" becomes
        ' "study.mdb". Any name that already contains ".mdb" anywhere, in any case, is left
        ' unchanged.
        If InStr(1, thedbname, ".mdb", CompareMethod.Text) = 0 Then
            thedbname = thedbname & ".mdb"
        Else
            'do nothing
        End If
        estndataaccess._dbName = thedbname
        If MainForm.cankeepntc_id Then
            estndataaccess.keepNtc_id = True
        Else
            estndataaccess.keepNtc_id = False
        End If
        ' EndEdit commits any pending edit on the current station row before its list is handed to
        ' InsertNew.
        EstnsBindingSource.EndEdit()
        estndataaccess.InsertNew(EstnsBindingSource.List)
        ' The ntc_id is read back after InsertNew and passed to each child insert below, so the
        ' child rows attach to the newly inserted station.
        MainForm.ntc_id = estndataaccess.ntc_id

        eantsdataaccess = New e_antDataAccess()
        eantsdataaccess.ntc_id = estndataaccess.ntc_id
        eantsdataaccess._dbName = thedbname
        eantsdataaccess.InsertAllNew(EantsBindingSource.List)

        EantElevdataaccess = New EantElevDataAccess()
        EantElevdataaccess.ntc_id = estndataaccess.ntc_id
        EantElevdataaccess._dbName = thedbname
        EantElevdataaccess.InsertAll(EantElevsBindingSource.List)

        HorElevdataaccess = New HorElevDataAccess()
        HorElevdataaccess.ntc_id = estndataaccess.ntc_id
        HorElevdataaccess._dbName = thedbname
        HorElevdataaccess.InsertAll(HorElevsBindingSource.List)

        MainForm.refreshlist = True

        ' Now we have inserted a new record we can display it
        MainForm.ntc_id = estndataaccess.ntc_id
        MainForm.lblntc_id.Text = "Earth Station Id:  " & estndataaccess.ntc_id

        MainForm.lblclone.Visible = False
        ' With newEstn cleared, a later save of this record takes the update path, unless
        ' whatifstudy is still True.
        MainForm.newEstn = False

        ' If we are saving to a different file then we are finished
        Dim dbnam As String
        dbnam = MainForm.dbname
        ' The new record is reloaded only when it was written into the open database. For example,
        ' with dbname "a.mdb" and no what-if study, thedbname stays "a.mdb", so the record is
        ' reloaded using the new MainForm.ntc_id.
        If thedbname <> dbnam Then
            Exit Sub
        Else
            Call LoadAP7_Input_frommdb()
        End If

    End Sub

    ''' <summary>
    ''' Returns True if any other minimum-elevation row has the same azimuth. The position in the
    ''' binding source is counted so that the row at theindex, the one being edited, is skipped.
    ''' Rows with a null azm are ignored. CDbl throws on an empty or non-numeric azm. Example: with
    ''' azimuths 0, 10, 20 and azm "10", theindex 1 gives False and theindex 2 gives True.
    ''' </summary>
    Private Function IsitaduplicateAzm(ByVal azm As String, ByVal theindex As Integer) As Boolean
        Dim rowindex As Integer
        Dim antelev As e_ant_elev
        Dim results As Boolean = False
        Dim theazm As Double
        Dim intazm As Double = CDbl(azm)
        For Each antelev In Me.EantElevsBindingSource
            If (rowindex <> theindex) Then
                If antelev.azm.HasValue Then
                    theazm = (antelev.azm)
                    If theazm = intazm Then
                        results = True
                        Exit For
                    End If
                End If

            End If
            rowindex = rowindex + 1
        Next

        Return results
    End Function

    ''' <summary>
    ''' Same test as IsitaduplicateAzm, run over the horizon elevation rows. The comparison is exact
    ''' Double equality, so 10 and 10.0 match.
    ''' </summary>
    Private Function isitaduplicatehorelevAzm(ByVal azm As String, ByVal theindex As Integer) As Boolean
        Dim rowindex As Integer
        Dim horelev As hor_elev
        Dim results As Boolean = False
        Dim theazm As Double
        Dim intazm As Double = CDbl(azm)


        For Each horelev In Me.HorElevsBindingSource
            If (rowindex <> theindex) Then
                If horelev.azm.HasValue Then
                    theazm = (horelev.azm)

                    If theazm = intazm Then
                        results = True
                        Exit For
                    End If
                End If

            End If
            rowindex = rowindex + 1
        Next

        Return results
    End Function

    ''' <summary>
    ''' Among other rows with the same trimmed beam_name and emi_rcp, returns True at the first
    ''' mismatch. A gain or dgso is compared only when that row has a value, and pattern_id is
    ''' always compared. Example: input B1/E with gain "30" and pattern 5, against a row B1/E with
    ''' gain 30, no dgso and pattern 6, returns True.
    ''' </summary>
    Private Function AreBeamCharsdifferent( _
                                        ByVal beam_name As String, ByVal emi_rcp As String, ByVal dgso As String, ByVal gain As String, ByVal pattern_id As Integer, ByVal theindex As Integer) As Boolean
        Dim rowindex As Integer
        Dim eant As e_ant
        Dim results As Boolean = False
        Dim thebeam_gain As Single
        Dim the_gain As Single
        Dim dgso_is_blank_for_current As Boolean
        Dim thedgso As Single
        Dim the_dgso As Single
        Dim gain_is_blank_for_current As Boolean

        ' A blank gain or dgso leaves the local value at 0, so a row whose stored value is 0
        ' counts as matching. A non-numeric string throws during the implicit conversion to
        ' Single.
        If gain <> "" Then
            the_gain = gain
        End If

        If dgso <> "" Then
            the_dgso = dgso
        End If
        ' We could also check for the case where one record's gain is null and the other one is not (but we are checking for blank gain rather than null)


        For Each eant In Me.EantsBindingSource
            If (rowindex <> theindex) Then
                If Trim(eant.beam_name) = Trim(beam_name) _
         And Trim(eant.emi_rcp) = Trim(emi_rcp) Then
                    ' Now check the
                    ' gain,
                    ' and dgso
                    ' and pattern_id

                    If eant.gain.HasValue Then
                        thebeam_gain = eant.gain
                        If the_gain = thebeam_gain Then
                            gain_is_blank_for_current = False
                        Else
                            results = True
                            Exit For
                        End If
                    End If

                    If eant.dgso.HasValue Then

                        thedgso = eant.dgso
                        If the_dgso = thedgso Then
                            dgso_is_blank_for_current = False
                        Else
                            results = True
                            Exit For
                        End If

                    End If
                    If pattern_id <> eant.pattern_id Then
                        results = True
                        Exit For
                    End If

                End If
            End If
            rowindex = rowindex + 1
        Next

        Return results
    End Function

#Region "copy & paste"

    ''' <summary>
    ''' c_p_grid values 1, 2 and 3 select DataGridView1, 2 and 3, and any other value copies
    ''' nothing. Only clipboard access errors are caught, and each one produces a message.
    ''' </summary>
    Public Sub Copy_stuff()


        Select Case c_p_grid
            Case 1
                Try
                    ' Add the selection to the clipboard.
                    Me.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Clipboard.SetDataObject(Me.DataGridView1.GetClipboardContent())

                Catch ex As System.Runtime.InteropServices.ExternalException
                    MessageBox.Show("The Clipboard could not be accessed. Please try again.")
                End Try
                'Copy functionality for grid DataGridView1
            Case 2
                ' Add the selection to the clipboard.
                Try
                    Me.DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Clipboard.SetDataObject(Me.DataGridView2.GetClipboardContent())
                Catch ex As System.Runtime.InteropServices.ExternalException
                    MessageBox.Show("The Clipboard could not be accessed. Please try again.")
                End Try
            Case 3
                ' Add the selection to the clipboard.
                Try
                    Me.DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Clipboard.SetDataObject(Me.DataGridView3.GetClipboardContent())
                Catch ex As System.Runtime.InteropServices.ExternalException
                    MessageBox.Show("The Clipboard could not be accessed. Please try again.")
                End Try
        End Select


    End Sub

    ''' <summary>
    ''' Uses the same c_p_grid numbering as Copy_stuff. Grid 1 holds horizon elevations, grid 2
    ''' antennas and grid 3 minimum antenna elevations.
    ''' </summary>
    Public Sub Paste_stuff()
        Select Case c_p_grid
            Case 1
                PastehorelevFromClipBoard()
            Case 2
                PasteitFromClipBoard()

            Case 3
                PasteantelevFromClipBoard()
        End Select


    End Sub

#End Region


    ''' <summary>
    ''' Rebinds all four binding sources to MainForm.dbname and MainForm.ntc_id, then derives labels
    ''' and option buttons from the bound text boxes. IsLoading stays True while the binding sources
    ''' and controls are being filled.
    ''' </summary>
    Public Sub LoadAP7_Input_frommdb()

        ' Read all the tables from internal grid data (the mdb)
        ' Earth_stn,  Earth_ant, Min_ant_elevs, Hor_elev
        ' put the grids bindingsources on the current thedbname  and the current MainForm.ntc_id

        Dim thedataaccess As New MiveLia.AP7InputDataAccess

        IsLoading = True

        ' Save-as is offered only when an existing record is being viewed.
        If MainForm.whatifstudy = True Or MainForm.newEstn = True Then
            saveasbutton.Visible = False
        Else
            saveasbutton.Visible = True
        End If
        cmbstn_name.Text = ""
        cmbadm.Text = ""
        cmbsat_name.Text = ""

        thedataaccess._dbName = MainForm.dbname
        thedataaccess.ntc_id = MainForm.ntc_id

        'select all columns from the single row in table Earth_stn where the ntc_id is the current one (if it is not 0)

        EstnsBindingSource.DataSource = thedataaccess.SelectOne()

        EstnsBindingSource.ResetBindings(True)

        ' The text is converted to a Date implicitly, which throws if txtd_rcv is empty or cannot
        ' be parsed as a date.
        DateTimePicker1.Value = txtd_rcv.Text

        ' Only "S" and "T" change the option buttons. Any other notice type leaves them as they
        ' were.
        If lblntc_type.Text = "S" Then
            optspecific.Checked = True
            opttypical.Checked = False
        ElseIf lblntc_type.Text = "T" Then
            optspecific.Checked = False
            opttypical.Checked = True
        End If

        If txtntf_rsn.Text = "D" Then
            MainForm.lblntf_rsn.Text = "NtfRsn: D"
        Else
            MainForm.lblntf_rsn.Text = "NtfRsn: N"
        End If

        cmbstn_name.Text = Txtstn_name.Text
        cmbsat_name.Text = Txtsat_name.Text
        cmbadm.Text = txtadm.Text
        cmbctry.Text = txtctry.Text
        txtlong_nom.Text = lbllong_nom.Text

        'Load the GSO/NON-GSO box if it is a GSO station
        If Txtsat_name.Text = "" = False And Me.txtlong_nom.Text = "" = True Then
            lblstn_type.Text = "NON-GSO"
        End If

        If Txtsat_name.Text = "" = False And Me.txtlong_nom.Text = "" = False Then
            lblstn_type.Text = "GSO"

        End If


        'Earth_ant  rename to e_ant
        Dim eantdataaccess As New e_antDataAccess

        eantdataaccess._dbName = MainForm.dbname
        eantdataaccess.ntc_id = MainForm.ntc_id

        ' Each grid goes back to its first row before its list is replaced: on Mono a grid left
        ' past the end of a shorter new list throws.
        EantsBindingSource.Position = 0
        EantsBindingSource.DataSource = eantdataaccess.SelectAll()
        EantsBindingSource.RaiseListChangedEvents = True
        EantsBindingSource.ResetBindings(True)

        Dim HorElevdataaccess As New HorElevDataAccess
        HorElevdataaccess._dbName = MainForm.dbname
        HorElevdataaccess.ntc_id = MainForm.ntc_id
        HorElevsBindingSource.Position = 0
        HorElevsBindingSource.DataSource = HorElevdataaccess.SelectAll()
        HorElevsBindingSource.RaiseListChangedEvents = True
        HorElevsBindingSource.ResetBindings(True)
        ' The row count label and the row numbers are set only when horizon rows exist. Otherwise
        ' the label is blanked.
        If HorElevsBindingSource.Count > 0 Then
            NumberRows(DataGridView1)
            lblhor_elevrows.Text = HorElevsBindingSource.Count & " Horizon Elevation rows"

        Else
            lblhor_elevrows.Text = ""
        End If

        Dim EantElevdataaccess As New EantElevDataAccess
        EantElevdataaccess._dbName = MainForm.dbname
        EantElevdataaccess.ntc_id = MainForm.ntc_id
        EantElevsBindingSource.Position = 0
        EantElevsBindingSource.DataSource = EantElevdataaccess.SelectAll()
        EantElevsBindingSource.RaiseListChangedEvents = True

        EantElevsBindingSource.ResetBindings(True)
        If EantElevsBindingSource.Count > 0 Then

            NumberRows(DataGridView3)
            ' If the first grid row has no value in column 1, the label stays blank even though
            ' the binding source has rows.
            If DataGridView3.Rows(0).Cells(1).Value Is Nothing Then
                lblant_elevrows.Text = ""

            Else
                lblant_elevrows.Text = EantElevsBindingSource.Count & " Min Antenna Elevation rows"


            End If
        Else
            lblant_elevrows.Text = ""

        End If

        Txtstn_name.Visible = True
        Txtsat_name.Visible = True
        txtadm.Visible = True
        txtsat_org.Visible = True
        IsLoading = False

        'disable adding new rows
        EstnsBindingSource.AllowNew = False

        ' The minimum antenna elevation grid is editable only when there is no nominal longitude.
        If Me.txtlong_nom.Text = "" Then
            DataGridView3.Enabled = True
        Else
            DataGridView3.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Writes the 1-based row position into column 0 of each row whose column 1 holds a value.
    ''' Empty rows are skipped but still counted, so values in rows 0 and 2 are numbered 1 and 3.
    ''' </summary>
    Private Sub NumberRows(ByVal agrid As DataGridView)
        'Add Row numbers to the left of the grid ie: the Row Header Collection

        Dim rowNumber As Integer
        For rowNumber = 0 To agrid.RowCount - 1
            If agrid.Rows(rowNumber).Cells(1).Value Is Nothing Then
                Continue For
            Else
                agrid.Rows(rowNumber).Cells(0).Value = rowNumber + 1

            End If
        Next

    End Sub
End Class
