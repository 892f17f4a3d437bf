''' <summary>
''' Runs the background picture loader: ThreadLadenSub loops on ModInit.threadLaden, taking the next
''' picture number from ModInit.Pool, deleting pictures when GetSpeicherMB is low, then loading and
''' painting the picture. Other code steers it through flags: ThreadLadenAbbruch makes it suspend
''' after the current picture, ThreadLadenStop makes it leave the loop at the end of a pass, and
''' ThreadLadenFertig reads True while it is suspended.
''' </summary>
Public Class ClassThread

    Private i1 As Integer

    Private bool1, bool2, bool3, bool4, bool5, bool6 As Boolean
    Public Property ThreadLadenAbbruch() As Boolean
        Get
            Return bool1
        End Get
        Set(ByVal Value As Boolean)
            bool1 = Value
        End Set
    End Property
    Public Property ThreadLadenStop() As Boolean
        Get
            Return bool2
        End Get
        Set(ByVal Value As Boolean)
            bool2 = Value
        End Set
    End Property
    Public Property ThreadLadenFertig() As Boolean
        Get
            Return bool5
        End Get
        Set(ByVal Value As Boolean)
            bool5 = Value
        End Set
    End Property

    Function LadenStart()
        ModInit.threadLaden.Start()
    End Function

    Function LadenAbbruch()
        ThreadLadenAbbruch = True
    End Function

    Public Sub ThreadLadenSub()

        Dim i1 As Integer

        While (True)
            ThreadLadenFertig = False

            If ModInit.Pool.BildladenCount > 0 Then
                Dim BildNr As Integer = ModInit.Pool.BildladenSub

                'Bilder löschen
                If ModInit.sf.GetSpeicherMB < 50 Then
                    ' Under 50, pictures not marked anzuzeigen are deleted one by one until the
                    ' end of the list or until the value rises above 100; the two limits mean that
                    ' freeing, once started, continues past 50 up to 100.
                    While (True)
                        i1 = i1 + 1
                        If i1 >= ClassThumbBild.count Then
                            Exit While
                        End If

                        If ModInit.sf.GetSpeicherMB > 100 Then
                            Exit While
                        End If

                        ' A failing delete is ignored so the pass moves on to the next picture.
                        Try
                            If bild(i1).anzuzeigen = False Then
                                bild(i1).delete()
                            End If
                        Catch ex As Exception

                        End Try
                    End While
                End If

                ' If the value is still under 50, this second pass deletes pictures whether or not
                ' they are marked anzuzeigen.
                If ModInit.sf.GetSpeicherMB < 50 Then
                    While (True)
                        i1 = i1 + 1
                        If i1 >= ClassThumbBild.count Then
                            Exit While
                        End If

                        If ModInit.sf.GetSpeicherMB > 100 Then
                            Exit While
                        End If

                        Try
                            bild(i1).delete()
                        Catch ex As Exception

                        End Try
                    End While
                End If

                ' Errors while loading or painting are dropped so one bad picture does not end the
                ' loop.
                Try
                    If Not IsNothing(ModInit.bild(BildNr)) AndAlso Not ModInit.bild(BildNr).geladen Then
                        ' Loads at the thumbnail size taken from row anzeige.thumbGröße of
                        ' design.größe, columns 1 and 2.
                        ModInit.bild(BildNr).load(ModInit.design.größe(ModInit.anzeige.thumbGröße, 1), ModInit.design.größe(ModInit.anzeige.thumbGröße, 2))
                    End If
                    If Not IsNothing(ModInit.bild(BildNr)) Then ModInit.bild(BildNr).paintThread()
                    ModInit.formmain.StatusBarPanel1.Text = ""
                Catch ex As Exception

                End Try

                ' On an abort request the flag is cleared and Fertig is set before the thread
                ' suspends itself; the Stop check below runs only after it is resumed.
                If ThreadLadenAbbruch Then
                    ThreadLadenAbbruch = False
                    ThreadLadenFertig = True
                    ModInit.threadLaden.Suspend()
                End If
            Else
                ' Queue empty: the thread suspends the same way, also clearing any pending abort
                ' so it cannot cut short the next load.
                ThreadLadenAbbruch = False
                ThreadLadenFertig = True
                ModInit.threadLaden.Suspend()
            End If

            If ThreadLadenStop Then
                Exit While
            End If
        End While

    End Sub

    Sub ThreadFortschritt()
        Dim frm As New FrmFortschritt()
    End Sub

End Class
