Imports TelreNor
Imports netDumbster.smtp

Namespace Tests

    ' TelreNor, Ausgabe: Drucken (foto.druckSeite), Mailen (MenuItemMail, FrmMailversand),
    ' Hilfe/Homepage/Support (Shell-Aufrufe) und Freischalten (sf.ein, parameter_laden).
    <TestFixture, Apartment(Threading.ApartmentState.STA)>
    Public Class AusgabeTest

        Private ordner As String
        Private meldungen As New List(Of String)
        Private eingaben As New Queue(Of String)
        Private mailAusfüllen As Action(Of FrmMailversand)
        Private WithEvents uhr As New Timer With {.Interval = 50}

        <SetUp>
        Public Sub Vorbereiten()
            ordner = IO.Path.Combine(IO.Path.GetTempPath(), "ausgabe-" & Guid.NewGuid().ToString("N"))
            IO.Directory.CreateDirectory(ordner)
            If ModInit.formmain Is Nothing Then ModInit.starten()
            ModInit.sf.PfadProgramm = ordner
            ModInit.sf.vollversion = False
            ModInit.sf.trial = True
            ClassThumbBild.count = 0
            meldungen.Clear()
            eingaben.Clear()
            uhr.Start()
        End Sub

        <TearDown>
        Public Sub Aufräumen()
            uhr.Stop()
            ClassThumbBild.count = 0
            IO.Directory.Delete(ordner, True)
        End Sub

        ' Legt ein ausgewähltes Bild (320x240, eine Farbe) an, wie SelectPath es über bild(0).neu tut.
        Private Sub bildAuswählen(ByVal name As String, ByVal farbe As Color)
            Dim datei As String = IO.Path.Combine(ordner, name)
            Using bmp As New Bitmap(320, 240)
                Graphics.FromImage(bmp).Clear(farbe)
                bmp.Save(datei, Imaging.ImageFormat.Jpeg)
            End Using
            Dim id As Integer = bild(0).neu(datei)
            bild(id).selektiert = True
        End Sub

        ' Beantwortet die modalen Dialoge: FrmMsg mit der nächsten Eingabe und OK, FrmMailversand über
        ' mailAusfüllen. Per BeginInvoke, denn Mono ruft Tick nicht erneut auf, solange ein Tick läuft.
        Private Sub uhr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles uhr.Tick
            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                If TypeOf f Is FrmMsg AndAlso f.Visible AndAlso Not meldungen.Contains(f.Handle.ToString()) Then
                    Dim msg As FrmMsg = DirectCast(f, FrmMsg)
                    meldungen.Add(f.Handle.ToString())
                    meldungen.Add(msg.TextBox1.Text)
                    If msg.TextBoxEingabe.Visible AndAlso eingaben.Count > 0 Then msg.TextBoxEingabe.Text = eingaben.Dequeue()
                    msg.BeginInvoke(New Action(AddressOf msg.ButtonOk.PerformClick))
                ElseIf TypeOf f Is FrmMailversand AndAlso f.Visible AndAlso mailAusfüllen IsNot Nothing Then
                    Dim ausfüllen As Action(Of FrmMailversand) = mailAusfüllen
                    mailAusfüllen = Nothing
                    f.BeginInvoke(ausfüllen, f)
                End If
            Next
        End Sub

        <Test>
        Public Sub DruckenLegtDieAusgewähltenBilderNachDenEinstellungenAus()
            bildAuswählen("rot.jpg", Color.Red)
            bildAuswählen("grün.jpg", Color.Lime)
            bildAuswählen("blau.jpg", Color.Blue)
            foto.druckBildAnzahl = 2
            foto.druckRandLinks = 10 : foto.druckRandRechts = 10 : foto.druckRandOben = 10 : foto.druckRandUnten = 10
            foto.druckBildAbstandX = 10 : foto.druckBildAbstandY = 10
            ' Seite 827x1169 (A4 in 1/100 Zoll); Zellen 2x1: links ab x=39, rechts ab x=433, je 354 breit
            Dim seiten As New List(Of Bitmap)
            Dim weiter As Boolean = True
            Do While weiter And seiten.Count < 3
                Dim seite As New Bitmap(827, 1169)
                Dim gr As Graphics = Graphics.FromImage(seite)
                gr.Clear(Color.White)
                Dim args As New Printing.PrintPageEventArgs(gr, New Rectangle(0, 0, 827, 1169), New Rectangle(0, 0, 827, 1169), Nothing)
                foto.druckSeite(Nothing, args)
                gr.Dispose()
                seiten.Add(seite)
                weiter = args.HasMorePages
            Loop
            Assert.AreEqual(2, seiten.Count, "zwei Seiten für drei Bilder zu je zwei")
            Assert.AreEqual(Color.Red.ToArgb(), fast(seiten(0).GetPixel(216, 580)), "Seite 1 links")
            Assert.AreEqual(Color.Lime.ToArgb(), fast(seiten(0).GetPixel(610, 580)), "Seite 1 rechts")
            Assert.AreEqual(Color.Blue.ToArgb(), fast(seiten(1).GetPixel(216, 580)), "Seite 2 links")
            Assert.AreEqual(Color.White.ToArgb(), seiten(1).GetPixel(610, 580).ToArgb(), "Seite 2 rechts leer")
            Assert.AreEqual(Color.White.ToArgb(), seiten(0).GetPixel(20, 20).ToArgb(), "Rand bleibt frei")
        End Sub

        ' JPEG-Farben auf die reine Farbe runden
        Private Shared Function fast(ByVal c As Color) As Integer
            Return Color.FromArgb(If(c.R > 128, 255, 0), If(c.G > 128, 255, 0), If(c.B > 128, 255, 0)).ToArgb()
        End Function

        <Test>
        Public Sub MailVersendetDieAusgewähltenBilderVerkleinert()
            bildAuswählen("a.jpg", Color.Red)
            bildAuswählen("b.jpg", Color.Blue)
            foto.mailBildgröße = 50
            foto.mailKompression = 50
            Using server As SimpleSmtpServer = SimpleSmtpServer.Start(25)
                mailAusfüllen = Sub(frm)
                                    frm.TextBoxServer.Text = "127.0.0.1"
                                    frm.TextBoxVon.Text = "absender@example.com"
                                    frm.TextBoxMailadresse.Text = "empfaenger@example.com"
                                    frm.TextBoxBetreff.Text = "Bilder"
                                    frm.ButtonVersenden.PerformClick()
                                End Sub
                formmain.MenuItemMail.PerformClick()
                Assert.AreEqual(1, server.ReceivedEmailCount)
                Dim anlagen = server.ReceivedEmail(0).MessageParts.Where(Function(p) p.HeaderData.Contains("filename")).ToArray()
                Assert.AreEqual(2, anlagen.Length)
                For Each teil In anlagen
                    Using img As Image = Image.FromStream(New IO.MemoryStream(Convert.FromBase64String(teil.BodyData)))
                        Assert.AreEqual(Imaging.ImageFormat.Jpeg.Guid, img.RawFormat.Guid)
                        Assert.AreEqual(New Size(160, 120), img.Size)
                    End Using
                Next
            End Using
            Assert.That(meldungen, Has.Some.Contains("erfolgreich"))
            Assert.IsFalse(IO.File.Exists(anhang(0)), "verkleinerte Kopie gelöscht")
            Assert.IsTrue(IO.File.Exists(IO.Path.Combine(ordner, "a.jpg")), "Original bleibt")
        End Sub

        <Test>
        Public Sub MaildialogBleibtOhneServerOderOhneAtOffen()
            bildAuswählen("a.jpg", Color.Red)
            ReDim anhang(0)
            anhang(0) = bild(1).file
            Using server As SimpleSmtpServer = SimpleSmtpServer.Start(25)
                Dim frm As New FrmMailversand
                frm.Show()
                frm.TextBoxVon.Text = "absender@example.com"
                frm.TextBoxServer.Text = ""
                frm.TextBoxMailadresse.Text = "empfaenger@example.com"
                frm.ButtonVersenden.PerformClick()
                Assert.That(meldungen, Has.Some.Contains("SMTP-Servers"), "Hinweis auf den Server")
                Assert.IsTrue(frm.Visible, "ohne Server offen")
                frm.TextBoxServer.Text = "127.0.0.1"
                frm.TextBoxMailadresse.Text = "empfaenger.example.com"
                frm.ButtonVersenden.PerformClick()
                Assert.IsTrue(frm.Visible, "ohne @ offen")
                Assert.AreEqual(0, server.ReceivedEmailCount)
                frm.Close()
            End Using
        End Sub

        <Test>
        Public Sub HilfeUndProduktadressenStürzenOhneShellNichtAb()
            For Each eintrag As MenuItem In {formmain.MenuItemHilfe, formmain.MenuItemHomepage, formmain.MenuItemAktualisieren,
                                             formmain.MenuItemBestellen, formmain.MenuItemSupport, formmain.MenuItemVerbesserungsvorschlag}
                Assert.DoesNotThrow(Sub() eintrag.PerformClick(), eintrag.Text)
            Next
        End Sub

        <Test>
        Public Sub FreischaltenMitErfundenemSchlüsselBleibtTestversion()
            eingaben.Enqueue("Erika Muster")
            eingaben.Enqueue("4711")
            eingaben.Enqueue("123456")
            formmain.MenuItemFreischalten.PerformClick()
            Dim felder As String = String.Join(",", {"", "", "4711", "123456", "Erika Muster"}.Select(Function(f) Chr(34) & f & Chr(34)))
            Assert.That(IO.File.ReadAllText(IO.Path.Combine(ordner, "sf.ein")), Does.StartWith(felder), "Reihenfolge wie parameter_laden liest")
            Assert.IsFalse(sf.vollversion)
            Assert.IsTrue(sf.trial)
            Assert.That(meldungen.Last(), Does.Contain("Testversion"))
        End Sub

    End Class

End Namespace
