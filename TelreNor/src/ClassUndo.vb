''' <summary>
''' Keeps up to 50 undo steps in a ring. Slot i holds the copy TelreNorUndo{i}.tmp in the temp folder,
''' the image id and the original path. Slot 0 is never filled.
''' </summary>
Public Class ClassUndo
    Private i1, i2, i3, i4 As Integer
    Private s1, s2, s3 As String
    Private feld1(), feld2() As Integer
    ''' <summary>
    ''' Per-slot arrays indexed 1 to 50: feld3 holds the image id and feld4 holds the original file
    ''' path. An entry in feld4 that compares equal to an empty string marks a slot that is free or
    ''' already undone.
    ''' </summary>
    Private feld3(50) As Integer
    Private feld4(50) As String
    Property UndoCount() As Integer
        Get
            Return i3
        End Get
        Set(ByVal Value As Integer)
            i3 = Value
        End Set
    End Property

    ''' <summary>
    ''' Slot of the most recent undo step. UndoAdd moves it forward and Undo moves it back.
    ''' </summary>
    Property UndoPos() As Integer
        Get
            Return i4
        End Get
        Set(ByVal Value As Integer)
            i4 = Value
        End Set
    End Property

    ''' <summary>
    ''' Default property, so indexing the object itself reads or writes the image id stored in slot
    ''' nr.
    ''' </summary>
    Default Property UndoBildNr(ByVal nr As Integer) As Integer
        Get
            Return feld3(nr)
        End Get
        Set(ByVal Value As Integer)
            feld3(nr) = Value
        End Set
    End Property

    Property UndoFile(ByVal File As String) As String
        Get
            Return feld4(File)
        End Get
        Set(ByVal Value As String)
            feld4(File) = Value
        End Set
    End Property
    ''' <summary>
    ''' Snapshots the file into the slot after UndoPos and records its id and path. After slot 50 it
    ''' wraps to slot 1, overwriting the oldest copy. For example, with UndoPos at 50 the copy goes
    ''' to TelreNorUndo1.tmp. A missing file records nothing.
    ''' </summary>
    Function UndoAdd(ByVal bildId As Integer, ByVal file As String)
        Dim datei As String
        Dim i As Object
        ' Locking on the instance serializes UndoAdd and Undo, so the slot arrays and UndoPos
        ' change together.
        SyncLock Me
            Try
                i = UndoPos

                If IO.File.Exists(file) Then
                    i += 1
                    If i > 50 Then i = 1

                    datei = sf.PfadTemp & "\" & "TelreNorUndo" & i & ".tmp"
                    ' Failures here, such as when no temp copy exists yet, are ignored.
                    Try
                        If (IO.File.GetAttributes(datei) And IO.FileAttributes.ReadOnly = IO.FileAttributes.ReadOnly) <> 0 Then
                            IO.File.SetAttributes(datei, IO.FileAttributes.Archive)
                        End If
                    Catch ex As Exception

                    End Try
                    ' File.Copy without an overwrite flag throws if the target exists, so any old
                    ' copy is deleted first.
                    If IO.File.Exists(sf.PfadTemp & "\" & "TelreNorUndo" & i & ".tmp") Then IO.File.Delete(sf.PfadTemp & "\" & "TelreNorUndo" & i & ".tmp")
                    IO.File.Copy(file, sf.PfadTemp & "\" & "TelreNorUndo" & i & ".tmp")
                    feld3(i) = bildId
                    feld4(i) = file
                    ' UndoPos advances only after the copy succeeded. A thrown copy leaves the
                    ' previous position and slot data untouched.
                    UndoPos = i

                    formmain.MenuItemUndo.Enabled = True
                    formmain.ToolBarButtonZurück.Enabled = True
                End If

            Catch ex As Exception

                sf.fehlerLog("UndoAdd" & ex.Message)
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Moves the current slot's temp copy back over its original path, refreshes that image, clears
    ''' the slot and steps back one slot. At slot 0 it wraps to 50 if slot 50 holds a step; for
    ''' example, UndoPos 1 becomes 50 after a wrap.
    ''' </summary>
    Function Undo()
        SyncLock Me
            Try

                If feld4(UndoPos) > "" Then
                    If IO.File.Exists(sf.PfadTemp & "\" & "TelreNorUndo" & UndoPos & ".tmp") Then
                        ' File.Move fails when the target exists, so the current file is removed
                        ' before restoring.
                        If IO.File.Exists(feld4(UndoPos)) Then IO.File.Delete(feld4(UndoPos))
                        IO.File.Move(sf.PfadTemp & "\" & "TelreNorUndo" & UndoPos & ".tmp", feld4(UndoPos))
                        bild(feld3(UndoPos)).refresh()

                        feld4(UndoPos) = ""
                        feld3(UndoPos) = 0
                        UndoPos -= 1
                        If UndoPos = 0 And feld4(50) > "" Then UndoPos = 50

                        ' Nothing is left to undo at slot 0, which is never filled, or at a slot
                        ' already undone after the ring has wrapped.
                        If feld4(UndoPos) = "" Then
                            formmain.MenuItemUndo.Enabled = False
                            formmain.ToolBarButtonZurück.Enabled = False
                        End If
                    End If

                End If

            Catch ex As Exception
                sf.fehlerLog("Undo" & ex.Message)
            End Try
        End SyncLock
    End Function
End Class
