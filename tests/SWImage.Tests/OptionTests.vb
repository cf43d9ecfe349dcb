''' <summary>
''' Each test checks one command-line switch by running the program to exit more than once on the
''' same folder. A later run therefore sees the out/ files of an earlier one, which is why some
''' tests assert absence first and presence after.
''' </summary>
Public Class OptionTests

    <Fact>
    Public Sub WritesEachFormat()
        Dim folder As String = NewFolder()
        Document(folder & "in/a.sldprt", Color.Red)
        ' Each pair holds a format switch and the leading characters its file must start with. The
        ' output name takes the switch in upper case, so jpg gives a.sldprt.JPG.
        For Each format As String() In {({"bmp", "BM"}), ({"jpg", ChrW(&HFF) & ChrW(&HD8)}), ({"gif", "GIF8"}), ({"tif", "II*"})}
            Run(folder, format(0), "process")
            Dim content As Byte() = File.ReadAllBytes(folder & "out/a.sldprt." & format(0).ToUpper())
            ' Code page 28591 maps each byte to the character of the same code, so the bytes
            ' compare one for one with the expected text.
            Assert.Equal(format(1), Text.Encoding.GetEncoding(28591).GetString(content, 0, format(1).Length))
        Next
    End Sub

    <Fact>
    Public Sub SearchesSubfoldersOnlyWhenRecursive()
        Dim folder As String = NewFolder()
        Document(folder & "in/sub/c.slddrw", Color.Red)
        Run(folder, "-rds", "png", "process")
        ' Without +mids, a document from sub/ lands directly in out/, so this path shows whether
        ' sub/ was searched at all.
        Assert.False(File.Exists(folder & "out/c.slddrw.PNG"))
        Run(folder, "+rds", "png", "process")
        Assert.True(File.Exists(folder & "out/c.slddrw.PNG"))
    End Sub

    <Fact>
    Public Sub LeavesOutTheTypesSwitchedOff()
        Dim folder As String = NewFolder()
        Document(folder & "in/a.sldprt", Color.Red)
        Document(folder & "in/b.sldasm", Color.Red)
        Document(folder & "in/c.slddrw", Color.Red)
        Run(folder, "-sldprt", "-sldasm", "png", "process")
        Assert.False(File.Exists(folder & "out/a.sldprt.PNG"))
        Assert.False(File.Exists(folder & "out/b.sldasm.PNG"))
        Assert.True(File.Exists(folder & "out/c.slddrw.PNG"))
    End Sub

    <Fact>
    Public Sub DateCheckKeepsAnImageNotOlderThanItsDocument()
        Dim folder As String = NewFolder()
        Document(folder & "in/a.sldprt", Color.Red)
        ' The document is dated an hour back and the image is written just after, so the image is
        ' newer and +dc must leave its text in place.
        File.SetLastWriteTime(folder & "in/a.sldprt", Date.Now.AddHours(-1))
        File.WriteAllText(folder & "out/a.sldprt.PNG", "kept")
        Run(folder, "+dc", "png", "process")
        Assert.Equal("kept", File.ReadAllText(folder & "out/a.sldprt.PNG"))
        Run(folder, "-dc", "png", "process")
        Assert.Equal(Color.Red.ToArgb(), Pixel(folder & "out/a.sldprt.PNG"))
    End Sub

    <Fact>
    Public Sub NotesEachFailureOnlyWhenAsked()
        Dim folder As String = NewFolder()
        ' An empty file fails to open, and a text file opens but holds no image. Each note is its
        ' label followed by the full input path.
        File.WriteAllText(folder & "in/e.sldprt", "")
        File.WriteAllText(folder & "in/t.slddrw", "no picture")
        Run(folder, "-ftf", "png", "process")
        Assert.Empty(Directory.GetFiles(folder & "out"))
        Run(folder, "+ftf", "png", "process")
        Assert.Equal("File Load Error: " & folder & "in/e.sldprt", File.ReadAllText(folder & "out/e.sldprt.FAIL.TXT"))
        Assert.Equal("Preview Read Error: " & folder & "in/t.slddrw", File.ReadAllText(folder & "out/t.slddrw.FAIL.TXT"))
    End Sub

End Class
