''' <summary>
''' The choices made in the options dialogs (Form2, Form3, Form4), read by the File menu handlers
''' in Form1. Each is 1 for a dialog's first setting and 2 for its second.
''' </summary>
Module OptionFlags
    Public F1 As Integer
    Public F2 As Integer
    Public F3 As Integer
End Module
