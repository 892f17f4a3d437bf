Imports SF_Diashow

Namespace Tests

    ' Der Player SFDiashow: Show laden (ladenXML/check) und in FrmDiashow2 abspielen.
    <TestFixture, Apartment(Threading.ApartmentState.STA)>
    Public Class SFDiashowTest

        ''' <summary>
        ''' Each test gets its own temporary folder, created in Vorbereiten and deleted with
        ''' everything in it by Aufräumen.
        ''' </summary>
        Private ordner As String

        <SetUp>
        Public Sub Vorbereiten()
            ' The GUID in "N" format is 32 hex digits with no hyphens, so folder names never clash
            ' between tests or runs.
            ordner = IO.Path.Combine(IO.Path.GetTempPath(), "sfdiashow-" & Guid.NewGuid().ToString("N"))
            IO.Directory.CreateDirectory(ordner)
            For Each name As String In {"a.jpg", "b.jpg", "c.jpg"}
                ' Three real 320×240 JPEG files of one colour give ladenXML and the player
                ' pictures they can actually open; their content does not matter.
                Using bmp As New Bitmap(320, 240)
                    Graphics.FromImage(bmp).Clear(Color.SteelBlue)
                    bmp.Save(IO.Path.Combine(ordner, name), Imaging.ImageFormat.Jpeg)
                End Using
            Next
            ' The shared ModInit objects are replaced for every test, so nothing loaded or played
            ' by an earlier test carries over; the program path and the show path both point at
            ' the temporary folder.
            ModInit.sf = New ClassSFTool()
            ModInit.sf.Init()
            ModInit.sf.PfadProgramm = ordner
            ModInit.diashow = New ClassDiashow()
            ModInit.diashowBild(0) = New ClassDiashowBild()
            ModInit.diashow.DiashowGeschwindigkeit = 40
            ModInit.diashow.Pfad = ordner
        End Sub

        <TearDown>
        Public Sub Aufräumen()
            IO.Directory.Delete(ordner, True)
        End Sub

        ' Schreibt SFDiashow.xml mit den Optionen und den Bild-Elementen und lädt die Show.
        Private Sub laden(ByVal optionen As String, ByVal ParamArray bilder() As String)
            ' The options string goes between Anzeigedauer and Überblendeffekt, so an empty string
            ' leaves just those two options; each entry in bilder is the inner content of one Bild
            ' element and may hold several child elements.
            Dim xml As String = "<?xml version=""1.0"" encoding=""utf-8""?><Diashow><Optionen><Anzeigedauer>1</Anzeigedauer>" &
                optionen & "<Überblendeffekt>0</Überblendeffekt></Optionen><Diashowbilder>"
            For Each bild As String In bilder
                xml &= "<Bild>" & bild & "</Bild>"
            Next
            ' The file is written fresh before every load, so each test plays only the show it
            ' describes.
            IO.File.WriteAllText(IO.Path.Combine(ordner, "SFDiashow.xml"), xml & "</Diashowbilder></Diashow>")
            ModInit.diashow.ladenXML()
        End Sub

        Private Function starten() As FrmDiashow2
            ' Show rather than ShowDialog keeps the test thread free; warten pumps messages with
            ' DoEvents, which lets the form's timer advance the pictures while the test polls.
            Dim form As New FrmDiashow2()
            form.Show()
            Assert.IsTrue(warten(Function() ClassDiashowBild.index = 1, 3000), "erstes Bild")
            Return form
        End Function

        <Test>
        Public Sub SpieltBilderNacheinanderUndEndet()
            laden("<Endlos>False</Endlos>", "<Bilddatei>a.jpg</Bilddatei>", "<Bilddatei>b.jpg</Bilddatei>", "<Bilddatei>c.jpg</Bilddatei>")
            Dim form As FrmDiashow2 = starten()
            Assert.IsTrue(warten(Function() ClassDiashowBild.index = 2, 2500), "zweites Bild")
            Assert.IsTrue(warten(Function() ClassDiashowBild.index = 3, 2500), "drittes Bild")
            ' With Endlos False the form is expected to dispose itself after the third picture,
            ' without the test closing it.
            Assert.IsTrue(warten(Function() form.IsDisposed, 2500), "Ende nach dem letzten Bild")
        End Sub

        <Test>
        Public Sub EndlosBeginntVonVorn()
            laden("<Endlos>True</Endlos>", "<Bilddatei>a.jpg</Bilddatei>", "<Bilddatei>b.jpg</Bilddatei>")
            Dim form As FrmDiashow2 = starten()
            Assert.IsTrue(warten(Function() ClassDiashowBild.index = 2, 2500))
            ' With two pictures and Endlos True, the index goes 1, 2 and then back to 1 rather
            ' than ending.
            Assert.IsTrue(warten(Function() ClassDiashowBild.index = 1, 2500), "wieder erstes Bild")
            form.Close()
        End Sub

        <Test>
        Public Sub MenütextSpringtZumBild()
            laden("", "<Bilddatei>a.jpg</Bilddatei><MenüText2>Zu C</MenüText2><MenüBildSprung2>c.jpg</MenüBildSprung2><Warte>True</Warte>",
                  "<Bilddatei>b.jpg</Bilddatei>", "<Bilddatei>c.jpg</Bilddatei><Warte>True</Warte>")
            Dim form As FrmDiashow2 = starten()
            ' The click point is the centre of menu rectangle 2: a rectangle at (100, 50) sized
            ' 80×20 gives (140, 60).
            Dim mitte As PointF = form.menüRec(2).Location + New SizeF(form.menüRec(2).Width / 2, form.menüRec(2).Height / 2)
            ' auslösen calls OnMouseClick directly and then runs DoEvents, so the index can be
            ' checked at once without warten.
            auslösen(form.PicBox2, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, CInt(mitte.X), CInt(mitte.Y), 0))
            Assert.AreEqual(3, ClassDiashowBild.index)
            form.Close()
        End Sub

        <Test>
        Public Sub WarteBisTasteUndEscBeendet()
            laden("", "<Bilddatei>a.jpg</Bilddatei><Warte>True</Warte>", "<Bilddatei>b.jpg</Bilddatei><Warte>True</Warte>")
            Dim form As FrmDiashow2 = starten()
            ' This waits the full 1500 ms and expects the index still to be 1, because Warte keeps
            ' the picture beyond its display time.
            Assert.IsFalse(warten(Function() ClassDiashowBild.index <> 1, 1500), "wartet über die Anzeigedauer hinaus")
            auslösen(form, "OnKeyDown", New KeyEventArgs(Keys.Space))
            Assert.AreEqual(2, ClassDiashowBild.index)
            auslösen(form, "OnKeyDown", New KeyEventArgs(Keys.Escape))
            Assert.IsTrue(warten(Function() form.IsDisposed, 1000), "Esc schließt")
        End Sub

        <Test>
        Public Sub SoundHintergrundUndBild()
            ' If SFSOUND_LOG is unset, File.Exists returns False and no delete happens; deleting
            ' an old log means only this run's lines are compared.
            Dim log As String = Environment.GetEnvironmentVariable("SFSOUND_LOG")
            If IO.File.Exists(log) Then IO.File.Delete(log)
            ' Der Name einer Übergangs-Sounddatei davor hält das Laden nicht an
            laden("<SounddateiÜbergang>klick.wav</SounddateiÜbergang><SoundHintergrund>musik.wav</SoundHintergrund>", "<Bilddatei>a.jpg</Bilddatei><SoundDateiHintergrund>wind.wav</SoundDateiHintergrund><Warte>True</Warte>")
            ' The transition sound name is read into the options even though no such file exists
            ' in the folder.
            Assert.AreEqual("klick.wav", ModInit.diashow.SounddateiÜbergang)
            Dim form As FrmDiashow2 = starten()
            form.Close()
            ' The expected order is the looping background sound from the options, then the
            ' picture's own background sound, then a stop when the form closes.
            Assert.AreEqual({"sndPlaySound musik.wav 0x0B ASYNC NODEFAULT LOOP", "sndPlaySound wind.wav 0x03 ASYNC NODEFAULT", "sndPlaySound (stop) 0x00 SYNC"},
                            IO.File.ReadAllLines(log))
        End Sub

        ' Wie ausgeliefert liegt das Programm im Show-Ordner; gestartet wird es aus einem anderen
        ' Arbeitsordner (Verknüpfung) und spielt die Show neben sich bis zum Ende.
        <Test>
        Public Sub StartAusAnderemOrdnerSpieltDieShowNebenDemProgramm()
            ' The built player and its companion files are copied into the show folder, while the
            ' working directory is the temp path, so the show can only be found next to the
            ' executable.
            For Each datei As String In {"SFDiashow.exe", "SFDiashow.exe.config", "libwinmm.so"}
                IO.File.Copy(IO.Path.Combine(TestContext.CurrentContext.TestDirectory, datei), IO.Path.Combine(ordner, datei))
            Next
            IO.File.WriteAllText(IO.Path.Combine(ordner, "SFDiashow.xml"), "<?xml version=""1.0"" encoding=""utf-8""?><Diashow><Optionen>" &
                "<Anzeigedauer>1</Anzeigedauer><Überblendeffekt>0</Überblendeffekt></Optionen><Diashowbilder><Bild><Bilddatei>a.jpg</Bilddatei></Bild></Diashowbilder></Diashow>")
            Dim start As New ProcessStartInfo("mono", """" & IO.Path.Combine(ordner, "SFDiashow.exe") & """") With {
                .WorkingDirectory = IO.Path.GetTempPath(), .UseShellExecute = False}
            Using player As Process = Process.Start(start)
                ' After 20 seconds the process is killed, so a player stuck on an open message
                ' cannot hang the test run.
                Dim beendet As Boolean = player.WaitForExit(20000)
                If Not beendet Then player.Kill()
                Assert.IsTrue(beendet, "ohne Meldung ""Dateifehler"" gespielt und beendet")
                Assert.AreEqual(0, player.ExitCode)
            End Using
        End Sub

        <Test>
        Public Sub CheckNimmtFehlendeHerausUndUngelisteteJpegsAuf()
            laden("", "<Bilddatei>a.jpg</Bilddatei>", "<Bilddatei>fehlt.jpg</Bilddatei>", "<Bilddatei>b.jpg</Bilddatei>")
            ' After ladenXML alone, the missing fehlt.jpg is gone and the unlisted c.jpg on disk
            ' has been added, in the order a, b, c.
            Assert.AreEqual({"a.jpg", "b.jpg", "c.jpg"}, Enumerable.Range(1, ClassDiashowBild.count).Select(Function(i) ModInit.diashowBild(i).Bilddatei).ToArray())
        End Sub

    End Class

End Namespace
