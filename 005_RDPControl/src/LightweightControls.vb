Imports System.Collections.ObjectModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Namespace Global.NorveTec.LightweightControls

    ''' <summary>
    ''' What both kinds of drawn item share. A change to a property that shows tells the owning
    ''' control, which repaints.
    ''' </summary>
    Public MustInherit Class LightweightItem
        ''' <summary>
        ''' The event is Friend, so only code in this assembly, such as LightweightItemCollection,
        ''' can subscribe. Every setter below raises it, even when the value is unchanged. Name,
        ''' Font and DisabledTextColor are auto-properties that raise nothing, so changing them does
        ''' not repaint on its own.
        ''' </summary>
        Friend Event Changed As EventHandler

        Private _text As String = ""
        Private _enabled As Boolean = True
        Private _visible As Boolean = True
        Private _image As Image
        Private _backColor As Color = Color.Transparent
        Private _foreColor As Color = SystemColors.ControlText

        Public Property Name() As String = ""
        Public Property Font() As Font = Control.DefaultFont
        Public Property DisabledTextColor() As Color = SystemColors.GrayText

        Public Property Text() As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = value : OnChanged()
            End Set
        End Property

        Public Property Enabled() As Boolean
            Get
                Return _enabled
            End Get
            Set(ByVal value As Boolean)
                _enabled = value : OnChanged()
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value : OnChanged()
            End Set
        End Property

        Public Property Image() As Image
            Get
                Return _image
            End Get
            Set(ByVal value As Image)
                _image = value : OnChanged()
            End Set
        End Property

        Public Property BackColor() As Color
            Get
                Return _backColor
            End Get
            Set(ByVal value As Color)
                _backColor = value : OnChanged()
            End Set
        End Property

        Public Property ForeColor() As Color
            Get
                Return _foreColor
            End Get
            Set(ByVal value As Color)
                _foreColor = value : OnChanged()
            End Set
        End Property

        ''' <summary>The text colour for the item's current state.</summary>
        Friend ReadOnly Property TextColor() As Color
            Get
                ' StatusBar.DrawItem replaces this colour with HotTrackForeColor for an enabled
                ' item under the mouse.
                Return If(Enabled, ForeColor, DisabledTextColor)
            End Get
        End Property

        Protected Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>
    ''' The items of a Multilabel or of one side of a StatusBar, in drawing order. An item is also
    ''' found by its Name (Nothing when no item has it). Adding or changing an item repaints the
    ''' owner.
    ''' </summary>
    Public Class LightweightItemCollection(Of T As LightweightItem)
        Inherits Collection(Of T)

        ''' <summary>
        ''' The control to repaint; the collection never draws items itself.
        ''' </summary>
        Private ReadOnly _owner As Control

        Friend Sub New(ByVal owner As Control)
            _owner = owner
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As T
            Get
                ' When names repeat, the first item in drawing order is returned.
                Return Me.FirstOrDefault(Function(i) i.Name = name)
            End Get
        End Property

        ''' <summary>
        ''' Add and Insert both pass through here, so every item gets the Changed handler that
        ''' repaints the owner after later edits.
        ''' </summary>
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            MyBase.InsertItem(index, item)
            AddHandler item.Changed, AddressOf ItemChanged
            ' The whole owner is invalidated because a new item can move others, as the StatusBar
            ' layout does.
            _owner.Invalidate()
        End Sub

        Private Sub ItemChanged(ByVal sender As Object, ByVal e As EventArgs)
            _owner.Invalidate()
        End Sub
    End Class

    ''' <summary>One filled rectangle, aligned text or image drawn by a Multilabel.</summary>
    Public Class MultilabelItem
        Inherits LightweightItem

        Public Enum LabelType
            Text
            Rectangle
            Image
        End Enum

        ''' <summary>
        ''' Selects how OnPaint uses the fields below: Rectangle and Text draw into Bounds, while
        ''' Image uses only Location.
        ''' </summary>
        Public Property Type() As LabelType = LabelType.Text
        Public Property Align() As ContentAlignment = ContentAlignment.TopLeft
        Public Property Location() As Point
        Public Property Size() As Size

        Friend ReadOnly Property Bounds() As Rectangle
            Get
                Return New Rectangle(Location, Size)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A panel that draws its items, in order, behind its child controls: rectangles filled with
    ''' their BackColor and outlined with their ForeColor, text aligned in its box (DisabledTextColor
    ''' when disabled) and 16x16 images (greyed when disabled).
    ''' </summary>
    Public Class Multilabel
        Inherits Panel

        Private ReadOnly _items As LightweightItemCollection(Of MultilabelItem)

        Public Sub New()
            ' The collection gets this panel as its owner, so item changes invalidate it.
            _items = New LightweightItemCollection(Of MultilabelItem)(Me)
            ' Painting goes to an off-screen buffer first, so redrawing all items on each change
            ' does not flicker.
            DoubleBuffered = True
        End Sub

        Public ReadOnly Property Items() As LightweightItemCollection(Of MultilabelItem)
            Get
                Return _items
            End Get
        End Property

        Public Property SmoothingMode() As SmoothingMode = SmoothingMode.Default
        Public Property TextRenderingHint() As TextRenderingHint = TextRenderingHint.SystemDefault

        ''' <summary>The items scale with the panel, as its child controls do.</summary>
        Protected Overrides Sub ScaleControl(ByVal factor As SizeF, ByVal specified As BoundsSpecified)
            MyBase.ScaleControl(factor, specified)
            For Each item As MultilabelItem In _items
                ' With a factor of 1.25, Location (8, 16) becomes (10, 20) and Size is scaled the
                ' same way. These are auto-properties, so scaling raises no Changed event.
                item.Location = New Point(CInt(item.Location.X * factor.Width), CInt(item.Location.Y * factor.Height))
                item.Size = New Size(CInt(item.Size.Width * factor.Width), CInt(item.Size.Height * factor.Height))
            Next
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            ' The panel background is painted first and the items over it. Child controls are
            ' separate windows, so they stay on top.
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = SmoothingMode
            g.TextRenderingHint = TextRenderingHint
            For Each item As MultilabelItem In _items
                ' A hidden item leaves no gap to close, since every item has its own Location.
                If Not item.Visible Then Continue For
                Select Case item.Type
                    Case MultilabelItem.LabelType.Rectangle
                        Using b As New SolidBrush(item.BackColor), p As New Pen(item.ForeColor)
                            g.FillRectangle(b, item.Bounds)
                            g.DrawRectangle(p, item.Bounds)
                        End Using
                    Case MultilabelItem.LabelType.Image
                        If item.Image Is Nothing Then Continue For
                        ' The image is always drawn 16x16 at Location and Size is ignored, so a
                        ' larger image is scaled into that box.
                        Dim r As New Rectangle(item.Location, New Size(16, 16))
                        If item.Enabled Then
                            g.DrawImage(item.Image, r)
                        Else
                            ' The greyed copy is drawn over the panel's BackColor, not the item's.
                            ControlPaint.DrawImageDisabled(g, item.Image, r.X, r.Y, BackColor)
                        End If
                    Case Else
                        ' The item's BackColor is filled first; the Transparent default fills
                        ' nothing. The text then wraps within Bounds as the StringFormat places
                        ' it.
                        Using b As New SolidBrush(item.BackColor), f As New SolidBrush(item.TextColor), sf As StringFormat = AlignedFormat(item.Align)
                            g.FillRectangle(b, item.Bounds)
                            g.DrawString(item.Text, item.Font, f, item.Bounds, sf)
                        End Using
                End Select
            Next
        End Sub

        Private Shared Function AlignedFormat(ByVal align As ContentAlignment) As StringFormat
            ' ContentAlignment values are bit flags: the top row is &H1, &H2, &H4, the middle row
            ' &H10, &H20, &H40 and the bottom row &H100, &H200, &H400.
            Dim a As Integer = CInt(align)
            Dim sf As New StringFormat
            ' &H111 masks the left column and &H222 the centre column; any other value falls to
            ' the right column.
            sf.Alignment = If((a And &H111) <> 0, StringAlignment.Near, If((a And &H222) <> 0, StringAlignment.Center, StringAlignment.Far))
            ' The row follows from the size of the value. MiddleRight (&H40) gives Far
            ' horizontally and, being at least &H10 but below &H100, Center vertically.
            sf.LineAlignment = If(a < &H10, StringAlignment.Near, If(a < &H100, StringAlignment.Center, StringAlignment.Far))
            Return sf
        End Function
    End Class

    ''' <summary>
    ''' One item of a StatusBar: a label (optional image, then text) or an image button. The
    ''' StatusBar lays it out into DrawnRectangle and HitRectangle and keeps LastMouseState.
    ''' </summary>
    Public Class StatusBarItem
        Inherits LightweightItem

        Public Enum MouseState
            MouseOutside
            MouseOver
            Left
            Right
        End Enum

        Public Enum StatusItemType
            LeftLabel
            Button
        End Enum

        Public Enum VerticalAlign
            VAlignTop
            VAlignCenter
            VAlignBottom
        End Enum

        Public Property Type() As StatusItemType = StatusItemType.LeftLabel
        Public Property VerticalAlignment() As VerticalAlign = VerticalAlign.VAlignCenter
        Public Property DrawnRectangle() As Rectangle
        Public Property HitRectangle() As Rectangle
        Public Property LastMouseState() As MouseState = MouseState.MouseOutside
        Public Property HotTrack() As Boolean
        Public Property HotTrackBackColor() As Color = Color.Transparent
        Public Property HotTrackForeColor() As Color = SystemColors.HotTrack
        Public Property MouseDownBackColor() As Color = Color.Transparent
        Public Property ImageLight() As Image
        Public Property ImageDark() As Image
        Public Property ImageDisabled() As Image
        Public Property ShowSeperatorBar() As Boolean
        Public Property IsMenu() As Boolean
        Public Property Menu() As ContextMenuStrip
    End Class

    Public Class ItemClickedEventArgs
        Inherits EventArgs

        Private ReadOnly _button As StatusBarItem.MouseState
        Private ReadOnly _item As StatusBarItem

        Public Sub New(ByVal button As StatusBarItem.MouseState, ByVal item As StatusBarItem)
            _button = button
            _item = item
        End Sub

        Public ReadOnly Property Button() As StatusBarItem.MouseState
            Get
                Return _button
            End Get
        End Property

        Public ReadOnly Property Item() As StatusBarItem
            Get
                Return _item
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A one-row status bar: ItemsLeft are laid from the left edge to the right, ItemsRight from
    ''' the right edge to the left, each item as wide as its paddings, image and text. A click
    ''' (button down and up on the same enabled item) raises ItemClicked; an item with IsMenu first
    ''' drops its Menu down below itself.
    ''' </summary>
    Public Class StatusBar
        Inherits Control

        ''' <summary>
        ''' Raised on mouse up after a left or right press that is released over the same enabled
        ''' item.
        ''' </summary>
        Public Event ItemClicked As EventHandler(Of ItemClickedEventArgs)

        Private ReadOnly _itemsLeft As LightweightItemCollection(Of StatusBarItem)
        Private ReadOnly _itemsRight As LightweightItemCollection(Of StatusBarItem)
        ''' <summary>
        ''' Holds the item under the last left or right button down. While it is set, hover tracking
        ''' pauses and only this item can be clicked.
        ''' </summary>
        Private _pressedItem As StatusBarItem

        Public Sub New()
            _itemsLeft = New LightweightItemCollection(Of StatusBarItem)(Me)
            _itemsRight = New LightweightItemCollection(Of StatusBarItem)(Me)
            DoubleBuffered = True
            ' Repaints on resize, because the right-hand items are placed from the current Width.
            ResizeRedraw = True
        End Sub

        Public ReadOnly Property ItemsLeft() As LightweightItemCollection(Of StatusBarItem)
            Get
                Return _itemsLeft
            End Get
        End Property

        Public ReadOnly Property ItemsRight() As LightweightItemCollection(Of StatusBarItem)
            Get
                Return _itemsRight
            End Get
        End Property

        Public Property ItemPaddingLeft() As Integer
        Public Property ItemPaddingRight() As Integer
        Public Property SpaceBetweenImageAndText() As Integer
        ''' <summary>Where the two sides overlap, the right side is drawn over the left and takes the clicks.</summary>
        Public Property RightSideOnTop() As Boolean = True

        ''' <summary>Left and right items in drawing order, the side on top last.</summary>
        Private Function AllItems() As IEnumerable(Of StatusBarItem)
            ' ItemAt takes the last hit, so where the two sides overlap, the side drawn last also
            ' receives the click.
            Return If(RightSideOnTop, _itemsLeft.Concat(_itemsRight), _itemsRight.Concat(_itemsLeft))
        End Function

        Private Function ItemWidth(ByVal item As StatusBarItem) As Integer
            Dim w As Integer = ItemPaddingLeft + ItemPaddingRight
            ' The gap is added only when the item has both an image and text.
            If item.Image IsNot Nothing Then w += item.Image.Width + If(item.Text <> "", SpaceBetweenImageAndText, 0)
            ' For example, paddings of 4 and 4, a 16-pixel image, a gap of 3 and text measuring 40
            ' give 4 + 4 + 16 + 3 + 40 = 67.
            If item.Text <> "" Then w += TextRenderer.MeasureText(item.Text, item.Font).Width
            Return w
        End Function

        ''' <summary>Places the visible items; a separator bar takes one pixel beside its item.</summary>
        Private Sub LayoutItems()
            Dim x As Integer = 0
            ' Invisible items take no space, so the next item moves up into their place.
            For Each item As StatusBarItem In _itemsLeft.Where(Function(i) i.Visible)
                SetRectangles(item, x)
                ' With a separator, the next item starts one pixel past this one's right edge,
                ' where DrawItem draws the bar.
                x = item.DrawnRectangle.Right + If(item.ShowSeperatorBar, 1, 0)
            Next
            ' Right-side items start at the right edge and move leftwards, each placed so its
            ' right edge meets the current x.
            x = Width
            For Each item As StatusBarItem In _itemsRight.Where(Function(i) i.Visible)
                SetRectangles(item, x - ItemWidth(item))
                x = item.DrawnRectangle.Left - If(item.ShowSeperatorBar, 1, 0)
            Next
        End Sub

        Private Sub SetRectangles(ByVal item As StatusBarItem, ByVal x As Integer)
            ' Leaves one pixel above and below: a 24-pixel bar gives a rectangle 22 high that
            ' starts at y = 1.
            item.DrawnRectangle = New Rectangle(x, 1, ItemWidth(item), Height - 2)
            ' A button loses one pixel on each side for hit testing, so a 67x22 drawn rectangle
            ' gives a 65x20 hit area and its edge pixels do not count.
            item.HitRectangle = If(item.Type = StatusBarItem.StatusItemType.Button, Rectangle.Inflate(item.DrawnRectangle, -1, -1), item.DrawnRectangle)
        End Sub

        Private Function ItemAt(ByVal p As Point) As StatusBarItem
            ' The items are laid out again before the test, so hits follow the current sizes and
            ' texts even if no paint has run since a change.
            LayoutItems()
            Return AllItems.LastOrDefault(Function(i) i.Visible AndAlso i.HitRectangle.Contains(p))
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            LayoutItems()
            For Each item As StatusBarItem In AllItems.Where(Function(i) i.Visible)
                ' The side decides which edge carries the separator bar.
                DrawItem(e.Graphics, item, _itemsRight.Contains(item))
            Next
        End Sub

        Private Sub DrawItem(ByVal g As Graphics, ByVal item As StatusBarItem, ByVal onRight As Boolean)
            Dim r As Rectangle = item.DrawnRectangle
            Dim back As Color = item.BackColor
            Dim fore As Color = item.TextColor
            Dim img As Image = item.Image
            ' The order of states matters: disabled wins over pressed and pressed over hover. The
            ' hover colours apply only when HotTrack is on.
            If Not item.Enabled Then
                ' Each state image falls back to Image when it is not set.
                img = If(item.ImageDisabled, img)
            ElseIf item.LastMouseState = StatusBarItem.MouseState.Left OrElse item.LastMouseState = StatusBarItem.MouseState.Right Then
                back = item.MouseDownBackColor
                img = If(item.ImageDark, img)
            ElseIf item.LastMouseState = StatusBarItem.MouseState.MouseOver AndAlso item.HotTrack Then
                back = item.HotTrackBackColor
                fore = item.HotTrackForeColor
                img = If(item.ImageLight, img)
            End If
            Using b As New SolidBrush(back)
                g.FillRectangle(b, r)
            End Using

            Dim x As Integer = r.Left + ItemPaddingLeft
            If img IsNot Nothing Then
                ' Button images are centred across the whole width, ignoring ItemPaddingLeft.
                If item.Type = StatusBarItem.StatusItemType.Button Then x = r.Left + (r.Width - img.Width) \ 2
                g.DrawImage(img, x, AlignedTop(item, r, img.Height), img.Width, img.Height)
                x += img.Width + SpaceBetweenImageAndText
            End If
            If item.Text <> "" Then
                Dim h As Integer = TextRenderer.MeasureText(item.Text, item.Font).Height
                ' The text follows the image and the gap, or starts after the left padding when
                ' there is no image.
                TextRenderer.DrawText(g, item.Text, item.Font, New Point(x, AlignedTop(item, r, h)), fore)
            End If

            If item.ShowSeperatorBar Then
                ' Left-side bars sit just past the right edge and right-side bars just before the
                ' left edge, matching the pixel that LayoutItems reserved.
                Dim sx As Integer = If(onRight, r.Left - 1, r.Right)
                g.DrawLine(SystemPens.ControlDark, sx, r.Top + 1, sx, r.Bottom - 2)
            End If
        End Sub

        Private Shared Function AlignedTop(ByVal item As StatusBarItem, ByVal r As Rectangle, ByVal h As Integer) As Integer
            Select Case item.VerticalAlignment
                Case StatusBarItem.VerticalAlign.VAlignTop : Return r.Top
                Case StatusBarItem.VerticalAlign.VAlignBottom : Return r.Bottom - h
                ' Centred by default: r.Top 1, height 22 and a 16-pixel image give 1 + (22 - 16) \
                ' 2 = 4.
                Case Else : Return r.Top + (r.Height - h) \ 2
            End Select
        End Function

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            ' While a button is held, hover states stay frozen, so the pressed look remains until
            ' release.
            If _pressedItem IsNot Nothing Then Return
            Dim hot As StatusBarItem = ItemAt(e.Location)
            For Each item As StatusBarItem In AllItems
                ' At most one item is hot: the one that ItemAt found on top.
                Dim state As StatusBarItem.MouseState = If(item Is hot, StatusBarItem.MouseState.MouseOver, StatusBarItem.MouseState.MouseOutside)
                If item.LastMouseState <> state Then
                    item.LastMouseState = state
                    ' Only items whose state changed are repainted, and only within their
                    ' rectangles.
                    Invalidate(item.DrawnRectangle)
                End If
            Next
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)
            For Each item As StatusBarItem In AllItems
                ' Clears every hover and pressed look at once.
                item.LastMouseState = StatusBarItem.MouseState.MouseOutside
            Next
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim item As StatusBarItem = ItemAt(e.Location)
            ' Clicks on empty space or on disabled items are ignored. So are buttons other than
            ' left and right, which set no pressed item.
            If item Is Nothing OrElse Not item.Enabled Then Return
            If e.Button = MouseButtons.Left Then
                item.LastMouseState = StatusBarItem.MouseState.Left
            ElseIf e.Button = MouseButtons.Right Then
                item.LastMouseState = StatusBarItem.MouseState.Right
            Else
                Return
            End If
            _pressedItem = item
            Invalidate(item.DrawnRectangle)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim item As StatusBarItem = _pressedItem
            If item Is Nothing Then Return
            _pressedItem = Nothing
            ' Keeps which button was pressed for ItemClickedEventArgs before the state is reset.
            Dim button As StatusBarItem.MouseState = item.LastMouseState
            item.LastMouseState = StatusBarItem.MouseState.MouseOutside
            Invalidate()
            ' Releasing over another item or over empty space cancels the click, though the
            ' pressed look is still cleared.
            If ItemAt(e.Location) IsNot item Then Return
            If item.IsMenu AndAlso item.Menu IsNot Nothing Then
                ' The menu opens at the bar's bottom edge, aligned with the item's left edge,
                ' before ItemClicked is raised.
                item.Menu.Show(Me, New Point(item.DrawnRectangle.Left, Height))
            End If
            RaiseEvent ItemClicked(Me, New ItemClickedEventArgs(button, item))
        End Sub
    End Class

End Namespace
