Imports System.Reflection
Imports TelreNor

Namespace Tests

    ' TelreNor: Kataloge, Bilder in einen Katalog ziehen, Ordner-Diashow, Diashow-Editor,
    ' Abspielen und Export für den Player SFDiashow.
    <TestFixture, Apartment(Threading.ApartmentState.STA)>
    Public Class KatalogTest

        Private bilder As String
        Private katalog As String

        <OneTimeSetUp>
        Public Sub Starten()
            ModInit.starten()
            ModInit.formmain.Show()
            ' Die Vorschaugröße nach dem Zeigen wählt den Ordner neu (zoomset): erst abwarten
            warten(Function() Not ModInit.formmain.TimerZoomSet.Enabled, 3000)
        End Sub

        <OneTimeTearDown>
        Public Sub Beenden()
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
            ModInit.diashow.Pfad = ""
            IO.Directory.Delete(bilder, True)
            If IO.Directory.Exists(katalogPfad()) Then IO.Directory.Delete(katalogPfad(), True)
        End Sub

        Private Function katalogPfad() As String
            Return ModInit.pathKatalog & "\" & katalog
        End Function

        ' Beantwortet den nächsten MSG-Dialog: "ja" mit dem Ja-Knopf, sonst als Eingabe mit Ok.
        Private Sub antworten(ByVal antwort As String)
            Dim uhr As New Timer With {.Interval = 50}
            AddHandler uhr.Tick, Sub()
                                     For Each f As Form In Application.OpenForms
                                         Dim msg As TelreNor.FrmMsg = TryCast(f, TelreNor.FrmMsg)
                                         If msg Is Nothing Then Continue For
                                         uhr.Stop()
                                         If antwort = "ja" Then
                                             msg.ButtonJa.PerformClick()
                                         Else
                                             msg.TextBoxEingabe.Text = antwort
                                             msg.ButtonOk.PerformClick()
                                         End If
                                         Exit For
                                     Next
                                 End Sub
            uhr.Start()
        End Sub

        Private Function knoten(ByVal name As String) As TreeNode
            For Each n As TreeNode In ModInit.formmain.TreeViewKatalog.Nodes
                If n.Text = name Then Return n
            Next
            Return Nothing
        End Function

        ' Legt den Katalog mit Verknüpfungen auf die vier Bilder an und zeigt ihn.
        Private Sub katalogMitBildern()
            ModInit.formmain.katalogAnlegen(ModInit.pathKatalog, katalog)
            ModInit.formmain.verknüpfungenAnlegen(IO.Directory.GetFiles(bilder, "*.jpg"), katalogPfad())
            ModInit.treeKatalog.FillVerzeichnis(ModInit.formmain.TreeViewKatalog, ModInit.pathKatalog)
            ModInit.formmain.TreeViewKatalog.SelectedNode = knoten(katalog)
        End Sub

        ' Wählt Bild nr wie ein Klick: erst gezeichnet (Lage der Vorschau), dann selektiert.
        Private Sub wählen(ByVal nr As Integer)
            For Each b As ClassThumbBild In ModInit.bild
                If b IsNot Nothing AndAlso b.selektiert Then b.selektieren(False)
            Next
            ModInit.Album(1).paint(ModInit.formmain.PanelSeite.CreateGraphics())
            bildNr(nr).selektieren(True)
            ModInit.bild_select.Bildoptionen(True)
        End Sub

        Private Function bildNr(ByVal nr As Integer) As ClassThumbBild
            Return ModInit.bild(ModInit.thumb(ClassThumbColl.SelectedIndex)(nr))
        End Function

        <Test>
        Public Sub KatalogErstellenZeigenLöschen()
            antworten(katalog)
            ModInit.formmain.MenuItemNeuKatalog.PerformClick()
            Assert.IsTrue(IO.File.Exists(katalogPfad() & "\Katalog.ini"))
            Dim n As TreeNode = knoten(katalog)
            Assert.IsNotNull(n, "FillVerzeichnis listet den Katalog")
            Assert.AreEqual(9 + ModInit.foto.KatalogTyp, n.ImageIndex)

            IO.File.Copy(bilder & "\a.jpg", katalogPfad() & "\a.jpg")
            ModInit.formmain.TreeViewKatalog.SelectedNode = n
            Assert.AreEqual(katalogPfad(), ModInit.diashow.Pfad, "die Show des Katalogs ist geladen")
            Assert.AreEqual(1, ModInit.thumb(ClassThumbColl.SelectedIndex).bildCount)
            Assert.AreEqual("a.jpg", bildNr(1).filename)

            GetType(FrmMain).GetField("nodeKatalogSelect", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(ModInit.formmain, knoten(katalog))
            antworten("ja")
            ModInit.formmain.MenuItemLöscheKatalog.PerformClick()
            Assert.IsFalse(IO.Directory.Exists(katalogPfad()))
            Assert.IsNull(knoten(katalog))
        End Sub

        <Test>
        Public Sub GezogeneBilderWerdenVerknüpfungen()
            katalogMitBildern()
            Assert.IsTrue(IO.File.Exists(katalogPfad() & "\a.Verk"))
            Assert.AreEqual(4, ClassDiashowBild.count)
            Assert.AreEqual(4, ModInit.thumb(ClassThumbColl.SelectedIndex).bildCount)
            For nr As Integer = 1 To 4
                With bildNr(nr)
                    Assert.AreEqual(ClassThumbBild.MyThumbBildart.Verknüpfung, .art)
                    Assert.AreEqual(IO.Path.GetFullPath(katalogPfad() & "\" & .fileNameOhneExt & ".Verk"), IO.Path.GetFullPath(.fileKatalog))
                    Assert.AreEqual(IO.Path.Combine(bilder, .filename), .file, "verknüpfungLaden liest den Pfad")
                End With
            Next
        End Sub

        <Test>
        Public Sub OrdnerDiashowMitDauerAusArbeitsplatz()
            ClassTree.treeOrdnerartSelect = ClassThumbColl.MyOrdnertyp.Arbeitsplatz
            ModInit.treeArbeitsplatz.SelectPath(bilder)
            ModInit.formmain.NumericUpDownAnzeigedauerArbeitsplatz.Value = 7
            Assert.AreEqual(7, ModInit.foto.diashowLängeStandard)
            Assert.AreEqual(7, bildNr(4).DiashowLänge)

            Dim form As New FrmDiashow()
            form.Show()
            Assert.IsTrue(warten(Function() form.RasterImageViewer1.Image IsNot Nothing, 3000), "erstes Bild")
            Assert.AreEqual(7000, form.Timer1.Interval)
            form.Close()
        End Sub

        <Test>
        Public Sub EditorSpeichertBildwerteInSFDiashowXml()
            katalogMitBildern()
            wählen(1)
            Dim name As String = ModInit.bild_select.filename
            With ModInit.formmain
                .TextBoxKopfzeile.Text = "Kopf A"
                .ComboBoxÜbergangEinzelbild.SelectedIndex = 5
                .ComboBoxMenüpunkt.SelectedIndex = 2
                .TextBoxMenütext.Text = "zu C"
                .TextBoxMenübild.Text = "c.JPG"
                .CheckBoxEndlos.Checked = True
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
            Assert.AreEqual(ModInit.diashow.getIndex("c.Verk"), ModInit.diashow.getIndex(ModInit.diashowBild(i).MenüBildSprung3))
            Assert.IsTrue(ModInit.diashow.Endlos)
        End Sub

        <Test>
        Public Sub KatalogShowSpieltVerknüpfteBilder()
            katalogMitBildern()
            Dim form As New FrmDiashow2()
            form.Show()
            Assert.IsTrue(warten(Function() ClassDiashowBild.index = 1, 3000), "erstes Bild")
            form.zeigeBild(2)
            Assert.AreEqual(2, ClassDiashowBild.index)
            form.Close()
        End Sub

        <Test>
        Public Sub ExportSpieltImPlayer()
            katalogMitBildern()
            ModInit.diashow.setKopfzeile("b.Verk", "Kopf B")
            Dim ziel As String = IO.Path.Combine(bilder, "export")
            IO.Directory.CreateDirectory(ziel)
            ModInit.formmain.diashowExportieren(ziel)
            Assert.AreEqual(katalogPfad(), ModInit.diashow.Pfad, "die offene Show bleibt in ihrem Ordner")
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
            Assert.AreEqual("Kopf B", SF_Diashow.ModInit.diashowBild(i).KopfzeileText)
        End Sub

    End Class

End Namespace
