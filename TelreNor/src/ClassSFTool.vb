''' <summary>
''' Bundles program-wide settings, path values and small helpers (dialogs, registry, trial check,
''' mail, sound, colour and geometry). Most properties only wrap the public numbered fields. Init
''' fills the path properties from the environment with any trailing backslash removed, so TrialOk
''' and fehlerLog build file paths by appending "\name" to PfadProgramm. TrialOk keeps a trial start
''' date in VB settings, the registry and a file beside the program, and turns it into remaining
''' days. MailSenden, MailSendenOutlook and the flag-taking PlaySound report failures through MSG
''' and fehlerLog, and TrialOk and fehlerLog both use VB file number 1, which each opens and closes
''' within one call.
''' </summary>
Public Class ClassSFTool


    ''' <summary>
    ''' Chooses which controls MSG shows on the FrmMsg dialog.
    ''' </summary>
    Public Enum MyMessageBox
        Frage
        Input
        Ok
    End Enum
    ''' <summary>
    ''' Values are the sndPlaySound flag bits, so they can be combined with Or; Sync is zero and
    ''' adds no bit.
    ''' </summary>
    <Flags()> _
    Public Enum SNDPlaySoundConstants
        Async = &H1
        [Loop] = &H8
        Memory = &H4
        NoDefault = &H2
        NoStop = &H10
        Sync = &H0
    End Enum
    ''' <summary>
    ''' Win32 sndPlaySound from winmm; Auto picks the ANSI or Unicode entry point. The result
    ''' reports whether the sound was played.
    ''' </summary>
    Public Declare Auto Function sndPlaySound Lib "Winmm.dll" ( _
     ByVal path As String, _
     ByVal fuSound As SNDPlaySoundConstants) As Boolean


    ''' <summary>
    ''' Backing fields for the properties below. They are public, so code writing them directly
    ''' skips any setter logic, such as PfadDaten creating its folder.
    ''' </summary>
    Public i1, i2 As Integer
    Public s1, s2, s3, s4, s5, s6, s7, s8, s9, s10, s11, s12, s13, s14 As String
    Public bool1, bool2, bool3, bool4


    Public Property ProgrammWort() As Integer
        Get
            Return Me.i1
        End Get
        Set(ByVal Value As Integer)
            Me.i1 = Value
        End Set
    End Property

    Public Property TrialTage() As Integer
        Get
            Return Me.i2
        End Get
        Set(ByVal Value As Integer)
            Me.i2 = Value
        End Set
    End Property

    Public Property ProgrammName() As String
        Get
            Return Me.s1
        End Get
        Set(ByVal Value As String)
            Me.s1 = Value
        End Set
    End Property
    Public Property ProgrammVersion() As String
        Get
            Return Me.s2
        End Get
        Set(ByVal Value As String)
            Me.s2 = Value
        End Set
    End Property

    Public Property ProgrammExtension() As String
        Get
            Return Me.s3
        End Get
        Set(ByVal Value As String)
            Me.s3 = Value
        End Set
    End Property

    Public Property PfadProgramm() As String
        Get
            Return Me.s4
        End Get
        Set(ByVal Value As String)
            Me.s4 = Value
        End Set
    End Property

    Public Property PfadEigeneDateien() As String
        Get
            Return Me.s5
        End Get
        Set(ByVal Value As String)
            Me.s5 = Value
        End Set
    End Property
    Public Property PfadEigeneBilder() As String
        Get
            Return Me.s6
        End Get
        Set(ByVal Value As String)
            Me.s6 = Value
        End Set
    End Property
    Public Property PfadTemp() As String
        Get
            Return Me.s7
        End Get
        Set(ByVal Value As String)
            Me.s7 = Value
        End Set
    End Property
    Public Property PfadCurrent() As String
        Get
            Return Me.s8
        End Get
        Set(ByVal Value As String)
            Me.s8 = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this also creates the folder when it is missing, so reading it afterwards yields an
    ''' existing directory unless it was removed in between.
    ''' </summary>
    Public Property PfadDaten() As String
        Get
            Return Me.s9
        End Get
        Set(ByVal Value As String)
            Me.s9 = Value
            If System.IO.Directory.Exists(Me.s9) = False Then
                System.IO.Directory.CreateDirectory(Me.s9)
            End If
        End Set
    End Property

    Public Property PfadDatenBackup() As String
        Get
            Return Me.s10
        End Get
        Set(ByVal Value As String)
            Me.s10 = Value
        End Set
    End Property
    Public Property ProgrammRegKey() As String
        Get
            Return Me.s11
        End Get
        Set(ByVal Value As String)
            Me.s11 = Value
        End Set
    End Property
    Public Property FileSelect() As String
        Get
            Return Me.s12
        End Get
        Set(ByVal Value As String)
            Me.s12 = Value
        End Set
    End Property

    Public Property FileStandard() As String
        Get
            Return Me.s13
        End Get
        Set(ByVal Value As String)
            Me.s13 = Value
        End Set
    End Property

    Public Property PfadDesktop() As String
        Get
            Return Me.s14
        End Get
        Set(ByVal Value As String)
            Me.s14 = Value
        End Set
    End Property

    Public Property trial() As Boolean
        Get
            Return Me.bool1
        End Get
        Set(ByVal Value As Boolean)
            Me.bool1 = Value
        End Set
    End Property
    Public Property trialVorbei() As Boolean
        Get
            Return Me.bool2
        End Get
        Set(ByVal Value As Boolean)
            Me.bool2 = Value
        End Set
    End Property
    Public Property vollversion() As Boolean
        Get
            Return Me.bool3
        End Get
        Set(ByVal Value As Boolean)
            Me.bool3 = Value
        End Set
    End Property
    Public Property MeinungSendenNichtAnzeigen() As Boolean
        Get
            Return Me.bool4
        End Get
        Set(ByVal Value As Boolean)
            Me.bool4 = Value
        End Set
    End Property

    ''' <summary>
    ''' Always returns the input box text read after the dialog closes, whatever the mode. In Frage
    ''' mode that box stays hidden, so the returned text says nothing about which button was
    ''' pressed.
    ''' </summary>
    Public Function MSG(ByVal titel As String, ByVal frage As String, ByVal art As MyMessageBox) As String
        Dim frm As New FrmMsg
        frm.TextTitel.Text = titel
        frm.TextBox1.Text = frage
        Select Case art
            Case MyMessageBox.Frage
                frm.ButtonJa.Visible = True
                frm.ButtonNein.Visible = True
                frm.ButtonOk.Visible = False
                frm.TextBoxEingabe.Visible = False
            Case MyMessageBox.Input
                frm.TextBoxEingabe.Visible = True
                frm.ButtonJa.Visible = False
                frm.ButtonNein.Visible = False
                frm.ButtonOk.Visible = True
                frm.TextBoxEingabe.Focus()
            Case MyMessageBox.Ok
                frm.ButtonJa.Visible = False
                frm.ButtonNein.Visible = False
                frm.ButtonOk.Visible = True
                frm.TextBoxEingabe.Visible = False
        End Select
        ' ShowDialog blocks until the form closes. The text must be read before Dispose, because
        ' the controls are released afterwards.
        frm.ShowDialog()
        MSG = frm.TextBoxEingabe.Text
        frm.Dispose()

    End Function

    ''' <summary>
    ''' Strips one trailing backslash from each path so later code can append "\file". For example,
    ''' a temp path of "C:\Temp\" becomes "C:\Temp", and a drive root "C:\" becomes "C:".
    ''' </summary>
    Public Sub Init()

        PfadCurrent = CurDir()
        If Right(PfadCurrent, 1) = "\" Then
            PfadCurrent = Left(PfadCurrent, Len(PfadCurrent) - 1)
        End If

        PfadEigeneDateien = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        If Right(PfadEigeneDateien, 1) = "\" Then
            PfadEigeneDateien = Left(PfadEigeneDateien, Len(PfadEigeneDateien) - 1)
        End If

        PfadDesktop = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        If Right(PfadDesktop, 1) = "\" Then
            PfadDesktop = Left(PfadDesktop, Len(PfadDesktop) - 1)
        End If
        PfadTemp = System.IO.Path.GetTempPath()
        If Right(PfadTemp, 1) = "\" Then
            PfadTemp = Left(PfadTemp, Len(PfadTemp) - 1)
        End If
        PfadProgramm = System.Windows.Forms.Application.StartupPath
        If Right(PfadProgramm, 1) = "\" Then
            PfadProgramm = Left(PfadProgramm, Len(PfadProgramm) - 1)
        End If


        PfadEigeneBilder = System.Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        If Right(PfadEigeneBilder, 1) = "\" Then
            PfadEigeneBilder = Left(PfadEigeneBilder, Len(PfadEigeneBilder) - 1)
        End If


    End Sub

    ''' <summary>
    ''' Copies each integer field into the float rectangle without changing any value.
    ''' </summary>
    Public Function RecToRecF(ByVal rec As Rectangle) As RectangleF
        Dim recF As New RectangleF
        recF.X = rec.X
        recF.Y = rec.Y
        recF.Width = rec.Width
        recF.Height = rec.Height
        Return recF
    End Function

    ''' <summary>
    ''' Reads the "Available MBytes" counter of the Memory category. Any failure, such as a missing
    ''' counter or missing rights, gives 1 rather than throwing.
    ''' </summary>
    Public Function GetSpeicherMB() As Integer
        Try

            Using Ram As New PerformanceCounter
                Ram.CategoryName = "Memory"
                Ram.CounterName = "Available MBytes"
                GetSpeicherMB = CInt(Ram.NextValue)
            End Using
        Catch ex As Exception
            GetSpeicherMB = 1
        End Try
    End Function

    ''' <summary>
    ''' One inch is 25.4 mm, so 2 inches gives 50.8. MMZoll below is the exact inverse.
    ''' </summary>
    Public Function ZollMM(ByVal zoll As Single) As Single
        Return zoll * 25.4
    End Function

    Public Function MMZoll(ByVal mm As Single) As Single
        Return mm / 25.4
    End Function

    ''' <summary>
    ''' Shrinks size to fit inside rec while keeping its aspect ratio, then centres it in rec; a
    ''' size that already fits is only centred, never enlarged. For example, rec (0,0,100,100) and
    ''' size 50x200 give ratio 0.25, height clipped to 100 and width 25, so the result is
    ''' (37.5,0,25,100). Size is a structure passed ByVal, so the caller's value is untouched.
    ''' </summary>
    Public Function recEinpassen(ByVal rec As RectangleF, ByVal size As Size) As RectangleF
        Dim ratio As Single
        ratio = size.Width / size.Height
        If size.Width > rec.Width Then
            ' Width is clipped first and the height follows the ratio. The height check below then
            ' catches sizes that are still too tall.
            size.Width = CInt(rec.Width)
            size.Height = size.Width / ratio
        End If
        If size.Height > rec.Height Then
            size.Height = CInt(rec.Height)
            size.Width = size.Height * ratio
        End If
        rec.X = rec.X + (rec.Width - size.Width) / 2
        rec.Y = rec.Y + (rec.Height - size.Height) / 2
        rec.Width = size.Width
        rec.Height = size.Height
        Return rec
    End Function

    ''' <summary>
    ''' Adds stärke to each of R, G and B and clamps the result to 0..255, so a negative stärke
    ''' darkens. For example, (250,100,0) with 10 gives (255,110,10). The three-argument FromArgb
    ''' returns a fully opaque colour, so the input alpha is dropped.
    ''' </summary>
    Public Function FarbeHeller(ByVal farbe As Color, ByVal stärke As Integer) As Color
        Dim r, g, b As Integer
        r = farbe.R + stärke
        If r > 255 Then
            r = 255
        ElseIf r < 0 Then
            r = 0
        End If
        g = farbe.G + stärke
        If g > 255 Then
            g = 255
        ElseIf g < 0 Then
            g = 0
        End If
        b = farbe.B + stärke
        If b > 255 Then
            b = 255
        ElseIf b < 0 Then
            b = 0
        End If
        Return Color.FromArgb(r, g, b)
    End Function



    ''' <summary>
    ''' Writes a string value under HKEY_CURRENT_USER\RegSub and creates the subkey when it can't be
    ''' opened for writing. Returns False only when no key could be obtained; exceptions from
    ''' SetValue are not caught.
    ''' </summary>
    Public Function RegistrySet(ByVal RegSub As String, ByVal RegKey As String, ByVal RegValue As String) As Boolean

        Dim key As Microsoft.Win32.RegistryKey
        key = Microsoft.Win32.Registry.CurrentUser
        key = key.OpenSubKey(RegSub, True)

        If key Is Nothing Then
            key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(RegSub)
        End If

        If Not (key Is Nothing) Then
            key.SetValue(RegKey, CStr(RegValue))
        Else
            Return False
        End If

        key.Close()

        Return True

    End Function

    ''' <summary>
    ''' Returns False when the subkey is missing or DeleteValue throws, for example when RegKey does
    ''' not exist. The key is closed in Finally on both paths.
    ''' </summary>
    Public Function RegistryDelete(ByVal RegSub As String, ByVal RegKey As String, ByVal RegValue As String) As Boolean

        Dim key As Microsoft.Win32.RegistryKey
        key = Microsoft.Win32.Registry.CurrentUser
        key = key.OpenSubKey(RegSub, True)

        If key Is Nothing Then
            Return False
        End If

        If Not (key Is Nothing) Then
            Try
                key.DeleteValue(RegKey)
                Return True
            Catch
                Return False
            Finally
                key.Close()
            End Try
        End If
    End Function


    ''' <summary>
    ''' Returns the remaining trial days: 31 minus the days since the stored start date, so a start
    ''' 10 days ago gives 21. It returns 0 when the start date lies in the future. When the result
    ''' is 0 or less, it sets trialVorbei.
    ''' </summary>
    Public Function TrialOk() As Integer
        Dim dt, reg As Date
        Dim str, letz As String

        str = GetSetting(ProgrammRegKey, "Settings", sf.ProgrammWort, "")
        ' First start: there is no stored value under the name held in ProgrammWort in the VB
        ' settings area.
        If GetSetting(ProgrammRegKey, "Settings", sf.ProgrammWort, "") = "" Then 'erster start
            str = Today
            For i As Integer = 1 To Len(str)
                ' Shifts each character of today's date text up by its 1-based position plus 16.
                ' The first character moves by 17, the second by 18, and so on; the read loops
                ' below subtract the same amounts.
                Mid(str, i, 1) = Chr(Asc(Mid(str, i, 1)) + i + 16)
                letz = Chr(Asc(Mid(str, i, 1)) + 1)
            Next
            SaveSetting(ProgrammRegKey, "Settings", sf.ProgrammWort, str)
            ' Records the plain date under HKCU\Software\<ProgrammName>\Trial in addition to the
            ' shifted copy.
            RegistrySet("Software\" & ProgrammName, "Trial", Today)
            FileOpen(1, PfadProgramm & "\info.rtf", OpenMode.Output)
            ' Writes the shifted date to info.rtf in the program folder. WriteLine quotes the
            ' string, and Input below strips the quotes again.
            WriteLine(1, str)
            FileClose(1)

        End If

        str = GetSetting(ProgrammRegKey, "Settings", sf.ProgrammWort, "")
        For i As Integer = 1 To Len(str)
            Mid(str, i, 1) = Chr(Asc(Mid(str, i, 1)) - i - 16)
        Next
        ' CDate must parse the text produced when Today was turned into a string. This only works
        ' while the current culture's date format has not changed since the first start.
        dt = CDate(str)

        If System.IO.File.Exists(PfadProgramm & "\info.rtf") Then
            FileOpen(1, PfadProgramm & "\info.rtf", OpenMode.Input)
            Input(1, str)
            FileClose(1)
            For i As Integer = 1 To Len(str)
                Mid(str, i, 1) = Chr(Asc(Mid(str, i, 1)) - i - 16)
            Next
            ' Takes the earlier of the settings date and the file date as the trial start.
            If CDate(str) < dt Then
                dt = CDate(str)
            End If
        End If


        reg = DateAdd("d", 30, dt)
        If dt > Now Then
            Return 0
        Else
            If 31 - Now.Subtract(dt).TotalDays <= 0 Then
                trialVorbei = True
            End If

            Return CInt(31 - Now.Subtract(dt).TotalDays)

        End If

    End Function

    ''' <summary>
    ''' Hands a mailto URI to the shell, which opens the default mail handler. The recipient is
    ''' inserted unescaped.
    ''' </summary>
    Public Shared Sub MailSendenEasy(ByVal nach As String, ByVal Betreff As String, ByVal Text As String)
        Try
            ' Subject and body are percent-encoded, so characters such as & or ? in them stay in
            ' the text. All errors are swallowed.
            Process.Start("mailto:" & nach & "?subject=" & Uri.EscapeDataString(Betreff) & "&body=" & Uri.EscapeDataString(Text))
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Sends through System.Web.Mail, setting the shared SmtpServer first. Being Shared, it reports
    ''' results through the MSG and fehlerLog reached via ModInit. A Nothing anhang makes
    ''' GetUpperBound throw, which the outer Catch reports as error 002.
    ''' </summary>
    Public Shared Sub MailSenden(ByVal von As String, ByVal nach As String, ByVal Betreff As String, ByVal Text As String, ByVal anhang As String(), ByVal server As String, ByVal benutzer As String, ByVal passwort As String)
        Dim Message As System.Web.Mail.MailMessage
        Try
            Message = New System.Web.Mail.MailMessage
            System.Web.Mail.SmtpMail.SmtpServer = server

            With Message
                .From = von
                .To = nach
                .Subject = Betreff
                .BodyFormat = System.Web.Mail.MailFormat.Text
                .BodyEncoding = System.Text.Encoding.Default
                .Body = Text
                For i As Integer = 0 To anhang.GetUpperBound(0)
                    ' Attachment paths that do not exist are skipped silently.
                    If System.IO.File.Exists(anhang(i)) Then
                        .Attachments.Add(New System.Web.Mail.MailAttachment(anhang(i)))
                    End If
                Next
                ' The ">" comparison with "" is true for any non-empty string, so SMTP
                ' authentication fields are added only when both user and password are given.
                If benutzer > "" And passwort > "" Then
                    .Fields.Add("http://schemas.microsoft.com/cdo/configuration/smtpauthenticate", "1")
                    .Fields.Add("http://schemas.microsoft.com/cdo/configuration/sendusername", benutzer)
                    .Fields.Add("http://schemas.microsoft.com/cdo/configuration/sendpassword", passwort)
                End If

            End With
            ' The inner Try separates send failures (003, with a hint about connection or
            ' credentials) from failures while building the message (002).
            Try
                System.Web.Mail.SmtpMail.Send(Message)
                ModInit.sf.MSG("Mailversand", "Die E-Mail wurde erfolgreich versandt!", MyMessageBox.Ok)
            Catch ex As Exception
                ModInit.sf.MSG("Mailversand", "Fehler beim Mailverand! Mögliche Ursachen: keine Onlineverbindung; falscher Servername; falscher Benutzername; falsches Passwort!", MyMessageBox.Ok)
                ModInit.sf.fehlerLog("Mailversand 003 " & ex.Message)
            End Try
        Catch ex As Exception
            ModInit.sf.MSG("Mailversand 002", "Fehler beim Mailverand! ", MyMessageBox.Ok)
            ModInit.sf.fehlerLog("Mailversand 002 " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Late-binds Outlook through COM; item type 0 is a mail item, which is sent immediately. Any
    ''' failure, including Outlook being absent, is reported as missing MAPI support and logged with
    ''' sender and recipient.
    ''' </summary>
    Public Shared Sub MailSendenOutlook(ByVal von As String, ByVal nach As String, ByVal Betreff As String, ByVal Text As String)
        Dim olapp, olitem, NS, DefFolder As Object
        Try
            olapp = CreateObject("Outlook.Application")
            With olapp.CreateItem(0)
                .Recipients.Add(nach)
                .Subject = Betreff
                .Body = Text
                .ReadReceiptRequested = False
                .Send()
            End With
            olapp = Nothing

            olapp = CreateObject("Outlook.Application")
            NS = olapp.GetNameSpace("MAPI")
            olitem = olapp.createitem(0)
            DefFolder = NS.GetDefaultFolder(6)
        Catch
            ModInit.sf.MSG("Mailversandfehler", "Für den Mailversand ist eine Mapiunterstützung (Outlook) erforderlich!", MyMessageBox.Ok)
            ModInit.sf.fehlerLog("Mailversand 002:" & von & " - nach " & nach)
        End Try

    End Sub

    ''' <summary>
    ''' Appends a date and time line plus the text to Fehler.log in PfadProgramm. It uses fixed file
    ''' number 1, so it fails if that number is already open elsewhere.
    ''' </summary>
    Public Sub fehlerLog(ByVal text As String)
        text = Today.ToString & " " & Now.TimeOfDay.ToString & ControlChars.CrLf & text
        FileOpen(1, sf.PfadProgramm & "\Fehler.log", OpenMode.Append)
        WriteLine(1, text)
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Replaces German umlauts and ß with two-letter forms, so "Größe" becomes "Groesse".
    ''' </summary>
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
    ''' Busy-waits on the clock. It blocks the calling thread and keeps a CPU core busy; on the UI
    ''' thread no messages are processed meanwhile.
    ''' </summary>
    Public Sub pause(ByVal millisekunden As Integer)
        Dim zeit As DateTime
        zeit = Now
        While Now.Subtract(zeit).TotalMilliseconds <= millisekunden

        End While
    End Sub

    Public Shared Sub StopSound()
        ' A Nothing path makes sndPlaySound stop any sound currently playing.
        sndPlaySound(Nothing, ClassSFTool.SNDPlaySoundConstants.Sync)
    End Sub

    Public Shared Sub PlaySound(ByVal soundFile As String)
        ' Sync flag: returns only after the sound has finished.
        sndPlaySound(soundFile, ClassSFTool.SNDPlaySoundConstants.Sync)
    End Sub

    Public Shared Sub PlaySound(ByVal soundFile As String, ByVal async As Boolean, ByVal [loop] As Boolean, ByVal noStop As Boolean, ByVal noDefault As Boolean)
        Dim lpFlags As ClassSFTool.SNDPlaySoundConstants
        Try
            ' Looping forces Async, because a synchronous loop would never return. For example,
            ' loop alone gives Async Or Loop = &H9.
            If async Or [loop] Then lpFlags = lpFlags Or ClassSFTool.SNDPlaySoundConstants.Async
            If [loop] Then lpFlags = lpFlags Or ClassSFTool.SNDPlaySoundConstants.Loop
            If noStop Then lpFlags = lpFlags Or ClassSFTool.SNDPlaySoundConstants.NoStop
            If noDefault Then lpFlags = lpFlags Or ClassSFTool.SNDPlaySoundConstants.NoDefault
            sndPlaySound(soundFile, lpFlags)
        Catch ex As Exception

            ModInit.sf.fehlerLog("Sound" & ex.Message)
        End Try
    End Sub


End Class
