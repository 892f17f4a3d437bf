' Keeps the settings of each slideshow picture and manages the shared list of pictures. The list
' lives in the array diashowBild, filled from slot 1 to slot count; slot 0 is never written here.
' The shared properties count and index hold how many pictures there are and which one is current.
' add, remove and clear change that array and these two counters together, so they must stay in
' step. add takes its defaults from diashow, and copy makes a separate object with the same
' settings.
Option Strict Off
Option Explicit On

Public Class ClassDiashowBild
    Private i1, i2, i3, i4 As Integer
    Private s1, s2, s3, s4, s5, s6, s7, s8, s9, s10, s11, s12, s13, s14, s15 As String
    Private c1, c2, c3 As System.Drawing.Color
    Private b1, b2 As Boolean
    ''' <summary>
    ''' Holds count as an Object, and CInt turns an unset value into 0, so the list reads as empty
    ''' before the first add.
    ''' </summary>
    Private Shared share1 As Object
    Private Shared share2 As Integer

    Public Property Anzeigedauer() As Integer
        Get
            Return i1
        End Get
        Set(ByVal value As Integer)
            i1 = value
        End Set
    End Property

    Public Property Überblendefekt() As Integer
        Get
            Return i2
        End Get
        Set(ByVal value As Integer)
            i2 = value
        End Set
    End Property

    Public Property SoundLautstärke() As Integer
        Get
            Return i3
        End Get
        Set(ByVal value As Integer)
            i3 = value
        End Set
    End Property

    Public Property SoundBildLautstärke() As Integer
        Get
            Return i4
        End Get
        Set(ByVal value As Integer)
            i4 = value
        End Set
    End Property

    Public Property KopfzeileText() As String
        Get
            Return s1
        End Get
        Set(ByVal value As String)
            s1 = value
        End Set
    End Property

    Public Property FußzeileText() As String
        Get
            Return s2
        End Get
        Set(ByVal value As String)
            s2 = value
        End Set
    End Property

    Public Property SounddateiHintergrund() As String
        Get
            Return s3
        End Get
        Set(ByVal value As String)
            s3 = value
        End Set
    End Property

    Public Property MenüText1() As String
        Get
            Return s4
        End Get
        Set(ByVal value As String)
            s4 = value
        End Set
    End Property

    Public Property MenüText2() As String
        Get
            Return s5
        End Get
        Set(ByVal value As String)
            s5 = value
        End Set
    End Property

    Public Property MenüText3() As String
        Get
            Return s6
        End Get
        Set(ByVal value As String)
            s6 = value
        End Set
    End Property

    Public Property MenüText4() As String
        Get
            Return s7
        End Get
        Set(ByVal value As String)
            s7 = value
        End Set
    End Property

    Public Property MenüText5() As String
        Get
            Return s8
        End Get
        Set(ByVal value As String)
            s8 = value
        End Set
    End Property

    Public Property MenüBildSprung1() As String
        Get
            Return s9
        End Get
        Set(ByVal value As String)
            s9 = value
        End Set
    End Property

    Public Property MenüBildSprung2() As String
        Get
            Return s10
        End Get
        Set(ByVal value As String)
            s10 = value
        End Set
    End Property

    Public Property MenüBildSprung3() As String
        Get
            Return s11
        End Get
        Set(ByVal value As String)
            s11 = value
        End Set
    End Property

    Public Property MenüBildSprung4() As String
        Get
            Return s12
        End Get
        Set(ByVal value As String)
            s12 = value
        End Set
    End Property

    Public Property MenüBildSprung5() As String
        Get
            Return s13
        End Get
        Set(ByVal value As String)
            s13 = value
        End Set
    End Property

    Public Property Bilddatei() As String
        Get
            Return s15
        End Get
        Set(ByVal value As String)
            s15 = value
        End Set
    End Property

    Public Property Warte() As Boolean
        Get
            Return b1
        End Get
        Set(ByVal value As Boolean)
            b1 = value
        End Set
    End Property

    Public Property LichtpunktAktiv() As Boolean
        Get
            Return b2
        End Get
        Set(ByVal value As Boolean)
            b2 = value
        End Set
    End Property

    ''' <summary>
    ''' Number of pictures, which is also the highest used slot of diashowBild, since the slots are
    ''' counted from 1.
    ''' </summary>
    Public Shared Property count() As Integer
        Get
            Return CInt(share1)
        End Get
        Set(ByVal value As Integer)
            share1 = value
        End Set
    End Property

    ''' <summary>
    ''' Slot of the current picture; add sets it to the new picture and remove moves it so it keeps
    ''' pointing at the same one.
    ''' </summary>
    Public Shared Property index() As Integer
        Get
            Return share2
        End Get
        Set(ByVal value As Integer)
            share2 = value
        End Set
    End Property

    ''' <summary>
    ''' Works on the shared array rather than on this object, so any instance can call it. Example:
    ''' with count 3, count becomes 4, the array grows to slots 0..4 with the old entries kept, and
    ''' a new picture for filename goes in slot 4; the method returns 4.
    ''' </summary>
    Public Function add(ByVal filename As String) As Integer
        count += 1
        ReDim Preserve diashowBild(count)
        diashowBild(count) = New ClassDiashowBild
        With diashowBild(count)
            .Bilddatei = filename
            ' The picture just added becomes the current one.
            index = count
            ' Volume, display time, transition and light-point setting come from the show's
            ' settings, and Warte starts off False.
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
    ''' Removes only the first picture whose Bilddatei equals filename (Exit For) and does nothing
    ''' when no picture matches. Example: with count 4 and a match at x = 2, slots 2 and 3 take the
    ''' values of 3 and 4, count drops to 3, and the array shrinks to slots 0..3, dropping the old
    ''' slot 4.
    ''' </summary>
    Public Sub remove(ByVal filename As String)
        For x = 1 To count
            If diashowBild(x).Bilddatei = filename Then
                ' Later pictures move down one slot by copying their property values rather than
                ' their object references, so an object taken from slot i earlier now shows the
                ' next picture's data.
                If x < count Then
                    For i = x To count - 1
                        diashowBild(i).Anzeigedauer = diashowBild(i + 1).Anzeigedauer
                        diashowBild(i).Bilddatei = diashowBild(i + 1).Bilddatei
                        diashowBild(i).FußzeileText = diashowBild(i + 1).FußzeileText
                        diashowBild(i).KopfzeileText = diashowBild(i + 1).KopfzeileText
                        diashowBild(i).LichtpunktAktiv = diashowBild(i + 1).LichtpunktAktiv
                        diashowBild(i).MenüBildSprung1 = diashowBild(i + 1).MenüBildSprung1
                        diashowBild(i).MenüBildSprung2 = diashowBild(i + 1).MenüBildSprung2
                        diashowBild(i).MenüBildSprung3 = diashowBild(i + 1).MenüBildSprung3
                        diashowBild(i).MenüBildSprung4 = diashowBild(i + 1).MenüBildSprung4
                        diashowBild(i).MenüBildSprung5 = diashowBild(i + 1).MenüBildSprung5
                        diashowBild(i).MenüText1 = diashowBild(i + 1).MenüText1
                        diashowBild(i).MenüText2 = diashowBild(i + 1).MenüText2
                        diashowBild(i).MenüText3 = diashowBild(i + 1).MenüText3
                        diashowBild(i).MenüText4 = diashowBild(i + 1).MenüText4
                        diashowBild(i).MenüText5 = diashowBild(i + 1).MenüText5
                        diashowBild(i).SoundBildLautstärke = diashowBild(i + 1).SoundBildLautstärke
                        diashowBild(i).SounddateiHintergrund = diashowBild(i + 1).SounddateiHintergrund
                        diashowBild(i).SoundLautstärke = diashowBild(i + 1).SoundLautstärke
                        diashowBild(i).Warte = diashowBild(i + 1).Warte
                        diashowBild(i).Überblendefekt = diashowBild(i + 1).Überblendefekt
                    Next
                End If
                count -= 1
                ' The current picture keeps its place: it moves down with the later pictures, and
                ' one that was last stays on the new last slot.
                If index > x Or index > count Then index -= 1
                ' Runs after count has dropped, so the last slot, whose values are now also in the
                ' slot below it, is cut off.
                ReDim Preserve diashowBild(count)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Empties the list by setting both counters to 0.
    ''' </summary>
    Public Sub clear()
        index = 0
        count = 0
        ' Preserve keeps slots 0 and 1, but with count at 0 the next add puts a new object into
        ' slot 1.
        ReDim Preserve diashowBild(1)
    End Sub

    ''' <summary>
    ''' Copies every property one by one into a new object, so later changes to either one leave the
    ''' other as it is; von must not be Nothing.
    ''' </summary>
    Public Function copy(ByVal von As ClassDiashowBild) As ClassDiashowBild
        Dim bild As New ClassDiashowBild
        bild.Anzeigedauer = von.Anzeigedauer
        bild.Bilddatei = von.Bilddatei
        bild.FußzeileText = von.FußzeileText
        bild.KopfzeileText = von.KopfzeileText
        bild.LichtpunktAktiv = von.LichtpunktAktiv
        bild.MenüBildSprung1 = von.MenüBildSprung1
        bild.MenüBildSprung2 = von.MenüBildSprung2
        bild.MenüBildSprung3 = von.MenüBildSprung3
        bild.MenüBildSprung4 = von.MenüBildSprung4
        bild.MenüBildSprung5 = von.MenüBildSprung5
        bild.MenüText1 = von.MenüText1
        bild.MenüText2 = von.MenüText2
        bild.MenüText3 = von.MenüText3
        bild.MenüText4 = von.MenüText4
        bild.MenüText5 = von.MenüText5
        bild.SoundBildLautstärke = von.SoundBildLautstärke
        bild.SounddateiHintergrund = von.SounddateiHintergrund
        bild.SoundLautstärke = von.SoundLautstärke
        bild.Warte = von.Warte
        bild.Überblendefekt = von.Überblendefekt
        Return bild
    End Function
End Class
