' Stand-in for CodeArchitects.VB6Library, the VB6 support library that no registry serves:
' only the members that ralmeBex calls, written from its callers.

Namespace CodeArchitects.VB6Library

    ' Marks a class with the ProgId it had in VB6.
    <AttributeUsage(AttributeTargets.Class)>
    Public NotInheritable Class VB6ObjectAttribute
        Inherits Attribute

        Public Sub New(progId As String)
        End Sub

    End Class

    ' Imported by the converted code; holds no constants that ralmeBex uses.
    Public NotInheritable Class VB6StaticConstantDeclarations
    End Class

    ' The screen's twips per pixel, set once by the program before its first control is built.
    Public Module VB6Twips
        Public TwipsPerPixelX As Single
        Public TwipsPerPixelY As Single
    End Module

    Public Enum VB6BorderStyleConstants
        vbBSNone = 0
    End Enum

    ' A UserControl that behaves like a VB6 one: the Initialize event, sizes in twips and a VB6
    ' border style.
    Public MustInherit Class VB6UserControl
        Inherits UserControl
        Implements ISupportInitialize

        ' True while the control's parts are being built or the designer code sets it up.
        Protected Property ObjectIsInitializing As Boolean

        ' Builds the control's parts.
        Protected MustOverride Sub InitializeComponents()

        ' VB6's Initialize event; the base raises it once the control is loaded.
        Protected MustOverride Sub UserControl_Initialize_VB6()

        Protected Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
            Me.ObjectIsInitializing = True
        End Sub

        Protected Overridable Sub EndInit() Implements ISupportInitialize.EndInit
            Me.ObjectIsInitializing = False
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            Me.UserControl_Initialize_VB6()
            MyBase.OnLoad(e)
        End Sub

        Public ReadOnly Property WidthTwips As Single
            Get
                Return Me.Width * VB6Twips.TwipsPerPixelX
            End Get
        End Property

        Public ReadOnly Property HeightTwips As Single
            Get
                Return Me.Height * VB6Twips.TwipsPerPixelY
            End Get
        End Property

        ' The control's own border: vbBSNone for none, any other value for a single line.
        Public Shadows WriteOnly Property BorderStyle As VB6BorderStyleConstants
            Set(value As VB6BorderStyleConstants)
                MyBase.BorderStyle = If(value = VB6BorderStyleConstants.vbBSNone, Windows.Forms.BorderStyle.None, Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property

    End Class

End Namespace

Namespace CodeArchitects.VB6Library.VBRUN

    ' Numbered as DockStyle is.
    Public Enum AlignConstants
        vbAlignNone = 0
    End Enum

End Namespace

Namespace CodeArchitects.VB6Library.Threed

    Public Enum Constants_Bevel
        BevelNone = 0
        BevelInset = 1
        BevelRaised = 2
    End Enum

    Public Enum Constants_MarqueeStyle
        MarqueeStill = 0
        MarqueeScrolling = 1
    End Enum

    Public Enum Constants_MarqueeDirection
        ' The caption moves from right to left.
        MarqueeRightToLeft = 0
    End Enum

End Namespace

Namespace CodeArchitects.VB6Library.Events

    Public Delegate Sub VB6EventHandler(sender As Object)
    Public Delegate Sub VB6MouseEventHandler(sender As Object, Button As Short, Shift As Short, X As Single, Y As Single)

    ' Raises the event of that name declared on the sender's class, with the sender first.
    Public NotInheritable Class VB6EventDispatcher
        Public Shared Sub Raise(sender As Object, name As String)
            Dim handler As VB6EventHandler = CType(EventFields.Handler(sender, name), VB6EventHandler)
            If handler IsNot Nothing Then handler(sender)
        End Sub
    End Class

    Public NotInheritable Class VB6MouseEventDispatcher
        Public Shared Sub Raise(sender As Object, name As String, Button As Short, Shift As Short, X As Single, Y As Single)
            Dim handler As VB6MouseEventHandler = CType(EventFields.Handler(sender, name), VB6MouseEventHandler)
            If handler IsNot Nothing Then handler(sender, Button, Shift, X, Y)
        End Sub
    End Class

    Friend Module EventFields
        ' The handlers of a Visual Basic event stand in a private field named after it.
        Function Handler(sender As Object, name As String) As [Delegate]
            Dim t As Type = sender.GetType()
            Do While t IsNot Nothing
                Dim field As FieldInfo = t.GetField(name & "Event", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
                If field IsNot Nothing Then Return CType(field.GetValue(sender), [Delegate])
                t = t.BaseType
            Loop
            Return Nothing
        End Function
    End Module

End Namespace
