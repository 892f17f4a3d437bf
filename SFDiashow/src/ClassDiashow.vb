Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports System.Xml
Imports System.IO
''' <summary>
''' Holds the slideshow settings, reads them with the picture list from SFDiashow.xml in Pfad, and
''' forwards per-picture changes to diashowBild. Pictures sit at positions 1 to
''' ClassDiashowBild.count. The entry at 0 is only used to call list operations such as add, remove,
''' clear and copy.
''' </summary>
Public Class ClassDiashow

#Region "Deklaration"

#Region "Variablen"

    'Zahlenwerte
    Private i1, i2, i3, i4, i5, i6, i7, i8, i9 As Integer

    'Speicher für Strings
    Private s1, s2, s3, s4, s5, s6 As String

    'Für Farben benötigt
    Private c1, c2, c3, c4 As Drawing.Color

    'Boleschweriablen
    Private b1, b2, b3, b4, b5, b6, b7, b8, b9, b10, b11, b12, b13, b14 As Boolean

    ''' <summary>
    ''' Holds the last composed frame. Effect 8 fades from it to the next one.
    ''' </summary>
    Private imagealt As Image

#End Region

#Region "Properties"

#Region "Integer Werte"

#Region "Anzeigedauer"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt die Anzeigedauer für die jeweiligen Bilder an
    '   Rückgabewert:
    '   Argumente:      i1 = in Sekunden
    '   erstellt am:        12.06.2005 12:07:49
    '--------------------------------------------------------------------------------
    Public Property Anzeigedauer() As Integer
        Get
            Return i1
        End Get
        Set(ByVal Value As Integer)
            i1 = Value
        End Set
    End Property
#End Region
#Region "KopfzeileFontgröße"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt die Schriftart für die Kopfzeile an
    '   Rückgabewert:   
    '   Argumente:      i2 = Argument ist die Schriftgröße angabe
    '   erstellt am:        12.06.2005 12:09:55
    '--------------------------------------------------------------------------------
    Public Property KopfzeileFontgröße() As Integer
        Get
            Return i2
        End Get
        Set(ByVal Value As Integer)
            i2 = Value
        End Set
    End Property
#End Region
#Region "FußzeileFontgröße"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt die Schriftgröße für die Fußzeile an
    '   Rückgabewert:   
    '   Argumente:      i3 = Schriftgröße
    '   erstellt am:        12.06.2005 12:37:32
    '--------------------------------------------------------------------------------
    Public Property FußzeileFontgröße() As Integer
        Get
            Return i3
        End Get
        Set(ByVal Value As Integer)
            i3 = Value
        End Set
    End Property
#End Region

#Region "Überblendeifekt"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt die art des übergang vom jeweilen bild zum nächsten an
    '   Rückgabewert:   
    '   Argumente:      i4 = Angabe der jeweiligen zahl welche effekt soll erfolgen
    '   erstellt am:        12.06.2005 12:38:50
    '--------------------------------------------------------------------------------
    Public Property Überblendeffekt() As Integer
        Get
            Return i4
        End Get
        Set(ByVal Value As Integer)
            i4 = Value
        End Set
    End Property
#End Region

#Region "SoundLautstärke"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt die Lautstärke für den Hintergrundsound an
    '   Rückgabewert:
    '   Argumente:      i5 = die Lautstärke von 0-100
    '   erstellt am:        12.06.2005 12:41:17
    '--------------------------------------------------------------------------------
    Public Property SoundLautstärke() As Integer
        Get
            Return i5
        End Get
        Set(ByVal Value As Integer)
            i5 = Value
        End Set
    End Property
#End Region

#Region "SoundBildLautstärke"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt die Lautstärke für den Sounde an welcher abgespielt wird 
    '                       bei Aktivieren des Lichtpunktes
    '   Rückgabewert:       
    '   Argumente:      i6 = Gibt die Zahl von 0 bis 100 der Lautstärke an
    '   erstellt am:        13.06.2005 15:58:00
    '--------------------------------------------------------------------------------
    Public Property SoundBildLautstärke() As Integer
        Get
            Return i6
        End Get
        Set(ByVal Value As Integer)
            i6 = Value
        End Set
    End Property
#End Region

#Region "MenüFontgröße"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt die Zahl der Schriftgröße der Menüschrift im FrmDiashow an
    '   Rückgabewert:   
    '   Argumente:      i7 = die zu übertragende Zahl
    '   erstellt am:        13.06.2005 16:12:28
    '--------------------------------------------------------------------------------
    Public Property MenüFontgröße() As Integer
        Get
            Return i7
        End Get
        Set(ByVal Value As Integer)
            i7 = Value
        End Set
    End Property
#End Region

#Region "LichtpunktGröße"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt die Größe des LichtSpotes an welcher über eine Option 
    '                       bestimmt wird
    '   Rückgabewert:   
    '   Argumente:      i8 = die zahl für die Größe des Spot welcher geändert werden kann im Optionen Dialog
    '   erstellt am:        13.06.2005 07:35:42
    '--------------------------------------------------------------------------------
    Public Property LichtpunktGröße() As Integer
        Get
            Return i8
        End Get
        Set(ByVal Value As Integer)
            i8 = Value
        End Set
    End Property
#End Region

#Region "Diashow Geschwindigkeit"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt die Geschwindigkeit der Diashow an über den Optionen Dialog
    '   Rückgabewert:   
    '   Argumente:      i9 =  Die Geschwindigkeitszahl zur Veränderung 
    '   erstellt am:        23.06.2005 19:48:15
    '--------------------------------------------------------------------------------
    Public Property DiashowGeschwindigkeit() As Integer
        Get
            ' DiashowGeschwindigkeit is the pixel step for effects 1 to 6 and is multiplied by 8
            ' for the tile size of effect 7. In effect 8 it sets the number of fade steps. It must
            ' be positive for the stepping loops to advance, and clear does not set it.
            Return i9
        End Get
        Set(ByVal Value As Integer)
            i9 = Value
        End Set
    End Property
#End Region

#End Region

#Region "String Werte"

#Region "Kopfzeilen Schriftart"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt die Schiftart der Kopfzeile an
    '   Rückgabewert:       
    '   Argumente:      s1 = Argument die Schiftart
    '   erstellt am:        12.06.2005 12:33:12
    '--------------------------------------------------------------------------------
    Public Property KopfzeileFontname() As String
        Get
            Return s1
        End Get
        Set(ByVal Value As String)
            s1 = Value
        End Set
    End Property
#End Region

#Region "Fußzeilen Schriftart"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt die Schriftart der Fußzeile an
    '   Rückgabewert:       
    '   Argumente:      s2 = Schriftart
    '   erstellt am:        12.06.2005 12:39:31
    '--------------------------------------------------------------------------------
    Public Property FußzeileFontname() As String
        Get
            Return s2
        End Get
        Set(ByVal Value As String)
            s2 = Value
        End Set
    End Property
#End Region

#Region "Datei für Sound "
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt die Datei an welcher als Hintergrundsound zur Diashow abläuft 
    '   Rückgabewert:   
    '   Argumente:      s3 = Mediendatei
    '   zu ändernde Werte   i5 = mit Option der Lautstärke der Datei in Prozent
    '   erstellt am:        13.06.2005 16:33:19
    '--------------------------------------------------------------------------------
    Public Property Sounddatei() As String
        Get
            Return s3
        End Get
        Set(ByVal Value As String)
            s3 = Value
        End Set
    End Property
#End Region

#Region "MenüFontname"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt die Schriftart an welche im FrmDiashow Menü abgebildet wird
    '   Rückgabewert:   
    '   Argumente:      s4 = Schriftart
    '   erstellt am:        13.06.2005 16:14:56
    '--------------------------------------------------------------------------------
    Public Property MenüFontname() As String
        Get
            Return s4
        End Get
        Set(ByVal Value As String)
            s4 = Value
        End Set
    End Property
#End Region

#Region "Pfad "
    '--------------------------------------------------------------------------------
    '   Beschreibung:       Beinhaltet den Pfad für das Öffnen und das Speichern von dingen
    '   Rückgabewert:   
    '   Argumente:      s5 = Pfadangabe 
    '   erstellt am:        21.06.2005 20:02:33
    '--------------------------------------------------------------------------------
    Public Property Pfad() As String
        Get
            ' Pfad is the folder that holds SFDiashow.xml and the pictures. File names are joined
            ' as Pfad & "\" & name.
            Return s5
        End Get
        Set(ByVal Value As String)
            s5 = Value
        End Set
    End Property
#End Region

#Region "SounddateiÜbergang"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt die Sounddatei an welche zum Übergang aussetzes 
    '                       des Sounddateiübergang wird über die Zahl
    '                       bestimmt.
    '   Rückgabewert:   
    '   Argumente:      s6 = zu übertragende Mediendatei
    '   erstellt am:        13.06.2005 16:22:27
    '--------------------------------------------------------------------------------
    Public Property SounddateiÜbergang() As String
        Get
            Return s6
        End Get
        Set(ByVal Value As String)
            s6 = Value
        End Set
    End Property
#End Region

#End Region

#Region "Farbwerte"

#Region "KopfzeileFarbe"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt die Farbe der Kopfzeile an
    '   Rückgabewert:   Argb Werte
    '   Argumente:      c1 = die zuändernde Farbe in Argb
    '   erstellt am:        12.06.2005 12:08:44
    '--------------------------------------------------------------------------------
    Public Property KopfzeileFarbe() As Drawing.Color
        Get
            Return c1
        End Get
        Set(ByVal Value As Drawing.Color)
            c1 = Value
        End Set
    End Property
#End Region

#Region "FußzeileFarbe"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt die Farbe der Fußzeile an 
    '   Rückgabewert:   Argb Werte
    '   Argumente:      c2 = Farbe
    '   erstellt am:        12.06.2005 12:33:41
    '--------------------------------------------------------------------------------
    Public Property FußzeileFarbe() As Drawing.Color
        Get
            Return c2
        End Get
        Set(ByVal Value As Drawing.Color)
            c2 = Value
        End Set
    End Property
#End Region

#Region "Menüfarbe"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt die Farbe der Menütexte an welche für die Bilder angegeben werden
    '   Rückgabewert:   
    '   Argumente:      c4 = Farbe der Menüschrift 
    '   erstellt am:        13.06.2005 16:08:50
    '--------------------------------------------------------------------------------
    Public Property Menüfarbe() As Drawing.Color
        Get
            Return c4
        End Get
        Set(ByVal Value As Drawing.Color)
            c4 = Value
        End Set
    End Property
#End Region

#Region "HintergrundFarbe"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt die Farbe an welche als Hintergrund für die Bilder erzeigt wird
    '   Rückgabewert:   
    '   Argumente:      c3 = Farbe in Argb
    '   erstellt am:        12.06.2005 12:25:37
    '--------------------------------------------------------------------------------
    Public Property Hintergrundfarbe() As Drawing.Color
        Get
            Return c3
        End Get
        Set(ByVal Value As Drawing.Color)
            c3 = Value
        End Set
    End Property
#End Region

#End Region

#Region "Boolean"

#Region "Endlos"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt an ob die Wiedergabe rund laufen soll
    '   Rückgabewert:   
    '   Argumente:      b1 = Boolean 
    '   erstellt am:        13.06.2005 15:49:39
    '--------------------------------------------------------------------------------
    Public Property Endlos() As Boolean
        Get
            Return b1
        End Get
        Set(ByVal Value As Boolean)
            b1 = Value
        End Set
    End Property
#End Region

#Region "LichtpunktAktiv"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       Setzt den Lichtpunkt aktiv oder auf false
    '                       Wird benötigt um ein Sound zur Diashow abzuspielen
    '   Rückgabewert:   
    '   Argumente:      b2 = Boolean
    '   erstellt am:        13.06.2005 15:55:24
    '--------------------------------------------------------------------------------
    Public Property LichtpunktAktiv() As Boolean
        Get
            Return b2
        End Get
        Set(ByVal Value As Boolean)
            b2 = Value
        End Set
    End Property
#End Region

#Region "KopfzeileFontbold"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt an ob die Schrift in Auskopfzeile Fett dargestellt
    '   Rückgabewert:   
    '   Argumente:      b3 = Boolean
    '   erstellt am:        17.07.2005 19:48:18
    '--------------------------------------------------------------------------------
    Public Property KopfzeileFontBold() As Boolean
        Get
            Return b3
        End Get
        Set(ByVal Value As Boolean)
            b3 = Value
        End Set
    End Property
#End Region

#Region "KopfzeileFontKursiv"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt an ob die Schrift der Kopfzeile im Kursiv geschrieben wird
    '   Rückgabewert:   
    '   Argumente:      b4 = Boolean
    '   erstellt am:        17.07.2005 19:50:34
    '--------------------------------------------------------------------------------
    Public Property KopfzeileFontKursiv() As Boolean
        Get
            Return b4
        End Get
        Set(ByVal Value As Boolean)
            b4 = Value
        End Set
    End Property
#End Region

#Region "FußzeileFontBold"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt an ob die Schrift der Fußzeile fett dargestellt wird
    '   Rückgabewert:   
    '   Argumente:      b5 = Boolean
    '   erstellt am:        17.07.2005 19:51:55
    '--------------------------------------------------------------------------------
    Public Property FußzeileFontBold() As Boolean
        Get
            Return b5
        End Get
        Set(ByVal Value As Boolean)
            b5 = Value
        End Set
    End Property
#End Region

#Region "FußzeileFontkursiv"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt an ob die Schrift der Fußzeile kursiv dargestellt wird
    '   Rückgabewert:   
    '   Argumente:      b6 = Boolean
    '   erstellt am:        17.07.2005 19:53:26
    '--------------------------------------------------------------------------------
    Public Property FußzeileFontKursiv() As Boolean
        Get
            Return b6
        End Get
        Set(ByVal Value As Boolean)
            b6 = Value
        End Set
    End Property
#End Region

#Region "KopfzeileFontUnderline"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt an ob der Kopfzeilentext unterstrichen ist
    '   Rückgabewert:   
    '   Argumente:      b7 = Boolean
    '   erstellt am:        17.07.2005 20:34:05
    '--------------------------------------------------------------------------------
    Public Property KopfzeileFontUnderline() As Boolean
        Get
            Return b7
        End Get
        Set(ByVal Value As Boolean)
            b7 = Value
        End Set
    End Property
#End Region

#Region "KopfzeileFontStrike"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt an ob die Schrift der Kopfzeile Durchgétrichen ist
    '   Rückgabewert:   
    '   Argumente:      b8 = Boolean
    '   erstellt am:        17.07.2005 20:37:08
    '--------------------------------------------------------------------------------
    Public Property KopfzeileFontStrike() As Boolean
        Get
            Return b8
        End Get
        Set(ByVal Value As Boolean)
            b8 = Value
        End Set
    End Property
#End Region

#Region "FußzeileFontUnderline"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt an ob der Fußzeilentext unterstrichen ist
    '   Rückgabewert:   
    '   Argumente:      b9 = Boolean
    '   erstellt am:        17.07.2005 21:30:16
    '--------------------------------------------------------------------------------
    Public Property FußzeileFontUnderline() As Boolean
        Get
            Return b9
        End Get
        Set(ByVal Value As Boolean)
            b9 = Value
        End Set
    End Property
#End Region

#Region "FußzeileFontStrike"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt an ob die Fußzeilentexte Durchgestrichen sind
    '   Rückgabewert:   
    '   Argumente:      b10 = Boolean
    '   erstellt am:        17.07.2005 21:33:42
    '--------------------------------------------------------------------------------
    Public Property FußzeileFontStrike() As Boolean
        Get
            Return b10
        End Get
        Set(ByVal Value As Boolean)
            b10 = Value
        End Set
    End Property
#End Region

#Region "MenüFontBold"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt an ob die Schrift breit im FrmDiashow2.vb dargestellt wird
    '   Rückgabewert:   
    '   Argumente:      b11 = Boolean
    '   erstellt am:        17.07.2005 21:36:20
    '--------------------------------------------------------------------------------
    Public Property MenüFontBold() As Boolean
        Get
            Return b11
        End Get
        Set(ByVal Value As Boolean)
            b11 = Value
        End Set
    End Property
#End Region

#Region "MenüFontKursiv"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt an ob die Schrift im FrmDiashow2.vb schräg dargestehlt wird.
    '   Rückgabewert:   
    '   Argumente:      b12 = Boolean
    '   erstellt am:        17.07.2005 21:38:50
    '--------------------------------------------------------------------------------
    Public Property MenüFontKursiv() As Boolean
        Get
            Return b12
        End Get
        Set(ByVal Value As Boolean)
            b12 = Value
        End Set
    End Property
#End Region

#Region "MenüFontUnderline"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt an ob die Schrift im FrmDiashow2.vb unterstrichen ist
    '   Rückgabewert:   
    '   Argumente:      b13 = Boolean
    '   erstellt am:        17.07.2005 21:39:02
    '--------------------------------------------------------------------------------
    Public Property MenüFontUnderline() As Boolean
        Get
            Return b13
        End Get
        Set(ByVal Value As Boolean)
            b13 = Value
        End Set
    End Property
#End Region

#Region "MenüFontStrike"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       gibt an ob die schrift im FrmDiashow2.vb durchgestrichen ist
    '   Rückgabewert:   
    '   Argumente:      b14 = Boolean
    '   erstellt am:        17.07.2005 21:39:28
    '--------------------------------------------------------------------------------
    Public Property MenüFontStrike() As Boolean
        Get
            Return b14
        End Get
        Set(ByVal Value As Boolean)
            b14 = Value
        End Set
    End Property
#End Region

#End Region

#End Region

#End Region

#Region "Routinen"

#Region "Laden"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       Lade den Inhalt des Dokumentes SFDiashow.xml
    '                       in die in der Deklaration bereits angegeben Variablen
    '   Rückgabewert:   
    '   Argumente:      
    '   Edit Argumente: s5 = Pfad der zu lesenden Datei
    '   erstellt am:        04.12.2005 12:29:10
    '--------------------------------------------------------------------------------
    Public Sub ladenXML()

        ' Reads SFDiashow.xml from Pfad into the properties and the picture list. Any exception is
        ' logged and ends the reading, and values read before it stay set. check runs afterwards
        ' in every case, also when the file is missing.
        Dim fileXML As XmlTextReader
        Try

            ' When the file is missing, clear is not called, and settings and list keep whatever
            ' they held.
            If System.IO.File.Exists(Pfad & "\SFDiashow.xml") = True Then

                ' Defaults are set first, so a setting absent from the file keeps its default.
                ' This also empties the picture list.
                clear()

                fileXML = New XmlTextReader(Pfad & "\SFDiashow.xml")
                ' With no resolver, external DTDs and entities referenced by the file are not
                ' fetched.
                fileXML.XmlResolver = Nothing

                Do While fileXML.Read()
                    Select Case fileXML.NodeType

                        Case XmlNodeType.Element
                            ' The section names are matched case-sensitively. The elements inside
                            ' are compared in lower case through LCase.
                            Select Case fileXML.Name
                                Case "Optionen"
                                    ' This loop stops at the first end tag it meets. It relies on
                                    ' ReadString consuming each recognised child up to that
                                    ' child's own end tag. A child with content that matches no
                                    ' case is not consumed, so its end tag ends the Optionen
                                    ' section and the settings after it are not read.
                                    Do
                                        fileXML.Read()
                                        If fileXML.NodeType = XmlNodeType.EndElement Then Exit Do


                                        If fileXML.NodeType = XmlNodeType.Element Then


                                            Select Case LCase(fileXML.Name)


                                                Case "anzeigedauer"
                                                    ' A value that is not numeric makes CInt throw,
                                                    ' which ends the whole load through the Catch.
                                                    Anzeigedauer = CInt(fileXML.ReadString)

                                                Case "endlos"
                                                    ' CBool accepts "True" or "False" in any case, and
                                                    ' also numeric text, where "0" is False.
                                                    Endlos = CBool(fileXML.ReadString)

                                                Case "kopfzeilefarbe"
                                                    ' Colours are stored as signed ARGB integers. For
                                                    ' example, -16777216 is opaque black.
                                                    KopfzeileFarbe = Drawing.Color.FromArgb(CInt(fileXML.ReadString))

                                                Case "kopfzeilegröße"
                                                    KopfzeileFontgröße = CInt(fileXML.ReadString)

                                                Case "kopfzeilefontname"
                                                    KopfzeileFontname = fileXML.ReadString

                                                Case "kopfzeilefontbold"
                                                    KopfzeileFontBold = CBool(fileXML.ReadString)
                                                Case "kopfzeilefontkursiv"
                                                    KopfzeileFontKursiv = CBool(fileXML.ReadString)
                                                Case "kopfzeilefontunderline"
                                                    KopfzeileFontUnderline = CBool(fileXML.ReadString)
                                                Case "kopfzeilefontstrike"
                                                    KopfzeileFontStrike = CBool(fileXML.ReadString)

                                                Case "fußzeilefarbe"
                                                    FußzeileFarbe = Drawing.Color.FromArgb(CInt(fileXML.ReadString))

                                                Case "fußzeilegröße"
                                                    FußzeileFontgröße = CInt(fileXML.ReadString)

                                                Case "fußzeilefontname"
                                                    FußzeileFontname = fileXML.ReadString

                                                Case "fußzeilefontbold"
                                                    FußzeileFontBold = CBool(fileXML.ReadString)
                                                Case "fußzeilefontkursiv"
                                                    FußzeileFontKursiv = CBool(fileXML.ReadString)
                                                Case "fußzeilefontunderline"
                                                    FußzeileFontUnderline = CBool(fileXML.ReadString)
                                                Case "fußzeilefontstrike"
                                                    FußzeileFontStrike = CBool(fileXML.ReadString)


                                                Case "menüfarbe"
                                                    Menüfarbe = Drawing.Color.FromArgb(CInt(fileXML.ReadString))

                                                Case "menügröße"
                                                    MenüFontgröße = CInt(fileXML.ReadString)

                                                Case "menüfontname"
                                                    MenüFontname = fileXML.ReadString

                                                Case "menüfontbold"
                                                    MenüFontBold = CBool(fileXML.ReadString)
                                                Case "menüfontkursiv"
                                                    MenüFontKursiv = CBool(fileXML.ReadString)
                                                Case "menüfontunderline"
                                                    MenüFontUnderline = CBool(fileXML.ReadString)
                                                Case "menüfontstrike"
                                                    MenüFontStrike = CBool(fileXML.ReadString)


                                                Case "hintergrundfarbe"
                                                    Hintergrundfarbe = Drawing.Color.FromArgb(CInt(fileXML.ReadString))
                                                Case "lichtpunktaktiv"
                                                    LichtpunktAktiv = CBool(fileXML.ReadString)
                                                Case "lichtpunktgröße"
                                                    LichtpunktGröße = CInt(fileXML.ReadString)
                                                Case "soundhintergrund"
                                                    Sounddatei = fileXML.ReadString
                                                Case "soundhintergrundlautstärke"
                                                    SoundLautstärke = CInt(fileXML.ReadString)
                                                Case "sounddateiübergang"
                                                    SounddateiÜbergang = fileXML.ReadString
                                                Case "überblendeffekt"
                                                    Überblendeffekt = CInt(fileXML.ReadString)
                                                Case "überblendschritte"
                                                    ' In the file, DiashowGeschwindigkeit is stored
                                                    ' under the name überblendschritte.
                                                    DiashowGeschwindigkeit = CInt(fileXML.ReadString)
                                            End Select

                                        End If

                                    Loop


                                Case "Diashowbilder"
                                    Do
                                        fileXML.Read()
                                        If fileXML.NodeType = XmlNodeType.EndElement Then Exit Do


                                        If fileXML.NodeType = XmlNodeType.Element Then
                                            Select Case LCase(fileXML.Name)
                                                Case "bild"
                                                    Do
                                                        fileXML.Read()
                                                        If fileXML.NodeType = XmlNodeType.EndElement Then Exit Do
                                                        If fileXML.NodeType = XmlNodeType.Element Then
                                                            Select Case LCase(fileXML.Name)
                                                                Case "bilddatei"
                                                                    diashowBild(0).add(fileXML.ReadString)

                                                                Case "anzeigedauer"
                                                                    ' Fields are not matched to a picture by file name.
                                                                    ' Each one goes to the entry at
                                                                    ' ClassDiashowBild.index at the moment it is read.
                                                                    ' Only bilddatei above creates an entry, so it has
                                                                    ' to come before the other fields of its bild.
                                                                    diashowBild(ClassDiashowBild.index).Anzeigedauer = CInt(fileXML.ReadString)


                                                                Case "fußzeiletext"
                                                                    diashowBild(ClassDiashowBild.index).FußzeileText = fileXML.ReadString


                                                                Case "kopfzeiletext"
                                                                    diashowBild(ClassDiashowBild.index).KopfzeileText = fileXML.ReadString

                                                                Case "lichtpunktaktiv"
                                                                    diashowBild(ClassDiashowBild.index).LichtpunktAktiv = CBool(fileXML.ReadString)

                                                                Case "menübildsprung1"
                                                                    diashowBild(ClassDiashowBild.index).MenüBildSprung1 = fileXML.ReadString
                                                                Case "menübildsprung2"
                                                                    diashowBild(ClassDiashowBild.index).MenüBildSprung2 = fileXML.ReadString
                                                                Case "menübildsprung3"
                                                                    diashowBild(ClassDiashowBild.index).MenüBildSprung3 = fileXML.ReadString
                                                                Case "menübildsprung4"
                                                                    diashowBild(ClassDiashowBild.index).MenüBildSprung4 = fileXML.ReadString
                                                                Case "menübildsprung5"
                                                                    diashowBild(ClassDiashowBild.index).MenüBildSprung5 = fileXML.ReadString

                                                                Case "menütext1"
                                                                    diashowBild(ClassDiashowBild.index).MenüText1 = fileXML.ReadString
                                                                Case "menütext2"
                                                                    diashowBild(ClassDiashowBild.index).MenüText2 = fileXML.ReadString
                                                                Case "menütext3"
                                                                    diashowBild(ClassDiashowBild.index).MenüText3 = fileXML.ReadString
                                                                Case "menütext4"
                                                                    diashowBild(ClassDiashowBild.index).MenüText4 = fileXML.ReadString
                                                                Case "menütext5"
                                                                    diashowBild(ClassDiashowBild.index).MenüText5 = fileXML.ReadString

                                                                Case "soundbildlautstärke"
                                                                    diashowBild(ClassDiashowBild.index).SoundBildLautstärke = CInt(fileXML.ReadString)
                                                                Case "sounddateihintergrund"
                                                                    diashowBild(ClassDiashowBild.index).SounddateiHintergrund = fileXML.ReadString
                                                                Case "soundhintergrundlautstärke"
                                                                    diashowBild(ClassDiashowBild.index).SoundLautstärke = CInt(fileXML.ReadString)
                                                                Case "warte"
                                                                    diashowBild(ClassDiashowBild.index).Warte = CBool(fileXML.ReadString)
                                                                Case "überblendeffekt"
                                                                    diashowBild(ClassDiashowBild.index).Überblendefekt = CInt(fileXML.ReadString)

                                                            End Select

                                                        End If

                                                    Loop

                                            End Select

                                        End If
                                    Loop
                            End Select

                    End Select


                Loop

                fileXML.Close()

            End If

        Catch excep As Exception
            ' The error is only logged, not rethrown, so the caller cannot tell a failed load from
            ' a successful one. The reader is closed so the file is not left open.
            If Not IsNothing(fileXML) Then fileXML.Close()
            sf.fehlerLog("LadenXML - " & excep.Message)
        End Try

        ' prüft ob alles geladen wurde 
        check()
    End Sub
#End Region

#Region "Löschen"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       Löschen alle Werte in die zur Diashow erforderlich sind.
    '   Rückgabewert:   
    '   Argumente:      
    '   Edit Argumente:     Die Voreinstellung der angegeben Werte
    '   erstellt am:        04.12.2005 12:19:26
    '--------------------------------------------------------------------------------
    Public Sub clear()
        ' clear sets the defaults for a fresh show. The font style flags, DiashowGeschwindigkeit,
        ' Sounddatei, SounddateiÜbergang and Pfad are not touched and keep their values.
        Anzeigedauer = 2
        Endlos = False
        FußzeileFarbe = Color.Snow
        FußzeileFontgröße = 10
        FußzeileFontname = "Times New Roman"
        Hintergrundfarbe = Color.Black
        KopfzeileFarbe = Color.Snow
        KopfzeileFontgröße = 16
        KopfzeileFontname = "Times New Roman"
        LichtpunktAktiv = False
        LichtpunktGröße = 6
        Menüfarbe = Color.DarkRed
        MenüFontgröße = 16
        MenüFontname = "Times New Roman"
        SoundBildLautstärke = 10
        SoundLautstärke = 5
        Überblendeffekt = 1
        ' Empties the picture list through the entry at index 0.
        diashowBild(0).clear()
    End Sub
#End Region

#Region "XMLCheck"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       Überprüft die geladenen Werte auf Fehler
    '   Rückgabewert:   
    '   Argumente:      
    '   erstellt am:        03.01.2006 17:26:56
    '--------------------------------------------------------------------------------
    Public Sub check()
        ' Entries whose file no longer exists under Pfad are removed by file name.
        For i As Integer = ClassDiashowBild.count To 1 Step -1
            If System.IO.File.Exists(Pfad & "\" & diashowBild(i).Bilddatei) = False Then
                diashowBild(0).remove(diashowBild(i).Bilddatei)
            End If
        Next

        ' check runs outside ladenXML's Try. An exception here, for example when Pfad names no
        ' existing folder, reaches the caller of ladenXML.
        Dim dir As New System.IO.DirectoryInfo(Pfad)
        Dim datei As IO.FileInfo
        Dim fileList As IO.FileInfo() = dir.GetFiles
        Dim vorhanden As Boolean

        ' korrektur einfügen im Falle alle Daten falsch eingelesen werden sind.
        For Each datei In fileList
            ' InStr tests whether the extension is contained in ".JPG", and the length test
            ' narrows that to ".JPG" itself, in any case. Example: ".jpg" gives 1 with length 4
            ' and is added. ".jpeg" gives 0. ".JP" and an empty extension give 1 but fail the
            ' length test.
            If InStr(".JPG", UCase(datei.Extension)) >= 1 And Len(datei.Extension) >= 4 Then
                ' True here means the file is already listed.
                vorhanden = False
                For t As Integer = 1 To ClassDiashowBild.count
                    If diashowBild(t).Bilddatei = datei.Name Then
                        vorhanden = True
                        Exit For
                    End If
                Next
                If vorhanden = False Then
                    ' Unlisted files are appended in the order GetFiles returns them, which the
                    ' framework does not promise to be sorted. Each one is logged.
                    diashowBild(0).add(datei.Name)
                    sf.fehlerLog("XML Korrektur - " & datei.Name)
                End If
            End If
        Next

    End Sub
#End Region

#Region "SetBild"
#Region "AnzeigeDauer"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       Dient als Mediatorklasse für die Mediatorklasse diashowBild
    'Aktualisiert den jeweiligen Wert in der Mediatorklasse

    '   Rückgabewert:   
    '   Argumente:      filename an welchem Objekt ein Wert geändert werden soll
    '                   dauer = Zahl als AnzeigeDauer
    '   erstellt am:        13.06.2005 16:34:03
    '   geändert am         04.12.2005 12:23:03 für 3 Schichtstruktur vorbereitet
    '--------------------------------------------------------------------------------
    Public Sub setAnzeigedauer(ByVal filename As String, ByVal dauer As Integer)
        Dim index As Integer

        index = getIndex(filename)

        ' A file name that is not in the list is ignored without notice. The other set methods
        ' behave the same way.
        If index > 0 Then
            diashowBild(index).Anzeigedauer = dauer
        End If

    End Sub
#End Region
#Region "Überblendeffekt"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       Dient als Mediatorklasse für die Mediatorklasse diashowBild
    'Aktualisiert den jeweiligen Wert in der Mediatorklasse

    '   Rückgabewert:   
    '   Argumente:      filename an welchem Objekt ein Wert geändert werden soll
    '                   effekt = Zahl als Effekt Angabe 
    '   erstellt am:        13.06.2005 16:40:16
    '   geändert am         04.12.2005 12:22:55 für 3 Schichtenstruktur vorbereitet
    '--------------------------------------------------------------------------------
    Public Sub setÜbergang(ByVal filename As String, ByVal effekt As Integer)
        Dim index As Integer

        index = getIndex(filename)

        If index > 0 Then
            diashowBild(index).Überblendefekt = effekt
        End If

    End Sub
#End Region
#Region "Kopfzeile"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       Dient als Mediatorklasse für die Mediatorklasse diashowBild
    'Aktualisiert den jeweiligen Wert in der Mediatorklasse

    '   Rückgabewert:   
    '   Argumente:      filename an welchem Objekt ein Wert geändert werden soll
    '                   text= text als kopfzeile
    '   erstellt am:        13.06.2005 16:45:20
    '   geändert am         04.12.2005 12:22:44 für 3 Schichten Struktur vorbereitet
    '--------------------------------------------------------------------------------
    Public Sub setKopfzeile(ByVal filename As String, ByVal text As String)
        Dim index As Integer

        index = getIndex(filename)

        If index > 0 Then
            diashowBild(index).KopfzeileText = text
        End If

    End Sub
#End Region
#Region "Fußzeile"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       Dient als Mediatorklasse für die Mediatorklasse diashowBild
    'Aktualisiert den jeweiligen Wert in der Mediatorklasse

    '   Rückgabewert:   
    '   Argumente:      filename an welchem Objekt ein Wert geändert werden soll
    '                   text= fußzeile 
    '   erstellt am:        13.06.2005 16:47:05
    '   geändert am         04.12.2005 12:21:40 jetzt für 3 schichtenstruktur vorbereitet
    '--------------------------------------------------------------------------------
    Public Sub setfußzeile(ByVal filename As String, ByVal text As String)

        Dim index As Integer

        index = getIndex(filename)

        If index > 0 Then
            diashowBild(index).FußzeileText = text
        End If

    End Sub
#End Region
#Region "Sounddatei"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       Dient als Mediatorklasse für die Mediatorklasse diashowBild
    'Aktualisiert den jeweiligen Wert in der Mediatorklasse

    '   Rückgabewert:   
    '   Argumente:      filename an welchem Objekt ein Wert geändert werden soll
    '                   text= mediendatei für sound
    '   erstellt am:        13.06.2005 16:48:13
    '   geändert am         04.12.2005 12:20:08  für 3 schichtstruktur vorbereitet
    '--------------------------------------------------------------------------------
    Public Sub setSounddatei(ByVal filename As String, ByVal text As String)
        Dim index As Integer

        index = getIndex(filename)

        If index > 0 Then
            diashowBild(index).SounddateiHintergrund = text
        End If

    End Sub
#End Region

#Region "BildSoundstärke"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       Dient als Mediatorklasse für die Mediatorklasse diashowBild
    'Aktualisiert den jeweiligen Wert in der Mediatorklasse

    '   Rückgabewert:   
    '   Argumente:      filename an welchem Objekt ein Wert geändert werden soll
    '                   text= lautstärke prozentangabe
    '   erstellt am:        13.06.2005 16:52:13
    '   geändert am         04.12.2005 12:17:16 für 3 schichtstruktur vorbereitet
    '--------------------------------------------------------------------------------
    Public Sub setBildSoundstärke(ByVal filename As String, ByVal text As String)
        Dim index As Integer

        index = getIndex(filename)

        If index > 0 Then
            ' text must be numeric. CInt throws otherwise, and nothing here catches it.
            diashowBild(index).SoundBildLautstärke = CInt(text)
        End If

    End Sub
#End Region

#Region "HintergrundSoundstärke"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       Dient als Mediatorklasse für die Mediatorklasse diashowBild
    'Aktualisiert den jeweiligen Wert in der Mediatorklasse

    '   Rückgabewert:   
    '   Argumente:      filename an welchem Objekt ein Wert geändert werden soll
    '                   text= lautstärke prozentangabe
    '   erstellt am:        13.06.2005 16:53:24
    '   geändert am         04.12.2005 12:13:17 für 3 schichten vorbereitet
    '--------------------------------------------------------------------------------
    Public Sub setHintergrundSoundstärke(ByVal filename As String, ByVal text As String)
        Dim index As Integer

        index = getIndex(filename)

        If index > 0 Then
            diashowBild(index).SoundLautstärke = CInt(text)
        End If

    End Sub
#End Region

#Region "Menütext"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       Dient als Mediatorklasse für die Mediatorklasse diashowBild
    'Aktualisiert den jeweiligen Wert in der Mediatorklasse

    '   Rückgabewert:   
    '   Argumente:      filename an welchem Objekt ein Wert geändert werden soll
    '                   text= menütext in anzahl von 5 möglichen menütexten
    '   erstellt am:        13.06.2005 16:53:47
    '   geändert am         04.12.2005 12:06:46 für 3 Schichtstruktur vorbereitet
    '--------------------------------------------------------------------------------
    Public Sub setMenütext(ByVal filename As String, ByVal text As String, ByVal nr As Integer)
        Dim index As Integer

        index = getIndex(filename)

        If index > 0 Then
            ' A value of nr outside 1 to 5 changes nothing.
            Select Case nr
                Case 1
                    diashowBild(index).MenüText1 = text
                Case 2
                    diashowBild(index).MenüText2 = text
                Case 3
                    diashowBild(index).MenüText3 = text
                Case 4
                    diashowBild(index).MenüText4 = text
                Case 5
                    diashowBild(index).MenüText5 = text
            End Select
        End If

    End Sub
#End Region
#Region "BildSprung"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       Dient als Mediatorklasse für die Mediatorklasse diashowBild
    'Aktualisiert den jeweiligen Wert in der Mediatorklasse

    '   Rückgabewert:   
    '   Argumente:      filename an welchem Objekt ein Wert geändert werden soll
    '                   text= Bild für Menüsprung bei Anwahl in der Diashow in anzahl von 5 möglichen 
    '   erstellt am:        13.06.2005 16:54:16
    '   geändert am         04.12.2005 12:06:46  für 3 Schichtenstruktur vorbereitet
    '--------------------------------------------------------------------------------
    Public Sub setBildSprung(ByVal filename As String, ByVal text As String, ByVal nr As Integer)
        Dim index As Integer

        index = getIndex(filename)

        If index > 0 Then
            Select Case nr
                Case 1
                    diashowBild(index).MenüBildSprung1 = text
                Case 2
                    diashowBild(index).MenüBildSprung2 = text
                Case 3
                    diashowBild(index).MenüBildSprung3 = text
                Case 4
                    diashowBild(index).MenüBildSprung4 = text
                Case 5
                    diashowBild(index).MenüBildSprung5 = text
            End Select
        End If

    End Sub
#End Region
    '--------------------------------------------------------------------------------
    '   Beschreibung:       Gibt den Index aus der diashowbildliste wieder um an die richtige Stelle zu kommen
    '   Rückgabewert:   
    '   Argumente:      filename als string zur Suche in der Liste
    '   erstellt am:        15.04.2006 18:57:21
    '--------------------------------------------------------------------------------
    Public Function getIndex(ByVal filename As String) As Integer
        ' Positions start at 1, and for duplicate names the first match wins. It returns -1 when
        ' the name is not listed and never returns 0, so callers test index > 0.
        If ClassDiashowBild.count > 0 Then
            For i As Integer = 1 To ClassDiashowBild.count
                If diashowBild(i).Bilddatei = filename Then
                    Return i
                End If
            Next
        End If
        Return -1
    End Function
    '--------------------------------------------------------------------------------
    '   Beschreibung:       Wird benötigt um ein Bild in der Reihernfolge zu Verschieben
    '   Rückgabewert:   
    '   Argumente:      
    '   Edit Argumente:     
    '   erstellt am:        15.04.2006 19:07:55
    '--------------------------------------------------------------------------------
    Sub moveBild(ByVal von As Integer, ByVal nach As Integer)
        ' Moves the entry at von to nach by swapping neighbours one step at a time, so the entries
        ' in between shift by one. Example: for A B C D, von 2 nach 4 gives A C D B, and von 4
        ' nach 2 gives A D B C. Nothing happens when von equals nach or when nach is below 1.
        Dim diashowbildclone As New ClassDiashowBild

        ' überprüfung der eingabe
        If von >= 0 And von <> nach And nach > 0 Then
            If von < nach Then

                For i As Integer = von To (nach - 1)
                    diashowbildclone = diashowBild(0).copy(diashowBild(i + 1))
                    diashowBild(i + 1) = diashowBild(0).copy(diashowBild(i))
                    diashowBild(i) = diashowbildclone
                Next i

            Else

                For i As Integer = von To (nach + 1) Step -1
                    diashowbildclone = diashowBild(0).copy(diashowBild(i - 1))
                    diashowBild(i - 1) = diashowBild(0).copy(diashowBild(i))
                    diashowBild(i) = diashowbildclone
                Next i

            End If
        End If
    End Sub


#End Region

#Region "DiashowStart"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       Startet die Diashow
    '   Rückgabewert:   
    '   Argumente:      
    '   erstellt am:        04.12.2005 13:04:09
    '--------------------------------------------------------------------------------
    Public Sub play()
        ' ShowDialog blocks until the slideshow form is closed.
        Dim FrmDiashow2 As New FrmDiashow2
        FrmDiashow2.ShowDialog()
    End Sub
#End Region

#Region "paint"
    '--------------------------------------------------------------------------------
    '   Beschreibung:       Funktion die gesamt Diashow zusammenbaut für die Ausgabe
    '   Rückgabewert:   
    '   Argumente:      gr = Graphics Object um das Bild zu Zeichnen
    '                   imagebild = Mediatorklassen Bild welches ausgegeben wird bei der Diashow
    '                   rec = Rectangle welches die Position und Größe des Bildes angibt
    '                   GrößePic = Größe des Bildes was in das PicBox2 hineinpasst
    '                   effekt = Zahl des jeweiligen Überblendeffektes welcher Jedes
    '                            Bild gerade benötigt 
    '   erstellt am:        05.01.2006 18:08:49
    '--------------------------------------------------------------------------------
    Public Sub paint(ByVal gr As Graphics, ByVal imagebild As Image, ByVal rec As Rectangle, ByVal GrößePic As Size, ByVal effekt As Integer)
        ' The header and footer texts come from the current picture, the entry at
        ' ClassDiashowBild.index.
        With diashowBild(ClassDiashowBild.index)


            '--------------------------------------------------------------------------------
            '   Beschreibung:       Die Funktion paint ist ein notwänfiges übel welches die 
            '                       aus der Änderung 3Schichtenstruktur einfach zu erkennen ist und 
            '                       diese die Funktion um ein vielfaches größer macht als sie früher einmal war
            '   erstellt am:        04.12.2005 12:00:37
            '--------------------------------------------------------------------------------

            ' ist Bild vorhanden ?
            If Not IsNothing(imagebild) Then

                ' Picture, header and footer are first composed in this off-screen bitmap. Every
                ' step of a transition then copies a complete frame, text included.
                Dim pic_schreiben As New Bitmap(GrößePic.Width, GrößePic.Height)
                Dim gr_schreiben As Graphics

                gr_schreiben = Graphics.FromImage(pic_schreiben)

                Dim hintergrundBrush As New SolidBrush(Hintergrundfarbe)

                ' The frame is filled with Hintergrundfarbe, so any part of GrößePic outside rec
                ' shows the background colour.
                gr_schreiben.FillRectangle(hintergrundBrush, 0, 0, GrößePic.Width, GrößePic.Height)

                gr_schreiben.DrawImage(imagebild, rec)


                ' The text box is inset 20 pixels from each edge of rec. Example: rec at (100,0)
                ' sized 800×600 gives a box at (120,20) sized 760×560. A rec narrower or lower
                ' than 40 gives a box with no positive size.
                Dim recT As Drawing.RectangleF
                With recT
                    .X = rec.X + 20
                    .Y = rec.Y + 20
                    .Width = rec.Width - 40
                    .Height = rec.Height - 40
                End With

                ' In VB a Nothing string compares equal to "", so a header that is unset or empty
                ' is skipped.
                If .KopfzeileText > "" Then

                    Dim schriftstil As FontStyle = Nothing
                    schriftstil = FontStyle.Regular

                    ' Font style, name, size and colour come from ModInit.diashow, not from this
                    ' instance. paint shows this instance's settings only when the two are the
                    ' same object.
                    If ModInit.diashow.KopfzeileFontKursiv = True Then
                        schriftstil = schriftstil Or FontStyle.Italic
                    End If
                    If ModInit.diashow.KopfzeileFontBold = True Then
                        schriftstil = schriftstil Or FontStyle.Bold
                    End If
                    If ModInit.diashow.KopfzeileFontUnderline = True Then
                        schriftstil = schriftstil Or FontStyle.Underline
                    End If
                    If ModInit.diashow.KopfzeileFontStrike = True Then
                        schriftstil = schriftstil Or FontStyle.Strikeout
                    End If

                    ' The size is in points, the unit this Font constructor uses when none is
                    ' given.
                    Dim kopfzeilefont As New Font(ModInit.diashow.KopfzeileFontname, ModInit.diashow.KopfzeileFontgröße, schriftstil)
                    Dim kopfzeilesolidbrushfont As New SolidBrush(ModInit.diashow.KopfzeileFarbe)
                    Dim schattenkopfzeilefont As New SolidBrush(Color.Black)
                    Dim kopfzeileformat As New StringFormat

                    kopfzeileformat.Alignment = StringAlignment.Center ' Text horizontal zentriert
                    kopfzeileformat.LineAlignment = StringAlignment.Near ' der Text wird oben angeschrieben

                    ' The text is drawn twice in black at offsets (1,-1) and (2,-2) as a shadow,
                    ' then in colour at the origin. The transform on gr_schreiben is cumulative,
                    ' and these three translations sum to zero. The footer block relies on that,
                    ' so changing one offset without the others shifts every later string.
                    gr_schreiben.TranslateTransform(1, -1)
                    gr_schreiben.DrawString(.KopfzeileText, kopfzeilefont, schattenkopfzeilefont, recT, kopfzeileformat)
                    gr_schreiben.TranslateTransform(1, -1)
                    gr_schreiben.DrawString(.KopfzeileText, kopfzeilefont, schattenkopfzeilefont, recT, kopfzeileformat)

                    gr_schreiben.TranslateTransform(-2, 2)
                    gr_schreiben.DrawString(.KopfzeileText, kopfzeilefont, kopfzeilesolidbrushfont, recT, kopfzeileformat)
                End If

                If .FußzeileText > "" Then

                    Dim schriftstil As FontStyle = Nothing
                    schriftstil = FontStyle.Regular

                    If ModInit.diashow.FußzeileFontKursiv = True Then
                        schriftstil = schriftstil Or FontStyle.Italic
                    End If
                    If ModInit.diashow.FußzeileFontBold = True Then
                        schriftstil = schriftstil Or FontStyle.Bold
                    End If
                    If ModInit.diashow.FußzeileFontUnderline = True Then
                        schriftstil = schriftstil Or FontStyle.Underline
                    End If
                    If ModInit.diashow.FußzeileFontStrike = True Then
                        schriftstil = schriftstil Or FontStyle.Strikeout
                    End If

                    Dim fußzeilefont As New Font(ModInit.diashow.FußzeileFontname, ModInit.diashow.FußzeileFontgröße, schriftstil)
                    Dim fußzeilesolidbrushfont As New SolidBrush(ModInit.diashow.FußzeileFarbe)
                    Dim schattenfußzeilefont As New SolidBrush(Color.Black)
                    Dim fußzeileformat As New StringFormat

                    ' Far on both axes puts the footer in the bottom right corner of the inset
                    ' box.
                    fußzeileformat.Alignment = StringAlignment.Far 'Text losgelöst von der Mitte anschreiben    
                    fußzeileformat.LineAlignment = StringAlignment.Far 'der Text wird unten angeschrieben

                    gr_schreiben.TranslateTransform(1, -1)
                    gr_schreiben.DrawString(.FußzeileText, fußzeilefont, schattenfußzeilefont, recT, fußzeileformat)
                    gr_schreiben.TranslateTransform(1, -1)
                    gr_schreiben.DrawString(.FußzeileText, fußzeilefont, schattenfußzeilefont, recT, fußzeileformat)

                    gr_schreiben.TranslateTransform(-2, 2)
                    gr_schreiben.DrawString(.FußzeileText, fußzeilefont, fußzeilesolidbrushfont, recT, fußzeileformat)
                End If


                ' Random.Next(9) returns 0 to 8. So 9 stands for any one of the real effects and
                ' never reaches the Select as 9.
                If effekt = 9 Then
                    Dim r As New Random
                    effekt = r.Next(9)
                End If
                ' A value outside 0 to 9 matches no case. Nothing is copied to gr, but the frame
                ' still becomes imagealt.
                Select Case effekt

                    ' Anzeigen des Bildes ohne Übergang
                    Case 0

                        gr.DrawImage(pic_schreiben, 0, 0)

                        ' Von links nach rechts einblenden
                    Case 1

                        Dim blenden As New Rectangle

                        blenden.X = 0
                        blenden.Y = 0
                        blenden.Height = GrößePic.Height
                        ' Here DiashowGeschwindigkeit is this instance's value, while case 7 reads
                        ' ModInit.diashow's.
                        blenden.Width = DiashowGeschwindigkeit

                        ' Strip width and step are both DiashowGeschwindigkeit. For a width of 800
                        ' and a step of 20, i runs 0, 20, … 800, giving 41 clipped draws. A larger
                        ' value means fewer, wider strips.
                        For i As Integer = 0 To GrößePic.Width Step DiashowGeschwindigkeit

                            blenden.X = i

                            gr.SetClip(blenden)

                            gr.DrawImage(pic_schreiben, 0, 0)


                        Next i

                        ' The clip is reset before the final full draw. That fills whatever the
                        ' last strip left out and leaves gr unclipped.
                        gr.ResetClip()

                        gr.DrawImage(pic_schreiben, 0, 0)


                        ' von rechts nach links einblenden
                    Case 2

                        Dim blenden As New Rectangle

                        blenden.X = 0
                        blenden.Y = 0
                        blenden.Height = GrößePic.Height
                        blenden.Width = DiashowGeschwindigkeit

                        ' The first strip starts at x equal to the width, just beyond the right
                        ' edge. The final draw below covers any remainder at the left.
                        For i As Integer = GrößePic.Width To 0 Step -DiashowGeschwindigkeit

                            blenden.X = i

                            gr.SetClip(blenden)

                            gr.DrawImage(pic_schreiben, 0, 0)

                        Next i

                        gr.ResetClip()

                        gr.DrawImage(pic_schreiben, 0, 0)


                        ' von oben nach unten einblenden
                    Case 3

                        Dim blenden As New Rectangle

                        blenden.X = 0
                        blenden.Y = 0
                        blenden.Width = GrößePic.Width
                        blenden.Height = DiashowGeschwindigkeit


                        ' These are horizontal bands of height DiashowGeschwindigkeit, top to
                        ' bottom. The final unclipped draw fills any remainder.
                        For i As Integer = 0 To GrößePic.Height Step DiashowGeschwindigkeit


                            blenden.Y = i

                            gr.SetClip(blenden)

                            gr.DrawImage(pic_schreiben, 0, 0)

                        Next i


                        gr.ResetClip()

                        gr.DrawImage(pic_schreiben, 0, 0)


                        ' von unten nach oben einblenden
                    Case 4

                        Dim blenden As New Rectangle

                        blenden.X = 0
                        blenden.Y = 0
                        blenden.Width = GrößePic.Width
                        blenden.Height = DiashowGeschwindigkeit

                        ' The bands run bottom to top, starting just below the frame.
                        For i As Integer = GrößePic.Height To 0 Step -DiashowGeschwindigkeit

                            blenden.Y = i

                            gr.SetClip(blenden)

                            gr.DrawImage(pic_schreiben, 0, 0)

                        Next i
                        gr.ResetClip()

                        gr.DrawImage(pic_schreiben, 0, 0)


                        ' Dehning in x Richtung
                    Case 5

                        Dim blenden As New Rectangle

                        blenden.X = 0
                        blenden.Y = 0
                        blenden.Width = GrößePic.Width
                        ' These starting values are overwritten in the first pass of the loop.
                        blenden.Height = DiashowGeschwindigkeit

                        For i As Integer = 0 To GrößePic.Width Step DiashowGeschwindigkeit

                            blenden.Width = i
                            ' Height = i × H / W keeps the frame's aspect ratio. Example: for
                            ' 800×600 at i = 400 the box is 400×300 at (200,150). The Double
                            ' results round when assigned to the Integer fields.
                            blenden.Height = i / (pic_schreiben.Width / pic_schreiben.Height)
                            blenden.X = pic_schreiben.Width / 2 - blenden.Width / 2
                            blenden.Y = pic_schreiben.Height / 2 - blenden.Height / 2

                            gr.SetClip(blenden)
                            gr.DrawImage(pic_schreiben, 0, 0)

                        Next
                        gr.ResetClip()
                        gr.DrawImage(pic_schreiben, 0, 0)


                        ' Dehnen in x kreisrunt
                    Case 6

                        Dim blenden As New Rectangle

                        blenden.X = 0
                        blenden.Y = 0
                        blenden.Width = GrößePic.Width
                        blenden.Height = DiashowGeschwindigkeit

                        ' An ellipse with the frame's aspect ratio reaches the corners only once
                        ' its width exceeds √2, about 1.41 times the frame width. The loop runs to
                        ' 1.66 times, for example to 1328 for a width of 800.
                        For i As Integer = 0 To (GrößePic.Width * 1.66) Step DiashowGeschwindigkeit

                            blenden.Width = i
                            blenden.Height = blenden.Width / ((pic_schreiben.Width / pic_schreiben.Height))
                            blenden.X = pic_schreiben.Width / 2 - blenden.Width / 2
                            blenden.Y = pic_schreiben.Height / 2 - blenden.Height / 2

                            Dim Path As New Drawing2D.GraphicsPath
                            Path.AddEllipse(blenden)


                            gr.SetClip(Path)
                            gr.DrawImage(pic_schreiben, 0, 0)

                        Next
                        gr.ResetClip()
                        gr.DrawImage(pic_schreiben, 0, 0)

                        ' Zufällig zeichnen
                    Case 7

                        Dim blenden As New Rectangle
                        Dim cliplist As New ArrayList

                        'Raster für clip liste aufbauen
                        Dim y As Integer = 0
                        Dim x As Integer

                        While y < GrößePic.Height
                            x = 0
                            While x < GrößePic.Width
                                ' Tiles are squares with a side of 8 × DiashowGeschwindigkeit. For
                                ' 800×600 and a value of 10 that is 80 pixels, giving 10 × 8 = 80
                                ' tiles. Tiles in the last row or column may reach past the frame.
                                blenden = New Rectangle(x, y, ModInit.diashow.DiashowGeschwindigkeit * 8, ModInit.diashow.DiashowGeschwindigkeit * 8)
                                cliplist.Add(blenden)
                                x += ModInit.diashow.DiashowGeschwindigkeit * 8
                            End While
                            y += ModInit.diashow.DiashowGeschwindigkeit * 8
                        End While

                        ' Zufällig auswählen
                        Dim zufallzahl As New Random
                        Dim zufall As Integer

                        Do
                            ' Each tile is removed once drawn, so every tile is drawn exactly
                            ' once, in random order. The grid must not be empty, because Item on
                            ' an empty list throws. This case ends without ResetClip, so gr keeps
                            ' the clip of the last tile.
                            zufall = zufallzahl.Next(cliplist.Count)

                            ' Clip einschalten
                            gr.SetClip(cliplist.Item(zufall))

                            ' Auswahl aus der Liste Löschen
                            cliplist.RemoveAt(zufall)

                            ' Daten aufs Form zeichnen
                            gr.DrawImage(pic_schreiben, 0, 0)

                        Loop Until cliplist.Count = 0


                        ' Überblenden
                    Case 8

                        Dim MoveRec As New Rectangle

                        ' MoveRec sits at (0,0) with size GrößePic, so both frames are stretched
                        ' to the full area.
                        MoveRec.Size = GrößePic

                        ' imagealt is Nothing before the first picture. Then there is no fade,
                        ' only the final draw below.
                        If Not IsNothing(imagealt) Then
                            Dim cm As Object = New Imaging.ColorMatrix
                            Dim picTemp As Bitmap
                            Dim graTemp As Graphics
                            Dim ia As Object


                            picTemp = New Bitmap(GrößePic.Width, GrößePic.Height)
                            graTemp = Graphics.FromImage(picTemp)


                            ' The alpha step is 1 / (34 − DiashowGeschwindigkeit / 3). A value of
                            ' 30 gives 1/24, about 25 blended frames. Each pass redraws the old
                            ' frame and then the new one at alpha i, so the blend does not build
                            ' up across passes.
                            For i As Single = 0 To 1 Step (1 / (34 - (DiashowGeschwindigkeit / 3)))


                                ' Matrix33 scales the alpha channel, where 0 is transparent and 1
                                ' opaque. cm and ia are declared Object, so these calls are
                                ' late-bound.
                                cm.matrix33 = i
                                ia = New Imaging.ImageAttributes


                                ia.setcolormatrix(cm)

                                graTemp.DrawImage(imagealt, MoveRec)

                                graTemp.DrawImage(pic_schreiben, MoveRec, 0, 0, MoveRec.Width, MoveRec.Height, GraphicsUnit.Pixel, ia)
                                gr.DrawImage(picTemp, MoveRec)

                            Next i
                            graTemp.Dispose()
                            picTemp.Dispose()

                        End If

                        ' Daten aufs Form zeichnen
                        gr.DrawImage(pic_schreiben, MoveRec)


                End Select

                ' The clone outlives the Dispose below and is the image effect 8 fades from on the
                ' next call. It is stored even when effekt matched no case; the one it replaces is
                ' disposed.
                If Not IsNothing(imagealt) Then imagealt.Dispose()
                imagealt = pic_schreiben.Clone

                ' Whenever imagebild is not Nothing, paint disposes it. The caller hands the image
                ' over and must not draw or dispose it again afterwards.
                imagebild.Dispose()
                pic_schreiben.Dispose()

            End If
        End With
    End Sub
#End Region

#Region "kopiereDiashow"
    Public Sub kopiereDiashow(ByVal pfad As String)

    End Sub
#End Region


#End Region

End Class
