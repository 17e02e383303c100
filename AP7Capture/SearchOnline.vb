' Lets the user find earth stations in the open database by notice ID or by name, show them in a
' grid, and act on the selected row. Each query builds a fresh AP7InputDataAccess pointed at
' MainForm.dbname and binds its result to EstnsBindingSource, which feeds DataGridView1. The
' details, what-if and new buttons hand off by setting MainForm.whatifstudy, newEstn and ntc_id,
' and ntf_rsn for details, before calling MainForm.ShowListDetailsPart, so those fields must be
' set first. Deletes ask for confirmation before DeleteOne is called.
Imports MiveLia
Public Class SearchOnline

    ''' <summary>
    ''' Builds the list from the search boxes: a non-blank ID box wins over the name box, and a
    ''' blank name box lists every station. The count label is then set from the bound list.
    ''' </summary>
    Public Sub Loadestations()
        Dim Searchstations As AP7InputDataAccess = New AP7InputDataAccess
        ' Every query object is pointed at the database MainForm currently has open.
        Searchstations._dbName = MainForm.dbname
        DataGridView1.Rows.Clear()
        My.Application.DoEvents()
        ' The grid's row moves to the first one, which every list of stations has, before the list
        ' is replaced: on Mono a grid left past the end of the new list throws.
        EstnsBindingSource.Position = 0
        If SearchNtc_id.Text.Trim() <> "" Then
            ' Val reads the number the text starts with, and text without one as 0, which no
            ' station has. The value is also stored on MainForm for later steps.
            MainForm.ntc_id = Val(SearchNtc_id.Text)
            Searchstations.ntc_id = MainForm.ntc_id

            ' SelectOne is given only ntc_id, and the name box is ignored in this branch.
            EstnsBindingSource.DataSource = Searchstations.SelectOne()


        Else
            If Searchstn_name.Text.Trim() <> "" Then
                ' Single quotes are doubled, so a name such as O'Neil becomes 'O''Neil' inside the
                ' SQL literal. No wildcards are added, so the text must match the trimmed name
                ' unless the user types % or _ themselves.
                Searchstations.whereclause = " where trim(com_el.stn_name) like '" & Searchstn_name.Text.Trim().Replace("'", "''") & "'"
            Else
                Searchstations.whereclause = ""
            End If
            EstnsBindingSource.DataSource = Searchstations.SelectAll()
            ' ResetBindings(True) makes bound controls re-read both the rows and the schema of the
            ' new list.
            EstnsBindingSource.ResetBindings(True)
        End If
        Dim num_records As Integer
        num_records = EstnsBindingSource.List.Count
        ' A single row whose ntc_id is 0 is reported as no match, so one result with ID 0 reads "0
        ' earth stations found."
        If num_records = 1 Then
            If EstnsBindingSource.Current.ntc_id = 0 Then
                lblresults.Text = "0 earth stations found."
            Else
                lblresults.Text = "1 earth station found."
            End If
        Else
            lblresults.Text = EstnsBindingSource.List.Count & " earth stations found."
        End If
        DataGridView1.Refresh()

    End Sub

    ''' <summary>
    ''' Deletes the current station, then rebinds and reloads the list so the grid shows the
    ''' database again. The ID from the first selected row goes into ntc_id, while DeleteOne
    ''' receives the binding source's current item.
    ''' </summary>
    Private Sub DeleteanEarthStn()

        Dim deletestn As AP7InputDataAccess = New AP7InputDataAccess
        deletestn._dbName = MainForm.dbname
        Dim ID As Integer = DataGridView1.SelectedRows(0).Cells(0).Value
        Cursor.Current = Cursors.WaitCursor
        deletestn.ntc_id = ID
        Dim deleted As Object = deletestn.DeleteOne(EstnsBindingSource.Current)
        ' Position goes back to 0 before the data source is swapped, as in Loadestations.
        EstnsBindingSource.Position = 0
        EstnsBindingSource.DataSource = deleted
        Loadestations()
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Only empties the label and the grid rows, and EstnsBindingSource keeps its data.
    ''' </summary>
    Public Sub RefreshList()
        lblresults.Text = ""

        DataGridView1.Rows.Clear()


    End Sub

    Private Sub SearchButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If MainForm.dbname = "" Then
            MsgBox("No current Database.  Please open a Database.", MsgBoxStyle.Information)
        Else
            Loadestations()
        End If

    End Sub
    ''' <summary>
    ''' Opens the detail view for the first selected row. Cell 0 is read as ntc_id and cell 15 as
    ''' ntf_rsn, and these MainForm fields must be set before ShowListDetailsPart runs.
    ''' </summary>
    Private Sub btndetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndetails.Click
        If DataGridView1.RowCount > 0 Then
            If DataGridView1.SelectedRows.Count = 0 Then
                MessageBox.Show("Please select an earth station from the list.", "No Earth Station selected", MessageBoxButtons.OK)
            Else


                MainForm.whatifstudy = False
                MainForm.newEstn = False
                MainForm.ntc_id = CLng(DataGridView1.SelectedRows(0).Cells(0).Value)
                MainForm.ntf_rsn = CStr(DataGridView1.SelectedRows(0).Cells(15).Value)
                MainForm.ShowListDetailsPart()

            End If
        Else
            MessageBox.Show("Please select an earth station from the list.")
        End If
    End Sub
    Private Sub SearchOnline_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' Same hand-off as details but with whatifstudy True. It does no RowCount check and leaves
    ''' MainForm.ntf_rsn as it was.
    ''' </summary>
    Private Sub btnwhatif_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnwhatif.Click

        If DataGridView1.SelectedRows.Count = 0 Then
            MessageBox.Show("Please select an earth station from the list.", "No Earth Station selected", MessageBoxButtons.OK)
        Else
            MainForm.newEstn = False
            MainForm.whatifstudy = True
            MainForm.ntc_id = CLng(DataGridView1.SelectedRows(0).Cells(0).Value)
            MainForm.ShowListDetailsPart()
        End If
    End Sub

    Private Sub SearchNtc_id_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clearing the other box keeps one criterion at a time, which matches Loadestations
        ' checking the ID box first.
        Searchstn_name.Text = ""
    End Sub

    Private Sub Searchstn_name_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        SearchNtc_id.Text = ""
    End Sub

    ''' <summary>
    ''' ntc_id is reset to 0 so no earlier station's ID carries into the new entry.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        MainForm.whatifstudy = False
        MainForm.newEstn = True
        MainForm.ntc_id = 0
        MainForm.ShowListDetailsPart()

    End Sub


    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    ''' <summary>
    ''' Runs when the user deletes a grid row with the keyboard. Answering No sets e.Cancel so the
    ''' row stays, while Yes passes the bound item to DeleteOne and lets the grid drop the row.
    ''' Unlike btnDelete, this path does not reload the list.
    ''' </summary>
    Private Sub DataGridView1_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles DataGridView1.UserDeletingRow
        Dim deletestn As AP7InputDataAccess = New AP7InputDataAccess
        Dim ID As Integer = e.Row.Cells(0).Value
        Dim strstn As String = e.Row.Cells(1).Value
        deletestn._dbName = MainForm.dbname
        Dim Result As DialogResult = MessageBox.Show("Are you sure you want to delete Notice id " & ID & " Earth Station  " & Trim(strstn) & "?", "Delete Dialog", MessageBoxButtons.YesNo)
        If (Result = DialogResult.No) Then
            e.Cancel = True
        Else
            Cursor.Current = Cursors.WaitCursor
            deletestn.DeleteOne(e.Row.DataBoundItem)
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If DataGridView1.SelectedRows.Count > 0 Then
            Dim ID As Integer = DataGridView1.SelectedRows(0).Cells(0).Value
            Dim strstn As String = DataGridView1.SelectedRows(0).Cells(1).Value
            Dim Result As DialogResult = MessageBox.Show("Are you sure you want to delete Notice id " & ID & " Earth Station  " & Trim(strstn) & "?", "Delete Dialog", MessageBoxButtons.YesNo)
            ' The No branch is empty, so only Yes leads on to DeleteanEarthStn.
            If (Result = DialogResult.No) Then
            Else

                DeleteanEarthStn()
            End If
        Else
            MessageBox.Show("Please select an earth station from the list.", "No Earth Station selected", MessageBoxButtons.OK)
        End If
    End Sub

    ''' <summary>
    ''' The caption is set first so it is in place when OpenDatabase runs. The list is not loaded
    ''' until the Display button is pressed.
    ''' </summary>
    Private Sub btnopen_mdb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnopen_mdb.Click
        MainForm.openFileCaption = "Open SNS Database"
        MainForm.OpenDatabase()
        lblselect.Visible = True
        lblselect.Text = "Press the Display button to load list of Earth Stations"
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub SearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchButton.Click
        If MainForm.dbname = "" Then

            MsgBox("No current Database.  Please open a Database.", MsgBoxStyle.Information)
        Else
            Loadestations()
            lblselect.Text = "Select an Earth Station"
        End If
    End Sub


    ''' <summary>
    ''' Creating a database leads straight into adding a new earth station.
    ''' </summary>
    Private Sub btnNew_mdb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew_mdb.Click
        MainForm.openFileCaption = "Create new SNS Database"
        MainForm.OpenDatabase()
        ' Going on only when a database file now exists means a cancelled dialog with no database
        ' open leaves the panel as it was.
        If (MainForm.dbname <> "" And FileIO.FileSystem.FileExists(MainForm.dbname) = True) Then
            MainForm.whatifstudy = False
            MainForm.newEstn = True
            MainForm.ntc_id = 0
            MainForm.ShowListDetailsPart()
        End If


    End Sub
End Class
