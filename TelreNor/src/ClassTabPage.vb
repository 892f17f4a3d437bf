''' <summary>
''' Manages the right-hand tab strip of the main form: it keeps the button captions, tracks which
''' state (start info, folder, picture) is active and which button is selected, paints each button,
''' and shows or hides the matching panels, picture boxes, menu items and toolbar buttons on
''' ModInit.formmain. Captions are appended with add, while slot 0 holds the title caption that
''' TabPageStatusÄndern rewrites for each state. TabPageStatusÄndern switches between states and
''' selectButtonRechts switches between buttons within a state; both do nothing while sf.trialVorbei
''' is True. The TabButtonPaint overloads only draw into a Graphics passed in by the caller and
''' change no state.
''' </summary>
Public Class ClassTabPage

    ''' <summary>
    ''' Active right-hand state; an unset field holds 0, which is Startinfo.
    ''' </summary>
    Private tab As MyTabpage

    Public Property TabpageRechtsStatus() As MyTabpage
        Get
            Return tab
        End Get
        Set(ByVal Value As MyTabpage)
            tab = Value
        End Set
    End Property

    ''' <summary>
    ''' Selected button number; 0 means no tab button is highlighted, because button 0 is the title
    ''' drawn by the first branch of TabButtonPaint, and 1 to 4 map to the panels in
    ''' selectButtonRechts.
    ''' </summary>
    Private i1 As Integer
    Public Property TabpageRechtsSelect() As Integer
        Get
            Return i1
        End Get
        Set(ByVal Value As Integer)
            i1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Shared by all instances, so add numbers captions across every ClassTabPage, not per object.
    ''' </summary>
    Private Shared share1 As Integer
    Public Shared Property count() As Integer
        Get
            Return share1
        End Get
        Set(ByVal Value As Integer)
            share1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Captions indexed by button number, with slot 0 as the title; the array only exists after add
    ''' has run once, so the indexer and the title assignments in TabPageStatusÄndern depend on
    ''' that.
    ''' </summary>
    Private feld1() As String
    Default Public Property text(ByVal nr As Integer) As String
        Get
            Return feld1(nr)
        End Get
        Set(ByVal Value As String)
            feld1(nr) = Value
        End Set
    End Property

    ''' <summary>
    ''' Appends a caption after the shared count. Example: from count 0 the first call sets count 1,
    ''' resizes to upper bound 2 and stores at 1; the next call stores at 2 with bound 3, so one
    ''' spare slot follows the last caption and slot 0 is left for the title.
    ''' </summary>
    Function add(ByVal buttonName As String)
        count = count + 1
        ReDim Preserve feld1(count + 1)
        feld1(count) = buttonName
    End Function

    ''' <summary>
    ''' Draws a title-style button for any caption: a vertical gradient between the two title
    ''' colours with a black border, then the caption centred both ways. The rectangle starts at
    ''' 0,0, so the Graphics must belong to the control being painted.
    ''' </summary>
    Public Sub TabButtonPaint(ByVal gr As Graphics, ByVal größe As Size, ByVal text As String)

        Dim Rec As Rectangle
        Rec.Size = größe

        Dim Buttonschrift As New Font("Arial", 10, FontStyle.Bold)

        Dim buttonBrush As New System.Drawing.Drawing2D.LinearGradientBrush(Rec, ModInit.design.ColorTitel1, ModInit.design.ColorTitel2, Drawing2D.LinearGradientMode.Vertical)
        ' Puts ColorTitel2 at 30 percent of the height and fades back to ColorTitel1 towards the
        ' top and bottom edges.
        buttonBrush.SetBlendTriangularShape(0.3)
        gr.FillRectangle(buttonBrush, Rec)
        gr.DrawRectangle(Pens.Black, Rec)


        Dim Drawformat As New StringFormat()
        Drawformat.LineAlignment = StringAlignment.Center
        Drawformat.Alignment = StringAlignment.Center

        ' The caption is drawn twice in the shadow colour, offset by 1 and then 2 pixels right and
        ' down, which thickens the shadow before the text colour is drawn on top at the original
        ' position; reversing the order would cover the text with its shadow.
        Dim RecSchatten As Rectangle = Rec
        RecSchatten.X = RecSchatten.X + 1
        RecSchatten.Y = RecSchatten.Y + 1
        Dim buttonBrushSchatten As New SolidBrush(ModInit.design.ColorTitelSchatten)
        gr.DrawString(text, Buttonschrift, buttonBrushSchatten, sf.RecToRecF(RecSchatten), Drawformat)
        RecSchatten.X = RecSchatten.X + 1
        RecSchatten.Y = RecSchatten.Y + 1
        gr.DrawString(text, Buttonschrift, buttonBrushSchatten, sf.RecToRecF(RecSchatten), Drawformat)

        Dim buttonBrush1 As New SolidBrush(ModInit.design.ColorTitelText)
        gr.DrawString(text, Buttonschrift, buttonBrush1, sf.RecToRecF(Rec), Drawformat)

    End Sub

    ''' <summary>
    ''' Draws the button numbered button with its own caption. Button 0 gets the same title look as
    ''' the other overload, the button equal to TabpageRechtsSelect gets the select colours, and any
    ''' other gets the not-select colours. Only the title has a shadow; tab buttons paint their text
    ''' with a gradient brush spanning the same rectangle.
    ''' </summary>
    Public Sub TabButtonPaint(ByVal gr As Graphics, ByVal größe As Size, ByVal button As Integer)

        Dim Rec As Rectangle
        Rec.Size = größe

        Dim Buttonschrift As New Font("Arial", 10, FontStyle.Bold)

        If button = 0 Then
            Dim buttonBrush As New System.Drawing.Drawing2D.LinearGradientBrush(Rec, ModInit.design.ColorTitel1, ModInit.design.ColorTitel2, Drawing2D.LinearGradientMode.Vertical)
            buttonBrush.SetBlendTriangularShape(0.3)
            gr.FillRectangle(buttonBrush, Rec)
            gr.DrawRectangle(Pens.Black, Rec)


            Dim Drawformat As New StringFormat()
            Drawformat.LineAlignment = StringAlignment.Center
            Drawformat.Alignment = StringAlignment.Center

            Dim RecSchatten As Rectangle = Rec
            RecSchatten.X = RecSchatten.X + 1
            RecSchatten.Y = RecSchatten.Y + 1
            Dim buttonBrushSchatten As New SolidBrush(ModInit.design.ColorTitelSchatten)
            gr.DrawString(Me.text(button), Buttonschrift, buttonBrushSchatten, sf.RecToRecF(RecSchatten), Drawformat)
            RecSchatten.X = RecSchatten.X + 1
            RecSchatten.Y = RecSchatten.Y + 1
            gr.DrawString(Me.text(button), Buttonschrift, buttonBrushSchatten, sf.RecToRecF(RecSchatten), Drawformat)

            Dim buttonBrush1 As New SolidBrush(ModInit.design.ColorTitelText)
            gr.DrawString(Me.text(button), Buttonschrift, buttonBrush1, sf.RecToRecF(Rec), Drawformat)
        ElseIf Me.TabpageRechtsSelect = button Then
            Dim buttonBrush As New System.Drawing.Drawing2D.LinearGradientBrush(Rec, ModInit.design.ColorTabButtonSelect, ModInit.design.ColorTabButtonSelect2, Drawing2D.LinearGradientMode.Vertical)
            buttonBrush.SetBlendTriangularShape(0.3)
            gr.FillRectangle(buttonBrush, Rec)
            gr.DrawRectangle(Pens.Black, Rec)

            Dim brushSchrift As New System.Drawing.Drawing2D.LinearGradientBrush(Rec, ModInit.design.ColorTabButtonSchriftSelect1, ModInit.design.ColorTabButtonSchriftSelect2, Drawing2D.LinearGradientMode.Vertical)

            Dim drawFormat As New StringFormat()
            drawFormat.LineAlignment = StringAlignment.Center
            drawFormat.Alignment = StringAlignment.Center
            gr.DrawString(Me.text(button), Buttonschrift, brushSchrift, sf.RecToRecF(Rec), drawFormat)
        Else
            Dim buttonBrush As New System.Drawing.Drawing2D.LinearGradientBrush(Rec, ModInit.design.ColorTabButtonNotSelect1, ModInit.design.ColorTabButtonNotSelect2, Drawing2D.LinearGradientMode.Vertical)
            buttonBrush.SetBlendTriangularShape(0.3)
            gr.FillRectangle(buttonBrush, Rec)
            gr.DrawRectangle(Pens.Black, Rec)

            Dim brushSchrift As New System.Drawing.Drawing2D.LinearGradientBrush(Rec, ModInit.design.ColorTabButtonNotSchriftSelect1, ModInit.design.ColorTabButtonNotSchriftSelect2, Drawing2D.LinearGradientMode.Vertical)

            Dim drawFormat As New StringFormat()
            drawFormat.LineAlignment = StringAlignment.Center
            drawFormat.Alignment = StringAlignment.Center
            gr.DrawString(Me.text(button), Buttonschrift, brushSchrift, sf.RecToRecF(Rec), drawFormat)
        End If


    End Sub

    ''' <summary>
    ''' Switches the right area to a new state. When status differs from the current one, it first
    ''' hides the controls of the current state, then shows those of the new one and sets the title
    ''' caption, stores the new state and repaints the title box. Example: from Ordner to Bild, the
    ''' folder info panel is hidden, panel 1 and the first three button boxes are shown, and button
    ''' 1 becomes selected.
    ''' </summary>
    Public Sub TabPageStatusÄndern(ByVal status As MyTabpage)

        If sf.trialVorbei = False Then
            If Not status = TabpageRechtsStatus Then

                ' Must run before TabpageRechtsStatus is assigned below, because it chooses what
                ' to hide from the old value.
                Select Case TabpageRechtsStatus
                    Case MyTabpage.Bild
                        If Not status = MyTabpage.Bild Then
                            With ModInit.formmain
                                .PanelTabPage1.Visible = False
                                .PanelTabPage2.Visible = False
                                .PanelTabPage3.Visible = False
                                .PanelTabPageDiashow.Visible = False
                                .PictureBoxTabPage1.Visible = False
                                .PictureBoxTabpage2.Visible = False
                                .PictureBoxTabPage3.Visible = False
                                .PictureBoxTabPage4.Visible = False

                                .MenuItemDreheLinks.Enabled = False
                                .MenuItemDreheRechts.Enabled = False
                                .MenuItemLöschen.Enabled = False
                                .MenuItemSpeichernunter.Enabled = False
                                .MenuItemSpiegeln.Enabled = False
                                .MenuItemUmbenennen.Enabled = False
                                .MenuItemVollbild.Enabled = False
                                .MenuItemMail.Enabled = False
                                .MenuItemBearbeiten.Enabled = False
                                .MenuItemDrucken.Enabled = False

                                .ToolBarButtonLöschen.Enabled = False
                                .ToolBarButtonMailen.Enabled = False
                                .ToolBarButtonDrucken.Enabled = False
                            End With
                        End If
                    Case MyTabpage.Ordner
                        ModInit.formmain.PanelTabPageOrdnerinfo.Visible = False
                    Case MyTabpage.Startinfo
                        ModInit.formmain.PanelTabPageProgramminfo.Visible = False
                End Select

                Select Case status
                    Case MyTabpage.Bild
                        If Not TabpageRechtsStatus = MyTabpage.Bild Then
                            With ModInit.formmain
                                ' Title caption, read back as text(0) when button 0 is painted.
                                feld1(0) = "Bildoptionen"

                                .PanelTabPage1.Visible = True
                                ' Set through the property rather than selectButtonRechts, so no
                                ' panel is hidden or refreshed here; panel 1 is made visible
                                ' directly above.
                                TabpageRechtsSelect = 1
                                .PictureBoxTabPage3.Visible = True
                                .PictureBoxTabpage2.Visible = True
                                .PictureBoxTabPage1.Visible = True
                                ' The fourth button box stays hidden when the selected thumbnail's
                                ' folder type is Arbeitsplatz.
                                If Not thumb(ClassThumbColl.SelectedIndex).ordnerTyp = ClassThumbColl.MyOrdnertyp.Arbeitsplatz Then .PictureBoxTabPage4.Visible = True

                                .MenuItemDreheLinks.Enabled = True
                                .MenuItemDreheRechts.Enabled = True
                                .MenuItemLöschen.Enabled = True
                                .MenuItemSpeichernunter.Enabled = True
                                .MenuItemSpiegeln.Enabled = True
                                .MenuItemUmbenennen.Enabled = True
                                .MenuItemVollbild.Enabled = True
                                .MenuItemMail.Enabled = True
                                .MenuItemDrucken.Enabled = True
                                .MenuItemBearbeiten.Enabled = True
                                .MenuItemMail.Enabled = True

                                .ToolBarButtonLöschen.Enabled = True
                                .ToolBarButtonMailen.Enabled = True
                                .ToolBarButtonDrucken.Enabled = True
                            End With
                        End If
                    Case MyTabpage.Ordner
                        feld1(0) = "Ordnerinformation"
                        ModInit.formmain.PanelTabPageOrdnerinfo.Visible = True
                        ' 0 leaves every tab button unhighlighted in TabButtonPaint.
                        TabpageRechtsSelect = 0
                    Case MyTabpage.Startinfo
                        feld1(0) = "Programminformation"
                        ModInit.formmain.PanelTabPageProgramminfo.Visible = True
                        TabpageRechtsSelect = 0
                End Select

                TabpageRechtsStatus = status

                ' Repaints the title box so the new caption in slot 0 appears.
                ModInit.formmain.PictureBoxTabPageTitel.Refresh()
            End If

            ' Runs even when the state did not change, so focus returns to PanelSeite on every
            ' call while sf.trialVorbei is False.
            ModInit.formmain.PanelSeite.Focus()
        End If

    End Sub

    ''' <summary>
    ''' States of the right area; Startinfo is 0, the value of an unset field.
    ''' </summary>
    Public Enum MyTabpage
        Startinfo = 0
        Ordner = 1
        Bild = 2
    End Enum

    ''' <summary>
    ''' Selects a tab button if it is not already selected. The visible button boxes are refreshed
    ''' first so the highlight moves, then every page and info panel is hidden and only the one
    ''' mapped to 1 to 4 is shown and brought to front; any other number, such as 0, leaves all of
    ''' them hidden.
    ''' </summary>
    Public Sub selectButtonRechts(ByVal button As Integer)

        If ModInit.sf.trialVorbei = False Then

            ' Skipping an unchanged selection avoids hiding and reshowing the same panel.
            If Not TabpageRechtsSelect = button Then

                TabpageRechtsSelect = button

                With ModInit.formmain
                    ' Only visible boxes are refreshed; hidden ones repaint when they are shown.
                    If .PictureBoxTabPage1.Visible Then .PictureBoxTabPage1.Refresh()
                    If .PictureBoxTabpage2.Visible Then .PictureBoxTabpage2.Refresh()
                    If .PictureBoxTabPage3.Visible Then .PictureBoxTabPage3.Refresh()
                    If .PictureBoxTabPage4.Visible Then .PictureBoxTabPage4.Refresh()

                    If .PanelTabPage1.Visible Then .PanelTabPage1.Visible = False
                    If .PanelTabPage2.Visible Then .PanelTabPage2.Visible = False
                    If .PanelTabPage3.Visible Then .PanelTabPage3.Visible = False
                    If .PanelTabPageDiashow.Visible Then .PanelTabPageDiashow.Visible = False
                    If .PanelTabPageProgramminfo.Visible Then .PanelTabPageProgramminfo.Visible = False
                    If .PanelTabPageOrdnerinfo.Visible Then .PanelTabPageOrdnerinfo.Visible = False

                    Select Case button
                        Case 1
                            .PanelTabPage1.Visible = True
                            .PanelTabPage1.BringToFront()
                        Case 2
                            .PanelTabPage2.Visible = True
                            .PanelTabPage2.BringToFront()
                        Case 3
                            .PanelTabPage3.Visible = True
                            .PanelTabPage3.BringToFront()
                        Case 4
                            .PanelTabPageDiashow.Visible = True
                            .PanelTabPageDiashow.BringToFront()
                    End Select
                End With

            End If
        End If

    End Sub

End Class
