''' <summary>
''' File > Create a Route file, with the options chosen in Form2.
''' </summary>
Public Class RouteTests

    Friend Const Csv As String = "Buoy A, 48.118, N, 125.291, W" & vbCrLf & "Harbour, 48.2, N, 125.35, W" & vbCrLf & "Sydney, 33.5, S, 151.2, E" & vbCrLf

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

    <Xunit.Fact>
    Public Sub BadHemisphereShowsTheErrorAndWritesNothing()
        Using App As New Program
            App.Open(30, "Buoy A, 48.118, X, 125.291, W" & vbCrLf)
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

End Class
