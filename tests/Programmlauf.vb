Imports TelreNor

Namespace Tests

    ' Für Tests, die TelreNor wie Sub Main starten (ModInit.starten): schließt jede Meldung (FrmMsg)
    ' und merkt sich ihren Text, damit kein Dialog den Test anhält. Eine Eingabemeldung bekommt vorher
    ' den nächsten Text aus Eingaben; eine Ja/Nein-Frage bekommt für "ja" aus Eingaben den Ja-Knopf.
    Public Class Meldungen
        Public ReadOnly Texte As New List(Of String)
        Public ReadOnly Eingaben As New Queue(Of String)
        Private WithEvents uhr As New Timer With {.Interval = 100}

        Private Sub uhr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles uhr.Tick
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                If TypeOf f Is FrmMsg Then
                    Texte.Add(CType(f, FrmMsg).TextBox1.Text)
                    If CType(f, FrmMsg).ButtonJa.Visible AndAlso Eingaben.Count > 0 AndAlso Eingaben.Peek() = "ja" Then
                        Eingaben.Dequeue()
                        CType(f, FrmMsg).ButtonJa.PerformClick()
                        Continue For
                    End If
                    If CType(f, FrmMsg).TextBoxEingabe.Visible AndAlso Eingaben.Count > 0 Then CType(f, FrmMsg).TextBoxEingabe.Text = Eingaben.Dequeue()
                    f.Close()
                End If
            Next
        End Sub

        Public Sub Start()
            uhr.Start()
        End Sub

        Public Sub Halt()
            uhr.Stop()
        End Sub
    End Class

    Public Module Programmlauf
        ' Der Ladethread ist ein Vordergrund-Thread: anhalten, sonst endet der Testlauf nie
        Public Sub ladethreadBeenden()
            ModInit.thread.ThreadLadenStop = True
            Do While (ModInit.threadLaden.ThreadState And Threading.ThreadState.Suspended) = 0 AndAlso ModInit.threadLaden.IsAlive
                Threading.Thread.Sleep(10)
            Loop
            If ModInit.threadLaden.IsAlive Then ModInit.threadLaden.Resume()
            ModInit.threadLaden.Join(2000)
        End Sub

        ' Ruft die geschützte Methode (OnMouseDown, OnLinkClicked, OnDragDrop …) wie eine Eingabe des Benutzers auf.
        Public Sub auslösen(ByVal ziel As Object, ByVal methode As String, ByVal e As EventArgs)
            ziel.GetType().GetMethod(methode, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(ziel, {e})
            Application.DoEvents()
        End Sub

        Public Function warten(ByVal bedingung As Func(Of Boolean), ByVal ms As Integer) As Boolean
            Dim ende As DateTime = Now.AddMilliseconds(ms)
            Do Until bedingung() OrElse Now > ende
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            Return bedingung()
        End Function

        ' Die Vorschaubilder der gezeigten Seite, in ihrer Reihenfolge.
        Public Function seite() As ClassThumbBild()
            Dim coll As ClassThumbColl = ModInit.thumb(ModInit.Album(1).thumbSelect)
            Return Enumerable.Range(1, coll.bildCount).Select(Function(i) ModInit.bild(coll(i))).ToArray()
        End Function
    End Module

End Namespace
