' VisualBasic6_Support
' The one-time set-up that the VB6 support library needs before a control is built.
Friend Module VisualBasic6_Support

    ' bmInitialized
    Private bmInitialized As Boolean

    ' EnsureVB6LibraryInitialization
    ' Hands the library the screen's twips per pixel, which the twips sizes, Move and the
    ' mouse coordinates use. Runs once, however many controls are made.
    Public Sub EnsureVB6LibraryInitialization()

        ' Already run?
        If bmInitialized Then
            Exit Sub
        End If
        bmInitialized = True

        ' A twip is 1/1440 of an inch.
        Using c As New Control(), g As Graphics = c.CreateGraphics()
            CodeArchitects.VB6Library.VB6Twips.TwipsPerPixelX = 1440.0! / g.DpiX
            CodeArchitects.VB6Library.VB6Twips.TwipsPerPixelY = 1440.0! / g.DpiY
        End Using

    End Sub

End Module
