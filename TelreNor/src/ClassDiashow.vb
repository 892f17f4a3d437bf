' Holds the settings of one slide show and keeps them in SFDiashow.xml inside the show's picture
' folder, alongside the per-picture entries held in diashowBild. ladenXML saves any open show
' first, resets everything with clear and parses the file into the properties and entries. It then
' pushes the show settings to the main form with setParameter and lets check reconcile the entries
' with the folder's files and save again. The set methods find an entry by file name through
' getIndex and change one field, while moveBild and sort reorder the entries. paint composes one
' frame from the entry at ClassDiashowBild.index and shows it with a transition, keeping that
' frame in imagealt for the next cross-fade.
Imports System.Xml

Public Class ClassDiashow
    ''' <summary>
    ''' Backing fields for the properties below, in declaration order: i1 to i9 run from
    ''' Anzeigedauer to DiashowGeschwindigkeit, so i4 holds Überblendeffekt and i9 the step size
    ''' that paint uses.
    ''' </summary>
    Dim i1, i2, i3, i4, i5, i6, i7, i8, i9 As Integer
    ''' <summary>
    ''' s1 to s6 back KopfzeileFontname, FußzeileFontname, Sounddatei, MenüFontname, Pfad and
    ''' SounddateiÜbergang, in that order.
    ''' </summary>
    Dim s1, s2, s3, s4, s5, s6 As String
    ''' <summary>
    ''' c1 to c4 back the header, footer, background and menu colours, in that order.
    ''' </summary>
    Dim c1, c2, c3, c4 As Color
    ''' <summary>
    ''' b1 backs Endlos and b2 LichtpunktAktiv; b3 to b14 hold the bold, italic, underline and
    ''' strikeout flags of header, footer and menu, which clear and the XML file set one by one.
    ''' </summary>
    Dim b1, b2, b3, b4, b5, b6, b7, b8, b9, b10, b11, b12, b13, b14 As Boolean
    ''' <summary>
    ''' The last frame paint composed, kept as its own copy; effect 8 fades from it to the next
    ''' frame, and while it is Nothing, as before the first paint, that effect draws the new frame
    ''' at once.
    ''' </summary>
    Dim imagealt As Image

    ''' <summary>
    ''' Show-wide display time, saved as Anzeigedauer in Optionen and shown in
    ''' NumericUpDownDiaAnzeigedauer; clear sets 2. Each picture entry has its own Anzeigedauer
    ''' besides this one.
    ''' </summary>
    Public Property Anzeigedauer() As Integer
        Get
            Return i1
        End Get
        Set(ByVal Wert As Integer)
            i1 = Wert
        End Set
    End Property

    ''' <summary>
    ''' Point size given to the Font constructor in paint for the header; clear sets 48, against 14
    ''' for the footer and 16 for the menu.
    ''' </summary>
    Public Property KopfzeileFontgröße() As Integer
        Get
            Return i2
        End Get
        Set(ByVal Wert As Integer)
            i2 = Wert
        End Set
    End Property

    Public Property FußzeileFontgröße() As Integer
        Get
            Return i3
        End Get
        Set(ByVal Wert As Integer)
            i3 = Wert
        End Set
    End Property

    ''' <summary>
    ''' Index of the show-wide transition, given to ComboBoxÜbergangseffekt.SelectedIndex by
    ''' setParameter, so it has to be a valid index of that list; clear sets 1.
    ''' </summary>
    Public Property Überblendeffekt() As Integer
        Get
            Return i4
        End Get
        Set(ByVal Wert As Integer)
            i4 = Wert
        End Set
    End Property

    ''' <summary>
    ''' Volume of the show's background sound, saved as SoundHintergrundLautstärke in Optionen;
    ''' clear sets 5.
    ''' </summary>
    Public Property SoundLautstärke() As Integer
        Get
            Return i5
        End Get
        Set(ByVal Wert As Integer)
            i5 = Wert
        End Set
    End Property

    ''' <summary>
    ''' clear sets 10; the show-wide XML has no element for this value, so after ladenXML it holds
    ''' that default.
    ''' </summary>
    Public Property SoundBildLautstärke() As Integer
        Get
            Return i6
        End Get
        Set(ByVal Wert As Integer)
            i6 = Wert
        End Set
    End Property

    Public Property MenüFontgröße() As Integer
        Get
            Return i7
        End Get
        Set(ByVal Wert As Integer)
            i7 = Wert
        End Set
    End Property

    Public Property LichtpunktGröße() As Integer
        Get
            Return i8
        End Get
        Set(ByVal Wert As Integer)
            i8 = Wert
        End Set
    End Property

    ''' <summary>
    ''' Pixel step of the transitions in paint: strip width or height for effects 1 to 4, growth per
    ''' step for 5 and 6, a factor of 8 in the tile size of effect 7 and part of the fade increment
    ''' of effect 8. Saved as ÜberblendSchritte; clear does not reset it.
    ''' </summary>
    Public Property DiashowGeschwindigkeit() As Integer
        Get
            Return i9
        End Get
        Set(ByVal Wert As Integer)
            i9 = Wert
        End Set
    End Property

    ''' <summary>
    ''' Font family names are passed unchanged to the Font constructor in paint; clear sets Times
    ''' New Roman for header, footer and menu.
    ''' </summary>
    Public Property KopfzeileFontname() As String
        Get
            Return s1
        End Get
        Set(ByVal Wert As String)
            s1 = Wert
        End Set
    End Property

    Public Property FußzeileFontname() As String
        Get
            Return s2
        End Get
        Set(ByVal Wert As String)
            s2 = Wert
        End Set
    End Property

    ''' <summary>
    ''' Saved as SoundHintergrund and shown in TextboxHintergrundmusik by setParameter; clear leaves
    ''' it unchanged.
    ''' </summary>
    Public Property Sounddatei() As String
        Get
            Return s3
        End Get
        Set(ByVal Wert As String)
            s3 = Wert
        End Set
    End Property

    Public Property MenüFontname() As String
        Get
            Return s4
        End Get
        Set(ByVal Wert As String)
            s4 = Wert
        End Set
    End Property

    ''' <summary>
    ''' Folder of the pictures and of SFDiashow.xml; check compares entries against it and the
    ''' parameterless speichernXML writes there. ladenXML and a non-export speichernXML replace it.
    ''' </summary>
    Public Property Pfad() As String
        Get
            Return s5
        End Get
        Set(ByVal Wert As String)
            s5 = Wert
        End Set
    End Property

    ''' <summary>
    ''' Filled by ladenXML from a SounddateiÜbergang element; speichernXML writes none, and clear
    ''' leaves it unchanged.
    ''' </summary>
    Public Property SounddateiÜbergang() As String
        Get
            Return s6
        End Get
        Set(ByVal Wert As String)
            s6 = Wert
        End Set
    End Property

    ''' <summary>
    ''' Colours are saved as the signed Integer from ToArgb and rebuilt with Color.FromArgb, so
    ''' alpha survives the round trip; Color.Silver, for instance, is stored as -4144960.
    ''' </summary>
    Public Property KopfzeileFarbe() As Color
        Get
            Return c1
        End Get
        Set(ByVal Wert As Color)
            c1 = Wert
        End Set
    End Property

    Public Property FußzeileFarbe() As Color
        Get
            Return c2
        End Get
        Set(ByVal Wert As Color)
            c2 = Wert
        End Set
    End Property

    Public Property Hintergrundfarbe() As Color
        Get
            Return c3
        End Get
        Set(ByVal Wert As Color)
            c3 = Wert
        End Set
    End Property

    Public Property Menüfarbe() As Color
        Get
            Return c4
        End Get
        Set(ByVal Wert As Color)
            c4 = Wert
        End Set
    End Property

    ''' <summary>
    ''' Saved as "True" or "False" through ToString, which CBool reads back, and mirrored to
    ''' CheckBoxEndlos by setParameter.
    ''' </summary>
    Public Property Endlos() As Boolean
        Get
            Return b1
        End Get
        Set(ByVal Wert As Boolean)
            b1 = Wert
        End Set
    End Property

    Public Property LichtpunktAktiv() As Boolean
        Get
            Return b2
        End Get
        Set(ByVal Wert As Boolean)
            b2 = Wert
        End Set
    End Property

    ''' <summary>
    ''' The four style flags of header and footer are OR-ed into one FontStyle in paint, so bold,
    ''' italic, underline and strikeout can be combined freely.
    ''' </summary>
    Public Property KopfzeileFontBold() As Boolean
        Get
            Return b3
        End Get
        Set(ByVal Wert As Boolean)
            b3 = Wert
        End Set
    End Property

    Public Property KopfzeileFontKursiv() As Boolean
        Get
            Return b4
        End Get
        Set(ByVal Wert As Boolean)
            b4 = Wert
        End Set
    End Property

    Public Property FußzeileFontBold() As Boolean
        Get
            Return b5
        End Get
        Set(ByVal Wert As Boolean)
            b5 = Wert
        End Set
    End Property

    Public Property FußzeileFontKursiv() As Boolean
        Get
            Return b6
        End Get
        Set(ByVal Wert As Boolean)
            b6 = Wert
        End Set
    End Property

    Public Property KopfzeileFontUnderline() As Boolean
        Get
            Return b7
        End Get
        Set(ByVal Wert As Boolean)
            b7 = Wert
        End Set
    End Property

    Public Property KopfzeileFontStrike() As Boolean
        Get
            Return b8
        End Get
        Set(ByVal Wert As Boolean)
            b8 = Wert
        End Set
    End Property

    Public Property FußzeileFontUnderline() As Boolean
        Get
            Return b9
        End Get
        Set(ByVal Wert As Boolean)
            b9 = Wert
        End Set
    End Property

    Public Property FußzeileFontStrike() As Boolean
        Get
            Return b10
        End Get
        Set(ByVal Wert As Boolean)
            b10 = Wert
        End Set
    End Property

    Public Property MenüFontBold() As Boolean
        Get
            Return b11
        End Get
        Set(ByVal Wert As Boolean)
            b11 = Wert
        End Set
    End Property

    Public Property MenüFontKursiv() As Boolean
        Get
            Return b12
        End Get
        Set(ByVal Wert As Boolean)
            b12 = Wert
        End Set
    End Property

    Public Property MenüFontUnderline() As Boolean
        Get
            Return b13
        End Get
        Set(ByVal Wert As Boolean)
            b13 = Wert
        End Set
    End Property

    Public Property MenüFontStrike() As Boolean
        Get
            Return b14
        End Get
        Set(ByVal Wert As Boolean)
            b14 = Wert
        End Set
    End Property

    Public Sub verschiebe(ByVal position As Integer)

    End Sub

    Public Sub playDiashow()

    End Sub

    ''' <summary>
    ''' Saves over the current show's own file by passing Pfad, which leaves Pfad as it is.
    ''' </summary>
    Public Sub speichernXML()
        speichernXML(Pfad, False)
    End Sub

    ''' <summary>
    ''' A picture's name in an export: the extension is replaced but the dot is kept, so
    ''' "bild.Verk" is written as "bild.JPG". A name without a dot becomes just "JPG".
    ''' </summary>
    Public Shared Function exportName(ByVal bilddatei As String) As String
        ' InStrRev gives the 1-based position of the last dot, so Left keeps everything up to and
        ' including it; for "a.b.Verk" that is "a.b." and the result "a.b.JPG".
        Return Microsoft.VisualBasic.Left(bilddatei, InStrRev(bilddatei, ".")) & "JPG"
    End Function

    ''' <summary>
    ''' Saves the show into another folder as a normal, non-export file, which also makes that
    ''' folder the show's Pfad.
    ''' </summary>
    Public Sub speichernXML(ByVal pfadNeu As String)
        speichernXML(pfadNeu, False)
    End Sub

    ''' <summary>
    ''' SFDiashow.xml im angegebenen Pfad speichern
    ''' Pfad immer Bildpfad; bei Export als JPG
    ''' </summary>
    ''' <param name="export">False als Verk, True als JPG</param>
    Public Sub speichernXML(ByVal pfadNeu As String, ByVal export As Boolean)
        ' Unless exporting, Pfad takes the new folder before writing, so it changes even if the
        ' save fails. An export leaves the open show in its own folder.
        If Not export Then Pfad = pfadNeu
        Dim writer As XmlTextWriter
        Dim wert As Integer

        Try

            ' The file name is fixed, so each folder holds at most one show and an existing
            ' SFDiashow.xml is overwritten. Encoding.Default is named in the declaration
            ' WriteStartDocument writes, which lets the reader decode element names with umlauts
            ' such as KopfzeileGröße.
            writer = New XmlTextWriter(pfadNeu & "\SFDiashow.xml", System.Text.Encoding.Default)

            'Beschreibung des Dokuments
            writer.WriteStartDocument()

            'RootElement: Diashow
            writer.WriteStartElement("Diashow")
            'Infos zum Programm
            writer.WriteStartElement("Programminfo")
            writer.WriteComment("Informationen vom erstellten Programm")
            ' Program name and version are written for information only; ladenXML passes over
            ' Programminfo and its children.
            writer.WriteElementString("Programmname", sf.ProgrammName)
            writer.WriteElementString("Programversion", sf.ProgrammVersion)
            writer.WriteEndElement()
            writer.WriteStartElement("Optionen")
            writer.WriteComment("Grundkonfiguration der Diashow")
            ' ladenXML matches these element names in lower case, so renaming one needs the
            ' matching branch there changed too; Booleans are written as "True" or "False".
            writer.WriteElementString("Anzeigedauer", Anzeigedauer.ToString)
            writer.WriteElementString("Endlos", Endlos.ToString)
            ' ToArgb returns an Integer that the implicit conversion to String writes in decimal.
            writer.WriteElementString("KopfzeileFarbe", KopfzeileFarbe.ToArgb())
            writer.WriteElementString("KopfzeileGröße", KopfzeileFontgröße.ToString)
            writer.WriteElementString("KopfzeileFontname", KopfzeileFontname)
            writer.WriteElementString("KopfzeileFontBold", KopfzeileFontBold.ToString)
            writer.WriteElementString("KopfzeileFontKursiv", KopfzeileFontKursiv.ToString)
            writer.WriteElementString("KopfzeileFontUnderline", KopfzeileFontUnderline.ToString)
            writer.WriteElementString("KopfzeileFontStrike", KopfzeileFontStrike.ToString)
            writer.WriteElementString("FußzeileFarbe", FußzeileFarbe.ToArgb())
            writer.WriteElementString("FußzeileGröße", FußzeileFontgröße.ToString)
            writer.WriteElementString("FußzeileFontname", FußzeileFontname)
            writer.WriteElementString("FußzeileFontBold", FußzeileFontBold.ToString)
            writer.WriteElementString("FußzeileFontKursiv", FußzeileFontKursiv.ToString)
            writer.WriteElementString("FußzeileFontUnderline", FußzeileFontUnderline.ToString)
            writer.WriteElementString("FußzeileFontStrike", FußzeileFontStrike.ToString)
            writer.WriteElementString("MenüFarbe", Menüfarbe.ToArgb())
            writer.WriteElementString("MenüGröße", MenüFontgröße.ToString)
            writer.WriteElementString("MenüFontname", MenüFontname)
            writer.WriteElementString("MenüFontBold", MenüFontBold.ToString)
            writer.WriteElementString("MenüFontKursiv", MenüFontKursiv.ToString)
            writer.WriteElementString("MenüFontUnderline", MenüFontUnderline.ToString)
            writer.WriteElementString("MenüFontStrike", MenüFontStrike.ToString)
            writer.WriteElementString("Hintergrundfarbe", Hintergrundfarbe.ToArgb())
            writer.WriteElementString("LichtpunktAktiv", LichtpunktAktiv.ToString)
            writer.WriteElementString("LichtpunktGröße", LichtpunktGröße.ToString)
            writer.WriteElementString("SoundHintergrund", Sounddatei)
            writer.WriteElementString("SoundHintergrundLautstärke", SoundLautstärke.ToString)
            writer.WriteElementString("Überblendeffekt", Überblendeffekt.ToString)
            ' DiashowGeschwindigkeit is stored under the name ÜberblendSchritte, which ladenXML
            ' maps back to it.
            writer.WriteElementString("ÜberblendSchritte", DiashowGeschwindigkeit.ToString)
            writer.WriteEndElement()

            'Bildauflistung
            writer.WriteStartElement("Diashowbilder")
            writer.WriteComment("Auflistung der einzelnen Bilder")
            ' Entries run from 1 to ClassDiashowBild.count; slot 0 is never written out, and the
            ' code calls add, clear, remove and copy through it.
            If ClassDiashowBild.count > 0 Then
                ' Wert and wert below are one variable, because Visual Basic names are not
                ' case-sensitive.
                For Wert = 1 To ClassDiashowBild.count
                    writer.WriteStartElement("Bild")
                    ' Bilddatei is written as the first child of each Bild, and ladenXML adds a
                    ' new entry when it reads that element before storing the fields that follow.
                    If export = True Then
                        ' In an export each name goes through exportName, so the file in the new
                        ' folder refers to JPG names while the entries in memory keep theirs.
                        writer.WriteElementString("Bilddatei", exportName(diashowBild(wert).Bilddatei))
                    Else
                        writer.WriteElementString("Bilddatei", diashowBild(wert).Bilddatei)
                    End If
                    ' The per-picture values are converted to String implicitly; ladenXML turns
                    ' Anzeigedauer, LichtpunktAktiv, the two volumes and Überblendeffekt back with
                    ' CInt or CBool and keeps the rest as text.
                    writer.WriteElementString("Anzeigedauer", diashowBild(wert).Anzeigedauer)
                    writer.WriteElementString("FußzeileText", diashowBild(wert).FußzeileText)
                    writer.WriteElementString("KopfzeileText", diashowBild(wert).KopfzeileText)
                    writer.WriteElementString("LichtpunktAktiv", diashowBild(wert).LichtpunktAktiv)
                    writer.WriteElementString("MenüBildSprung1", diashowBild(wert).MenüBildSprung1)
                    writer.WriteElementString("MenüBildSprung2", diashowBild(wert).MenüBildSprung2)
                    writer.WriteElementString("MenüBildSprung3", diashowBild(wert).MenüBildSprung3)
                    writer.WriteElementString("MenüBildSprung4", diashowBild(wert).MenüBildSprung4)
                    writer.WriteElementString("MenüBildSprung5", diashowBild(wert).MenüBildSprung5)
                    writer.WriteElementString("MenüText1", diashowBild(wert).MenüText1)
                    writer.WriteElementString("MenüText2", diashowBild(wert).MenüText2)
                    writer.WriteElementString("MenüText3", diashowBild(wert).MenüText3)
                    writer.WriteElementString("MenüText4", diashowBild(wert).MenüText4)
                    writer.WriteElementString("MenüText5", diashowBild(wert).MenüText5)
                    writer.WriteElementString("SoundBildLautstärke", diashowBild(wert).SoundBildLautstärke)
                    writer.WriteElementString("SoundDateiHintergrund", diashowBild(wert).SounddateiHintergrund)
                    ' The same element name appears in Optionen; ladenXML tells the two apart only
                    ' by whether it sits inside a Bild.
                    writer.WriteElementString("SoundHintergrundLautstärke", diashowBild(wert).SoundLautstärke)
                    writer.WriteElementString("Warte", diashowBild(wert).Warte)
                    writer.WriteElementString("Überblendeffekt", diashowBild(wert).Überblendefekt)
                    writer.WriteEndElement() '</Bild>
                Next
            End If
            writer.WriteEndElement() 'END Diashowbilder

            writer.WriteEndElement() 'END Diashow
            writer.WriteEndDocument()
            ' Close flushes the writer and releases the file, so the file is complete only after
            ' this line.
            writer.Close()
        Catch ex As Exception
            ' Any failure, such as a folder that cannot be written, ends the save with a message
            ' passed to sf.fehlerLog; the caller gets no exception.
            sf.fehlerLog("SpeichernXML - " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the show in pfadNeu. Order matters: the open show is saved to its own folder first,
    ''' then clear resets all settings and entries, so any value the file lacks keeps clear's
    ''' default.
    ''' </summary>
    Public Sub ladenXML(ByVal pfadNeu As String)
        ' Pfad is empty before the first load, so nothing is saved then; the > comparison treats
        ' Nothing as an empty string.
        If Pfad > "" Then
            speichernXML()
        End If
        Me.clear()
        Dim reader As XmlTextReader
        Try
            ' Pfad is switched before the file test, so a folder without SFDiashow.xml still
            ' becomes the show's folder and check then fills the empty show from its files.
            Pfad = pfadNeu
            If System.IO.File.Exists(pfadNeu & "\SFDiashow.xml") Then
                reader = New XmlTextReader(pfadNeu & "\SFDiashow.xml")
                ' With XmlResolver set to Nothing the reader resolves no external resources such
                ' as a DTD.
                reader.XmlResolver = Nothing
                Dim elementName As String
                Dim strTemp As String
                ' The reader walks nodes in document order; only the Optionen and Diashowbilder
                ' start tags, compared case-sensitively, enter the nested loops, and every other
                ' element, Programminfo and its children included, passes by.
                Do While reader.Read
                    Select Case reader.NodeType
                        Case XmlNodeType.Element
                            strTemp = reader.Name
                            If strTemp = "Optionen" Then
                                ' Each known child is read with ReadString, which leaves the
                                ' reader on that child's end tag; the next Read moves past it, so
                                ' the first end tag this loop meets is the closing Optionen tag. A
                                ' child with no matching branch is not consumed, and its own end
                                ' tag ends the loop instead.
                                Do While True
                                    reader.Read()
                                    Select Case reader.NodeType
                                        Case XmlNodeType.EndElement
                                            Exit Do
                                        Case XmlNodeType.Element
                                            ' LCase lowers the umlauts too, so "KopfzeileGröße" in
                                            ' any capitalisation matches "kopfzeilegröße".
                                            elementName = LCase(reader.Name)
                                            If elementName = "anzeigedauer" Then
                                                ' CInt and CBool throw on text they cannot convert,
                                                ' such as an empty element; the Catch below then
                                                ' ends the whole load, leaving later settings at
                                                ' clear's defaults.
                                                Me.Anzeigedauer = CInt(reader.ReadString)
                                            ElseIf elementName = "endlos" Then
                                                Me.Endlos = CBool(reader.ReadString)
                                            ElseIf elementName = "kopfzeilefarbe" Then
                                                Me.KopfzeileFarbe = Color.FromArgb(CInt(reader.ReadString))
                                            ElseIf elementName = "kopfzeilegröße" Then
                                                Me.KopfzeileFontgröße = CInt(reader.ReadString)
                                            ElseIf elementName = "kopfzeilefontname" Then
                                                Me.KopfzeileFontname = reader.ReadString
                                            ElseIf elementName = "kopfzeilefontbold" Then
                                                Me.KopfzeileFontBold = CBool(reader.ReadString)
                                            ElseIf elementName = "kopfzeilefontkursiv" Then
                                                Me.KopfzeileFontKursiv = CBool(reader.ReadString)
                                            ElseIf elementName = "kopfzeilefontunderline" Then
                                                Me.KopfzeileFontUnderline = CBool(reader.ReadString)
                                            ElseIf elementName = "kopfzeilefontstrike" Then
                                                Me.KopfzeileFontStrike = CBool(reader.ReadString)
                                            ElseIf elementName = "fußzeilefarbe" Then
                                                Me.FußzeileFarbe = Color.FromArgb(CInt(reader.ReadString))
                                            ElseIf elementName = "fußzeilegröße" Then
                                                Me.FußzeileFontgröße = CInt(reader.ReadString)
                                            ElseIf elementName = "fußzeilefontname" Then
                                                Me.FußzeileFontname = reader.ReadString
                                            ElseIf elementName = "fußzeilefontbold" Then
                                                Me.FußzeileFontBold = CBool(reader.ReadString)
                                            ElseIf elementName = "fußzeilefontkursiv" Then
                                                Me.FußzeileFontKursiv = CBool(reader.ReadString)
                                            ElseIf elementName = "fußzeilefontunderline" Then
                                                Me.FußzeileFontUnderline = CBool(reader.ReadString)
                                            ElseIf elementName = "fußzeilefontstrike" Then
                                                Me.FußzeileFontStrike = CBool(reader.ReadString)
                                            ElseIf elementName = "menüfarbe" Then
                                                Me.Menüfarbe = Color.FromArgb(CInt(reader.ReadString))
                                            ElseIf elementName = "menügröße" Then
                                                Me.MenüFontgröße = CInt(reader.ReadString)
                                            ElseIf elementName = "menüfontname" Then
                                                Me.MenüFontname = reader.ReadString
                                            ElseIf elementName = "menüfontbold" Then
                                                Me.MenüFontBold = CBool(reader.ReadString)
                                            ElseIf elementName = "menüfontkursiv" Then
                                                Me.MenüFontKursiv = CBool(reader.ReadString)
                                            ElseIf elementName = "menüfontunderline" Then
                                                Me.MenüFontUnderline = CBool(reader.ReadString)
                                            ElseIf elementName = "menüfontstrike" Then
                                                Me.MenüFontStrike = CBool(reader.ReadString)
                                            ElseIf elementName = "hintergrundfarbe" Then
                                                Me.Hintergrundfarbe = Color.FromArgb(CInt(reader.ReadString))
                                            ElseIf elementName = "lichtpunktaktiv" Then
                                                Me.LichtpunktAktiv = CBool(reader.ReadString)
                                            ElseIf elementName = "lichtpunktgröße" Then
                                                Me.LichtpunktGröße = CInt(reader.ReadString)
                                            ElseIf elementName = "soundhintergrund" Then
                                                Me.Sounddatei = reader.ReadString
                                            ElseIf elementName = "soundhintergrundlautstärke" Then
                                                Me.SoundLautstärke = CInt(reader.ReadString)
                                            ElseIf elementName = "sounddateiübergang" Then
                                                Me.SounddateiÜbergang = reader.ReadString
                                            ElseIf elementName = "überblendeffekt" Then
                                                Me.Überblendeffekt = CInt(reader.ReadString)
                                            ElseIf elementName = "überblendschritte" Then
                                                Me.DiashowGeschwindigkeit = CInt(reader.ReadString)
                                            End If
                                    End Select
                                Loop
                            ElseIf strTemp = "Diashowbilder" Then
                                ' This loop ends at the closing Diashowbilder tag, because each
                                ' Bild's inner loop has already stopped on that Bild's end tag and
                                ' the next Read moves past it.
                                Do While True
                                    reader.Read()
                                    Select Case reader.NodeType
                                        Case XmlNodeType.EndElement
                                            Exit Do
                                        Case XmlNodeType.Element
                                            elementName = LCase(reader.Name)
                                            If elementName = "bild" Then
                                                Do While True
                                                    reader.Read()
                                                    Select Case reader.NodeType
                                                        Case XmlNodeType.EndElement
                                                            Exit Do
                                                        Case XmlNodeType.Element
                                                            elementName = LCase(reader.Name)
                                                            If elementName = "bilddatei" Then
                                                                ' Bilddatei adds a new entry through
                                                                ' diashowBild(0).add; every later field of the same
                                                                ' Bild is stored at whatever ClassDiashowBild.index
                                                                ' holds when it is read.
                                                                diashowBild(0).add(reader.ReadString)
                                                            ElseIf elementName = "anzeigedauer" Then
                                                                diashowBild(ClassDiashowBild.index).Anzeigedauer = CInt(reader.ReadString)
                                                            ElseIf elementName = "fußzeiletext" Then
                                                                diashowBild(ClassDiashowBild.index).FußzeileText = reader.ReadString
                                                            ElseIf elementName = "kopfzeiletext" Then
                                                                diashowBild(ClassDiashowBild.index).KopfzeileText = reader.ReadString
                                                            ElseIf elementName = "lichtpunktaktiv" Then
                                                                diashowBild(ClassDiashowBild.index).LichtpunktAktiv = CBool(reader.ReadString)
                                                            ElseIf elementName = "menübildsprung1" Then
                                                                diashowBild(ClassDiashowBild.index).MenüBildSprung1 = reader.ReadString
                                                            ElseIf elementName = "menübildsprung2" Then
                                                                diashowBild(ClassDiashowBild.index).MenüBildSprung2 = reader.ReadString
                                                            ElseIf elementName = "menübildsprung3" Then
                                                                diashowBild(ClassDiashowBild.index).MenüBildSprung3 = reader.ReadString
                                                            ElseIf elementName = "menübildsprung4" Then
                                                                diashowBild(ClassDiashowBild.index).MenüBildSprung4 = reader.ReadString
                                                            ElseIf elementName = "menübildsprung5" Then
                                                                diashowBild(ClassDiashowBild.index).MenüBildSprung5 = reader.ReadString
                                                            ElseIf elementName = "menütext1" Then
                                                                diashowBild(ClassDiashowBild.index).MenüText1 = reader.ReadString
                                                            ElseIf elementName = "menütext2" Then
                                                                diashowBild(ClassDiashowBild.index).MenüText2 = reader.ReadString
                                                            ElseIf elementName = "menütext3" Then
                                                                diashowBild(ClassDiashowBild.index).MenüText3 = reader.ReadString
                                                            ElseIf elementName = "menütext4" Then
                                                                diashowBild(ClassDiashowBild.index).MenüText4 = reader.ReadString
                                                            ElseIf elementName = "menütext5" Then
                                                                diashowBild(ClassDiashowBild.index).MenüText5 = reader.ReadString
                                                            ElseIf elementName = "soundbildlautstärke" Then
                                                                diashowBild(ClassDiashowBild.index).SoundBildLautstärke = CInt(reader.ReadString)
                                                            ElseIf elementName = "sounddateihintergrund" Then
                                                                diashowBild(ClassDiashowBild.index).SounddateiHintergrund = reader.ReadString
                                                            ElseIf elementName = "soundhintergrundlautstärke" Then
                                                                diashowBild(ClassDiashowBild.index).SoundLautstärke = CInt(reader.ReadString)
                                                            ElseIf elementName = "warte" Then
                                                                diashowBild(ClassDiashowBild.index).Warte = reader.ReadString
                                                            ElseIf elementName = "überblendeffekt" Then
                                                                diashowBild(ClassDiashowBild.index).Überblendefekt = CInt(reader.ReadString)
                                                            End If
                                                    End Select
                                                Loop
                                            End If

                                    End Select
                                Loop
                            End If
                    End Select
                Loop
                reader.Close()
            End If
        Catch ex As Exception
            ' The reader is closed, or the file would stay locked for the save in check.
            If Not IsNothing(reader) Then reader.Close()
            sf.fehlerLog("LadenXML - " & ex.Message)
        End Try
        ' These run after the Try, so they run even when parsing stopped part-way or no file
        ' existed; exceptions they raise reach the caller.
        setParameter()
        check()
    End Sub

    ''' <summary>
    ''' Resets the show settings to fixed defaults and empties the entries through
    ''' diashowBild(0).clear. DiashowGeschwindigkeit, Sounddatei, SounddateiÜbergang and Pfad are
    ''' not touched and keep their values.
    ''' </summary>
    Public Sub clear()
        Anzeigedauer = 2
        Endlos = False
        FußzeileFarbe = Color.Silver
        FußzeileFontgröße = 14
        FußzeileFontname = "Times New Roman"
        FußzeileFontKursiv = False
        FußzeileFontStrike = False
        FußzeileFontUnderline = False
        FußzeileFontBold = True
        Hintergrundfarbe = Color.Black
        KopfzeileFarbe = Color.Silver
        KopfzeileFontgröße = 48
        KopfzeileFontname = "Times New Roman"
        KopfzeileFontKursiv = False
        KopfzeileFontStrike = False
        KopfzeileFontUnderline = False
        KopfzeileFontBold = True
        LichtpunktAktiv = False
        LichtpunktGröße = 6
        Menüfarbe = Color.DarkRed
        MenüFontgröße = 16
        MenüFontname = "Times New Roman"
        MenüFontBold = True
        MenüFontKursiv = False
        MenüFontStrike = False
        MenüFontUnderline = False
        SoundBildLautstärke = 10
        SoundLautstärke = 5
        Überblendeffekt = 1
        diashowBild(0).clear()
    End Sub

    ''' <summary>
    ''' Brings the entries in line with the folder Pfad in two passes, dropping entries whose file
    ''' is gone and adding files that have no entry, and then saves the result.
    ''' </summary>
    Public Sub check()
        Dim i As Integer

        'bilder die in XML eingetragen sind, aber nicht im Verzeichnis sind entfernen
        Do
            i += 1
            ' count is read on every pass, so the bound follows each removal.
            If i > ClassDiashowBild.count Then Exit Do
            ' File.Exists returns False for a missing file, an empty name or a path it cannot
            ' check; each such entry is removed by its Bilddatei.
            If System.IO.File.Exists(Me.Pfad & "\" & diashowBild(i).Bilddatei) = False Then
                diashowBild(0).remove(diashowBild(i).Bilddatei)
                ' After a removal i goes back to 0, so the scan restarts at entry 1: with A, B, C
                ' where B is missing it checks A and B, removes B, then checks A and C and stops
                ' once i passes the new count of 2.
                i = 0
            End If
        Loop

        'bilder die im Verzeichnis sind aber nicht in XML vorhanden sind hinzufügen
        Dim dirinfo As New IO.DirectoryInfo(Me.Pfad)
        Dim filerec As IO.FileInfo
        Dim found As Boolean

        ' GetFiles lists the folder's files without subfolders and throws if Pfad does not exist;
        ' that exception is not caught here.
        For Each filerec In dirinfo.GetFiles
            ' A file counts as a picture when its upper-cased extension occurs in filterExt and,
            ' dot included, has at least four characters, so a short extension such as ".JP" is
            ' rejected even where it appears inside a longer one.
            If InStr(filterExt, UCase(filerec.Extension)) >= 1 And Len(filerec.Extension) >= 4 Then
                found = False
                ' Names are compared exactly, case included, against the Bilddatei of every entry.
                For j As Integer = 1 To ClassDiashowBild.count
                    If ModInit.diashowBild(j).Bilddatei = filerec.Name Then
                        found = True
                        Exit For
                    End If
                Next
                If found = False Then
                    diashowBild(0).add(filerec.Name)
                    sf.fehlerLog("XML Korrektur - " & filerec.Name)
                End If
            End If
        Next
        ' Saving at the end means every load through ladenXML also rewrites SFDiashow.xml, even
        ' when nothing changed.
        speichernXML()

    End Sub

    ''' <summary>
    ''' Copies the show-wide settings into the main form's controls. NumericUpDown.Value throws for
    ''' a value outside Minimum and Maximum, and SelectedIndex throws for an index outside the list,
    ''' so such values in a file fail here rather than while parsing.
    ''' </summary>
    Public Sub setParameter()
        With ModInit.formmain
            .NumericUpDownDiaAnzeigedauer.Value = Anzeigedauer
            .TextboxHintergrundmusik.Text = Sounddatei
            .ComboBoxÜbergangseffekt.SelectedIndex = Überblendeffekt
            .NumericUpDownÜberblendschritte.Value = DiashowGeschwindigkeit
            .CheckBoxEndlos.Checked = Endlos
        End With
    End Sub

    ''' <summary>
    ''' Selects the entry for filename and shows its fields in the main form; for a name getIndex
    ''' does not find, which gives -1, nothing changes.
    ''' </summary>
    Public Sub setParameterBild(ByVal filename As String)
        Dim index As Integer

        index = getIndex(filename)
        If index > 0 Then
            ' Setting ClassDiashowBild.index also decides which entry paint takes its header and
            ' footer text from.
            ClassDiashowBild.index = index
            With ModInit.formmain
                .NumericUpDownBildAnzeigedauer.Value = diashowBild(index).Anzeigedauer
                .ComboBoxÜbergangEinzelbild.SelectedIndex = diashowBild(index).Überblendefekt
                .TextBoxKopfzeile.Text = diashowBild(index).KopfzeileText
                .TextBoxFußzeile.Text = diashowBild(index).FußzeileText
                .TextBoxSoundBild.Text = diashowBild(index).SounddateiHintergrund
                ' Going through 1 before 0 makes 0 a real change, so the combo box raises
                ' SelectedIndexChanged even when 0 was already selected; the list needs at least
                ' two items.
                .ComboBoxMenüpunkt.SelectedIndex = 1
                .ComboBoxMenüpunkt.SelectedIndex = 0
            End With
        End If
    End Sub

    ''' <summary>
    ''' The set methods share one pattern: look up the entry by file name and change one field only
    ''' when getIndex finds it, so a name not in the show is ignored. None of them saves; the change
    ''' stays in memory until speichernXML runs.
    ''' </summary>
    Public Sub setAnzeigedauer(ByVal filename As String, ByVal dauer As Integer)
        Dim index As Integer
        index = getIndex(filename)
        If index > 0 Then
            diashowBild(index).Anzeigedauer = dauer
        End If
    End Sub

    Public Sub setÜbergang(ByVal filename As String, ByVal effekt As Integer)
        Dim index As Integer
        index = getIndex(filename)
        If index > 0 Then
            diashowBild(index).Überblendefekt = effekt
        End If
    End Sub

    Public Sub setKopfzeile(ByVal filename As String, ByVal text As String)
        Dim index As Integer
        index = getIndex(filename)
        If index > 0 Then
            diashowBild(index).KopfzeileText = text
        End If
    End Sub

    Public Sub setfußzeile(ByVal filename As String, ByVal text As String)
        Dim index As Integer
        index = getIndex(filename)
        If index > 0 Then
            diashowBild(index).FußzeileText = text
        End If
    End Sub

    Public Sub setSounddatei(ByVal filename As String, ByVal text As String)
        Dim index As Integer

        index = getIndex(filename)
        If index > 0 Then
            diashowBild(index).SounddateiHintergrund = text
        End If
    End Sub

    ''' <summary>
    ''' CInt throws on text that is not a number, the empty string included, and that exception
    ''' reaches the caller; setHintergrundSoundstärke behaves the same.
    ''' </summary>
    Public Sub setBildSoundstärke(ByVal filename As String, ByVal text As String)
        Dim index As Integer

        index = getIndex(filename)
        If index > 0 Then
            diashowBild(index).SoundBildLautstärke = CInt(text)
        End If
    End Sub

    Public Sub setHintergrundSoundstärke(ByVal filename As String, ByVal text As String)
        Dim index As Integer

        index = getIndex(filename)
        If index > 0 Then
            diashowBild(index).SoundLautstärke = CInt(text)
        End If
    End Sub

    ''' <summary>
    ''' nr picks one of the five menu slots, 1 to 5; any other value changes nothing.
    ''' </summary>
    Public Sub setMenütext(ByVal filename As String, ByVal text As String, ByVal nr As Integer)
        Dim index As Integer
        index = getIndex(filename)
        If index > 0 Then
            Select Case nr
                Case 1 : diashowBild(index).MenüText1 = text
                Case 2 : diashowBild(index).MenüText2 = text
                Case 3 : diashowBild(index).MenüText3 = text
                Case 4 : diashowBild(index).MenüText4 = text
                Case 5 : diashowBild(index).MenüText5 = text
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Same slot numbering as setMenütext, 1 to 5; other values of nr change nothing.
    ''' </summary>
    Public Sub setBildSprung(ByVal filename As String, ByVal text As String, ByVal nr As Integer)
        Dim index As Integer

        index = getIndex(filename)
        If index > 0 Then
            Select Case nr
                Case 1 : diashowBild(index).MenüBildSprung1 = text
                Case 2 : diashowBild(index).MenüBildSprung2 = text
                Case 3 : diashowBild(index).MenüBildSprung3 = text
                Case 4 : diashowBild(index).MenüBildSprung4 = text
                Case 5 : diashowBild(index).MenüBildSprung5 = text
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Returns the 1-based position of the entry whose Bilddatei equals filename, trying the
    ''' link name (the extension replaced by Verk) as a second chance.
    ''' </summary>
    Public Function getIndex(ByVal filename As String) As Integer
        Dim i As Integer

        ' With no entries the method returns -1 at once.
        If ClassDiashowBild.count > 0 Then
            For i = 1 To ClassDiashowBild.count
                If diashowBild(i).Bilddatei = filename Then
                    Return i
                End If
            Next
            'PrävBild heraussuchen
            filename = Microsoft.VisualBasic.Left(filename, Len(filename) - 3) & "Verk"
            For i = 1 To ClassDiashowBild.count
                If diashowBild(i).Bilddatei = filename Then
                    Return i
                End If
            Next
        End If
        ' -1 means not found; callers test for index > 0.
        Return -1
    End Function

    ''' <summary>
    ''' Moves the entry at von to position nach by swapping neighbours, so the entries in between
    ''' shift one place toward von. With A, B, C, D at 1 to 4, moveBild(2, 4) swaps 2 and 3, then 3
    ''' and 4, giving A, C, D, B.
    ''' </summary>
    Public Sub moveBild(ByVal von As Integer, ByVal nach As Integer)
        Dim a As New ClassDiashowBild
        Dim i As Integer

        ' Nothing happens when von equals nach, when nach is 0 or less or when von is negative,
        ' which is how a -1 from getIndex is ignored.
        If von >= 0 And von <> nach And nach > 0 Then
            If von < nach Then
                For i = von To nach - 1
                    a = diashowBild(0).copy(diashowBild(i + 1))
                    diashowBild(i + 1) = diashowBild(0).copy(diashowBild(i))
                    diashowBild(i) = a
                Next
            Else
                ' Moving toward the front walks down from von, swapping each entry with the one
                ' before it.
                For i = von To nach + 1 Step -1
                    a = diashowBild(0).copy(diashowBild(i - 1))
                    diashowBild(i - 1) = diashowBild(0).copy(diashowBild(i))
                    diashowBild(i) = a
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' ShowDialog opens FrmDiashow2 modally, so play returns only after that window is closed.
    ''' </summary>
    Public Sub play()
        Dim form As New FrmDiashow2
        form.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds the frame in a bitmap of size GrößePic: the background colour, the picture in rec, a
    ''' header centred at the top and a footer at the bottom right. It then shows the frame on gr
    ''' with the transition effekt. Effect 9 picks one at random.
    ''' </summary>
    Public Sub paint(ByVal gr As Graphics, ByVal imagebild As Image, ByVal rec As Rectangle, ByVal GrößePic As Size, ByVal effekt As Integer)
        ' Header and footer text come from the entry at ClassDiashowBild.index, not from
        ' imagebild, so that index decides which entry's text is drawn.
        Dim demo As ClassDiashowBild = diashowBild(ClassDiashowBild.index)
        ' With no image nothing is drawn and imagealt stays as it was.
        If Not IsNothing(imagebild) Then
            ' The frame is built off-screen in bit so every transition can show the finished
            ' picture with one DrawImage per step.
            Dim bit As New Bitmap(GrößePic.Width, GrößePic.Height)
            Dim gra As Graphics = Graphics.FromImage(bit)
            Dim hintergrundBrush As New SolidBrush(Hintergrundfarbe)
            gra.FillRectangle(hintergrundBrush, 0, 0, GrößePic.Width, GrößePic.Height)
            gra.DrawImage(imagebild, rec)

            Dim recT As RectangleF
            ' Text is laid out in rec shrunk by 20 pixels on each side: a rec of 800 by 600 at
            ' (100, 50) gives a text area of 760 by 560 at (120, 70).
            recT.X = rec.X + 20
            recT.Y = rec.Y + 20
            recT.Width = rec.Width - 40
            recT.Height = rec.Height - 40
            If demo.KopfzeileText > "" Then
                Dim style As System.Drawing.FontStyle
                style = System.Drawing.FontStyle.Regular
                ' Font and style of the text come from ModInit.diashow, while the background
                ' colour and the transition step come from Me.
                If ModInit.diashow.KopfzeileFontKursiv Then style = style Or Drawing.FontStyle.Italic
                If ModInit.diashow.KopfzeileFontBold Then style = style Or Drawing.FontStyle.Bold
                If ModInit.diashow.KopfzeileFontUnderline Then style = style Or Drawing.FontStyle.Underline
                If ModInit.diashow.KopfzeileFontStrike Then style = style Or Drawing.FontStyle.Strikeout
                Dim drawFont As New Font(ModInit.diashow.KopfzeileFontname, ModInit.diashow.KopfzeileFontgröße, style)
                Dim drawBrush As New SolidBrush(ModInit.diashow.KopfzeileFarbe)
                Dim Shadowbrush As New SolidBrush(Color.Black)
                Dim drawFormat As New StringFormat()
                drawFormat.Alignment = Drawing.StringAlignment.Center
                drawFormat.LineAlignment = Drawing.StringAlignment.Near
                ' Two black copies shifted one and then two pixels right and up form a shadow; the
                ' move back by (-2, +2) puts the coloured text at the original place and returns
                ' the transform to zero for the footer.
                gra.TranslateTransform(1, -1)
                gra.DrawString(demo.KopfzeileText, drawFont, Shadowbrush, recT, drawFormat)
                gra.TranslateTransform(1, -1)
                gra.DrawString(demo.KopfzeileText, drawFont, Shadowbrush, recT, drawFormat)
                gra.TranslateTransform(-2, +2)
                gra.DrawString(demo.KopfzeileText, drawFont, drawBrush, recT, drawFormat)
            End If

            If demo.FußzeileText > "" Then
                Dim style2 As System.Drawing.FontStyle
                style2 = System.Drawing.FontStyle.Regular
                If ModInit.diashow.FußzeileFontKursiv Then style2 = style2 Or Drawing.FontStyle.Italic
                If ModInit.diashow.FußzeileFontBold Then style2 = style2 Or Drawing.FontStyle.Bold
                If ModInit.diashow.FußzeileFontUnderline Then style2 = style2 Or Drawing.FontStyle.Underline
                If ModInit.diashow.FußzeileFontStrike Then style2 = style2 Or Drawing.FontStyle.Strikeout
                Dim drawFont As New Font(ModInit.diashow.FußzeileFontname, ModInit.diashow.FußzeileFontgröße, style2)
                Dim drawBrush As New SolidBrush(ModInit.diashow.FußzeileFarbe)
                Dim Shadowbrush As New SolidBrush(Color.Black)
                Dim drawFormat As New StringFormat()
                ' Far in both directions puts the footer in the bottom-right corner of the text
                ' area; its shadow is drawn as for the header.
                drawFormat.Alignment = Drawing.StringAlignment.Far
                drawFormat.LineAlignment = Drawing.StringAlignment.Far
                gra.TranslateTransform(1, -1)
                gra.DrawString(demo.FußzeileText, drawFont, Shadowbrush, recT, drawFormat)
                gra.TranslateTransform(1, -1)
                gra.DrawString(demo.FußzeileText, drawFont, Shadowbrush, recT, drawFormat)
                gra.TranslateTransform(-2, +2)
                gra.DrawString(demo.FußzeileText, drawFont, drawBrush, recT, drawFormat)
            End If

            ' Random.Next(9) returns 0 to 8, so effect 9 becomes one of the nine effects below; a
            ' new Random is created on each call.
            If effekt = 9 Then
                Dim selectrandom As Object = New Random
                effekt = selectrandom.next(9)
            End If
            Dim recClip As Rectangle
            Dim i As Integer
            Select Case effekt
                Case 0 'normal
                    gr.DrawImage(bit, 0, 0)
                Case 1 'left to right
                    recClip.X = 0
                    recClip.Y = 0
                    recClip.Height = GrößePic.Height
                    recClip.Width = DiashowGeschwindigkeit
                    ' Each step uncovers a strip DiashowGeschwindigkeit pixels wide: a width of
                    ' 800 with a step of 20 gives 41 strips at x = 0, 20, ..., 800. The step has
                    ' to be positive, as a For with Step 0 never ends.
                    For i = 0 To GrößePic.Width Step DiashowGeschwindigkeit
                        recClip.X = i
                        gr.SetClip(recClip)
                        gr.DrawImage(bit, 0, 0)
                    Next
                    ' ResetClip lifts the last strip's clip so the closing full draw, and later
                    ' drawing on gr, reach the whole surface.
                    gr.ResetClip()
                    gr.DrawImage(bit, 0, 0)
                Case 2 'right to left
                    recClip.X = 0
                    recClip.Y = 0
                    recClip.Height = GrößePic.Height
                    recClip.Width = DiashowGeschwindigkeit
                    ' Same strips, starting at the right edge and stepping back to 0.
                    For i = GrößePic.Width To 0 Step -DiashowGeschwindigkeit
                        recClip.X = i
                        gr.SetClip(recClip)
                        gr.DrawImage(bit, 0, 0)
                    Next
                    gr.ResetClip()
                    gr.DrawImage(bit, 0, 0)
                Case 3 'top to bottom
                    recClip.X = 0
                    recClip.Y = 0
                    recClip.Width = GrößePic.Width
                    recClip.Height = DiashowGeschwindigkeit
                    For i = 0 To GrößePic.Height Step DiashowGeschwindigkeit
                        recClip.Y = i
                        gr.SetClip(recClip)
                        gr.DrawImage(bit, 0, 0)
                    Next
                    gr.ResetClip()
                    gr.DrawImage(bit, 0, 0)
                Case 4 'bottom to top
                    recClip.X = 0
                    recClip.Y = 0
                    recClip.Width = GrößePic.Width
                    recClip.Height = DiashowGeschwindigkeit
                    For i = GrößePic.Height To 0 Step -DiashowGeschwindigkeit
                        recClip.Y = i
                        gr.SetClip(recClip)
                        gr.DrawImage(bit, 0, 0)
                    Next
                    gr.ResetClip()
                    gr.DrawImage(bit, 0, 0)
                Case 5 'open
                    ' Effects 5 and 6 use the shared ModInit.recClip instead of the local recClip.
                    ModInit.recClip.X = 0
                    ModInit.recClip.Y = 0
                    ModInit.recClip.Width = GrößePic.Width
                    ModInit.recClip.Height = DiashowGeschwindigkeit
                    For i = 0 To GrößePic.Width Step DiashowGeschwindigkeit
                        ModInit.recClip.Width = i
                        ' The opening rectangle keeps the frame's aspect ratio and stays centred:
                        ' in an 800 by 600 frame with i = 400, Height is 400 / (800 / 600) = 300,
                        ' X = 400 - 200 = 200 and Y = 300 - 150 = 150.
                        ModInit.recClip.Height = i / (bit.Width / bit.Height)
                        ModInit.recClip.X = ((bit.Width / 2) - (ModInit.recClip.Width / 2))
                        ModInit.recClip.Y = ((bit.Height / 2) - (ModInit.recClip.Height / 2))
                        gr.SetClip(ModInit.recClip)
                        gr.DrawImage(bit, 0, 0)
                    Next
                    gr.ResetClip()
                    gr.DrawImage(bit, 0, 0)
                Case 6 'zentral
                    ModInit.recClip.X = 0
                    ModInit.recClip.Y = 0
                    ModInit.recClip.Width = GrößePic.Width
                    ModInit.recClip.Height = DiashowGeschwindigkeit
                    ' The ellipse grows to 1.66 times the width; an ellipse with the frame's
                    ' aspect ratio covers the corners only from about 1.41 times the width, so the
                    ' last steps fill the whole frame.
                    For i = 0 To GrößePic.Width * 1.66 Step DiashowGeschwindigkeit
                        ModInit.recClip.Width = i
                        ModInit.recClip.Height = i / (bit.Width / bit.Height)
                        ModInit.recClip.X = ((bit.Width / 2) - (ModInit.recClip.Width / 2))
                        ModInit.recClip.Y = ((bit.Height / 2) - (ModInit.recClip.Height / 2))
                        Dim gp As New Drawing2D.GraphicsPath
                        gp.AddEllipse(ModInit.recClip)
                        gr.SetClip(gp)
                        gr.DrawImage(bit, 0, 0)
                    Next
                    gr.ResetClip()
                    gr.DrawImage(bit, 0, 0)
                Case 7 'zufällig
                    Dim Liste As New ArrayList
                    Dim j As Integer
                    ' i is still 0 here, having been declared just above and used by no other case
                    ' in this call, so tiling starts at the top-left. Tiles are 8 times the step:
                    ' a step of 10 gives 80-pixel tiles, and an 800 by 600 frame yields 10 by 8 =
                    ' 80 tiles.
                    Do While i < GrößePic.Height
                        j = 0
                        Do While j < GrößePic.Width
                            Liste.Add(New Rectangle(j, i, (ModInit.diashow.DiashowGeschwindigkeit * 8), (ModInit.diashow.DiashowGeschwindigkeit * 8)))
                            j += ModInit.diashow.DiashowGeschwindigkeit * 8
                        Loop
                        i += ModInit.diashow.DiashowGeschwindigkeit * 8
                    Loop
                    Dim RND As New Random
                    Dim RNDindex As Integer
                    ' Each tile is removed once drawn, so every tile is shown exactly once in
                    ' random order and the loop ends when the list is empty.
                    Do
                        RNDindex = RND.Next(Liste.Count)
                        gr.SetClip(Liste(RNDindex))
                        Liste.RemoveAt(RNDindex)
                        gr.DrawImage(bit, 0, 0)
                    Loop Until Liste.Count = 0
                Case 8 'tabelle
                    ' Cross-fade from imagealt: recClip serves here only as a frame-sized
                    ' rectangle at (0, 0), not as a clip.
                    recClip.Size = GrößePic
                    If Not IsNothing(imagealt) Then
                        Dim CMatrix As Object = New System.Drawing.Imaging.ColorMatrix
                        Dim bild As New Bitmap(GrößePic.Width, GrößePic.Height)
                        Dim bildgr As Graphics = Graphics.FromImage(bild)
                        ' A larger DiashowGeschwindigkeit shrinks the denominator and so gives
                        ' fewer, bigger steps; at 30 the increment is 1 / (34 - 10) = 1/24, about
                        ' 25 frames from alpha 0 to 1.
                        Dim zuwachs As Single = 1 / (34 - (DiashowGeschwindigkeit / 3))
                        Dim alpha As Single
                        For alpha = 0 To 1 Step zuwachs
                            ' Matrix33 scales the alpha channel, so the new bitmap is drawn over
                            ' the old picture with opacity alpha.
                            CMatrix.matrix33 = alpha
                            Dim iattr As Object = New System.Drawing.Imaging.ImageAttributes
                            iattr.setcolormatrix(CMatrix)
                            ' Each step redraws the old frame and then the new one at the current
                            ' alpha into the off-screen bild, and only the mix reaches gr, so the
                            ' screen never shows the old frame alone between steps.
                            bildgr.DrawImage(imagealt, recClip)
                            bildgr.DrawImage(bit, recClip, 0, 0, recClip.Width, recClip.Height, GraphicsUnit.Pixel, iattr)
                            gr.DrawImage(bild, recClip)
                        Next
                        bildgr.Dispose()
                        bild.Dispose()
                    End If
                    ' The new frame is drawn at full opacity at the end, also when there was no
                    ' previous frame to fade from.
                    gr.DrawImage(bit, recClip)
                ' Any other effect number draws nothing on gr, though imagealt is still replaced
                ' below.
                Case Else 'keine
            End Select


            ' A copy of the finished frame is kept as the start of the next cross-fade, because
            ' bit is disposed just below; the copy it replaces is disposed.
            If Not IsNothing(imagealt) Then imagealt.Dispose()
            imagealt = bit.Clone()

            ' paint disposes imagebild, so the caller must not use that image after the call.
            imagebild.Dispose()
            bit.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Reorders the entries into the order ClassFileInfoComparer defines for the given sort value,
    ''' then saves and calls the display code.
    ''' </summary>
    Public Sub sort(ByVal sort As Integer)
        ' One slot per entry; with no entries the upper bound is -1, which in Visual Basic
        ' declares an empty array.
        Dim FI(ClassDiashowBild.count - 1) As IO.FileInfo
        Dim i, j As Integer
        For i = 1 To ClassDiashowBild.count
            FI(i - 1) = New IO.FileInfo(diashow.Pfad & "\" & diashowBild(i).Bilddatei)
        Next
        Array.Sort(FI, New ClassFileInfoComparer(sort))
        ' Position j is filled in turn with the j-th file in sorted order; positions before it are
        ' already final, so the entry moves forward from its current place and the ones it passes
        ' move one place back. A name getIndex cannot find gives -1, which moveBild ignores.
        For Each fiTemp As IO.FileInfo In FI
            j += 1
            diashow.moveBild(diashow.getIndex(fiTemp.Name), j)
        Next
        ' The new order is saved to SFDiashow.xml before the display calls that follow.
        diashow.speichernXML()
        anzeige.zoomset(anzeige.thumbGröße)
        Album(1).deleteAlleThumbVerzeichnis()
        anzeige.paint()

    End Sub
End Class
