''' <summary>
''' Lets the user choose the Access .mdb file that a clone is written to, and passes the choices to
''' the main form through its shared fields clonemdb, cankeepntc_id and openclone_mdb. The two radio
''' buttons switch between reusing MainForm.dbname and naming a new file. A new file comes from
''' either the browse dialog or a name typed into the text box. Both routes offer to create a
''' missing file through MainForm.CreateNewMdb and clear the name if the user refuses or creation
''' fails. OK sets clonemdb from the text box once more before closing, while Cancel blanks clonemdb
''' and turns cankeepntc_id off.
''' </summary>
Public Class Dialog1

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.OK
        ' Reads the text box again so the main form gets the name shown at close, whichever route
        ' filled it.
        MainForm.clonemdb = txtmdb.Text
        If chkkeepntc_id.Checked Then
            MainForm.cankeepntc_id = True
        Else
            MainForm.cankeepntc_id = False

        End If
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ' Cancel leaves openclone_mdb at whatever value it was last given.
        MainForm.cankeepntc_id = False
        MainForm.clonemdb = ""
        Me.Close()

    End Sub


    Private Sub rbtncurrent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtncurrent.CheckedChanged
        ' Unchecking chkkeepntc_id here also runs its CheckedChanged handler when the state
        ' changes, which sets MainForm.cankeepntc_id to False.
        If rbtncurrent.Checked = True Then
            txtmdb.Text = MainForm.dbname
            MainForm.clonemdb = txtmdb.Text
            chkkeepntc_id.Checked = False
            chkkeepntc_id.Visible = False
            Btnbrowse.Visible = False

        End If
    End Sub

    Private Sub rbtnselectnew_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnselectnew.CheckedChanged
        If rbtnselectnew.Checked = True Then
            ' Clearing the box does not touch clonemdb, so it keeps its previous value until a
            ' browse or a typed name replaces it.
            txtmdb.Text = ""
            Btnbrowse.Visible = True
            chkkeepntc_id.Visible = True
            ' Checking the box runs chkkeepntc_id_CheckedChanged, which sets cankeepntc_id to
            ' True.
            chkkeepntc_id.Checked = True
            chkopenmdb.Checked = False
        End If
    End Sub

    Private Sub chkkeepntc_id_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkkeepntc_id.CheckedChanged
        ' Updates the shared flag on every change, so it follows the box during radio switches as
        ' well as direct clicks.
        If chkkeepntc_id.Checked Then
            MainForm.cankeepntc_id = True
        Else
            MainForm.cankeepntc_id = False
        End If
    End Sub

    Private Sub chkopenmdb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkopenmdb.CheckedChanged
        If chkopenmdb.Checked Then
            MainForm.openclone_mdb = True
        Else
            MainForm.openclone_mdb = False
        End If
    End Sub

    Private Sub txtmdb_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtmdb.TextChanged
  
    End Sub

    Private Sub Btnbrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btnbrowse.Click
        Dim filnam As String = GetWhatIfDbName()
        ' On cancel or declined creation the text box and the previously chosen target are kept.
        If filnam <> "" Then
            txtmdb.Text = filnam
            MainForm.clonemdb = txtmdb.Text
        End If
    End Sub


    Private Function GetWhatIfDbName() As String
        ' get the whatif mdb file name
        '---------------------------------
        ' Display the OpenFileDialog by calling
        ' its ShowDialog method.
        '---------------------------------------------------------'
        Dim filnam = ""

        OpenFileDialog1.InitialDirectory = "c:\"
        OpenFileDialog1.Filter = "Microsoft Access files (*.mdb)|*.mdb"
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.RestoreDirectory = True
        ' Allows a name that does not exist yet, so the user can be offered its creation below.
        OpenFileDialog1.CheckFileExists = False

        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            filnam = OpenFileDialog1.FileName
        End If
        'Si un fichier est selectionné '
        If filnam <> "" Then
            ' Dir returns an empty string when no file matches the path, which is what triggers
            ' the create prompt.
            If Dir(filnam) = "" Then
                If MessageBox.Show("This file does not exist." & _
                  Chr(13) & "Do you want to create it ?", " Sns database ", _
                 MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    If Not MainForm.CreateNewMdb(filnam) Then filnam = ""

                Else
                    filnam = ""

                End If
            End If
        End If
        ' Returns an empty string on cancel, when the user declines creation, or when CreateNewMdb
        ' returns False.
        Return filnam

    End Function

    Private Sub Dialog1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When this changes the check state, rbtncurrent_CheckedChanged fills the box with
        ' MainForm.dbname and sets clonemdb.
        rbtncurrent.Checked = True
        chkkeepntc_id.Checked = False
        chkkeepntc_id.Visible = False
        chkopenmdb.Visible = False
    End Sub

    Private Sub txtmdb_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtmdb.Validated
        Dim filnam As String


        ' For an empty box the routine exits early, so clonemdb keeps its previous value.
        If txtmdb.Text = "" Then Exit Sub
        ' Any name containing ".mdb" anywhere, in any case, is left as it is; otherwise the
        ' extension is appended, so "sat" becomes "sat.mdb".
        If InStr(1, txtmdb.Text, ".mdb", CompareMethod.Text) <> 0 Then
        Else
            txtmdb.Text = txtmdb.Text & ".mdb"
        End If
     
        filnam = txtmdb.Text
        ' A name without a folder, such as "sat.mdb", is looked up in the current directory.
        If Dir(filnam) = "" Then
            If MessageBox.Show("This file does not exist." & _
              Chr(13) & "Do you want to create it ?", " Sns database ", _
             MessageBoxButtons.YesNo) = DialogResult.Yes Then
                If Not MainForm.CreateNewMdb(filnam) Then
                    filnam = ""
                    txtmdb.Text = ""
                End If

            Else
                filnam = ""
                txtmdb.Text = ""

            End If

        End If

        ' Writes a blank name after a refusal or a failed creation, so the main form sees no
        ' target.
        MainForm.clonemdb = txtmdb.Text
    End Sub
End Class
