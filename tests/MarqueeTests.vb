' One test for each job of mrqMarquee, run as a host runs the control; the inner panel is read
' through the control's Controls.
Public Class MarqueeTests

    Private Shared Function Panel(marquee As mrqMarquee) As MarqueeControl
        Return CType(marquee.Controls(0), MarqueeControl)
    End Function

    Private Shared Function ShownOnForm(marquee As mrqMarquee) As Form
        Dim form As New Form()
        form.Controls.Add(marquee)
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ' Defaults applied once; a value set after BeginInit survives loading (Bug #3100).
    <Fact>
    Public Sub PutOnAFormAppliesTheDefaultsOnce()
        Dim designed As New mrqMarquee()
        CType(designed, ISupportInitialize).BeginInit()
        designed.MarqueeSpeed = emrqMARQUEE_SPEED.lgMRQ_MARQUEE_SPEED_CDD
        CType(designed, ISupportInitialize).EndInit()
        Using ShownOnForm(designed)
            Assert.Equal(emrqMARQUEE_SPEED.lgMRQ_MARQUEE_SPEED_CDD, designed.MarqueeSpeed)
            Assert.Equal(100, Panel(designed).MarqueeDelay)
            Assert.Equal(0, Panel(designed).BevelWidth)
            Assert.Equal(Constants_MarqueeStyle.MarqueeStill, Panel(designed).MarqueeStyle)
        End Using

        Dim inCode As New mrqMarquee()
        Using ShownOnForm(inCode)
            Assert.Equal(120, Panel(inCode).MarqueeDelay)
            Assert.Equal(12, Panel(inCode).MarqueeScrollAmount)
            Assert.Equal(Constants_MarqueeStyle.MarqueeStill, Panel(inCode).MarqueeStyle)
        End Using
    End Sub

    ' The colours, font and caption live on the inner panel.
    <Fact>
    Public Sub LooksAreKeptOnThePanel()
        Dim marquee As New mrqMarquee()
        Dim font As New Font("Calibri", 14.0!)
        marquee.Caption = "News"
        marquee.Font = font
        marquee.ForeColor = Color.Red
        marquee.BackColor = Color.Navy
        Assert.Equal("News", Panel(marquee).Caption)
        Assert.Same(font, Panel(marquee).Font)
        Assert.Equal(Color.Red, Panel(marquee).ForeColor)
        Assert.Equal(Color.Navy, Panel(marquee).BackColor)
    End Sub

    ' The 3D value draws a bevelled frame (border, bevel width, inner, outer), any other
    ' value takes it away.
    <Fact>
    Public Sub BorderStyleSetsAndRemovesTheFrame()
        Dim marquee As New mrqMarquee()
        Dim frame As Func(Of String) = Function() String.Join(" ", Panel(marquee).BorderWidth, Panel(marquee).BevelWidth, CInt(Panel(marquee).BevelInner), CInt(Panel(marquee).BevelOuter))
        marquee.BorderStyle = emrqBORDER_STYLE.lgMRQ_BORDER_STYLE_ASK
        Assert.Equal("2 1 1 2", frame())
        marquee.BorderStyle = emrqBORDER_STYLE.lgMRQ_BORDER_STYLE_NONE
        Assert.Equal("0 0 0 0", frame())
    End Sub

    ' The two speeds set delay and step; any other value leaves them as they were.
    <Fact>
    Public Sub MarqueeSpeedSetsDelayAndStep()
        Dim marquee As New mrqMarquee()
        marquee.MarqueeSpeed = emrqMARQUEE_SPEED.lgMRQ_MARQUEE_SPEED_CDD
        Assert.Equal(100, Panel(marquee).MarqueeDelay)
        Assert.Equal(5, Panel(marquee).MarqueeScrollAmount)

        marquee.MarqueeSpeed = CType(7, emrqMARQUEE_SPEED)
        Assert.Equal(CType(7, emrqMARQUEE_SPEED), marquee.MarqueeSpeed)
        Assert.Equal(100, Panel(marquee).MarqueeDelay)
        Assert.Equal(5, Panel(marquee).MarqueeScrollAmount)
    End Sub

    ' Enabled starts and stops the scrolling.
    <Fact>
    Public Sub EnabledStartsAndStopsTheScrolling()
        Dim marquee As New mrqMarquee()
        marquee.Enabled = True
        Assert.Equal(Constants_MarqueeStyle.MarqueeScrolling, Panel(marquee).MarqueeStyle)

        marquee.Enabled = False
        Assert.Equal(Constants_MarqueeStyle.MarqueeStill, Panel(marquee).MarqueeStyle)
        Assert.False(marquee.Enabled)
        Assert.False(Panel(marquee).Enabled)
    End Sub

    ' A full pass of the caption reaches the host as MarqueeCycleEnd from the control.
    <Fact>
    Public Sub ScrollingEndsACycle()
        Dim marquee As New mrqMarquee()
        Dim sender As Object = Nothing
        AddHandler marquee.MarqueeCycleEnd, Sub(s As Object) sender = s
        Using ShownOnForm(marquee)
            marquee.Caption = "Hi"
            marquee.Enabled = True
            Dim deadline As Date = Date.Now.AddSeconds(10)
            Do While sender Is Nothing AndAlso Date.Now < deadline
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop
        End Using
        Assert.Same(marquee, sender)
    End Sub

    ' The panel's mouse events reach the host from the control, X and Y in twips.
    <Fact>
    Public Sub MouseEventsReachTheHost()
        Dim marquee As New mrqMarquee()
        Dim seen As New List(Of String)
        AddHandler marquee.MouseDown, Sub(s As Object, b As Short, sh As Short, x As Single, y As Single) seen.Add(String.Join(" ", "down", s Is marquee, b, sh, x, y))
        AddHandler marquee.MouseMove, Sub(s As Object, b As Short, sh As Short, x As Single, y As Single) seen.Add(String.Join(" ", "move", s Is marquee, b, sh, x, y))
        Dim twips As Single = marquee.WidthTwips / marquee.Width
        Dim raise As Action(Of String, MouseButtons) =
            Sub(name, button) GetType(Control).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Panel(marquee), {New MouseEventArgs(button, 1, 10, 4, 0)})
        raise("OnMouseDown", MouseButtons.Left)
        raise("OnMouseMove", MouseButtons.Right)
        Assert.Equal({String.Join(" ", "down", True, 1, 0, 10 * twips, 4 * twips), String.Join(" ", "move", True, 2, 0, 10 * twips, 4 * twips)}, seen)
    End Sub

    ' The inner panel always fills the control.
    <Fact>
    Public Sub ThePanelFillsTheControl()
        Dim marquee As New mrqMarquee()
        marquee.Size = New Size(300, 60)
        Assert.Equal(New Rectangle(0, 0, 300, 60), Panel(marquee).Bounds)
    End Sub

End Class
