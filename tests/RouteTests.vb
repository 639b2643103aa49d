''' <summary>
''' File > Create a Route file, with the options chosen in Form2, and the file steps that the Marks
''' and Boundary handlers repeat.
''' </summary>
Public Class RouteTests

    ' It ends with a blank line, as an editor often leaves one.
    Friend Const Csv As String = "Buoy A, 48.118, N, 125.291, W" & vbCrLf & "Harbour, 48.2, N, 125.35, W" & vbCrLf & "Sydney, 33.5, S, 151.2, E" & vbCrLf & vbCrLf

    ''' <summary>The ids in a Marks list, one a line.</summary>
    Friend Shared Function References(ByVal list As System.Xml.Linq.XElement) As System.Collections.Generic.IEnumerable(Of String)
        Return list.Value.Split(CChar(vbLf)).Select(Function(r) r.Trim()).Where(Function(r) r <> "")
    End Function

    ''' <summary>The Marks hold Csv's records in order, with the chosen options.</summary>
    Friend Shared Sub AssertMarks(ByVal marks As System.Collections.Generic.List(Of System.Xml.Linq.XElement), ByVal icon As String, ByVal lock As String, ByVal showName As String)
        Xunit.Assert.Equal({"Buoy A", "Harbour", "Sydney"}, marks.Select(Function(m) m.Element("Name").Value))
        Xunit.Assert.Equal({"48.118 N 125.291 W", "48.2 N 125.35 W", "33.5 S 151.2 E"}, marks.Select(Function(m) m.Element("Position").Value))
        For Each Mark In marks
            Xunit.Assert.Equal(icon, Mark.Element("Icon").Value)
            Xunit.Assert.Equal(lock, Mark.Element("LockPosition").Value)
            Xunit.Assert.Equal(showName, Mark.Element("ShowName").Value)
        Next
    End Sub

    <Xunit.Fact>
    Public Sub WritesTheRouteWithTheChosenOptions()
        Using App As New Program
            ' Icon None, lock position true, show name false: each differs from the default.
            Dim Nob = App.Convert(30, Csv, "Enter Coastal Explorer Route Name", "Trip North", "Route options", 2, 11, 22)
            Dim Route = Nob.Root.Element("Route")
            Dim Marks = Nob.Root.Elements("Mark").ToList()
            Xunit.Assert.Equal("Trip North", Route.Element("Name").Value)
            Xunit.Assert.Equal(Marks.Select(Function(m) m.Attribute("id").Value), References(Route.Element("Marks")))
            Xunit.Assert.Equal(3, Route.Elements("RouteLeg").Where(Function(l) l.Attribute("id") IsNot Nothing).Count())
            AssertMarks(Marks, "None", "true", "false")
        End Using
    End Sub

    ''' <summary>A bad hemisphere, or a header line that Input can't read as a record.</summary>
    <Xunit.Theory>
    <Xunit.InlineData(30, "Buoy A, 48.118, X, 125.291, W")>
    <Xunit.InlineData(30, "Name, Lat, NS, Long, EW")>
    <Xunit.InlineData(49, "Name, Lat, NS, Long, EW")>
    <Xunit.InlineData(68, "Name, Lat, NS, Long, EW")>
    Public Sub BadFirstLineShowsTheErrorAndWritesNothing(ByVal itemY As Integer, ByVal firstLine As String)
        Using App As New Program
            App.Open(itemY, firstLine & vbCrLf & Csv)
            App.WaitFor("Input data ERROR")
            App.Type("", "Return")
            Xunit.Assert.Equal(0, App.NoMoreFiles())
            Xunit.Assert.Empty(System.IO.Directory.GetFiles(App.Folder, "*.nob"))
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub DefaultNameAsksAgainAndEmptyNameWritesNothing()
        Using App As New Program
            App.Open(30, Csv)
            App.WaitFor("Enter Coastal Explorer Route Name")
            App.Type("", "Return")
            App.WaitFor("Question about your route name\?")
            App.Type("", "Return")
            App.WaitFor("Enter Coastal Explorer Route Name")
            App.Type("", "BackSpace", "Return")
            Xunit.Assert.Equal(0, App.NoMoreFiles())
            Xunit.Assert.Empty(System.IO.Directory.GetFiles(App.Folder, "*.nob"))
        End Using
    End Sub

    <Xunit.Theory>
    <Xunit.InlineData(30, "Enter Coastal Explorer Route Name", "Route options")>
    <Xunit.InlineData(49, "Enter Coastal Explorer Mark Names", "Marks options")>
    <Xunit.InlineData(68, "Enter Coastal Explorer Name", "Boundary options")>
    Public Sub CancelledSaveKeepsTheEarlierFile(ByVal itemY As Integer, ByVal nameTitle As String, ByVal optionsTitle As String)
        Using App As New Program
            Dim Nob = System.IO.Path.Combine(App.Folder, "out.nob")
            App.Write(itemY, Csv, nameTitle, "First", optionsTitle)
            App.WaitFor("Do you have more files\?")
            Dim Written = System.IO.File.ReadAllText(Nob)
            ' Yes: the next file is asked for at once.
            App.Type("", "Return")
            App.WaitFor("Open")
            App.Type(System.IO.Path.Combine(App.Folder, "in.csv"), "Return")
            App.WaitFor(nameTitle)
            App.Type("Second", "Return")
            App.WaitFor("Save As")
            App.Type("", "Escape")
            Xunit.Assert.Equal(0, App.NoMoreFiles())
            Xunit.Assert.Equal(Written, System.IO.File.ReadAllText(Nob))
        End Using
    End Sub

End Class
