''' <summary>
''' Spielt die Diashow aus diashowBild(1..ClassDiashowBild.count) ab: jedes Bild mit seinem
''' Überblendeffekt über diashow.paint, seinen Menütexten und seinem Sound.
''' </summary>
Public Class FrmDiashow2

#Region "globale Variablen"
    'Flächen der Menütexte 1 bis 5 für die Bildsprünge
    Friend menüRec(5) As RectangleF
#End Region

    Private Sub FrmDiashow2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form takes the full bounds of the primary screen.
        Me.Bounds = Screen.PrimaryScreen.Bounds
        Me.BackColor = diashow.Hintergrundfarbe
        PicBox2.BackColor = diashow.Hintergrundfarbe
        ' A Sounddatei of Nothing compares like an empty string, so no background music is
        ' started.
        If diashow.Sounddatei > "" Then
            ClassSFTool.PlaySound(diashow.Sounddatei, True, True, False, True)
        End If
    End Sub

    Private Sub FrmDiashow2_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        'erstes Bild über den Timer, wenn das Form gezeichnet ist
        ClassDiashowBild.index = 0
        ' Index 0 plus the tick's +1 makes picture 1 the first shown, about 200 ms after the form
        ' appears.
        Timer1.Interval = 200
        Timer1.Enabled = True
    End Sub

    '--------------------------------------------------------------------------------
    '   Beschreibung:       zeigt das Bild nr; nach dem letzten Bild von vorn (Endlos) oder Ende
    '   Argumente:          nr = Stelle in diashowBild
    '--------------------------------------------------------------------------------
    Friend Sub zeigeBild(ByVal nr As Integer)
        ' The timer is stopped while a picture and its transition are drawn, so no tick can start
        ' the next picture in between. It is re-armed at the end only for pictures that do not
        ' wait.
        Timer1.Enabled = False
        ' Past the last picture, the show closes unless Endlos is set and the list is not empty.
        ' With count 3 and Endlos, nr 4 becomes 1.
        If nr > ClassDiashowBild.count Then
            If diashow.Endlos = False Or ClassDiashowBild.count = 0 Then
                Me.Close()
                Exit Sub
            End If
            nr = 1
        End If
        ' Set before paint, because paint takes the captions from
        ' diashowBild(ClassDiashowBild.index).
        ClassDiashowBild.index = nr
        With diashowBild(nr)
            'ein Katalog hält Verknüpfungen (.Verk): ihr erstes Feld ist das Bild
            Dim datei As String = diashow.Pfad & "\" & .Bilddatei
            ' For a .Verk file, datei is overwritten with the stored value, which is then used as
            ' the path as it stands, without Pfad.
            If UCase(IO.Path.GetExtension(datei)) = ".VERK" Then FileOpen(9, datei, OpenMode.Input) : Input(9, datei) : FileClose(9)
            ' Reading the bytes first means the file is not held open. paint disposes bild, so it
            ' must not be used after that call.
            Dim bild As Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(datei)))
            Dim rec As Rectangle = Rectangle.Round(sf.recEinpassen(New RectangleF(0, 0, PicBox2.Width, PicBox2.Height), bild.Size))
            Dim gr As Graphics = PicBox2.CreateGraphics()
            diashow.paint(gr, bild, rec, PicBox2.Size, .Überblendefekt)
            ' Slot 0 is Nothing, so texte(i) lines up with menüRec(i). The menu is drawn after
            ' paint, so it lies on top of the finished frame.
            menüZeichnen(gr, rec, New String() {Nothing, .MenüText1, .MenüText2, .MenüText3, .MenüText4, .MenüText5})
            gr.Dispose()
            If .SounddateiHintergrund > "" Then
                ClassSFTool.PlaySound(.SounddateiHintergrund, True, False, False, True)
            End If
            If .Warte = False Then
                ' Anzeigedauer is in seconds. For example, 3 gives 3000 ms.
                Timer1.Interval = .Anzeigedauer * 1000
                Timer1.Enabled = True
            End If
        End With
    End Sub

    'Menütexte links im Bild untereinander schreiben und ihre Flächen merken
    Private Sub menüZeichnen(ByVal gr As Graphics, ByVal rec As Rectangle, ByVal texte() As String)
        Dim schriftstil As FontStyle = FontStyle.Regular
        If diashow.MenüFontKursiv Then schriftstil = schriftstil Or FontStyle.Italic
        If diashow.MenüFontBold Then schriftstil = schriftstil Or FontStyle.Bold
        If diashow.MenüFontUnderline Then schriftstil = schriftstil Or FontStyle.Underline
        If diashow.MenüFontStrike Then schriftstil = schriftstil Or FontStyle.Strikeout
        Dim menüfont As New Font(diashow.MenüFontname, diashow.MenüFontgröße, schriftstil)
        Dim menübrush As New SolidBrush(diashow.Menüfarbe)
        ' The menu starts 20 pixels right of the picture's left edge and a third of the way down.
        ' With rec.Y = 0 and a height of 900 it starts at y = 300.
        Dim punkt As New PointF(rec.X + 20, rec.Y + rec.Height / 3)
        For i As Integer = 1 To 5
            ' Reset for every picture, so click areas from the previous picture cannot match.
            ' Empty texts keep an empty rectangle that contains no point.
            menüRec(i) = RectangleF.Empty
            If texte(i) > "" Then
                ' Each text goes directly below the previous one, and empty slots leave no gap.
                menüRec(i) = New RectangleF(punkt, gr.MeasureString(texte(i), menüfont))
                gr.DrawString(texte(i), menüfont, menübrush, punkt)
                punkt.Y += menüRec(i).Height
            End If
        Next
    End Sub

    Private Sub PicBox2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicBox2.MouseClick
        With diashowBild(ClassDiashowBild.index)
            Dim sprung() As String = {Nothing, .MenüBildSprung1, .MenüBildSprung2, .MenüBildSprung3, .MenüBildSprung4, .MenüBildSprung5}
            For i As Integer = 1 To 5
                ' The first menu area hit decides. A hit without a valid jump target does nothing
                ' and does not advance.
                If menüRec(i).Contains(e.X, e.Y) Then
                    ' getIndex gives -1 for an unknown name, which the > 0 test rejects.
                    If sprung(i) > "" AndAlso diashow.getIndex(sprung(i)) > 0 Then
                        zeigeBild(diashow.getIndex(sprung(i)))
                    End If
                    Exit Sub
                End If
            Next
            ' A click outside the menu advances only on a picture that waits for input.
            If .Warte Then zeigeBild(ClassDiashowBild.index + 1)
        End With
    End Sub

    Private Sub FrmDiashow2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Any key other than Escape advances, but only on a waiting picture.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf diashowBild(ClassDiashowBild.index).Warte Then
            zeigeBild(ClassDiashowBild.index + 1)
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        zeigeBild(ClassDiashowBild.index + 1)
    End Sub

    Private Sub FrmDiashow2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Stops further ticks, so zeigeBild is not called after the form has closed.
        Timer1.Enabled = False
        Try
            ClassSFTool.StopSound()
        Catch ex As NullReferenceException
            ' Mono gibt den VB-String Nothing nach dem Aufruf zurück und wirft dabei; der Stopp ist schon erfolgt.
        End Try
    End Sub

End Class
