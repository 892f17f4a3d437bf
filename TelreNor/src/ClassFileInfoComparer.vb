' Orders FileInfo objects for a non-generic sort by creation time, name or file length, which is
' chosen in the constructor and cannot change afterwards.
Imports System.Collections
Imports System.IO

Public Class ClassFileInfoComparer
    Implements IComparer

    Private _compareType As FileInfoCompareType
    Public ReadOnly Property CompareType() As FileInfoCompareType
        Get
            Return _compareType
        End Get
    End Property

    Public Sub New(ByVal compareType As FileInfoCompareType)
        Me._compareType = compareType
    End Sub

    ''' <summary>
    ''' Both arguments must be FileInfo, otherwise CType throws. Lengths are widened to Decimal
    ''' before they are compared. A compare type not handled below makes every pair equal, so the
    ''' sort leaves them unordered.
    ''' </summary>
    Public Overloads Function Compare(ByVal objA As Object, ByVal objB As Object) As Integer Implements IComparer.Compare
        Dim returnCompare As Integer
        Dim fileA As FileInfo = CType(objA, FileInfo)
        Dim fileB As FileInfo = CType(objB, FileInfo)

        Select Case CompareType
            Case FileInfoCompareType.CreateDate

                returnCompare = [DateTime].Compare(fileA.CreationTime, fileB.CreationTime)

            Case FileInfoCompareType.Name
                returnCompare = [String].Compare(fileA.Name, fileB.Name)

            Case FileInfoCompareType.Size
                returnCompare = [Decimal].Compare(fileA.Length, fileB.Length)
        End Select

        Return returnCompare
    End Function
End Class
