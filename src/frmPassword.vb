' Placeholder until the login dialog lands: only the members the build needs.
Public Class frmPassword
    Inherits Form
    Public Property PasswordType As enumPasswordTypes
    Public Sub New(Optional ByVal changeMode As Boolean = False)
    End Sub
End Class
