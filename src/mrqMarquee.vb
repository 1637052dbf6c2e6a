Imports System.Windows.Forms
Imports CodeArchitects.VB6Library
Imports CodeArchitects.VB6Library.VB6StaticConstantDeclarations
Partial Public Class mrqMarquee
    Inherits CodeArchitects.VB6Library.VB6UserControl

#Region "Local Variables ************************************************************************************"

    ' lmBorderStyle
    Private lmBorderStyle As emrqBORDER_STYLE

    ' lmMarqueeSpeed
    Private lmMarqueeSpeed As emrqMARQUEE_SPEED

    ' bmDotNetInitialized
    ' This variable is used to ensure that the UserControl_Initialize event is
    ' properly called if it occurs in VB6 code, and not in .NET code.
    ' Visual Basic 6 calls the UserControl_Initialize event when an instance of
    ' a Control is created.
    ' Visual Basic .NET calls the Control's New constructor to create the instance.
    ' Visual Basic .NET automatically calls InitializeComponent() from the constructor
    ' to initialize items defined in the control's .Designer.vb file.
    ' This variable allows the common code for both events to be moved to a single
    ' routine called by both places, so that the routine logic is only written once.
    Private bmDotNetInitialized As Boolean

#End Region

    ' BackColor
    Public Overloads Property BackColor() As Color
        Get
            ' Colors, font and caption live only on the inner panel, and no separate copy is kept.
            Return Me.panMarquee.BackColor
        End Get
        Set(ByVal value As Color)
            Me.panMarquee.BackColor = value
        End Set
    End Property

    ' BorderStyle
    Public Overloads Property BorderStyle() As emrqBORDER_STYLE
        Get
            Return Me.lmBorderStyle
        End Get
        Set(ByVal value As emrqBORDER_STYLE)

            ' Run
            Me.lmBorderStyle = value

            ' What border style?
            Select Case value

                ' Case is 3D
                Case emrqBORDER_STYLE.lgMRQ_BORDER_STYLE_ASK

                    Me.panMarquee.BorderWidth = 2
                    Me.panMarquee.BevelWidth = 1
                    Me.panMarquee.BevelInner = CodeArchitects.VB6Library.Threed.Constants_Bevel.BevelInset
                    Me.panMarquee.BevelOuter = CodeArchitects.VB6Library.Threed.Constants_Bevel.BevelRaised

                ' Every value other than the 3D one, including NONE, removes the border and both
                ' bevels.
                Case Else

                    Me.panMarquee.BorderWidth = 0
                    Me.panMarquee.BevelWidth = 0
                    Me.panMarquee.BevelInner = CodeArchitects.VB6Library.Threed.Constants_Bevel.BevelNone
                    Me.panMarquee.BevelOuter = CodeArchitects.VB6Library.Threed.Constants_Bevel.BevelNone

            End Select

        End Set
    End Property

    ' Caption
    Public Overloads Property Caption() As String
        Get
            Return Me.panMarquee.Caption
        End Get
        Set(ByVal value As String)
            Me.panMarquee.Caption = value
        End Set
    End Property

    ' Enabled
    Public Overloads Property Enabled() As Boolean
        Get
            ' The setter keeps the base control and the panel in step, so set Enabled here rather
            ' than on the panel.
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)

            If value Then
                ' The marquee scrolls while the control is enabled and stands still otherwise.
                Me.panMarquee.MarqueeStyle = CodeArchitects.VB6Library.Threed.Constants_MarqueeStyle.MarqueeScrolling
            Else
                Me.panMarquee.MarqueeStyle = CodeArchitects.VB6Library.Threed.Constants_MarqueeStyle.MarqueeStill
            End If

            MyBase.Enabled = value
            Me.panMarquee.Enabled = value

        End Set
    End Property

    ' Font
    Public Overloads Property Font() As Font
        Get
            Return Me.panMarquee.Font
        End Get
        Set(ByVal value As Font)
            Me.panMarquee.Font = value
        End Set
    End Property

    ' ForeColor
    Public Overloads Property ForeColor() As Color
        Get
            Return Me.panMarquee.ForeColor
        End Get
        Set(ByVal value As Color)
            Me.panMarquee.ForeColor = value
        End Set
    End Property

    ' MarqueeSpeed
    Public Overloads Property MarqueeSpeed() As emrqMARQUEE_SPEED
        Get
            Return Me.lmMarqueeSpeed
        End Get
        Set(ByVal value As emrqMARQUEE_SPEED)

            Me.lmMarqueeSpeed = value

            ' Only the two listed speeds change the panel. Any other value leaves the previous
            ' delay and step in place, while the getter still reports the new value.
            Select Case value

                Case emrqMARQUEE_SPEED.lgMRQ_MARQUEE_SPEED_ASK

                    ' A delay of 120 with a step of 12 moves the text further per tick than the
                    ' other speed's 100 and 5.
                    Me.panMarquee.MarqueeDelay = 120
                    Me.panMarquee.MarqueeScrollAmount = 12

                Case emrqMARQUEE_SPEED.lgMRQ_MARQUEE_SPEED_CDD

                    Me.panMarquee.MarqueeDelay = 100
                    Me.panMarquee.MarqueeScrollAmount = 5

            End Select

        End Set
    End Property

