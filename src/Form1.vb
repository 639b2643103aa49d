' Turns a comma-separated waypoint file into an XML navigation-object file in one of three shapes:
' a route, a set of marks or a boundary, each built by its own menu handler. Each handler takes
' the same path: it checks the first record, asks for a name and an output path, shows a modal
' dialog, counts the records, and then re-reads the input to write one element per record. Between
' those passes each record gets a random reference id, written to a scratch file named RefNoFile
' and read back in the same order. That order is what ties each entry in a route's or boundary's
' Marks list to the Mark element of the same record. The handlers share the class fields and fixed
' file numbers: 1 for the input, 2 for the output and 3 for the scratch file, which the 9999 label
' closes on every exit path before asking whether to convert another file.
Imports System
Imports System.Math
Imports System.IO
Imports Microsoft.VisualBasic.FileSystem

Public Class Form1

    ''' <summary>
    ''' InitializeComponent runs first so that the dialogs and menu items used by the handlers below
    ''' exist before any click can reach them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Holds the XML lines being built, indexed 0 to 26. Each converter lays out its own slots
    ''' (route 1 to 25, marks 1 to 15, boundary 1 to 20). Each one assigns every slot it prints
    ''' during the same run before printing it, so values left over from another converter's layout
    ''' never reach the output.
    ''' </summary>
    Dim A(26) As String
    Dim RefNoFile As String
    Dim Number As String
    Dim NumberText As String
    ''' <summary>
    ''' Hold the latitude and longitude of the record Input read most recently. Every pass over the
    ''' input overwrites these, along with Number, N and W, so after the counting pass they hold the
    ''' last record, not the first.
    ''' </summary>
    Dim LatDeg As Decimal
    Dim LongDeg As Decimal
    Dim LatDegText As String
    Dim LongDegText As String
    ''' <summary>
    ''' Templates in braced GUID form. Each run resets both from the literal and then overwrites
    ''' their hex positions with random decimal digits.
    ''' </summary>
    Dim ID As String
    Dim ID2 As String
    ''' <summary>
    ''' Hemisphere letters read with each record: N follows the latitude and W follows the
    ''' longitude. Only N is tested by the first-record check, which accepts N or S.
    ''' </summary>
    Dim N As String
    Dim W As String
    ''' <summary>
    ''' Reference id for one record. A single buffer is refilled for each record and written to
    ''' RefNoFile after each fill.
    ''' </summary>
    Dim refnoValue As String
    Dim NewNo As String
    ''' <summary>
    ''' Loop counters kept as fields and shared by the three converters. Every loop sets its own
    ''' start value, so nothing carries from one loop to the next.
    ''' </summary>
    Dim k As Integer
    Dim c As Integer
    Dim b As Integer
    Dim z As Integer
    ''' <summary>
    ''' The name the user typed. The route and boundary converters write it, escaped, into a Name
    ''' element, while the marks converter only tests it for empty or default.
    ''' </summary>
    Dim route As String

    ''' <summary>
    ''' Clicking the File menu itself does nothing; conversions start from the Run, Marks and
    ''' Boundary handlers.
    ''' </summary>
    Private Sub MenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenFile.Click

    End Sub


    ''' <summary>
    ''' Converts one or more CSV files into a route. The output holds a Route whose Marks list has
    ''' one reference id per record, one RouteLeg per record, and then one Mark element per record
    ''' carrying the matching id. The outer Do repeats until the user answers No to the closing
    ''' question. End then shuts down the whole application instead of returning to the form.
    ''' </summary>
    Private Sub MenRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenRun.Click

        Dim Form2 As Form2
        Dim ans As MsgBoxResult
        Dim C1 As MsgBoxResult

        ' Each pass handles one file. A cancelled open dialog skips the whole If block but still
        ' reaches the 9999 cleanup and the next-file question.
        Do
            ' The designer sets the same Filter; this assignment sets it again before every
            ' display.
            OpenFileDialog1.Filter = "comma seperated values (*.csv) | *.csv"

            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                'check to be sure that the data needs to be converted to decimal
                'degrees before proceeding on

                FileOpen(1, OpenFileDialog1.FileName, OpenMode.Input)
                ' Input reads one comma-separated field per call, so these five calls take exactly
                ' one record: name, latitude, hemisphere, longitude, hemisphere. A first line that they
                ' can't read, such as a header or an empty file, leaves N empty for the message below.
                Try
                    Input(1, Number)
                    Input(1, LatDeg)
                    Input(1, N)
                    Input(1, LongDeg)
                    Input(1, W)
                Catch
                    ' An empty N fails the N-or-S test below, so any exception while reading the
                    ' first record leads to the format message instead of escaping the handler.
                    N = ""
                End Try

                ' Text copies let the error message echo what the first record produced. Fields
                ' that a failed Input never reached keep whatever they held before.
                NumberText = Number
                LatDegText = LatDeg
                LongDegText = LongDeg

                ' Only the latitude hemisphere decides. For example, "Waypoint name, 48.118, N,
                ' 125.291, W" passes with N = "N", while a record with E in the third field fails
                ' even if the rest is valid. The fifth field is never tested.
                If N = "N" Or N = "S" Then
                    GoTo goahead
                Else

                    Dim msg As String
                    msg = "Your input file does not appear to be in the correct format." & vbLf & vbLf & "The first line of your data should look similar to this:" & vbLf & vbLf & _
                    "Waypoint name, 48.118, N, 125.291, W" & vbLf & vbLf & vbLf & "The first line of your data looks like this:" & vbLf & vbLf & _
                     NumberText & ", " & LatDegText & ", " & N & ", " & LongDegText & ", " & W & vbLf & vbLf & vbLf & "Please correct your input data.  " & _
                      "If you need help, see the Readme.doc in the Help Menu." & vbLf & vbLf & "This run will now terminate."
                    ' A Critical box has only an OK button, so the Select below sends the user to
                    ' cleanup with no output file opened.
                    Dim button As MsgBoxResult = MsgBox(msg, MsgBoxStyle.Critical, _
                        "Input data ERROR")

                Select button
                    Case MsgBoxResult.Ok
                        GoTo 9999
                End Select
                End If
