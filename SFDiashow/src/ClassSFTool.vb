''' <summary>
''' Keeps the slides of a slideshow in the shared array ModInit.diashowBild, one ClassDiashowBild
''' per picture, holding its display time, transition, volumes, header and footer text and five menu
''' entries with jump targets. add, remove and clear keep the shared count and current position
''' index in step with that array's upper bound, and slot 0 is never filled by them, so the list
''' runs from 1 to count. ClassSFTool gathers program-wide helpers: folder paths, a modal message
''' dialog, registry access, a trial-day count, unit and rectangle conversions, colour brightening,
''' an error log and sound playback through the Windows sndPlaySound call. Several helpers read
''' state through the instance sf instead of Me, so sf must have its paths and program settings
''' filled (for example by Init) before TrialOk, fehlerLog or the sound overload with flags run.
''' </summary>
Public Class ClassDiashowBild
    'Diashow
    Private i1 As Integer
    Private i2 As Integer
    Private i3 As Integer
    Private i4 As Integer
    Private s1 As String
    Private s2 As String
    Private s3 As String
    Private s4 As String
    Private s5 As String
    Private s6 As String
    Private s7 As String
    Private s8 As String
    Private s9 As String
    Private s10 As String
    Private s11 As String
    Private s12 As String
    Private s13 As String
    Private s14 As String
    Private s15 As String
    Private c1 As Color
    Private c2 As Color
    Private c3 As Color
    Private b1 As Boolean
    Private b2 As Boolean
    'Misc
    Private Shared share1 As Object
    Private Shared share2 As Integer

    Public Property Anzeigedauer() As Integer
        Get
            Return i1
        End Get
        Set(ByVal Value As Integer)
            i1 = Value
        End Set
    End Property

    Public Property Überblendefekt() As Integer
        Get
            Return i2
        End Get
        Set(ByVal Value As Integer)
            i2 = Value
        End Set
    End Property

    Public Property SoundLautstärke() As Integer
        Get
            Return i3
        End Get
        Set(ByVal Value As Integer)
            i3 = Value
        End Set
    End Property

    Public Property SoundBildLautstärke() As Integer
        Get
            Return i4
        End Get
        Set(ByVal Value As Integer)
            i4 = Value
        End Set
    End Property

    Public Property KopfzeileText() As String
        Get
            Return s1
        End Get
        Set(ByVal Value As String)
            s1 = Value
        End Set
    End Property

    Public Property FußzeileText() As String
        Get
            Return s2
        End Get
        Set(ByVal Value As String)
            s2 = Value
        End Set
    End Property

    Public Property SounddateiHintergrund() As String
        Get
            Return s3
        End Get
        Set(ByVal Value As String)
            s3 = Value
        End Set
    End Property

    Public Property MenüText1() As String
        Get
            Return s4
        End Get
        Set(ByVal Value As String)
            s4 = Value
        End Set
    End Property

    Public Property MenüText2() As String
        Get
            Return s5
        End Get
        Set(ByVal Value As String)
            s5 = Value
        End Set
    End Property

    Public Property MenüText3() As String
        Get
            Return s6
        End Get
        Set(ByVal Value As String)
            s6 = Value
        End Set
    End Property

    Public Property MenüText4() As String
        Get
            Return s7
        End Get
        Set(ByVal Value As String)
            s7 = Value
        End Set
    End Property

    Public Property MenüText5() As String
        Get
            Return s8
        End Get
        Set(ByVal Value As String)
            s8 = Value
        End Set
    End Property

    Public Property MenüBildSprung1() As String
        Get
            Return s9
        End Get
        Set(ByVal Value As String)
            s9 = Value
        End Set
    End Property

    Public Property MenüBildSprung2() As String
        Get
            Return s10
        End Get
        Set(ByVal Value As String)
            s10 = Value
        End Set
    End Property

    Public Property MenüBildSprung3() As String
        Get
            Return s11
        End Get
        Set(ByVal Value As String)
            s11 = Value
        End Set
    End Property

    Public Property MenüBildSprung4() As String
        Get
            Return s12
        End Get
        Set(ByVal Value As String)
            s12 = Value
        End Set
    End Property

    Public Property MenüBildSprung5() As String
        Get
            Return s13
        End Get
        Set(ByVal Value As String)
            s13 = Value
        End Set
    End Property

    Public Property Bilddatei() As String
        Get
            Return s15
        End Get
        Set(ByVal Value As String)
            s15 = Value
        End Set
    End Property

    Public Property Warte() As Boolean
        Get
            Return b1
        End Get
        Set(ByVal Value As Boolean)
            b1 = Value
        End Set
    End Property

    Public Property LichtpunktAktiv() As Boolean
        Get
            Return b2
        End Get
        Set(ByVal Value As Boolean)
            b2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Number of slides in ModInit.diashowBild, which is also that array's upper bound after add,
    ''' remove or clear.
    ''' </summary>
    Public Shared Property count() As Integer
        Get
            Return share1
        End Get
        Set(ByVal Value As Integer)
            share1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Position of the current slide in ModInit.diashowBild. add sets it to the new slide, remove
    ''' shifts it and clear sets it to 0.
    ''' </summary>
    Public Shared Property index() As Integer
        Get
            Return share2
        End Get
        Set(ByVal Value As Integer)
            share2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Although it is an instance method, add works only on the shared list, so any instance can
    ''' call it. Example: with count 3, count becomes 4, the array is resized to upper bound 4 and
    ''' the new slide goes into slot 4, which also becomes the current index. The return value is 4.
    ''' </summary>
    Public Function add(ByVal filename As String) As Integer
        ClassDiashowBild.count += 1
        ' Preserve keeps slides 1 to the old count. The upper bound equals count, so the array has
        ' count + 1 slots.
        ReDim Preserve ModInit.diashowBild(ClassDiashowBild.count)
        ModInit.diashowBild(count) = New ClassDiashowBild()
        With ModInit.diashowBild(count)
            .Bilddatei = filename
            index = count
            ' Display time, volumes, transition and light-point flag come from the current
            ' defaults in diashow. Header, footer and menu texts stay Nothing.
            .SoundBildLautstärke = diashow.SoundBildLautstärke
            .Anzeigedauer = diashow.Anzeigedauer
            .SoundLautstärke = diashow.SoundLautstärke
            .Überblendefekt = diashow.Überblendeffekt
            .Warte = False
            .LichtpunktAktiv = diashow.LichtpunktAktiv
        End With
        Return count
    End Function

    ''' <summary>
    ''' Removes only the first slide whose Bilddatei equals filename, and the comparison is
    ''' case-sensitive. If no slide matches, nothing changes.
    ''' </summary>
    Public Sub remove(ByVal filename As String)
        For i As Integer = 1 To count
            If diashowBild(i).Bilddatei = filename Then
                If i < count Then
                    ' Shifts the later slides down by copying property values, not object
                    ' references, so the instances stay in their slots and the last one is cut off
                    ' by the ReDim below. A new slide property must be added both here and in
                    ' copy, or it will stay with the wrong slot.
                    For j As Integer = i To count - 1
                        diashowBild(j).Anzeigedauer = diashowBild(j + 1).Anzeigedauer
                        diashowBild(j).Bilddatei = diashowBild(j + 1).Bilddatei
                        diashowBild(j).FußzeileText = diashowBild(j + 1).FußzeileText
                        diashowBild(j).KopfzeileText = diashowBild(j + 1).KopfzeileText
                        diashowBild(j).LichtpunktAktiv = diashowBild(j + 1).LichtpunktAktiv
                        diashowBild(j).MenüBildSprung1 = diashowBild(j + 1).MenüBildSprung1
                        diashowBild(j).MenüBildSprung2 = diashowBild(j + 1).MenüBildSprung2
                        diashowBild(j).MenüBildSprung3 = diashowBild(j + 1).MenüBildSprung3
                        diashowBild(j).MenüBildSprung4 = diashowBild(j + 1).MenüBildSprung4
                        diashowBild(j).MenüBildSprung5 = diashowBild(j + 1).MenüBildSprung5
                        diashowBild(j).MenüText1 = diashowBild(j + 1).MenüText1
                        diashowBild(j).MenüText2 = diashowBild(j + 1).MenüText2
                        diashowBild(j).MenüText3 = diashowBild(j + 1).MenüText3
                        diashowBild(j).MenüText4 = diashowBild(j + 1).MenüText4
                        diashowBild(j).MenüText5 = diashowBild(j + 1).MenüText5
                        diashowBild(j).SoundBildLautstärke = diashowBild(j + 1).SoundBildLautstärke
                        diashowBild(j).SounddateiHintergrund = diashowBild(j + 1).SounddateiHintergrund
                        diashowBild(j).SoundLautstärke = diashowBild(j + 1).SoundLautstärke
                        diashowBild(j).Warte = diashowBild(j + 1).Warte
                        diashowBild(j).Überblendefekt = diashowBild(j + 1).Überblendefekt
                    Next j
                End If
                ' Example: with count 5 and index 4, removing slide 2 gives count 4 and index 3.
                ' Removing the current slide itself, say at 2, leaves index 2, which now holds the
                ' slide that moved down.
                ClassDiashowBild.count -= 1
                ' The current slide keeps its place: it moves down with the later slides, and one
                ' that was last stays on the new last slot.
                If ClassDiashowBild.index > i Or ClassDiashowBild.index > ClassDiashowBild.count Then ClassDiashowBild.index -= 1
                ' The upper bound shrinks to the new count, which drops the now duplicated last
                ' instance.
                ReDim Preserve ModInit.diashowBild(ClassDiashowBild.count)
                Exit For
            End If
        Next i
    End Sub

    ''' <summary>
    ''' With count 0 the next add writes slot 1 again. Preserve keeps slots 0 and 1, but remove
    ''' never looks at them while count is 0.
    ''' </summary>
    Public Sub clear()
        ClassDiashowBild.index = 0
        ClassDiashowBild.count = 0
        ReDim Preserve ModInit.diashowBild(1)
    End Sub

    ''' <summary>
    ''' Uses only von, not Me, and returns a new instance that carries the same property set that
    ''' remove shifts. Changing the copy later does not change von.
    ''' </summary>
    Public Function copy(ByVal von As ClassDiashowBild) As ClassDiashowBild
        Dim neu As New ClassDiashowBild
        With neu
            .Anzeigedauer = von.Anzeigedauer
            .Bilddatei = von.Bilddatei
            .FußzeileText = von.FußzeileText
            .KopfzeileText = von.KopfzeileText
            .LichtpunktAktiv = von.LichtpunktAktiv
            .MenüBildSprung1 = von.MenüBildSprung1
            .MenüBildSprung2 = von.MenüBildSprung2
            .MenüBildSprung3 = von.MenüBildSprung3
            .MenüBildSprung4 = von.MenüBildSprung4
            .MenüBildSprung5 = von.MenüBildSprung5
            .MenüText1 = von.MenüText1
            .MenüText2 = von.MenüText2
            .MenüText3 = von.MenüText3
            .MenüText4 = von.MenüText4
            .MenüText5 = von.MenüText5
            .SoundBildLautstärke = von.SoundBildLautstärke
            .SounddateiHintergrund = von.SounddateiHintergrund
            .SoundLautstärke = von.SoundLautstärke
            .Warte = von.Warte
            .Überblendefekt = von.Überblendefekt
        End With
        Return neu
    End Function

