''' <summary>
''' Options of the Marks handler: F1 LockPosition, F2 the Mark icon.
''' </summary>
Public Class Form3
    Inherits OptionsDialog

    Dim LockTrue As System.Windows.Forms.RadioButton
    Dim IconSquare As System.Windows.Forms.RadioButton

    Public Sub New()
        MyBase.New("Marks options")
        LockTrue = AddChoice("Lock position", "true", "false", True)
        IconSquare = AddChoice("Mark icon", "Square", "None", True)
    End Sub

    Protected Overrides Sub SetOptions()
        F1 = IIf(LockTrue.Checked, 1, 2)
        F2 = IIf(IconSquare.Checked, 1, 2)
    End Sub

End Class
