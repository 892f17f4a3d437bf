''' <summary>
''' Shows a progress bar while a timer applies the operation named in ModInit.bearbeitung to each
''' selected thumbnail image, one image per tick. Load counts the selected images to size the bar.
''' Each Tick advances the shared index k past unselected entries, processes one image, moves the
''' bar and re-arms itself, so the form can repaint between images. The button or Escape sets
''' foto.bearbeitungsAbbruch and closes the form.
''' </summary>
Public Class FrmFortschritt

    ''' <summary>
    ''' One-based index of the last image examined. It starts at 0, so the first tick looks at
    ''' bild(1), and it keeps its value across ticks.
    ''' </summary>
    Private k As Int32

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        foto.bearbeitungsAbbruch = True
        Timer1.Enabled = False
        Me.Close()

    End Sub

    Private Sub FormFortschritt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim SelektierteBilder As Int32
        foto.bearbeitungsAbbruch = False

        For i = 1 To ClassThumbBild.count
            If bild(i).selektiert Then
                SelektierteBilder = SelektierteBilder + 1
            End If
        Next

        ProgressBar1.Minimum = 0
        ' The bar starts at 1 and each processed image adds one, so it reaches Maximum when the
        ' last image is done. With 3 selected images, Maximum is 4 and Value runs from 1 to 4.
        ProgressBar1.Maximum = SelektierteBilder + 1
        ProgressBar1.Value = 1

    End Sub

    Private Sub Button1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Button1.KeyDown
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Escape ' Abbrechen
                foto.bearbeitungsAbbruch = True
                Me.Close()
        End Select

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The timer stays off while an image is processed, so a slow operation is not re-entered
        ' by another tick.
        Timer1.Enabled = False

Erneut:

        k = k + 1

        ' Past the last thumbnail the form closes, which also covers the case where nothing is
        ' selected.
        If k > ClassThumbBild.count Then
            GoTo Beenden
        End If

        If bild(k).selektiert = True Then

            Select Case ModInit.bearbeitung
                Case "spiegeln"
                    bild(k).spiegeln()
                Case "drehelinks"
                    bild(k).drehen(-900)
                Case "dreherechts"
                    bild(k).drehen(900)
                Case "größeändern"

                    Dim parX, parY As Int32
                    parX = par1
                    parY = par2

                    If formmain.CheckBoxVerhältnisGleich.Checked = True Then

                        If formmain.ComboBoxEinheit.SelectedIndex = 0 Then

                            ' If the image's orientation disagrees with the order of the two
                            ' entered values, they are swapped so the larger value goes to the
                            ' longer side. For an 800x600 image with par1=300 and par2=400, this
                            ' gives parX=400.
                            If bild(k).breiteBild > bild(k).höheBild And par1 < par2 Then
                                parX = par2
                                parY = par1
                            ElseIf bild(k).breiteBild < bild(k).höheBild And par1 > par2 Then
                                parX = par2
                                parY = par1
                            End If

                            ' Only the value for the longer side is kept; the other side is
                            ' derived from it through verhältnisBild, which keeps the proportions.
                            If bild(k).breiteBild > bild(k).höheBild Then
                                parY = parX / bild(k).verhältnisBild
                            Else
                                parX = parY * bild(k).verhältnisBild
                            End If

                        Else
                            ' In this unit mode, par1 is a percentage applied to both sides. An
                            ' 800x600 image at 50 becomes 400x300.
                            parX = bild(k).breiteBild / 100 * par1
                            parY = bild(k).höheBild / 100 * par1
                        End If

                    ElseIf formmain.ComboBoxEinheit.SelectedIndex = 1 Then ' Prozent
                        ' In percent mode without the proportion lock, par1 scales the longer side
                        ' and par2 the shorter side. An 800x600 image with 50 and 25 becomes
                        ' 400x150.
                        If bild(k).breiteBild > bild(k).höheBild Then
                            parX = bild(k).breiteBild / 100 * par1
                            parY = bild(k).höheBild / 100 * par2
                        Else
                            parX = bild(k).breiteBild / 100 * par2
                            parY = bild(k).höheBild / 100 * par1
                        End If
                    End If

                    bild(k).größeÄndern(parX, parY)

                Case "beschriften"
                    bild(k).Beschriften(ModInit.parText & " ")
                Case "bildrahmensetzen"
                    bild(k).bildrahmenSetzen()
                Case "bildtypändern"
                    bild(k).bildFormatÄndern(par1, par2)

                Case "übernehmen"

                    bild(k).übernehme()

            End Select

            ProgressBar1.Value = ProgressBar1.Value + 1

        Else
            ' Unselected images are skipped within the same tick instead of using up a timer
            ' interval.
            GoTo Erneut

        End If

        If k > ClassThumbBild.count Then
            GoTo Beenden
        End If

        ' Re-arms the timer so the next tick handles the next selected image.
        Timer1.Enabled = True

        Exit Sub

Beenden:

        Me.Close()

    End Sub

End Class
