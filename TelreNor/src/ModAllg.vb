''' <summary>
''' Provides two application-wide helpers. MSG configures a modal FrmMsg as a yes/no, input or plain
''' OK window and returns the text of its input box. ende stops background loading, optionally shows
''' FrmMeinung, saves parameters and the slideshow, deletes the undo temp copies and terminates the
''' process.
''' </summary>
Module ModAllg
    Function MSG(ByVal titel As String, ByVal frage As String, ByVal art As String) As String

        Dim fensterMsg As New FrmMsg
        With fensterMsg
            .TextTitel.Text = titel
            .TextBox1.Text = frage
            If art = "ja" Then
                .ButtonJa.Visible = True
                .ButtonNein.Visible = True
                .ButtonOk.Visible = False
                .TextBoxEingabe.Visible = False
            ElseIf art = "input" Then
                .TextBoxEingabe.Visible = True
                .ButtonJa.Visible = False
                .ButtonNein.Visible = False
                .ButtonOk.Visible = True
                .TextBoxEingabe.Focus()
            Else
                .ButtonJa.Visible = False
                .ButtonNein.Visible = False
                .ButtonOk.Visible = True
                .TextBoxEingabe.Visible = False
            End If
        End With
        fensterMsg.ShowDialog()
        ' The text is read before Dispose releases the form and its controls.
        MSG = fensterMsg.TextBoxEingabe.Text
        fensterMsg.Dispose()
    End Function

    Sub ende()
        thread.ThreadLadenStop = True

        If Not sf.MeinungSendenNichtAnzeigen Then
            Dim f As New FrmMeinung
            f.ShowDialog()
        End If
        ' Save errors are swallowed so temp cleanup and termination still run.
        Try
            parameter_speichern()
            If diashow.Pfad > "" Then diashow.speichernXML()
        Catch ex As Exception

        End Try
        Dim i As Integer
        ' Covers slots 1 to 100, more than the 50 that ClassUndo fills. Each failed delete is
        ' ignored so shutdown continues.
        For i = 1 To 100
            If IO.File.Exists(sf.PfadTemp & "\" & "TelreNorUndo" & i & ".tmp") Then

                Try
                    IO.File.Delete(sf.PfadTemp & "\" & "TelreNorUndo" & i & ".tmp")
                Catch ex As Exception

                End Try
            End If
        Next
        End
    End Sub
End Module
