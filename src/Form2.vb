''' <summary>
''' Options of the Route handler: F1 the Mark icon, F2 LockPosition, F3 ShowName. Form4 asks the
''' same for the Boundary handler, with other defaults.
''' </summary>
Public Class Form2
    Inherits OptionsDialog

    Dim IconSquare As System.Windows.Forms.RadioButton
    Dim LockTrue As System.Windows.Forms.RadioButton
    Dim ShowTrue As System.Windows.Forms.RadioButton

    Public Sub New()
        Me.New("Route options", False, True)
    End Sub

    Protected Sub New(ByVal title As String, ByVal lockPosition As Boolean, ByVal showName As Boolean)
        MyBase.New(title)
        IconSquare = AddChoice("Mark icon", "Square", "None", True)
        LockTrue = AddChoice("Lock position", "true", "false", lockPosition)
        ShowTrue = AddChoice("Show name", "true", "false", showName)
    End Sub

    Protected Overrides Sub SetOptions()
        F1 = IIf(IconSquare.Checked, 1, 2)
        F2 = IIf(LockTrue.Checked, 1, 2)
        F3 = IIf(ShowTrue.Checked, 1, 2)
    End Sub

End Class
