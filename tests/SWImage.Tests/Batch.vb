<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the built program as the README starts it, makes stand-in documents, and drives the
''' program's window with xdotool.
''' </summary>
Friend Module Batch

    ''' <summary>A new folder with in/ and out/, its path in lowercase as the program reads it.</summary>
    Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "swimage-" & Guid.NewGuid().ToString("n")) & "/"
        Directory.CreateDirectory(folder & "in")
        Directory.CreateDirectory(folder & "out")
        Return folder
    End Function

    ''' <summary>A stand-in document: a file whose content is a small PNG of one colour.</summary>
    Sub Document(file As String, colour As Color)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Using picture As New Bitmap(4, 4)
            Using paint As Graphics = Graphics.FromImage(picture)
                paint.Clear(colour)
            End Using
            picture.Save(file, Imaging.ImageFormat.Png)
        End Using
    End Sub

    ''' <summary>Starts the program as the README does, runs the steps on it, and ends it.</summary>
    Sub Drive(steps As Action(Of Process), ParamArray args As String())
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SWImage.exe") & """ """ & String.Join(""" """, args) & """")
        info.UseShellExecute = False
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Using program As Process = Process.Start(info)
            Try
                steps(program)
            Finally
                If Not program.HasExited Then program.Kill()
                program.WaitForExit()
            End Try
        End Using
    End Sub

    ''' <summary>Runs the program on folder's in/ and out/ and waits for it to exit by itself.</summary>
    Sub Run(folder As String, ParamArray switches As String())
        Drive(AddressOf ExitsByItself, {">" & folder & "in", "<" & folder & "out"}.Concat(switches).ToArray())
    End Sub

    Sub ExitsByItself(program As Process)
        Assert.True(program.WaitForExit(60000), "the program did not exit by itself")
    End Sub

    Function XDo(ParamArray args As String()) As String
        Dim info As New ProcessStartInfo("xdotool", String.Join(" ", args))
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Using tool As Process = Process.Start(info)
            Dim output As String = tool.StandardOutput.ReadToEnd()
            tool.WaitForExit()
            Return output.Trim()
        End Using
    End Function

    ''' <summary>Waits for a mapped window whose title matches the pattern and gives its id: a click sent before it is mapped is lost.</summary>
    Function Window(pattern As String) As String
        For tries As Integer = 1 To 300
            Dim found As String = XDo("search", "--onlyvisible", "--name", """" & pattern & """")
            If found.Length > 0 Then Return found.Split(ControlChars.Lf)(0)
            Threading.Thread.Sleep(100)
        Next
        Throw New TimeoutException("no window " & pattern)
    End Function

    ''' <summary>Clicks the main form at a point of its designed layout, scaled to its size on screen.</summary>
    Sub Click(x As Integer, y As Integer, Optional clicks As Integer = 1)
        Dim form As String = Window("^Batch Export")
        Dim size As String() = XDo("getwindowgeometry", form).Split({"Geometry: "}, StringSplitOptions.None)(1).Split("x"c)
        XDo("mousemove", "--window", form, CStr(x * CInt(size(0)) \ 512), CStr(y * CInt(size(1)) \ 474), "click", "--repeat", CStr(clicks), "--delay", "100", "1")
    End Sub

    ''' <summary>Presses the Process button (its middle in the designed layout).</summary>
    Sub PressProcess()
        Click(462, 431)
    End Sub

    ''' <summary>Ticks or unticks the List Only box.</summary>
    Sub ToggleListOnly()
        Click(433, 400)
    End Sub

    ''' <summary>Presses OK on the message box that is shown.</summary>
    Sub PressOK()
        XDo("mousemove", "--window", Window("^OK$"), "5", "5", "click", "1")
    End Sub

    Function WaitFor(file As String) As Boolean
        For tries As Integer = 1 To 300
            If System.IO.File.Exists(file) Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    Function Pixel(file As String) As Integer
        Using picture As New Bitmap(file)
            Return picture.GetPixel(0, 0).ToArgb()
        End Using
    End Function

End Module
