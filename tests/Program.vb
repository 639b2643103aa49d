<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the built CoastCon.exe with mono on the X display, in a scratch working directory, and
''' answers its windows with xdotool as a user would: a window manager (openbox) gives the windows
''' focus, and wmctrl closes them as the title bar's close button does.
''' </summary>
Public Class Program
    Implements System.IDisposable

    Public ReadOnly Folder As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "coastcon-" & System.Guid.NewGuid().ToString("N"))
    Public ReadOnly Process As System.Diagnostics.Process
    Public ReadOnly MainWindow As String

    Shared Sub New()
        ' A second window manager on the display leaves at once; the first stays until the display ends.
        System.Diagnostics.Process.Start("openbox")
        System.Threading.Thread.Sleep(1000)
    End Sub

    Public Sub New()
        System.IO.Directory.CreateDirectory(Folder)
        Dim Start As New System.Diagnostics.ProcessStartInfo("mono", """" & System.IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "CoastCon.exe") & """")
        Start.WorkingDirectory = Folder
        Start.UseShellExecute = False
        ' Mono's file dialogs keep the last folder under HOME; each run starts from its own.
        Start.EnvironmentVariables("HOME") = Folder
        Process = System.Diagnostics.Process.Start(Start)
        MainWindow = WaitFor("CoastalCon 2\.0")
    End Sub

    ''' <summary>Runs a tool and returns what it printed; fails when it takes over 30 seconds.</summary>
    Public Shared Function Run(ByVal tool As String, ByVal ParamArray args() As String) As String
        Dim Start As New System.Diagnostics.ProcessStartInfo(tool, String.Join(" ", System.Array.ConvertAll(args, Function(a) """" & a & """")))
        Start.UseShellExecute = False
        Start.RedirectStandardOutput = True
        Dim P = System.Diagnostics.Process.Start(Start)
        Dim Output = P.StandardOutput.ReadToEndAsync()
        If Not P.WaitForExit(30000) Then
            P.Kill()
            Throw New System.TimeoutException(tool & " " & String.Join(" ", args))
        End If
        Return Output.Result.Trim()
    End Function

    ''' <summary>
    ''' Waits for a shown top-level window (the controls are windows too, named by their text) whose
    ''' whole title matches the pattern, and focuses it.
    ''' </summary>
    Public Function WaitFor(ByVal title As String) As String
        Dim Window = Run("xdotool", "search", "--sync", "--onlyvisible", "--maxdepth", "2", "--name", "^" & title & "$").Split(CChar(vbLf))(0)
        Run("xdotool", "windowactivate", "--sync", Window)
        Return Window
    End Function

    ''' <summary>Whether a shown top-level window's whole title matches the pattern.</summary>
    Public Shared Function Shows(ByVal title As String) As Boolean
        Return Run("xdotool", "search", "--onlyvisible", "--maxdepth", "2", "--name", "^" & title & "$") <> ""
    End Function

    ''' <summary>Waits up to ten seconds for no shown window to match the pattern.</summary>
    Public Shared Function Gone(ByVal title As String) As Boolean
        For I = 1 To 40
            If Not Shows(title) Then Return True
            System.Threading.Thread.Sleep(250)
        Next
        Return False
    End Function

    ''' <summary>Clicks the main menu (File at 20, Help at 45), then the item at that height.</summary>
    Public Sub Menu(ByVal x As Integer, ByVal itemY As Integer)
        Run("xdotool", "windowactivate", "--sync", MainWindow)
        Click(MainWindow, x, 10)
        System.Threading.Thread.Sleep(500)
        Click(MainWindow, x + 40, itemY)
    End Sub

    Public Sub Click(ByVal window As String, ByVal x As Integer, ByVal y As Integer)
        Run("xdotool", "mousemove", "--window", window, x.ToString(), y.ToString(), "click", "1")
    End Sub

    ''' <summary>Types the text into the window that has the focus, then presses the keys.</summary>
    Public Sub Type(ByVal text As String, ByVal ParamArray keys() As String)
        If text <> "" Then Run("xdotool", "type", "--delay", "20", text)
        For Each K In keys
            Run("xdotool", "key", K)
        Next
    End Sub

    ''' <summary>Writes the CSV as in.csv, runs the File menu item at that height and opens it.</summary>
    Public Sub Open(ByVal itemY As Integer, ByVal csv As String)
        System.IO.File.WriteAllText(System.IO.Path.Combine(Folder, "in.csv"), csv)
        Menu(20, itemY)
        WaitFor("Open")
        Type(System.IO.Path.Combine(Folder, "in.csv"), "Return")
    End Sub

    ''' <summary>
    ''' Converts the CSV with the File menu item at that height: types the name into the name
    ''' prompt, writes out.nob, clicks the choices in the options dialog (box * 10 + setting: 2 is
    ''' the first box's second setting, 11 the second box's first) and presses OK.
    ''' </summary>
    Public Sub Write(ByVal itemY As Integer, ByVal csv As String, ByVal nameTitle As String, ByVal name As String, ByVal optionsTitle As String, ByVal ParamArray choices() As Integer)
        Open(itemY, csv)
        WaitFor(nameTitle)
        Type(name, "Return")
        WaitFor("Save As")
        Type(System.IO.Path.Combine(Folder, "out.nob"), "Return")
        Dim Options = WaitFor(optionsTitle)
        For Each Choice In choices
            Click(Options, 30 + 95 * (Choice Mod 10 - 1), 46 + 64 * (Choice \ 10))
        Next
        Type("", "Return")
    End Sub

    ''' <summary>Writes out.nob as Write does, answers No to more files and returns it parsed as XML.</summary>
    Public Function Convert(ByVal itemY As Integer, ByVal csv As String, ByVal nameTitle As String, ByVal name As String, ByVal optionsTitle As String, ByVal ParamArray choices() As Integer) As System.Xml.Linq.XDocument
        Write(itemY, csv, nameTitle, name, optionsTitle, choices)
        Xunit.Assert.Equal(0, NoMoreFiles())
        Return System.Xml.Linq.XDocument.Load(System.IO.Path.Combine(Folder, "out.nob"))
    End Function

    ''' <summary>Answers the "Do you have more files?" question with No and waits for the end.</summary>
    Public Function NoMoreFiles() As Integer
        WaitFor("Do you have more files\?")
        Type("", "Tab", "Return")
        Return Ended()
    End Function

    ''' <summary>Waits for the program to end and returns its exit code.</summary>
    Public Function Ended() As Integer
        Xunit.Assert.True(Process.WaitForExit(30000), "the program did not end")
        Return Process.ExitCode
    End Function

    Public Sub Dispose() Implements System.IDisposable.Dispose
        If Not Process.HasExited Then Process.Kill()
        System.IO.Directory.Delete(Folder, True)
    End Sub

End Class
