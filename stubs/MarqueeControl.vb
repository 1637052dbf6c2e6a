' Stand-in for Eagle.Components.MarqueeControl, the marquee panel that no registry serves:
' only the members that ralmeBex calls, written from its callers. It draws the caption inside a
' frame of bevels and scrolls it on a timer.
Namespace Eagle.Components

    Public Class MarqueeControl
        Inherits Control

        Private WithEvents mTimer As New Timer()
        Private mCaption As String = ""
        Private mBevelInner, mBevelOuter As Constants_Bevel
        Private mBevelWidth, mBorderWidth As Integer
        Private mMarqueeStyle As Constants_MarqueeStyle
        ' Where the caption starts, from the left of the area inside the frame.
        Private mOffset As Integer

        ' Raised each time the caption has left the visible area and starts again.
        Public Event MarqueeCycleEnd()
        ' VB6 mouse events: Button 1 left, 2 right, 4 middle; Shift 1 Shift, 2 Ctrl, 4 Alt; X, Y in twips.
        Public Shadows Event MouseDown(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
        Public Shadows Event MouseMove(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

        Public Sub New()
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then mTimer.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(value As String)
                mCaption = value
                Me.Invalidate()
            End Set
        End Property

        Public Property BevelInner As Constants_Bevel
            Get
                Return mBevelInner
            End Get
            Set(value As Constants_Bevel)
                mBevelInner = value
                Me.Invalidate()
            End Set
        End Property

        Public Property BevelOuter As Constants_Bevel
            Get
                Return mBevelOuter
            End Get
            Set(value As Constants_Bevel)
                mBevelOuter = value
                Me.Invalidate()
            End Set
        End Property

        ' The width of each bevel, in pixels.
        Public Property BevelWidth As Integer
            Get
                Return mBevelWidth
            End Get
            Set(value As Integer)
                mBevelWidth = value
                Me.Invalidate()
            End Set
        End Property

        ' The width of the band between the two bevels, in pixels.
        Public Property BorderWidth As Integer
            Get
                Return mBorderWidth
            End Get
            Set(value As Integer)
                mBorderWidth = value
                Me.Invalidate()
            End Set
        End Property

        ' Milliseconds between two steps.
        Public Property MarqueeDelay As Integer
            Get
                Return mTimer.Interval
            End Get
            Set(value As Integer)
                mTimer.Interval = value
            End Set
        End Property

        ' Pixels the caption moves each step.
        Public Property MarqueeScrollAmount As Integer

        ' Only right to left, the one direction that ralmeBex uses.
        Public Property MarqueeDirection As Constants_MarqueeDirection

        ' Scrolling starts from the right edge; a still caption stands at the left.
        Public Property MarqueeStyle As Constants_MarqueeStyle
            Get
                Return mMarqueeStyle
            End Get
            Set(value As Constants_MarqueeStyle)
                mMarqueeStyle = value
                mOffset = If(value = Constants_MarqueeStyle.MarqueeScrolling, Me.TextArea().Width, 0)
                mTimer.Enabled = (value = Constants_MarqueeStyle.MarqueeScrolling)
                Me.Invalidate()
            End Set
        End Property

        Public Property Align As VBRUN.AlignConstants
            Get
                Return CType(Me.Dock, VBRUN.AlignConstants)
            End Get
            Set(value As VBRUN.AlignConstants)
                Me.Dock = CType(value, DockStyle)
            End Set
        End Property

        ' Moves and sizes the panel, in twips.
        Public Shadows Sub Move(Left As Single, Top As Single, Width As Single, Height As Single)
            Me.SetBounds(CInt(Left / VB6Twips.TwipsPerPixelX), CInt(Top / VB6Twips.TwipsPerPixelY), CInt(Width / VB6Twips.TwipsPerPixelX), CInt(Height / VB6Twips.TwipsPerPixelY))
        End Sub

        ' The area inside the frame: the outer bevel, the border and the inner bevel.
        Private Function TextArea() As Rectangle
            Dim area As Rectangle = Me.ClientRectangle
            Dim frame As Integer = mBorderWidth
            If mBevelOuter <> Constants_Bevel.BevelNone Then frame += mBevelWidth
            If mBevelInner <> Constants_Bevel.BevelNone Then frame += mBevelWidth
            area.Inflate(-frame, -frame)
            Return area
        End Function

        Private Sub mTimer_Tick(sender As Object, e As EventArgs) Handles mTimer.Tick
            Dim width As Integer = TextRenderer.MeasureText(mCaption, Me.Font).Width
            Dim visible As Integer = Me.TextArea().Width
            mOffset -= MarqueeScrollAmount
            Dim ended As Boolean = mOffset + width <= 0
            If ended Then mOffset = visible
            Me.Invalidate()
            If ended Then RaiseEvent MarqueeCycleEnd()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(Me.BackColor)
            Dim area As Rectangle = Me.ClientRectangle
            DrawBevel(g, area, mBevelOuter)
            area.Inflate(-mBorderWidth, -mBorderWidth)
            DrawBevel(g, area, mBevelInner)
            g.SetClip(area)
            Dim height As Integer = TextRenderer.MeasureText(mCaption, Me.Font).Height
            TextRenderer.DrawText(g, mCaption, Me.Font, New Point(area.Left + mOffset, area.Top + (area.Height - height) \ 2), Me.ForeColor, TextFormatFlags.NoPrefix)
            MyBase.OnPaint(e)
        End Sub

        ' Draws a bevel BevelWidth wide just inside the area and moves the area in past it.
        Private Sub DrawBevel(g As Graphics, ByRef area As Rectangle, bevel As Constants_Bevel)
            If bevel = Constants_Bevel.BevelNone Then Return
            For i As Integer = 1 To mBevelWidth
                ControlPaint.DrawBorder3D(g, area, If(bevel = Constants_Bevel.BevelRaised, Border3DStyle.RaisedInner, Border3DStyle.SunkenOuter))
                area.Inflate(-1, -1)
            Next
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim button, shift As Short, x, y As Single
            ToVB6(e, button, shift, x, y)
            RaiseEvent MouseDown(button, shift, x, y)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim button, shift As Short, x, y As Single
            ToVB6(e, button, shift, x, y)
            RaiseEvent MouseMove(button, shift, x, y)
        End Sub

        ' Turns a mouse event into VB6's Button, Shift, X and Y.
        Private Shared Sub ToVB6(e As MouseEventArgs, ByRef button As Short, ByRef shift As Short, ByRef x As Single, ByRef y As Single)
            If (e.Button And MouseButtons.Left) <> 0 Then button = button Or 1S
            If (e.Button And MouseButtons.Right) <> 0 Then button = button Or 2S
            If (e.Button And MouseButtons.Middle) <> 0 Then button = button Or 4S
            If (Control.ModifierKeys And Keys.Shift) <> 0 Then shift = shift Or 1S
            If (Control.ModifierKeys And Keys.Control) <> 0 Then shift = shift Or 2S
            If (Control.ModifierKeys And Keys.Alt) <> 0 Then shift = shift Or 4S
            x = e.X * VB6Twips.TwipsPerPixelX
            y = e.Y * VB6Twips.TwipsPerPixelY
        End Sub

    End Class

End Namespace
