Imports TelreNor

Namespace Tests

    ' TelreNor: Kataloge, Bilder in einen Katalog ziehen, Ordner-Diashow, Diashow-Editor,
    ' Abspielen und Export für den Player SFDiashow.
    <TestFixture, Apartment(Threading.ApartmentState.STA)>
    Public Class KatalogTest

        ''' <summary>
        ''' Per-test temp folder with four 320×240 JPEGs.
        ''' </summary>
        Private bilder As String
        ''' <summary>
        ''' Random catalog name, so each test makes a new catalog under pathKatalog.
        ''' </summary>
        Private katalog As String
        ''' <summary>
        ''' Eingaben queues the answers handed to prompts: a catalog name or "ja" to confirm.
        ''' </summary>
        Private meldungen As New Meldungen

        <OneTimeSetUp>
        Public Sub Starten()
            ModInit.starten()
            ModInit.formmain.Show()
            ' Die Vorschaugröße nach dem Zeigen wählt den Ordner neu (zoomset): erst abwarten
            warten(Function() Not ModInit.formmain.TimerZoomSet.Enabled, 3000)
            meldungen.Start()
        End Sub

        <OneTimeTearDown>
        Public Sub Beenden()
            meldungen.Halt()
            ladethreadBeenden()
            ModInit.formmain.Dispose()
        End Sub

        <SetUp>
        Public Sub Vorbereiten()
            bilder = IO.Path.Combine(IO.Path.GetTempPath(), "bilder-" & Guid.NewGuid().ToString("N"))
            IO.Directory.CreateDirectory(bilder)
            For Each name As String In {"a.jpg", "b.jpg", "c.jpg", "d.jpg"}
                Using bmp As New Bitmap(320, 240)
                    Graphics.FromImage(bmp).Clear(Color.SteelBlue)
                    bmp.Save(IO.Path.Combine(bilder, name), Imaging.ImageFormat.Jpeg)
                End Using
            Next
            katalog = "K" & Guid.NewGuid().ToString("N").Substring(0, 8)
        End Sub

        <TearDown>
        Public Sub Aufräumen()
            ' Resets the show path so the next test does not start with this test's catalog open.
            ModInit.diashow.Pfad = ""
            IO.Directory.Delete(bilder, True)
            ' The check is needed because KatalogErstellenZeigenLöschen removes the catalog
            ' itself.
            If IO.Directory.Exists(katalogPfad()) Then IO.Directory.Delete(katalogPfad(), True)
        End Sub

        Private Function katalogPfad() As String
            Return ModInit.pathKatalog & "\" & katalog
        End Function

        Private Function knoten(ByVal name As String) As TreeNode
            ' Only top-level nodes are searched; Nothing when the name is absent, which the delete
            ' test relies on.
            For Each n As TreeNode In ModInit.formmain.TreeViewKatalog.Nodes
                If n.Text = name Then Return n
            Next
            Return Nothing
        End Function

        ' Bildschirmpunkt in der Mitte der Zeile des Knotens.
        Private Function knotenPunkt(ByVal n As TreeNode) As Point
            ' Bounds are in client coordinates; DragEventArgs carry screen coordinates, so the
            ' point is converted.
            Return ModInit.formmain.TreeViewKatalog.PointToScreen(New Point(n.Bounds.X + n.Bounds.Width \ 2, n.Bounds.Y + n.Bounds.Height \ 2))
        End Function

        ' Legt den Katalog über das Menü an, zieht die vier Bilder darauf und zeigt ihn.
        Private Sub katalogMitBildern()
            ' The name is queued before the menu click, which prompts for it.
            meldungen.Eingaben.Enqueue(katalog)
            ModInit.formmain.MenuItemNeuKatalog.PerformClick()
            ' Die Daten, die bilderZiehen beim Ziehen von PanelSeite mitgibt: die Dateinamen
            Dim daten As New DataObject(DataFormats.FileDrop, IO.Directory.GetFiles(bilder, "*.jpg"))
            Dim p As Point = knotenPunkt(knoten(katalog))
            ' The drop offers and allows only Link, with the four full paths from GetFiles.
            auslösen(ModInit.formmain.TreeViewKatalog, "OnDragDrop", New DragEventArgs(daten, 0, p.X, p.Y, DragDropEffects.Link, DragDropEffects.Link))
            ModInit.formmain.TreeViewKatalog.SelectedNode = knoten(katalog)
        End Sub

        ' Wenn ein Fenster T offen ist und bereit(f) gilt (höchstens 5 s), drückt Esc über taste(f).
        Private Sub escWenn(Of T As Form)(ByVal bereit As Func(Of T, Boolean), ByVal taste As Func(Of T, Control))
            Dim ende As DateTime = Now.AddSeconds(5)
            ' A WinForms timer ticks on the UI thread, so it keeps checking every 50 ms while the
            ' click that opens the window is still running.
            Dim uhr As New Timer With {.Interval = 50}
            AddHandler uhr.Tick, Sub()
                                     Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                     ' Until a T is open each tick returns; once one is open, Esc
                                     ' goes out as soon as bereit holds or 5 s have passed.
                                     If f Is Nothing OrElse Not (bereit(f) OrElse Now > ende) Then Return
                                     uhr.Stop()
                                     auslösen(taste(f), "OnKeyDown", New KeyEventArgs(Keys.Escape))
                                 End Sub
            uhr.Start()
        End Sub

        Private Sub klicken(ByVal link As LinkLabel)
            ' Raises the click for the first link of the label.
            auslösen(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))
        End Sub

        ' Linke Taste auf die Mitte von Bild nr.
        Private Sub wählen(ByVal nr As Integer)
            Dim b As ClassThumbBild = bildNr(nr)
            ' The same event args serve for down and up, so both land on the same point.
            Dim e As New MouseEventArgs(MouseButtons.Left, 1, b.x + b.breite \ 2, b.y + b.höhe \ 2, 0)
            auslösen(ModInit.formmain.PanelSeite, "OnMouseDown", e)
            auslösen(ModInit.formmain.PanelSeite, "OnMouseUp", e)
        End Sub

        Private Function bildNr(ByVal nr As Integer) As ClassThumbBild
            ' nr is 1-based: with one picture in the catalog, bildNr(1) is that picture.
            Return ModInit.bild(ModInit.thumb(ClassThumbColl.SelectedIndex)(nr))
        End Function

        <Test>
        Public Sub KatalogErstellenZeigenLöschen()
            meldungen.Eingaben.Enqueue(katalog)
            ModInit.formmain.MenuItemNeuKatalog.PerformClick()
            Assert.IsTrue(IO.File.Exists(katalogPfad() & "\Katalog.ini"))
            Dim n As TreeNode = knoten(katalog)
            Assert.IsNotNull(n, "FillVerzeichnis listet den Katalog")
            ' The node icon index is 9 plus the catalog type.
            Assert.AreEqual(9 + ModInit.foto.KatalogTyp, n.ImageIndex)

            ' One real file is copied in before selecting, so the shown catalog holds exactly one
            ' picture.
            IO.File.Copy(bilder & "\a.jpg", katalogPfad() & "\a.jpg")
            ModInit.formmain.TreeViewKatalog.SelectedNode = n
            Assert.AreEqual(katalogPfad(), ModInit.diashow.Pfad, "die Show des Katalogs ist geladen")
            Assert.AreEqual(1, ModInit.thumb(ClassThumbColl.SelectedIndex).bildCount)
            Assert.AreEqual("a.jpg", bildNr(1).filename)

            ' Rechte Taste auf den Knoten, dann "Löschen" im Kontextmenü und "ja"
            Dim p As Point = ModInit.formmain.TreeViewKatalog.PointToClient(knotenPunkt(n))
            ' The right click comes first so the context menu acts on this node; "ja" answers the
            ' confirmation.
            auslösen(ModInit.formmain.TreeViewKatalog, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, p.X, p.Y, 0))
            meldungen.Eingaben.Enqueue("ja")
            ModInit.formmain.MenuItemLöscheKatalog.PerformClick()
            Assert.IsFalse(IO.Directory.Exists(katalogPfad()))
            Assert.IsNull(knoten(katalog))
        End Sub

        ' Ein Klick auf den Knoten, der in seinem Baum schon gewählt ist, zeigt ihn wieder.
        <Test>
        Public Sub KlickAufGewähltenKnotenZeigtIhnWieder()
            Dim ordnerKnoten As TreeNode = ModInit.formmain.TreeViewArbeitsplatz.Nodes(1)
            ' Clearing first makes the assignment a real selection change even if node 1 was
            ' already selected.
            ModInit.formmain.TreeViewArbeitsplatz.SelectedNode = Nothing
            ModInit.formmain.TreeViewArbeitsplatz.SelectedNode = ordnerKnoten
            Dim ordner As String = ClassTree.PathSelect
            katalogMitBildern()
            Assert.AreEqual(katalogPfad(), ClassTree.PathSelect)

            ' Node 1 stays selected in its tree while the catalog is shown, so only the click
            ' handler can bring the folder back.
            knotenKlick(ModInit.formmain.TreeViewArbeitsplatz, ordnerKnoten)
            Assert.AreEqual(ordner, ClassTree.PathSelect)
            Assert.AreEqual(ClassThumbColl.MyOrdnertyp.Arbeitsplatz, ClassTree.treeOrdnerartSelect)
            knotenKlick(ModInit.formmain.TreeViewKatalog, knoten(katalog))
            Assert.AreEqual(katalogPfad(), ClassTree.PathSelect)
            Assert.AreEqual(4, ModInit.thumb(ClassThumbColl.SelectedIndex).bildCount)
        End Sub

        ' Eine leere Verknüpfungsdatei im Katalog: ein Hinweis, dann geht es weiter.
        <Test>
        Public Sub LeereVerknüpfungGibtEinenHinweis()
            meldungen.Eingaben.Enqueue(katalog)
            ModInit.formmain.MenuItemNeuKatalog.PerformClick()
            ' An empty link file is left in the catalog.
            IO.File.WriteAllText(katalogPfad() & "\leer.Verk", "")
            ModInit.formmain.TreeViewKatalog.SelectedNode = knoten(katalog)
            Assert.That(meldungen.Texte, Has.Some.StartsWith("Hinweis!"))
            ModDaten.parameter_speichern()
            ' No message mentions the parameter file, so saving still works after the hint.
            Assert.That(meldungen.Texte, Has.None.Contains("Parameterdatei"))
        End Sub

        Private Sub knotenKlick(ByVal baum As TreeView, ByVal n As TreeNode)
            ' The click lands 2 px inside the node bounds.
            auslösen(baum, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(n, MouseButtons.Left, 1, n.Bounds.X + 2, n.Bounds.Y + 2))
        End Sub

        <Test>
        Public Sub GezogeneBilderWerdenVerknüpfungen()
            katalogMitBildern()
            ' Each dropped picture becomes a .Verk file named after it.
            Assert.IsTrue(IO.File.Exists(katalogPfad() & "\a.Verk"))
            Assert.AreEqual(4, ClassDiashowBild.count)
            Assert.AreEqual(4, ModInit.thumb(ClassThumbColl.SelectedIndex).bildCount)
            For nr As Integer = 1 To 4
                With bildNr(nr)
                    Assert.AreEqual(ClassThumbBild.MyThumbBildart.Verknüpfung, .art)
                    Assert.AreEqual(IO.Path.GetFullPath(katalogPfad() & "\" & .fileNameOhneExt & ".Verk"), IO.Path.GetFullPath(.fileKatalog))
                    ' file resolves back to the original in the picture folder.
                    Assert.AreEqual(IO.Path.Combine(bilder, .filename), .file, "verknüpfungLaden liest den Pfad")
                End With
            Next
        End Sub

        <Test>
        Public Sub OrdnerDiashowMitDauerAusArbeitsplatz()
            ClassTree.treeOrdnerartSelect = ClassThumbColl.MyOrdnertyp.Arbeitsplatz
            ' Selecting the path with the folder type set to Arbeitsplatz makes the show use the
            ' duration from that numeric box: 7 s gives the 7000 ms checked.
            ModInit.treeArbeitsplatz.SelectPath(bilder)
            ModInit.formmain.NumericUpDownAnzeigedauerArbeitsplatz.Value = 7

            Dim takt As Integer
            escWenn(Of FrmDiashow)(Function(f)
                                       ' takt is updated on each tick, so it holds the interval
                                       ' from the tick at which the viewer had an image.
                                       takt = f.Timer1.Interval
                                       Return f.RasterImageViewer1.Image IsNot Nothing
                                   End Function, Function(f) f.RasterImageViewer1)
            klicken(ModInit.formmain.LinkLabelDiashow)
            Assert.AreEqual(7000, takt, "erstes Bild mit der Dauer aus dem Arbeitsplatz")
            Assert.IsFalse(Application.OpenForms.OfType(Of FrmDiashow)().Any(), "Esc schließt die Diashow")
        End Sub

        <Test>
        Public Sub EditorSpeichertBildwerteInSFDiashowXml()
            katalogMitBildern()
            wählen(1)
            ' The file name is kept to find the picture again after reloading.
            Dim name As String = ModInit.bild_select.filename
            With ModInit.formmain
                .TextBoxKopfzeile.Text = "Kopf A"
                .ComboBoxÜbergangEinzelbild.SelectedIndex = 5
                .ComboBoxMenüpunkt.SelectedIndex = 2
                .TextBoxMenütext.Text = "zu C"
                .TextBoxMenübild.Text = "c.JPG"
                .CheckBoxEndlos.Checked = True
                ' Switching to picture 2 and back checks that values are stored per picture and
                ' loaded on selection.
                wählen(2)
                Assert.AreEqual("", .TextBoxKopfzeile.Text, "Bild 2 hat keine Kopfzeile")
                wählen(1)
                .ComboBoxMenüpunkt.SelectedIndex = 2
                Assert.AreEqual("zu C", .TextBoxMenütext.Text, "Menüpunkt 3 lädt Text und Sprung")
                Assert.AreEqual("c.JPG", .TextBoxMenübild.Text)
            End With

            ' Neu laden: die Werte kommen aus SFDiashow.xml des Katalogs.
            ModInit.diashow.ladenXML(bilder)
            ModInit.diashow.ladenXML(katalogPfad())
            Dim i As Integer = ModInit.diashow.getIndex(name)
            Assert.AreEqual("Kopf A", ModInit.diashowBild(i).KopfzeileText)
            Assert.AreEqual(5, ModInit.diashowBild(i).Überblendefekt)
            Assert.AreEqual("zu C", ModInit.diashowBild(i).MenüText3)
            ' The typed c.JPG resolves to the same index as the catalog entry c.Verk.
            Assert.AreEqual(ModInit.diashow.getIndex("c.Verk"), ModInit.diashow.getIndex(ModInit.diashowBild(i).MenüBildSprung3))
            Assert.IsTrue(ModInit.diashow.Endlos)

            ' Ein Wert, der sich nicht umwandeln lässt, beendet das Laden; die Datei bleibt nicht
            ' offen, und die nächste Änderung wird gespeichert.
            ModInit.diashow.ladenXML(bilder)
            Dim xml As String = katalogPfad() & "\SFDiashow.xml"
            ' Endlos gets text that cannot become a Boolean.
            IO.File.WriteAllText(xml, IO.File.ReadAllText(xml).Replace("<Endlos>True</Endlos>", "<Endlos>ja</Endlos>"))
            ModInit.diashow.ladenXML(katalogPfad())
            ' A header change and save after the broken load must reach the file.
            ModInit.diashow.setKopfzeile(name, "Kopf B")
            ModInit.diashow.speichernXML()
            Assert.That(IO.File.ReadAllText(xml), Does.Contain("Kopf B"))
        End Sub

        <Test>
        Public Sub KatalogShowSpieltVerknüpfteBilder()
            katalogMitBildern()
            Dim gezeigt As Boolean
            escWenn(Of FrmDiashow2)(Function(f)
                                        ' Der Takt läuft erst wieder, wenn zeigeBild das Bild gezeichnet hat.
                                        gezeigt = ClassDiashowBild.index = 1 AndAlso f.Timer1.Enabled
                                        Return gezeigt
                                    End Function, Function(f) f)
            ' LinkLabel2 starts the show of the catalog selected by katalogMitBildern.
            klicken(ModInit.formmain.LinkLabel2)
            Assert.IsTrue(gezeigt, "erstes Bild aus der Verknüpfung")
            Assert.IsFalse(Application.OpenForms.OfType(Of FrmDiashow2)().Any(), "Esc schließt die Diashow")
        End Sub

        <Test>
        Public Sub ExportSpieltImPlayer()
            katalogMitBildern()
            ' The header is set on the link entry before export.
            ModInit.diashow.setKopfzeile("b.Verk", "Kopf B")
            Dim ziel As String = IO.Path.Combine(bilder, "export")
            IO.Directory.CreateDirectory(ziel)
            ModInit.formmain.diashowExportieren(ziel)
            Assert.AreEqual(katalogPfad(), ModInit.diashow.Pfad, "die offene Show bleibt in ihrem Ordner")
            ' The exported b.JPG is a real image with the source width of 320.
            Using bild As Image = Image.FromFile(IO.Path.Combine(ziel, "b.JPG"))
                Assert.AreEqual(320, bild.Width)
            End Using

            ' Der Player liest den exportierten Ordner.
            SF_Diashow.ModInit.sf = New SF_Diashow.ClassSFTool()
            SF_Diashow.ModInit.sf.Init()
            SF_Diashow.ModInit.diashow = New SF_Diashow.ClassDiashow()
            SF_Diashow.ModInit.diashowBild(0) = New SF_Diashow.ClassDiashowBild()
            SF_Diashow.ModInit.diashow.Pfad = ziel
            SF_Diashow.ModInit.diashow.ladenXML()
            Assert.AreEqual(4, SF_Diashow.ClassDiashowBild.count)
            Dim i As Integer = SF_Diashow.ModInit.diashow.getIndex("b.JPG")
            ' The header set on b.Verk arrives in the player under b.JPG.
            Assert.AreEqual("Kopf B", SF_Diashow.ModInit.diashowBild(i).KopfzeileText)
        End Sub

    End Class

End Namespace
