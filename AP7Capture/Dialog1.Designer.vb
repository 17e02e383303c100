<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkopenmdb = New System.Windows.Forms.CheckBox()
        Me.chkkeepntc_id = New System.Windows.Forms.CheckBox()
        Me.Btnbrowse = New System.Windows.Forms.Button()
        Me.rbtnselectnew = New System.Windows.Forms.RadioButton()
        Me.rbtncurrent = New System.Windows.Forms.RadioButton()
        Me.txtmdb = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(277, 274)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(21, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(362, 33)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Select a database.  If the database does not exist, an empty SNS formatted databa" & _
            "se will be created for you."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkopenmdb)
        Me.GroupBox1.Controls.Add(Me.chkkeepntc_id)
        Me.GroupBox1.Controls.Add(Me.Btnbrowse)
        Me.GroupBox1.Controls.Add(Me.rbtnselectnew)
        Me.GroupBox1.Controls.Add(Me.rbtncurrent)
        Me.GroupBox1.Controls.Add(Me.txtmdb)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 109)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(411, 132)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'chkopenmdb
        '
        Me.chkopenmdb.AutoSize = True
        Me.chkopenmdb.Location = New System.Drawing.Point(6, 109)
        Me.chkopenmdb.Name = "chkopenmdb"
        Me.chkopenmdb.Size = New System.Drawing.Size(287, 17)
        Me.chkopenmdb.TabIndex = 5
        Me.chkopenmdb.Text = "Open target database when Clone operation is finished."
        Me.chkopenmdb.UseVisualStyleBackColor = True
        '
        'chkkeepntc_id
        '
        Me.chkkeepntc_id.AutoSize = True
        Me.chkkeepntc_id.Location = New System.Drawing.Point(6, 79)
        Me.chkkeepntc_id.Name = "chkkeepntc_id"
        Me.chkkeepntc_id.Size = New System.Drawing.Size(146, 17)
        Me.chkkeepntc_id.TabIndex = 4
        Me.chkkeepntc_id.Text = "Keep Notice Id of Source"
        Me.chkkeepntc_id.UseVisualStyleBackColor = True
        '
        'Btnbrowse
        '
        Me.Btnbrowse.Location = New System.Drawing.Point(331, 12)
        Me.Btnbrowse.Name = "Btnbrowse"
        Me.Btnbrowse.Size = New System.Drawing.Size(60, 20)
        Me.Btnbrowse.TabIndex = 3
        Me.Btnbrowse.Text = "Browse"
        Me.Btnbrowse.UseVisualStyleBackColor = True
        '
        'rbtnselectnew
        '
        Me.rbtnselectnew.AutoSize = True
        Me.rbtnselectnew.Location = New System.Drawing.Point(142, 12)
        Me.rbtnselectnew.Name = "rbtnselectnew"
        Me.rbtnselectnew.Size = New System.Drawing.Size(143, 17)
        Me.rbtnselectnew.TabIndex = 2
        Me.rbtnselectnew.Text = "Select another Database"
        Me.rbtnselectnew.UseVisualStyleBackColor = True
        '
        'rbtncurrent
        '
        Me.rbtncurrent.AutoSize = True
        Me.rbtncurrent.Checked = True
        Me.rbtncurrent.Location = New System.Drawing.Point(6, 12)
        Me.rbtncurrent.Name = "rbtncurrent"
        Me.rbtncurrent.Size = New System.Drawing.Size(108, 17)
        Me.rbtncurrent.TabIndex = 1
        Me.rbtncurrent.TabStop = True
        Me.rbtncurrent.Text = "Current Database"
        Me.rbtncurrent.UseVisualStyleBackColor = True
        '
        'txtmdb
        '
        Me.txtmdb.Location = New System.Drawing.Point(6, 42)
        Me.txtmdb.Name = "txtmdb"
        Me.txtmdb.Size = New System.Drawing.Size(399, 20)
        Me.txtmdb.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(435, 60)
        Me.Panel1.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(21, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(204, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Choose the target database."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(21, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(345, 34)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "You can save the cloned earth station in the current database or select another da" & _
            "tabase."
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Dialog1
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 315)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Clone Earth Station Dialog"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rbtnselectnew As System.Windows.Forms.RadioButton
    Friend WithEvents rbtncurrent As System.Windows.Forms.RadioButton
    Friend WithEvents txtmdb As System.Windows.Forms.TextBox
    Friend WithEvents Btnbrowse As System.Windows.Forms.Button
    Friend WithEvents chkopenmdb As System.Windows.Forms.CheckBox
    Friend WithEvents chkkeepntc_id As System.Windows.Forms.CheckBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

End Class
