''' <summary>
''' Full-screen view of one picture: a borderless, maximised form whose picture box zooms the
''' picture to fit. A click or Esc closes it. The constructor touches no global, because ModInit
''' creates the form when the module loads.
''' </summary>
Public Class FormVollbild

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Shows the picture file modally. It is read into memory, so the file stays free for renaming
    ''' or deleting, and ShowDialog only hides the form on close, so it can be shown again.
    ''' </summary>
    Public Sub zeigen(ByVal datei As String)
        If Not PictureBoxVollbild.Image Is Nothing Then PictureBoxVollbild.Image.Dispose()
        Using stream As New IO.FileStream(datei, IO.FileMode.Open, IO.FileAccess.Read), bild As Image = Image.FromStream(stream)
            PictureBoxVollbild.Image = New Bitmap(bild)
        End Using
        ' Ohne Fenstermanager (X11) gilt Maximized nicht: den ganzen Bildschirm selbst nehmen
        Me.Bounds = Screen.PrimaryScreen.Bounds
        Me.ShowDialog()
    End Sub

    Private Sub PictureBoxVollbild_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxVollbild.Click
        Me.Close()
    End Sub

    Private Sub FormVollbild_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

End Class
