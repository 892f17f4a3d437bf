' Builds the program's shared state as public module fields at startup. main calls starten, which
' configures sf, fills the bits-per-pixel table, sets defaults on foto and design, and creates the
' loading thread and calls thread.LadenStart. It then creates the display, tab, slideshow and
' thumbnail objects. Only after formmain exists are its two tree views filled and the ini read by
' parameter_laden, and the trial state is checked before main hands formmain to Application.Run.
Imports Leadtools
Imports Leadtools.Codecs
Imports Leadtools.ImageProcessing.Color
Imports Leadtools.ImageProcessing.Effects
Imports Leadtools.WinForms
''' <summary>
''' No values are given, so Name is 0, CreateDate is 1 and Size is 2.
''' </summary>
Public Enum FileInfoCompareType
    Name
    CreateDate
    Size
End Enum

Module ModInit

''' <summary>
''' Stays Nothing until starten assigns it, which happens before the loading thread is created.
''' </summary>
Public Pool As ClassPool

#Region "Dimensionierung Variablen"

#Region " Variablen Feld Template "

''' <summary>
''' Indexed as (image type, slot). VB bounds are inclusive, so this is 101 rows by 11 slots; for
''' example, the BMP row holds 1, 4, 8 and 24 in slots 0 to 3 and 0 from slot 4 on.
''' </summary>
Public farbenAnzahl(100, 10) As Integer

