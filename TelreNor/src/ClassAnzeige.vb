' Holds the thumbnail display settings for the page panel of the main form and works out thumbnail
' sizes from the panel's width. Most properties are plain accessors over private fields, but x_mm
' and y_mm sit on Shared fields, so every instance reads and writes the same pair. init and
' zoomset fill rows 1 to 10 of the design table with a width and a height for each column count.
' zoomset then applies one row, sets the toolbar buttons, resets every thumbnail and repaints the
' panel, and init ends by calling zoomset.
Imports System.Drawing


Public Class ClassAnzeige
    Private i1 As Single
    Private i2 As Single
    Private i3 As Single
    Private i4 As Integer
    Private i5 As Integer
    Private i6 As Integer
    Private i7 As Single
    Private i8 As Single
    Private i9 As Integer
    Private i10 As Integer
    Private i11 As Integer
    Private i12 As Integer
    Private i13 As Integer
    Private i14 As Integer
    ''' <summary>
    ''' Shared fields hold one value for the whole program rather than one per instance.
    ''' </summary>
    Private Shared i21 As Double
    Private Shared i22 As Double
    Private Shared i23 As Double
    Private Shared i24 As Double
    Private Shared i25 As Object
    Private col1 As Color
    Private col2 As Color
    Private rect1 As Rectangle
    Private rect2 As Rectangle
    Private gr1 As Graphics

    Private bool1 As Boolean

    Property Breite() As Single
        Get
            Return i1
        End Get
        Set(ByVal Value As Single)
            i1 = Value
        End Set
    End Property

    Property Höhe() As Single
        Get
            Return i2
        End Get
        Set(ByVal Value As Single)
            i2 = Value
        End Set
    End Property

    Property Zoom() As Single
        Get
            Return i3
        End Get
        Set(ByVal Value As Single)
            i3 = Value
        End Set
    End Property

    Property Lineal_breite() As Integer
        Get
            Return i4
        End Get
        Set(ByVal Value As Integer)
            i4 = Value
        End Set
    End Property

    Property Seiten_id() As Integer
        Get
            Return i5
        End Get
        Set(ByVal Value As Integer)
            i5 = Value
        End Set
    End Property

    Property offsetX() As Integer
        Get
            Return i6
        End Get
        Set(ByVal Value As Integer)
            i6 = Value
        End Set
    End Property

    Property offsetY() As Integer
        Get
            ' The value is stored in the Single field i7 and converted back to an Integer on read,
            ' the same way rubber_typ uses i8.
            Return CType(i7, Integer)
        End Get
        Set(ByVal Value As Integer)
            i7 = Value
        End Set
    End Property

    Property rubber_typ() As Integer
        Get
            Return CType(i8, Integer)
        End Get
        Set(ByVal Value As Integer)
            i8 = Value
        End Set
    End Property

    '----------------------------------------------
    'Thumbnail
    Property thumbBreite() As Integer
        Get
            Return i9
        End Get
        Set(ByVal Value As Integer)
            i9 = Value
        End Set
    End Property

    Property thumbHöhe() As Integer
        Get
            Return i10
        End Get
        Set(ByVal Value As Integer)
            i10 = Value
        End Set
    End Property

    Property thumbAbstand() As Integer
        Get
            Return i11
        End Get
        Set(ByVal Value As Integer)
            i11 = Value
        End Set
    End Property

    Property thumbGröße() As Integer
        Get
            Return i12
        End Get
        Set(ByVal Value As Integer)
            i12 = Value
        End Set
    End Property

    Property x_mm() As Double
        Get
            ' Backed by a Shared field, so a value set through any instance is read back through
            ' all of them.
            Return i21
        End Get
        Set(ByVal Value As Double)
            i21 = Value
        End Set
    End Property

    Property y_mm() As Double
        Get
            Return i22
        End Get
        Set(ByVal Value As Double)
            i22 = Value
        End Set
    End Property

    Property rubber_rec() As Rectangle
        Get
            ' Rectangle is a value type, so the getter returns a copy; change the stored rectangle
            ' by assigning a whole new one.
            Return rect1
        End Get
        Set(ByVal Value As Rectangle)
            rect1 = Value
        End Set
    End Property

    Property rubber_recalt() As Rectangle
        Get
            Return rect2
        End Get
        Set(ByVal Value As Rectangle)
            rect2 = Value
        End Set
    End Property

    Property Color() As Color
        Get
            Return col1
        End Get
        Set(ByVal Value As Color)
            col1 = Value
        End Set
    End Property

    Property Lineal_Color() As Color
        Get
            Return col2
        End Get
        Set(ByVal Value As Color)
            col2 = Value
        End Set
    End Property

    Property Graphics() As Graphics
        Get
            Return gr1
        End Get
        Set(ByVal Value As Graphics)
            gr1 = Value
        End Set
    End Property

    '----------------------------------------------
    'Methoden
    '----------------------------------------------

    '----------------------------------------------
    'Initialisiert die Werte
    '----------------------------------------------
    Function init()
        'Desgin
        Dim die_Breite As Single = formmain.PanelSeite.Width - formmain.PanelSeite.AutoScrollMargin.Width
        ' The usable width is the panel width less its AutoScrollMargin width. Row n gets the
        ' thumbnail width for n columns: that width integer-divided by n, minus the gap
        ' thumbAbstand of the anzeige instance. For example, panel width 1020, margin 20 and gap
        ' 10 give 1000 \ 3 = 333 for row 3, minus 10, which is 323.
        design(1, 1) = CType(die_Breite - anzeige.thumbAbstand, Integer)
        ' The height is the width divided by foto.verhältnisFoto and rounded to an Integer; with a
        ' ratio of 1.5, 323 / 1.5 = 215.33 gives 215.
        design(1, 2) = CType(design(1, 1) / foto.verhältnisFoto, Integer)


        ' Rows 2 to 10 follow the same rule with the row number as divisor, so each extra column
        ' narrows every thumbnail.
        design(2, 1) = CType((die_Breite \ 2) - anzeige.thumbAbstand, Integer)
        design(2, 2) = CType(design(2, 1) / foto.verhältnisFoto, Integer)

        design(3, 1) = CType((die_Breite \ 3) - anzeige.thumbAbstand, Integer)
        design(3, 2) = CType(design(3, 1) / foto.verhältnisFoto, Integer)

        design(4, 1) = CType((die_Breite \ 4) - anzeige.thumbAbstand, Integer)
        design(4, 2) = CType(design(4, 1) / foto.verhältnisFoto, Integer)

        design(5, 1) = CType((die_Breite \ 5) - anzeige.thumbAbstand, Integer)
        design(5, 2) = CType(design(5, 1) / foto.verhältnisFoto, Integer)

        design(6, 1) = CType((die_Breite \ 6) - anzeige.thumbAbstand, Integer)
        design(6, 2) = CType(design(6, 1) / foto.verhältnisFoto, Integer)

        design(7, 1) = CType((die_Breite \ 7) - anzeige.thumbAbstand, Integer)
        design(7, 2) = CType(design(7, 1) / foto.verhältnisFoto, Integer)

        design(8, 1) = CType((die_Breite \ 8) - anzeige.thumbAbstand, Integer)
        design(8, 2) = CType(design(8, 1) / foto.verhältnisFoto, Integer)

        design(9, 1) = CType((die_Breite \ 9) - anzeige.thumbAbstand, Integer)
        design(9, 2) = CType(design(9, 1) / foto.verhältnisFoto, Integer)

        design(10, 1) = CType((die_Breite \ 10) - anzeige.thumbAbstand, Integer)
        design(10, 2) = CType(design(10, 1) / foto.verhältnisFoto, Integer)

        ' Passes this instance's thumbGröße to zoomset, which builds the same table again and then
        ' applies the chosen row through the anzeige instance.
        zoomset(thumbGröße)
    End Function

    '----------------------------------------------
    'Paint des Panels
    '----------------------------------------------
    Function paint()
        ' Refresh invalidates the panel and repaints it at once, so the repaint uses the sizes
        ' just set; Focus then gives the panel keyboard input.
        formmain.PanelSeite.Refresh()
        formmain.PanelSeite.Focus()
    End Function

    '----------------------------------------------
    'Setzt die Vorschaugröße
    '----------------------------------------------
    Sub zoomset(ByVal größe As Integer)
        ' Both steps run before any size changes. ThreadLadenAbbruch stays True until the loader
        ' thread or the next picture put in the pool sets it back.
        thread.ThreadLadenAbbruch = True
        ' Pool.BildladenClear runs before the design table is rebuilt and any size changes.
        Pool.BildladenClear()

        Dim die_Breite As Single
        ' The width is read again on every call, so the table follows the panel's current width
        ' rather than the one init saw.
        die_Breite = formmain.PanelSeite.Width - formmain.PanelSeite.AutoScrollMargin.Width

        'Design
        design(1, 1) = CType(die_Breite - anzeige.thumbAbstand, Integer)
        design(1, 2) = CType(design(1, 1) / foto.verhältnisFoto, Integer)


        design(2, 1) = CType((die_Breite \ 2) - anzeige.thumbAbstand, Integer)
        design(2, 2) = CType(design(2, 1) / foto.verhältnisFoto, Integer)

        design(3, 1) = CType((die_Breite \ 3) - anzeige.thumbAbstand, Integer)
        design(3, 2) = CType(design(3, 1) / foto.verhältnisFoto, Integer)

        design(4, 1) = CType((die_Breite \ 4) - anzeige.thumbAbstand, Integer)
        design(4, 2) = CType(design(4, 1) / foto.verhältnisFoto, Integer)

        design(5, 1) = CType((die_Breite \ 5) - anzeige.thumbAbstand, Integer)
        design(5, 2) = CType(design(5, 1) / foto.verhältnisFoto, Integer)

        design(6, 1) = CType((die_Breite \ 6) - anzeige.thumbAbstand, Integer)
        design(6, 2) = CType(design(6, 1) / foto.verhältnisFoto, Integer)

        design(7, 1) = CType((die_Breite \ 7) - anzeige.thumbAbstand, Integer)
        design(7, 2) = CType(design(7, 1) / foto.verhältnisFoto, Integer)

        design(8, 1) = CType((die_Breite \ 8) - anzeige.thumbAbstand, Integer)
        design(8, 2) = CType(design(8, 1) / foto.verhältnisFoto, Integer)

        design(9, 1) = CType((die_Breite \ 9) - anzeige.thumbAbstand, Integer)
        design(9, 2) = CType(design(9, 1) / foto.verhältnisFoto, Integer)

        design(10, 1) = CType((die_Breite \ 10) - anzeige.thumbAbstand, Integer)
        design(10, 2) = CType(design(10, 1) / foto.verhältnisFoto, Integer)

        ' All nine size buttons are released first, and then only the one that matches größe is
        ' pressed; a größe with no case below, such as 10, leaves every button released.
        formmain.ToolBarButtonBilder1.Pushed = False
        formmain.ToolBarButtonBilder2.Pushed = False
        formmain.ToolBarButtonBilder3.Pushed = False
        formmain.ToolBarButtonBilder4.Pushed = False
        formmain.ToolBarButtonBilder5.Pushed = False
        formmain.ToolBarButtonBilder6.Pushed = False
        formmain.ToolBarButtonBilder7.Pushed = False
        formmain.ToolBarButtonBilder8.Pushed = False
        formmain.ToolBarButtonBilder9.Pushed = False
        Select Case größe
            Case 1
                formmain.ToolBarButtonBilder1.Pushed = True
            Case 2
                formmain.ToolBarButtonBilder2.Pushed = True
            Case 3
                formmain.ToolBarButtonBilder3.Pushed = True
            Case 4
                formmain.ToolBarButtonBilder4.Pushed = True
            Case 5
                formmain.ToolBarButtonBilder5.Pushed = True
            Case 6
                formmain.ToolBarButtonBilder6.Pushed = True
            Case 7
                formmain.ToolBarButtonBilder7.Pushed = True
            Case 8
                formmain.ToolBarButtonBilder8.Pushed = True
            Case 9
                formmain.ToolBarButtonBilder9.Pushed = True
        End Select

        ' The new size goes to the anzeige instance, and its thumbBreite and thumbHöhe are taken
        ' from row größe of the table; with the numbers traced in init, größe 3 gives 323 by 215.
        anzeige.thumbGröße = größe

        anzeige.thumbBreite = design(anzeige.thumbGröße, 1)
        anzeige.thumbHöhe = design(anzeige.thumbGröße, 2)

        Dim i As Integer

        ' Each thumbnail from 1 to ClassThumbBild.count is deleted and has its gezeichnet flag
        ' cleared; when the count is 0 the loop body does not run.
        For i = 1 To ClassThumbBild.count
            bild(i).delete()
            bild(i).gezeichnet = False
        Next i

        ' Skipped while the right tab shows the start info. Otherwise the current path is selected
        ' again in the tree that matches the selected folder type, Arbeitsplatz or catalogue, and
        ' the right tab switches to the folder page.
        If Not tab.TabpageRechtsStatus = ClassTabPage.MyTabpage.Startinfo Then
            If ClassTree.treeOrdnerartSelect = ClassThumbColl.MyOrdnertyp.Arbeitsplatz Then
                treeArbeitsplatz.SelectPath(ClassTree.PathSelect)
            Else
                treeKatalog.SelectPath(ClassTree.PathSelect)
            End If
            tab.TabPageStatusÄndern(ClassTabPage.MyTabpage.Ordner)
        End If
        ' The repaint comes last, after the sizes, buttons and thumbnails have all been reset.
        anzeige.paint()
    End Sub

End Class
