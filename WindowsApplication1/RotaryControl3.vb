''' <summary>
''' The knob of RotaryControl2; the forms use this name for the transport, focus, preview and
''' audio knobs.
''' </summary>
Public Class RotaryControl3
    Inherits RotaryControl2
End Class
