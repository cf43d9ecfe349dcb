''' <summary>
''' Drives the program's window through xdotool while it runs. Each test passes steps to Drive,
''' which kills the program if it is still running when they end. Runs without the process switch
''' keep the window open, so clicks are needed to start the work.
''' </summary>
Public Class WindowTests

    <Fact>
    Public Sub StopsSavingAtTheDemoLimit()
        Dim folder As String = NewFolder()
        For number As Integer = 1 To 12
            Document(folder & "in/d" & number & ".sldprt", Color.Red)
        Next
        Drive(Sub(program)
                  ' Twelve documents exceed the limit. The run stops at this message box and exits
                  ' only after OK, leaving ten images.
                  Window("^Demo Limit$")
                  PressOK()
                  ExitsByItself(program)
              End Sub, ">" & folder & "in", "<" & folder & "out", "png", "process")
        Assert.Equal(10, Directory.GetFiles(folder & "out", "*.PNG").Length)
    End Sub

    <Fact>
    Public Sub ListOnlyWritesNothing()
        Dim folder As String = NewFolder()
        Document(folder & "in/a.sldprt", Color.Red)
        Drive(Sub(program)
                  ToggleListOnly()
                  PressProcess()
                  ' The pause gives a list-only run time to write, so an empty out/ means it wrote
                  ' nothing.
                  Threading.Thread.Sleep(2000)
                  Assert.Empty(Directory.GetFiles(folder & "out"))
                  ' Unticked again, the same press saves: the clicks reached the window.
                  ToggleListOnly()
                  PressProcess()
                  Assert.True(WaitFor(folder & "out/a.sldprt.PNG"))
              End Sub, ">" & folder & "in", "<" & folder & "out", "+ftf", "png")
    End Sub

    <Fact>
    Public Sub AsksForTheInputFolder()
        Dim folder As String = NewFolder()
        Document(folder & "in/a.sldprt", Color.Red)
        Drive(Sub(program)
                  ' With no input switch, pressing Process opens a window titled SWImage instead
                  ' of writing anything.
                  PressProcess()
                  Window("^SWImage$")
                  Assert.Empty(Directory.GetFiles(folder & "out"))
              End Sub, "<" & folder & "out", "png")
    End Sub

    <Fact>
    Public Sub DoubleClickLoadsTheListedFile()
        Dim folder As String = NewFolder()
        Document(folder & "in/a.sldprt", Color.Red)
        Drive(Sub(program)
                  PressProcess()
                  Assert.True(WaitFor(folder & "out/a.sldprt.PNG"))
                  ' Double-clicks the designed-layout point where the listed file is expected. The
                  ' expected note shows the listed path in upper case and reports it not found, so
                  ' the note file takes the upper-case name.
                  Click(20, 206, 2)
                  Assert.True(WaitFor(folder & "out/A.SLDPRT.FAIL.TXT"))
                  Assert.Equal("File Not Found: " & (folder & "in/a.sldprt").ToUpper(), File.ReadAllText(folder & "out/A.SLDPRT.FAIL.TXT"))
              End Sub, ">" & folder & "in", "<" & folder & "out", "+ftf", "png")
    End Sub

End Class
