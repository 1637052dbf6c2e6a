' The example host: puts one mrqMarquee on a form for each caption given on the command line,
' as designer code would, and writes a line for each event that reaches it.
Module Program

    Sub Main(args As String())
        Dim captions As String() = If(args.Length > 0, args, {"ralmeBex: a scrolling-text marquee"})
        Dim form As New Form With {.Text = "ralmeBex example", .ClientSize = New Size(400, 48 * captions.Length)}
        For i As Integer = 0 To captions.Length - 1
            Dim marquee As New ralmeBex.mrqMarquee()
            CType(marquee, ISupportInitialize).BeginInit()
            marquee.Bounds = New Rectangle(0, 48 * i, 400, 48)
            marquee.Caption = captions(i)
            ' Both looks and both speeds, one after the other.
            If i Mod 2 = 0 Then
                marquee.BorderStyle = ralmeBex.emrqBORDER_STYLE.lgMRQ_BORDER_STYLE_ASK
                marquee.MarqueeSpeed = ralmeBex.emrqMARQUEE_SPEED.lgMRQ_MARQUEE_SPEED_ASK
            Else
                marquee.BorderStyle = ralmeBex.emrqBORDER_STYLE.lgMRQ_BORDER_STYLE_NONE
                marquee.MarqueeSpeed = ralmeBex.emrqMARQUEE_SPEED.lgMRQ_MARQUEE_SPEED_CDD
            End If
            AddHandler marquee.MarqueeCycleEnd, Sub(sender As Object) Console.WriteLine("MarqueeCycleEnd: {0}", CType(sender, ralmeBex.mrqMarquee).Caption)
            AddHandler marquee.MouseDown, Sub(sender As Object, Button As Short, Shift As Short, X As Single, Y As Single) WriteMouse("MouseDown", sender, Button, Shift, X, Y)
            AddHandler marquee.MouseMove, Sub(sender As Object, Button As Short, Shift As Short, X As Single, Y As Single) WriteMouse("MouseMove", sender, Button, Shift, X, Y)
            form.Controls.Add(marquee)
            CType(marquee, ISupportInitialize).EndInit()
            marquee.Enabled = True
        Next
        Application.Run(form)
    End Sub

    Private Sub WriteMouse(name As String, sender As Object, Button As Short, Shift As Short, X As Single, Y As Single)
        Console.WriteLine("{0}: {1} Button {2} Shift {3} X {4} Y {5}", name, CType(sender, ralmeBex.mrqMarquee).Caption, Button, Shift, X, Y)
    End Sub

End Module
