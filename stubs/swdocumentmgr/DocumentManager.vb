' Stand-in for the CAD vendor's Document Manager library, which cannot be had here. It holds only
' what the program calls. A stand-in document is a file whose content is its preview picture
' (PNG, BMP, GIF or JPEG).

Public Enum SwDmDocumentType
    swDmDocumentUnknown
End Enum

Public Enum SwDmDocumentOpenError
    swDmDocumentOpenErrorNone
    swDmDocumentOpenErrorFail
End Enum

Public Enum SwDmPreviewError
    swDmPreviewErrorNone
    swDmPreviewErrorNoPreview
End Enum

''' <summary>
''' Found by CreateObject through its ProgId. The key is not checked.
''' </summary>
<System.Runtime.InteropServices.ProgId("SwDocumentMgr.SwDMClassFactory")>
Public Class SwDMClassFactory

    Public Function GetApplication(key As String) As SwDMApplication
        Return New SwDMApplication
    End Function

End Class

Public Class SwDMApplication

    ''' <summary>
    ''' Gives Nothing and an open error for a file that is missing, unreadable or empty.
    ''' </summary>
    Public Function GetDocument(fileName As String, docType As SwDmDocumentType, allowReadOnly As Boolean, ByRef openError As SwDmDocumentOpenError) As SwDMDocument13
        openError = SwDmDocumentOpenError.swDmDocumentOpenErrorFail
        Dim content As Byte()
        Try
            content = System.IO.File.ReadAllBytes(fileName)
        Catch ex As System.IO.IOException
            Return Nothing
        Catch ex As UnauthorizedAccessException
            Return Nothing
        End Try
        If content.Length = 0 Then Return Nothing
        openError = SwDmDocumentOpenError.swDmDocumentOpenErrorNone
        Return New SwDMDocument13(content)
    End Function

End Class

Public Class SwDMDocument13

    Private content As Byte()

    Friend Sub New(content As Byte())
        Me.content = content
    End Sub

    ''' <summary>
    ''' Gives a picture whose Handle is a GDI bitmap of the content, or Nothing and a preview error
    ''' when the content is no image.
    ''' </summary>
    Public Function GetPreviewBitmap(ByRef previewError As SwDmPreviewError) As Object
        Try
            Using stream As New System.IO.MemoryStream(content), picture As New System.Drawing.Bitmap(stream)
                previewError = SwDmPreviewError.swDmPreviewErrorNone
                Return New PreviewPicture(picture.GetHbitmap().ToInt64())
            End Using
        Catch ex As ArgumentException
            previewError = SwDmPreviewError.swDmPreviewErrorNoPreview
            Return Nothing
        End Try
    End Function

    Public Sub CloseDoc()
        content = Nothing
    End Sub

End Class

''' <summary>
''' The preview picture: like an OLE picture, it exposes its bitmap as a GDI handle.
''' </summary>
Public Class PreviewPicture

    Public ReadOnly Property Handle As Long

    Friend Sub New(handle As Long)
        Me.Handle = handle
    End Sub

End Class
