' Declares the fields behind the ListDetails user control: its text boxes, labels, combo boxes,
' radio buttons, panels, buttons, date picker, one DataGridView and a set of grid column objects.
' It also holds private state flags and key arrays, and overrides Dispose to release the
' designer's component container. Every control field is Friend and WithEvents, so code anywhere
' in the assembly can reach these controls, and methods of this class can bind to their events
' with Handles clauses. The class is Partial, so its other members may sit in other files that
' declare the same class.
Imports System.Data
Imports System.Data.OleDb
Imports System.Collections.Generic
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ListDetails
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The lat and long fields come in degree, minute, second and hemisphere parts, but only the
    ''' latitude parts are text boxes; the longitude parts here are all labels except txtlong_nom.
    ''' </summary>
    Friend WithEvents txtlat_deg As System.Windows.Forms.TextBox
    Friend WithEvents txtlat_ns As System.Windows.Forms.TextBox
    Friend WithEvents txtlat_min As System.Windows.Forms.TextBox
    Friend WithEvents txtlat_sec As System.Windows.Forms.TextBox
    Friend WithEvents lbllong_nom As System.Windows.Forms.Label
    ''' <summary>
    ''' A FlowLayoutPanel places its children one after another and wraps them, so child order
    ''' decides their on-screen position.
    ''' </summary>
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cmbsat_name As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtlong_nom As System.Windows.Forms.TextBox
    Friend WithEvents saveasbutton As System.Windows.Forms.Button
    Friend WithEvents closebutton As System.Windows.Forms.Button
    Friend WithEvents pnlpattern_lookup As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbPatterns As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A RadioButton clears any other RadioButton that shares its parent container when it becomes
    ''' checked.
    ''' </summary>
    Friend WithEvents opttypical As System.Windows.Forms.RadioButton
    Friend WithEvents optspecific As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblntc_type As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbllong_ew As System.Windows.Forms.Label
    Friend WithEvents lbllong_deg As System.Windows.Forms.Label
    Friend WithEvents lbllat_sec As System.Windows.Forms.Label
    Friend WithEvents lbllat_min As System.Windows.Forms.Label
    Friend WithEvents lbllat_ns As System.Windows.Forms.Label
    Friend WithEvents lbllat_deg As System.Windows.Forms.Label
    Friend WithEvents lbllong_sec As System.Windows.Forms.Label
    Friend WithEvents lbllong_min As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblstn_type As System.Windows.Forms.Label
    Friend WithEvents txtntf_rsn As System.Windows.Forms.TextBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' The grid field alone holds no columns; a column object shows only once it is added to a
    ''' grid's Columns collection.
    ''' </summary>
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtd_rcv As System.Windows.Forms.TextBox
    Friend WithEvents lblhor_elevrows As System.Windows.Forms.Label
    Friend WithEvents lblant_elevrows As System.Windows.Forms.Label
    ''' <summary>
    ''' These names come in pairs such as rowno and row_no, or Azm...Column1 and Azm...Column; each
    ''' pair is two distinct column objects, and a single column object can belong to only one grid
    ''' at a time.
    ''' </summary>
    Friend WithEvents rowno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AzmDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ElevangDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents row_no As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AzmDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ElevangDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HordistDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BeamnameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EmircpDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GainDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StnclsDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FreqminDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FreqmaxDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NoisetDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PwrdsmaxDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A button column: its cells raise CellContentClick when pressed instead of accepting typed
    ''' text.
    ''' </summary>
    Friend WithEvents PatternDataGridViewButtonColumn As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents CoefaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CoefbDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CoefcDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CoefdDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Phi1DataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PatternidDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grp_id As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Boolean fields start as False, so each flag reads False until code sets it.
    ''' </summary>
    Private IsUpdating As Boolean
    Private IsBound As Boolean
    Private IsLoading As Boolean
    ''' <summary>
    ''' Declared without bounds, so both arrays are Nothing until assigned; reading Length or an
    ''' element before that throws a NullReferenceException.
    ''' </summary>
    Private deletekey_eant() As String
    Private deletekey_grp() As Integer

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso skips the second test when disposing is False, so components is never touched on
        ' the finalizer path, and the Nothing check covers a form with no designer components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call sits outside the If, so the UserControl always gets to release its window
        ' handle and child controls, whichever path led here.
        MyBase.Dispose(disposing)
    End Sub
End Class
