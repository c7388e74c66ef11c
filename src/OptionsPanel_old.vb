''' <summary>
''' Owner-drawn options panel that lists the parent form's `fci` items in up to two sections: a
''' server section for items whose AdPlace is "6", then a buy section for AdPlace "5". Items with
''' the excluded ID are skipped everywhere. `Paint` draws each item as a checkbox image, its name
''' and, when it has a valid http link, a localized link label. `MouseClick` and `MouseMove` rebuild
''' the same X/Y layout without drawing, so they can hit-test the pointer: clicks toggle `Checked`
''' and repaint, or open the link, and movement swaps between the hand and default cursors. Any
''' change to spacing in `Paint` must be mirrored in both mouse handlers, or hit areas drift away
''' from what is drawn.
''' </summary>
Public Class OptionsPanel_old
    Inherits Panel

    ''' <summary>
    ''' Owning form, set only by the constructor; every handler reads its `fci` list and
    ''' `LanguageCode` through it and does nothing beyond the background images while it or `fci` is
    ''' Nothing.
    ''' </summary>
    Public MyParent As Form1
    ''' <summary>
    ''' Font family used for every font the handlers create, so text measured in the mouse handlers
    ''' matches the widths drawn in `Paint`.
    ''' </summary>
    Private FontName As String = "Arial"

    Sub New(ByVal ThisParent As Form1)
        MyParent = ThisParent
        ' With UserPaint, double buffering and AllPaintingInWmPaint, all drawing happens in the
        ' `Paint` handler into an off-screen buffer. ResizeRedraw repaints the whole panel on
        ' resize, which matters because the side image is stretched to the panel height.
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.UpdateStyles()
    End Sub

    ''' <summary>
    ''' Only the left button is handled; right and middle clicks do nothing.
    ''' </summary>
    Private Sub OptionsPanel_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If MyParent IsNot Nothing Then
                If MyParent.fci IsNot Nothing Then

                    ' A first pass decides which sections exist, so the Y offsets below match the
                    ' headers `Paint` draws only for non-empty sections.
                    Dim HasBuy As Boolean = False
                    Dim HasServer As Boolean = False

                    'Proof
                    For c As Integer = 0 To MyParent.fci.Count - 1
                        ' Items carrying this exact ID are excluded in every pass, so they neither
                        ' open a section nor take up a row.
                        If MyParent.fci(c).ID <> "gk00amazontbrendara12341234" Then

                            'Kaufen
                            If MyParent.fci(c).AdPlace = "5" Then
                                HasBuy = True
                            End If

                            'Server
                            If MyParent.fci(c).AdPlace = "6" Then
                                HasServer = True
                            End If

                        End If
                    Next

                    ' With no server or buy items, `Paint` shows only the no-upgrades message, so
                    ' there is nothing to hit-test.
                    If HasBuy = False And HasServer = False Then Exit Sub

                    'Definitionen
                    Dim BSf As New Font(FontName, 12, FontStyle.Regular, GraphicsUnit.Pixel)

                    ' Starting point matching `Paint`: X 128 is the left edge of the text column,
                    ' and Y 10 is the title line; the += 24 steps past the title.
                    Dim X As Integer = 128
                    Dim Y As Integer = 10

                    Y += 24

                    'Server
                    If HasServer = True Then
                        ' Skips the server header. For example, the first server row starts at Y =
                        ' 10 + 24 + 16 = 50, and each later row is 12 px lower.
                        Y += 16

                        For c As Integer = 0 To MyParent.fci.Count - 1
                            If MyParent.fci(c).ID <> "gk00amazontbrendara12341234" Then

                                'Server
                                If MyParent.fci(c).AdPlace = "6" Then

                                    'Size
                                    Dim gr As Graphics = Me.CreateGraphics
                                    ' Checkbox hit area runs from X+2 to the end of the name text
                                    ' (X+16+width), and from Y+1 to Y+14. For example, a name 60
                                    ' px wide on the first server row reacts to X between 130 and
                                    ' 204 and Y between 51 and 64, with all bounds exclusive.
                                    Dim l1 As Integer = gr.MeasureString(MyParent.fci(c).Name, BSf).Width
                                    gr.Dispose()

                                    'Mouse
                                    If e.X > X + 2 And e.X < X + 16 + l1 And e.Y > Y + 1 And e.Y < Y + 14 Then
                                        If MyParent.fci(c).Checked = True Then
                                            MyParent.fci(c).Checked = False
                                        Else
                                            MyParent.fci(c).Checked = True
                                        End If
                                        ' `Refresh` repaints at once so the new checkbox image
                                        ' shows. The loop keeps going, so the link test below
                                        ' still runs for the same click.
                                        Me.Refresh()
                                    End If

                                    If MyParent.fci(c).Checked = True Then

                                    End If

                                    'Klick?
                                    If LCase(MyParent.fci(c).Options_AGB_Type) = "http" Then

                                        Dim zield As String = MyParent.fci(c).Options_AGB_URL

                                        If InStr(zield, " ") = 0 And Mid(LCase(zield), 1, 7) = "http://" Then
                                            Dim gr2 As Graphics = Me.CreateGraphics
                                            Dim l2 As Integer = gr2.MeasureString(MyParent.fci(c).Name, BSf).Width
                                            gr2.Dispose()
                                            ' Link hit area starts 8 px after the name and is 32
                                            ' px wide, from Y to Y+12. For a 60 px name on the
                                            ' first server row, that is X between 212 and 244 and
                                            ' Y between 50 and 62.
                                            If e.X > X + 16 + l2 + 8 And e.X < X + 16 + l2 + 40 And e.Y > Y And e.Y < Y + 12 Then
                                                ' The URL is handed to the shell, and the handler
                                                ' stops, so one click opens at most one link.
                                                Process.Start(zield)
                                                Exit Sub
                                            End If
                                        End If

                                    End If

                                    ' Row height is 12 px and is added only for matching items,
                                    ' mirroring `Paint`.
                                    Y += 12

                                End If

                            End If

                        Next

                        ' Gap of 32 px between the server section and the buy section header, the
                        ' same as in `Paint`.
                        Y += 32

                    End If


                    'Buy
                    If HasBuy = True Then

                        ' Skips the buy header. Without a server section, the first buy row is at
                        ' Y = 50; after N server rows, it is at 50 + 12N + 32 + 16.
                        Y += 16

                        For c As Integer = 0 To MyParent.fci.Count - 1
                            If MyParent.fci(c).ID <> "gk00amazontbrendara12341234" Then

                                If MyParent.fci(c).AdPlace = "5" Then

                                    'Size
                                    Dim gr As Graphics = Me.CreateGraphics
                                    Dim l1 As Integer = gr.MeasureString(MyParent.fci(c).Name, BSf).Width
                                    gr.Dispose()

                                    'Mouse
                                    If e.X > X + 2 And e.X < X + 16 + l1 And e.Y > Y + 1 And e.Y < Y + 14 Then
                                        If MyParent.fci(c).Checked = True Then
                                            MyParent.fci(c).Checked = False
                                        Else
                                            MyParent.fci(c).Checked = True
                                        End If
                                        ' Same toggle and immediate repaint as in the server
                                        ' section.
                                        Me.Refresh()
                                    End If

                                    If MyParent.fci(c).Checked = True Then

                                    End If

                                    'Klick?
                                    If LCase(MyParent.fci(c).Options_AGB_Type) = "http" Then

                                        Dim zield As String = MyParent.fci(c).Options_AGB_URL

                                        If InStr(zield, " ") = 0 And Mid(LCase(zield), 1, 7) = "http://" Then
                                            Dim gr2 As Graphics = Me.CreateGraphics
                                            Dim l2 As Integer = gr2.MeasureString(MyParent.fci(c).Name, BSf).Width
                                            gr2.Dispose()
                                            If e.X > X + 16 + l2 + 8 And e.X < X + 16 + l2 + 40 And e.Y > Y And e.Y < Y + 12 Then
                                                Process.Start(zield)
                                                ' Opens the first matching buy link and ends the
                                                ' handler.
                                                Exit Sub
                                            End If
                                        End If

                                    End If

                                    ' Advances to the next buy row, as `Paint` does.
                                    Y += 12

                                End If

                            End If

                        Next

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on every pointer move and walks the same layout as `MouseClick`, but only tests the
    ''' link areas, so checkboxes never get the hand cursor.
    ''' </summary>
    Private Sub OptionsPanel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If MyParent IsNot Nothing Then
            If MyParent.fci IsNot Nothing Then

                Dim HasBuy As Boolean = False
                Dim HasServer As Boolean = False

                'Proof
                For c As Integer = 0 To MyParent.fci.Count - 1
                    If MyParent.fci(c).ID <> "gk00amazontbrendara12341234" Then

                        'Kaufen
                        If MyParent.fci(c).AdPlace = "5" Then
                            HasBuy = True
                        End If

                        'Server
                        If MyParent.fci(c).AdPlace = "6" Then
                            HasServer = True
                        End If

                    End If
                Next

                ' Returns before the reset at the end, so the cursor stays as it was when no
                ' sections exist.
                If HasBuy = False And HasServer = False Then Exit Sub

                'Definitionen
                Dim BSf As New Font(FontName, 12, FontStyle.Regular, GraphicsUnit.Pixel)

                ' Same origin and title offset as `Paint` and `MouseClick`.
                Dim X As Integer = 128
                Dim Y As Integer = 10


                Y += 24

                'Server
                If HasServer = True Then

                    Y += 16

                    For c As Integer = 0 To MyParent.fci.Count - 1
                        If MyParent.fci(c).ID <> "gk00amazontbrendara12341234" Then

                            'Server
                            If MyParent.fci(c).AdPlace = "6" Then

                                If MyParent.fci(c).Checked = True Then

                                End If

                                'Klick?
                                If LCase(MyParent.fci(c).Options_AGB_Type) = "http" Then

                                    Dim zield As String = MyParent.fci(c).Options_AGB_URL

                                    If InStr(zield, " ") = 0 And Mid(LCase(zield), 1, 7) = "http://" Then
                                        Dim gr As Graphics = Me.CreateGraphics
                                        Dim l2 As Integer = gr.MeasureString(MyParent.fci(c).Name, BSf).Width
                                        gr.Dispose()
                                        ' Same link rectangle as in `MouseClick`. Inside it the
                                        ' hand cursor is set, and the early exit skips the reset
                                        ' to default at the end.
                                        If e.X > X + 16 + l2 + 8 And e.X < X + 16 + l2 + 40 And e.Y > Y And e.Y < Y + 12 Then
                                            ' Assigns only on change, so moving within the link
                                            ' does not set the cursor again and again.
                                            If Me.Cursor <> Cursors.Hand Then Me.Cursor = Cursors.Hand
                                            Exit Sub
                                        End If
                                    End If

                                End If


                                ' Rows advance whether or not the item has a link, keeping later
                                ' rows aligned with `Paint`.
                                Y += 12

                            End If

                        End If

                    Next

                    ' Section gap that keeps the buy rows in line with `Paint`.
                    Y += 32

                End If


                'Buy
                If HasBuy = True Then


                    Y += 16

                    For c As Integer = 0 To MyParent.fci.Count - 1
                        If MyParent.fci(c).ID <> "gk00amazontbrendara12341234" Then

                            If MyParent.fci(c).AdPlace = "5" Then

                                If MyParent.fci(c).Checked = True Then

                                End If

                                'Klick?
                                If LCase(MyParent.fci(c).Options_AGB_Type) = "http" Then

                                    Dim zield As String = MyParent.fci(c).Options_AGB_URL

                                    If InStr(zield, " ") = 0 And Mid(LCase(zield), 1, 7) = "http://" Then
                                        Dim gr As Graphics = Me.CreateGraphics
                                        Dim l2 As Integer = gr.MeasureString(MyParent.fci(c).Name, BSf).Width
                                        gr.Dispose()
                                        If e.X > X + 16 + l2 + 8 And e.X < X + 16 + l2 + 40 And e.Y > Y And e.Y < Y + 12 Then
                                            ' Hand cursor over a buy link; the exit keeps it from
                                            ' being reset below.
                                            If Me.Cursor <> Cursors.Hand Then Me.Cursor = Cursors.Hand
                                            Exit Sub
                                        End If
                                    End If

                                End If


                                Y += 12

                            End If

                        End If

                    Next

                End If
                ' Reached only when no link was under the pointer, so leaving a link restores the
                ' default cursor.
                If Me.Cursor <> Cursors.Default Then Me.Cursor = Cursors.Default

            End If
        End If
    End Sub

    ''' <summary>
    ''' Renders the panel from scratch on every paint, including panel-wide images, a title, and
    ''' either a no-upgrades message or the sections with their rows.
    ''' </summary>
    Private Sub OptionsPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        ' Side image is drawn at X 120 at its own width but stretched to the full panel height,
        ' which is why ResizeRedraw is set in the constructor.
        e.Graphics.DrawImage(My.Resources.seiteninfo, 120, 0, My.Resources.seiteninfo.Width, Me.Height)
        ' Second image at the top-left corner, at its natural size and left of the text column.
        e.Graphics.DrawImage(My.Resources.zahnrad, 0, 0, My.Resources.zahnrad.Width, My.Resources.zahnrad.Height)

        ' The images above are drawn even when there is no parent or no item list; the rest needs
        ' both.
        If MyParent IsNot Nothing Then
            If MyParent.fci IsNot Nothing Then

                Dim HasBuy As Boolean = False
                Dim HasServer As Boolean = False

                'Proof
                For c As Integer = 0 To MyParent.fci.Count - 1
                    If MyParent.fci(c).ID <> "gk00amazontbrendara12341234" Then

                        'Kaufen
                        If MyParent.fci(c).AdPlace = "5" Then
                            HasBuy = True
                        End If

                        'Server
                        If MyParent.fci(c).AdPlace = "6" Then
                            HasServer = True
                        End If

                    End If
                Next


                'Definitionen
                Dim DGf As New Font(FontName, 14, FontStyle.Bold, GraphicsUnit.Pixel)

                Dim X As Integer = 128
                Dim Y As Integer = 10

                Dim MFf As New Font(FontName, 12, FontStyle.Bold, GraphicsUnit.Pixel)
                Dim BSf As New Font(FontName, 12, FontStyle.Regular, GraphicsUnit.Pixel)
                Dim KAf As New Font(FontName, 10, FontStyle.Underline, GraphicsUnit.Pixel)

                ' Title, localized text 47, in the 14 px bold font at (128, 10), followed by the
                ' same 24 px step the mouse handlers use.
                e.Graphics.DrawString(LanguageClass.GetText(MyParent.LanguageCode, 47), DGf, Brushes.Black, X, Y)
                Y += 24

                ' With no qualifying items, only localized text 54 is drawn under the title and
                ' painting stops.
                If HasBuy = False And HasServer = False Then
                    e.Graphics.DrawString(LanguageClass.GetText(MyParent.LanguageCode, 54), MFf, Brushes.Black, X, Y) 'Es stehen noch keine Upgrades zur Verfügung.
                    Exit Sub
                End If

                'Server
                If HasServer = True Then

                    ' Server section header, localized text 46, in 12 px bold; the next 16 px skip
                    ' it, as in the mouse handlers.
                    e.Graphics.DrawString(LanguageClass.GetText(MyParent.LanguageCode, 46), MFf, Brushes.Black, X, Y) 'Server
                    Y += 16

                    For c As Integer = 0 To MyParent.fci.Count - 1
                        If MyParent.fci(c).ID <> "gk00amazontbrendara12341234" Then

                            'Server
                            If MyParent.fci(c).AdPlace = "6" Then


                                ' Checked state picks the image, drawn at (X+2, Y+1), inside the
                                ' area `MouseClick` treats as the checkbox.
                                If MyParent.fci(c).Checked = True Then
                                    e.Graphics.DrawImage(My.Resources.cbc, X + 2, Y + 1, My.Resources.cbc.Width, My.Resources.cbc.Height)
                                Else
                                    e.Graphics.DrawImage(My.Resources.cbu, X + 2, Y + 1, My.Resources.cbu.Width, My.Resources.cbu.Height)
                                End If
                                ' Name starts 16 px right of the column edge; its measured width
                                ' decides where the link label goes.
                                e.Graphics.DrawString(MyParent.fci(c).Name, BSf, Brushes.Black, X + 16, Y)

                                'Klick?
                                If LCase(MyParent.fci(c).Options_AGB_Type) = "http" Then

                                    Dim zield As String = MyParent.fci(c).Options_AGB_URL

                                    ' Same link test as in the mouse handlers, so a label appears
                                    ' exactly where a click or hover reacts.
                                    If InStr(zield, " ") = 0 And Mid(LCase(zield), 1, 7) = "http://" Then
                                        Dim l2 As Integer = e.Graphics.MeasureString(MyParent.fci(c).Name, BSf).Width
                                        ' Link label, localized text 49, in the 10 px underlined
                                        ' font in blue, placed 8 px after the name and 1 px down.
                                        ' The mouse handlers assume it takes up 32 px of width.
                                        e.Graphics.DrawString(LanguageClass.GetText(MyParent.LanguageCode, 49), KAf, Brushes.Blue, X + 16 + l2 + 8, Y + 1)
                                    End If

                                End If


                                ' Fixed row step of 12 px; the mouse handlers copy it.
                                Y += 12

                            End If

                        End If

                    Next

                    ' Space of 32 px before the buy section, copied by both mouse handlers.
                    Y += 32

                End If


                'Buy
                If HasBuy = True Then

                    ' Buy section header, localized text 48, drawn at the current Y, which depends
                    ' on whether a server section came before it.
                    e.Graphics.DrawString(LanguageClass.GetText(MyParent.LanguageCode, 48), MFf, Brushes.Black, X, Y) 'Kaufen
                    Y += 16

                    For c As Integer = 0 To MyParent.fci.Count - 1
                        If MyParent.fci(c).ID <> "gk00amazontbrendara12341234" Then

                            If MyParent.fci(c).AdPlace = "5" Then


                                ' Checkbox image for buy rows, at the same offsets as the server
                                ' rows.
                                If MyParent.fci(c).Checked = True Then
                                    e.Graphics.DrawImage(My.Resources.cbc, X + 2, Y + 1, My.Resources.cbc.Width, My.Resources.cbc.Height)
                                Else
                                    e.Graphics.DrawImage(My.Resources.cbu, X + 2, Y + 1, My.Resources.cbu.Width, My.Resources.cbu.Height)
                                End If
                                e.Graphics.DrawString(MyParent.fci(c).Name, BSf, Brushes.Black, X + 16, Y)
                                'Klick?
                                If LCase(MyParent.fci(c).Options_AGB_Type) = "http" Then

                                    Dim zield As String = MyParent.fci(c).Options_AGB_URL

                                    If InStr(zield, " ") = 0 And Mid(LCase(zield), 1, 7) = "http://" Then
                                        Dim l2 As Integer = e.Graphics.MeasureString(MyParent.fci(c).Name, BSf).Width
                                        ' Link label for buy rows, positioned exactly like the
                                        ' server ones.
                                        e.Graphics.DrawString(LanguageClass.GetText(MyParent.LanguageCode, 49), KAf, Brushes.Blue, X + 16 + l2 + 8, Y + 1)
                                    End If

                                End If
                                ' Row step for buy items, kept in step with `MouseClick` and
                                ' `MouseMove`.
                                Y += 12

                            End If

                        End If

                    Next

                End If

            End If
        End If

    End Sub

End Class
