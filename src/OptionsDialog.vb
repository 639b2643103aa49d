''' <summary>
''' Base of the options dialogs Form2, Form3 and Form4: a column of boxes that each offer two
''' settings, and an OK button that stores the choices with SetOptions and closes the dialog.
''' </summary>
Public MustInherit Class OptionsDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents OK As New System.Windows.Forms.Button

    Protected Sub New(ByVal title As String)
        MyBase.New()
        Me.Text = title
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.OK.Text = "OK"
        Me.AcceptButton = Me.OK
        Me.Controls.Add(Me.OK)
    End Sub

    ''' <summary>
    ''' Adds a box below the others with the two settings side by side, the first or the second
    ''' checked, and returns the first setting's button.
    ''' </summary>
    Protected Function AddChoice(ByVal title As String, ByVal first As String, ByVal second As String, ByVal firstChecked As Boolean) As System.Windows.Forms.RadioButton
        Dim Box As New System.Windows.Forms.GroupBox
        Dim One As New System.Windows.Forms.RadioButton
        Dim Two As New System.Windows.Forms.RadioButton
        Box.Text = title
        Box.SetBounds(12, 12 + 64 * (Me.Controls.Count - 1), 200, 56)
        One.Text = first
        One.SetBounds(12, 22, 80, 24)
        One.Checked = firstChecked
        Two.Text = second
        Two.SetBounds(100, 22, 80, 24)
        Two.Checked = Not firstChecked
        Box.Controls.Add(One)
        Box.Controls.Add(Two)
        Me.Controls.Add(Box)
        Me.OK.SetBounds(137, Box.Bottom + 12, 75, 23)
        Me.ClientSize = New System.Drawing.Size(224, Me.OK.Bottom + 12)
        Return One
    End Function

    ''' <summary>Sets F1 to F3 from the choices.</summary>
    Protected MustOverride Sub SetOptions()

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        SetOptions()
        Me.Close()
    End Sub

End Class
