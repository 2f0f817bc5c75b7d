' Declares the form's menu items, locates the settings file and constructs the form. The
' constructor builds the designer controls first, then creates the zoom box for this form and
' clears the trial flag and current project. RefreshThumbnails opens a modal thumbnail-creation
' dialog whose end and update delegates call back into this form, and does nothing while no
' project is loaded.
Imports System.IO

Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports System.Web
Imports System.Data.SqlClient


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that handlers elsewhere in the class can bind to these menu items
    ''' with Handles clauses.
    ''' </summary>
    Private WithEvents MenuStrip2 As System.Windows.Forms.MenuStrip
    Private WithEvents project_StripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents new_MenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents openmenuitem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents toolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents openfoldermenuitem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents toolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents recentprojectsmenuitem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents toolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents exit_MenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents settings_StripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents helpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents registertoolstripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents howtoregisterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents userguideMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents aboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

#Region "Constantes"
    
#End Region

#Region "Methods"


    ''' <summary>
    ''' The file name is fixed, so the path depends only on the parent of the versioned data folder.
    ''' </summary>
    Private Function GetSettingsFileName() As String
        Dim sPath As String = System.Windows.Forms.Application.CommonAppDataPath
        Dim sPath1 As String = sPath.TrimEnd(New Char() {System.IO.Path.DirectorySeparatorChar})
        ' CommonAppDataPath ends in a per-version folder. Trimming the trailing separator first makes
        ' LastIndexOf find the separator before that last segment, so the segment is dropped. For
        ' example "C:\ProgramData\A\B\1.0\" becomes "C:\ProgramData\A\B", and the settings file
        ' then sits in that parent folder.
        sPath = sPath1.Substring(0, sPath1.LastIndexOf(System.IO.Path.DirectorySeparatorChar))
        Return System.IO.Path.Combine(sPath, "PicPalSettings.cst")
    End Function
    ''' <summary>
    ''' Created together with the form, so it is never Nothing when the form's code reads it.
    ''' </summary>
    Public m_AppSettings As New AppSettings

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Built after InitializeComponent, so the designer controls already exist when the zoom
        ' box receives this form.
        c_zoomBox = New ZoomBox(Me)
        IsTrial = False
        ' Add any initialization after the InitializeComponent() call.
        SplitContainer3.Panel1.Cursor = Cursors.Hand
        ' RefreshThumbnails tests this field, so it stays a no-op until a project is assigned.
        m_CurrentProject = Nothing
    End Sub

    Private Sub RefreshThumbnails()
        If Not m_CurrentProject Is Nothing Then
            Dim myForm As New CreateThumbnailsform(Me)
            ' Both delegates are set before ShowDialog because the modal dialog may call them
            ' while it is open.
            myForm.MyDelEnd = New CreateThumbnailsform.DelEnd(AddressOf Me.ScanThumbnails_End)
            myForm.MyDelUpdate = New CreateThumbnailsform.DelUpdate(AddressOf Me.Thumbnail_Update)
            myForm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Starts as an empty string rather than Nothing.
    ''' </summary>
    Private sCurPath As String = ""
  
#End Region

End Class
