Imports Leadtools


Public Class FrmDiashow

#Region "globale Variablen"
    Dim i As Integer
#End Region

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
            While (True)    ' damit gleich das nächste Bild angezeigt wird
                i += 1
                If i > ClassThumbBild.count Then
                    i = 1
                End If
                If bild(i).anzuzeigen = True Then
                    Timer1.Enabled = False
                    RasterImageViewer1.Image = bild(i).load
                    Timer1.Interval = bild(i).DiashowLänge * 1000
                    Exit While
                End If
            End While
            Timer1.Enabled = True
            Timer1.Start()
    End Sub

    Private Sub RasterImageViewer1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RasterImageViewer1.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.Space Then
            Timer1.Enabled = Not Timer1.Enabled
            If Timer1.Enabled = True Then
                PictureBox1.Visible = False
            Else
                PictureBox1.Visible = True

            End If
        End If
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        e.Graphics.DrawString("ESC = Ende", New Font("Times New Roman", 10), Brushes.Gray, 1, 1)
        e.Graphics.DrawString("linke Maus = vor", New Font("Times New Roman", 10), Brushes.Gray, 1, 16)
        e.Graphics.DrawString("rechte Maus = zurück", New Font("Times New Roman", 10), Brushes.Gray, 1, 31)
        e.Graphics.DrawString("Space = weiter", New Font("Times New Roman", 10), Brushes.Gray, 1, 46)

        e.Graphics.DrawString("ESC = Ende", New Font("Times New Roman", 10), Brushes.Black, 0, 0)
        e.Graphics.DrawString("linke Maus = vor", New Font("Times New Roman", 10), Brushes.Black, 0, 15)
        e.Graphics.DrawString("rechte Maus = zurück", New Font("Times New Roman", 10), Brushes.Black, 0, 30)
        e.Graphics.DrawString("Space = weiter", New Font("Times New Roman", 10), Brushes.Black, 0, 45)
    End Sub


    Private Sub RasterImageViewer1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles RasterImageViewer1.MouseDown
        Dim richtung As Integer
        If e.Button = Windows.Forms.MouseButtons.Left Then
            richtung = -1
        End If
        If e.Button = Windows.Forms.MouseButtons.Right Then
            richtung = 1
        End If
        If Timer1.Enabled Then
            Timer1.Enabled = False
            PictureBox1.Visible = True
        Else
            While (True)    ' damit gleich das vorherige Bild angezeigt wird
                i = i + richtung
                If i > ClassThumbBild.count Then i = 1
                If i < 1 Then i = ClassThumbBild.count
                If bild(i).anzuzeigen = True Then
                    RasterImageViewer1.Image = bild(i).load
                    Exit While
                End If
            End While
        End If

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub PictureBox1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        Dim richtung As Integer
        If e.Button = Windows.Forms.MouseButtons.Left Then
            richtung = -1
        End If
        If e.Button = Windows.Forms.MouseButtons.Right Then
            richtung = 1
        End If
        If Timer1.Enabled Then
            Timer1.Enabled = False
            PictureBox1.Visible = True
        Else
            While (True)    ' damit gleich das vorherige Bild angezeigt wird
                i = i + richtung
                If i > ClassThumbBild.count Then i = 1
                If i < 1 Then i = ClassThumbBild.count
                If bild(i).anzuzeigen = True Then
                    RasterImageViewer1.Image = bild(i).load
                    Exit While
                End If
            End While
        End If
    End Sub

    Private Sub FrmDiashow_Closed(sender As Object, e As System.EventArgs) Handles Me.Closed
        Timer1.Enabled = False
    End Sub

    Private Sub RasterImageViewer1_Click(sender As Object, e As System.EventArgs) Handles RasterImageViewer1.Click

    End Sub
End Class
