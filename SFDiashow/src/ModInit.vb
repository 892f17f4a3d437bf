Module ModInit
    Public diashow As ClassDiashow
    Public formmain As FrmDiashow2
    Public diashowBild(1) As ClassDiashowBild
    Public sf As ClassSFTool

    <STAThread()>
    Sub main()
        Dim app_ein As Boolean
        Dim mtxobj As System.Threading.Mutex
        Dim mtxname As String = "{C674F973-3B8C-4bfb-930F-85431E8E3EDD}"
        ' app_ein is True only if this call created the named mutex; False means another copy
        ' already holds it, so End quits.
        mtxobj = New System.Threading.Mutex(False, mtxname, app_ein)
        If Not (app_ein) Then
            End
        End If

        ' Visual Styles sicherheitshalber (WinXP) einschalten
        System.Windows.Forms.Application.EnableVisualStyles()
        System.Windows.Forms.Application.DoEvents()

        'SYDENOR-tool initialisieren
        sf = New ClassSFTool()
        sf.ProgrammExtension = "sff"
        sf.ProgrammName = "SYDENOR-Foto"
        sf.ProgrammVersion = "1.02"
        sf.ProgrammWort = 1337
        sf.ProgrammRegKey = "CdCopy"
        sf.trial = True
        'sf-tool starten
        sf.Init()
        ' Ablage für die Dateien generieren
        ' Pfad entstehen lassen
        If Not (IO.Directory.Exists(sf.PfadEigeneDateien & "\Meine Bilderkataloge")) Then
            ' The same folder becomes PfadDaten after Init; CreateDirectory also creates missing
            ' parent folders.
            IO.Directory.CreateDirectory(sf.PfadEigeneDateien & "\Meine Bilderkataloge")
        End If
        sf.PfadDaten = sf.PfadEigeneDateien & "\Meine Bilderkataloge"
        sf.PfadDatenBackup = "Datensicherung"
        ' Visual Styles sicherheitshalber (WinXP) einschalten
        System.Windows.Forms.Application.EnableVisualStyles()
        System.Windows.Forms.Application.DoEvents()

        diashow = New ClassDiashow
        ' Only the first of the two slots is filled here.
        diashowBild(0) = New ClassDiashowBild

        diashow.Überblendeffekt = 8
        diashow.DiashowGeschwindigkeit = 40
        diashow.KopfzeileFontname = "Times New Roman"
        diashow.KopfzeileFontgröße = 24
        diashow.KopfzeileFarbe = Color.DarkOrange
        diashow.FußzeileFontname = "Times New Roman"
        diashow.FußzeileFontgröße = 10
        diashow.FußzeileFarbe = Color.White
        diashow.MenüFontname = "Times New Roman"
        diashow.MenüFontgröße = 18
        diashow.Menüfarbe = Color.Black
        diashow.SoundBildLautstärke = 5
        diashow.Anzeigedauer = 2

        diashow.Pfad = sf.PfadProgramm
        'Prüfe, ob die Datei vorhanden ist.
        ' It is looked for in Pfad, the program's folder, where ladenXML reads it.
        If System.IO.File.Exists(diashow.Pfad & "\SFDiashow.xml") Then
            diashow.ladenXML()
        Else
            ' Without the show file, End stops the process before the main form is created.
            sf.MSG("Dateifehler", "Die Datei SFDiashow.xml konnte nicht gefunden werden!", ClassSFTool.MyMessageBox.Ok)
            End
        End If


        formmain = New FrmDiashow2()
        System.Windows.Forms.Application.Run(formmain)
        ' Keeps the mutex alive until the end, so the garbage collector cannot release it while the
        ' program runs.
        GC.KeepAlive(mtxobj)
    End Sub

End Module
