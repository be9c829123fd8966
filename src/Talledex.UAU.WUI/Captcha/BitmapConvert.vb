' Converts images for COM callers: the class derives from AxHost with a private constructor to
' reach its protected shared picture converter, and it also decodes Base64 image data.
Imports System.IO
Imports System.Drawing
Imports System.Convert

Namespace Captcha
Public Class BitmapConvert
    Inherits Windows.Forms.AxHost
    Private Sub New()
        MyBase.New(String.Empty)
    End Sub
    Public Shared Function GetPictureDispFromImage(ByVal Imagem As Bitmap) As Object
        Return Windows.Forms.AxHost.GetIPictureDispFromPicture(Imagem)
    End Function
    Public Shared Function StringToBitmap(ByVal sImageData As String, ByVal altura As Integer, ByVal largura As Integer) As Bitmap
        Try
            Using msImagem As MemoryStream = New MemoryStream(Convert.FromBase64String(sImageData))
                Using ImagemFloat As Bitmap = Bitmap.FromStream(msImagem)
                    ' Bitmap takes width then height; any failure returns Nothing.
                    Dim ImagemAltera As Bitmap = New Bitmap(ImagemFloat, largura, altura)
                    Return ImagemAltera
                End Using
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
End Class
End Namespace
