Imports Leadtools
Imports Leadtools.Codecs
Imports Leadtools.ImageProcessing.Color
Imports Leadtools.ImageProcessing.Effects
Imports Leadtools.WinForms
''' <summary>
''' Members get the values 0, 1 and 2 in declared order, so inserting or reordering members
''' changes their numeric values.
''' </summary>
Public Enum FileInfoCompareType
    Name
    CreateDate
    Size
End Enum

Module ModInit

Public Pool As ClassPool

#Region "Dimensionierung Variablen"

#Region " Variablen Feld Template "

''' <summary>
''' VB array bounds are inclusive, so this holds 101 by 11 counts, with indices 0 to 100 and 0
''' to 10.
''' </summary>
Public farbenAnzahl(100, 10) As Integer

''' <summary>
''' An upper bound of 1 gives two elements, at indices 0 and 1. The same applies to bild, thumb,
''' Album and diashowBild.
''' </summary>
Public anhang(1) As String
Public treeArbeitsplatz As ClassTree
Public treeKatalog As ClassTree
Public foto As New ClassFoto ' warum global??

Public lead As New ClassLeadTool
Public sf As ClassSFTool
#End Region

Public undo As New ClassUndo
'ThumbColl
Public design As New ClassDesign
Public bild(1) As ClassThumbBild
Public thumb(1) As ClassThumbColl
Public Album(1) As ClassThumbAlbum
Public tree As ClassTree
#End Region

Public formmain As FrmMain
Public thread As ClassThread

' nur wenn StartFenster True oder Tab_Startfenster False =keine Thumbs laden}
Public startfenster As Boolean = True
Public diashowBild(1) As ClassDiashowBild
Public diashow As ClassDiashow


Public anzeige As ClassAnzeige

Public tab As ClassTabPage
Public bild_select As ClassThumbBild

Public gr_anzeige As System.Drawing.Graphics
Public threadÜbernehmen As System.Threading.Thread


Public threadLaden As System.Threading.Thread

Public recAuswahl As Rectangle
Public recRubber As Rectangle
Public recClip As Rectangle
Public recVorschau As Rectangle

Private formbild As New FormVollbild
Public formVollbildObjekt As FormVollbild
Public dialogLast As String


Public zahl1 As Integer
''' <summary>
''' A single module-level collection, so every caller reads and changes the same comment
''' entries.
''' </summary>
Public comments As New RasterCommentMetadataCollection

Public reg_nummer As Integer
Public pathKatalog As String

Public fenster_x As Integer
Public fenster_y As Integer
Public fenster_w As Integer
Public fenster_h As Integer


Public zoom As Double
Public druck_verschiebeX As Integer
Public druck_verschiebey As Integer
Public druck_groesseX As Integer
Public druck_groessey As Integer
Public index_seite As Integer
Public index_Gruppe As Integer
Public x_screen As Double
Public y_screen As Double
Public steuerung_rahmen As Integer
Public steuerung_x As Single
Public steuerung_y As Single

Public filterExt As String


Public file_backup As Boolean
Public drucken As Boolean
Public test As Integer

Public threadLadenStop As Boolean

Public bearbeitung As String
Public par1 As Integer
Public par2 As Integer
Public par3 As Integer
Public par4 As Integer
Public parText As String

End Module