Public anhang(1) As String
Public treeArbeitsplatz As ClassTree
Public treeKatalog As ClassTree
''' <summary>
''' Created when the module is first used, so starten can write its defaults into it directly.
''' </summary>
Public foto As New ClassFoto ' warum global??

Public lead As New ClassLeadTool
Public sf As ClassSFTool
#End Region

Public undo As New ClassUndo
'ThumbColl
Public design As New ClassDesign
''' <summary>
''' Upper bound 1 gives slots 0 and 1 in bild, thumb and Album; starten creates only slot 0, so slot
''' 1 stays Nothing.
''' </summary>
Public bild(1) As ClassThumbBild
Public thumb(1) As ClassThumbColl
Public Album(1) As ClassThumbAlbum
Public tree As ClassTree
#End Region

Public formmain As FrmMain
Public thread As ClassThread

' nur wenn StartFenster True oder Tab_Startfenster False =keine Thumbs laden}
Public startfenster As Boolean = True
Public diashowBild(1) As ClassDiashowBild
Public diashow As ClassDiashow


Public anzeige As ClassAnzeige

Public tab As ClassTabPage
Public bild_select As ClassThumbBild

Public gr_anzeige As System.Drawing.Graphics
Public threadÜbernehmen As System.Threading.Thread


Public threadLaden As System.Threading.Thread

Public recAuswahl As Rectangle
Public recRubber As Rectangle
Public recClip As Rectangle
Public recVorschau As Rectangle

''' <summary>
''' Created at module initialisation, before starten runs; starten then publishes this same instance
''' as formVollbildObjekt.
''' </summary>
Private formbild As New FormVollbild
Public formVollbildObjekt As FormVollbild
Public dialogLast As String


Public zahl1 As Integer
Public comments As New RasterCommentMetadataCollection

Public reg_nummer As Integer
Public pathKatalog As String

Public fenster_x As Integer
Public fenster_y As Integer
Public fenster_w As Integer
Public fenster_h As Integer


Public zoom As Double
Public druck_verschiebeX As Integer
Public druck_verschiebey As Integer
Public druck_groesseX As Integer
Public druck_groessey As Integer
Public index_seite As Integer
Public index_Gruppe As Integer
Public x_screen As Double
Public y_screen As Double
Public steuerung_rahmen As Integer
Public steuerung_x As Single
Public steuerung_y As Single

Public filterExt As String


Public file_backup As Boolean
Public drucken As Boolean
Public test As Integer

Public threadLadenStop As Boolean

Public bearbeitung As String
Public par1 As Integer
Public par2 As Integer
Public par3 As Integer
Public par4 As Integer
Public parText As String

' Empfänger der Meinung aus FrmMeinung
Public Const MeinungMailadresse As String = "meinung@example.com"
' Adressen der Programmanleitung, der Homepage, der Updates, der Bestellung, des Supports und der Verbesserungsvorschläge
Public Const ProgrammHilfe As String = "https://www.example.com/anleitung"
Public Const ProgrammHomepage As String = "https://www.example.com/"
Public Const ProgrammUpdate As String = "https://www.example.com/update"
Public Const ProgrammBestellen As String = "https://www.example.com/bestellen"
Public Const ProgrammSupport As String = "support@example.com"
Public Const ProgrammVorschlag As String = "vorschlag@example.com"

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on this thread; main builds all state
    ''' through starten before Application.Run blocks on formmain until it closes.
    ''' </summary>
    <STAThread()>
    Sub main()
        starten()
        System.Windows.Forms.Application.Run(formmain)
    End Sub

    ''' <summary>
    ''' The start up to Application.Run: creates every global the classes read, fills both trees,
    ''' creates formmain and reads the ini file.
    ''' </summary>
    Sub starten()
        ' Visual Styles sicherheitshalber (WinXP) einschalten
        System.Windows.Forms.Application.EnableVisualStyles()
        System.Windows.Forms.Application.DoEvents()
        ' Der Ladethread zeichnet selbst in die Steuerelemente
        Control.CheckForIllegalCrossThreadCalls = False

        'SYDENOR-tool initialisieren
        sf = New ClassSFTool()
        ' These sf properties are set before sf.Init() is called.
        sf.ProgrammExtension = "sff"
        sf.ProgrammName = "SYDENOR-Foto"
        sf.ProgrammVersion = "1.03"
        sf.ProgrammWort = 1337
        sf.ProgrammRegKey = "CdCopy"
        sf.trial = True
        'sf-tool starten
        sf.Init()
        ' Set only after Init and built from sf.PfadEigeneDateien plus a fixed subfolder;
        ' pathKatalog keeps a copy for the catalogue tree filled further down.
        sf.PfadDaten = sf.PfadEigeneDateien & "\Meine Bilderkataloge"
        sf.PfadDatenBackup = "Datensicherung"
        pathKatalog = sf.PfadDaten
        ' Upper-case extensions, each keeping its leading dot, joined into one string, so ".TIF"
        ' occurs in it as a substring.
        filterExt = ".JPG.BMP.TIF.GIF.VERK"

        ' Bits/Pixel je Bildtyp (Zeile = MyBildTyp), die Zeile endet beim ersten Wert 0
        farbenAnzahl(ClassThumbBild.MyBildTyp.JPG, 0) = 24
        ' BMP and GIF list several depths in ascending order, while JPG, TIF and RAW list only 24.
        farbenAnzahl(ClassThumbBild.MyBildTyp.BMP, 0) = 1
        farbenAnzahl(ClassThumbBild.MyBildTyp.BMP, 1) = 4
        farbenAnzahl(ClassThumbBild.MyBildTyp.BMP, 2) = 8
        farbenAnzahl(ClassThumbBild.MyBildTyp.BMP, 3) = 24
        farbenAnzahl(ClassThumbBild.MyBildTyp.TIF, 0) = 24
        farbenAnzahl(ClassThumbBild.MyBildTyp.GIF, 0) = 1
        farbenAnzahl(ClassThumbBild.MyBildTyp.GIF, 1) = 4
        farbenAnzahl(ClassThumbBild.MyBildTyp.GIF, 2) = 8
        farbenAnzahl(ClassThumbBild.MyBildTyp.RAW, 0) = 24

        ' Standardwerte für den ersten Start (parameter_laden überschreibt sie aus der ini)
        foto.verhältnisFoto = 1.33
        foto.VerhältnisZuschnitt = 1.44
        foto.diashowLängeStandard = 3
        foto.mailKompression = 2
        foto.mailBildgröße = 100
        foto.fontBeschriftungSize = 12
        foto.bildrahmenStärke = 15
        foto.druckSchriftgröße = 10
        foto.druckRahmenStärke = 10
        foto.druckBildAnzahl = 4
        foto.druckRandLinks = 15
        foto.druckRandRechts = 15
        foto.druckRandOben = 15
        foto.druckRandUnten = 15
        foto.druckBildAbstandX = 10
        foto.druckBildAbstandY = 10
        foto.druckDateiname = True
        ' Leere Texte statt Nothing, damit die ini sie als "" schreibt
        foto.druckKopfzeile = "" : foto.druckFußzeile = "" : foto.druckDruckername = ""
        foto.mailAdresse = "" : foto.mailBenutzer = "" : foto.mailPasswort = "" : foto.mailServer = "" : foto.mailVon = ""
        design.ColorToolbar = SystemColors.Control
        design.ColorTextbox = Color.LemonChiffon
        design.ColorLink = Color.Blue
        design.ColorTitel1 = Color.LightSkyBlue
        design.ColorTitel2 = Color.White
        design.ColorTitelText = Color.Black
        design.ColorTitelSchatten = Color.White
        design.ColorTabButtonSelect = Color.LightBlue
        design.ColorTabButtonSelect2 = Color.White
        design.ColorTabButtonSchriftSelect1 = Color.Black
        design.ColorTabButtonSchriftSelect2 = Color.DarkBlue
        design.ColorTabButtonNotSelect1 = Color.Silver
        design.ColorTabButtonNotSelect2 = Color.WhiteSmoke
        design.ColorTabButtonNotSchriftSelect1 = Color.DimGray
        design.ColorTabButtonNotSchriftSelect2 = Color.Black
        design.diaColor1 = Color.WhiteSmoke
        design.diaColor2 = Color.Silver
        design.diaSelectColor1 = Color.LightSkyBlue
        design.diaSelectColor2 = Color.SteelBlue
        design.OptionenColor1 = Color.LightBlue
        design.OptionenColor2 = Color.White
        design.Ziehpunkt_farbe = Color.Black
        design.Ziehrahmen_farbe = Color.Black
        design.diaRand = 6

        ' thread must exist before the next line, because AddressOf binds the delegate to this
        ' instance, and building a delegate on a Nothing instance throws.
        Pool = New ClassPool
        thread = New ClassThread
        ' Vordergrund-Thread: ClassPool weckt ihn nur, wenn sein Zustand genau Suspended ist
        threadLaden = New System.Threading.Thread(AddressOf thread.ThreadLadenSub)
        ' threadLaden is already assigned when LadenStart runs.
        thread.LadenStart()

        anzeige = New ClassAnzeige
        anzeige.Color = Color.DarkGray
        anzeige.thumbGröße = 4
        anzeige.thumbAbstand = 10
        tab = New ClassTabPage
        tab.add("Bildinformation")
        tab.add("Bildbearbeitung")
        tab.add("Histogramm & Rahmen")
        tab.add("Diashow")
        ' This goes through ClassTabPage's default property and runs after the four add calls.
        tab(0) = "Programminformation"

        diashow = New ClassDiashow
        diashow.DiashowGeschwindigkeit = 40
        ' Only index 0 of diashowBild, bild, thumb and Album is created; Album(0) is then set up
        ' with neu and index 1.
        diashowBild(0) = New ClassDiashowBild
        bild(0) = New ClassThumbBild
        thumb(0) = New ClassThumbColl
        Album(0) = New ClassThumbAlbum
        Album(0).neu("Ordner")
        Album(0).index = 1
        treeArbeitsplatz = New ClassTree
        treeKatalog = New ClassTree

        ' Created after all the objects above. The two Fill calls must follow it because they
        ' write into its TreeViewArbeitsplatz and TreeViewKatalog controls, and the catalogue tree
        ' reads the folder in pathKatalog.
        formmain = New FrmMain()
        formVollbildObjekt = formbild
        treeArbeitsplatz.FillArbeitsplatz(formmain.TreeViewArbeitsplatz)
        treeKatalog.FillVerzeichnis(formmain.TreeViewKatalog, pathKatalog)
        parameter_laden()
        ' Runs after parameter_laden, so it sees the values read from the ini rather than only the
        ' defaults set above.
        foto.farbeSetzen()
        formmain.LabelVersion.Text = "Version " & sf.ProgrammVersion

        ' Testzeitraum prüfen, solange das Programm nicht freigeschaltet ist
        If Not sf.vollversion Then sf.TrialTage = sf.TrialOk()
        ' trialVorbei is read whether or not sf.vollversion is set; when it is True, the trial
        ' label and both links become visible.
        If sf.trialVorbei Then
            formmain.LabelTrial.Visible = True
            formmain.LinkLabelVollversion.Visible = True
            formmain.LinkLabelFreischalten.Visible = True
        End If
    End Sub

End Module