End Class

Public Class ClassSFTool
    'Sound Abspielen/Stoppen
    <Flags()> _
    Enum SNDPlaySoundConstants
        Sync = &H0
        Async = &H1
        NoDefault = &H2
        Memory = &H4
        [Loop] = &H8
        NoStop = &H10
    End Enum

    ''' <summary>
    ''' Auto lets the runtime pick the ANSI or Unicode entry point of Winmm.dll to match the string
    ''' marshalling.
    ''' </summary>
    Public Declare Auto Function sndPlaySound Lib "Winmm.dll" _
       (ByVal path As String, ByVal fuSound As SNDPlaySoundConstants) As Boolean

    ' Eigenschaftsvariablen de Prozedur:
    Public i1, i2 As Integer
    Public s1, s2, s3, s4, s5, s6, s7, s8, s9, s10, s11, s12, s13, s14 As String
    ''' <summary>
    ''' Declared as Object and turned into Boolean by the properties below. A value never assigned
    ''' is Nothing and reads as False.
    ''' </summary>
    Public bool1, bool2, bool3, bool4 As Object

    Public Property ProgrammWort() As Integer
        Get
            ProgrammWort = i1
        End Get
        Set(ByVal Value As Integer)
            i1 = Value
        End Set
    End Property

    Public Property TrialTage() As Integer
        Get
            TrialTage = i2
        End Get
        Set(ByVal Value As Integer)
            i2 = Value
        End Set
    End Property

    Public Property ProgrammName() As String
        Get
            ProgrammName = s1
        End Get
        Set(ByVal Value As String)
            s1 = Value
        End Set
    End Property

    Public Property ProgrammVersion() As String
        Get
            ProgrammVersion = s2
        End Get
        Set(ByVal Value As String)
            s2 = Value
        End Set
    End Property

    Public Property ProgrammExtension() As String
        Get
            ProgrammExtension = s3
        End Get
        Set(ByVal Value As String)
            s3 = Value
        End Set
    End Property

    Public Property PfadProgramm() As String
        Get
            PfadProgramm = s4
        End Get
        Set(ByVal Value As String)
            s4 = Value
        End Set
    End Property

    Public Property PfadEigeneDateien() As String
        Get
            PfadEigeneDateien = s5
        End Get
        Set(ByVal Value As String)
            s5 = Value
        End Set
    End Property

    Public Property PfadEigeneBilder() As String
        Get
            PfadEigeneBilder = s6
        End Get
        Set(ByVal Value As String)
            s6 = Value
        End Set
    End Property

    Public Property PfadTemp() As String
        Get
            PfadTemp = s7
        End Get
        Set(ByVal Value As String)
            s7 = Value
        End Set
    End Property

    Public Property PfadCurrent() As String
        Get
            PfadCurrent = s8
        End Get
        Set(ByVal Value As String)
            s8 = Value
        End Set
    End Property

    Public Property PfadDaten() As String
        Get
            PfadDaten = s9
        End Get
        Set(ByVal Value As String)
            s9 = Value
            ' Setting this path creates the folder, with any missing parent folders, and failures
            ' of CreateDirectory reach the caller.
            If IO.Directory.Exists(s9) = False Then
                IO.Directory.CreateDirectory(s9)
            End If
        End Set
    End Property

    Public Property PfadDatenBackup() As String
        Get
            PfadDatenBackup = s10
        End Get
        Set(ByVal Value As String)
            s10 = Value
        End Set
    End Property

    Public Property ProgrammRegKey() As String
        Get
            ProgrammRegKey = s11
        End Get
        Set(ByVal Value As String)
            s11 = Value
        End Set
    End Property

    Public Property FileSelect() As String
        Get
            FileSelect = s12
        End Get
        Set(ByVal Value As String)
            s12 = Value
        End Set
    End Property

    Public Property FileStandard() As String
        Get
            FileStandard = s13
        End Get
        Set(ByVal Value As String)
            s13 = Value
        End Set
    End Property

    Public Property PfadDesktop() As String
        Get
            PfadDesktop = s14
        End Get
        Set(ByVal Value As String)
            s14 = Value
        End Set
    End Property

    Public Property trial() As Boolean
        Get
            trial = bool1
        End Get
        Set(ByVal Value As Boolean)
            bool1 = Value
        End Set
    End Property
    Public Property trialVorbei() As Boolean
        Get
            trialVorbei = bool2
        End Get
        Set(ByVal Value As Boolean)
            bool2 = Value
        End Set
    End Property

    Public Property vollversion() As Boolean
        Get
            vollversion = bool3
        End Get
        Set(ByVal Value As Boolean)
            bool3 = Value
        End Set
    End Property

    Public Property MeinungSendenNichtAnzeigen() As Boolean
        Get
            MeinungSendenNichtAnzeigen = bool4
        End Get
        Set(ByVal Value As Boolean)
            bool4 = Value
        End Set
    End Property


    Enum MyMessageBox
        Frage
        Input
        Ok
    End Enum

    ''' <summary>
    ''' Shows FrmMsg modally, with the buttons and input box chosen by art. For every kind the
    ''' result is the text of TextBoxEingabe, read after the dialog closes and before the form is
    ''' disposed. So Frage and Ok callers get whatever that box holds at that point.
    ''' </summary>
    Public Function MSG(ByVal titel As String, ByVal frage As String, ByVal art As MyMessageBox) As String
        Dim frmMeldung As New FrmMsg()

        frmMeldung.TextTitel.Text = titel
        frmMeldung.TextBox1.Text = frage
        If art = MyMessageBox.Frage Then
            frmMeldung.ButtonJa.Visible = True
            frmMeldung.ButtonNein.Visible = True
            frmMeldung.ButtonOk.Visible = False
            frmMeldung.TextBoxEingabe.Visible = False
        ElseIf art = MyMessageBox.Input Then
            frmMeldung.TextBoxEingabe.Visible = True
            frmMeldung.ButtonJa.Visible = False
            frmMeldung.ButtonNein.Visible = False
            frmMeldung.ButtonOk.Visible = True
            frmMeldung.TextBoxEingabe.Focus()
        ElseIf art = MyMessageBox.Ok Then
            frmMeldung.ButtonJa.Visible = False
            frmMeldung.ButtonNein.Visible = False
            frmMeldung.ButtonOk.Visible = True
            frmMeldung.TextBoxEingabe.Visible = False
        End If
        frmMeldung.ShowDialog()
        MSG = frmMeldung.TextBoxEingabe.Text
        frmMeldung.Dispose()
    End Function

    ''' <summary>
    ''' Fills the path properties from the current folder, the special folders, the temp folder and
    ''' the startup folder. One trailing backslash is removed from each, so callers append "\name"
    ''' as PfadProgramm + "\info.rtf" does. Example: a temp path "C:\Temp\" becomes "C:\Temp", and a
    ''' drive root "C:\" becomes "C:".
    ''' </summary>
    Public Sub Init()
        'PfadCurrent
        PfadCurrent = CurDir()
        If Right(PfadCurrent, 1) = "\" Then
            PfadCurrent = Left(PfadCurrent, Len(PfadCurrent) - 1)
        End If
        'PfadEigeneDateien
        PfadEigeneDateien = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        If Right(PfadEigeneDateien, 1) = "\" Then
            PfadEigeneDateien = Left(PfadEigeneDateien, Len(PfadEigeneDateien) - 1)
        End If
        'PfadDesktop
        PfadDesktop = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        If Right(PfadDesktop, 1) = "\" Then
            PfadDesktop = Left(PfadDesktop, Len(PfadDesktop) - 1)
        End If
        'PfadTemp
        PfadTemp = IO.Path.GetTempPath()
        If Right(PfadTemp, 1) = "\" Then
            PfadTemp = Left(PfadTemp, Len(PfadTemp) - 1)
        End If
        'PfadProgramm
        PfadProgramm = Application.StartupPath
        If Right(PfadProgramm, 1) = "\" Then
            PfadProgramm = Left(PfadProgramm, Len(PfadProgramm) - 1)
        End If
        'PfadEigeneBilder
        PfadEigeneBilder = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        If Right(PfadEigeneBilder, 1) = "\" Then
            PfadEigeneBilder = Left(PfadEigeneBilder, Len(PfadEigeneBilder) - 1)
        End If
    End Sub

    ''' <summary>
    ''' Copies each member, and the Integer values widen to Single without loss.
    ''' </summary>
    Public Function RecToRecF(ByVal rec As Rectangle) As RectangleF
        Dim recF As RectangleF
        recF.X = rec.X
        recF.Y = rec.Y
        recF.Width = rec.Width
        recF.Height = rec.Height
        Return recF
    End Function

    ''' <summary>
    ''' Reads the Windows "Memory / Available MBytes" counter. The Single from NextValue is rounded
    ''' to Integer on return, and any exception gives 1 instead of a reading.
    ''' </summary>
    Public Function GetSpeicherMB() As Integer
        Try
            Using PC As New System.Diagnostics.PerformanceCounter
                PC.CategoryName = "Memory"
                PC.CounterName = "Available MBytes"
                Return PC.NextValue
            End Using
        Catch ex As Exception
            Return 1
        End Try

    End Function

    ''' <summary>
    ''' 25.4 millimetres per inch: 2 inches give 50.8 mm, and MMZoll reverses it.
    ''' </summary>
    Public Function ZollMM(ByVal zoll As Single) As Single
        Return zoll * 25.4
    End Function
    Public Function MMZoll(ByVal mm As Single) As Single
        Return mm / 25.4
    End Function

    'Rechteck in Rechteck einpassen
    Public Function recEinpassen(ByVal rec As RectangleF, ByVal size As Size) As RectangleF
        Dim sizeFactor As Single  'Größenfaktor
        sizeFactor = size.Width / size.Height
        'Breite:
        If size.Width > rec.Width Then
            ' size is an Integer Size, so the computed Single and Double values are rounded when
            ' stored here and in the height step.
            size.Width = rec.Width
            size.Height = size.Width / sizeFactor
        End If
        'Höhe:
        If size.Height > rec.Height Then
            size.Height = rec.Height
            size.Width = size.Height * sizeFactor
        End If
        'Position im Rec:
        rec.X += ((rec.Width - size.Width) / 2)
        rec.Y += ((rec.Height - size.Height) / 2)
        rec.Width = size.Width
        rec.Height = size.Height
        Return rec
    End Function

    ''' <summary>
    ''' Adds stärke to each of R, G and B and clamps each to 0..255, so a negative stärke darkens.
    ''' Example: (250,100,0) with 10 gives (255,110,10). The alpha of farbe is not kept, because
    ''' FromArgb with three values returns an opaque colour.
    ''' </summary>
    Public Function FarbeHeller(ByVal farbe As Color, ByVal stärke As Integer) As Color
        Dim r, g, b As Integer
        r = farbe.R + stärke
        If r > 255 Then
            r = 255
        End If
        If r < 0 Then r = 0
        g = farbe.G + stärke
        If g > 255 Then
            g = 255
        End If
        If g < 0 Then g = 0
        b = farbe.B + stärke
        If b > 255 Then
            b = 255
        End If
        If b < 0 Then b = 0
        Return Color.FromArgb(r, g, b)
    End Function

    ''' <summary>
    ''' Writes RegValue as a string value under HKEY_CURRENT_USER\RegSub. The subkey is created when
    ''' it cannot be opened for writing. False is returned only when creation also yields Nothing,
    ''' and registry exceptions reach the caller.
    ''' </summary>
    Public Function RegistrySet(ByVal RegSub As String, ByVal RegKey As String, ByVal RegValue As String) As Boolean
        Dim regKeys As Microsoft.Win32.RegistryKey
        regKeys = Microsoft.Win32.Registry.CurrentUser
        regKeys = regKeys.OpenSubKey(RegSub, True)
        If regKeys Is Nothing Then regKeys = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(RegSub)
        If Not regKeys Is Nothing Then
            regKeys.SetValue(RegKey, RegValue)
        Else
            Return False
        End If
        regKeys.Close()
        Return True
    End Function

    ''' <summary>
    ''' Deletes the value RegKey. Returns False when RegSub cannot be opened or the delete throws,
    ''' True when the value is deleted.
    ''' </summary>
    Public Function RegistryDelete(ByVal RegSub As String, ByVal RegKey As String, ByVal RegValue As String) As Boolean
        Dim regKeys As Microsoft.Win32.RegistryKey
        regKeys = Microsoft.Win32.Registry.CurrentUser
        regKeys = regKeys.OpenSubKey(RegSub, True)
        If regKeys Is Nothing Then
            Return False
        Else
            If Not regKeys Is Nothing Then
                Try
                    regKeys.DeleteValue(RegKey)
                    Return True
                Catch
                    Return False
                Finally
                    regKeys.Close()
                End Try
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns the trial days left and sets trialVorbei once they run out. The start date is kept
    ''' in three places: shifted through SaveSetting under ProgrammRegKey with the name
    ''' sf.ProgrammWort, as plain text under HKCU\Software\ProgrammName\Trial, and shifted in
    ''' info.rtf in the program folder. Only the first and the file are read back.
    ''' </summary>
    Public Function TrialOk() As Integer
        Dim TrialV, TrialV2 As String
        TrialV = GetSetting(ProgrammRegKey, "Settings", sf.ProgrammWort, "")
        ' Runs only on the first call, when no setting exists yet. The start date then becomes
        ' today, converted to text in the current culture.
        If GetSetting(ProgrammRegKey, "Settings", sf.ProgrammWort, "") = "" Then
            TrialV = CStr(Today())
            For i As Integer = 1 To Len(TrialV)
                'den Wert verschlüsseln
                Mid(TrialV, i) = Chr(Asc(Mid(TrialV, i)) + i + 16)
                TrialV2 = Chr(Asc(Mid(TrialV, i)) + 1)
            Next
            SaveSetting(ProgrammRegKey, "Settings", sf.ProgrammWort, TrialV)
            RegistrySet("Software\" + ProgrammName, "Trial", Today())
            ' File number 1 is hard-coded here and in fehlerLog, so neither may run while the
            ' other holds that number open.
            FileOpen(1, PfadProgramm + "\info.rtf", OpenMode.Output)
            WriteLine(1, TrialV)
            FileClose(1)
        End If
        TrialV = GetSetting(ProgrammRegKey, "Settings", sf.ProgrammWort, "")
        For i As Integer = 1 To Len(TrialV)
            'den Wert entschlüsseln
            Mid(TrialV, i) = Chr(Asc(Mid(TrialV, i)) - i - 16)
        Next
        ' The text is converted back to a date in the current culture, so it must parse the same
        ' way it was written.
        Dim TrialRegDate As DateTime = TrialV

        If IO.File.Exists(PfadProgramm + "\info.rtf") Then
            FileOpen(1, PfadProgramm + "\info.rtf", OpenMode.Input)
            Input(1, TrialV)
            FileClose(1)
            For i As Integer = 1 To Len(TrialV)
                'den Wert entschlüsseln
                Mid(TrialV, i) = Chr(Asc(Mid(TrialV, i)) - i - 16)
            Next
            ' When both records exist, the earlier date wins, so a newer registry value cannot
            ' extend the trial beyond the file.
            If CDate(TrialV) < TrialRegDate Then
                TrialRegDate = CDate(TrialV)
            End If
        End If

        Dim TrailVorbei As DateTime = DateAdd("d", 30, TrialRegDate)

        ' A start date after now returns 0 and leaves trialVorbei unchanged.
        If TrialRegDate > Now Then
            Return 0
        Else
            If 31 - (Now().Subtract(TrialRegDate).TotalDays) <= 0 Then trialVorbei = True
            ' The fractional day count is rounded to Integer on return. Example: 10 days and 6
            ' hours after the start, 31 - 10.25 = 20.75 returns 21. trialVorbei is set once the
            ' difference reaches 0 or less.
            Return 31 - (Now().Subtract(TrialRegDate).TotalDays)
        End If
    End Function

    ''' <summary>
    ''' Hands a mailto link to the shell; subject and body are percent-encoded so that characters
    ''' such as &amp;, # or line breaks stay in them. Any failure to start the mail client is
    ''' swallowed.
    ''' </summary>
    Public Shared Sub MailSendenEasy(ByVal nach As String, ByVal Betreff As String, ByVal Text As String)
        Try
            ' nach is inserted without escaping, so it must already be a valid mailto address
            ' part.
            Process.Start("mailto:" + nach + "?subject=" + Uri.EscapeDataString(Betreff) + "&body=" + Uri.EscapeDataString(Text))
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Appends to Fehler.log in sf.PfadProgramm, creating the file if it is missing. Each entry is
    ''' the date, the time of day, a line break and text, and WriteLine writes it as one quoted
    ''' string.
    ''' </summary>
    Public Sub fehlerLog(ByVal text As String)
        text = Today().ToString + " " + Now.TimeOfDay.ToString + vbCrLf + text
        FileOpen(1, sf.PfadProgramm + "\Fehler.log", OpenMode.Append)
        WriteLine(1, text)
        FileClose(1)
    End Sub

    'Umlaute ersetzen
    Public Function UmlauteErsetzen(ByVal text As String) As String
        text = text.Replace("ö", "oe")
        text = text.Replace("Ö", "Oe")
        text = text.Replace("ü", "ue")
        text = text.Replace("Ü", "Ue")
        text = text.Replace("ä", "ae")
        text = text.Replace("Ä", "Ae")
        text = text.Replace("ß", "ss")
        Return text
    End Function

    ''' <summary>
    ''' Busy-waits by polling Now until more than millisekunden have passed. This blocks the calling
    ''' thread and keeps a processor busy for the whole wait. A negative value returns on the first
    ''' check, and 0 returns as soon as the clock reading moves.
    ''' </summary>
    Public Sub pause(ByVal millisekunden As Integer)
        Dim start As DateTime = Now()
        Dim ende As DateTime
        Do While True
            ende = Now()
            If ende.Subtract(start).TotalMilliseconds > millisekunden Then Exit Do
        Loop
    End Sub

    Public Shared Sub StopSound()
        ' A null path makes sndPlaySound stop the sound that is playing.
        sndPlaySound(vbNullString, SNDPlaySoundConstants.Sync)
    End Sub

    Public Shared Sub PlaySound(ByVal soundFile As String)
        ' Sync blocks until the sound has finished playing.
        sndPlaySound(soundFile, SNDPlaySoundConstants.Sync)
    End Sub

    ''' <summary>
    ''' Builds the flags from the switches and logs any exception through sf.fehlerLog. The Boolean
    ''' result of sndPlaySound is ignored. Example: loop alone gives Async Or Loop (&amp;H9).
    ''' </summary>
    Public Shared Sub PlaySound(ByVal soundFile As String, ByVal async As Boolean, ByVal [loop] As Boolean, ByVal noStop As Boolean, ByVal noDefault As Boolean)
        Try
            Dim Flags As SNDPlaySoundConstants
            ' Loop forces Async, because a looping sound has to play in the background while the
            ' caller continues.
            If async Or [loop] Then Flags = SNDPlaySoundConstants.Async
            If [loop] Then Flags = Flags Or SNDPlaySoundConstants.[Loop]
            If noStop Then Flags = Flags Or SNDPlaySoundConstants.NoStop
            If noDefault Then Flags = Flags Or SNDPlaySoundConstants.NoDefault
            sndPlaySound(soundFile, Flags)
        Catch ex As Exception
            sf.fehlerLog("Sound" + ex.Message)
        End Try
    End Sub


End Class
