''' <summary>
''' Turns the preview picture that the document manager returns into an Image.
''' </summary>
Public Class PictureDispConverter

    ''' <summary>
    ''' Reads the GDI bitmap behind the picture's Handle, as an OLE picture exposes it. Nothing gives Nothing.
    ''' </summary>
    Public Shared Function Convert(pictureDisp As Object) As Image
        If IsNothing(pictureDisp) Then Return Nothing
        Return Image.FromHbitmap(New IntPtr(CLng(pictureDisp.Handle)))
    End Function

End Class
