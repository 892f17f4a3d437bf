Imports TelreNor

Namespace Tests

    ' TelreNor: Ordner ansehen, Bilder auswählen, Bilder pro Zeile, Sortierung, Seiten und Leisten
    ' (die Handler in FrmMain, wie Baum, Maus, Menü und Werkzeugleiste sie auslösen).
    <TestFixture, Apartment(Threading.ApartmentState.STA)>
    Public Class BrowseTest

        ''' <summary>
        ''' The folder sits under My Documents because OrdnerWählen looks for a child named
        ''' Testbilder under node 1 of the tree.
        ''' </summary>
        Private ordner As String
        ''' <summary>
        ''' Texte collects the messages shown while meldungen runs; OrdnerWählen clears it before
        ''' each test.
        ''' </summary>
        Private meldungen As New Meldungen

        ''' <summary>
        ''' The ini lies next to the program; it is deleted before the start and after the last
        ''' test, so sorting starts from its default.
        ''' </summary>
        Private ReadOnly ini As String = IO.Path.Combine(Application.StartupPath, "sff.ini")

        Private ReadOnly Property form As FrmMain
            Get
                ' Read through ModInit on each access, since ModInit.starten creates formmain.
                Return ModInit.formmain
            End Get
        End Property

        ' Fünf Bilder: Name, Datum und Größe ergeben je eine andere Reihenfolge.
        <OneTimeSetUp>
        Public Sub Starten()
            ordner = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Testbilder")
            ' Leftovers are removed so the folder holds exactly five files; the count "5" checked
            ' later depends on it.
            If IO.Directory.Exists(ordner) Then IO.Directory.Delete(ordner, True)
            IO.Directory.CreateDirectory(ordner)
            ' Names give the order a to e; the years give the date order e 2015, b 2017, d 2019, a
            ' 2021, c 2023, which the date sort test expects.
            bildDatei("a_see.jpg", 320, 240, Imaging.ImageFormat.Jpeg, 2021)
            bildDatei("b_wald.bmp", 200, 150, Imaging.ImageFormat.Bmp, 2017)
            bildDatei("c_berg.gif", 120, 160, Imaging.ImageFormat.Gif, 2023)
            bildDatei("d_haus.jpg", 64, 48, Imaging.ImageFormat.Jpeg, 2019)
            bildDatei("e_boot.bmp", 90, 60, Imaging.ImageFormat.Bmp, 2015)
            ' Ein erster Start: die Sortierung kommt aus keiner ini früherer Läufe
            IO.File.Delete(ini)
            ' Messages from ModInit.starten are already captured.
            meldungen.Start()
            ModInit.starten()
            form.Show()
            ' Lets the shown form handle its pending window messages before the first test.
            Application.DoEvents()
        End Sub

        Private Sub bildDatei(ByVal name As String, ByVal breite As Integer, ByVal höhe As Integer, ByVal format As Imaging.ImageFormat, ByVal jahr As Integer)
            Dim datei = IO.Path.Combine(ordner, name)
            Using bmp As New Bitmap(breite, höhe)
                Using g = Graphics.FromImage(bmp)
                    ' The red channel is jahr Mod 256, so each file gets different content.
                    g.Clear(Color.FromArgb(jahr Mod 256, 90, 160))
                    g.FillEllipse(Brushes.Yellow, 0, 0, breite \ 2, höhe \ 2)
                End Using
                bmp.Save(datei, format)
            End Using
            ' Set after Save, because Save stamps the file with the current time; a fixed day of
            ' the given year.
            IO.File.SetLastWriteTime(datei, New Date(jahr, 6, 1))
        End Sub

        <OneTimeTearDown>
        Public Sub Beenden()
            meldungen.Halt()
            ' The loading thread stops before the form it works for is disposed.
            ladethreadBeenden()
            form.Dispose()
            IO.Directory.Delete(ordner, True)
            IO.File.Delete(ini)
        End Sub

        ' Wie ein Klick auf den Ordner im Baum "eigene Dateien".
        <SetUp>
        Public Sub OrdnerWählen()
            meldungen.Texte.Clear()
            ' Node 1 is selected and expanded first so its children exist; First throws if
            ' Testbilder is not among them.
            Dim eigene As TreeNode = form.TreeViewArbeitsplatz.Nodes(1)
            form.TreeViewArbeitsplatz.SelectedNode = eigene
            eigene.Expand()
            form.TreeViewArbeitsplatz.SelectedNode = eigene.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Testbilder")
            Application.DoEvents()
        End Sub

        Private Function namen() As String()
            ' File names of the entries from seite, in the order they are shown.
            Return seite().Select(Function(b) IO.Path.GetFileName(b.file)).ToArray()
        End Function

        ' Linke Taste auf die Mitte des Bilds (Nothing: auf leeren Platz), mit Strg oder Umschalt
        ' ("ctrl", "shift") wirklich gedrückt: xdotool schickt die Taste an das Fenster.
        Private Sub klick(ByVal b As ClassThumbBild, Optional ByVal taste As String = Nothing)
            ' The key is held before both mouse events and released after them, so the handlers
            ' see it in Control.ModifierKeys.
            If taste IsNot Nothing Then xdotool("keydown", taste)
            ' Without a picture the click lands 2 px from the left and bottom of PanelSeite.
            Dim p = If(b Is Nothing, New Point(2, form.PanelSeite.ClientSize.Height - 2), New Point(b.x + b.breite \ 2, b.y + b.höhe \ 2))
            auslösen(form.PanelSeite, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
            auslösen(form.PanelSeite, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
            If taste IsNot Nothing Then xdotool("keyup", taste)
        End Sub

        Private Sub xdotool(ByVal art As String, ByVal taste As String)
            Process.Start("xdotool", art & " --window " & form.Handle.ToInt64() & " " & taste).WaitForExit()
            ' Waits up to 3000 ms until the key state matches: after keydown some modifier must be
            ' down (None = False), after keyup none (None = True).
            Assert.IsTrue(warten(Function() (Control.ModifierKeys = Keys.None) = (art = "keyup"), 3000), "xdotool " & art & " " & taste)
        End Sub

        Private Function gewählt() As String()
            Return seite().Where(Function(b) b.selektiert).Select(Function(b) IO.Path.GetFileName(b.file)).ToArray()
        End Function

        <Test>
        Public Sub OrdnerZeigtVorschaubilderUndOrdnerinformation()
            ' Name order is the default, since no ini from earlier runs exists.
            Assert.AreEqual({"a_see.jpg", "b_wald.bmp", "c_berg.gif", "d_haus.jpg", "e_boot.bmp"}, namen())
            Assert.AreEqual(ClassTabPage.MyTabpage.Ordner, ModInit.tab.TabpageRechtsStatus)
            Assert.IsTrue(form.PanelTabPageOrdnerinfo.Visible)
            Assert.AreEqual("Testbilder", form.TextBoxOrdnerName.Text)
            Assert.AreEqual("5", form.TextBoxOrdnerAnzahl.Text)
            ' Der Ladethread lädt jedes gezeichnete Bild
            Dim bis = Now.AddSeconds(20)
            ' Thumbnails load on another thread; the loop pumps messages and polls every 20 ms for
            ' up to 20 s.
            Do Until seite().All(Function(b) b.geladen) OrElse Now > bis
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            Assert.IsTrue(seite().All(Function(b) b.geladen AndAlso b.image IsNot Nothing), "alle Vorschaubilder geladen")
            ' Entry 1 is b_wald, and breiteBild and höheBild hold its source size 200×150.
            Assert.AreEqual(New Size(200, 150), New Size(seite()(1).breiteBild, seite()(1).höheBild))
        End Sub

        <Test>
        Public Sub KlickStrgUmschaltUndAllesWählenZeigenDasBild()
            Dim b = seite()
            ' A plain click selects only that picture and switches the right side to the picture
            ' page, with name without extension and size.
            klick(b(1))
            Assert.AreEqual({"b_wald.bmp"}, gewählt())
            Assert.AreEqual(ClassTabPage.MyTabpage.Bild, ModInit.tab.TabpageRechtsStatus)
            Assert.AreEqual("b_wald", form.TextBoxBilddatei.Text)
            Assert.AreEqual("200", form.TextBoxBildBreite.Text)
            Assert.AreEqual("150", form.TextBoxBildHöhe.Text)

            ' Ctrl adds to the selection, and the text box follows the last clicked picture.
            klick(b(3), "ctrl")
            Assert.AreEqual({"b_wald.bmp", "d_haus.jpg"}, gewählt())
            Assert.AreEqual("d_haus", form.TextBoxBilddatei.Text)
            ' Strg auf ein gewähltes Bild nimmt es heraus; die Seite zeigt das verbliebene
            klick(b(3), "ctrl")
            Assert.AreEqual({"b_wald.bmp"}, gewählt())
            Assert.AreEqual("b_wald", form.TextBoxBilddatei.Text)
            Assert.AreEqual(ClassTabPage.MyTabpage.Bild, ModInit.tab.TabpageRechtsStatus)

            ' Umschalt wählt vom zuletzt mit Strg oder allein geklickten Bild bis hier
            klick(b(0))
            klick(b(2), "shift")
            ' The range 0 to 2 runs from a_see, clicked last without Shift, to c_berg.
            Assert.AreEqual({"a_see.jpg", "b_wald.bmp", "c_berg.gif"}, gewählt())
            Assert.AreEqual("c_berg", form.TextBoxBilddatei.Text)

            ' Ein Klick in eine Mehrfachauswahl lässt nur dieses Bild gewählt
            klick(b(1))
            Assert.AreEqual({"b_wald.bmp"}, gewählt())

            ' A click on empty space clears the selection and returns to the folder page.
            klick(Nothing)
            Assert.IsEmpty(gewählt())
            Assert.AreEqual(ClassTabPage.MyTabpage.Ordner, ModInit.tab.TabpageRechtsStatus)

            form.MenuItemAlleMarkieren.PerformClick()
            Assert.AreEqual(5, gewählt().Length)
            ' With all five selected, the text box shows the first picture.
            Assert.AreEqual("a_see", form.TextBoxBilddatei.Text)
        End Sub

        ' Strg wird losgelassen, während ein Dialog offen ist: der nächste Klick ohne Taste wählt
        ' nur sein Bild.
        <Test>
        Public Sub KlickNachEinemDialogNimmtDieTastenWieSieSind()
            Dim b = seite()
            klick(b(0))
            ' Only the form's KeyDown handler sees Ctrl; the real key stays up, so ModifierKeys is
            ' None at the next click.
            auslösen(form, "OnKeyDown", New KeyEventArgs(Keys.ControlKey Or Keys.Control))
            ' The info dialog opens between key and click; the click must still select only
            ' b_wald.
            form.MenuItemInfo.PerformClick()
            klick(b(1))
            Assert.AreEqual({"b_wald.bmp"}, gewählt())
        End Sub

        ' Vorschaubilder nebeneinander in der ersten Zeile
        Private Function ersteZeile() As Integer
            Dim b = seite()
            ' Counts thumbnails sharing the y of the first one.
            Return b.Count(Function(x) x.y = b(0).y)
        End Function

        <Test>
        Public Sub BilderProZeileAusMenüLeisteKontextmenüUndFenstergröße()
            form.MenuItemAnzahl1.PerformClick()
            Assert.AreEqual(1, ersteZeile())
            ' design(n, 1) is the thumbnail width expected for n pictures per row, here for one.
            Assert.AreEqual(ModInit.design(1, 1), seite()(0).breite)

            auslösen(form.ToolBar1, "OnButtonClick", New ToolBarButtonClickEventArgs(form.ToolBarButtonBilder4))
            Assert.AreEqual(4, ersteZeile())
            ' The toolbar sets four per row and marks its button as pushed.
            Assert.IsTrue(form.ToolBarButtonBilder4.Pushed)

            Assert.AreSame(form.ContextMenuAnzahlBilder, form.PanelSeite.ContextMenu)
            form.MenuItemBild10.PerformClick()
            ' Ten per row are asked for, but only five pictures exist, so the first row holds all
            ' five.
            Assert.AreEqual(5, ersteZeile())
            Assert.AreEqual(ModInit.design(10, 1), seite()(0).breite)

            ' Eine andere Fensterbreite legt die Bilder nach TimerZoomSet neu aus
            Dim breite = seite()(0).breite
            ' A wider window starts TimerZoomSet; the loop waits up to 3 s for the width of the
            ' first thumbnail to change.
            form.Width += 200
            Dim bis = Now.AddSeconds(3)
            Do While seite()(0).breite = breite AndAlso Now < bis
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            Assert.Greater(seite()(0).breite, breite)
            ' The timer switches itself off after laying out once.
            Assert.IsFalse(form.TimerZoomSet.Enabled)
        End Sub

        <Test>
        Public Sub SortierungNachDatumUndGrößeMitEinemHaken()
            ' Files are read before sorting so the expected size order comes from the real file
            ' lengths, which depend on the encoders.
            Dim dateien = New IO.DirectoryInfo(ordner).GetFiles()
            form.MenuItemSortDatum.PerformClick()
            ' Date order is oldest first, matching the years set in Starten; only one sort item
            ' carries a check.
            Assert.AreEqual({"e_boot.bmp", "b_wald.bmp", "d_haus.jpg", "a_see.jpg", "c_berg.gif"}, namen())
            Assert.AreEqual({False, True, False}, {form.MenuItemSortName.Checked, form.MenuItemSortDatum.Checked, form.MenuItemSortGröße.Checked})

            form.MenuItemSortGröße.PerformClick()
            Assert.AreEqual(dateien.OrderBy(Function(f) f.Length).Select(Function(f) f.Name).ToArray(), namen())
            Assert.AreEqual({False, False, True}, {form.MenuItemSortName.Checked, form.MenuItemSortDatum.Checked, form.MenuItemSortGröße.Checked})

            ' Die gespeicherte Sortierung setzt beim Laden den Haken
            parameter_speichern()
            ' Clearing the check and setting Sortierung to 0 makes sure parameter_laden restores
            ' both from the saved file; 2 is the value stored for size.
            form.MenuItemSortGröße.Checked = False
            ModInit.foto.Sortierung = 0
            parameter_laden()
            Assert.AreEqual(2, ModInit.foto.Sortierung)
            Assert.IsTrue(form.MenuItemSortGröße.Checked)

            ' Back to name order, the default that the other tests expect.
            form.MenuItemSortName.PerformClick()
            Assert.AreEqual({"a_see.jpg", "b_wald.bmp", "c_berg.gif", "d_haus.jpg", "e_boot.bmp"}, namen())
            Assert.AreEqual({True, False, False}, {form.MenuItemSortName.Checked, form.MenuItemSortDatum.Checked, form.MenuItemSortGröße.Checked})
        End Sub

        <Test>
        Public Sub OrdnerlisteUndBildoptionenAusUndWiederEin()
            form.MenuItemOrdnerliste.PerformClick()
            ' The menu hides the button panel and shows the toolbar button that brings it back;
            ' the toolbar button reverses both.
            Assert.IsFalse(form.PanelSteuerbuttons.Visible)
            Assert.IsFalse(form.MenuItemOrdnerliste.Checked)
            Assert.IsTrue(form.ToolBarButtonOrdnerliste.Visible)
            auslösen(form.ToolBar1, "OnButtonClick", New ToolBarButtonClickEventArgs(form.ToolBarButtonOrdnerliste))
            Assert.IsTrue(form.PanelSteuerbuttons.Visible)
            Assert.IsTrue(form.MenuItemOrdnerliste.Checked)
            Assert.IsFalse(form.ToolBarButtonOrdnerliste.Visible)

            auslösen(form.PictureBoxButtonBildbearbeitung, "OnClick", EventArgs.Empty)
            ' The picture box hides the tab panel; the menu item shows it again and hides the
            ' toolbar button.
            Assert.IsFalse(form.PanelTabPage.Visible)
            Assert.IsTrue(form.ToolBarButtonBildoptionen.Visible)
            form.MenuItemBildoptionen.PerformClick()
            Assert.IsTrue(form.PanelTabPage.Visible)
            Assert.IsFalse(form.ToolBarButtonBildoptionen.Visible)
        End Sub

        <Test>
        Public Sub HistogrammSeiteZeichnetDieVorschau()
            Dim b = seite()(0)
            Dim bis = Now.AddSeconds(20)
            ' Waits up to 20 s for the first thumbnail to load before selecting it.
            Do Until b.geladen OrElse Now > bis
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            klick(b)
            auslösen(form.PictureBoxTabPage3, "OnClick", EventArgs.Empty)
            ' Clicking the third picture box selects tab 3 and swaps the visible panels.
            Assert.AreEqual(3, ModInit.tab.TabpageRechtsSelect)
            Assert.IsTrue(form.PanelTabPage3.Visible)
            Assert.IsFalse(form.PanelTabPage1.Visible)

            Dim box = form.PictureBoxHistogramm
            Using bmp As New Bitmap(box.Width, box.Height)
                box.DrawToBitmap(bmp, New Rectangle(Point.Empty, box.Size))
                ' The box is drawn into a bitmap; any black pixel on the row 3 px above the bottom
                ' counts as a drawn bar.
                Dim balken = Enumerable.Range(0, box.Width).Count(Function(x) bmp.GetPixel(x, box.Height - 3).ToArgb() = Color.Black.ToArgb())
                Assert.Greater(balken, 0, "Balken gezeichnet")
            End Using
        End Sub

        <Test>
        Public Sub InfoNenntProgrammUndVersion()
            form.MenuItemInfo.PerformClick()
            ' Exactly one message: program name and version on two lines.
            Assert.AreEqual({"SYDENOR-Foto" & vbNewLine & "Version 1.03"}, meldungen.Texte)
        End Sub

    End Class

End Namespace
