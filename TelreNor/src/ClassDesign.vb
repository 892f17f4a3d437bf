''' <summary>
''' Holds the grid of sizes, the drag-handle settings and the interface colours. Every property
''' stores and returns its field unchanged, with no checks.
''' </summary>
Public Class ClassDesign
    ''' <summary>
    ''' Backs Ziehpunkt_größe. As an Integer field it reads as 0 until the property is first set.
    ''' </summary>
    Private i1 As Integer
    ''' <summary>
    ''' A Single, so Ziehrahmen_breite keeps fractions: setting 1.5 returns 1.5, unlike the
    ''' Integer-typed properties.
    ''' </summary>
    Private i2 As Single
    ''' <summary>
    ''' Backs diaRand. The Integer setter widens into this Single, so 16,777,217 is stored as
    ''' 16,777,216 and the getter returns 16,777,216.
    ''' </summary>
    Private i3 As Single
    Private i4 As Single
    Private i5 As Single
    Private i6 As Single
    Private i7 As Single
    Private i8 As Single
    Private i9 As Integer
    Private i10 As Integer
    Private i11 As Integer
    Private i12 As Single
    Private i15 As Integer
    Private i16 As Integer
    Private i17 As Integer


    Private quer As Boolean
    Private trenn As Boolean
    ''' <summary>
    ''' Each Color field holds Color.Empty until its property is assigned, so a colour read before
    ''' setup comes back empty rather than as any default theme colour.
    ''' </summary>
    Private col1 As Color
    Private col2 As Color
    Private col3 As Color
    Private col4 As Color
    Private col5 As Color
    Private col6 As Color
    Private col7 As Color
    Private col8 As Color
    Private col9 As Color
    Private col10 As Color
    Private col11 As Color
    Private col12 As Color
    Private col13 As Color
    Private col14 As Color
    Private col15 As Color
    Private col16 As Color
    Private col17 As Color
    Private col18 As Color
    Private col19 As Color
    Private col20 As Color
    Private col21 As Color
    Private col22 As Color
    Private col23 As Color


    ''' <summary>
    ''' Declared as (11, 3), so nr takes 0 to 11 and size takes 0 to 3. Any other index throws
    ''' IndexOutOfRangeException, and cells never set read as 0.
    ''' </summary>
    Private feld1(11, 3) As Integer
    ''' <summary>
    ''' This is the default property, so an instance can be indexed directly as instance(nr, size).
    ''' </summary>
    Default Property größe(ByVal nr As Integer, ByVal size As Integer) As Integer
        Get
            ' Reads straight from the 12 by 4 array, 48 cells in all. (4, 1) and (1, 4) are
            ' different cells, and (1, 4) throws because the second index stops at 3.
            Return feld1(nr, size)
        End Get
        Set(ByVal Value As Integer)
            ' Overwrites only this one cell. No other cell or property changes, so each row keeps
            ' its own values.
            feld1(nr, size) = Value
        End Set
    End Property

    Property Ziehpunkt_größe() As Integer
        Get
            Return i1
        End Get
        Set(ByVal Value As Integer)
            i1 = Value
        End Set
    End Property

    Property Ziehrahmen_breite() As Single
        Get
            Return i2
        End Get
        Set(ByVal Value As Single)
            i2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Integer outside, Single inside. See the backing field for where whole numbers stop coming
    ''' back exactly.
    ''' </summary>
    Property diaRand() As Integer
        Get
            ' Stored in a Single but exposed as Integer, so whole numbers come back exactly up to
            ' 16,777,216.
            Return CType(i3, Integer)
        End Get
        Set(ByVal Value As Integer)
            i3 = Value
        End Set
    End Property

    Property Ziehpunkt_farbe() As Color
        Get
            Return col1
        End Get
        Set(ByVal Value As Color)
            col1 = Value
        End Set
    End Property

    Property Ziehrahmen_farbe() As Color
        Get
            Return col2
        End Get
        Set(ByVal Value As Color)
            col2 = Value
        End Set
    End Property


    ''' <summary>
    ''' diaColor1 and diaColor2 use the separate fields col3 and col4, so setting one leaves the
    ''' other unchanged. The select pair below works the same way with col5 and col6.
    ''' </summary>
    Property diaColor1() As Color
        Get
            Return col3
        End Get
        Set(ByVal Value As Color)
            col3 = Value
        End Set
    End Property

    Property diaColor2() As Color
        Get
            Return col4
        End Get
        Set(ByVal Value As Color)
            col4 = Value
        End Set
    End Property

    Property diaSelectColor1() As Color
        Get
            Return col5
        End Get
        Set(ByVal Value As Color)
            col5 = Value
        End Set
    End Property

    Property diaSelectColor2() As Color
        Get
            Return col6
        End Get
        Set(ByVal Value As Color)
            col6 = Value
        End Set
    End Property

    Property OptionenColor1() As Color
        Get
            Return col7
        End Get
        Set(ByVal Value As Color)
            col7 = Value
        End Set
    End Property

    Property OptionenColor2() As Color
        Get
            Return col8
        End Get
        Set(ByVal Value As Color)
            col8 = Value
        End Set
    End Property

    ''' <summary>
    ''' The fields alternate across this property and the next three. col9 and col11 hold the
    ''' selected colours 1 and 2, while col10 and col12 hold the not-selected ones, so match fields
    ''' by number with care when editing.
    ''' </summary>
    Property ColorTabButtonSelect() As Color
        Get
            Return col9
        End Get
        Set(ByVal Value As Color)
            col9 = Value
        End Set
    End Property

    Property ColorTabButtonNotSelect1() As Color
        Get
            Return col10
        End Get
        Set(ByVal Value As Color)
            col10 = Value
        End Set
    End Property

    Property ColorTabButtonSelect2() As Color
        Get
            Return col11
        End Get
        Set(ByVal Value As Color)
            col11 = Value
        End Set
    End Property

    Property ColorTabButtonNotSelect2() As Color
        Get
            Return col12
        End Get
        Set(ByVal Value As Color)
            col12 = Value
        End Set
    End Property


    ''' <summary>
    ''' The text colours follow the same alternation: col13 and col15 hold the selected colours, and
    ''' col14 and col16 the not-selected ones.
    ''' </summary>
    Property ColorTabButtonSchriftSelect1() As Color
        Get
            Return col13
        End Get
        Set(ByVal Value As Color)
            col13 = Value
        End Set
    End Property

    Property ColorTabButtonNotSchriftSelect1() As Color
        Get
            Return col14
        End Get
        Set(ByVal Value As Color)
            col14 = Value
        End Set
    End Property

    Property ColorTabButtonSchriftSelect2() As Color
        Get
            Return col15
        End Get
        Set(ByVal Value As Color)
            col15 = Value
        End Set
    End Property

    Property ColorTabButtonNotSchriftSelect2() As Color
        Get
            Return col16
        End Get
        Set(ByVal Value As Color)
            col16 = Value
        End Set
    End Property

    Property ColorTextbox() As Color
        Get
            Return col17
        End Get
        Set(ByVal Value As Color)
            col17 = Value
        End Set
    End Property

    Property ColorLink() As Color
        Get
            Return col18
        End Get
        Set(ByVal Value As Color)
            col18 = Value
        End Set
    End Property


    Property ColorToolbar() As Color
        Get
            Return col19
        End Get
        Set(ByVal Value As Color)
            col19 = Value
        End Set
    End Property

    ''' <summary>
    ''' ColorTitel1 and ColorTitel2 use col20 and col21 in order. Unlike the tab-button colours
    ''' above, these do not alternate.
    ''' </summary>
    Property ColorTitel1() As Color
        Get
            Return col20
        End Get
        Set(ByVal Value As Color)
            col20 = Value
        End Set
    End Property

    Property ColorTitel2() As Color
        Get
            Return col21
        End Get
        Set(ByVal Value As Color)
            col21 = Value
        End Set
    End Property

    Property ColorTitelText() As Color
        Get
            Return col22
        End Get
        Set(ByVal Value As Color)
            col22 = Value
        End Set
    End Property

    ''' <summary>
    ''' Color is a Structure, so the getter hands the caller a copy. col23 changes only through this
    ''' setter.
    ''' </summary>
    Property ColorTitelSchatten() As Color
        Get
            Return col23
        End Get
        Set(ByVal Value As Color)
            col23 = Value
        End Set
    End Property


End Class
