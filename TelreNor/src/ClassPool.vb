''' <summary>
''' Keeps a queue of image numbers in feld1, with every change made under a lock on the instance.
''' Numbers are appended at the back or pushed to the front, and are taken from the front. Both adds
''' clear thread's ThreadLadenAbbruch flag and resume threadLaden if it is suspended.
''' </summary>
Public Class ClassPool
    Private i1 As Integer
    Private i2 As Integer
    Private i3 As Integer
    Private i4 As Integer
    Private s1 As String
    Private s2 As String
    Private s3 As String
    Private feld1() As Integer
    Private feld2() As Integer
    Private feld3(50) As Integer
    Private feld4(50) As String

    Property BildladenCount() As Integer
        Get
            Return i1
        End Get
        Set(ByVal Value As Integer)
            i1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes feld1 without the lock; queued numbers sit at indexes 1 to BildladenCount,
    ''' and index 0 is never used.
    ''' </summary>
    Default Property BildladenPool(ByVal nr As Integer) As Integer
        Get
            Return feld1(nr)
        End Get
        Set(ByVal Value As Integer)
            feld1(nr) = Value
        End Set
    End Property

    Sub BildladenAdd(ByVal BildNr As Integer)
        SyncLock Me
            BildladenCount += 1
            ' The array's upper bound stays one past the count.
            ReDim Preserve feld1(BildladenCount + 1)
            feld1(BildladenCount) = BildNr
            thread.ThreadLadenAbbruch = False
            If threadLaden.ThreadState = Threading.ThreadState.Suspended Then
                threadLaden.Resume()
            End If
        End SyncLock
    End Sub

    Sub BildladenRefresh(ByVal BildNr As Integer)
        SyncLock Me
            BildladenCount += 1
            ReDim Preserve feld1(BildladenCount + 1)
            Dim z As Integer

            ' Every entry moves up one slot to free index 1, so a queue of 5,7 becomes 9,5,7 after
            ' BildladenRefresh(9).
            For z = BildladenCount To 2 Step -1
                feld1(z) = feld1((z - 1))
            Next
            feld1(1) = BildNr
            thread.ThreadLadenAbbruch = False
            If threadLaden.ThreadState = Threading.ThreadState.Suspended Then
                threadLaden.Resume()
            End If
        End SyncLock
    End Sub

    Function BildladenSub() As Integer
        SyncLock Me
            Dim BildNr As Integer
            Dim z As Integer

            ' Takes the front entry, so at least one number must be queued.
            BildNr = feld1(1)
            BildladenCount -= 1

            For z = 1 To BildladenCount
                feld1(z) = feld1((z + 1))
            Next

            ReDim Preserve feld1(BildladenCount + 1)
            Return (BildNr)
        End SyncLock
    End Function

    Function BildladenClear() As Integer
        SyncLock Me
            BildladenCount = 0
            ' ReDim without Preserve discards all numbers and leaves an upper bound of 1.
            ReDim feld1(BildladenCount + 1)
        End SyncLock
    End Function

End Class
