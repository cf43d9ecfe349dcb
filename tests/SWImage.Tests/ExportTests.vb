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

End Class
