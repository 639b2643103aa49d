''' <summary>
''' File > Create a Marks file (options in Form3) and File > Create a Boundary file (options in
''' Form4), on the Route tests' three waypoints.
''' </summary>
Public Class MarksAndBoundaryTests

    <Xunit.Fact>
    Public Sub WritesTheMarksWithTheChosenOptions()
        Using App As New Program
            ' Lock position false, icon None: each differs from the default.
            Dim Nob = App.Convert(49, RouteTests.Csv, "Enter Coastal Explorer Mark Names", "Pots", "Marks options", 2, 12)
            Dim Marks = Nob.Root.Elements("Mark").ToList()
            Xunit.Assert.Equal(3, Nob.Root.Elements().Count())
            RouteTests.AssertMarks(Marks, "None", "false", "false")
            Xunit.Assert.All(Marks, Sub(m) Xunit.Assert.Equal("true", m.Element("ExistsOutsideCollection").Value))
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub WritesTheBoundaryWithTheChosenOptions()
        Using App As New Program
            ' Icon None, lock position false, show name true: each differs from the default.
            Dim Nob = App.Convert(68, RouteTests.Csv, "Enter Coastal Explorer Name", "Closed Area", "Boundary options", 2, 12, 21)
            Dim Boundary = Nob.Root.Element("Boundary")
            Dim Marks = Nob.Root.Elements("Mark").ToList()
            Xunit.Assert.Equal("Closed Area", Boundary.Element("Name").Value)
            Xunit.Assert.Equal(Marks.Select(Function(m) m.Attribute("id").Value), RouteTests.References(Boundary.Element("Marks")))
            RouteTests.AssertMarks(Marks, "None", "false", "true")
        End Using
    End Sub

End Class
