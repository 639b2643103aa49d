''' <summary>
''' Options of the Boundary handler, as in Form2: F1 the Mark icon, F2 LockPosition, F3 ShowName.
''' </summary>
Public Class Form4
    Inherits Form2

    Public Sub New()
        MyBase.New("Boundary options", True, False)
    End Sub

End Class
