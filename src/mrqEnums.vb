' emrqBORDER_STYLE
' The frame that mrqMarquee draws around its caption.
Public Enum emrqBORDER_STYLE
    lgMRQ_BORDER_STYLE_NONE = 0
    ' The 3D frame: a raised outer bevel around an inset inner one.
    lgMRQ_BORDER_STYLE_ASK = 1
End Enum

' emrqMARQUEE_SPEED
' The delay and step that mrqMarquee scrolls its caption with.
Public Enum emrqMARQUEE_SPEED
    lgMRQ_MARQUEE_SPEED_ASK = 0
    lgMRQ_MARQUEE_SPEED_CDD = 1
End Enum
