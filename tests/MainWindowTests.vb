''' <summary>
''' The main window's own jobs: it starts, File > Exit ends it, and each Help item opens its window.
''' </summary>
Public Class MainWindowTests

    <Xunit.Fact>
    Public Sub StartsAndFileExitEndsIt()
        Using App As New Program
            App.Menu(20, 87)
            Xunit.Assert.Equal(0, App.Ended())
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub ReadmeShowsTheInstructions()
        Using App As New Program
            App.Menu(45, 30)
            App.WaitFor("Readme")
            ' The read-only text box is a window of its own whose name is its text.
            Xunit.Assert.NotEmpty(Program.Run("xdotool", "search", "--onlyvisible", "--name", "Waypoint name, 48\.118, N, 125\.291, W"))
            Program.Run("wmctrl", "-c", "Readme")
            Xunit.Assert.True(Program.Gone("Readme"))
        End Using
    End Sub

    <Xunit.Theory>
    <Xunit.InlineData(49, "Please make a donation")>
    <Xunit.InlineData(68, "About CoastalCon")>
    Public Sub HelpMessageOpensAndCloses(ByVal itemY As Integer, ByVal title As String)
        Using App As New Program
            App.Menu(45, itemY)
            App.WaitFor(title)
            App.Type("", "Return")
            Xunit.Assert.True(Program.Gone(title))
        End Using
    End Sub

End Class
