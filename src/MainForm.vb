' Declares the main window's controls as event-bound fields, releases the designer's component
' container when the form is disposed, and holds the working state the form keeps between events.
' That state covers the open project, a zoom box, a process-wide trial flag, fixed column
' positions for the dgImages grid and three values that track a row drag within that grid. The
' SharpZipLib namespaces are imported so that its zip types can be named without qualification
' anywhere in this class file.
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base Form still releases its window handle and other
        ' resources even if disposing the component container throws.
        Try
            ' disposing is False when the call comes from the finalizer, where other managed
            ' objects may already be finalized, so the container is touched only on an explicit
            ' Dispose; the Nothing check covers a form whose container was never assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs last on both the normal and the exception path, and passes the same flag so the
            ' base class makes the same managed-versus-unmanaged choice.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses attach to these controls automatically;
    ''' assigning a new object to one of these fields detaches those handlers from the old object
    ''' and attaches them to the new one.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCreateZip As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbNumPics As System.Windows.Forms.ComboBox
    Friend WithEvents chkPDF As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkRename As System.Windows.Forms.CheckBox
    Friend WithEvents chkAddFileNames As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtReName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' The check box, image and text column fields further down match by type the positions named
    ''' by CheckedColumnIndex through DescColumnIndex.
    ''' </summary>
    Friend WithEvents dgImages As System.Windows.Forms.DataGridView
    Friend WithEvents TreeView_Notes As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnUse As System.Windows.Forms.Button
    Friend WithEvents btnAddMaster As System.Windows.Forms.Button
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents btnUpdateMaster As System.Windows.Forms.Button
    Friend WithEvents btnUpdateNote As System.Windows.Forms.Button
    Friend WithEvents btnAddNote As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMasterMacro As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNoteName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNoteDesc As System.Windows.Forms.TextBox
    Friend WithEvents PanelBtn As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents chkAutoHide As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cmbPreviewSize As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents btnRename As System.Windows.Forms.Button
    Friend WithEvents TabControl3 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents txtClaimNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPolicyNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkAddImageSize As System.Windows.Forms.CheckBox
    Friend WithEvents txtInsuranceCarrier As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbCompanyList As System.Windows.Forms.ComboBox
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TabControl4 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbState As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridViewImageColumn3 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents chkSize4 As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkSize0 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSize3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSize2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSize1 As System.Windows.Forms.CheckBox
    Friend WithEvents btnConvert As System.Windows.Forms.Button
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtOutputFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnAddFolder As System.Windows.Forms.Button
    Friend WithEvents btnAddFiles As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents savemenuitem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents closemenuitem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal, so using it as a whole file count takes a conversion such
    ''' as CInt.
    ''' </summary>
    Friend WithEvents numTotalFiles As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblProjectName As System.Windows.Forms.Label
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents newToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents openToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents saveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents exitToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents closeToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExportMacros As System.Windows.Forms.Button
    Friend WithEvents btnImportMacros As System.Windows.Forms.Button
    Friend WithEvents LinkLabel_Collapse As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel_Expand As System.Windows.Forms.LinkLabel
    Friend WithEvents hideToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageListTabsSettings As System.Windows.Forms.ImageList
    Friend WithEvents btnManagePhotos As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents btnOpenFolder As System.Windows.Forms.Button
    ''' <summary>
    ''' Column types line up with the index constants: check box at 0, image at 1, text at 2 and 3;
    ''' a check box cell holds a Boolean, or Nothing before it is first set, unless the column is
    ''' made three-state.
    ''' </summary>
    Friend WithEvents SelectCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button

    ''' <summary>
    ''' Public, so code outside the form can read or replace the open project; it is Nothing until
    ''' something assigns it.
    ''' </summary>
    Public m_CurrentProject As AppProject
    Private c_zoomBox As ZoomBox

    ''' <summary>
    ''' Shared, so one value serves every MainForm instance for the whole process; it is False until
    ''' it is set.
    ''' </summary>
    Public Shared IsTrial As Boolean

    ''' <summary>
    ''' Cells are addressed by these fixed positions rather than by column name, so they stay
    ''' correct only while the grid keeps its columns in this order; adding or moving a column means
    ''' updating these values. For example, with the order check box, image, name, description,
    ''' Cells(NameColumnIndex) reads Cells(2), the name text.
    ''' </summary>
    Private Const CheckedColumnIndex As Integer = 0
    Private Const ImageColumnIndex As Integer = 1
    Private Const NameColumnIndex As Integer = 2
    Private Const DescColumnIndex As Integer = 3

    ''' <summary>
    ''' Rectangle is a structure, so before any assignment this holds Rectangle.Empty, with every
    ''' coordinate and size at zero, rather than Nothing.
    ''' </summary>
    Private dragBoxFromMouseDown As Rectangle
    ''' <summary>
    ''' Both row indexes default to 0, which is also the index of the first grid row, so 0 alone
    ''' cannot mean that no row was picked; DataGridView.HitTest reports a RowIndex of -1 for a
    ''' point that lies outside every row.
    ''' </summary>
    Private rowIndexFromMouseDown As Integer
    Private rowIndexOfItemUnderMouseToDrop As Integer

End Class
