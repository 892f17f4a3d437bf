''' <summary>
''' Saves the program's settings to an .ini file and loads them back, reads a key file that decides
''' whether the full version is unlocked, copies a file to a one-time backup, and saves and loads
''' colour schemes. All file access goes through the classic VB file functions on the fixed file
''' number 1, so none of these routines may run while another has that number open. The save and
''' load routines pair up by position: each value is one record, and a loader reads records back in
''' exactly the order its saver wrote them. Any change to one list must be made to its counterpart
''' in the same place, or every later value shifts onto the wrong field.
''' </summary>
Module ModDaten

    ''' <summary>
    ''' Writes the name, the version, the window bounds, all print, mail and display settings and 24
    ''' colours, then a block of reserve records, one per line via WriteLine. Any exception is
    ''' reported and logged, and the partly written file stays on disk.
    ''' </summary>
    Public Sub parameter_speichern()

        ' These write fixed filler records so the file always has the same number of lines;
        ' reserveBool is never assigned and is written with its default value.
        Dim reserveBool As Boolean
        Dim reserveInt As Integer = 0
        Dim reserveStr As String = "reserve"

        Try
            ' OpenMode.Output truncates the existing .ini, so a failure partway through leaves a
            ' shortened file that parameter_laden will then fail to read.
            FileOpen(1, sf.PfadProgramm + "\" + sf.ProgrammExtension + ".ini", OpenMode.Output)

            ' -------------------- Sicherheitseinträge (konstant) -----------------
            WriteLine(1, sf.ProgrammName)
            ' parameter_laden turns this record into a number with Val and uses it to decide
            ' whether the DiashowÜbergang block is present.
            WriteLine(1, sf.ProgrammVersion)

            ' --------------------------- Fenster ---------------------------------
            WriteLine(1, formmain.DesktopBounds.X)
            ' The bounds come from DesktopBounds. parameter_laden reads them into fenster_x,
            ' fenster_y, fenster_w and fenster_h rather than applying them to the form.
            WriteLine(1, formmain.DesktopBounds.Y)
            WriteLine(1, formmain.DesktopBounds.Width)
            WriteLine(1, formmain.DesktopBounds.Height)

            ' --------------------------- Einstellungen ---------------------------
            WriteLine(1, foto.diashowLängeStandard)
            WriteLine(1, foto.druckAusrichtung)
            WriteLine(1, foto.druckBildAbstandX)
            WriteLine(1, foto.druckBildAbstandY)
            WriteLine(1, foto.druckBildAnzahl)
            WriteLine(1, foto.druckBildbeschreibung)
            WriteLine(1, foto.druckBildtitel)
            WriteLine(1, foto.druckDateiname)
            WriteLine(1, foto.druckDruckername)
            WriteLine(1, foto.druckFußzeile)
            WriteLine(1, foto.druckKopfzeile)
            WriteLine(1, foto.druckRahmenDia)
            WriteLine(1, foto.druckRahmenEinfach)
            WriteLine(1, foto.druckRandLinks)
            WriteLine(1, foto.druckRandOben)
            WriteLine(1, foto.druckRandRechts)
            WriteLine(1, foto.druckRandUnten)
            WriteLine(1, foto.druckSchatten)
            WriteLine(1, foto.druckSchattenStärke)
            WriteLine(1, foto.Kompression)
            WriteLine(1, foto.VerhältnisZuschnitt)
            WriteLine(1, foto.verhältnisFoto)
            WriteLine(1, foto.mailAdresse)
            WriteLine(1, foto.mailBenutzer)
            ' The password is stored protected for the current user (DPAPI), not in clear text.
            WriteLine(1, Convert.ToBase64String(ProtectedData.Protect(System.Text.Encoding.UTF8.GetBytes(foto.mailPasswort), Nothing, DataProtectionScope.CurrentUser)))
            WriteLine(1, foto.mailServer)
            WriteLine(1, foto.mailVon)
            WriteLine(1, foto.mailKompression)
            WriteLine(1, foto.mailBildgröße)
            WriteLine(1, foto.KatalogTyp)

            WriteLine(1, design.diaRand)
            WriteLine(1, design.Ziehrahmen_breite)

            WriteLine(1, anzeige.thumbAbstand)
            WriteLine(1, anzeige.thumbGröße)

            ' ToArgb packs alpha, red, green and blue into one signed Integer, so opaque colours
            ' come out negative (opaque white is -1). Color.FromArgb in the loaders restores the
            ' same colour, including its alpha.
            WriteLine(1, anzeige.Color.ToArgb)
            WriteLine(1, design.ColorLink.ToArgb)
            WriteLine(1, design.ColorTabButtonNotSchriftSelect1.ToArgb)
            WriteLine(1, design.ColorTabButtonNotSchriftSelect2.ToArgb)
            WriteLine(1, design.ColorTabButtonNotSelect1.ToArgb)
            WriteLine(1, design.ColorTabButtonNotSelect2.ToArgb)
            WriteLine(1, design.ColorTabButtonSchriftSelect1.ToArgb)
            WriteLine(1, design.ColorTabButtonSchriftSelect2.ToArgb)
            WriteLine(1, design.ColorTabButtonSelect.ToArgb)
            WriteLine(1, design.ColorTabButtonSelect2.ToArgb)
            WriteLine(1, design.ColorTextbox.ToArgb)
            WriteLine(1, design.ColorTitel1.ToArgb)
            WriteLine(1, design.ColorTitel2.ToArgb)
            WriteLine(1, design.ColorTitelSchatten.ToArgb)
            WriteLine(1, design.ColorTitelText.ToArgb)
            WriteLine(1, design.ColorToolbar.ToArgb)
            WriteLine(1, design.diaColor1.ToArgb)
            WriteLine(1, design.diaColor2.ToArgb)
            WriteLine(1, design.diaSelectColor1.ToArgb)
            WriteLine(1, design.diaSelectColor2.ToArgb)
            WriteLine(1, design.OptionenColor1.ToArgb)
            WriteLine(1, design.OptionenColor2.ToArgb)
            WriteLine(1, design.Ziehpunkt_farbe.ToArgb)
            WriteLine(1, design.Ziehrahmen_farbe.ToArgb)

            WriteLine(1, foto.fontBeschriftungSize)
            WriteLine(1, foto.bildrahmenStärke)

            WriteLine(1, foto.druckSchriftgröße)
            WriteLine(1, foto.druckRahmenStärke)

            WriteLine(1, foto.Sortierung)
            ' parameter_laden reads this record and the five reserve integers after it only when
            ' the stored version value is above 1.02.
            WriteLine(1, foto.DiashowÜbergang)


            ' ------ Reserve (wegen Updates)
            WriteLine(1, reserveInt)
            WriteLine(1, reserveInt)
            WriteLine(1, reserveInt)
            WriteLine(1, reserveInt)
            WriteLine(1, reserveInt)

            ' ------ Reserve (strings)
            WriteLine(1, reserveStr)
            WriteLine(1, reserveStr)
            WriteLine(1, reserveStr)
            WriteLine(1, reserveStr)
            WriteLine(1, reserveStr)

            ' This Boolean sits between the string reserves and the Boolean reserves; its position
            ' must match the Input in parameter_laden.
            WriteLine(1, sf.MeinungSendenNichtAnzeigen)

            WriteLine(1, reserveBool)
            WriteLine(1, reserveBool)
            WriteLine(1, reserveBool)
            WriteLine(1, reserveBool)

            ' The file is closed only on success; the Catch branch closes file number 1 itself.
            FileClose(1)

        Catch ex As Exception
            MSG("Fehlermeldung", "Fehler beim Speichern der Parameterdatei!" + vbNewLine + ex.Message, "ok")
            FileClose(1)
            sf.fehlerLog("Parameterdatei 001")
        End Try


    End Sub

    ''' <summary>
    ''' Loads the .ini only if it exists, so a missing file leaves every setting at its current
    ''' value. It then checks the key file in a separate Try, so a broken .ini does not stop the
    ''' licence check, and a broken key file does not undo settings that were already read. Some
    ''' values are replaced by defaults when they are too small, and the sort menu check marks
    ''' follow the stored sort order.
    ''' </summary>
    Public Sub parameter_laden()

        Dim puffer As String
        Dim reserveBool As Boolean
        Dim seriennummer As String
        Dim pwort As String
        Dim benutzer As String

        Dim bytewert_i As Integer
        Dim pos As Integer

        ' The variable i holds a path here, not a counter, and is later reused for the key file
        ' path.
        Dim i As String = sf.PfadProgramm + "\" + sf.ProgrammExtension + ".ini"
        Dim fass_x As Single

        Dim file_info As System.IO.FileInfo

        Dim farbe As Integer
        Try
            file_info = New System.IO.FileInfo(i)
            If file_info.Exists Then  'nur laden, wenn Datei existiert
                FileOpen(1, i, OpenMode.Input)

                ' -------------------------- Sicherheitseinträge ----------------------
                Input(1, puffer)
                Input(1, puffer)
                ' Val reads the leading number of the version text, so "1.05" gives 1.05. Text
                ' that does not start with a digit gives 0, which makes the file count as an older
                ' layout without the DiashowÜbergang block.
                fass_x = Val(puffer)

                ' -------------------------- Fenster ----------------------------------

                Input(1, fenster_x)
                Input(1, fenster_y)
                Input(1, fenster_w)
                Input(1, fenster_h)

                ' -------------------------- Einstellungen ----------------------------
                Input(1, foto.diashowLängeStandard)
                Input(1, foto.druckAusrichtung)
                Input(1, foto.druckBildAbstandX)
                Input(1, foto.druckBildAbstandY)
                Input(1, foto.druckBildAnzahl)
                Input(1, foto.druckBildbeschreibung)
                Input(1, foto.druckBildtitel)
                Input(1, foto.druckDateiname)
                Input(1, foto.druckDruckername)
                Input(1, foto.druckFußzeile)
                Input(1, foto.druckKopfzeile)
                Input(1, foto.druckRahmenDia)
                Input(1, foto.druckRahmenEinfach)
                Input(1, foto.druckRandLinks)
                Input(1, foto.druckRandOben)
                Input(1, foto.druckRandRechts)
                Input(1, foto.druckRandUnten)
                Input(1, foto.druckSchatten)
                Input(1, foto.druckSchattenStärke)
                Input(1, foto.Kompression)
                Input(1, foto.VerhältnisZuschnitt)
                Input(1, foto.verhältnisFoto)
                Input(1, foto.mailAdresse)
                Input(1, foto.mailBenutzer)
                ' If Unprotect fails for any reason, including data that was protected under a
                ' different Windows user, the value keeps the raw text just read.
                Input(1, foto.mailPasswort)
                ' A file of an earlier version holds the password in clear text, which stays as read.
                Try
                    foto.mailPasswort = System.Text.Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(foto.mailPasswort), Nothing, DataProtectionScope.CurrentUser))
                Catch
                End Try
                Input(1, foto.mailServer)
                Input(1, foto.mailVon)
                Input(1, foto.mailKompression)
                Input(1, foto.mailBildgröße)
                Input(1, foto.KatalogTyp)

                Input(1, design.diaRand)
                Input(1, design.Ziehrahmen_breite)

                Input(1, anzeige.thumbAbstand)
                Input(1, anzeige.thumbGröße)

                ' A single Integer buffer is reused for all 24 colours, in the same order as
                ' parameter_speichern writes them.
                Input(1, farbe)
                anzeige.Color = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorLink = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorTabButtonNotSchriftSelect1 = Color.FromArgb(farbe)

                Input(1, farbe)
                design.ColorTabButtonNotSchriftSelect2 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorTabButtonNotSelect1 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorTabButtonNotSelect2 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorTabButtonSchriftSelect1 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorTabButtonSchriftSelect2 = Color.FromArgb(farbe)
                Input(1, farbe)

                design.ColorTabButtonSelect = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorTabButtonSelect2 = Color.FromArgb(farbe)
                Input(1, farbe)

                design.ColorTextbox = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorTitel1 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorTitel2 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorTitelSchatten = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorTitelText = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorToolbar = Color.FromArgb(farbe)

                Input(1, farbe)
                design.diaColor1 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.diaColor2 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.diaSelectColor1 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.diaSelectColor2 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.OptionenColor1 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.OptionenColor2 = Color.FromArgb(farbe)
                Input(1, farbe)

                design.Ziehpunkt_farbe = Color.FromArgb(farbe)
                Input(1, farbe)
                design.Ziehrahmen_farbe = Color.FromArgb(farbe)

                Input(1, foto.fontBeschriftungSize)
                ' These guards replace values from old or damaged files: a label font below 4
                ' becomes 12, a frame strength of exactly 0 becomes 15, a print font below 4
                ' becomes 10, and a print frame below 1 becomes 10.
                If foto.fontBeschriftungSize < 4 Then foto.fontBeschriftungSize = 12
                Input(1, foto.bildrahmenStärke)
                If foto.bildrahmenStärke = 0 Then foto.bildrahmenStärke = 15

                Input(1, foto.druckSchriftgröße)
                If foto.druckSchriftgröße < 4 Then foto.druckSchriftgröße = 10
                Input(1, foto.druckRahmenStärke)
                If foto.druckRahmenStärke < 1 Then foto.druckRahmenStärke = 10

                Input(1, foto.Sortierung)
                ' These lines only set a check mark and never clear one. Any other menu item that
                ' is already checked stays checked, and a value matching none of the three cases
                ' changes no menu.
                If foto.Sortierung = FileInfoCompareType.Name Then
                    formmain.MenuItemSortName.Checked = True
                End If
                If foto.Sortierung = FileInfoCompareType.CreateDate Then
                    formmain.MenuItemSortDatum.Checked = True
                End If
                If foto.Sortierung = FileInfoCompareType.Size Then
                    formmain.MenuItemSortGröße.Checked = True
                End If

                ' For example, a stored version of 1.02 skips this block, and the next Input reads
                ' what would be the first string reserve. The five integer reads only keep the
                ' file position in step with the saver.
                If fass_x > 1.02 Then
                    Input(1, foto.DiashowÜbergang)
                    Input(1, farbe)
                    Input(1, farbe)
                    Input(1, farbe)
                    Input(1, farbe)
                    Input(1, farbe)
                End If

                ' The five string reserves, the MeinungSendenNichtAnzeigen flag and four Boolean
                ' reserves follow in the order parameter_speichern wrote them; the read values are
                ' discarded except for the flag.
                Input(1, puffer)
                Input(1, puffer)
                Input(1, puffer)
                Input(1, puffer)
                Input(1, puffer)

                Input(1, sf.MeinungSendenNichtAnzeigen)

                Input(1, reserveBool)
                Input(1, reserveBool)
                Input(1, reserveBool)

                Input(1, reserveBool)

                FileClose(1)

            End If

        Catch ex As Exception
            ' A failure anywhere in the .ini leaves the settings read before it in place and the
            ' rest unchanged.
            MSG("Fehlermeldung", "Fehler beim Laden der Parameterdatei!" + vbNewLine + ex.Message, "ok")
            FileClose(1)
            sf.fehlerLog("Parameterdatei 002")
        End Try

        Try
            ' This assignment happens before the key file check and whether or not sf.ein exists.
            sf.FileSelect = sf.FileStandard

            ' The key file holds records in the order: a number, a skipped record, the serial
            ' number, a password value, a user name, then six further records that are read and
            ' discarded.
            i = sf.PfadProgramm + "\sf.ein"
            Dim fileinfo2 As System.IO.FileInfo = New System.IO.FileInfo(i)

            If fileinfo2.Exists Then  'nur laden, wenn Datei existiert
                FileOpen(1, i, OpenMode.Input)

                Input(1, puffer)
                reg_nummer = Val(puffer)
                Input(1, puffer)
                Input(1, seriennummer)
                reg_nummer = Val(seriennummer)

                Input(1, pwort)
                Input(1, benutzer)

                ' Die nächste 6 Zeilen (oder mehr bei Update der versch. Programme)
                Input(1, puffer)
                Input(1, puffer)
                Input(1, puffer)
                Input(1, puffer)
                Input(1, puffer)
                Input(1, puffer)

                ' The file is closed before the check, so the comparison below works only on the
                ' values held in memory.
                FileClose(1)
                If Val(seriennummer) > 0 Then
                    ' In VB, + binds tighter than Xor, so this computes (serial × 10) Xor (9265000
                    ' + zahl1), and the result is stored as text in puffer. When the serial value
                    ' is not above 0, puffer still holds the last discarded record from the file.
                    puffer = (Val(seriennummer) * 10) Xor 9265000 + zahl1
                End If
                ' The sum starts at 0, so an empty user name skips the loop and the second
                ' condition reduces to 21 = sf.ProgrammWort.
                bytewert_i = 0

                For pos = 1 To Len(benutzer)
                    bytewert_i = bytewert_i + Asc(Mid(benutzer, pos, 1))
                    ' Because + binds tighter than Xor, this line is (bytewert_i + Asc(character))
                    ' Xor (pos × 2). For the name "A", the first line gives 65, and this line
                    ' gives 130 Xor 2 = 128.
                    bytewert_i = bytewert_i + Asc(Mid(benutzer, pos, 1)) Xor pos * 2
                Next pos
                ' Both values go through Val, so the comparison is numeric, and both conditions
                ' must hold to set full-version mode. If they fail, sf.vollversion and sf.trial
                ' keep whatever values they had before.
                If Val(puffer) = Val(pwort) And bytewert_i + 21 = sf.ProgrammWort Then
                    sf.vollversion = True
                    sf.trial = False
                End If

            End If
        Catch ex As Exception
            MSG("Fehlermeldung", "Fehler beim Laden der Keydatei!" + vbNewLine + ex.Message, "ok")
            FileClose(1)
            sf.fehlerLog("Keydatei 001")
        End Try

    End Sub

    ''' <summary>
    ''' Copies the file to backupdir under its base name with the extension .bak, but only when no
    ''' such backup exists yet, so the first backup is kept and later calls do nothing. Files
    ''' differing only in extension, such as a.jpg and a.png, map to the same a.bak, so only the
    ''' first of them is backed up. Copy errors are swallowed without any message.
    ''' </summary>
    Public Sub backup(ByVal oldfilename As String, ByVal backupdir As String)

        Dim oldfile As String
        Dim backupfile As String

        oldfile = System.IO.Path.GetFileNameWithoutExtension(oldfilename) + ".bak"
        backupfile = System.IO.Path.Combine(backupdir, oldfile)

        If (System.IO.File.Exists(backupfile) = False) Then

            Try
                ' Overwrite is True, but the Exists check above already ensures the target is
                ' absent at the time of the check.
                System.IO.File.Copy(oldfilename, backupfile, True)
            Catch ex As Exception
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Writes a colour scheme file named after filename with the extension .farben in the program
    ''' folder: the name, the version and one placeholder record, then the same 24 colours in the
    ''' same order as the .ini. farben_laden depends on these first three records to find where the
    ''' colours begin.
    ''' </summary>
    Public Sub farben_speichern(ByVal filename As String)

        Dim reserveInt As Integer = 0
        Dim reserveStr As String = "reserve"

        Try
            FileOpen(1, sf.PfadProgramm + "\" + filename + ".farben", OpenMode.Output)

            ' -------------------- Sicherheitseinträge (konstant) -----------------
            WriteLine(1, sf.ProgrammName)
            WriteLine(1, sf.ProgrammVersion)

            ' Platzhalter
            WriteLine(1, reserveStr)

            WriteLine(1, anzeige.Color.ToArgb)
            WriteLine(1, design.ColorLink.ToArgb)
            WriteLine(1, design.ColorTabButtonNotSchriftSelect1.ToArgb)
            WriteLine(1, design.ColorTabButtonNotSchriftSelect2.ToArgb)
            WriteLine(1, design.ColorTabButtonNotSelect1.ToArgb)
            WriteLine(1, design.ColorTabButtonNotSelect2.ToArgb)
            WriteLine(1, design.ColorTabButtonSchriftSelect1.ToArgb)
            WriteLine(1, design.ColorTabButtonSchriftSelect2.ToArgb)
            WriteLine(1, design.ColorTabButtonSelect.ToArgb)
            WriteLine(1, design.ColorTabButtonSelect2.ToArgb)
            WriteLine(1, design.ColorTextbox.ToArgb)
            WriteLine(1, design.ColorTitel1.ToArgb)
            WriteLine(1, design.ColorTitel2.ToArgb)
            WriteLine(1, design.ColorTitelSchatten.ToArgb)
            WriteLine(1, design.ColorTitelText.ToArgb)
            WriteLine(1, design.ColorToolbar.ToArgb)
            WriteLine(1, design.diaColor1.ToArgb)
            WriteLine(1, design.diaColor2.ToArgb)
            WriteLine(1, design.diaSelectColor1.ToArgb)
            WriteLine(1, design.diaSelectColor2.ToArgb)
            WriteLine(1, design.OptionenColor1.ToArgb)
            WriteLine(1, design.OptionenColor2.ToArgb)
            WriteLine(1, design.Ziehpunkt_farbe.ToArgb)
            WriteLine(1, design.Ziehrahmen_farbe.ToArgb)

            FileClose(1)

        Catch ex As Exception
            MSG("Fehlermeldung", "Fehler beim Speichern des Farbschemas!" + vbNewLine + ex.Message, "ok")
            sf.fehlerLog("farbendatei 001")
            FileClose(1)
        End Try


    End Sub

    ''' <summary>
    ''' Loads a colour scheme written by farben_speichern. The colours are applied only when the
    ''' first record equals sf.ProgrammName; otherwise the file is closed without changing anything
    ''' and without a message. A missing file or a short file raises an exception that is reported
    ''' and logged, and the colours read before the failure stay applied.
    ''' </summary>
    Public Sub farben_laden(ByVal filename As String)

        Dim farbe As Integer = 0
        Dim reserveStr As String = "reserve"

        Try
            FileOpen(1, sf.PfadProgramm + "\" + filename + ".farben", OpenMode.Input)

            ' reserveStr is reused as a scratch buffer: it holds the name for the check, then
            ' receives the version and placeholder records, which are discarded.
            Input(1, reserveStr)
            If reserveStr = sf.ProgrammName Then

                Input(1, reserveStr)
                Input(1, reserveStr)

                ' The colours are assigned one by one as they are read, so there is no rollback if
                ' a later read fails.
                Input(1, farbe)
                anzeige.Color = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorLink = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorTabButtonNotSchriftSelect1 = Color.FromArgb(farbe)

                Input(1, farbe)
                design.ColorTabButtonNotSchriftSelect2 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorTabButtonNotSelect1 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorTabButtonNotSelect2 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorTabButtonSchriftSelect1 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorTabButtonSchriftSelect2 = Color.FromArgb(farbe)
                Input(1, farbe)

                design.ColorTabButtonSelect = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorTabButtonSelect2 = Color.FromArgb(farbe)
                Input(1, farbe)

                design.ColorTextbox = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorTitel1 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorTitel2 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorTitelSchatten = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorTitelText = Color.FromArgb(farbe)
                Input(1, farbe)
                design.ColorToolbar = Color.FromArgb(farbe)

                Input(1, farbe)
                design.diaColor1 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.diaColor2 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.diaSelectColor1 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.diaSelectColor2 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.OptionenColor1 = Color.FromArgb(farbe)
                Input(1, farbe)
                design.OptionenColor2 = Color.FromArgb(farbe)
                Input(1, farbe)

                design.Ziehpunkt_farbe = Color.FromArgb(farbe)
                Input(1, farbe)
                design.Ziehrahmen_farbe = Color.FromArgb(farbe)
            End If
            FileClose(1)

        Catch ex As Exception
            MSG("Fehlermeldung", "Fehler beim Laden des Farbschemas!" + vbNewLine + ex.Message, "ok")
            sf.fehlerLog("farbendatei 002")
            FileClose(1)
        End Try


    End Sub

End Module