' Reached only when the first record passed. File 1 is closed here so the counting pass can reopen
' it from the start.
goahead:

                FileClose(1)

                ' end of comma seperated values format check

                Dim Prompt As String
                Dim DefaultResponse As String


                ' Asks until a name is accepted. Cancel or an empty entry returns "" and ends this
                ' file's run, and any text other than the default exits the loop at once. The
                ' default text needs an explicit Yes; No is the preselected button through
                ' DefaultButton2 and asks again.
                Do

                    Prompt = "Enter the name that you would like Coastal Explorer to call this route"
                    DefaultResponse = InputBox(Prompt, "Enter Coastal Explorer Route Name", "Route Name")
                    route = DefaultResponse

                    If route = "" Then GoTo 9999
                    If route <> "Route Name" Then Exit Do

                    Dim msg2 As String
                    msg2 = "You are about to give your route the default route name of Route Name.  Do you really wish to do this?"
                    ans = MsgBox(msg2, MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Question about your route name?")
                Loop Until ans = MsgBoxResult.Yes


                SaveFileDialog1.Filter = "Nob files (*.nob | *.nob"

                If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then GoTo 9999
                ' With Cancel or no file name nothing is written and the run goes to cleanup.
                If SaveFileDialog1.FileName = "" Then GoTo 9999

                ' OpenMode.Output creates the chosen file or empties an existing one, so a run
                ' that stops at a later jump to 9999 leaves a partly written file.
                FileOpen(2, SaveFileDialog1.FileName, OpenMode.Output)

                ' The scratch file for reference ids is opened by bare name, so it sits in the
                ' process's current directory and is overwritten on every run.
                FileOpen(3, "RefNoFile", OpenMode.Output)

                ' Both templates are reset from the literal on every run, so the digit loops
                ' always start from the same layout. The braces are at positions 1 and 38 and the
                ' hyphens at 10, 15, 20 and 25.
                ID = "{713626bb-b304-4870-9d96-e2691714999c}"
                ID2 = "{713626bb-b304-4870-9d96-e2691714999c}"

                ' Route layout: slots 1, 2, 4 and 6 open the collection and the Marks list, 8 and
                ' 9 finish each RouteLeg, 10 to 13 close the Route, 14 to 24 form one Mark
                ' element, and 25 closes the collection.
                A(1) = "<?xml version=""1.0""?>"
                A(2) = "<NavObjectCollection>"
                A(3) = "<Route created=""20090605T165320Z"" id=""{756bbb7e-74a1-4f44-9bc0-3b83207ea8bb}""> "
                A(4) = "<Marks>"
                A(5) = "{713626bb-b304-4870-9d96-e2691714999c}"
                A(6) = "</Marks>"
                'insert <refno>
                A(8) = "<PlannedSpeed>5.00 kn</PlannedSpeed>"
                A(9) = "</RouteLeg>"
                A(10) = "<DirectionArrows>false</DirectionArrows>"
                ' TotalLength is written as this fixed text; nothing here computes it from the
                ' positions.
                A(11) = "<TotalLength>53.31 NM</TotalLength>"
                ' SecurityElement.Escape turns XML-special characters into entities. A name typed
                ' as Bay & Inlet is written as Bay &amp; Inlet, so the element still parses.
                A(12) = "<Name>" & System.Security.SecurityElement.Escape(route) & "</Name>"
                A(13) = "</Route>"
                ' The final loop replaces this slot for every record before it is printed, so
                ' these first-record values never reach the file. The same holds for slot 22.
                A(15) = "<Position>" & LatDeg & N & LongDeg & W & "</Position>"
                A(16) = "<Icon>Square</Icon>"
                A(17) = "<ArrivalCircleRadius>0.05 NM</ArrivalCircleRadius>"
                A(18) = "<ShowName>true</ShowName>"
                A(19) = "<RangeCircleRadius>0 NM</RangeCircleRadius>"
                A(20) = "<NameOffset>0,8</NameOffset>"
                A(21) = "<DescriptionOffset>0,24</DescriptionOffset>"
                A(22) = "<Name>" & NumberText & "</Name>"
                A(23) = "<LockPosition>false</LockPosition>"
                A(24) = "</Mark>"
                A(25) = "</NavObjectCollection>"


                ' Form2 is shown modally, so the flag checks below run only after it closes.
                Form2 = New Form2
                Form2.ShowDialog()


                'these three sections are for the Mark optional settings

                If F1 = 1 Then A(16) = "<Icon>Square</Icon>"
                ' Each flag chooses between two fixed lines for one slot: the first flag for the
                ' icon, the second for the lock, and the third for show-name. Any value other than
                ' 1 or 2 keeps the template defaults of Square, false and true.
                If F1 = 2 Then A(16) = "<Icon>None</Icon>"
                If F2 = 1 Then A(23) = "<LockPosition>true</LockPosition>"
                If F2 = 2 Then A(23) = "<LockPosition>false</LockPosition>"
                If F3 = 1 Then A(18) = "<ShowName>true</ShowName>"
                If F3 = 2 Then A(18) = "<ShowName>false</ShowName>"


                ' Fills ID's hex positions with random decimal digits. Int(Rnd() * 10) gives one
                ' digit from 0 to 9, and Mid$ puts it at position k. The loops cover 2-9, 11-14,
                ' 17-19, 21-24 and 26-37, so the braces, the four hyphens and the character at
                ' position 16 keep their template values.
                For k = 2 To 9
                    Randomize()
                    NewNo = Int(Rnd() * 10)
                    Mid$(ID, k) = NewNo
                Next

                For k = 11 To 14
                    Randomize()
                    NewNo = Int(Rnd() * 10)
                    Mid$(ID, k) = NewNo
                Next

                For k = 17 To 19
                    Randomize()
                    NewNo = Int(Rnd() * 10)
                    Mid$(ID, k) = NewNo
                Next

                For k = 21 To 24
                    Randomize()
                    NewNo = Int(Rnd() * 10)
                    Mid$(ID, k) = NewNo
                Next

                For k = 26 To 37
                    Randomize()
                    NewNo = Int(Rnd() * 10)
                    Mid$(ID, k) = NewNo
                Next


                ' In this counting pass, five Input calls consume one record, so LNI ends as the
                ' number of records. An empty file gives LNI = 0, and a blank last line is not counted.
                Dim LNI As Integer = 0
                    FileOpen(1, OpenFileDialog1.FileName, OpenMode.Input)

                    ' Reading Number first and then testing EOF again means a file that ends right
                    ' after a name field stops the count without reading further.
                    Do Until EOF(1)
                        Input(1, Number)
                        If EOF(1) Then Exit Do
                        Input(1, LatDeg)
                        Input(1, N)
                        Input(1, LongDeg)
                        Input(1, W)
                        LNI = LNI + 1
                    Loop
                    FileClose(1)

                    ' Template for each reference id, with no braces. Digits fill positions 1-8,
                    ' 10-13, 16-18, 20-23 and 25-36, leaving the hyphens at 9, 14, 19 and 24 and
                    ' the 4 at position 15 in place.
                    refnoValue = "00000000-0000-4000-0000-000000000000"
                    ' One id per counted record. Every fill rewrites all digit positions, so
                    ' reusing the buffer carries no digits from one record to the next. For LNI =
                    ' 3, three ids go to RefNoFile in order.
                    For z = 1 To LNI
                        For k = 1 To 8
                            Randomize()
                            NewNo = Int(Rnd() * 10)
                            Mid$(refnoValue, k) = NewNo
                        Next
                        For k = 10 To 13
                            Randomize()
                            NewNo = Int(Rnd() * 10)
                            Mid$(refnoValue, k) = NewNo
                        Next
                        For k = 16 To 18
                            Randomize()
                            NewNo = Int(Rnd() * 10)
                            Mid$(refnoValue, k) = NewNo
                        Next
                        For k = 20 To 23
                            Randomize()
                            NewNo = Int(Rnd() * 10)
                            Mid$(refnoValue, k) = NewNo
                        Next
                        For k = 25 To 36
                            Randomize()
                            NewNo = Int(Rnd() * 10)
                            Mid$(refnoValue, k) = NewNo
                        Next
                    ' Write stores the id as a quoted, delimited field. Input on file 3 later
                    ' reads the ids back one field at a time, in this order and with the quotes
                    ' removed, and the braces are added only when an id is printed.
                    Write(3, refnoValue)
                Next

                ' RefNoFile must be closed here because it is reopened for input on the same file
                ' number 3.
                FileClose(3)


                ' Refno runs from 0 to LNI and is filled from index 1, so Refno(c) belongs to the
                ' c-th record.
                Dim Refno(LNI) As String

                PrintLine(2, A(1))
                PrintLine(2, A(2))
                ' The opening Route tag is built from the freshly filled ID.
                PrintLine(2, "<Route created=""20090605T165320Z"" id=""" & ID & """>")
                PrintLine(2, A(4))


                FileOpen(3, "RefNoFile", OpenMode.Input)

                ' Reads the ids back in write order and lists each one, braced, inside Marks. The
                ' c-th Mark written later takes Refno(c), so each list entry names the Mark built
                ' from the same input record. With two records, ids r1 and r2 are listed here, and
                ' then come the Marks with ids {r1} and {r2}.
                For b = 1 To LNI
                    Input(3, Refno(b))
                    PrintLine(2, "{" & Refno(b) & "}")
                Next

                PrintLine(2, A(6))

                FileClose(3)

                ' Reopens RefNoFile and the input. An EOF on file 3 means no ids were written, as
                ' when LNI = 0, so the run jumps to cleanup and nothing after the Marks list is
                ' written.
                FileOpen(3, "RefNoFile", OpenMode.Input)

                FileOpen(1, OpenFileDialog1.FileName, OpenMode.Input)

                c = 0

                If EOF(3) Then
                    GoTo 9999
                End If

                Input(3, NewNo)

                ' Writes one RouteLeg per record, each with a fresh ID2 whose digits fill the same
                ' positions as ID's. The leg lines themselves do not depend on the record's data.
                For c = 1 To LNI
                    For k = 2 To 9
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(ID2, k) = NewNo
                    Next

                    For k = 11 To 14
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(ID2, k) = NewNo
                    Next

                    For k = 17 To 19
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(ID2, k) = NewNo
                    Next

                    For k = 21 To 24
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(ID2, k) = NewNo
                    Next

                    For k = 26 To 37
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(ID2, k) = NewNo
                    Next


                    PrintLine(2, "<RouteLeg created=""20090605T165321Z"" id=""" & ID2 & """>")
                    PrintLine(2, A(8))
                    PrintLine(2, A(9))
                Next

                PrintLine(2, A(10))
                PrintLine(2, A(11))
                PrintLine(2, A(12))
                ' The Route closes before any Mark is written, so the Marks follow it as siblings
                ' inside the collection, linked only by the ids in the Marks list.
                PrintLine(2, A(13))

                FileClose(1)

                ' Closing and reopening file 1 makes Input start again at the first record.
                ' Reading exactly LNI records keeps record c in step with Refno(c).
                FileOpen(1, OpenFileDialog1.FileName, OpenMode.Input)
                For c = 1 To LNI
                    Input(1, Number)
                    Input(1, LatDeg)
                    Input(1, N)
                    Input(1, LongDeg)
                    Input(1, W)
                    NumberText = Number

                    ' Only slots 14, 15 and 22 change per record. Slots 16 to 24 keep the options
                    ' chosen above, so every Mark shares the same icon, lock and show-name
                    ' settings.
                    A(14) = "<Mark created=""20090605T165321Z"" id=""{" & Refno(c) & "}"">"
                    ' With the sample record "48.118, N, 125.291, W" this gives <Position>48.118 N
                    ' 125.291 W</Position>, with spaces between the four parts.
                    A(15) = ("<Position>" & LatDeg & " " & N & " " & LongDeg & " " & W & _
                            "</Position>")
                    A(22) = "<Name>" & System.Security.SecurityElement.Escape(NumberText) & "</Name>"

                    For b = 14 To 24
                        PrintLine(2, A(b))
                    Next

                Next

                ' Closes the collection; this is the last line of a complete route file.
                PrintLine(2, A(25))
                FileClose(RefNoFile)
            End If

9999:

            ' Cleanup for this pass, reached by the normal path and by every GoTo 9999, runs
            ' before the next-file question.
            FileClose(3)
            FileClose(2)
            FileClose(1)

            Dim Prompt1 As String

            Prompt1 = "Do you wish to convert another file into a Coastal Explorer Route?"
            ' Yes restarts the outer loop at the open dialog. Field values from this file carry
            ' into the next run, but that run reassigns every template slot it prints before
            ' printing it.
            C1 = MsgBox(Prompt1, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, _
                                  "Do you have more files?")
        Loop While C1 = MsgBoxResult.Yes


        End

    End Sub


    ''' <summary>
    ''' Leaves e.Cancel unset, so the open dialog accepts whatever file was chosen.
    ''' </summary>
    Private Sub OpenFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk

    End Sub

    ''' <summary>
    ''' Leaves e.Cancel unset, so the save dialog accepts whatever path was chosen.
    ''' </summary>
    Private Sub SaveFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk

    End Sub

    ''' <summary>
    ''' End stops the whole application at once, without the form's normal closing.
    ''' </summary>
    Private Sub MenExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenExit.Click
        End

    End Sub

    ''' <summary>
    ''' Shows a fixed information box; nothing in the conversions depends on it.
    ''' </summary>
    Private Sub MenAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenAbout.Click
        Dim info As String
        info = "This program was writen by John Sample (now retired)" & vbCrLf & vbCrLf & "Harbor Cooperative Example" & vbCrLf & "P.O. Box 1000" & vbCrLf & "Sampleton, CA 00000" & vbCrLf & vbCrLf & "555-0100" & vbCrLf & vbCrLf & _
        "contact@harborcoop.example" & vbCrLf & vbCrLf & _
        "Version 2.0"
        MsgBox(info, MsgBoxStyle.Information, _
                "About CoastalCon")

    End Sub

    ''' <summary>
    ''' Opens the Readme form modally; this handler returns when it closes.
    ''' </summary>
    Private Sub MenReadme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenReadme.Click
        Dim Help As Readme
        Help = New Readme
        Help.ShowDialog()

    End Sub

    ''' <summary>
    ''' Converts one or more CSV files into a flat list of Mark elements directly under
    ''' NavObjectCollection, with no Route, Boundary or Marks list. It takes the same steps as the
    ''' route converter (first-record check, name prompt, save path, modal Form3, ids). The name is
    ''' only tested and never written.
    ''' </summary>
    Private Sub MenMarks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenMarks.Click

        Dim ans As MsgBoxResult
        Dim Form3 As Form3
        Dim C1 As MsgBoxResult

        Do
            OpenFileDialog1.Filter = "comma seperated values (*.csv) | *.csv"

            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                'check to be sure that the data needs to be converted to decimal
                'degrees before proceeding on

                FileOpen(1, OpenFileDialog1.FileName, OpenMode.Input)
                Try
                    Input(1, Number)
                    Input(1, LatDeg)
                    Input(1, N)
                    Input(1, LongDeg)
                    Input(1, W)
                Catch
                    N = ""
                End Try

                NumberText = Number
                LatDegText = LatDeg
                LongDegText = LongDeg

                If N = "N" Or N = "S" Then
                    GoTo goahead
                Else

                    Dim msg As String
                    msg = "Your input file does not appear to be in the correct format." & vbLf & vbLf & "The first line of your data should look similar to this:" & vbLf & vbLf & _
                    "Waypoint name, 48.118, N, 125.291, W" & vbLf & vbLf & vbLf & "The first line of your data looks like this:" & vbLf & vbLf & _
                     NumberText & ", " & LatDegText & ", " & N & ", " & LongDegText & ", " & W & vbLf & vbLf & vbLf & "Please correct your input data.  " & _
                      "If you need help, see the Readme.doc in the Help Menu." & vbLf & vbLf & "This run will now terminate."
                    Dim button As MsgBoxResult = MsgBox(msg, MsgBoxStyle.Critical, _
                        "Input data ERROR")

                    Select button
                        Case MsgBoxResult.Ok
                            GoTo 9999
                    End Select
                End If
goahead:

                FileClose(1)

                ' end of comma seperated values format check

                Dim Prompt As String
                Dim DefaultResponse As String

                Do
                    Prompt = "Enter the name that you would like Coastal Explorer to call this set of Marks"
                    DefaultResponse = InputBox(Prompt, "Enter Coastal Explorer Mark Names", "Marks Name")
                    
                    route = DefaultResponse
                    ' Cancel or an empty entry ends this file's run here, before any output file
                    ' is opened.
                    If route = "" Then GoTo 9999
                    If route <> "Marks Name" Then Exit Do

                    Dim msg2 As String
                    msg2 = "You are about to give your Marks the default route name of Marks Name.  Do you really wish to do this?"
                    ans = MsgBox(msg2, MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Question about your route name?")
                Loop Until ans = MsgBoxResult.Yes


                SaveFileDialog1.Filter = "Nob files (*.nob | *.nob"

                If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then GoTo 9999
                If SaveFileDialog1.FileName = "" Then GoTo 9999

                FileOpen(2, SaveFileDialog1.FileName, OpenMode.Output)

                FileOpen(3, "RefNoFile", OpenMode.Output)

                ID = "{713626bb-b304-4870-9d96-e2691714999c}"
                ID2 = "{713626bb-b304-4870-9d96-e2691714999c}"

                ' Marks layout: slots 3 to 14 form one Mark element printed once per record, and
                ' slots 1, 2 and 15 open and close the collection.
                A(1) = "<?xml version=""1.0""?>"
                A(2) = "<NavObjectCollection>"
                ' Replaced per record before printing, like slots 3 and 12.
                A(4) = "<Position>" & LatDeg & N & LongDeg & W & "</Position>"
                A(5) = "<Icon>Square</Icon>"
                A(6) = "<ArrivalCircleRadius>0.05 NM</ArrivalCircleRadius>"
                A(7) = "<ShowName>false</ShowName>"
                A(8) = "<RangeCircleRadius>0 NM</RangeCircleRadius>"
                A(9) = "<NameOffset>0,8</NameOffset>"
                A(10) = "<DescriptionOffset>0,24</DescriptionOffset>"
                ' This slot appears only in the marks layout; the Mark blocks of the route and
                ' boundary layouts have no such line.
                A(11) = "<ExistsOutsideCollection>true</ExistsOutsideCollection>"
                A(12) = "<Name>" & NumberText & "</Name>"
                A(13) = "<LockPosition>true</LockPosition>"
                A(14) = "</Mark>"
                A(15) = "</NavObjectCollection>"


                Form3 = New Form3
                ' Form3 is shown modally, so the flag checks below run only after it closes.
                Form3.ShowDialog()

                'these two sections are for the Mark optional settings


                If F1 = 1 Then A(13) = "<LockPosition>true</LockPosition>"
                ' In this layout the first flag chooses the lock line and the second the icon
                ' line. Values other than 1 or 2 leave the lock true and the icon Square.
                If F1 = 2 Then A(13) = "<LockPosition>false</LockPosition>"
                If F2 = 1 Then A(5) = "<Icon>Square</Icon>"
                If F2 = 2 Then A(5) = "<Icon>None</Icon>"

                '********************************************************************************
                'get a refno
                '*********************************************************************************



                For k = 2 To 9
                    Randomize()
                    NewNo = Int(Rnd() * 10)
                    Mid$(ID, k) = NewNo
                Next

                For k = 11 To 14
                    Randomize()
                    NewNo = Int(Rnd() * 10)
                    Mid$(ID, k) = NewNo
                Next

                For k = 17 To 19
                    Randomize()
                    NewNo = Int(Rnd() * 10)
                    Mid$(ID, k) = NewNo
                Next

                For k = 21 To 24
                    Randomize()
                    NewNo = Int(Rnd() * 10)
                    Mid$(ID, k) = NewNo
                Next

                For k = 26 To 37
                    Randomize()
                    NewNo = Int(Rnd() * 10)
                    Mid$(ID, k) = NewNo
                Next


                ' Counts records the same way as the route converter: five Input calls per record,
                ' stopping when EOF follows a name field.
                Dim LNI As Integer = 0
                FileOpen(1, OpenFileDialog1.FileName, OpenMode.Input)

                Do Until EOF(1)
                    Input(1, Number)
                    If EOF(1) Then Exit Do
                    Input(1, LatDeg)
                    Input(1, N)
                    Input(1, LongDeg)
                    Input(1, W)
                    LNI = LNI + 1
                Loop
                FileClose(1)

                refnoValue = "00000000-0000-4000-0000-000000000000"
                For z = 1 To LNI
                    For k = 1 To 8
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(refnoValue, k) = NewNo
                    Next
                    For k = 10 To 13
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(refnoValue, k) = NewNo
                    Next
                    For k = 16 To 18
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(refnoValue, k) = NewNo
                    Next
                    For k = 20 To 23
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(refnoValue, k) = NewNo
                    Next
                    For k = 25 To 36
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(refnoValue, k) = NewNo
                    Next
                    Write(3, refnoValue)
                Next

                FileClose(3)

                '*******************************************************************************


                Dim Refno(LNI) As String

                ' Only the XML declaration and the collection opening come before the marks; this
                ' layout has no Marks list.
                PrintLine(2, A(1))
                PrintLine(2, A(2))

                ' Reads the ids into Refno in write order. Here they appear only as the id
                ' attribute of each Mark.
                FileOpen(3, "RefNoFile", OpenMode.Input)
                For b = 1 To LNI
                    Input(3, Refno(b))
                Next
                FileClose(3)

                ' An empty RefNoFile, as when LNI = 0, sends the run to cleanup after only the two
                ' opening lines were written.
                FileOpen(3, "RefNoFile", OpenMode.Input)

                FileOpen(1, OpenFileDialog1.FileName, OpenMode.Input)

                c = 0

                If EOF(3) Then
                    GoTo 9999
                End If

                Input(3, NewNo)

                For c = 1 To LNI
                    For k = 2 To 9
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(ID2, k) = NewNo
                    Next

                    For k = 11 To 14
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(ID2, k) = NewNo
                    Next

                    For k = 17 To 19
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(ID2, k) = NewNo
                    Next

                    For k = 21 To 24
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(ID2, k) = NewNo
                    Next

                    For k = 26 To 37
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(ID, k) = NewNo
                    Next

                Next

                FileClose(1)

                ' Input is reopened at its first record, so record c is paired with Refno(c).
                FileOpen(1, OpenFileDialog1.FileName, OpenMode.Input)
                For c = 1 To LNI
                    Input(1, Number)
                    Input(1, LatDeg)
                    Input(1, N)
                    Input(1, LongDeg)
                    Input(1, W)
                    NumberText = Number

                    ' Slots 3, 4 and 12 change per record; slots 5 to 14 keep the options chosen
                    ' above for every Mark.
                    A(3) = "<Mark created=""20090605T165321Z"" id=""{" & Refno(c) & "}"">"
                    A(4) = ("<Position>" & LatDeg & " " & N & " " & LongDeg & " " & W & _
                            "</Position>")
                    ' A waypoint name containing < or & is escaped here, unlike the unescaped
                    ' first-record value that slot 12 held before this loop.
                    A(12) = "<Name>" & System.Security.SecurityElement.Escape(NumberText) & "</Name>"

                    For b = 3 To 14
                        PrintLine(2, A(b))
                    Next

                Next

                ' Closes the collection after the last Mark.
                PrintLine(2, A(15))
                FileClose(RefNoFile)
            End If

9999:

            ' Shared cleanup for every exit from this pass, followed by the next-file question.
            FileClose(3)
            FileClose(2)
            FileClose(1)

            Dim Prompt1 As String

            Prompt1 = "Do you wish to convert another file into a Coastal Explorer Marks?"
            C1 = MsgBox(Prompt1, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, _
                                  "Do you have more files?")

        Loop While C1 = MsgBoxResult.Yes
        End
    End Sub

    ''' <summary>
    ''' Shows a fixed information box; it touches no conversion state.
    ''' </summary>
    Private Sub MenDonation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenDonation.Click
        Dim info As String
        info = "This program was writen to help commercial fishermen better comply with fishery management regulations." & vbCrLf & vbCrLf & _
        "This program is free, but if you have found the program useful, please consider making a contribution" & vbCrLf & "to the Harbor Cooperative Example" & vbCrLf & vbCrLf & _
        "Remember that 'time is money' so if this program saved you time, it also saved you money.  Please share some of what you saved" & vbCrLf & vbCrLf & _
        "Harbor Cooperative Example" & vbCrLf & "P.O. Box 2000" & vbCrLf & "Sampleton, CA 00001"

        MsgBox(info, MsgBoxStyle.Information, _
                "Please make a donation")

    End Sub

    ''' <summary>
    ''' Converts one or more CSV files into a Boundary element. The output holds a Marks list with
    ''' one braced id per record, the escaped name, and then one Mark per record with the matching
    ''' id. Unlike the route converter, it writes no RouteLeg elements.
    ''' </summary>
    Private Sub MenBoundary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenBoundary.Click
        Dim ans As MsgBoxResult
        Dim Form4 As Form4
        Dim C1 As MsgBoxResult
        Dim Prompt As String
        Dim DefaultResponse As String

        Do
            OpenFileDialog1.Filter = "comma seperated values (*.csv) | *.csv"

            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                'check to be sure that the data needs to be converted to decimal
                'degrees before proceeding on

                FileOpen(1, OpenFileDialog1.FileName, OpenMode.Input)
                Try
                    Input(1, Number)
                    Input(1, LatDeg)
                    Input(1, N)
                    Input(1, LongDeg)
                    Input(1, W)
                Catch
                    N = ""
                End Try

                NumberText = Number
                LatDegText = LatDeg
                LongDegText = LongDeg

                If N = "N" Or N = "S" Then
                    GoTo goahead
                Else

                    Dim msg As String
                    msg = "Your input file does not appear to be in the correct format." & vbLf & vbLf & "The first line of your data should look similar to this:" & vbLf & vbLf & _
                    "Waypoint name, 48.118, N, 125.291, W" & vbLf & vbLf & vbLf & "The first line of your data looks like this:" & vbLf & vbLf & _
                     NumberText & ", " & LatDegText & ", " & N & ", " & LongDegText & ", " & W & vbLf & vbLf & vbLf & "Please correct your input data.  " & _
                      "If you need help, see the Readme.doc in the Help Menu." & vbLf & vbLf & "This run will now terminate."
                    Dim button As MsgBoxResult = MsgBox(msg, MsgBoxStyle.Critical, _
                        "Input data ERROR")

                    Select button
                        Case MsgBoxResult.Ok
                            GoTo 9999
                    End Select
                End If
goahead:

                FileClose(1)

                ' end of comma seperated values format check


                Do

                    Prompt = "Enter the name that you would like Coastal Explorer to call this Boundary"
                    ' Cancel or an empty entry ends this file's run. The default text needs an
                    ' explicit Yes, and No asks again.
                    DefaultResponse = InputBox(Prompt, "Enter Coastal Explorer Name", "Boundary Name")
                    route = DefaultResponse

                    If route = "" Then GoTo 9999
                    If route <> "Boundary Name" Then Exit Do

                    Dim msg2 As String
                    msg2 = "You are about to give your Boundary the default Boundary name of Boundary Name.  Do you really wish to do this?"
                    ans = MsgBox(msg2, MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Question about your Boundary name?")
                Loop Until ans = MsgBoxResult.Yes


                SaveFileDialog1.Filter = "Nob files (*.nob | *.nob"

                If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then GoTo 9999
                If SaveFileDialog1.FileName = "" Then GoTo 9999

                FileOpen(2, SaveFileDialog1.FileName, OpenMode.Output)

                FileOpen(3, "RefNoFile", OpenMode.Output)

                ID = "{713626bb-b304-4870-9d96-e2691714999c}"
                ID2 = "{713626bb-b304-4870-9d96-e2691714999c}"

                ' Boundary layout: slots 1 to 8 hold the header, the Marks list, the name and the
                ' Boundary close, 9 to 19 form one Mark element, and 20 closes the collection.
                A(1) = "<?xml version=""1.0""?>"
                A(2) = "<NavObjectCollection>"
                A(3) = "<Boundary created=""20090605T165320Z"" id=""{756bbb7e-74a1-4f44-9bc0-3b83207ea8bb}""> "
                A(4) = "<Marks>"
                A(5) = "{713626bb-b304-4870-9d96-e2691714999c}"
                A(6) = "</Marks>"
                'insert <refno>
                A(7) = "<Name>" & System.Security.SecurityElement.Escape(route) & "</Name>"
                A(8) = "</Boundary>"

                ' Replaced per record in the final loop, as are slots 9 and 17.
                A(10) = "<Position>" & LatDeg & N & LongDeg & W & "</Position>"

                A(11) = "<Icon>Square</Icon>"
                A(12) = "<ArrivalCircleRadius>0.05 NM</ArrivalCircleRadius>"
                A(13) = "<ShowName>false</ShowName>"
                A(14) = "<RangeCircleRadius>0 NM</RangeCircleRadius>"
                A(15) = "<NameOffset>0,8</NameOffset>"
                A(16) = "<DescriptionOffset>0,24</DescriptionOffset>"
                A(17) = "<Name>" & NumberText & "</Name>"
                A(18) = "<LockPosition>true</LockPosition>"
                A(19) = "</Mark>"
                A(20) = "</NavObjectCollection>"

                Form4 = New Form4
                ' Form4 is shown modally, so the three flag checks below run only after it closes.
                Form4.ShowDialog()

                'these three sections are for the Mark optional settings

                If F1 = 1 Then A(11) = "<Icon>Square</Icon>"
                ' The first flag chooses the icon, the second the lock and the third show-name.
                ' Other values keep Square, true and false.
                If F1 = 2 Then A(11) = "<Icon>None</Icon>"
                If F2 = 1 Then A(18) = "<LockPosition>true</LockPosition>"
                If F2 = 2 Then A(18) = "<LockPosition>false</LockPosition>"
                If F3 = 1 Then A(13) = "<ShowName>true</ShowName>"
                If F3 = 2 Then A(13) = "<ShowName>false</ShowName>"

                For k = 2 To 9
                    Randomize()
                    NewNo = Int(Rnd() * 10)
                    Mid$(ID, k) = NewNo
                Next

                For k = 11 To 14
                    Randomize()
                    NewNo = Int(Rnd() * 10)
                    Mid$(ID, k) = NewNo
                Next

                For k = 17 To 19
                    Randomize()
                    NewNo = Int(Rnd() * 10)
                    Mid$(ID, k) = NewNo
                Next

                For k = 21 To 24
                    Randomize()
                    NewNo = Int(Rnd() * 10)
                    Mid$(ID, k) = NewNo
                Next

                For k = 26 To 37
                    Randomize()
                    NewNo = Int(Rnd() * 10)
                    Mid$(ID, k) = NewNo
                Next


                ' Counts records as the other converters do, giving LNI for the id pass and the
                ' Mark pass.
                Dim LNI As Integer = 0
                FileOpen(1, OpenFileDialog1.FileName, OpenMode.Input)

                Do Until EOF(1)
                    Input(1, Number)
                    If EOF(1) Then Exit Do
                    Input(1, LatDeg)
                    Input(1, N)
                    Input(1, LongDeg)
                    Input(1, W)
                    LNI = LNI + 1
                Loop
                FileClose(1)

                refnoValue = "00000000-0000-4000-0000-000000000000"
                For z = 1 To LNI
                    For k = 1 To 8
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(refnoValue, k) = NewNo
                    Next
                    For k = 10 To 13
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(refnoValue, k) = NewNo
                    Next
                    For k = 16 To 18
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(refnoValue, k) = NewNo
                    Next
                    For k = 20 To 23
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(refnoValue, k) = NewNo
                    Next
                    For k = 25 To 36
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(refnoValue, k) = NewNo
                    Next
                    Write(3, refnoValue)
                Next

                FileClose(3)


                ' Runs from 0 to LNI; index c holds the id of record c.
                Dim Refno(LNI) As String

                PrintLine(2, A(1))
                PrintLine(2, A(2))
                ' The Boundary opening tag takes the freshly filled ID.
                PrintLine(2, "<Boundary created=""20090605T165320Z"" id=""" & ID & """>")
                PrintLine(2, A(4))


                FileOpen(3, "RefNoFile", OpenMode.Input)

                ' Lists each id, braced, inside Marks in write order, matching the Mark written
                ' later for the same record.
                For b = 1 To LNI
                    Input(3, Refno(b))
                    PrintLine(2, "{" & Refno(b) & "}")
                Next

                PrintLine(2, A(6))

                FileClose(3)

                ' An empty RefNoFile ends the run here, after the Marks list but before the name
                ' and the Boundary close.
                FileOpen(3, "RefNoFile", OpenMode.Input)

                FileOpen(1, OpenFileDialog1.FileName, OpenMode.Input)

                c = 0

                If EOF(3) Then
                    GoTo 9999
                End If

                Input(3, NewNo)

                For c = 1 To LNI
                    For k = 2 To 9
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(ID2, k) = NewNo
                    Next

                    For k = 11 To 14
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(ID2, k) = NewNo
                    Next

                    For k = 17 To 19
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(ID2, k) = NewNo
                    Next

                    For k = 21 To 24
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(ID2, k) = NewNo
                    Next

                    For k = 26 To 37
                        Randomize()
                        NewNo = Int(Rnd() * 10)
                        Mid$(ID, k) = NewNo
                    Next
                Next

                ' The name and the Boundary close come before the Mark elements, so the Marks are
                ' siblings of the Boundary inside the collection.
                PrintLine(2, A(7))
                PrintLine(2, A(8))

                FileClose(1)

                ' Reopening starts Input again at the first record, so the Mark loop reads records
                ' in the same order as the ids.
                FileOpen(1, OpenFileDialog1.FileName, OpenMode.Input)
                For c = 1 To LNI
                    Input(1, Number)
                    Input(1, LatDeg)
                    Input(1, N)
                    Input(1, LongDeg)
                    Input(1, W)
                    NumberText = Number

                    ' Slots 9, 10 and 17 change per record; the rest of the Mark block keeps the
                    ' options chosen above.
                    A(9) = "<Mark created=""20090605T165321Z"" id=""{" & Refno(c) & "}"">"
                    A(10) = ("<Position>" & LatDeg & " " & N & " " & LongDeg & " " & W & _
                            "</Position>")
                    A(17) = "<Name>" & System.Security.SecurityElement.Escape(NumberText) & "</Name>"

                    For b = 9 To 19
                        PrintLine(2, A(b))
                    Next

                Next

                ' Closes the collection after the last Mark.
                PrintLine(2, A(20))
                FileClose(RefNoFile)
            End If
9999:
            ' Closes all three file numbers on every path into 9999 before the next-file question.
            FileClose(3)
            FileClose(2)
            FileClose(1)

            ' Yes starts the next file; No falls through to End, which ends the application.
            Prompt = "Do you wish to convert another file into a Coastal Explorer Boundary?"
            C1 = MsgBox(Prompt, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, _
                                  "Do you have more files?")
        Loop While C1 = MsgBoxResult.Yes
        End

    End Sub

    ''' <summary>
    ''' Nothing runs on load; all work starts from the menu handlers.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
