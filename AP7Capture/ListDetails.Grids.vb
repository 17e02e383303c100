' Handles the earth-antenna grids and the lookup controls beside them: DataGridView2 holds beam
' rows bound through EantsBindingSource, DataGridView1 holds horizon-elevation rows through
' HorElevsBindingSource, and DataGridView3 holds rows through EantElevsBindingSource. Ctrl+V in
' DataGridView2 or DataGridView1 runs a clipboard parser that writes straight into grid cells,
' growing the binding source when the paste runs past its last row. Validation handlers toggle
' AllowNew on the binding sources, and all of them return early while IsLoading is set. Deleting a
' beam row queues its key in deletekey_eant and deletekey_grp, and DeleteEantRows later consumes
' that queue against the database. A click in column 9 opens the pattern combo, whose choice lands
' in cell 15, which the row check reads.
Imports System.Data.OleDb
Imports MiveLia

Partial Public Class ListDetails
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Fills the current DataGridView2 row from one tab-separated clipboard line. Fields are read
    ''' left to right: beam name, E/R, gain, dgso, class of station, min and max frequency, noise
    ''' temperature and pwr ds max. Then five fields are skipped, and whatever text remains is the
    ''' pattern id.
    ''' </summary>
    Private Sub PasteitFromClipBoard()
        Dim origValue As String
        Dim str_beam_name As String = ""
        Dim str_emi_rcp As String = ""
        Dim tmp_gain As String = ""
        Dim dbl_freq_max As Double
        Dim tmp_dgso As String = ""
        Dim str_stn_cls As String = ""
        Dim dbl_freq_min As Double
        Dim int_noise_t As Object = Nothing
        Dim tmp_pwr_ds_max As String = Nothing
        origValue = Clipboard.GetText
        Dim intPos As Integer
        Dim int_pattern_id As Integer

        If Not origValue = "" Then
            ' InStr is 1-based while Substring is 0-based, so intPos - 1 is the field's length and
            ' Substring(intPos) drops the field and its tab. For "B1<tab>E<tab>..." intPos is 3,
            ' the name is "B1" and the remaining text starts at "E". With no tab the text is left
            ' as it is, so a line without any tab leaves every field empty and reaches the
            ' pattern-id step whole.
            intPos = InStr(origValue, vbTab)
            If Not intPos = 0 Then
                str_beam_name = Trim(origValue.Substring(0, intPos - 1))
                origValue = origValue.Substring(intPos)
            End If
        End If

        If Not origValue = "" Then
            intPos = InStr(origValue, vbTab)
            If Not intPos = 0 Then
                str_emi_rcp = Trim(origValue.Substring(0, intPos - 1))
                origValue = origValue.Substring(intPos)
            End If
        End If

        If Not origValue = "" Then
            intPos = InStr(origValue, vbTab)
            ' From here on, a missing tab sets the field to empty but leaves origValue untouched,
            ' so the same text is offered to each later field in turn.
            If intPos = 0 Then
                tmp_gain = ""
            Else
                tmp_gain = Trim(origValue.Substring(0, intPos - 1))
                origValue = origValue.Substring(intPos)
            End If
        End If

        If Not origValue = "" Then
            intPos = InStr(origValue, vbTab)
            If intPos = 0 Then
                tmp_dgso = ""
            Else
                tmp_dgso = Trim(origValue.Substring(0, intPos - 1))
                origValue = origValue.Substring(intPos)
            End If
        End If

        If Not origValue = "" Then
            intPos = InStr(origValue, vbTab)
            If intPos = 0 Then
                str_stn_cls = ""
            Else
                str_stn_cls = Trim(origValue.Substring(0, intPos - 1))
                origValue = origValue.Substring(intPos)
            End If
        End If

        If Not origValue = "" Then
            intPos = InStr(origValue, vbTab)
            If intPos = 0 Then
                dbl_freq_min = 0
            Else
                ' The Double is assigned from text by implicit conversion, so an empty field
                ' between two tabs raises an exception here, unlike gain or dgso, which stay text
                ' until AsNumber turns "" into Nothing.
                dbl_freq_min = Trim(origValue.Substring(0, intPos - 1))
                origValue = origValue.Substring(intPos)
            End If
        End If

        If Not origValue = "" Then
            intPos = InStr(origValue, vbTab)
            If intPos = 0 Then
                dbl_freq_max = 0
            Else
                dbl_freq_max = Trim(origValue.Substring(0, intPos - 1))
                origValue = origValue.Substring(intPos)
            End If
        End If

        If Not origValue = "" Then
            intPos = InStr(origValue, vbTab)
            If intPos = 0 Then
                int_noise_t = Nothing
            Else
                ' A blank noise temperature is stored as Nothing rather than 0, so the cell
                ' stays empty.
                If Trim(origValue.Substring(0, intPos - 1)) = "" Then
                    int_noise_t = Nothing
                Else
                    ' CInt parses through Double and rounds half to even, so "290.5" becomes 290
                    ' and "291.5" becomes 292. Non-numeric text raises an exception.
                    int_noise_t = CInt(Trim(origValue.Substring(0, intPos - 1)))
                End If
                origValue = origValue.Substring(intPos)
            End If
        End If

        If Not origValue = "" Then
            intPos = InStr(origValue, vbTab)
            If intPos = 0 Then
                tmp_pwr_ds_max = ""
            Else
                tmp_pwr_ds_max = Trim(origValue.Substring(0, intPos - 1)) & ""
                origValue = origValue.Substring(intPos)
            End If
        End If

        ' These five fields are only skipped, so that the trailing text lines up with the pattern
        ' id.
        If Not origValue = "" Then
            intPos = InStr(origValue, vbTab)
            If Not intPos = 0 Then
                origValue = origValue.Substring(intPos)
            End If
        End If


        If Not origValue = "" Then
            intPos = InStr(origValue, vbTab)
            If Not intPos = 0 Then
                origValue = origValue.Substring(intPos)
            End If
        End If

        If Not origValue = "" Then
            intPos = InStr(origValue, vbTab)
            If Not intPos = 0 Then
                origValue = origValue.Substring(intPos)
            End If
        End If

        If Not origValue = "" Then
            intPos = InStr(origValue, vbTab)
            If Not intPos = 0 Then
                origValue = origValue.Substring(intPos)
            End If
        End If

        If Not origValue = "" Then
            intPos = InStr(origValue, vbTab)
            If Not intPos = 0 Then
                origValue = origValue.Substring(intPos)
            End If
        End If

        ' The pattern id is the whole remaining text, whether or not it contains a tab, so CInt
        ' fails if anything non-numeric follows it.
        If Not origValue = "" Then
            intPos = InStr(origValue, vbTab)
            If intPos = 0 Then
                int_pattern_id = CInt(origValue)
            Else
                int_pattern_id = CInt(origValue)
            End If
        End If

        ' Nothing is written unless a beam name was found. Cells 9 to 14 are left as they were,
        ' and cell 15 gets 0 when the clipboard line had no pattern id, because that is the
        ' Integer default.
        If Not str_beam_name = "" Then
            DataGridView2.CurrentRow.Cells(0).Value = str_beam_name
            DataGridView2.CurrentRow.Cells(1).Value = str_emi_rcp
            DataGridView2.CurrentRow.Cells(2).Value = AsNumber(tmp_gain)
            DataGridView2.CurrentRow.Cells(3).Value = AsNumber(tmp_dgso)
            DataGridView2.CurrentRow.Cells(4).Value = str_stn_cls
            DataGridView2.CurrentRow.Cells(5).Value = dbl_freq_min
            DataGridView2.CurrentRow.Cells(6).Value = dbl_freq_max
            DataGridView2.CurrentRow.Cells(7).Value = int_noise_t
            DataGridView2.CurrentRow.Cells(8).Value = AsNumber(tmp_pwr_ds_max)
            DataGridView2.CurrentRow.Cells(15).Value = int_pattern_id
        End If

        ' ResetBindings(True) makes the bound grid reread every item from EantsBindingSource. It
        ' is skipped when the source is empty.
        If EantsBindingSource.Count > 0 Then
            EantsBindingSource.ResetBindings(True)
        End If

    End Sub
    ''' <summary>
    ''' Pasted text for a cell bound to a Single: the number, or Nothing for an empty field. On Mono
    ''' a bound cell takes its value as given, with no conversion from text.
    ''' </summary>
    Private Function AsNumber(ByVal text As String) As Object
        If text = "" Then Return Nothing
        ' CSng parses with the current culture and raises an exception on non-numeric text, so a
        ' bad pasted number stops the paste before later cells are written.
        Return CSng(text)
    End Function
    ''' <summary>
    ''' Pastes clipboard lines into DataGridView1 from the last selected row downward, one grid row
    ''' per line. Each line is tab-separated: an integer first field, then azimuth, elevation angle
    ''' and horizontal distance. The distance goes through AsNumber, so an empty distance leaves the
    ''' cell empty, while an empty azimuth or elevation raises an exception in CSng.
    ''' </summary>
    Private Sub PastehorelevFromClipBoard()
        Dim vRows() As String
        Dim vCells() As String
        Dim int_row_no As Integer
        Dim flt_azm, flt_elev_ang As Single
        Dim str_hor_dist As String
        Dim i As Integer
        Dim int_currentrow As Integer
        Dim strData As String
        ' GetLastRow gives -1 when no row is selected, and the indexing below needs a valid row.
        int_currentrow = Me.DataGridView1.Rows.GetLastRow(DataGridViewElementStates.Selected)
        str_hor_dist = ""
        strData = My.Computer.Clipboard.GetText
        ' Windows line breaks are folded to LF before splitting. Text copied from a sheet usually
        ' ends with a line break, which leaves one last empty line.
        vRows = Split(Replace(strData, vbCrLf, vbLf), vbLf)

        For i = 0 To UBound(vRows)
            vCells = Split(vRows(i), vbTab)
            ' Empty lines, including that trailing one, are skipped. Any other line needs at least
            ' four tab-separated fields, or indexing vCells raises an exception.
            If Not vCells(0) = "" Then
                int_row_no = CInt(vCells(0))
                flt_azm = CSng(vCells(1))
                flt_elev_ang = CSng(vCells(2))
                str_hor_dist = vCells(3)
                HorElevsBindingSource.ResetBindings(True)
                ' The grid's row index equals the source count only when the paste has run past
                ' the last data row. AddNew then appends an item, so each line still has a row to
                ' write into.
                If int_currentrow = HorElevsBindingSource.Count Then
                    HorElevsBindingSource.AddNew()
                End If
                DataGridView1.Rows(int_currentrow).Cells(1).Value = flt_azm
                DataGridView1.Rows(int_currentrow).Cells(2).Value = flt_elev_ang
                DataGridView1.Rows(int_currentrow).Cells(3).Value = AsNumber(str_hor_dist)

                ' The target row moves down one per pasted line, so three lines pasted at row 5
                ' fill rows 5, 6 and 7.
                int_currentrow = int_currentrow + 1

            End If
        Next

        NumberRows(DataGridView1)

    End Sub
    ''' <summary>
    ''' Pastes azimuth and elevation pairs into DataGridView3 in the same way as the horizon paste.
    ''' It starts at the first selected row rather than the last, and it reads only the integer
    ''' first field and two value columns.
    ''' </summary>
    Private Sub PasteantelevFromClipBoard()
        Dim vRows() As String
        Dim vCells() As String
        Dim int_row_no As Integer
        Dim flt_azm_e As Double
        Dim flt_elev_e As Single
        Dim rowCount As Integer
        Dim i As Integer
        Dim int_currentrow As Integer
        Dim strData As String
        int_currentrow = Me.DataGridView3.Rows.GetFirstRow(DataGridViewElementStates.Selected)

        rowCount = DataGridView3.CurrentRow.Index

        strData = My.Computer.Clipboard.GetText
        vRows = Split(Replace(strData, vbCrLf, vbLf), vbLf)

        For i = 0 To UBound(vRows)
            vCells = Split(vRows(i), vbTab)
            If Not vCells(0) = "" Then
                int_row_no = CInt(vCells(0))

                ' CSng parses the text as a Single and the result is then widened to Double, so
                ' the stored azimuth carries Single precision.
                flt_azm_e = CSng(vCells(1))
                flt_elev_e = CSng(vCells(2))


                EantElevsBindingSource.ResetBindings(True)
                If int_currentrow = EantElevsBindingSource.Count Then
                    EantElevsBindingSource.AddNew()
                End If

                DataGridView3.Rows(int_currentrow).Cells(1).Value = flt_azm_e

                DataGridView3.Rows(int_currentrow).Cells(2).Value = flt_elev_e

                int_currentrow = int_currentrow + 1

            End If
        Next
        NumberRows(DataGridView3)
    End Sub

    ''' <summary>
    ''' Applies the deletions queued by DataGridView2_UserDeletingRow to the database, then clears
    ''' the queue so the same keys are not applied twice.
    ''' </summary>
    Private Sub DeleteEantRows()
        If deletekey_eant Is Nothing Then Exit Sub
        Dim db As New e_antDataAccess
        Dim ubtRowCount As Integer
        Dim beam_name As String
        Dim e_r As String
        Dim p As Integer
        Dim grp_id As Integer
        ' The queue arrays always end in one unused slot, so the loop stops one index short of
        ' UBound. After two deletions UBound is 2, and only indices 0 and 1 hold keys.
        ubtRowCount = UBound(deletekey_grp)

        For p = 0 To ubtRowCount - 1
            If Not (deletekey_eant(p) Is Nothing) And Not deletekey_eant(p).ToString = "" Then
                ' Each key is the one-letter E/R indicator followed by the beam name, so "EBEAM1"
                ' gives "E" and "BEAM1".
                e_r = deletekey_eant(p).ToString.Substring(0, 1)
                beam_name = deletekey_eant(p).ToString.Substring(1, deletekey_eant(p).ToString.Length - 1)
                grp_id = deletekey_grp(p)
                ' A what-if study works against MainForm.clonemdb and any other run works against
                ' MainForm.dbname. The choice is made again for each key.
                If MainForm.whatifstudy Then
                    db._dbName = MainForm.clonemdb
                Else
                    db._dbName = MainForm.dbname
                End If
                db.ntc_id = MainForm.ntc_id
                ' DeleteGrp runs before DeleteEmptyEAnt for the same beam name and indicator.
                db.DeleteGrp(beam_name, e_r, grp_id)
                db.DeleteEmptyEAnt(beam_name, e_r)
            End If
        Next
        deletekey_eant = Nothing

    End Sub
    Private Sub EstnsBindingSource_AddingNew(ByVal sender As Object, ByVal e As System.ComponentModel.AddingNewEventArgs) Handles EstnsBindingSource.AddingNew
    End Sub
    Private Sub Txtstn_name_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txtstn_name.TextChanged

    End Sub
    Private Sub EstnsBindingSource_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EstnsBindingSource.CurrentChanged
    End Sub
    Private Sub cmbstn_name_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbstn_name.SelectedIndexChanged
    End Sub
    Private Sub cmbadm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbadm.SelectedIndexChanged
    End Sub
    Private Sub txtadm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtadm.TextChanged
    End Sub
    Private Sub txtsat_org_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtsat_org.TextChanged
    End Sub

    Private Sub cmbstn_name_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbstn_name.SelectionChangeCommitted
    End Sub

    Private Sub DataGridView2_AllowUserToAddRowsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.AllowUserToAddRowsChanged

    End Sub

    Private Sub DataGridView2_CancelRowEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.QuestionEventArgs) Handles DataGridView2.CancelRowEdit
    End Sub
    Private Sub DataGridView2_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView2.CellBeginEdit

    End Sub
    ''' <summary>
    ''' Only the E/R cell (index 1) is tested here, and its value is what LoadPatternCombo receives.
    ''' Clicking any column other than 9 hides the pattern panel and combo.
    ''' </summary>
    Private Sub DataGridView2_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        If e.ColumnIndex = 9 Then
            If Me.DataGridView2.CurrentRow.Cells(1).Value <> "" Then
                Dim selected As String = CStr(Me.DataGridView2.CurrentRow.Cells(1).Value)
                LoadPatternCombo(selected)
                Me.pnlpattern_lookup.Visible = True
                Me.cmbPatterns.Visible = True
            Else
                MessageBox.Show("Cannot construct list of antenna patterns.  Please enter Beam name and Emission Reception indicator for this row.", _
                                "Antenna Pattern List error", _
                                MessageBoxButtons.OK)
            End If

        Else
            Me.pnlpattern_lookup.Visible = False
            Me.cmbPatterns.Visible = False
        End If
    End Sub
    Private Sub DataGridView2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick
    End Sub
    Private Sub DataGridView2_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellEndEdit
    End Sub
    Private Sub DataGridView2_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellEnter
        ' Entering column 10 leaves the pattern panel as it is, and entering any other column
        ' hides it.
        If e.ColumnIndex = 10 Then

        Else
            Me.pnlpattern_lookup.Visible = False
            Me.cmbPatterns.Visible = False
        End If

    End Sub
    Private Sub DataGridView2_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView2.CellFormatting

        ' TryCast gives Nothing for any value that is not a String, so numeric and DBNull cells
        ' take the branch below as well as empty ones.
        Dim value As String = TryCast(e.Value, String)
        If (Not IsLoading AndAlso e.ColumnIndex = 6) Or (Not IsLoading AndAlso e.ColumnIndex = 7) Or (Not IsLoading AndAlso e.ColumnIndex = 8) Then
            If value Is Nothing Then
                ' Clearing NullValue makes a null cell in these columns show as blank.
                ' FormattingApplied = False leaves the value to the grid's own formatting.
                e.CellStyle.NullValue = Nothing
                e.FormattingApplied = False
            End If
        End If

    End Sub
    Private Sub DataGridView2_CellLeave(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellLeave
    End Sub
    Private Sub DataGridView2_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellValueChanged
        ' The handler works on CurrentCell rather than on the cell named by e, and there may be no
        ' current cell while rows are being built.
        If DataGridView2.CurrentCell Is Nothing Then
            Exit Sub
        End If

        If Not IsNumeric(Me.DataGridView2.CurrentCell.Value) Then
            If Not (Me.DataGridView2.CurrentCell.Value Is Nothing) Then

                ' Assigning the uppercased text raises CellValueChanged again. That second time
                ' the text already matches its uppercase form, so the comparison stops the
                ' recursion.
                If Me.DataGridView2.CurrentCell.Value.ToString <> Me.DataGridView2.CurrentCell.Value.ToString.ToUpper Then
                    Me.DataGridView2.CurrentCell.Value = Me.DataGridView2.CurrentCell.Value.ToString.ToUpper
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handling DataError replaces the grid's default error dialog with this message.
    ''' </summary>
    Private Sub DataGridView2_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView2.DataError
        MessageBox.Show("Invalid input - " & e.Exception.Message)
    End Sub
    Private Sub DataGridView2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DataGridView2.KeyPress

    End Sub

    Private Sub DataGridView2_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView2.KeyUp
        ' c_p_grid is set to 2 on every key release in this grid, not only on a paste.
        c_p_grid = 2
        If e.KeyCode = Keys.V And e.Control Then
            PasteitFromClipBoard()
            ' After a paste, new rows stay blocked until RowValidated sees a named row with no
            ' error text.
            EantsBindingSource.AllowNew = False
        End If
    End Sub
    Private Sub DataGridView2_RowEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.RowEnter
    End Sub
    Private Sub DataGridView2_RowsAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView2.RowsAdded
    End Sub
    ''' <summary>
    ''' New rows are allowed only after a row with a beam name and no error text. A Nothing cell
    ''' compares equal to "" in VB, so an empty row blocks adding.
    ''' </summary>
    Private Sub DataGridView2_RowValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.RowValidated
        If IsLoading Then Exit Sub
        If DataGridView2.CurrentRow.Cells(0).Value = "" Then
            EantsBindingSource.AllowNew = False
        Else
            If DataGridView2.CurrentRow.ErrorText = "" Then EantsBindingSource.AllowNew = True
        End If

    End Sub
    ''' <summary>
    ''' A conflict only shows a message. e.Cancel is not set, so the row still commits. The check
    ''' needs both the beam name and the E/R indicator, and it runs only when the grid has more
    ''' than one row.
    ''' </summary>
    Private Sub DataGridView2_RowValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView2.RowValidating
        Dim gain As String
        Dim sdgso As String = ""
        Dim pattern_id As Integer
        If IsLoading Then Exit Sub
        ' Concatenating with "" turns a Nothing cell into "", so the empty checks below hold for
        ' cells never filled.
        Dim beam_name As String = Me.DataGridView2.CurrentRow.Cells(0).Value & ""
        Dim emi_rcp As String = Me.DataGridView2.CurrentRow.Cells(1).Value & ""
        If Not (beam_name = "") And Not (emi_rcp = "") Then
            gain = CStr(Me.DataGridView2.CurrentRow.Cells(2).Value)
            sdgso = CStr(Me.DataGridView2.CurrentRow.Cells(3).Value)
            ' CInt turns a Nothing pattern cell into 0.
            pattern_id = CInt(Me.DataGridView2.CurrentRow.Cells(15).Value)
            If Me.DataGridView2.RowCount > 1 Then
                ' e.RowIndex is passed along with the row's values, so AreBeamCharsdifferent knows
                ' which row is under validation.
                If AreBeamCharsdifferent(beam_name, emi_rcp, sdgso, gain, pattern_id, e.RowIndex) Then
                    If emi_rcp = "E" Then
                        MessageBox.Show("Another row for Emitting Antenna " & beam_name & " exists with a different gain or antenna pattern.  " & vbCr & _
                      "Please ensure that the gain and antenna pattern for an antenna are the same.")
                    Else
                        MessageBox.Show("Another row for Receiving Antenna " & beam_name & " exists with a different gain or antenna pattern.  " & vbCr & _
                                      "Please ensure that the gain and antenna pattern for an antenna are the same.")

                    End If
                End If
            End If

        End If


    End Sub
    Private Sub DataGridView2_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.SelectionChanged
        If IsLoading Then Exit Sub
        c_p_grid = 2
    End Sub
    Private Sub DataGridView2_UserAddedRow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView2.UserAddedRow
    End Sub
    Private Sub DataGridView2_UserDeletedRow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView2.UserDeletedRow
    End Sub

    Private Sub DataGridView2_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles DataGridView2.UserDeletingRow
        If System.Windows.Forms.MessageBox.Show("You are about to delete a row from the earth antenna table." & vbCr & vbCr & _
                "Are you sure you want to delete this row?", "Delete Dialog", MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then
            ' Cancelling keeps the row in the grid and queues nothing.
            e.Cancel = True
        Else
            ' The queue grows by one slot per deletion and keeps one spare at the end. The first
            ' deletion creates indices 0 and 1 and writes index 0. The next finds UBound 1,
            ' extends to 2 and writes index 1.
            Dim upbound As Integer = 1
            If deletekey_eant Is Nothing Then
                ReDim deletekey_eant(upbound)
                ReDim deletekey_grp(upbound)
                upbound = 0
            Else
                upbound = UBound(deletekey_eant)
                ReDim Preserve deletekey_eant(upbound + 1)
                ReDim Preserve deletekey_grp(upbound + 1)
            End If
            ' The key joins the E/R cell and then the beam name, the layout that DeleteEantRows
            ' splits after the first character.
            deletekey_eant(upbound) = CStr(Me.DataGridView2.CurrentRow.Cells(1).Value & Me.DataGridView2.CurrentRow.Cells(0).Value)
            ' Cell 16 supplies the group id paired with the key. CInt raises an exception if that
            ' cell holds non-numeric text.
            deletekey_grp(upbound) = CInt(Me.DataGridView2.CurrentRow.Cells(16).Value)

        End If

    End Sub
    Private Sub DataGridView2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.Validated
    End Sub
    Private Sub EantsBindingSource_AddingNew(ByVal sender As Object, ByVal e As System.ComponentModel.AddingNewEventArgs) Handles EantsBindingSource.AddingNew
    End Sub
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
    End Sub
    Private Sub DataGridView1_CellValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValidated
    End Sub
    Private Sub DataGridView1_CellValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView1.CellValidating
        If IsLoading Then Exit Sub

        ' Column 0 is rewritten with the 1-based row number each time a cell is validated, so row
        ' index 4 shows 5.
        DataGridView1.CurrentRow.Cells(0).Value = e.RowIndex + 1
        Me.lblhor_elevrows.Text = HorElevsBindingSource.Count & " Horizon Elevation rows"

        If e.ColumnIndex = 1 Then
            If IsNumeric(e.FormattedValue) Then

                ' Only a numeric azimuth is checked for duplicates against the other rows. The
                ' current row index is passed along with it.
                If isitaduplicatehorelevAzm(CStr(e.FormattedValue), e.RowIndex) Then
                    DataGridView1.CurrentCell.ErrorText = "duplicate azimuth"

                    ' Cancelling keeps focus in the duplicate cell until the azimuth is changed.
                    e.Cancel = True
                    MessageBox.Show("Duplicate Azm, please correct before continuing.", "Invalid data", MessageBoxButtons.OK)
                Else
                    DataGridView1.CurrentRow.ErrorText = ""
                    DataGridView1.CurrentCell.ErrorText = ""
                    ' A unique azimuth clears both error texts and returns without touching
                    ' AllowNew.
                    Exit Sub
                End If

                If DataGridView1.CurrentCell.ErrorText = "" Then
                    HorElevsBindingSource.AllowNew = True
                End If
            Else
                ' A non-numeric azimuth blocks new rows but does not cancel, so focus can still
                ' leave the cell.
                HorElevsBindingSource.AllowNew = False
            End If
        Else
            ' Leaving any column other than azimuth re-enables new rows only while the row has no
            ' error text.
            If DataGridView1.CurrentRow.ErrorText = "" Then
                HorElevsBindingSource.AllowNew = True

            End If

        End If

    End Sub
    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        MessageBox.Show("Invalid input - " & e.Exception.Message)
    End Sub
    Private Sub DataGridView1_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.DataSourceChanged

    End Sub
    Private Sub DataGridView1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyUp
        c_p_grid = 1
        ' Copies taken with Ctrl+C leave out headers, so the first copied field is the column 0
        ' row number that PastehorelevFromClipBoard reads as the first field.
        DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        If e.KeyCode = Keys.V And e.Control Then
            c_p_grid = 1

            PastehorelevFromClipBoard()
        End If
    End Sub
    Private Sub DataGridView1_RowsAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded
    End Sub
    Private Sub DataGridView1_RowValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.RowValidated

    End Sub
    Private Sub txtazm_fr_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub txtelev_min_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtelev_min_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub
    Private Sub EstnsBindingSource_CurrentItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EstnsBindingSource.CurrentItemChanged

    End Sub
    Private Sub EstnsBindingSource_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.BindingManagerDataErrorEventArgs) Handles EstnsBindingSource.DataError

    End Sub
    Private Sub EstnsBindingSource_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles EstnsBindingSource.ListChanged

    End Sub

    Private Sub txtelev_min_Validated(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub DetailsPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles DetailsPanel.Paint

    End Sub

    Private Sub cmbPatterns_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPatterns.DropDownClosed
        ' Closing the drop-down or leaving the combo hides both the combo and its panel, the same
        ' as the CellClick and CellEnter handlers do.
        Me.pnlpattern_lookup.Visible = False
        Me.cmbPatterns.Visible = False
    End Sub

    Private Sub cmbPatterns_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPatterns.LostFocus
        Me.pnlpattern_lookup.Visible = False
        Me.cmbPatterns.Visible = False
    End Sub

    ''' <summary>
    ''' Pattern entries read as "code :: description". The trimmed text before "::" becomes the
    ''' code, so "12 :: text" gives "12". Empty text or text without "::" gives "0". The code goes
    ''' to cell 15, the pattern_id cell that the gain check reads.
    ''' </summary>
    Private Sub cmbPatterns_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPatterns.SelectedValueChanged


        Dim intpos As Integer
        Dim acode As String
        acode = CStr(0)
        If Not Me.cmbPatterns.Text = "" Then
            intpos = InStr(Me.cmbPatterns.Text, "::")
            If Not intpos = 0 Then
                acode = Trim(Me.cmbPatterns.Text.Substring(0, intpos - 1))
            End If
        End If
        ' CInt raises an exception if the text before "::" is not numeric. Each selection
        ' overwrites the pattern id of the current row.
        Me.DataGridView2.CurrentRow.Cells(15).Value = CInt(acode)
        Me.pnlpattern_lookup.Visible = False
        Me.cmbPatterns.Visible = False
        ' Refresh redraws the grid so the new pattern id shows before the row is left.
        Me.DataGridView2.Refresh()
    End Sub

    Private Sub cmbadm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbadm.TextChanged

    End Sub

    Private Sub cmbadm_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbadm.Validated
        ' txtadm receives the uppercased text, so the combo and the text box always end up with
        ' the same value.
        Me.cmbadm.Text = Me.cmbadm.Text.ToUpper
        Me.txtadm.Text = Me.cmbadm.Text
    End Sub

    Private Sub cmbctry_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbctry.KeyPress

    End Sub

    Private Sub cmbctry_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbctry.SelectedValueChanged
        ' txtctry mirrors whatever text the country combo shows after each selection change.
        Me.txtctry.Text = Me.cmbctry.Text
    End Sub
End Class
