''' <summary>
''' Options of the Route handler: F1 the Mark icon, F2 LockPosition, F3 ShowName.
''' </summary>
Public Class Form2
    Inherits OptionsDialog

    Dim IconSquare As System.Windows.Forms.RadioButton = AddChoice("Mark icon", "Square", "None", True)
    Dim LockTrue As System.Windows.Forms.RadioButton = AddChoice("Lock position", "true", "false", False)
    Dim ShowTrue As System.Windows.Forms.RadioButton = AddChoice("Show name", "true", "false", True)

    Public Sub New()
        MyBase.New("Route options")
    End Sub

    Protected Overrides Sub SetOptions()
        F1 = IIf(IconSquare.Checked, 1, 2)
        F2 = IIf(LockTrue.Checked, 1, 2)
        F3 = IIf(ShowTrue.Checked, 1, 2)
    End Sub

End Class
