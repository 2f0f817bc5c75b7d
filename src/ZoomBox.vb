' A popup form that shows an image file beside the cursor and hides itself when the mouse leaves
' it or it moves. DisplayImage sizes it, loads the image, lifts it to fit the primary screen, and
' shows it owned by the given form, logging failures to the main form's log path.
Imports System.IO
Public Class ZoomBox
    Dim frmMain As MainForm
    Public Sub New(ByVal frmM As MainForm)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        frmMain = frmM
    End Sub

    Public Sub DisplayImage(ByVal sPath As String, ByRef frm As Form, ByVal x As Integer, ByVal nSizeOption As Integer)
        Try

            ' Only these three options resize the form; any other value keeps its current size.
            Select Case nSizeOption
                Case ResizeOption.Size320by240
                    Me.Size = New Size(290, 248)
                Case ResizeOption.Size640by480
                    Me.Size = New Size(460, 395)
                Case ResizeOption.Size800by600
                    Me.Size = New Size(640, 545)
            End Select



            lblFileName.Text = Path.GetFileName(sPath)
            PictureBox1.Image = ConstantValues.ImageFromFile(sPath)

            Dim x1 As Integer = x
            Dim y As Integer
            y = System.Windows.Forms.Cursor.Position.Y
            Dim SCREEN_HEIGHT As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height

            ' Steps y up by 10 until the form plus a 50-pixel margin ends above the screen height;
            ' e.g. y=900, height 395, screen 1080 takes 27 steps to y=630.
            Dim nVal As Integer = y + Me.Size.Height + 50
            While nVal >= SCREEN_HEIGHT
                y = y - 10
                nVal = y + Me.Size.Height + 50
            End While

            Me.lblFileName.Text = Me.lblFileName.Text & New Point(x1, y).ToString

            ' Setting Location raises Move, whose handler hides the form, so the Show below makes
            ' it visible again.
            Me.Location = New Point(x1, y)
            Me.Hide()
            Me.Show(frm)
        Catch ex As Exception
            LoggingHandler.LogError("Failed ImageFromFile, File " & sPath & ", Error: " & ex.Message, frmMain.m_AppSettings.m_Settings.LogFilePath)
        End Try
    End Sub

    Private Sub ZoomBox_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave
        Me.Hide()
    End Sub

    Private Sub ZoomBox_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        Me.Hide()
    End Sub

    Private Sub PictureBox1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseLeave
        Me.Hide()
    End Sub
End Class
