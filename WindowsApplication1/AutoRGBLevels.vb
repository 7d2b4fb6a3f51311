''' <summary>
''' Lock flags of the automatic LED level adjustment, set from the main window's check boxes.
''' </summary>
Public Class AutoRGBLevels
    Public RGBLock As Boolean = False
    Public MonoRGBlock As Boolean = False
End Class
