''' <summary>
''' Runs the program until it exits by itself, using the process switch, on folders of small PNG
''' documents, and checks what appears in out/. Each output is named after its document with the
''' format added in upper case.
''' </summary>
Public Class ExportTests

    <Fact>
    Public Sub ExportsThePreviewOfEachDocument()
        Dim folder As String = NewFolder()
        Document(folder & "in/a.sldprt", Color.Red)
        Document(folder & "in/b.sldasm", Color.Blue)
        Run(folder, "png", "process")
        Assert.Equal(Color.Red.ToArgb(), Pixel(folder & "out/a.sldprt.PNG"))
        Assert.Equal(Color.Blue.ToArgb(), Pixel(folder & "out/b.sldasm.PNG"))
    End Sub

    <Fact>
    Public Sub KeepsTheInputFolderStructure()
        Dim folder As String = NewFolder()
        Document(folder & "in/a.sldprt", Color.Red)
        Document(folder & "in/sub/c.slddrw", Color.Red)
        File.WriteAllText(folder & "in/sub/t.sldasm", "no picture")
        ' Here subfolders are searched and failures are noted, and sub/ reappears under out/.
        ' Without +mids, as in OptionTests, a document from sub/ is written straight into out/.
        Run(folder, "+mids", "+rds", "+ftf", "png", "process")
        Assert.True(File.Exists(folder & "out/a.sldprt.PNG"))
        Assert.True(File.Exists(folder & "out/sub/c.slddrw.PNG"))
        Assert.True(File.Exists(folder & "out/sub/t.sldasm.FAIL.TXT"))
    End Sub

End Class
