Imports AP7Capture
Imports MiveLia

''' <summary>
''' What the user does from the program's start: the default MainForm instance, shown under
''' Xvfb, with its station list and detail view, driven through their buttons, menus and grids.
''' </summary>
Public Class ProgramTests
    ''' <summary>
    ''' As in the data tests, xUnit makes a new instance for each test, so each test opens its own
    ''' new copy of the empty version-8 database.
    ''' </summary>
    Private ReadOnly file As String = Db.NewDatabase()

    ''' <summary>
    ''' Each test starts the program afresh: the default MainForm instance of an earlier test is
    ''' disposed, so that the next use of MainForm creates it again, as the program's start does.
    ''' </summary>
    Public Sub New()
        ' The reference database must exist before the program fills its pick lists and pattern
        ' lookup from it.
        Db.EnsureRefDb()
        Ui.Run(Sub() Main.Dispose())
        ' Messages are cleared after the dispose, so that the checks below, by index or Single,
        ' see only this test's messages.
        Ui.Messages.Clear()
    End Sub

    Private ReadOnly Property Main As MainForm
        Get
            ' The property is read anew on every use, so after the constructor disposes the form
            ' it returns a new default instance.
            Return AP7Capture.My.MyProject.Forms.MainForm
        End Get
    End Property

    Private ReadOnly Property List As SearchOnline
        Get
            Return Ui.Ask(Function() Main.SearchOnlinePart)
        End Get
    End Property

    Private ReadOnly Property Details As ListDetails
        Get
            Return Ui.Ask(Function() Main.ListDetailsPart)
        End Get
    End Property

    ''' <summary>
    ''' Opens the database with the Open Database button and its file dialog, and lists all its
    ''' stations.
    ''' </summary>
    Private Sub OpenAndList(ByVal database As String)
        ' Main.Show comes first so that the form and its parts exist before any button is clicked.
        Ui.Run(Sub()
                   Main.Show()
                   ' The file dialog's answer is set before the Open Database click that shows the
                   ' dialog.
                   Ui.ReplyFile(Main.OpenFileDialog1, database)
                   List.btnopen_mdb.PerformClick()
                   ' Both search boxes are emptied so that the search lists every station; the
                   ' listing test shows that blank boxes list all.
                   List.SearchNtc_id.Text = ""
                   List.Searchstn_name.Text = ""
                   List.SearchButton.PerformClick()
               End Sub)
    End Sub

    Private Sub Edit(ByVal row As Integer)
        Ui.Run(Sub()
                   ' The details button opens the station of the selected row.
                   List.DataGridView1.Rows(row).Selected = True
                   List.btndetails.PerformClick()
               End Sub)
    End Sub

    Private Function Cells(ByVal grid As DataGridView, ByVal row As Integer, ByVal ParamArray columns() As Integer) As String
        ' FormattedValue gives each cell as the grid displays it, so numbers carry their column's
        ' format, such as 40.00 for a gain of 40. The values are joined with "|".
        Return Ui.Ask(Function() String.Join("|", columns.Select(Function(c) CStr(grid.Rows(row).Cells(c).FormattedValue))))
    End Function

    <Fact>
    Public Sub StartShowsTheStationListWithNoDatabaseOpen()
        Ui.Run(Sub()
                   Main.Show()
                   ' Pending window messages are processed before the parts' visibility is read.
                   Ui.Pump()
                   Assert.True(Main.SearchOnlinePart.Visible)
                   Assert.False(Main.ListDetailsPart.Visible)
                   ' The details button stays hidden until a database is open.
                   Assert.False(Main.SearchOnlinePart.btndetails.Visible)
                   Assert.StartsWith("No database currently open", Main.lbldbname.Text)
                   ' Searching with no database open gives this single message rather than an
                   ' error.
                   Main.SearchOnlinePart.SearchButton.PerformClick()
                   Assert.Equal({"No current Database.  Please open a Database."}, Ui.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub HelpShowsTheUserManual()
        Dim folder As String = Db.NewName()
        IO.Directory.CreateDirectory(folder)
        ' This writes a script named xdg-open that saves its first argument into the file "opened"
        ' in the same folder. Placed ahead of the system's own on PATH, it records what Help asks
        ' the desktop to open.
        IO.File.WriteAllText(IO.Path.Combine(folder, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > """ & folder & "/opened""" & vbLf)
        Process.Start("chmod", "+x " & folder & "/xdg-open").WaitForExit()
        Dim path As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", folder & ":" & path)
        Try
            Ui.Run(Sub() Main.HelpToolStripMenuItem.PerformClick())
            ' The test polls for the record up to 50 times, 100 ms apart, for 5 seconds in all.
            For i As Integer = 1 To 50
                If IO.File.Exists(folder & "/opened") Then Exit For
                Threading.Thread.Sleep(100)
            Next
        Finally
            ' PATH is restored even if the click fails, so that later tests start the real
            ' programs.
            Environment.SetEnvironmentVariable("PATH", path)
        End Try
        Dim manual As String = IO.File.ReadAllText(folder & "/opened").Trim()
        ' Help must pass the full path of the manual that sits beside the program's files, and the
        ' file at that path must begin as a PDF.
        Assert.Equal(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AP7Capture_usermanual.pdf"), manual)
        Assert.StartsWith("%PDF", IO.File.ReadAllText(manual))
    End Sub

    <Fact>
    Public Sub OpeningADatabaseChecksItsVersionAndOffersToCreateAMissingOne()
        Dim version7 As String = Db.NewDatabase()
        Db.Execute(version7, "update srs_ooak set version_no = 7")
        Dim text As String = Db.NewName() & ".mdb"
        IO.File.WriteAllText(text, "This is a text file and not a database, long enough to have a header.")
        Dim missing As String = Db.NewName() & ".mdb"
        Db.AddStation(file, "ALPHA")
        Ui.Run(Sub()
                   Main.Show()
                   ' A new database is made first under a fresh name, and the menu step below then
                   ' replaces it by opening the test's own database.
                   Ui.ReplyFile(Main.OpenFileDialog1, Db.NewName())
                   List.btnNew_mdb.PerformClick()
                   Ui.ReplyFile(Main.OpenFileDialog1, file)
                   Main.OpenDatabaseToolStripMenuItem.PerformClick()
                   ' The label shows the open file's full path, and the details button appears
                   ' once a database is open.
                   Assert.Equal(file, Main.lbldbname.Text)
                   Assert.True(List.btndetails.Visible)
                   List.SearchButton.PerformClick()
                   Assert.Equal("1 earth station found.", List.lblresults.Text)
                   Ui.ReplyFile(Main.OpenFileDialog1, version7)
                   ' Choosing the version-7 file through this menu leaves no database open: dbname
                   ' becomes empty and the details view stays hidden.
                   Main.NewEarthStationDatabaseToolStripMenuItem.PerformClick()
                   Assert.Equal("", Main.dbname)
                   Assert.False(Details.Visible)
                   Ui.ReplyFile(Main.OpenFileDialog1, text)
                   List.btnopen_mdb.PerformClick()
                   Ui.ReplyFile(Main.OpenFileDialog1, missing)
                   ' Answering Yes to the question about the missing file makes a new version-8
                   ' database under that name and opens it, as the last two checks show.
                   Ui.Reply("Yes")
                   List.btnopen_mdb.PerformClick()
               End Sub)
        ' The three messages come in order: from the version-7 file, then the text file, then the
        ' missing file.
        Assert.StartsWith("This is not a Version 8 Database.", Ui.Messages(0))
        Assert.StartsWith("Failed retrieving version number", Ui.Messages(1))
        Assert.StartsWith("This file does not exist.", Ui.Messages(2))
        Assert.Equal("8", Db.Value(missing, "select version_no from srs_ooak"))
        Assert.Equal(missing, Ui.Ask(Function() Main.dbname))
    End Sub

    <Fact>
    Public Sub NewAP7InputCopiesTheEmptyDatabaseThenOpensANewStation()
        ' The extension is upper case, and the file is made under exactly this name, as the
        ' version read below shows.
        Dim name As String = Db.NewName() & ".MDB"
        Ui.Run(Sub()
                   Main.Show()
                   Ui.ReplyFile(Main.OpenFileDialog1, name)
                   List.btnNew_mdb.PerformClick()
                   Assert.True(Details.Visible)
                   ' A new database opens straight into a new station, with no notice id after the
                   ' label.
                   Assert.Equal("New Earth Station:  ", Main.lblntc_id.Text)
               End Sub)
        Assert.Equal("8", Db.Value(name, "select version_no from srs_ooak"))

        Db.AddStation(file, "ALPHA")
        Ui.Run(Sub() Details.ListButton.PerformClick())
        OpenAndList(file)
        Ui.Run(Sub()
                   ' Cancelling the file dialog must give no message, which the Single check below
                   ' relies on.
                   Ui.ReplyFile(Main.OpenFileDialog1, Nothing)
                   List.btnNew_mdb.PerformClick()
                   Details.ListButton.PerformClick()
                   ' The folder does not exist, so making the database fails. The program reports
                   ' this, leaves no database open, and the earlier file keeps its one station.
                   Ui.ReplyFile(Main.OpenFileDialog1, "/nonexistent/" & IO.Path.GetFileName(Db.NewName()))
                   List.btnNew_mdb.PerformClick()
                   Assert.Equal("", Main.dbname)
               End Sub)
        Assert.StartsWith("Failed creating new database", Ui.Messages.Single())
        Assert.Equal("1", Db.Value(file, "select count(*) from e_stn"))
        Ui.Run(Sub()
                   Ui.ReplyFile(Main.OpenFileDialog1, file)
                   Ui.Reply("Yes")
                   ' Choosing an existing file through this menu and answering Yes replaces it
                   ' with the empty database, so its station count drops from 1 to 0.
                   Main.NewEarthStationDatabaseToolStripMenuItem.PerformClick()
               End Sub)
        Assert.StartsWith("This file already exists.", Ui.Messages.Last())
        Assert.Equal("0", Db.Value(file, "select count(*) from e_stn"))
    End Sub

    <Fact>
    Public Sub StationsAreListedAllByNameOrByNoticeId()
        Db.AddStation(file, "ALPHA")
        Db.AddStation(file, "BETA")
        Db.AddStation(file, "GAMMA")
        OpenAndList(file)
        Assert.Equal("3 earth stations found.", Ui.Ask(Function() List.lblresults.Text))
        ' Row 1 is BETA, and its cells hold the values Db.AddStation sets, from notice id 2
        ' through nominal longitude 13.5.
        Assert.Equal("2|BETA|F||F|12|E|30|15|45|N|10|5|SAT1|13.5|D", Cells(List.DataGridView1, 1, Enumerable.Range(0, 16).ToArray()))
        Ui.Run(Sub()
                   ' The current row is left at row 2, past the end of the one-row result, so the
                   ' new search must replace the list from that position without failing.
                   List.DataGridView1.CurrentCell = List.DataGridView1.Rows(2).Cells(0)
                   ' The name is trimmed and matched without regard to case.
                   List.Searchstn_name.Text = " beta "
                   List.SearchButton.PerformClick()
               End Sub)
        Assert.Equal("1 earth station found.", Ui.Ask(Function() List.lblresults.Text))
        Assert.Equal("BETA", Cells(List.DataGridView1, 0, 1))
        Ui.Run(Sub()
                   List.Searchstn_name.Text = ""
                   List.SearchNtc_id.Text = "3"
                   List.SearchButton.PerformClick()
               End Sub)
        Assert.Equal("GAMMA", Cells(List.DataGridView1, 0, 1))
        Ui.Run(Sub()
                   List.SearchNtc_id.Text = "9"
                   List.SearchButton.PerformClick()
               End Sub)
        Assert.Equal("0 earth stations found.", Ui.Ask(Function() List.lblresults.Text))
        Ui.Run(Sub()
                   ' A non-numeric id finds nothing and raises no message.
                   List.SearchNtc_id.Text = "abc"
                   List.SearchButton.PerformClick()
               End Sub)
        Assert.Equal("0 earth stations found.", Ui.Ask(Function() List.lblresults.Text))
        Ui.Run(Sub()
                   ' An id made only of spaces counts as empty, so every station is listed again.
                   List.SearchNtc_id.Text = "  "
                   List.SearchButton.PerformClick()
               End Sub)
        Assert.Equal("3 earth stations found.", Ui.Ask(Function() List.lblresults.Text))
    End Sub

    <Fact>
    Public Sub EditedStationIsSavedAfterAQuestion()
        Db.AddStation(file, "ALPHA")
        OpenAndList(file)
        Edit(0)
        Assert.Equal("ALPHA", Ui.Ask(Function() Details.Txtstn_name.Text))
        ' The beam grid shows name, direction and gain, with the gain to two decimals.
        Assert.Equal("B1|E|40.00", Cells(Details.DataGridView2, 0, 0, 1, 2))
        Ui.TypeInto(Details.cmbstn_name, "ALPHA2")
        Ui.TypeInto(Details.txtlong_nom, "20")
        Ui.TypeInto(Details.DataGridView2, 0, 2, "45")
        Ui.TypeInto(Details.DataGridView1, 0, 1, "90")
        Ui.TypeInto(Details.DataGridView1, 0, 2, "3")
        ' Typed values reach the bound objects before any save.
        Assert.Equal(45.0F, Ui.Ask(Function() CType(Details.EantsBindingSource(0), e_ant).gain))
        Assert.Equal(90.0F, Ui.Ask(Function() CType(Details.HorElevsBindingSource(0), hor_elev).azm))
        Ui.Run(Sub()
                   ' Answering No to the save question writes nothing to the database.
                   Ui.Reply("No")
                   Details.savebutton.PerformClick()
               End Sub)
        Assert.Equal("ALPHA", Db.Value(file, "select stn_name from e_stn"))
        Ui.Run(Sub()
                   Ui.Reply("Yes")
                   Details.savebutton.PerformClick()
               End Sub)
        ' The save question names the open file.
        Assert.StartsWith("Are you sure you want to save these changes to " & file, Ui.Messages.Last())
        Assert.Equal("ALPHA2 20.0", Db.Value(file, "select stn_name || ' ' || long_nom from e_stn"))
        Assert.Equal("45.0", Db.Value(file, "select gain || '' from e_ant"))
        Assert.Equal("90.0 3.0", Db.Value(file, "select azm || ' ' || elev_ang from hor_elev"))
        ' After a save the view goes back to the station list.
        Assert.True(Ui.Ask(Function() List.Visible))
    End Sub

    <Fact>
    Public Sub NewStationIsInsertedWithTheNextNoticeId()
        Db.AddStation(file, "ALPHA")
        OpenAndList(file)
        Ui.Run(Sub()
                   List.btnNew.PerformClick()
                   Details.savebutton.PerformClick()
               End Sub)
        ' Saving a new station with nothing filled in is refused with a single message.
        Assert.StartsWith("Required field missing!", Ui.Messages.Single())
        Ui.TypeInto(Details.cmbstn_name, "GAMMA")
        Ui.TypeInto(Details.cmbadm, "F")
        Ui.TypeInto(Details.cmbsat_name, "SATX")
        Ui.TypeInto(Details.DataGridView2, 0, 0, "RX1")
        ' The direction is typed in lower case and is shown as R, as the check below confirms.
        Ui.TypeInto(Details.DataGridView2, 0, 1, "r")
        Ui.TypeInto(Details.DataGridView2, 0, 5, "11000")
        Ui.TypeInto(Details.DataGridView2, 0, 6, "11500")
        Ui.TypeInto(Details.DataGridView1, 0, 1, "90")
        ' Adding through the binding source gives a row in the Added state, which the save inserts
        ' along with the first row.
        Dim added As hor_elev = Ui.Ask(Function() CType(Details.HorElevsBindingSource.AddNew(), hor_elev))
        Assert.Equal(hor_elev.EntityStateEnum.Added, added.EntityState)
        Ui.TypeInto(Details.DataGridView1, 1, 1, "180")
        Assert.Equal("R", Cells(Details.DataGridView2, 0, 1))
        Ui.Run(Sub() Details.savebutton.PerformClick())

        ' The new station takes notice id 2, the one after ALPHA, both in com_el and in its beam's
        ' group.
        Assert.Equal("GAMMA F", Db.Value(file, "select stn_name || ' ' || adm from com_el where ntc_id = 2"))
        Assert.Equal("RX1 R", Db.Value(file, "select beam_name || ' ' || emi_rcp from grp where ntc_id = 2"))
        Assert.Equal("90.0,180.0", Db.Value(file, "select group_concat(azm) from hor_elev where ntc_id = 2"))
        ' The list is searched again after the save and now holds both stations.
        Assert.Equal("2 earth stations found.", Ui.Ask(Function() List.lblresults.Text))
    End Sub

    <Fact>
    Public Sub CloneGoesIntoThisDatabaseOrIntoANewOne()
        Db.AddStation(file, "ALPHA")
        OpenAndList(file)
        Dim keepShown As Boolean = True
        Ui.Run(Sub()
                   List.DataGridView1.Rows(0).Selected = True
                   ' Clone copies the selected station, and the label shows the id of the source
                   ' notice.
                   List.btnwhatif.PerformClick()
                   Assert.Equal("Cloning Earth Station Id:  1", Main.lblntc_id.Text)
                   Ui.ReplyForm(Of Dialog1)(
                       Sub(target)
                           ' Choosing a new database and then the current one leaves the current
                           ' one chosen. The keep-id box is hidden for that choice, so keepShown
                           ' records False.
                           target.rbtnselectnew.Checked = True
                           target.rbtncurrent.Checked = True
                           keepShown = target.chkkeepntc_id.Visible
                           target.OK_Button.PerformClick()
                       End Sub)
                   Details.savebutton.PerformClick()
               End Sub)
        Assert.False(keepShown)
        Assert.Equal("ALPHA,ALPHA", Db.Value(file, "select group_concat(stn_name) from e_stn"))
        ' The clone took notice id 2 and got one group, copied from ALPHA's single beam.
        Assert.Equal("1", Db.Value(file, "select count(*) from grp where ntc_id = 2"))

        Dim other As String = Db.NewName()
        Ui.Run(Sub() Details.ListButton.PerformClick())
        OpenAndList(file)
        Edit(0)
        Ui.Run(Sub()
                   Ui.Reply("Yes")
                   Ui.ReplyForm(Of Dialog1)(
                       Sub(target)
                           ' The new database is chosen through Browse: the named file does not
                           ' exist, Yes makes it, and the cancelled second Browse keeps that
                           ' choice.
                           target.rbtnselectnew.Checked = True
                           Ui.ReplyFile(target.OpenFileDialog1, other)
                           Ui.Reply("Yes")
                           target.Btnbrowse.PerformClick()
                           Ui.ReplyFile(target.OpenFileDialog1, Nothing)
                           target.Btnbrowse.PerformClick()
                           target.OK_Button.PerformClick()
                       End Sub)
                   Details.saveasbutton.PerformClick()
               End Sub)
        Assert.StartsWith("This file does not exist.", Ui.Messages.Last())
        ' ".mdb" is added to the typed name, and the station is stored there as notice 1 with its
        ' one group.
        Assert.Equal("1 ALPHA", Db.Value(other & ".mdb", "select ntc_id || ' ' || stn_name from e_stn"))
        Assert.Equal("1", Db.Value(other & ".mdb", "select count(*) from grp"))

        Dim upper As String = Db.NewName() & ".MDB"
        ' This is an existing empty database with an upper-case extension. Its name is typed into
        ' the dialog's text box and taken when the box is validated.
        IO.File.Copy(Configuration.ConfigurationManager.AppSettings("EmptyDBV8"), upper)
        Edit(0)
        Ui.Run(Sub()
                   Ui.Reply("Yes")
                   Ui.ReplyForm(Of Dialog1)(
                       Sub(target)
                           target.rbtnselectnew.Checked = True
                           target.txtmdb.Text = upper
                           Ui.Raise(target.txtmdb, "OnValidated", EventArgs.Empty)
                           target.OK_Button.PerformClick()
                       End Sub)
                   Details.saveasbutton.PerformClick()
               End Sub)
        Assert.Equal("1 ALPHA", Db.Value(upper, "select ntc_id || ' ' || stn_name from e_stn"))
    End Sub

    <Fact>
    Public Sub DeleteEarthStationAsksThenClearsTheNotice()
        Db.AddStation(file, "ALPHA")
        Dim id As Integer = Db.AddStation(file, "BETA")
        Db.AddStation(file, "GAMMA")
        OpenAndList(file)
        Ui.Run(Sub()
                   ' Delete acts on the current row, which here is BETA.
                   List.DataGridView1.CurrentCell = List.DataGridView1.Rows(1).Cells(0)
                   Ui.Reply("No")
                   List.btnDelete.PerformClick()
               End Sub)
        ' Answering No keeps all three stations.
        Assert.Equal("3", Db.Value(file, "select count(*) from e_stn"))
        Ui.Run(Sub()
                   Ui.Reply("Yes")
                   List.btnDelete.PerformClick()
               End Sub)
        Assert.Equal("Are you sure you want to delete Notice id 2 Earth Station  BETA?", Ui.Messages.Last())
        ' Every row of BETA's notice is gone, including its group-keyed rows.
        Assert.DoesNotMatch("=[1-9]", Db.RowsOf(file, id))
        Assert.Equal("2 earth stations found.", Ui.Ask(Function() List.lblresults.Text))
        Ui.Run(Sub()
                   ' With no row selected, Delete asks for a selection instead.
                   List.DataGridView1.ClearSelection()
                   List.btnDelete.PerformClick()
               End Sub)
        Assert.Equal("Please select an earth station from the list.", Ui.Messages.Last())
        ' The Delete key on the second row while the first is current; Mono's grid raises no
        ' UserDeletingRow, so the test raises it.
        Ui.Run(Sub()
                   Dim grid As DataGridView = List.DataGridView1
                   grid.CurrentCell = grid.Rows(0).Cells(0)
                   Ui.Reply("Yes")
                   ' The station deleted is GAMMA, in the event's row 1, not ALPHA in the current
                   ' row 0.
                   Ui.Raise(grid, "OnUserDeletingRow", New DataGridViewRowCancelEventArgs(grid.Rows(1)))
               End Sub)
        Assert.Equal("Are you sure you want to delete Notice id 3 Earth Station  GAMMA?", Ui.Messages.Last())
        Assert.Equal("ALPHA", Db.Value(file, "select group_concat(stn_name) from e_stn"))
    End Sub

    ''' <summary>
    ''' Mono's grid removes a row on the Delete key without raising UserDeletingRow, so the test
    ''' raises the event that the Delete key raises.
    ''' </summary>
    <Fact>
    Public Sub DeletedAntennaRowTakesItsGroupFromTheDatabaseOnSave()
        Dim id As Integer = Db.AddStation(file, "ALPHA")
        Db.AddBeam(file, id, "B2", "R")
        OpenAndList(file)
        Edit(0)
        Ui.Run(Sub()
                   Dim grid As DataGridView = Details.DataGridView2
                   ' Row 1 is the receiving beam B2, added after ALPHA's B1.
                   grid.CurrentCell = grid.Rows(1).Cells(0)
                   Dim deleting As New DataGridViewRowCancelEventArgs(grid.Rows(1))
                   Ui.Reply("Yes")
                   Ui.Raise(grid, "OnUserDeletingRow", deleting)
                   ' Answering Yes to the warning lets the row go, so the event is not cancelled.
                   Assert.False(deleting.Cancel)
                   Ui.Reply("Yes")
                   Details.savebutton.PerformClick()
               End Sub)
        Assert.StartsWith("You are about to delete a row from the earth antenna table.", Ui.Messages(0))
        ' Saving removes B2 from both grp and e_ant.
        Assert.Equal("B1", Db.Value(file, "select group_concat(beam_name) from grp"))
        Assert.Equal("B1", Db.Value(file, "select group_concat(beam_name) from e_ant"))
    End Sub

    <Fact>
    Public Sub PatternLookupOffersPatternsOfTheOppositeDirection()
        Db.AddStation(file, "ALPHA")
        OpenAndList(file)
        Edit(0)
        Dim grid As DataGridView = Details.DataGridView2
        ' Column 9 of the beam grid is the pattern column, and the test clicks the centre of its
        ' first cell on screen.
        Dim cell As Rectangle = Ui.Ask(Function() grid.GetCellDisplayRectangle(9, 0, False))
        Ui.ClickOn(grid, cell.X + cell.Width \ 2, cell.Y + cell.Height \ 2)
        Ui.Run(Sub()
                   Assert.True(Details.cmbPatterns.Visible)
                   ' B1 is an emitting beam, so after the None entry only reference pattern 11,
                   ' whose direction is R, is offered; patterns 12 and 13, with direction E, are
                   ' not.
                   Assert.Equal({"0 :: None", "11 :: REC-465 ::coefa 32 ::coefb 25 ::coefc  ::coefd  ::phi1 "}, Details.cmbPatterns.Items.Cast(Of String)())
                   Details.cmbPatterns.SelectedIndex = 1
                   Dim beam As e_ant = CType(Details.EantsBindingSource(0), e_ant)
                   ' Choosing the entry copies the pattern's id, name and coefficients 32 and 25
                   ' into the beam, and the list is hidden again.
                   Assert.Equal({"11", "REC-465", "32", "25"}, {CStr(beam.pattern_id), beam.pattern, CStr(beam.coefa), CStr(beam.coefb)})
                   Assert.False(Details.cmbPatterns.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub FieldRulesAreShownAndKept()
        Db.AddStation(file, "ALPHA")
        OpenAndList(file)
        Edit(0)
        Ui.TypeInto(Details.txtlong_nom, "-12.5")
        ' A nominal longitude within range makes the station GSO and disables the third grid.
        Assert.Equal({"GSO", "False"}, Ui.Ask(Function() {Details.lblstn_type.Text, CStr(Details.DataGridView3.Enabled)}))
        Ui.TypeInto(Details.txtlong_nom, "200")
        Assert.StartsWith("Invalid longitude nominal.", Ui.Messages.Single())
        ' 200 is refused with a message and the box is emptied. With no nominal longitude the
        ' station becomes NON-GSO and the third grid is enabled.
        Assert.Equal({"", "NON-GSO", "True"}, Ui.Ask(Function() {Details.txtlong_nom.Text, Details.lblstn_type.Text, CStr(Details.DataGridView3.Enabled)}))
        Ui.Messages.Clear()
        Ui.TypeInto(Details.DataGridView1, 0, 1, "90")
        ' New rows are off, as after a non-numeric azimuth, and a duplicate keeps them off.
        Ui.Run(Sub()
                   Details.HorElevsBindingSource.AddNew()
                   Details.HorElevsBindingSource.EndEdit()
                   Details.DataGridView1.CurrentCell = Details.DataGridView1.Rows(1).Cells(1)
                   Details.HorElevsBindingSource.AllowNew = False
               End Sub)
        Dim azimuth As Rectangle = Ui.Ask(Function() Details.DataGridView1.GetCellDisplayRectangle(1, 1, False))
        ' The click starts an edit of row 1's azimuth, and the typed 90 repeats row 0's azimuth.
        Ui.ClickOn(Details.DataGridView1, azimuth.X + azimuth.Width \ 2, azimuth.Y + azimuth.Height \ 2)
        Ui.TypeAndTab("90")
        Assert.Equal("Duplicate Azm, please correct before continuing.", Ui.Messages.Single())
        ' The duplicate keeps new rows turned off.
        Assert.False(Ui.Ask(Function() Details.HorElevsBindingSource.AllowNew))
        Ui.Xdo("key Escape")
        Ui.Messages.Clear()
        Ui.TypeInto(Details.DataGridView3, 0, 1, "45")
        Ui.Run(Sub() Details.EantElevsBindingSource.AddNew())
        Ui.TypeInto(Details.DataGridView3, 1, 1, "45")
        ' The minimum elevation grid refuses a repeated azimuth in the same way.
        Assert.Equal("Duplicate Azm, please correct before continuing.", Ui.Messages.Single())
        Ui.Xdo("key Escape")
        Ui.Messages.Clear()
        Ui.Run(Sub()
                   Details.opttypical.Checked = True
                   Dim station As e_stn = CType(Details.EstnsBindingSource.Current, e_stn)
                   Assert.Equal("T", Details.lblntc_type.Text)
                   ' Typical sets notice type T and clears the coordinates, so longitude degrees
                   ' and latitude seconds have no value and the hemisphere box is empty. Specific
                   ' sets S again.
                   Assert.False(station.long_deg.HasValue Or station.lat_sec.HasValue)
                   Assert.Equal("", Details.txtlong_ew.Text)
                   Details.optspecific.Checked = True
                   Assert.Equal("S", Details.lblntc_type.Text)
               End Sub)
        ' A class list containing SN and a gain of 99 are both refused, and Escape leaves each
        ' refused edit.
        Ui.TypeInto(Details.DataGridView2, 0, 4, "EP,SN")
        Ui.Xdo("key Escape")
        Ui.TypeInto(Details.DataGridView2, 0, 2, "99")
        Ui.Xdo("key Escape")
        ' Distinct compares the messages with their repeats removed.
        Assert.Equal({"Invalid input - Class of Station not valid for an earth station.  Use a comma to delimit more than one class of stationn.",
                      "Invalid input - must be a numeric value between -6 (inclusive) and 70 (inclusive)"}, Ui.Messages.Distinct())
        ' The beam keeps class EP and gain 40.
        Assert.Equal("EP 40", Ui.Ask(Function() CType(Details.EantsBindingSource(0), e_ant).stn_cls & " " & CType(Details.EantsBindingSource(0), e_ant).gain))
    End Sub

    ''' <summary>
    ''' Mono's grid raises no RowValidating when the current row is left, so the test raises the
    ''' event that leaving the row raises.
    ''' </summary>
    <Fact>
    Public Sub RowsOfOneBeamWarnOnlyWhenGainOrPatternDiffers()
        ' AddStation's B1 plus this one give two rows for the same emitting beam, with equal gain
        ' and pattern.
        Dim id As Integer = Db.AddStation(file, "ALPHA")
        Db.AddBeam(file, id, "B1", "E")
        OpenAndList(file)
        Edit(0)
        Dim grid As DataGridView = Details.DataGridView2
        Dim leaveRow As Action = Sub() Ui.Run(Sub()
                                                  grid.CurrentCell = grid.Rows(1).Cells(0)
                                                  Ui.Raise(grid, "OnRowValidating", New DataGridViewCellCancelEventArgs(0, 1))
                                              End Sub)
        ' Equal rows give no warning.
        leaveRow()
        Assert.Empty(Ui.Messages)
        ' The second row's gain of 41 differs from the first row's 40, so leaving the row warns
        ' once.
        Ui.TypeInto(grid, 1, 2, "41")
        leaveRow()
        Assert.StartsWith("Another row for Emitting Antenna B1 exists with a different gain or antenna pattern.", Ui.Messages.Single())
    End Sub

    <Fact>
    Public Sub PickListsFillTheStationFromTheReferenceDatabase()
        OpenAndList(file)
        Ui.Run(Sub() List.btnNew.PerformClick())
        ' Both lists hold the administrations and countries inserted into the reference database,
        ' F and USA.
        Assert.Equal({"F", "USA"}, Ui.Ask(Function() Details.cmbadm.Items.Cast(Of Object).Select(Function(i) CStr(i)).ToArray()))
        Assert.Equal({"F", "USA"}, Ui.Ask(Function() Details.cmbctry.Items.Cast(Of Object).Select(Function(i) CStr(i)).ToArray()))
        Ui.Run(Sub()
                   Details.cmbstn_name.Focus()
                   Details.cmbstn_name.SelectedIndex = 0
               End Sub)
        ' Tab leaves the combo box, which fills the station's fields from the chosen entry.
        Ui.Xdo("key Tab")
        Ui.Run(Sub()
                   Details.cmbsat_name.Focus()
                   Details.cmbsat_name.SelectedIndex = 0
               End Sub)
        Ui.Xdo("key Tab")
        ' The fields come from the reference row for TOULOUSE: longitude 1 E 26' 40", latitude 43
        ' N 6' 20", country F. The satellite EUTELSAT 5 gives nominal longitude 5.5, so the
        ' station is GSO.
        Assert.Equal("TOULOUSE|1E26-40|43N6-20|F|EUTELSAT 5|5.5|GSO", Ui.Ask(Function() String.Join("|",
            Details.Txtstn_name.Text, Details.txtlong_deg.Text & Details.txtlong_ew.Text & Details.txtlong_min.Text & "-" & Details.txtlong_sec.Text.Trim(),
            Details.txtlat_deg.Text & Details.txtlat_ns.Text & Details.txtlat_min.Text & "-" & Details.txtlat_sec.Text, Details.txtctry.Text,
            Details.Txtsat_name.Text, Details.txtlong_nom.Text, Details.lblstn_type.Text)))
        ' A typed entry in the pick list's form, with no dash between minutes and seconds.
        Ui.Run(Sub()
                   Details.cmbstn_name.Text = "P ::long:2E20 lat:48N50 ctry:F"
                   ' Validating the box fills the fields from the typed entry, as the check below
                   ' shows.
                   Ui.Raise(Details.cmbstn_name, "OnValidated", EventArgs.Empty)
               End Sub)
        ' In "48N50" the digits after the hemisphere go to seconds (50), next to degrees 48 and
        ' hemisphere N; the name P and country F also come from the text.
        Assert.Equal("P|48N|50|F", Ui.Ask(Function() String.Join("|",
            Details.Txtstn_name.Text, Details.txtlat_deg.Text & Details.txtlat_ns.Text, Details.txtlat_sec.Text, Details.cmbctry.Text)))
    End Sub

    <Fact>
    Public Sub PastedRowsLandInTheirOwnCells()
        Db.AddStation(file, "ALPHA")
        OpenAndList(file)
        Edit(0)
        Ui.Run(Sub()
                   ' This is one beam row in the grid's column order, and an empty field between
                   ' tabs leaves that cell empty.
                   Clipboard.SetText("B7" & vbTab & "E" & vbTab & "42.00" & vbTab & "3.50" & vbTab & "EP" & vbTab & "12,000.00000" & vbTab & "12,500.00000" & vbTab & vbTab & "-35.00" & vbTab & "REC-580" & vbTab & "29" & vbTab & "25" & vbTab & vbTab & vbTab & vbTab & "12")
                   Details.DataGridView2.CurrentCell = Details.DataGridView2.Rows(0).Cells(0)
                   Main.PasteToolStripMenuItem.PerformClick()
               End Sub)
        ' Pasted numbers are shown in each column's format, so 3.50 becomes 3.5 and -35.00 becomes
        ' -35.0; column 7's empty field stays empty.
        Assert.Equal("B7|E|42.00|3.5|EP|12,000.00000|12,500.00000||-35.0", Cells(Details.DataGridView2, 0, 0, 1, 2, 3, 4, 5, 6, 7, 8))
        Ui.Run(Sub()
                   ' A shorter row fills only the cells it has, starting again at row 0.
                   Clipboard.SetText("B8" & vbTab & "R" & vbTab & "41.00" & vbTab & "3.00" & vbTab & "EP" & vbTab & "11000")
                   Main.PasteToolStripMenuItem.PerformClick()
               End Sub)
        Assert.Equal("B8|R|41.00", Cells(Details.DataGridView2, 0, 0, 1, 2))
        Ui.Run(Sub()
                   ' These are two lines for the horizon grid. The first field lands in column 0,
                   ' so azimuth, elevation and distance follow it, and the empty last field leaves
                   ' the distance empty.
                   Clipboard.SetText("1" & vbTab & "10" & vbTab & "2.5" & vbTab & "1.5" & vbNewLine & "2" & vbTab & "20" & vbTab & "3" & vbTab & "" & vbNewLine)
                   Details.DataGridView1.ClearSelection()
                   Details.DataGridView1.Rows(0).Selected = True
                   Main.PasteToolStripMenuItem.PerformClick()
               End Sub)
        Assert.Equal("10.0|2.5|1.5", Cells(Details.DataGridView1, 0, 1, 2, 3))
        Assert.Equal("20.0|3.0|", Cells(Details.DataGridView1, 1, 1, 2, 3))
        Ui.Run(Sub()
                   Details.DataGridView1.Rows(0).Selected = True
                   Details.DataGridView1.Rows(1).Selected = True
                   Main.CopyToolStripMenuItem.PerformClick()
                   ' Copy joins the selected rows with a line feed, and each row begins with its
                   ' column 0 value.
                   Assert.Contains("1.5" & vbLf & "2" & vbTab, Clipboard.GetText())
                   Details.DataGridView1.ClearSelection()
                   Details.DataGridView1.Rows(1).Selected = True
                   ' Pasting the two copied rows at row 1 moves them down one, so rows 1 and 2 now
                   ' hold what rows 0 and 1 held.
                   Main.PasteToolStripMenuItem.PerformClick()
               End Sub)
        Assert.Equal("10.0|2.5|1.5", Cells(Details.DataGridView1, 1, 1, 2, 3))
        Assert.Equal("20.0|3.0|", Cells(Details.DataGridView1, 2, 1, 2, 3))
    End Sub

    <Fact>
    Public Sub BackToListThenAnotherStationAndTheNotifyIconRestoresTheWindow()
        Dim id As Integer = Db.AddStation(file, "ALPHA")
        Db.Execute(file, "insert into hor_elev values (" & id & ", 10, 1, 1), (" & id & ", 20, 2, 2), (" & id & ", 30, 3, 3)")
        Db.AddStation(file, "BETA")
        OpenAndList(file)
        Edit(0)
        Ui.Run(Sub()
                   ' The current cell is on ALPHA's third horizon row, which is past the end of
                   ' BETA's list.
                   Details.DataGridView1.CurrentCell = Details.DataGridView1.Rows(2).Cells(1)
                   Details.ListButton.PerformClick()
                   Assert.True(List.Visible)
                   Assert.False(Details.Visible)
               End Sub)
        Edit(1)
        ' BETA's view shows its own name and a single item in the horizon list, none of ALPHA's
        ' three rows.
        Assert.Equal({"BETA", "1"}, Ui.Ask(Function() {Details.Txtstn_name.Text, CStr(Details.HorElevsBindingSource.Count)}))
        Ui.Run(Sub()
                   Main.WindowState = FormWindowState.Minimized
                   ' Clicking the notification icon of a minimized window brings it back to normal
                   ' and visible.
                   Ui.Raise(Main.NotifyIcon1, "OnClick", EventArgs.Empty)
                   Assert.Equal(FormWindowState.Normal, Main.WindowState)
                   Assert.True(Main.Visible)
               End Sub)
    End Sub

    ''' <summary>
    ''' The program itself, started with Mono: New AP7 Input, a name typed into its file dialog,
    ''' then Close in the new station's view ends the program.
    ''' </summary>
    <Fact>
    Public Sub CloseEndsTheProgram()
        OpenAndList(file)
        Ui.Run(Sub() List.btnNew.PerformClick())
        ' Each button's offset from the form's client origin is read from the test's own form
        ' while that button's view is shown. The offset is then reused on the started program's
        ' window.
        Dim closeButton As Point = Ui.Ask(Function() Main.PointToClient(Details.closebutton.PointToScreen(New Point(20, 10))))
        Ui.Run(Sub() Details.ListButton.PerformClick())
        Dim newButton As Point = Ui.Ask(Function() Main.PointToClient(List.btnNew_mdb.PointToScreen(New Point(20, 10))))
        Ui.Run(Sub()
                   ' The test's own form is hidden so that the search for visible windows with
                   ' this title finds only the started program's window.
                   Main.Hide()
                   Ui.Pump()
               End Sub)
        Dim name As String = Db.NewName()
        Dim program As Process = Process.Start(New ProcessStartInfo("mono", "AP7Capture.exe") With {.UseShellExecute = False, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory})
        Try
            ' xdotool waits until the started program's window is visible, then prints its
            ' position as X and Y.
            Dim search As Process = Process.Start(New ProcessStartInfo("xdotool", "search --sync --onlyvisible --name ""AP7 Input Capture"" getwindowgeometry --shell") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Assert.True(search.WaitForExit(30000))
            Dim geometry As String = search.StandardOutput.ReadToEnd()
            Dim x As Integer = CInt(Text.RegularExpressions.Regex.Match(geometry, "X=(\d+)").Groups(1).Value)
            Dim y As Integer = CInt(Text.RegularExpressions.Regex.Match(geometry, "Y=(\d+)").Groups(1).Value)
            ' The sleeps give the started program time to draw and to act on each input before the
            ' next step.
            Threading.Thread.Sleep(1000)
            ' The click lands at the window position plus the offset of the New AP7 Input button.
            Ui.Xdo("mousemove " & x + newButton.X & " " & y + newButton.Y & " click 1")
            Threading.Thread.Sleep(1500)
            ' The name is typed into the file dialog that the click opened and confirmed with
            ' Return.
            Ui.Xdo("type --delay 20 """ & name & """")
            Ui.Xdo("key Return")
            Threading.Thread.Sleep(2000)
            ' Making the database must leave the program running, in the new station's view.
            Assert.False(program.HasExited)
            Ui.Xdo("mousemove " & x + closeButton.X & " " & y + closeButton.Y & " click 1")
            ' Close must end the program within 10 seconds.
            Assert.True(program.WaitForExit(10000))
            ' The program added ".mdb" to the typed name and made a version-8 database there.
            Assert.Equal("8", Db.Value(name & ".mdb", "select version_no from srs_ooak"))
        Finally
            ' The started program is killed if it is still running, so a failing test leaves no
            ' process behind.
            If Not program.HasExited Then program.Kill()
        End Try
    End Sub
End Class
