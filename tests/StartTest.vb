Imports TelreNor

Namespace Tests

    ' TelreNor: der Start (ModInit.starten, der Teil von Sub Main vor Application.Run) und die ini.
    <TestFixture, Apartment(Threading.ApartmentState.STA)>
    Public Class StartTest

        ''' <summary>
        ''' One message catcher per fixture: started in Vorbereiten and stopped in Aufräumen, so no
        ''' message box raised during the test can block it.
        ''' </summary>
        Private meldungen As New Meldungen

        <SetUp>
        Public Sub Vorbereiten()
            ' Ein erster Start: keine ini
            IO.File.Delete(IO.Path.Combine(Application.StartupPath, "sff.ini"))
            Dim katalog As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Meine Bilderkataloge", "Urlaub")
            IO.Directory.CreateDirectory(katalog)
            IO.File.WriteAllText(IO.Path.Combine(katalog, "Katalog.ini"), "Katalog,Urlaub,1,2,Typ=0" & vbCrLf)
            ' Zwei Kataloge, deren Katalog.ini zu wenige Felder hat: einer oben, einer darin
            For Each kaputt As String In {IO.Path.Combine(katalog, "..", "Kaputt"), IO.Path.Combine(katalog, "Kaputt")}
                IO.Directory.CreateDirectory(kaputt)
                IO.File.WriteAllText(IO.Path.Combine(kaputt, "Katalog.ini"), "Katalog" & vbCrLf)
            Next
            meldungen.Start()
        End Sub

        <TearDown>
        Public Sub Aufräumen()
            meldungen.Halt()
            ' The loading thread is stopped before the main form is disposed; otherwise the test
            ' process would not end.
            ladethreadBeenden()
            ModInit.formmain.Dispose()
            IO.File.Delete(IO.Path.Combine(Application.StartupPath, "sff.ini"))
            Dim kataloge As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Meine Bilderkataloge")
            ' Only the broken catalogs are removed; Urlaub stays in the documents folder.
            IO.Directory.Delete(IO.Path.Combine(kataloge, "Kaputt"), True)
            IO.Directory.Delete(IO.Path.Combine(kataloge, "Urlaub", "Kaputt"), True)
        End Sub

        <Test>
        Public Sub StartFülltBäumeUndIniLiestZurück()
            ' starten runs on the STA test thread, so the main form and its trees exist once it
            ' returns, with the loading thread still running.
            ModInit.starten()

            Assert.IsTrue(ModInit.threadLaden.IsAlive, "Ladethread gestartet")
            Assert.IsTrue(ModInit.sf.TrialTage > 0 AndAlso Not ModInit.sf.trialVorbei, "im Testzeitraum")
            Assert.IsFalse(ModInit.formmain.LabelTrial.Visible)

            Dim ordner As List(Of String) = ModInit.formmain.TreeViewArbeitsplatz.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToList()
            ' The first three nodes come in a fixed order, and the drives follow after them.
            Assert.AreEqual({"eigene Bilder", "eigene Dateien", "Desktop"}, ordner.Take(3))
            Assert.Greater(ordner.Count, 3, "Laufwerke")
            ' Die kaputten Kataloge fehlen, die übrigen werden gelesen
            Assert.AreEqual({"Urlaub"}, ModInit.formmain.TreeViewKatalog.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
            ModInit.formmain.TreeViewKatalog.Nodes(0).Expand()
            ' Expanding Urlaub shows no child node, so the nested broken catalog is skipped as
            ' well.
            Assert.AreEqual(0, ModInit.formmain.TreeViewKatalog.Nodes(0).Nodes.Count)

            ' Werte, die die ini erst ab Version 1.03 (Übergang) bzw. über FrmMeinung (Haken) hält
            ModInit.foto.DiashowÜbergang = 5
            ModInit.foto.mailServer = "localhost"
            ModInit.foto.mailPasswort = "geheim"
            ModInit.sf.MeinungSendenNichtAnzeigen = True
            ' The values are saved, reset to other values, then loaded again, so every later
            ' assert proves a round trip through sff.ini.
            parameter_speichern()
            Assert.That(IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "sff.ini")), Does.Not.Contain("geheim"), "Passwort nicht lesbar gespeichert")
            ModInit.foto.DiashowÜbergang = 0
            ModInit.foto.mailServer = ""
            ModInit.foto.mailPasswort = ""
            ModInit.sf.MeinungSendenNichtAnzeigen = False
            parameter_laden()

            ' No message was raised anywhere in the run, not even by the broken catalogs.
            Assert.IsEmpty(meldungen.Texte)
            Assert.AreEqual(5, ModInit.foto.DiashowÜbergang)
            Assert.AreEqual("localhost", ModInit.foto.mailServer)
            Assert.AreEqual("geheim", ModInit.foto.mailPasswort)
            Assert.IsTrue(ModInit.sf.MeinungSendenNichtAnzeigen)
        End Sub

    End Class

End Namespace
