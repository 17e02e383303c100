' Handles the events of a user control that edits an earth station record. It splits combined
' "name :: details" text picked in the station and satellite combo boxes into the name,
' coordinate, country and nominal longitude fields, and forces those values to uppercase and fixed
' widths. Whether the nominal longitude is blank sets the GSO/NON-GSO label and whether the
' minimum antenna elevation grid (DataGridView3) can be edited; the longitude and satellite
' validators both apply that rule. The option buttons switch between entering coordinates and
' clearing them on the bound record, the grid handlers number rows and reject duplicate azimuths,
' and the Save as button checks the required names before it clones the station through
' MakeWhatIf.
Imports System.ComponentModel

Partial Public Class ListDetails
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Splits the station combo text at the first "::" into a station name and a details tail, then
    ''' fills the country field, plus the coordinate boxes when "typical" is not selected. Text
    ''' without "::" is taken as the name unchanged. Every path that does not leave early ends by
    ''' truncating the name to 20 uppercase characters.
    ''' </summary>
    Private Sub cmbstn_name_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbstn_name.Validated
        Dim length As Integer
        Dim idx As Integer

        If cmbstn_name.Text <> "" Then
            ' InStr is 1-based, so idx is the position of the first ':' and 0 means "::" is
            ' absent.
            idx = InStr(cmbstn_name.Text, "::")
            If idx = 0 Then
                Txtstn_name.Text = cmbstn_name.Text
                cmbstn_name.Text = Txtstn_name.Text
            Else
                length = Len(cmbstn_name.Text)

                ' Substring is 0-based, so taking idx - 1 characters keeps exactly the text before
                ' "::".
                Txtstn_name.Text = Trim(cmbstn_name.Text.Substring(0, idx - 1))
                Dim str As String

                ' Index idx + 1 (0-based) is the first character after "::".
                str = cmbstn_name.Text.Substring(idx + 1)

                ' A typical station carries no coordinates, so only the country after "ctry" is
                ' read. Exit Sub skips the 20-character truncation below, so Txtstn_name keeps the
                ' full trimmed name in this branch.
                If opttypical.Checked = True Then
                    cmbstn_name.Text = Txtstn_name.Text
                    cmbstn_name.Text = cmbstn_name.Text.ToUpper
                    idx = InStr(str, "ctry")
                    If idx <= 0 Then
                        Exit Sub
                    End If
                    ' Skips the four letters of "ctry"; e.g. "... ctry ABC" leaves " ABC", which
                    ' is trimmed to "ABC".
                    str = str.Substring(idx + 4)
                    cmbctry.Text = Trim(str)
                    Exit Sub
                Else
                    ' Drops the first five characters of the tail before the longitude is read.
                    str = str.Substring(5)

                    ' The longitude letter is accepted as "E" only within the first four
                    ' characters, which leaves room for up to three degree digits; otherwise a "W"
                    ' anywhere in the text is used. Example: for "012E30-15lat45N10-20ctryABC", E
                    ' is at 4, so the degrees are "012".
                    idx = InStr(str, "E")
                    If idx > 0 And idx < 5 Then
                        txtlong_ew.Text = "E"
                    Else
                        idx = InStr(str, "W")
                        If idx > 0 Then
                            txtlong_ew.Text = "W"
                        End If
                    End If
                    If idx > 0 Then
                        txtlong_deg.Text = str.Substring(0, idx - 1)
                    End If
                    ' Continues after the hemisphere letter ("30-15lat45N10-20ctryABC" in the
                    ' example). When no letter was found idx is 0, and the string is left
                    ' unchanged.
                    str = str.Substring(idx)

                    ' Minutes come before the first "-" and seconds lie between that "-" and
                    ' "lat". In the example, "-" is at 3 and "lat" is at 6, so minutes = "30" and
                    ' seconds = Substring(3, 2) = "15".
                    length = InStr(str, "-")
                    If length > 0 Then
                        txtlong_min.Text = str.Substring(0, length - 1)
                    End If
                    idx = InStr(str, "lat")
                    If idx > 0 Then
                        txtlong_sec.Text = str.Substring(length, idx - 1 - length)
                    End If
                    ' Moves past "lat", leaving "45N10-20ctryABC" in the example.
                    str = str.Substring(idx + 3)
                    ' The latitude letter is "N" only within the first three characters, which
                    ' fits up to two degree digits; otherwise the first "S" is used. In the
                    ' example, N is at 3, so the degrees are "45".
                    idx = InStr(str, "N")
                    If idx > 0 And idx < 4 Then
                        txtlat_ns.Text = "N"

                    Else
                        idx = InStr(str, "S")
                        If idx > 0 Then
                            txtlat_ns.Text = "S"

                        End If
                    End If
                    If idx > 0 Then
                        txtlat_deg.Text = str.Substring(0, idx - 1)
                    End If
                    str = str.Substring(idx)

                    length = InStr(str, "-")
                    If length > 0 Then
                        txtlat_min.Text = str.Substring(0, length - 1)
                    End If
                    ' After minutes "10" are taken, "20ctryABC" remains: the seconds are the text
                    ' before "ctry" ("20") and the country is the text after it ("ABC").
                    str = str.Substring(length)
                    idx = InStr(str, "ctry")
                    If idx > 0 Then
                        txtlat_sec.Text = Trim(str.Substring(0, idx - 1))
                        str = str.Substring(idx + 4)
                        cmbctry.Text = Trim(str)
                    End If

                End If
            End If


        End If
        ' Runs for the "::" specific path and for plain text: the combo box shows the parsed name
        ' in uppercase, and the bound text box keeps at most its first 20 characters.
        cmbstn_name.Text = Txtstn_name.Text
        cmbstn_name.Text = cmbstn_name.Text.ToUpper
        If cmbstn_name.Text <> "" And cmbstn_name.Text.Length > 20 Then
            Txtstn_name.Text = cmbstn_name.Text.Substring(0, 20).ToUpper

        Else
            Txtstn_name.Text = cmbstn_name.Text.ToUpper

        End If
    End Sub

    ''' <summary>
    ''' Forces the hemisphere letter to uppercase each time it is typed; the same body appears in
    ''' txtlong_ew_TextChanged1, which is wired by Handles.
    ''' </summary>
    Private Sub txtlong_ew_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txtlong_ew.Text = txtlong_ew.Text.ToUpper
    End Sub

    Private Sub txtlat_ns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txtlat_ns.Text = txtlat_ns.Text.ToUpper
    End Sub


    Private Sub cmbctry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbctry.SelectedIndexChanged

    End Sub

    Private Sub cmbstn_name_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbstn_name.TextChanged


    End Sub

    Private Sub cmbsat_name_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbsat_name.LostFocus

    End Sub

    Private Sub cmbsat_name_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbsat_name.MouseLeave
        My.Application.DoEvents()

    End Sub

    Private Sub cmbsat_name_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbsat_name.SelectedIndexChanged

    End Sub


    Private Sub cmbsat_name_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbsat_name.SelectedValueChanged


    End Sub

    Private Sub lbllong_nom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbllong_nom.TextChanged

    End Sub

    ''' <summary>
    ''' Clears the nominal longitude and warns the user when it is non-numeric or outside -180..180
    ''' (both ends allowed by the comparison). The station type is then recomputed, so a cleared
    ''' value makes the station NON-GSO.
    ''' </summary>
    Private Sub txtlong_nom_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtlong_nom.Validated
        If txtlong_nom.Text <> "" Then
            If IsNumeric(txtlong_nom.Text) = True Then
                If CDbl(txtlong_nom.Text) < -180 Or CDbl(txtlong_nom.Text) > 180 Then
                    txtlong_nom.Text = ""
                    MessageBox.Show("Invalid longitude nominal.  Must be between -179.99 (inclusive) to 180 (inclusive) degrees", "Invalid data", MessageBoxButtons.OK)
                End If
            Else
                txtlong_nom.Text = ""
                MessageBox.Show("Invalid longitude nominal.  Must be between -179.99 (inclusive) to 180 (inclusive) degrees", "Invalid data", MessageBoxButtons.OK)
            End If
        End If
        ' A blank nominal longitude means NON-GSO, and the elevation grid is editable; any value
        ' means GSO, and the grid is locked.
        If txtlong_nom.Text = "" Then
            DataGridView3.Enabled = True
            lblstn_type.Text = "NON-GSO"

        Else
            lblstn_type.Text = "GSO"
            DataGridView3.Enabled = False
        End If

    End Sub

    Private Sub cmbsat_name_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbsat_name.TextChanged

    End Sub


    Private Sub cmbctry_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbctry.TextChanged

    End Sub


    Private Sub txtlat_ns_TextChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtlat_ns.TextChanged
        txtlat_ns.Text = txtlat_ns.Text.ToUpper
    End Sub

    Private Sub txtlong_ew_TextChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtlong_ew.TextChanged
        txtlong_ew.Text = txtlong_ew.Text.ToUpper
    End Sub

    ''' <summary>
    ''' Keeps the combo box and the txtctry text box holding the same uppercase country.
    ''' </summary>
    Private Sub cmbctry_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbctry.Validated
        cmbctry.Text = cmbctry.Text.ToUpper
        txtctry.Text = cmbctry.Text.ToUpper

    End Sub


    ''' <summary>
    ''' Splits the satellite combo text at "::": the part before it becomes the satellite name, and
    ''' the rest, after skipping nine more characters, is copied into txtlong_nom as the nominal
    ''' longitude. The name is then cut to 20 uppercase characters, and the GSO rule from
    ''' txtlong_nom_Validated is applied to the new nominal longitude.
    ''' </summary>
    Private Sub cmbsat_name_Validated1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbsat_name.Validated
        Dim length As Integer
        Dim idx As Integer

        If cmbsat_name.Text <> "" Then
            idx = InStr(cmbsat_name.Text, "::")
            If idx = 0 Then
                Txtsat_name.Text = cmbsat_name.Text

            Else
                length = Len(cmbsat_name.Text)
                Txtsat_name.Text = Trim(cmbsat_name.Text.Substring(0, idx - 1))
                Dim str As String
                str = cmbsat_name.Text.Substring(idx + 1)
                str = str.Substring(9)
                ' The value is written straight to the text box, so the numeric and range check in
                ' txtlong_nom_Validated does not run on it here.
                txtlong_nom.Text = str

            End If
        End If

        cmbsat_name.Text = Txtsat_name.Text
        cmbsat_name.Text = cmbsat_name.Text.ToUpper
        If cmbsat_name.Text <> "" And cmbsat_name.Text.Length > 20 Then
            Txtsat_name.Text = cmbsat_name.Text.Substring(0, 20).ToUpper

        Else
            Txtsat_name.Text = cmbsat_name.Text.ToUpper

        End If
        If txtlong_nom.Text = "" Then
            lblstn_type.Text = "NON-GSO"
            DataGridView3.Enabled = True
        Else
            lblstn_type.Text = "GSO"
            DataGridView3.Enabled = False
        End If
    End Sub


    Private Sub EantElevsBindingSource_AddingNew(ByVal sender As System.Object, ByVal e As System.ComponentModel.AddingNewEventArgs) Handles EantElevsBindingSource.AddingNew


    End Sub

    ''' <summary>
    ''' SetRequiredFields runs before the check, so the three required text boxes are read after it.
    ''' MainForm.whatifstudy is True only while MakeWhatIf runs and is reset to False on both the
    ''' cancel and the finish paths.
    ''' </summary>
    Private Sub saveasbutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles saveasbutton.Click
        SetRequiredFields()
        If Txtstn_name.Text = "" Or txtadm.Text = "" Or Txtsat_name.Text = "" Then
            MessageBox.Show("Required field missing!  Station name, Admistration and Satellite name are required.", "Missing Data", MessageBoxButtons.OK)
            Exit Sub
        End If

        If MessageBox.Show("Save as allows you to clone this earth station as a new earth station." & Chr(13) & "Continue  ?", "Save as new earth station", MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then
            MainForm.whatifstudy = False
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        MainForm.whatifstudy = True
        MakeWhatIf()
        MainForm.whatifstudy = False
        Cursor.Current = Cursors.Default
        ' The search-online part of the main form is shown again only when the current database is
        ' not the clone database.
        If MainForm.dbname <> MainForm.clonemdb Then
            MainForm.ShowSearchOnlinePart()
        End If
    End Sub

    Private Sub closebutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closebutton.Click
        ' Ends the whole application, not just this control.
        Application.Exit()
    End Sub

    Private Sub txtlat_sec_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtlat_sec.KeyPress


    End Sub

    Private Sub txtlat_sec_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtlat_sec.TextChanged

    End Sub

    Private Sub txtlong_nom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtlong_nom.TextChanged

    End Sub

    Private Sub txtlong_nom_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtlong_nom.Validating

    End Sub

    ''' <summary>
    ''' Left-pads the longitude degrees with zeros to three characters, e.g. "5" becomes "005";
    ''' longer text is left as is.
    ''' </summary>
    Private Sub txtlong_deg_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtlong_deg.Validated
        If txtlong_deg.Text <> "" Then
            txtlong_deg.Text = txtlong_deg.Text.PadLeft(3, "0"c)

        End If
    End Sub

    Private Sub cmbstn_name_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbstn_name.MouseLeave

    End Sub

    Private Sub cmbstn_name_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbstn_name.MouseClick

    End Sub

    Private Sub cmbstn_name_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbstn_name.DropDownClosed

    End Sub

    Private Sub cmbstn_name_TextUpdate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbstn_name.TextUpdate

    End Sub
    Private Sub cmbPatterns_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPatterns.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' "S" marks a specific station, which enables the coordinate panel and shows its degree,
    ''' minute, second and hemisphere labels.
    ''' </summary>
    Private Sub optspecific_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optspecific.CheckedChanged
        If optspecific.Checked = True Then
            lblntc_type.Text = "S"
            flgeo_coord_txt.Enabled = True
            flgeo_coord_txt.Enabled = True
            flgeo_coord_txt.Visible = True
            lbllong_deg.Visible = True
            lbllong_ew.Visible = True
            lbllong_min.Visible = True
            lbllong_sec.Visible = True
            lbllat_deg.Visible = True
            lbllat_ns.Visible = True
            lbllat_min.Visible = True
            lbllat_sec.Visible = True

        End If
    End Sub

    ''' <summary>
    ''' "T" marks a typical station: the degree, minute and second values on the current bound
    ''' record are set to Nothing through late binding, the hemisphere boxes are emptied, and
    ''' coordinate entry is disabled.
    ''' </summary>
    Private Sub opttypical_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opttypical.CheckedChanged
        If opttypical.Checked = True Then

            lblntc_type.Text = "T"
            EstnsBindingSource.Current.long_deg = Nothing
            EstnsBindingSource.Current.long_min = Nothing
            EstnsBindingSource.Current.long_sec = Nothing
            EstnsBindingSource.Current.lat_deg = Nothing
            EstnsBindingSource.Current.lat_min = Nothing
            EstnsBindingSource.Current.lat_sec = Nothing
            txtlong_ew.Text = ""
            txtlat_ns.Text = ""
            flgeo_coord_txt.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Ignored while IsLoading is set. On each validation the first cell of the current row is
    ''' renumbered as its 1-based index, and the row count label is refreshed. Column 1 holds the
    ''' azimuth: a numeric duplicate cancels the edit, which keeps focus in the cell, and a
    ''' non-numeric value stops new rows from being added.
    ''' </summary>
    Private Sub DataGridView3_CellValidating1(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView3.CellValidating
        If IsLoading = False Then
            DataGridView3.CurrentRow.Cells(0).Value = e.RowIndex + 1
            lblant_elevrows.Text = EantElevsBindingSource.Count & " Min Antenna Elevation rows"
            If e.ColumnIndex = 1 Then

                If IsNumeric(e.FormattedValue) Then
                    If IsitaduplicateAzm(CStr(e.FormattedValue), e.RowIndex) = True Then
                        Me.DataGridView3.CurrentCell.ErrorText = "duplicate azimuth"
                        e.Cancel = True
                        MessageBox.Show("Duplicate Azm, please correct before continuing.", "Invalid data", MessageBoxButtons.OK)
                    Else
                        Me.DataGridView3.CurrentRow.ErrorText = ""
                        Me.DataGridView3.CurrentCell.ErrorText = ""
                        Exit Sub

                    End If

                    If Me.DataGridView3.CurrentCell.ErrorText = "" Then
                        EantElevsBindingSource.AllowNew = True
                    End If
                Else

                    EantElevsBindingSource.AllowNew = False
                End If
            Else
                If Me.DataGridView3.CurrentRow.ErrorText = "" Then
                    EantElevsBindingSource.AllowNew = True
                End If
            End If


        End If
    End Sub

    ''' <summary>
    ''' Replaces the grid's default data error dialog with a message that shows the exception text.
    ''' </summary>
    Private Sub DataGridView3_DataError1(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView3.DataError
        MessageBox.Show("Invalid input - " & e.Exception.Message)
    End Sub

    Private Sub DateTimePicker1_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.Validated
        ' Stores only the date part (time set to midnight) as a string formatted by the current
        ' culture.
        txtd_rcv.Text = DateTimePicker1.Value.Date.ToString


    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged


    End Sub

    ''' <summary>
    ''' Marks grid 3 as the current copy/paste grid, sets copy to exclude header text, and sends
    ''' Ctrl+V to PasteantelevFromClipBoard.
    ''' </summary>
    Private Sub DataGridView3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView3.KeyUp
        c_p_grid = 3
        DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

        If e.KeyCode = Keys.V And e.Control Then
            PasteantelevFromClipBoard()

        End If

    End Sub

    Private Sub HorElevsBindingSource_AddingNew(ByVal sender As System.Object, ByVal e As System.ComponentModel.AddingNewEventArgs) Handles HorElevsBindingSource.AddingNew

    End Sub


    ''' <summary>
    ''' c_p_grid records which grid the user last selected (1 or 3); selection changes during
    ''' loading are ignored.
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        If IsLoading = False Then
            c_p_grid = 1
        End If

    End Sub

    Private Sub DataGridView3_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView3.SelectionChanged
        If IsLoading = False Then
            c_p_grid = 3
        End If

    End Sub
End Class
