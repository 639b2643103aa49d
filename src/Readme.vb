''' <summary>
''' The instructions shown by Help > Readme.doc, as read-only text.
''' </summary>
Public Class Readme
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox1 As New System.Windows.Forms.TextBox

    Public Sub New()
        MyBase.New()
        Me.Text = "Readme"
        Me.ClientSize = New System.Drawing.Size(520, 400)
        Me.TextBox1.Multiline = True
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        ' Dock Fill makes the text box fill the 520 by 400 client area and follow the window when
        ' it is resized, so only the vertical scroll bar is needed: long lines wrap instead of
        ' scrolling sideways.
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        ' Lines are joined with vbCrLf, the break a multiline TextBox shows as a new line. The
        ' example waypoint line is found by MainWindowTests' text search, so a change to it must
        ' be made there too.
        Me.TextBox1.Text = "This program turns a list of waypoints into a .nob file for the charting program." & vbCrLf & vbCrLf & _
        "INPUT" & vbCrLf & _
        "A comma separated values (.csv) file with one waypoint a line: name, latitude in decimal degrees, N or S, longitude in decimal degrees, E or W. For example:" & vbCrLf & vbCrLf & _
        "Waypoint name, 48.118, N, 125.291, W" & vbCrLf & vbCrLf & _
        "FILE MENU" & vbCrLf & _
        "Create a Route file: one route through the waypoints, in the order of the lines." & vbCrLf & _
        "Create a Marks file: one mark for each waypoint." & vbCrLf & _
        "Create a Boundary file: one boundary through the waypoints, in the order of the lines." & vbCrLf & vbCrLf & _
        "Each asks for the .csv file, a name, and the .nob file to write. An options dialog then sets how the marks appear: the icon (Square or None), whether their position is locked, and whether their names are shown (Route and Boundary). Press OK to write the file. You may then convert another file; answering No ends the program." & vbCrLf & vbCrLf & _
        "Open the .nob file that was written in the charting program."
        ' The text box's settings are all made before it joins the form's controls.
        Me.Controls.Add(Me.TextBox1)
    End Sub

End Class