#Region "VB6-Like Control Events ****************************************************************************"

    Public Event MarqueeCycleEnd As CodeArchitects.VB6Library.Events.VB6EventHandler
    Private Sub panMarquee_MarqueeCycleEnd() Handles panMarquee.MarqueeCycleEnd
        ' Passing Me makes the host see this control as the sender, not the inner panel.
        CodeArchitects.VB6Library.Events.VB6EventDispatcher.Raise(Me, "MarqueeCycleEnd")
    End Sub

    Public Event MouseDown As CodeArchitects.VB6Library.Events.VB6MouseEventHandler
    Private Sub panMarquee_MouseDown(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single) Handles panMarquee.MouseDown
        CodeArchitects.VB6Library.Events.VB6MouseEventDispatcher.Raise(Me, "MouseDown", Button, Shift, X, Y)
    End Sub

    Public Event MouseMove As CodeArchitects.VB6Library.Events.VB6MouseEventHandler
    Private Sub panMarquee_MouseMove(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single) Handles panMarquee.MouseMove
        CodeArchitects.VB6Library.Events.VB6MouseEventDispatcher.Raise(Me, "MouseMove", Button, Shift, X, Y)
    End Sub

#End Region

    ' BeginInit
    ' Bug #3100
    Protected Overrides Sub BeginInit()
        MyBase.BeginInit()

        ' Defaults are applied here at the start of initialization. The flag checked in
        ' UserControl_Initialize_VB6 turns any later call into a no-op.
        Me.UserControl_Initialize_VB6()

    End Sub

    ' UserControl_Initialize_VB6
    ' Bug #3100
    Protected Overrides Sub UserControl_Initialize_VB6()

        ' Already run?
        If Me.bmDotNetInitialized Then
            ' Applies the defaults only once. Without this check, a second call would put
            ' BorderStyle and MarqueeSpeed back to their defaults after the host had already set
            ' them.
            Exit Sub
        End If

        ' Set Flag
        Me.bmDotNetInitialized = True

        ' Default Property
        Me.BorderStyle = emrqBORDER_STYLE.lgMRQ_BORDER_STYLE_NONE
        Me.MarqueeSpeed = emrqMARQUEE_SPEED.lgMRQ_MARQUEE_SPEED_ASK

        ' Need to be distincted here since the new non-unicode Version 6
        Me.panMarquee.Align = CodeArchitects.VB6Library.VBRUN.AlignConstants.vbAlignNone
        Me.panMarquee.MarqueeDirection = CodeArchitects.VB6Library.Threed.Constants_MarqueeDirection.MarqueeRightToLeft
        ' Scrolling starts switched off, as the Enabled setter leaves it when disabled. It only
        ' starts once Enabled is set to True.
        Me.panMarquee.MarqueeStyle = CodeArchitects.VB6Library.Threed.Constants_MarqueeStyle.MarqueeStill
        ' The base control never draws a border, so the only visible frame is the panel's bevel,
        ' chosen through BorderStyle.
        MyBase.BorderStyle = CodeArchitects.VB6Library.VB6BorderStyleConstants.vbBSNone

    End Sub

    ' UserControl_Resize
    Private Sub UserControl_Resize() Handles MyBase.Resize

        ' Run
        Me.panMarquee.Move(0, 0, Me.WidthTwips, Me.HeightTwips)

    End Sub

End Class
