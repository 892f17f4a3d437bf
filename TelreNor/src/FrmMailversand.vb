' Sends the image files in anhang by mail as resized, recompressed copies saved under sf.PfadTemp.
' Load fills the fields from foto, and every edit or slider move writes straight back to foto, so
' settings are kept even when nothing is sent. Sending needs a server, an address with "@" and a
' sender: each image is copied, the copy paths go to ClassSFTool.MailSenden, then the copies are
' deleted and the form closes. An exception on the way is shown and logged, and the form stays
' open.
Option Strict On
Option Explicit On 

Public Class FrmMailversand
    Private Sub Button2_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                              Handles ButtonAbbruch.Click
        ' Closes without sending; the entered settings are already in foto, stored by the change
        ' handlers as they were typed.
        Me.Close()
    End Sub

    Private Sub ButtonVersenden_Click(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) _
                                      Handles ButtonVersenden.Click
        If TextBoxServer.Text > "" Then
            Try
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                ' Without "@" in the address or with an empty sender nothing is sent and no
                ' message appears; control falls through to the cursor reset and the form stays
                ' open.
                If InStr(TextBoxMailadresse.Text, "@") > 0 And TextBoxVon.Text > "" Then

                    ' The size slider is read as a percent: 50 gives 0.5, so a 1600x1200 image
                    ' becomes 800x600; at 100 or more the image keeps its size.
                    Dim FaktorBild As Single = CSng(TrackBarBildgröße.Value / 100)
                    Dim kompression As Integer = TrackBarKopression.Value
                    Dim mC As New Leadtools.Codecs.RasterCodecs
                    Dim Bild As Leadtools.IRasterImage
                    Dim aktname As String
                    Dim i As Integer
                    Dim Format As Leadtools.RasterImageFormat
                    Dim kopie(anhang.GetUpperBound(0)) As String
                    Cursor.Current = Cursors.WaitCursor
                    ProgressBar1.Visible = True
                    ' The bar takes one step per attachment before each load, so it reaches
                    ' Maximum with the last file.
                    ProgressBar1.Maximum = anhang.Length
                    ' A new try after a failed one starts the bar again.
                    ProgressBar1.Value = 0
                    For i = 0 To anhang.GetUpperBound(0)
                        ProgressBar1.Value += 1
                        Bild = mC.Load(anhang(i))
                        Format = Bild.OriginalFormat
                        If FaktorBild < 1 Then
                            lead.größeNeu(Bild, CInt(Bild.Width * FaktorBild), CInt(Bild.Height * FaktorBild))
                        End If
                        ' At 3 or less the codec's JPEG quality is left unchanged; the setting
                        ' sits on mC, so it holds for every later save in this loop.
                        If kompression > 3 Then
                            mC.Options.Jpeg.Save.QualityFactor = kompression
                        End If
                        aktname = IO.Path.GetFileName(anhang(i))
                        aktname = sf.PfadTemp & "\" & aktname
                        ' The mail carries the resized copies, and the delete loop below removes
                        ' only those copies, never the source files. anhang keeps the source
                        ' files, so a new try after a failed one starts from them again.
                        kopie(i) = aktname
                        ' The copy keeps the image's original format and bit depth, so only the
                        ' size and, for JPEG, the quality change.
                        mC.Save(Bild, aktname, Format, Bild.BitsPerPixel)
                    Next
                    'Mail versenden
                    ClassSFTool.MailSenden(TextBoxVon.Text, TextBoxMailadresse.Text, TextBoxBetreff.Text, TextBoxText.Text, kopie, TextBoxServer.Text, TextBoxBenutzer.Text, TextBoxPasswort.Text)

                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    'Temporäre bildatein löschen
                    For i = 0 To kopie.GetUpperBound(0)
                        IO.File.Delete(kopie(i))
                    Next

                    Me.Close()
                End If
            Catch ex As Exception
                sf.MSG("Mailversand", "001 Fehler beim Versenden der Mail: " & ex.Message, ClassSFTool.MyMessageBox.Ok)
                sf.fehlerLog("Mail 001 " & ex.Message)
            End Try
        Else
            sf.MSG("smtp-Server", "Bitte tragen Sie die Daten des SMTP-Servers (z.B. smtp.web.de) ein. Diese " & _
                   "Daten finden Sie auch in Ihrem Mailprogramm, wie z.B. Outlook unter Konten/Server). " & _
                   "Sie erhalten die Daten beim Einrichten eines Mailpostfachens.", ClassSFTool.MyMessageBox.Ok)
        End If
        ' Reached after a success, a failure or rejected input alike, so the wait cursor is reset
        ' in each case.
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub FrmMailversand_Load(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) _
                                         Handles MyBase.Load
        ' Setting the text boxes raises their TextChanged handlers, which write the same values
        ' back to foto; the stored slider values must lie within each trackbar's range, or setting
        ' Value throws.
        TextBoxBenutzer.Text = foto.mailBenutzer
        TextBoxMailadresse.Text = foto.mailAdresse
        TextBoxPasswort.Text = foto.mailPasswort
        TextBoxServer.Text = foto.mailServer
        TextBoxVon.Text = foto.mailVon
        TrackBarKopression.Value = foto.mailKompression
        TrackBarBildgröße.Value = foto.mailBildgröße
    End Sub

    Private Sub TextBoxMailadresse_TextChanged(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) _
                                               Handles TextBoxMailadresse.TextChanged
        ' Each field is stored in foto on every keystroke, the same fields Load reads from.
        foto.mailAdresse = TextBoxMailadresse.Text
    End Sub

    Private Sub TextBoxServer_TextChanged(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles TextBoxServer.TextChanged
        foto.mailServer = TextBoxServer.Text
    End Sub

    Private Sub TextBoxBenutzer_TextChanged(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) _
                                            Handles TextBoxBenutzer.TextChanged
        foto.mailBenutzer = TextBoxBenutzer.Text
    End Sub

    Private Sub TextBoxPasswort_TextChanged(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) _
                                            Handles TextBoxPasswort.TextChanged
        foto.mailPasswort = TextBoxPasswort.Text
    End Sub

    Private Sub TextBoxVon_TextChanged_1(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) _
                                       Handles TextBoxVon.TextChanged
        foto.mailVon = TextBoxVon.Text
    End Sub

    Private Sub TrackBarBildgröße_Scroll(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) _
                                          Handles TrackBarBildgröße.Scroll

        ' Scroll is raised by user moves, not by setting Value in Load, so foto changes here only
        ' when the slider is moved.
        foto.mailBildgröße = TrackBarBildgröße.Value

    End Sub

    Private Sub TrackBarKopression_Scroll(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) _
                                         Handles TrackBarKopression.Scroll
        foto.mailKompression = TrackBarKopression.Value
    End Sub

End Class
