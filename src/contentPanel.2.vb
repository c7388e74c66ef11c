''' <summary>
''' Custom-drawn list of the main package (ci), then urgent and normal updates (fci). MouseDown,
''' MouseMove and Paint each walk the same layout with their own y counter. Any change to row
''' heights, headers or gaps must be made in all three, or clicks and hover land on the wrong row.
''' </summary>
Public Class contentPanel
    Inherits Panel
    ''' <summary>
    ''' Raised when the main package or an update is toggled. Sub-option toggles do not raise it.
    ''' </summary>
    Public Event CheckedChanged()
    ''' <summary>
    ''' Top of the highlight image, set to the hovered row's y - 3. Rows start at y 32, so real
    ''' positions are positive and 0 means nothing has been hovered yet. Paint uses that to choose
    ''' between the highlight and the default text.
    ''' </summary>
    Public Property BGH As Integer
        Get
            Return _bgh
        End Get
        Set(ByVal Value As Integer)
            _bgh = Value
            Refresh()
        End Set
    End Property

    Private MyParent As Form1
    Private _bgh As Integer
    Public Title As String = ""
    Public IsChecked As Boolean = False
    Private InfoLabel As Label
    Public Property Infos As String
        Get
            Return InfoLabel.Text
        End Get
        Set(ByVal Value As String)
            ' Refresh repaints the label at once, so the text follows the pointer while it moves.
            InfoLabel.Text = Value
            InfoLabel.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' The parent form supplies ci, fci and GetText. All three handlers draw or react to nothing
    ''' until ci and fci are set.
    ''' </summary>
    Sub New(ByVal ThisForm As Form1)
        MyParent = ThisForm
        ' User painting with double buffering keeps the frequent Refresh calls from flickering.
        ' ResizeRedraw repaints the whole panel on resize.
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.UpdateStyles()

        InfoLabel = New Label
        InfoLabel.TextAlign = ContentAlignment.MiddleCenter
        InfoLabel.Visible = False
        Me.Controls.Add(InfoLabel)
        ' The label sits right of the list, whose hit areas end at x 300.
        InfoLabel.Location = New Point(305, 30)
        InfoLabel.Size = New Size(160, 150)
        ' Transparent so the painted highlight image shows behind the description.
        InfoLabel.BackColor = Color.Transparent

    End Sub

    Dim _HoverInfo As Integer
    ''' <summary>
    ''' Entry shown in the info area. 0 reads ci and any other value reads fci(Value - 1), so Value
    ''' must stay between 0 and fci.Count. Setting it copies the title, description and checked
    ''' state, then repaints.
    ''' </summary>
    Private Property HoverInfo() As Integer
        Get
            Return _HoverInfo
        End Get
        Set(ByVal Value As Integer)
            If Value = 0 Then
                Title = MyParent.ci.Name
                Infos = MyParent.ci.Description
                IsChecked = MyParent.ci.Checked
            Else
                Title = MyParent.fci(Value - 1).Name
                Infos = MyParent.fci(Value - 1).Description
                IsChecked = MyParent.fci(Value - 1).Checked
            End If
            _HoverInfo = Value
            Refresh()
        End Set
    End Property


    Private FontName As String = "Arial"
    ''' <summary>
    ''' Which entry is expanded: -1 for none, 0 for the main package, i + 1 for update fci(i). Only
    ''' one entry can be open at a time.
    ''' </summary>
    Private PfeilExpandIndex As Integer = -1
    ''' <summary>
    ''' Which entry's arrow is under the pointer, using the same encoding as PfeilExpandIndex.
    ''' </summary>
    Private PfeilHoverIndex As Integer = -1

    Private Sub contentPanel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim x As Integer = 16
            Dim y As Integer = 16
            Dim i As Integer = 16
            Dim ft_h As New Font(FontName, 16, FontStyle.Underline, GraphicsUnit.Pixel)
            Dim ft_c As New Font(FontName, 12, FontStyle.Bold, GraphicsUnit.Pixel)
            Dim ft_w As New Font(FontName, 14, FontStyle.Regular, GraphicsUnit.Pixel)
            If Not MyParent Is Nothing Then
                If Not MyParent.ci Is Nothing Then
                    If Not MyParent.fci Is Nothing Then
                        y += 16
                        Dim Urgent, NormalAktual As Boolean
                        Dim P_Add As Integer = 0
                        If MyParent.ci.HasSubMenu Then
                            ' The arrow spans x 31 to 48, which lies inside the row's click span
                            ' of 16 to 300. It is tested first, and Exit Sub keeps the same click
                            ' from also toggling the checkbox.
                            If e.X > x + 15 And e.X < x + 32 And e.Y > y And e.Y < y + 16 Then
                                ' Clicking the open arrow closes it. Clicking another arrow opens
                                ' that entry and closes the previous one.
                                If PfeilExpandIndex <> 0 Then
                                    PfeilExpandIndex = 0
                                    Refresh()
                                Else
                                    PfeilExpandIndex = -1
                                    Refresh()
                                End If
                                Exit Sub
                            Else
                                P_Add = 12
                            End If
                        End If
                        ' Row hit area covers the checkbox and name from x 16 to 300. Bounds are
                        ' exclusive, so the pixel row where two entries meet hits neither.
                        If e.X > x And e.X < 300 And e.Y > y And e.Y < y + 16 Then
                            If MyParent.ci.Checked = True Then MyParent.ci.Checked = False Else MyParent.ci.Checked = True
                            ' The toggled entry may not be the one in the info area, so IsChecked
                            ' is re-read from the hovered entry to keep the status text correct.
                            If HoverInfo = 0 Then
                                IsChecked = MyParent.ci.Checked
                            Else
                                IsChecked = MyParent.fci(HoverInfo - 1).Checked
                            End If
                            Refresh()
                            RaiseEvent CheckedChanged()
                        End If
                        y += 16
                        If PfeilExpandIndex = 0 Then
                            If MyParent.ci.HasSubMenu Then
                                ' Sub-option rows exist only while this entry is expanded.
                                ' Toggling one repaints but does not raise CheckedChanged.
                                For i = 0 To MyParent.ci.SubMenus.Count - 1
                                    If e.X > x + 15 And e.X < x + 32 And e.Y > y And e.Y < y + 16 Then
                                        If MyParent.ci.SubMenus(i).Checked = True Then MyParent.ci.SubMenus(i).Checked = False Else MyParent.ci.SubMenus(i).Checked = True
                                        Refresh()
                                    End If
                                    y += 16
                                Next
                            End If
                        End If
                        ' Blank gap after the main section, matching the y += 16 in Paint after
                        ' the main entry and its sub-options.
                        y += 16
                        NormalAktual = False
                        Urgent = False
                        ' Urgent and normal updates are listed in two separate passes over fci.
                        ' These flags decide whether each section's header takes up space.
                        For i = 0 To MyParent.fci.Count - 1
                            If MyParent.fci(i).Urgent = True Then
                                Urgent = True
                            Else
                                NormalAktual = True
                            End If
                        Next
                        ' Urgent header row, which Paint draws only when at least one urgent
                        ' update exists.
                        If Urgent Then y += 16
                        For i = 0 To MyParent.fci.Count - 1
                            If MyParent.fci(i).Urgent = True Then
                                ' p_add is reset for each entry because only entries with
                                ' sub-options get the 12-pixel arrow offset.
                                P_Add = 0
                                If MyParent.fci(i).HasSubMenu Then '//PfeilCheck
                                    If e.X > x + 15 And e.X < x + 32 And e.Y > y And e.Y < y + 16 Then
                                        If PfeilExpandIndex <> i + 1 Then
                                            PfeilExpandIndex = i + 1
                                            Refresh()
                                        Else
                                            PfeilExpandIndex = -1
                                            Refresh()
                                        End If
                                        Exit Sub
                                    Else
                                        P_Add = 12
                                    End If
                                End If
                                If e.X > x And e.X < 300 And e.Y > y And e.Y < y + 16 Then
                                    If MyParent.fci(i).Checked = True Then MyParent.fci(i).Checked = False Else MyParent.fci(i).Checked = True
                                    If HoverInfo = 0 Then
                                        IsChecked = MyParent.ci.Checked
                                    Else
                                        IsChecked = MyParent.fci(HoverInfo - 1).Checked
                                    End If
                                    Refresh()
                                    RaiseEvent CheckedChanged()
                                End If
                                y += 16
                                ' Sub-option rows of the expanded update follow it directly and
                                ' push every later row down by 16 each.
                                If PfeilExpandIndex = i + 1 Then
                                    If MyParent.fci(i).HasSubMenu Then
                                        For j As Integer = 0 To MyParent.fci(i).SubMenus.Count - 1
                                            If e.X > x + 15 And e.X < x + 32 And e.Y > y And e.Y < y + 16 Then
                                                If MyParent.fci(i).SubMenus(j).Checked Then MyParent.fci(i).SubMenus(j).Checked = False Else MyParent.fci(i).SubMenus(j).Checked = True
                                                Refresh()
                                            End If
                                            y += 16
                                        Next
                                    End If
                                End If
                            End If
                        Next
                        y += 16
                        If NormalAktual Then y += 12 : y += 16
                        For i = 0 To MyParent.fci.Count - 1
                            If MyParent.fci(i).Urgent = False Then
                                P_Add = 0
                                If MyParent.fci(i).HasSubMenu Then '//PfeilCheck
                                    If e.X > x + 15 And e.X < x + 32 And e.Y > y And e.Y < y + 16 Then
                                        If PfeilExpandIndex <> i + 1 Then
                                            PfeilExpandIndex = i + 1
                                            Refresh()
                                        Else
                                            PfeilExpandIndex = -1
                                            Refresh()
                                        End If
                                        Exit Sub
                                    Else
                                        P_Add = 12
                                    End If
                                End If
                                If e.X > x And e.X < 300 And e.Y > y And e.Y < y + 16 Then
                                    If MyParent.fci(i).Checked = True Then MyParent.fci(i).Checked = False Else MyParent.fci(i).Checked = True
                                    If HoverInfo = 0 Then
                                        IsChecked = MyParent.ci.Checked
                                    Else
                                        IsChecked = MyParent.fci(HoverInfo - 1).Checked
                                    End If
                                    Refresh()
                                    RaiseEvent CheckedChanged()
                                End If
                                y += 16
                                If PfeilExpandIndex = i + 1 Then
                                    If MyParent.fci(i).HasSubMenu Then
                                        For j As Integer = 0 To MyParent.fci(i).SubMenus.Count - 1
                                            If e.X > x + 15 And e.X < x + 32 And e.Y > y And e.Y < y + 16 Then
                                                If MyParent.fci(i).SubMenus(j).Checked Then MyParent.fci(i).SubMenus(j).Checked = False Else MyParent.fci(i).SubMenus(j).Checked = True
                                                Refresh()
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
        End If
    End Sub

    Private Sub contentPanel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Same walk as MouseDown, but it only tracks which arrow and which row the pointer is
        ' over.
        Dim x, y, i As Integer
        y = 16
        x = 16
        i = 16
        Dim ft_h As New Font(FontName, 16, FontStyle.Underline, GraphicsUnit.Pixel)
        Dim ft_c As New Font(FontName, 12, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim ft_w As New Font(FontName, 14, FontStyle.Regular, GraphicsUnit.Pixel)
        If Not MyParent Is Nothing Then
            If Not MyParent.ci Is Nothing Then
                If Not MyParent.fci Is Nothing Then
                    y += 16
                    Dim Urgent, NormalAktual, ov As Boolean
                    Dim P_Add As Integer = 0
                    ov = False
                    If MyParent.ci.HasSubMenu Then
                        ' ov records that the pointer is over some arrow. If none is found by the
                        ' end of the walk, the arrow hover is cleared.
                        If e.X > x + 15 And e.X < x + 32 And e.Y > y And e.Y < y + 16 Then
                            ov = True
                            ' Repaint only when the hovered arrow changes, not on every mouse
                            ' move.
                            If PfeilHoverIndex <> 0 Then
                                PfeilHoverIndex = 0
                                Me.Refresh()
                            End If
                        End If
                        P_Add = 12
                    End If
                    If e.X > x And e.X < 300 And e.Y > y And e.Y < y + 16 Then
                        ' Comparing BGH first means the highlight and info area update once when
                        ' the pointer enters a row, not on every move.
                        If BGH <> y - 3 Then
                            BGH = y - 3
                            HoverInfo = 0
                        End If
                    End If
                    y += 16
                    ' Expanded sub-option rows only advance y here; hovering them changes neither
                    ' highlight nor info area.
                    If PfeilExpandIndex = 0 Then
                        If MyParent.ci.HasSubMenu Then
                            For i = 0 To MyParent.ci.SubMenus.Count - 1
                                y += 16
                            Next
                        End If
                    End If
                    y += 16
                    NormalAktual = False
                    Urgent = False
                    For i = 0 To MyParent.fci.Count - 1
                        If MyParent.fci(i).Urgent = True Then
                            Urgent = True
                        Else
                            NormalAktual = True
                        End If
                    Next
                    If Urgent Then y += 16
                    For i = 0 To MyParent.fci.Count - 1
                        If MyParent.fci(i).Urgent = True Then
                            If MyParent.fci(i).HasSubMenu Then '//PfeilCheck
                                If e.X > x + 15 And e.X < x + 32 And e.Y > y And e.Y < y + 16 Then
                                    ov = True
                                    If PfeilHoverIndex <> i + 1 Then
                                        PfeilHoverIndex = i + 1
                                        Me.Refresh()
                                    End If
                                End If
                                P_Add = 12
                            End If
                            If e.X > x And e.X < 300 And e.Y > y And e.Y < y + 16 Then
                                If BGH <> y - 3 Then
                                    BGH = y - 3
                                    HoverInfo = i + 1
                                End If
                            End If
                            y += 16
                            If PfeilExpandIndex = i + 1 Then
                                If MyParent.fci(i).HasSubMenu Then
                                    For j As Integer = 0 To MyParent.fci(i).SubMenus.Count - 1
                                        y += 16
                                    Next
                                End If
                            End If
                        End If
                    Next
                    y += 16
                    If NormalAktual Then y += 12 : y += 16
                    For i = 0 To MyParent.fci.Count - 1
                        If MyParent.fci(i).Urgent = False Then
                            If MyParent.fci(i).HasSubMenu Then '//PfeilCheck
                                If e.X > x + 15 And e.X < x + 32 And e.Y > y And e.Y < y + 16 Then
                                    ov = True
                                    If PfeilHoverIndex <> i + 1 Then
                                        PfeilHoverIndex = i + 1
                                        Me.Refresh()
                                    End If
                                End If
                                P_Add = 12
                            End If
                            If e.X > x And e.X < 300 And e.Y > y And e.Y < y + 16 Then
                                If BGH <> y - 3 Then
                                    BGH = y - 3
                                    HoverInfo = i + 1
                                End If
                            End If
                            y += 16
                            If PfeilExpandIndex = i + 1 Then
                                If MyParent.fci(i).HasSubMenu Then
                                    For j As Integer = 0 To MyParent.fci(i).SubMenus.Count - 1
                                        y += 16
                                    Next
                                End If
                            End If
                        End If
                    Next
                    ' One repaint to drop the arrow hover when the pointer is over no arrow.
                    If Not ov Then
                        If PfeilHoverIndex <> -1 Then
                            PfeilHoverIndex = -1
                            Me.Refresh()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads Data two characters at a time as a hex byte and turns each into one character via Chr.
    ''' With an odd length, the last digit is read alone.
    ''' </summary>
    Private Function Hex2Str(ByVal Data As String) As String
        Dim x As Integer
        Dim Wort As String = ""
        Dim Buchstabe As String = ""
        For x = 1 To Len(Data) Step 2
            Buchstabe = Chr(CInt(Val("&h" & Mid$(Data, x, 2))))
            Wort = Wort & Buchstabe
        Next x
        Return (Wort)
    End Function

    Private Sub contentPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim x, y, i As Integer
        y = 16
        x = 16
        i = 16
        Dim ft_h As New Font(FontName, 14, FontStyle.Underline, GraphicsUnit.Pixel)
        Dim ft_c As New Font(FontName, 12, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim ft_w As New Font(FontName, 14, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim ft_e As New Font(FontName, 12, FontStyle.Bold, GraphicsUnit.Pixel)
        If Not MyParent Is Nothing Then
            If Not MyParent.ci Is Nothing Then
                If Not MyParent.fci Is Nothing Then
                    If _bgh <> 0 Then
                        If Not InfoLabel.Visible Then InfoLabel.Visible = True
                        ' The highlight is drawn before the rows, so text and checkboxes paint
                        ' over it.
                        e.Graphics.DrawImage(My.Resources.setupbgakt, 6, BGH, My.Resources.setupbgakt.Width, My.Resources.setupbgakt.Height)
                        Try
                            Dim f As Font
                            Dim s As SizeF
                            Dim j As Integer = 12
                            ' Shrinks the title font one pixel at a time from 12 until the text is
                            ' under 170 wide, so long names fit above the info label. An empty
                            ' Title passes on the first try.
                            Do
                                f = New Font(FontName, j, FontStyle.Underline, GraphicsUnit.Pixel)
                                s = e.Graphics.MeasureString(Title, f)
                                j -= 1
                            Loop Until s.Width < 170
                            ' Centres the title on x 386. For example, a title 150 wide starts at
                            ' 386 - 75 = 311.
                            e.Graphics.DrawString(Title, f, Brushes.Black, 386 - CLng(s.Width) \ 2, 10)
                        Catch ex As Exception
                        End Try

                        If IsChecked Then
                            e.Graphics.DrawString(MyParent.GetText(32), ft_e, Brushes.Green, 345, 190)
                        Else
                            e.Graphics.DrawString(MyParent.GetText(33), ft_e, Brushes.Red, 330, 190)
                        End If
                    Else
                        Dim ft_n As New Font(FontName, 12, FontStyle.Regular, GraphicsUnit.Pixel)
                        Dim f_size As SizeF = e.Graphics.MeasureString(Title, ft_h)
                        ' The default text is set only while the label is still hidden, so later
                        ' paints do not overwrite a description already shown.
                        If Not InfoLabel.Visible Then
                            InfoLabel.Text = MyParent.GetText(12)
                            InfoLabel.TextAlign = ContentAlignment.MiddleCenter
                            InfoLabel.Visible = True
                        End If
                    End If


                    e.Graphics.DrawString(MyParent.GetText(8), ft_c, Brushes.Black, x - 2, y)
                    y += 16
                    Dim p_add As Integer = 0
                    If MyParent.ci.HasSubMenu Then
                        ' The main package shows the expanded arrow while open; otherwise it shows
                        ' the hover or normal image.
                        If Not PfeilExpandIndex = 0 Then
                            If PfeilHoverIndex = 0 Then
                                e.Graphics.DrawImage(My.Resources.pfeil_hover, x + 18, y + 1, My.Resources.pfeil_hover.Width, My.Resources.pfeil_hover.Height)
                            Else
                                e.Graphics.DrawImage(My.Resources.pfeil_normal2, x + 18, y + 1, My.Resources.pfeil_normal2.Width, My.Resources.pfeil_normal2.Height)
                            End If
                        Else
                            e.Graphics.DrawImage(My.Resources.pfeil_expand, x + 18, y + 1, My.Resources.pfeil_expand.Width, My.Resources.pfeil_expand.Height)
                        End If
                        p_add = 12
                    End If
                    If MyParent.ci.Checked Then
                        e.Graphics.DrawImage(My.Resources.cbc, x, y, My.Resources.cbc.Width, My.Resources.cbc.Height)
                    Else
                        e.Graphics.DrawImage(My.Resources.cbu, x, y, My.Resources.cbu.Width, My.Resources.cbu.Height)
                    End If
                    ' p_add shifts the name right by 12 to leave room for the arrow image.
                    e.Graphics.DrawString(MyParent.ci.Name, ft_w, Brushes.Black, x + i + p_add, y - 2)
                    y += 16
                    If PfeilExpandIndex = 0 Then
                        If MyParent.ci.HasSubMenu Then
                            For n As Integer = 0 To MyParent.ci.SubMenus.Count - 1
                                If MyParent.ci.SubMenus(n).Checked Then
                                    e.Graphics.DrawImage(My.Resources.cbc, x + 15, y, My.Resources.cbc.Width, My.Resources.cbc.Height)
                                Else
                                    e.Graphics.DrawImage(My.Resources.cbu, x + 15, y, My.Resources.cbu.Width, My.Resources.cbu.Height)
                                End If
                                Dim ft_l As New Font(FontName, 10, FontStyle.Regular, GraphicsUnit.Pixel)
                                e.Graphics.DrawString(MyParent.ci.SubMenus(n).Text, ft_l, Brushes.Black, x + i + 16, y)
                                y += 16
                            Next
                        End If
                    End If
                    y += 16

                    Dim Urgent, NormalAktual As Boolean
                    Urgent = False
                    NormalAktual = False
                    For n As Integer = 0 To MyParent.fci.Count - 1
                        If MyParent.fci(n).Urgent = True Then
                            Urgent = True
                        Else
                            NormalAktual = True
                        End If
                    Next
                    If Urgent Then
                        e.Graphics.DrawString(MyParent.GetText(9), ft_c, Brushes.Black, x - 2, y)
                        y += 16
                    End If
                    For n As Integer = 0 To MyParent.fci.Count - 1
                        If MyParent.fci(n).Urgent = True Then
                            p_add = 0
                            If MyParent.fci(n).HasSubMenu Then '//PfeilCheck
                                If PfeilHoverIndex = n + 1 Then
                                    e.Graphics.DrawImage(My.Resources.pfeil_hover, x + 18, y + 1, My.Resources.pfeil_hover.Width, My.Resources.pfeil_hover.Height)
                                Else
                                    e.Graphics.DrawImage(My.Resources.pfeil_normal2, x + 18, y + 1, My.Resources.pfeil_normal2.Width, My.Resources.pfeil_normal2.Height)
                                End If
                                p_add = 12
                            End If
                            If MyParent.fci(n).Checked = True Then
                                e.Graphics.DrawImage(My.Resources.cbc, x, y, My.Resources.cbc.Width, My.Resources.cbc.Height)
                            Else
                                e.Graphics.DrawImage(My.Resources.cbu, x, y, My.Resources.cbu.Width, My.Resources.cbu.Height)
                            End If
                            e.Graphics.DrawString(MyParent.fci(n).Name, ft_w, Brushes.Black, x + i + p_add, y - 2)
                            y += 16
                            If PfeilExpandIndex = n + 1 Then
                                If MyParent.fci(n).HasSubMenu Then
                                    For j As Integer = 0 To MyParent.fci(n).SubMenus.Count - 1
                                        If MyParent.fci(n).SubMenus(j).Checked = True Then
                                            e.Graphics.DrawImage(My.Resources.cbc, x + 15, y, My.Resources.cbc.Width, My.Resources.cbc.Height)
                                        Else
                                            e.Graphics.DrawImage(My.Resources.cbu, x + 15, y, My.Resources.cbu.Width, My.Resources.cbu.Height)
                                        End If
                                        Dim ft_l As New Font(FontName, 10, FontStyle.Regular, GraphicsUnit.Pixel)
                                        e.Graphics.DrawString(MyParent.fci(n).SubMenus(j).Text, ft_l, Brushes.Black, x + i + 16, y)
                                        y += 16
                                    Next
                                End If
                            End If
                        End If
                    Next
                    ' Gap after the urgent section, always added even when that section is empty,
                    ' as in both mouse handlers.
                    y += 16
                    If NormalAktual Then
                        e.Graphics.DrawString(MyParent.GetText(10), ft_c, Brushes.Black, x - 2, y)
                        y += 12
                        e.Graphics.DrawString(MyParent.GetText(11), ft_c, Brushes.Black, x - 2, y)
                        y += 16
                    End If
                    For n As Integer = 0 To MyParent.fci.Count - 1
                        If MyParent.fci(n).Urgent = False Then
                            p_add = 0
                            If MyParent.fci(n).HasSubMenu Then '//PfeilCheck
                                If PfeilHoverIndex = n + 1 Then
                                    e.Graphics.DrawImage(My.Resources.pfeil_hover, x + 18, y + 1, My.Resources.pfeil_hover.Width, My.Resources.pfeil_hover.Height)
                                Else
                                    e.Graphics.DrawImage(My.Resources.pfeil_normal2, x + 18, y + 1, My.Resources.pfeil_normal2.Width, My.Resources.pfeil_normal2.Height)
                                End If
                                p_add = 12
                            End If
                            If MyParent.fci(n).Checked = True Then
                                e.Graphics.DrawImage(My.Resources.cbc, x, y, My.Resources.cbc.Width, My.Resources.cbc.Height)
                            Else
                                e.Graphics.DrawImage(My.Resources.cbu, x, y, My.Resources.cbu.Width, My.Resources.cbu.Height)
                            End If
                            e.Graphics.DrawString(MyParent.fci(n).Name, ft_w, Brushes.Black, x + i + p_add, y - 2)
                            y += 16
                            If PfeilExpandIndex = n + 1 Then
                                If MyParent.fci(n).HasSubMenu Then
                                    For j As Integer = 0 To MyParent.fci(n).SubMenus.Count - 1
                                        If MyParent.fci(n).SubMenus(j).Checked Then
                                            e.Graphics.DrawImage(My.Resources.cbc, x + 15, y, My.Resources.cbc.Width, My.Resources.cbc.Height)
                                        Else
                                            e.Graphics.DrawImage(My.Resources.cbu, x + 15, y, My.Resources.cbu.Width, My.Resources.cbu.Height)
                                        End If
                                        Dim ft_l As New Font(FontName, 10, FontStyle.Regular, GraphicsUnit.Pixel)
                                        e.Graphics.DrawString(MyParent.fci(n).SubMenus(j).Text, ft_l, Brushes.Black, x + i + 16, y)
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
