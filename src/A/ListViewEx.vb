' Turns a ListView into an owner-drawn list that paints its own rows in Details view and shows
' EmptyText in the middle of the control when it has no items. WndProc lets custom-draw
' notifications through only while a paint message is being handled, and then draws the empty-list
' text itself. The mouse handlers track the hovered row in _PrevId and redraw only the old and new
' rows, so OnDrawItem can give them hover or selection gradients. OnDrawSubItem then paints each
' cell as plain text, or as an image and progress bar taken from a CellOptions in the sub-item's
' Tag. OnResize stretches one chosen column to fill the remaining width.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace A
Friend NotInheritable Class ListViewEx
    Inherits ListView

    ''' <summary>
    ''' OnDrawItem uses the gradient bands as three-stop vertical blends at positions 0, 0.4 and 1,
    ''' and draws the matching border colour as four separate lines.
    ''' </summary>
    Friend SelectedGradientTop As Color = Color.FromArgb(252, 233, 157)
    Friend SelectedGradientMiddle As Color = Color.FromArgb(252, 225, 125)
    Friend SelectedGradientBottom As Color = Color.FromArgb(252, 237, 173)
    Friend SelectedBorder As Color = Color.FromArgb(246, 212, 0)
    Friend HoverGradientTop As Color = Color.FromArgb(255, 255, 200)
    Friend HoverGradientMiddle As Color = Color.FromArgb(255, 255, 171)
    Friend HoverGradientBottom As Color = Color.FromArgb(255, 255, 215)
    Friend HoverBorder As Color = Color.FromArgb(255, 245, 50)
    Friend InactiveGradientTop As Color = Color.FromArgb(245, 245, 245)
    Friend InactiveGradientMiddle As Color = Color.FromArgb(220, 220, 220)
    Friend InactiveGradientBottom As Color = Color.FromArgb(252, 252, 252)
    Friend InactiveBorder As Color = Color.FromArgb(217, 217, 217)
    ''' <summary>
    ''' OnDrawSubItem uses these four colours for a filled progress bar when the cell is active or
    ''' finished, and the error set otherwise.
    ''' </summary>
    Friend ProgressOkColor1 As Color = Color.FromArgb(205, 255, 205)
    Friend ProgressOkColor2 As Color = Color.FromArgb(156, 235, 171)
    Friend ProgressOkColor3 As Color = Color.FromArgb(0, 209, 40)
    Friend ProgressOkColor4 As Color = Color.FromArgb(28, 225, 51)
    Friend ProgressErrorColor1 As Color = Color.FromArgb(255, 205, 208)
    Friend ProgressErrorColor2 As Color = Color.FromArgb(238, 171, 163)
    Friend ProgressErrorColor3 As Color = Color.FromArgb(218, 68, 47)
    Friend ProgressErrorColor4 As Color = Color.FromArgb(223, 37, 25)

    ''' <summary>
    ''' Window-style index and bits that HasVScrollBar and HasHScrollBar test on the native style
    ''' value.
    ''' </summary>
    Private Const GWL_STYLE As Integer = -16
    Private Const WS_VSCROLL As Integer = &H200000
    Private Const WS_HSCROLL As Integer = &H100000

    ''' <summary>
    ''' The constructor sets the double-buffer styles directly, because the DoubleBuffered override
    ''' below only stores a flag. OwnerDraw makes the OnDraw overrides run.
    ''' </summary>
    Public Sub New()
        SetStyle(ControlStyles.DoubleBuffer, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        _DoubleBuffered = True
        DoubleBuffered = True
        AllowDrop = True
        OwnerDraw = True
    End Sub

#Region "Properties"
    ''' <summary>
    ''' WndProc draws this text only when the list has no items. A null or empty value turns the
    ''' message off.
    ''' </summary>
    <Localizable(True)>
    <Editor("System.ComponentModel.Design.MultilineStringEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a",
                   GetType(System.Drawing.Design.UITypeEditor))>
    Public Property EmptyText As String = "There are no entries in this list."

    ''' <summary>
    ''' Index of the column that OnResize widens to fill the control. The default of -1, or any
    ''' index outside Columns, turns the resizing off. LastColumnWidth is the smallest width that
    ''' column is given.
    ''' </summary>
    Friend Property LastColumnIndex As Integer = -1
    Friend Property LastColumnWidth As Integer = 100
#End Region

#Region "Events Processing"
    ''' <summary>
    ''' _ERender is True only during the base paint, so WndProc can tell custom-draw notifications
    ''' sent while painting from others. _EReRender records that the empty text is on screen and
    ''' must be cleared.
    ''' </summary>
    Private _ERender As Boolean = False
    Private _EReRender As Boolean = False

    ''' <summary>
    ''' Gives the chosen column whatever width the other columns leave. For example, with Width 500
    ''' and other columns totalling 300, C is 200. With a vertical scroll bar the column becomes 200
    ''' - 4 - 17 = 179, and without one it becomes 196.
    ''' </summary>
    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        If LastColumnIndex <= -1 OrElse LastColumnIndex >= Columns.Count Then Exit Sub
        Dim OtherColsWidth As Integer = 0
        For I As Integer = 0 To Columns.Count - 1
            If I <> LastColumnIndex Then OtherColsWidth += Columns(I).Width
        Next
        Dim C As Integer = Width - OtherColsWidth
        ' A remaining width below the minimum, or not above 50, falls back to LastColumnWidth. The
        ' column never shrinks under that value, even if this means a horizontal scroll bar.
        If C < LastColumnWidth Then
            Columns(LastColumnIndex).Width = LastColumnWidth
        ElseIf C > 50 Then
            If HasVScrollBar Then
                Columns(LastColumnIndex).Width = C - 4 - 17
            Else
                Columns(LastColumnIndex).Width = C - 4
            End If
        Else
            Columns(LastColumnIndex).Width = LastColumnWidth
        End If
    End Sub

    ''' <summary>
    ''' Reads the native window style instead of a managed property. It returns False before the
    ''' handle exists, so the check never forces handle creation.
    ''' </summary>
    Friend ReadOnly Property HasVScrollBar As Boolean
        Get
            If Not IsHandleCreated Then Return False
            Return (NativeMethods.GetWindowLong(Handle, GWL_STYLE) And WS_VSCROLL) <> 0
        End Get
    End Property

    Friend ReadOnly Property HasHScrollBar As Boolean
        Get
            If Not IsHandleCreated Then Return False
            Return (NativeMethods.GetWindowLong(Handle, GWL_STYLE) And WS_HSCROLL) <> 0
        End Get
    End Property

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' The flag stays raised only for the duration of the base paint, so the NM_CUSTOMDRAW
        ' branch below forwards owner-draw notifications only while the list paints itself.
        If m.Msg = &HF Then 'WM_PAINT
            _ERender = True
            MyBase.WndProc(m)
            _ERender = False
            If String.IsNullOrEmpty(EmptyText) Then Exit Sub
            If m.Msg = &HF Then 'WM_PAINT 
                ' The empty-list text is drawn after the base paint through a separate Graphics
                ' object. It is centred on the whole control, over a patch filled with the back
                ' colour, or the default control colour when disabled.
                If Items.Count = 0 Then
                    _EReRender = True
                    Dim sw As Integer = 0
                    Dim gr As Graphics = CreateGraphics()
                    Dim s As SizeF = gr.MeasureString(EmptyText, Font)
                    Dim x As Single = (Width - s.Width) / 2
                    Dim y As Single = (Height - s.Height) / 2
                    gr.InterpolationMode = InterpolationMode.NearestNeighbor
                    Dim b As New SolidBrush(If(Enabled, BackColor, Control.DefaultBackColor))
                    gr.FillRectangle(b, New RectangleF(x + sw, y, s.Width, s.Height))
                    b.Dispose()
                    Dim stringFormat As New StringFormat
                    stringFormat.LineAlignment = StringAlignment.Center
                    stringFormat.Alignment = StringAlignment.Center
                    gr.DrawString(EmptyText, Font, SystemBrushes.ControlText, New RectangleF(x + sw, y, s.Width, s.Height), stringFormat)
                    stringFormat.Dispose()
                    gr.Flush(FlushIntention.Flush)
                    gr.Dispose()
                ElseIf _EReRender Then
                    Invalidate()
                    _EReRender = False
                End If
            End If
        ElseIf m.Msg = &H204E Then 'WM_REFLECT + WM_NOTIFY
            Dim nm As NMHDR = CType(m.GetLParam(GetType(NMHDR)), NMHDR)
            If nm.code = -12 Then 'NM_CUSTOMDRAW 
                ' Custom-draw notifications that arrive outside a paint are swallowed, so the
                ' owner-draw handlers never run then.
                If _ERender Then MyBase.WndProc(m)
            Else
                MyBase.WndProc(m)
            End If
        Else
            MyBase.WndProc(m)
        End If
    End Sub
#End Region

#Region "Custom rendering"
    ''' <summary>
    ''' _PrevId is the index of the row last drawn as hovered, or -1 for none. _PrevX and _PrevY
    ''' hold the last pointer position, so repeated move events at the same point are ignored.
    ''' </summary>
    Private _PrevId As Integer = -1
    Private _PrevX As Integer = -1
    Private _PrevY As Integer = -1

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        If e.X = _PrevX AndAlso e.Y = _PrevY Then Exit Sub
        _PrevX = e.X
        _PrevY = e.Y
        Dim Item As ListViewItem = HitTest(e.Location).Item
        If Item IsNot Nothing Then
            ' Only the row the pointer left and the row it entered are redrawn. With CheckBoxes
            ' on, every move redraws the row again even if the index has not changed.
            If Item.Index <> _PrevId OrElse CheckBoxes Then
                ' The bounds check guards against a stored index that is past the end after items
                ' were removed.
                If _PrevId > -1 AndAlso _PrevId < Items.Count Then RedrawItems(_PrevId, _PrevId, False)
                RedrawItems(Item.Index, Item.Index, False)
                _PrevId = Item.Index
            End If
        ElseIf _PrevId > -1 AndAlso _PrevId < Items.Count Then
            ' Off the rows, the old row is redrawn so its hover highlight is cleared.
            RedrawItems(_PrevId, _PrevId, False)
            _PrevId = -1
        End If
        MyBase.OnMouseMove(e)
    End Sub
    ''' <summary>
    ''' Set while the pointer is outside the control, so OnDrawItem does not treat a row as hovered
    ''' during a redraw triggered from elsewhere.
    ''' </summary>
    Private _MouseLeaved As Boolean = False

    ''' <summary>
    ''' The last hovered row is redrawn as the pointer leaves, so its highlight disappears.
    ''' </summary>
    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        _MouseLeaved = True
        If _PrevId > -1 AndAlso _PrevId < Items.Count Then RedrawItems(_PrevId, _PrevId, False)
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        _MouseLeaved = False
        MyBase.OnMouseEnter(e)
    End Sub

    ''' <summary>
    ''' Scrolling moves rows under a still pointer, so the current pointer position is hit-tested
    ''' here rather than taken from the event.
    ''' </summary>
    Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
        Dim Item As ListViewItem = HitTest(PointToClient(MousePosition)).Item
        If Item IsNot Nothing AndAlso Item.Index <> _PrevId Then
            If _PrevId > -1 AndAlso _PrevId < Items.Count Then RedrawItems(_PrevId, _PrevId, False)
            RedrawItems(Item.Index, Item.Index, False)
            _PrevId = Item.Index
        End If
        MyBase.OnMouseWheel(e)
    End Sub

    ''' <summary>
    ''' Paints only the row background in Details view. Other views use default drawing. Cell text
    ''' is left to OnDrawSubItem.
    ''' </summary>
    Protected Overrides Sub OnDrawItem(e As DrawListViewItemEventArgs)
        Dim borderPen As Pen = Nothing
        Dim blend As ColorBlend = Nothing
        Dim Hover As Boolean = Not _MouseLeaved AndAlso RectangleToScreen(e.Bounds).Contains(MousePosition)
        If View = View.Details Then
            Dim rect As New RectangleF(e.Bounds.X + 3, e.Bounds.Y + 2, e.Bounds.Width - 5, e.Bounds.Height - 5)
            ' Full selection and hover colours are used only while the form holding the list is
            ' active and the control is enabled. Otherwise only selected rows get the grey
            ' inactive band.
            If Form.ActiveForm Is TopLevelControl AndAlso Enabled Then
                If e.Item.Selected AndAlso Not Hover Then
                    borderPen = New Pen(SelectedBorder, 1)
                    blend = New ColorBlend
                    blend.Colors = {SelectedGradientTop, SelectedGradientMiddle, SelectedGradientBottom}
                    blend.Positions = {0.0F, 0.4F, 1.0F}
                ElseIf Hover AndAlso Not e.Item.Selected Then
                    borderPen = New Pen(HoverBorder, 1)
                    blend = New ColorBlend
                    blend.Colors = {HoverGradientTop, HoverGradientMiddle, HoverGradientBottom}
                    blend.Positions = {0.0F, 0.4F, 1.0F}
                ElseIf Hover AndAlso e.Item.Selected Then
                    borderPen = New Pen(SelectedBorder, 1)
                    blend = New ColorBlend
                    blend.Colors = {SelectedGradientTop, SelectedGradientMiddle, SelectedGradientBottom}
                    blend.Positions = {0.0F, 0.4F, 1.0F}
                End If
            ElseIf e.Item.Selected Then
                borderPen = New Pen(InactiveBorder, 1)
                blend = New ColorBlend
                blend.Colors = {InactiveGradientTop, InactiveGradientMiddle, InactiveGradientBottom}
                blend.Positions = {0.0F, 0.4F, 1.0F}
            End If

            If borderPen IsNot Nothing Then
                ' The four lines stop short of the corners, which gives the border a rounded look.
                ' The fill rectangle sits inset inside them.
                e.Graphics.DrawLine(borderPen, e.Bounds.X + 2, e.Bounds.Y, e.Bounds.Right - 2, e.Bounds.Y)
                e.Graphics.DrawLine(borderPen, e.Bounds.Right - 1, e.Bounds.Y + 1, e.Bounds.Right - 1, e.Bounds.Bottom - 5)
                e.Graphics.DrawLine(borderPen, e.Bounds.X + 2, e.Bounds.Bottom - 2, e.Bounds.Right - 2, e.Bounds.Bottom - 2)
                e.Graphics.DrawLine(borderPen, e.Bounds.X + 1, e.Bounds.Y + 1, e.Bounds.X + 1, e.Bounds.Bottom - 5)
                borderPen.Dispose()
            End If

            If blend IsNot Nothing Then
                Using lgb As New LinearGradientBrush(rect, Color.White, Color.Black, LinearGradientMode.Vertical)
                    lgb.InterpolationColors = blend
                    e.Graphics.FillRectangle(lgb, rect)
                End Using
            End If
        Else
            e.DrawDefault = True
        End If
        MyBase.OnDrawItem(e)
    End Sub

    ''' <summary>
    ''' Trimming for cell text, unless a CellOptions asks for path ellipsis.
    ''' </summary>
    Friend Property TextTrimming As StringTrimming = StringTrimming.EllipsisCharacter

    ''' <summary>
    ''' The row background drawn by OnDrawItem stays visible only under cells that are not filled
    ''' here. Cells are filled with their own back colour only when the row is not selected, not
    ''' hovered and the control is enabled. A disabled control fills every cell with the default
    ''' control colour.
    ''' </summary>
    Protected Overrides Sub OnDrawSubItem(e As DrawListViewSubItemEventArgs)
        ' Hover here is decided from the whole row's bounds, not the cell's.
        Dim Hover As Boolean = RectangleToScreen(e.Item.Bounds).Contains(MousePosition)
        If View <> View.Details Then
            e.DrawDefault = True
        Else
            Dim p As Integer = 0
            Dim drawimg As Boolean = False
            Dim OffSetW As Integer = 0
            If Not e.Item.Selected AndAlso Not Hover AndAlso Enabled Then
                Using b As New SolidBrush(e.SubItem.BackColor)
                    e.Graphics.FillRectangle(b, New Rectangle(e.Bounds.X + p, e.Bounds.Y, e.Bounds.Width - p, e.Bounds.Height))
                End Using
            ElseIf Not Enabled Then
                Using b As New SolidBrush(Control.DefaultBackColor)
                    e.Graphics.FillRectangle(b, New Rectangle(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                End Using
            End If

            ' A CellOptions in the Tag marks a cell with an image, a progress bar, or both.
            If e.SubItem.Tag IsNot Nothing AndAlso TypeOf e.SubItem.Tag Is CellOptions Then
                Dim SPB As CellOptions = DirectCast(e.SubItem.Tag, CellOptions)
                ' An image is drawn at the cell's top-left, and OffSetW moves the bar and text 18
                ' pixels to its right.
                If SPB.Image IsNot Nothing Then
                    e.Graphics.DrawImage(SPB.Image, New PointF(e.Bounds.X + p, e.Bounds.Y))
                    OffSetW = 18
                End If
                If SPB.ShowBar Then
                    ' Value is read as a percentage of the usable width. For example, a 120-pixel
                    ' cell with no image and Value 50 gives w = 118 × 0.5 = 59. The unfilled part,
                    ' wnr, is then 120 - 3 - 59 = 58.
                    Dim w As Integer = CInt(((e.Bounds.Width - 2 - p - OffSetW) * (SPB.Value / 100.0)))
                    Dim rectFill As New Rectangle(e.Bounds.X + p + OffSetW + 1, e.Bounds.Y + 1, w, e.Bounds.Height - 3)
                    Dim wnr As Integer = (e.Bounds.Width - p - OffSetW - 3) - w
                    Dim rectEmpty As New Rectangle(e.Bounds.X + p + OffSetW + 1 + w, e.Bounds.Y + 1, wnr, 10)
                    Using p1 As New Pen(Color.FromArgb(158, 158, 158), 1)
                        e.Graphics.DrawLine(p1, e.Bounds.X + p + OffSetW + 1, e.Bounds.Y, e.Bounds.Right - 2, e.Bounds.Y)
                        e.Graphics.DrawLine(p1, e.Bounds.Right - 1, e.Bounds.Y + 1, e.Bounds.Right - 1, e.Bounds.Bottom - 3)
                        e.Graphics.DrawLine(p1, e.Bounds.X + p + OffSetW + 1, e.Bounds.Bottom - 2, e.Bounds.Right - 2, e.Bounds.Bottom - 2)
                        e.Graphics.DrawLine(p1, e.Bounds.X + p + OffSetW, e.Bounds.Y + 1, e.Bounds.X + p + OffSetW, e.Bounds.Bottom - 3)
                    End Using

                    If rectFill.Width >= 1 AndAlso rectFill.Height >= 1 Then
                        Dim cu As New ColorBlend
                        ' The 0.33 and 0.34 stops make a sharp colour step a third of the way down
                        ' the bar.
                        cu.Positions = {0.0F, 0.33F, 0.34F, 1.0F}
                        If SPB.IsActive OrElse SPB.IsFinished Then
                            cu.Colors = {ProgressOkColor1, ProgressOkColor2, ProgressOkColor3, ProgressOkColor4}
                        Else
                            cu.Colors = {ProgressErrorColor1, ProgressErrorColor2, ProgressErrorColor3, ProgressErrorColor4}
                        End If
                        Using lgb As New LinearGradientBrush(rectFill, Color.White, Color.Black, LinearGradientMode.Vertical) With {.InterpolationColors = cu}
                            e.Graphics.FillRectangle(lgb, rectFill)
                        End Using
                    End If

                    ' The unfilled part is first painted white at full height, then given a
                    ' grey-to-white gradient over its top 10 pixels.
                    If wnr > 0 Then
                        e.Graphics.FillRectangle(Brushes.White, New Rectangle(e.Bounds.X + p + OffSetW + 1 + w, e.Bounds.Y + 1, wnr, e.Bounds.Height - 4))
                        Using lgb As New LinearGradientBrush(rectEmpty, Color.FromArgb(220, 220, 220), Color.FromArgb(255, 255, 255), LinearGradientMode.Vertical)
                            e.Graphics.FillRectangle(lgb, rectEmpty)
                        End Using
                    End If

                    Using sf As New StringFormat
                        sf.Trimming = TextTrimming
                        sf.Alignment = StringAlignment.Center
                        sf.LineAlignment = StringAlignment.Center
                        sf.FormatFlags = StringFormatFlags.NoWrap

                        Using bt As New SolidBrush(Color.Black)
                            ' The bar label is drawn centred, in black, in a regular-weight copy
                            ' of the sub-item's font, over the bar.
                            Using fnt As New Font(e.SubItem.Font.FontFamily.Name, e.SubItem.Font.SizeInPoints, FontStyle.Regular)
                                e.Graphics.DrawString(e.SubItem.Text, fnt, bt, New RectangleF(e.Bounds.X + OffSetW + p + 1, e.Bounds.Y + 1, e.Bounds.Width - OffSetW - p, e.Bounds.Height - 1), sf)
                            End Using
                        End Using
                    End Using
                Else
                    Using sf As New StringFormat
                        sf.FormatFlags = StringFormatFlags.NoWrap
                        sf.LineAlignment = StringAlignment.Center
                        Dim Text As String = e.SubItem.Text
                        ' Path ellipsis is chosen per cell and trims in the middle of the text.
                        If SPB.TextEllipsisPath Then
                            sf.Trimming = StringTrimming.EllipsisPath
                        Else : sf.Trimming = TextTrimming
                        End If
                        Dim c As Color = e.Item.ForeColor
                        ' White text would vanish on the light hover and selection gradients, so
                        ' it is drawn black on those rows.
                        If c = Color.White AndAlso (e.Item.Selected OrElse Hover) Then c = Color.Black
                        Using bt As New SolidBrush(c)
                            e.Graphics.DrawString(Text, e.SubItem.Font, bt, New RectangleF(e.Bounds.X + OffSetW + p + 1, e.Bounds.Y + 1, e.Bounds.Width - OffSetW - p, e.Bounds.Height - 1), sf)
                        End Using
                    End Using
                End If
            Else
                Using sf As New StringFormat
                    sf.FormatFlags = StringFormatFlags.NoWrap
                    sf.LineAlignment = StringAlignment.Center
                    Dim Text As String = e.SubItem.Text
                    sf.Trimming = TextTrimming
                    Dim c As Color = e.Item.ForeColor
                    ' A red sub-item colour is used only for the sub-item at index 10. Every other
                    ' plain cell takes the row's ForeColor.
                    If e.SubItem.ForeColor = Color.Red AndAlso e.SubItem.ForeColor <> c AndAlso e.Item.SubItems.IndexOf(e.SubItem) = 10 Then
                        c = e.SubItem.ForeColor
                    End If
                    If c = Color.White AndAlso (e.Item.Selected OrElse Hover) Then c = Color.Black
                    Using bt As New SolidBrush(c)
                        e.Graphics.DrawString(Text, e.SubItem.Font, bt, New RectangleF(e.Bounds.X + OffSetW + p + 1, e.Bounds.Y + 1, e.Bounds.Width - OffSetW - p, e.Bounds.Height - 1), sf)
                    End Using
                End Using
            End If
        End If
        MyBase.OnDrawSubItem(e)
    End Sub

    ''' <summary>
    ''' Column headers always use the system drawing.
    ''' </summary>
    Protected Overrides Sub OnDrawColumnHeader(e As DrawListViewColumnHeaderEventArgs)
        e.DrawDefault = True
        MyBase.OnDrawColumnHeader(e)
    End Sub

    ''' <summary>
    ''' While the empty-list text is showing, every resize repaints the whole control, so the text
    ''' is centred again.
    ''' </summary>
    Protected Sub OnListResized(sender As Object, e As EventArgs) Handles Me.Resize
        If _EReRender Then Invalidate()
    End Sub

    ''' <summary>
    ''' Stops the native control from repainting until ResumeRedraw is called. Calls should be
    ''' paired, or the list stays frozen. Reading Handle creates the handle if it does not yet
    ''' exist.
    ''' </summary>
    Friend Sub SuspendRedraw()
        NativeMethods.SendMessage(Handle, &HB, 0, IntPtr.Zero) 'WM_SETREDRAW
    End Sub

    ''' <summary>
    ''' The parameter hides the Invalidate method, which is why the call below is made through Me.
    ''' </summary>
    Friend Sub ResumeRedraw(Optional Invalidate As Boolean = True)
        NativeMethods.SendMessage(Handle, &HB, 1, IntPtr.Zero) 'WM_SETREDRAW
        If Invalidate Then Me.Invalidate()
    End Sub

    ''' <summary>
    ''' The setter only records the value in _DoubleBuffered and does not pass it to the base
    ''' property. Readers of DoubleBuffered see this field, while the actual painting styles come
    ''' from the SetStyle calls in the constructor.
    ''' </summary>
    Protected Overrides Property DoubleBuffered() As Boolean
        Get
            Return _DoubleBuffered
        End Get
        Set(value As Boolean)
            _DoubleBuffered = value
        End Set
    End Property
    Private _DoubleBuffered As Boolean
#End Region

End Class
End Namespace
