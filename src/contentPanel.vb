''' <summary>
''' Panel für die Anzeige der Optionen zum aktuellen Bereich mit ausklappbaren unterpunkten
''' </summary>
Partial Public Class contentPanel
    Inherits Panel
    ''' <summary>
    ''' Top of the highlight bar in panel pixels; MouseMove sets it to a row's y minus 3. It starts
    ''' at 0, and Paint treats 0 as "nothing hovered yet" and shows the default info text instead of
    ''' a title and status.
    ''' </summary>
    Private _bgh As Integer

    ''' <summary>
    ''' Every handler reads its data from this form's ci (the section) and fci (its feature list),
    ''' and does nothing while the form, ci or fci is Nothing.
    ''' </summary>
    Private MyParent As Form1   'Referenz auf das Hauptfenster
    ''' <summary>
    ''' Filled by the HoverInfo setter and drawn by Paint, shrunk to fit and centred above the info
    ''' label.
    ''' </summary>
    Public Title As String = "" 'Titel der Box
    ''' <summary>
    ''' Filled by the HoverInfo setter and refreshed after each click, so the green or red status
    ''' line Paint draws matches the hovered item.
    ''' </summary>
    Public IsChecked As Boolean = False 'checked = true / unchecked = false
    ''' <summary>
    ''' Stays hidden until the first paint with data, which makes it visible either with the default
    ''' text or with a hovered item's description.
    ''' </summary>
    Private InfoLabel As Label  'Infolabel, dass bei Mouseover über ein Feld angezeigt wird
    ''' <summary>
    ''' Same numbering as PfeilExpandIndex, so a value v greater than 0 reads fci(v - 1).
    ''' </summary>
    Private _HoverInfo As Integer   'ID des Feldes +1 über welchem sich die Maus befindet (0 = Header)
    Public Event CheckedChanged()   'Event zur weitergabe an das Parent(FormContent). Wird ein Schalter ein/ausgeschaltet
    Private FontName As String = "Arial"    'Schriftart die benutzt werden soll (um evtl später verschiedene Schriftarten anzubieten)
    ''' <summary>
    ''' Text der Infomeldung
    ''' </summary>
    Public Property Infos() As String
        Get
            Return InfoLabel.Text
        End Get
        Set(ByVal value As String)
            ' Writes straight through to the label; Refresh redraws it at once instead of waiting
            ' for the next paint cycle.
            InfoLabel.Text = value
            InfoLabel.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Erzeugt ein neues Panel für das Content-Window
    ''' </summary>
    ''' <param name="ThisForm">Das aufrufenede Form1-Object</param>
    Public Sub New(ByVal ThisForm As Form1)
        ' Keeps the main form so every handler can read ci and fci from it. The panel draws
        ' nothing until both are set.
        MyParent = ThisForm
        ' User painting with double buffering keeps the many Refresh calls from hover and clicks
        ' flicker-free, and ResizeRedraw repaints the whole panel when its size changes.
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.UpdateStyles()
        ' The label holds the hovered item's description in the right-hand column, starting at x
        ' 305, clear of the 300-pixel-wide click zone of the rows.
        InfoLabel = New Label
        InfoLabel.TextAlign = ContentAlignment.MiddleCenter
        InfoLabel.Visible = False
        Me.Controls.Add(InfoLabel)
        ' Spans x 305 to 465, so its centre is about 385; Paint centres the title at 386 to match
        ' and draws the status text at y 190, just below the label's bottom edge at 180.
        InfoLabel.Location = New Point(305, 30)
        InfoLabel.Size = New Size(160, 150)
        InfoLabel.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' Position des Balkens
    ''' </summary>
    Public Property BGH() As Integer
        Set(ByVal value As Integer)
            ' Every assignment repaints the whole panel, so MouseMove compares against the current
            ' value first to avoid a repaint on each pixel of motion.
            _bgh = value
            Me.Refresh()
        End Set
        Get
            Return _bgh
        End Get
    End Property

    ''' <summary>
    ''' 0 stands for the section row and v greater than 0 for fci(v - 1), so v must lie between 0
    ''' and fci.Count. Setting it copies that item's name, description and checked state into Title,
    ''' Infos and IsChecked, then repaints.
    ''' </summary>
    Private Property HoverInfo() As Integer
        Get
            Return _HoverInfo
        End Get
        Set(ByVal value As Integer)
            If value = 0 Then
                'Header
                Title = MyParent.ci.Name
                Infos = MyParent.ci.Description
                IsChecked = MyParent.ci.Checked
            Else
                'Feature
                Title = MyParent.fci(value - 1).Name
                Infos = MyParent.fci(value - 1).Description
                IsChecked = MyParent.fci(value - 1).Checked
            End If
            _HoverInfo = value
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Which row's sub-rows are shown: -1 for none, 0 for the section row, i + 1 for fci(i). Only
    ''' one row can be expanded at a time, and clicking the same arrow again resets it to -1.
    ''' </summary>
    Private PfeilExpandIndex As Integer = -1
    ''' <summary>
    ''' Which arrow is under the pointer, with the same numbering as PfeilExpandIndex. Paint draws
    ''' that arrow in its hover image, and MouseMove resets it to -1 when no arrow is under the
    ''' pointer.
    ''' </summary>
    Private PfeilHoverIndex As Integer = -1

    ''' <summary>
    ''' Handles left clicks by recomputing, in the same order and with the same row heights as the
    ''' Paint handler, where each row lies, then testing the pointer against each row. Rows are 16
    ''' pixels high with strict bounds, so a click exactly on a row edge hits nothing. If a row is
    ''' added to or moved in Paint, this method and the MouseMove handler must change the same way,
    ''' or clicks will land on the wrong item.
    ''' </summary>
    Private Sub contentPanel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Only the left button toggles or expands; other buttons are ignored.
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub

        ' y is the running top of the current row, x the left margin where checkboxes sit, z the
        ' gap from a checkbox to its label. The first 16 pixels hold the caption line, which
        ' cannot be clicked.
        Dim y As Integer = 16
        Dim x As Integer = 16
        Dim z As Integer = 16
        If MyParent IsNot Nothing Then
            'Header
            If Not MyParent.ci Is Nothing Then
                If Not (MyParent.fci Is Nothing) Then
                    ' Skips the caption line, so the section row occupies y 32 to 48.
                    y += 16
                    ' True only when ci.AdInvisible is set and at least one feature is Urgent. The
                    ' loop stops at the first Urgent feature either way. In that case the urgent
                    ' features are shown as sub-rows under the section instead of in their own
                    ' group.
                    Dim HasAdInvisible As Boolean = False
                    For i = 0 To MyParent.fci.Count - 1
                        If MyParent.fci(i).Urgent Then
                            If Not MyParent.ci.AdInvisible Then
                                Exit For
                            Else
                                HasAdInvisible = True
                                Exit For
                            End If
                        End If
                    Next
                    Dim px As Integer = 0
                    ' The section row gets an expand arrow when it has sub-menus or carries the
                    ' urgent features as sub-rows.
                    If MyParent.ci.HasSubMenu Or HasAdInvisible Then
                        ' The arrow zone is x 31 to 48 inside the row band. For example, a click
                        ' at (40, 40) lies in it, because 31 < 40 < 48 and 32 < 40 < 48.
                        If e.X > x + 15 And e.X < x + 32 And e.Y > y And e.Y < y + 16 Then
                            If PfeilExpandIndex <> 0 Then
                                PfeilExpandIndex = 0
                                Me.Refresh()
                            Else
                                PfeilExpandIndex = -1
                                Me.Refresh()
                            End If
                            ' Leaving here is required because the arrow zone lies inside the row
                            ' zone checked next; without it the same click would also toggle the
                            ' section's checkbox.
                            Exit Sub
                        End If
                        ' Mirrors the label offset Paint uses; it plays no part in the hit tests.
                        px = 12
                    End If
                    ' The row zone runs from the checkbox to x 300. For example, a click at (20,
                    ' 40) toggles ci.Checked.
                    If e.X > x And e.X < 300 And e.Y > y And e.Y < y + 16 Then
                        If MyParent.ci.Checked Then MyParent.ci.Checked = False Else MyParent.ci.Checked = True
                        ' The toggled row need not be the hovered one, so IsChecked is re-read
                        ' from whichever item HoverInfo points at, keeping the status text
                        ' correct.
                        If HoverInfo = 0 Then
                            IsChecked = MyParent.ci.Checked
                        Else
                            IsChecked = MyParent.fci(HoverInfo - 1).Checked
                        End If
                        Me.Refresh()
                        ' Raised after the repaint so the main form is told of the new state;
                        ' sub-menu toggles below only repaint and do not raise it.
                        RaiseEvent CheckedChanged()
                    End If

                    y += 16

                    ' The section's sub-rows exist only while it is expanded. They start one row
                    ' below it and are indented 15 pixels, so only their 17-pixel checkbox zone is
                    ' clickable.
                    If PfeilExpandIndex = 0 Then
                        If MyParent.ci.HasSubMenu Then
                            For i = 0 To MyParent.ci.SubMenus.Count - 1
                                If e.X > x + 15 And e.X < x + 32 And e.Y > y And e.Y < y + 16 Then
                                    If MyParent.ci.SubMenus(i).Checked Then MyParent.ci.SubMenus(i).Checked = False Else MyParent.ci.SubMenus(i).Checked = True
                                    Me.Refresh()
                                End If
                                y += 16
                            Next
                        End If
                        ' Hidden urgent features follow the section's own sub-menus. y advances
                        ' only for Urgent items, matching the rows Paint draws.
                        If HasAdInvisible Then
                            For i = 0 To MyParent.fci.Count - 1
                                If MyParent.fci(i).Urgent Then
                                    If e.X > x + 15 And e.X < x + 32 And e.Y > y And e.Y < y + 16 Then
                                        If MyParent.fci(i).Checked Then MyParent.fci(i).Checked = False Else MyParent.fci(i).Checked = True
                                        If HoverInfo = 0 Then
                                            IsChecked = MyParent.ci.Checked
                                        Else
                                            IsChecked = MyParent.fci(HoverInfo - 1).Checked
                                        End If
                                        Me.Refresh()
                                        RaiseEvent CheckedChanged()
                                    End If
                                    y += 16
                                End If
                            Next
                        End If
                    End If

                    'Features
                    y += 16
                    ' The blank line after the section block has already been skipped. These flags
                    ' decide which group header lines follow and must match Paint's, or every row
                    ' below shifts by 16 or 28 pixels.
                    Dim cAdinvisible As Boolean = False
                    Dim cInvisible As Boolean = False
                    ' cAdinvisible ends true only when some feature is Urgent and those features
                    ' are not already listed under the section; cInvisible is true when any
                    ' feature is not Urgent.
                    For i = 0 To MyParent.fci.Count - 1
                        If MyParent.fci(i).Urgent Then
                            cAdinvisible = True
                            If HasAdInvisible Then
                                cAdinvisible = False
                            End If
                        Else
                            cInvisible = True
                        End If
                    Next

                    ' Skips the header line of the urgent group, which is drawn only when that
                    ' group has rows of its own.
                    If cAdinvisible Then
                        y += 16
                    End If

                    ' Urgent features get their own rows only when they are not shown under the
                    ' section; fci index i maps to expand and hover index i + 1.
                    For i = 0 To MyParent.fci.Count - 1
                        If MyParent.fci(i).Urgent And Not HasAdInvisible Then
                            ' px is reset per row because only rows with sub-menus carry an arrow.
                            px = 0
                            If MyParent.fci(i).HasSubMenu Then
                                If e.X > x + 15 And e.X < x + 32 And e.Y > y And e.Y < y + 16 Then
                                    If PfeilExpandIndex <> i + 1 Then
                                        PfeilExpandIndex = i + 1
                                        Me.Refresh()
                                    Else
                                        PfeilExpandIndex = -1
                                        Me.Refresh()
                                    End If
                                    ' As for the section row, stopping here keeps an arrow click
                                    ' from also toggling the feature's checkbox.
                                    Exit Sub
                                End If
                                px = 12
                            End If
                            If e.X > x And e.X < 300 And e.Y > y And e.Y < y + 16 Then
                                If MyParent.fci(i).Checked Then MyParent.fci(i).Checked = False Else MyParent.fci(i).Checked = True
                                If HoverInfo = 0 Then
                                    IsChecked = MyParent.ci.Checked
                                Else
                                    IsChecked = MyParent.fci(HoverInfo - 1).Checked
                                End If
                                Me.Refresh()
                                RaiseEvent CheckedChanged()
                            End If
                            ' Moves past the feature row before any of its sub-rows, which exist
                            ' only while PfeilExpandIndex is i + 1.
                            y += 16
                            If PfeilExpandIndex = i + 1 Then
                                If MyParent.fci(i).HasSubMenu Then
                                    For c = 0 To MyParent.fci(i).SubMenus.Count - 1
                                        If e.X > x + 15 And e.X < x + 32 And e.Y > y And e.Y < y + 16 Then
                                            ' Flips the sub-menu's Checked value and repaints;
                                            ' unlike a feature toggle, nothing is raised.
                                            If MyParent.fci(i).SubMenus(c).Checked Then MyParent.fci(i).SubMenus(c).Checked = False Else MyParent.fci(i).SubMenus(c).Checked = True
                                            Me.Refresh()
                                        End If
                                        y += 16
                                    Next
                                End If
                            End If
                        End If
                    Next
                    ' Blank gap between the urgent group and the rest, present even when the
                    ' urgent group is empty.
                    y += 16

                    ' The second group has two header lines, 12 and 16 pixels apart, before its
                    ' first row.
                    If cInvisible Then
                        y += 12
                        y += 16
                    End If

                    ' Same per-row logic as the urgent loop, applied to features that are not
                    ' Urgent. Indices still refer to positions in fci, so expand and hover numbers
                    ' stay unique across both groups.
                    For i = 0 To MyParent.fci.Count - 1
                        If Not MyParent.fci(i).Urgent Then
                            px = 0
                            If MyParent.fci(i).HasSubMenu Then
                                If e.X > x + 15 And e.X < x + 32 And e.Y > y And e.Y < y + 16 Then
                                    If PfeilExpandIndex <> i + 1 Then
                                        PfeilExpandIndex = i + 1
                                        Me.Refresh()
                                    Else
                                        PfeilExpandIndex = -1
                                        Me.Refresh()
                                    End If
                                    Exit Sub
                                End If
                                px = 12
                            End If
                            If e.X > x And e.X < 300 And e.Y > y And e.Y < y + 16 Then
                                If MyParent.fci(i).Checked Then MyParent.fci(i).Checked = False Else MyParent.fci(i).Checked = True
                                If HoverInfo = 0 Then
                                    IsChecked = MyParent.ci.Checked
                                Else
                                    IsChecked = MyParent.fci(HoverInfo - 1).Checked
                                End If
                                Me.Refresh()
                                RaiseEvent CheckedChanged()
                            End If

                            ' Moves past the feature row before its sub-rows, as in the urgent
                            ' group.
                            y += 16
                            If PfeilExpandIndex = i + 1 Then
                                If MyParent.fci(i).HasSubMenu Then
                                    For c = 0 To MyParent.fci(i).SubMenus.Count - 1
                                        If e.X > x + 15 And e.X < x + 32 And e.Y > y And e.Y < y + 16 Then
                                            ' Flips the sub-menu's Checked value and repaints;
                                            ' nothing is raised.
                                            If MyParent.fci(i).SubMenus(c).Checked Then MyParent.fci(i).SubMenus(c).Checked = False Else MyParent.fci(i).SubMenus(c).Checked = True
                                            Me.Refresh()
                                        End If
                                        y += 16
                                    Next
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Tracks the pointer over the same layout as Paint and MouseDown. It moves the highlight bar
    ''' and loads the info column through HoverInfo when the pointer enters a new row, and it
    ''' records which arrow, if any, is under the pointer. Every change is guarded by a comparison,
    ''' so moving within one row causes no repaint.
    ''' </summary>
    Private Sub contentPanel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Dim y As Integer = 16
        Dim x As Integer = 16
        Dim z As Integer = 16
        If MyParent IsNot Nothing Then
            'Header
            If Not MyParent.ci Is Nothing Then
                If Not (MyParent.fci Is Nothing) Then
                    y += 16
                    ' Same test as HasAdInvisible in the other handlers: true when ci.AdInvisible
                    ' is set and some feature is Urgent.
                    Dim hInvis As Boolean = False
                    For i = 0 To MyParent.fci.Count - 1
                        If MyParent.fci(i).Urgent Then
                            If Not MyParent.ci.AdInvisible Then
                                Exit For
                            Else
                                hInvis = True
                                Exit For
                            End If
                        End If
                    Next
                    Dim HasPfeil As Boolean = False
                    If MyParent.ci.HasSubMenu Or hInvis Then
                        ' Records that the pointer is on an arrow this move, so the reset at the
                        ' end is skipped; it repaints only when a different arrow becomes hovered.
                        If e.X > x + 15 And e.X < x + 32 And e.Y > y And e.Y < y + 16 Then
                            HasPfeil = True
                            If PfeilHoverIndex <> 0 Then
                                PfeilHoverIndex = 0
                                Me.Refresh()
                            End If
                        End If
                    End If
                    ' A hover on the section row puts the bar at 29 (32 - 3) and shows the
                    ' section's info; the caption line above has no hover.
                    If e.X > x And e.X < 300 And e.Y > y And e.Y < y + 16 Then
                        If Not BGH = y - 3 Then
                            Me.BGH = y - 3
                            Me.HoverInfo = 0
                        End If
                    End If
                    y += 16

                    ' The section's own sub-menu rows are only skipped here and show no info;
                    ' hidden urgent feature rows below them are hoverable and show that feature.
                    If PfeilExpandIndex = 0 Then
                        If MyParent.ci.HasSubMenu Then
                            For i = 0 To MyParent.ci.SubMenus.Count - 1
                                y += 16
                            Next
                        End If
                        If hInvis Then
                            For i = 0 To MyParent.fci.Count - 1
                                If MyParent.fci(i).Urgent Then
                                    If e.X > x And e.X < 300 And e.Y > y And e.Y < y + 16 Then
                                        If Not BGH = y - 3 Then
                                            Me.BGH = y - 3
                                            Me.HoverInfo = i + 1
                                        End If
                                    End If
                                    y += 16
                                End If
                            Next
                        End If
                    End If

                    'Features
                    y += 16
                    Dim cAdinvisible As Boolean = False
                    Dim cInvisible As Boolean = False
                    For i = 0 To MyParent.fci.Count - 1
                        If MyParent.fci(i).Urgent Then
                            cAdinvisible = True
                            If hInvis Then
                                cAdinvisible = False
                            End If
                        Else
                            cInvisible = True
                        End If
                    Next

                    If cAdinvisible Then
                        y += 16
                    End If

                    For i = 0 To MyParent.fci.Count - 1
                        ' Same condition as in MouseDown and Paint, so urgent features are
                        ' hoverable here only when they have their own group.
                        If MyParent.fci(i).Urgent And Not hInvis Then
                            If MyParent.fci(i).HasSubMenu Then
                                If e.X > x + 15 And e.X < x + 32 And e.Y > y And e.Y < y + 16 Then
                                    HasPfeil = True
                                    If PfeilHoverIndex <> i + 1 Then
                                        PfeilHoverIndex = i + 1
                                        Me.Refresh()
                                    End If
                                End If
                            End If
                            ' The bar sits 3 pixels above the row's top, at y - 3, and the
                            ' feature's data is loaded with index i + 1.
                            If e.X > x And e.X < 300 And e.Y > y And e.Y < y + 16 Then
                                If Not BGH = y - 3 Then
                                    Me.BGH = y - 3
                                    Me.HoverInfo = i + 1
                                End If
                            End If
                            y += 16
                            ' Sub-rows of an expanded feature are skipped without hover, so the
                            ' next feature row lines up with Paint.
                            If PfeilExpandIndex = i + 1 Then
                                If MyParent.fci(i).HasSubMenu Then
                                    For c = 0 To MyParent.fci(i).SubMenus.Count - 1
                                        y += 16
                                    Next
                                End If
                                If hInvis Then
                                    For j = 0 To MyParent.fci.Count - 1
                                        If MyParent.fci(j).Urgent Then y += 16
                                    Next
                                End If
                            End If
                        End If
                    Next
                    ' Gap and optional two-line header, mirroring Paint and MouseDown.
                    y += 16

                    If cInvisible Then
                        y += 12
                        y += 16
                    End If

                    For i = 0 To MyParent.fci.Count - 1
                        If Not MyParent.fci(i).Urgent Then
                            If MyParent.fci(i).HasSubMenu Then
                                If e.X > x + 15 And e.X < x + 32 And e.Y > y And e.Y < y + 16 Then
                                    HasPfeil = True
                                    If PfeilHoverIndex <> i + 1 Then
                                        PfeilHoverIndex = i + 1
                                        Me.Refresh()
                                    End If
                                End If
                            End If
                            ' Same row hover as for urgent features; sub-rows below are skipped.
                            If e.X > x And e.X < 300 And e.Y > y And e.Y < y + 16 Then
                                If Not BGH = y - 3 Then
                                    Me.BGH = y - 3
                                    Me.HoverInfo = i + 1
                                End If
                            End If

                            y += 16
                            If PfeilExpandIndex = i + 1 Then
                                If MyParent.fci(i).HasSubMenu Then
                                    For c = 0 To MyParent.fci(i).SubMenus.Count - 1
                                        y += 16
                                    Next
                                End If
                            End If
                        End If
                    Next
                    ' Clears the arrow highlight once the pointer is over no arrow, repainting
                    ' only if one was highlighted.
                    If HasPfeil = False And PfeilHoverIndex <> -1 Then
                        PfeilHoverIndex = -1
                        Me.Refresh()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws the whole panel from the parent's data: the info column on the right, then the caption
    ''' line, the section row with its optional sub-rows, the urgent group and the remaining
    ''' features. Each row is 16 pixels high and starts at the running y value. MouseDown and
    ''' MouseMove repeat these same y steps to find rows, so spacing changes here must be copied
    ''' there.
    ''' </summary>
    Private Sub contentPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim y As Integer = 16
        Dim x As Integer = 16
        Dim z As Integer = 16
        Dim f12b As Font = New Font(FontName, 12, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim f14r As Font = New Font(FontName, 14, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim f12bb As Font = New Font(FontName, 12, FontStyle.Bold, GraphicsUnit.Pixel) 'status
        If MyParent IsNot Nothing Then
            'Header
            If Not MyParent.ci Is Nothing Then
                If Not (MyParent.fci Is Nothing) Then
                    ' A non-zero bar position means something has been hovered; the highlight
                    ' image is drawn behind that row and the title and status are shown.
                    If BGH <> 0 Then
                        'unterer Header
                        If Not InfoLabel.Visible Then
                            InfoLabel.Visible = True
                        End If
                        e.Graphics.DrawImage(My.Resources.setupbgakt, 6, BGH, My.Resources.setupbgakt.Width, My.Resources.setupbgakt.Height)

                        ' Starts the title at 12 pixels and shrinks it one pixel at a time until
                        ' it is narrower than 170. For example, if it is 180 wide at 12 and 165 at
                        ' 11, it is drawn at 11. If the size reaches 0, the Font constructor
                        ' throws, the Catch ends the attempt, and no title is drawn.
                        Try
                            Dim fs As Integer = 12
                            Dim mhfont As Font
                            Dim mhs As SizeF
                            Do
                                mhfont = New Font(FontName, fs, FontStyle.Underline, GraphicsUnit.Pixel)
                                mhs = e.Graphics.MeasureString(Title, mhfont)
                                fs -= 1
                            Loop While mhs.Width >= 170
                            ' Centres the title horizontally on x 386. With a width of 165, the
                            ' integer half is 82, so it starts at 304.
                            e.Graphics.DrawString(Title, mhfont, Brushes.Black, 386 - (mhs.Width \ 2), 10)
                        Catch ex As Exception

                        End Try
                        ' The status wording comes from the parent's text table: green when the
                        ' hovered item is on, red when it is off.
                        If IsChecked Then
                            e.Graphics.DrawString(MyParent.GetText(32), f12bb, Brushes.Green, 345, 190)
                        Else
                            e.Graphics.DrawString(MyParent.GetText(33), f12bb, Brushes.Red, 330, 190)
                        End If
                    Else
                        ' Before the first hover, the info label is filled with a default text
                        ' from the parent and made visible once; later paints leave it untouched.
                        If Not InfoLabel.Visible Then
                            InfoLabel.Text = MyParent.GetText(12)
                            InfoLabel.TextAlign = ContentAlignment.MiddleCenter
                            InfoLabel.Visible = True
                        End If
                    End If
                    ' Caption line at y 16; the section row follows at 32.
                    e.Graphics.DrawString(MyParent.GetText(8), f12b, Brushes.Black, x - 2, y) 'header

                    y += 16

                    Dim HasAdInvisible As Boolean = False
                    For i = 0 To MyParent.fci.Count - 1
                        If MyParent.fci(i).Urgent Then
                            If Not MyParent.ci.AdInvisible Then
                                Exit For
                            Else
                                HasAdInvisible = True
                                Exit For
                            End If
                        End If
                    Next

                    Dim px As Integer = 0
                    If MyParent.ci.HasSubMenu Or HasAdInvisible Then
                        ' When the section is expanded, the expand image is shown whatever the
                        ' hover state; otherwise the arrow shows as hovered or normal. The arrow
                        ' sits at x 34, inside the 31–48 click zone.
                        If Not PfeilExpandIndex = 0 Then
                            If PfeilHoverIndex = 0 Then
                                e.Graphics.DrawImage(My.Resources.pfeil_hover, x + 18, y + 1, My.Resources.pfeil_hover.Width, My.Resources.pfeil_hover.Height)
                            Else
                                e.Graphics.DrawImage(My.Resources.pfeil_normal2, x + 18, y + 1, My.Resources.pfeil_normal2.Width, My.Resources.pfeil_normal2.Height)
                            End If
                        Else
                            e.Graphics.DrawImage(My.Resources.pfeil_expand, x + 18, y + 1, My.Resources.pfeil_expand.Width, My.Resources.pfeil_expand.Height)
                        End If
                        ' Shifts the label 12 pixels right to make room for the arrow, so the
                        ' label starts at 44 instead of 32.
                        px = 12
                    End If
                    If MyParent.ci.Checked Then
                        e.Graphics.DrawImage(My.Resources.cbc, x, y, My.Resources.cbc.Width, My.Resources.cbc.Height) 'checked
                    Else
                        e.Graphics.DrawImage(My.Resources.cbu, x, y, My.Resources.cbu.Width, My.Resources.cbu.Height) 'unchecked
                    End If
                    ' Drawn 2 pixels above the row top so the 14-pixel text lines up with the
                    ' checkbox image.
                    e.Graphics.DrawString(MyParent.ci.Name, f14r, Brushes.Black, x + z + px, y - 2) 'header

                    y += 16
                    ' Sub-rows are indented to x 31 with a 10-pixel label at x 48: first the
                    ' section's sub-menus, then the hidden urgent features, each prefixed with a
                    ' text from the parent.
                    If PfeilExpandIndex = 0 Then
                        If MyParent.ci.HasSubMenu Then
                            For i = 0 To MyParent.ci.SubMenus.Count - 1
                                If MyParent.ci.SubMenus(i).Checked Then
                                    e.Graphics.DrawImage(My.Resources.cbc, x + 15, y, My.Resources.cbc.Width, My.Resources.cbc.Height) 'checked
                                Else
                                    e.Graphics.DrawImage(My.Resources.cbu, x + 15, y, My.Resources.cbu.Width, My.Resources.cbu.Height) 'unchecked
                                End If
                                Dim f10 As Font = New Font(FontName, 10, FontStyle.Regular, GraphicsUnit.Pixel)
                                e.Graphics.DrawString(MyParent.ci.SubMenus(i).Text, f10, Brushes.Black, x + z + 16, y) 'checkbox label
                                y += 16
                            Next
                        End If
                        If HasAdInvisible Then
                            For i = 0 To MyParent.fci.Count - 1
                                If MyParent.fci(i).Urgent Then
                                    If MyParent.fci(i).Checked Then
                                        e.Graphics.DrawImage(My.Resources.cbc, x + 15, y, My.Resources.cbc.Width, My.Resources.cbc.Height) 'checked
                                    Else
                                        e.Graphics.DrawImage(My.Resources.cbu, x + 15, y, My.Resources.cbu.Width, My.Resources.cbu.Height) 'unchecked
                                    End If
                                    Dim f10 As Font = New Font(FontName, 10, FontStyle.Regular, GraphicsUnit.Pixel)
                                    e.Graphics.DrawString(MyParent.GetText(41) & ": " & MyParent.fci(i).Name, f10, Brushes.Black, x + z + 16, y) 'checkbox label
                                    y += 16
                                End If
                            Next
                        End If
                    End If

                    'Features
                    y += 16
                    ' Recomputes the two group flags exactly as the input handlers do. The urgent
                    ' group header is drawn only when urgent features are not listed under the
                    ' section.
                    Dim cAdinvisible As Boolean = False
                    Dim cInvisible As Boolean = False
                    For i = 0 To MyParent.fci.Count - 1
                        If MyParent.fci(i).Urgent Then
                            cAdinvisible = True
                            If HasAdInvisible Then
                                cAdinvisible = False
                            End If
                        Else
                            cInvisible = True
                        End If
                    Next

                    If cAdinvisible Then
                        e.Graphics.DrawString(MyParent.GetText(9), f12b, Brushes.Black, x - 2, y) 'Header(AdInvisible)
                        y += 16
                    End If

                    ' Urgent features shown in their own group. Their arrows have no expanded
                    ' image, only hover and normal.
                    For i = 0 To MyParent.fci.Count - 1
                        If MyParent.fci(i).Urgent And Not HasAdInvisible Then
                            px = 0
                            If MyParent.fci(i).HasSubMenu Then
                                If PfeilHoverIndex = i + 1 Then
                                    e.Graphics.DrawImage(My.Resources.pfeil_hover, x + 18, y + 1, My.Resources.pfeil_hover.Width, My.Resources.pfeil_hover.Height)
                                Else
                                    e.Graphics.DrawImage(My.Resources.pfeil_normal2, x + 18, y + 1, My.Resources.pfeil_normal2.Width, My.Resources.pfeil_normal2.Height)
                                End If
                                px = 12
                            End If
                            If MyParent.fci(i).Checked Then
                                e.Graphics.DrawImage(My.Resources.cbc, x, y, My.Resources.cbc.Width, My.Resources.cbc.Height) 'checked
                            Else
                                e.Graphics.DrawImage(My.Resources.cbu, x, y, My.Resources.cbu.Width, My.Resources.cbu.Height) 'unchecked
                            End If
                            e.Graphics.DrawString(MyParent.fci(i).Name, f14r, Brushes.Black, x + z + px, y - 2) 'feature
                            ' Sub-rows follow the feature row only while this feature is the
                            ' expanded one.
                            y += 16
                            If PfeilExpandIndex = i + 1 Then
                                If MyParent.fci(i).HasSubMenu Then
                                    For c = 0 To MyParent.fci(i).SubMenus.Count - 1
                                        If MyParent.fci(i).SubMenus(c).Checked Then
                                            e.Graphics.DrawImage(My.Resources.cbc, x + 15, y, My.Resources.cbc.Width, My.Resources.cbc.Height) 'checked
                                        Else
                                            e.Graphics.DrawImage(My.Resources.cbu, x + 15, y, My.Resources.cbu.Width, My.Resources.cbu.Height) 'unchecked
                                        End If
                                        Dim f10 As Font = New Font(FontName, 10, FontStyle.Regular, GraphicsUnit.Pixel)
                                        e.Graphics.DrawString(MyParent.fci(i).SubMenus(c).Text, f10, Brushes.Black, x + z + 16, y) 'checkbox label
                                        y += 16
                                    Next
                                End If
                            End If
                        End If
                    Next
                    ' Gap after the urgent group, present even when that group is empty.
                    y += 16

                    ' The header of the remaining features is two lines, 12 pixels apart, followed
                    ' by the first row 16 pixels lower.
                    If cInvisible Then
                        e.Graphics.DrawString(MyParent.GetText(10), f12b, Brushes.Black, x - 2, y) 'Header(invisible)
                        y += 12
                        e.Graphics.DrawString(MyParent.GetText(11), f12b, Brushes.Black, x - 2, y) 'Header(invisible)
                        y += 16
                    End If

                    ' Features that are not Urgent, drawn like the urgent group; their sub-rows
                    ' appear only while PfeilExpandIndex is i + 1.
                    For i = 0 To MyParent.fci.Count - 1
                        If Not MyParent.fci(i).Urgent Then
                            px = 0
                            If MyParent.fci(i).HasSubMenu Then
                                If PfeilHoverIndex = i + 1 Then
                                    e.Graphics.DrawImage(My.Resources.pfeil_hover, x + 18, y + 1, My.Resources.pfeil_hover.Width, My.Resources.pfeil_hover.Height)
                                Else
                                    e.Graphics.DrawImage(My.Resources.pfeil_normal2, x + 18, y + 1, My.Resources.pfeil_normal2.Width, My.Resources.pfeil_normal2.Height)
                                End If
                                px = 12
                            End If
                            If MyParent.fci(i).Checked Then
                                e.Graphics.DrawImage(My.Resources.cbc, x, y, My.Resources.cbc.Width, My.Resources.cbc.Height) 'checked
                            Else
                                e.Graphics.DrawImage(My.Resources.cbu, x, y, My.Resources.cbu.Width, My.Resources.cbu.Height) 'unchecked
                            End If
                            e.Graphics.DrawString(MyParent.fci(i).Name, f14r, Brushes.Black, x + z + px, y - 2) 'feature
                            y += 16
                            If PfeilExpandIndex = i + 1 Then
                                If MyParent.fci(i).HasSubMenu Then
                                    For c = 0 To MyParent.fci(i).SubMenus.Count - 1
                                        If MyParent.fci(i).SubMenus(c).Checked Then
                                            e.Graphics.DrawImage(My.Resources.cbc, x + 15, y, My.Resources.cbc.Width, My.Resources.cbc.Height) 'checked
                                        Else
                                            e.Graphics.DrawImage(My.Resources.cbu, x + 15, y, My.Resources.cbu.Width, My.Resources.cbu.Height) 'unchecked
                                        End If
                                        Dim f10 As Font = New Font(FontName, 10, FontStyle.Regular, GraphicsUnit.Pixel)
                                        e.Graphics.DrawString(MyParent.fci(i).SubMenus(c).Text, f10, Brushes.Black, x + z + 16, y) 'checkbox label
                                        y += 16
                                    Next
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        End If
    End Sub

End Class
