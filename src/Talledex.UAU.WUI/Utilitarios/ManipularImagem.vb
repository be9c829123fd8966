' Resizes, encodes and decodes image files for COM callers. ResizeImage loads a bitmap from disk,
' shrinks it in ten-percent steps until it is at most 220 pixels tall, and writes it beside the
' source through SalvarImagem, which picks the encoder from the file extension.
' ConverterImagemParaBase64 re-encodes a file as Base64 text, and
' ConverterImagemBase64ParaImagemVB6 turns such text back into a stream handed to a CaptchaImagem.
Imports System.Drawing
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports Talledex.UAU.WUI.Captcha

Namespace Utilitarios
  ''' <summary>
  ''' Classe para manipular imagens, como CAPTCHA
  ''' </summary>
  <ComVisible(True), ComClass("568217F6-BC1A-4996-A71A-CAC752CB8066", "0706792C-20F3-40B9-9A44-6C00A9FD7641", "EA92A58D-1777-4B49-ADC5-F44DA75F21C4")>
Public Class ManipularImagem
    ''' <summary>
    ''' Cria uma versão menor de uma imagem
    ''' </summary>
    ''' <param name="caminho">Caminto completo da imagem</param>
    ''' <returns>Caminho completo da imagem resultado, em Bitmap</returns>
    Public Function ResizeImage(ByVal caminho As String) As String
      ' Declared outside the Try so the Finally block can dispose the source bitmap, releasing the
      ' file, whether the resize succeeds or throws.
      Dim bitmap As Object = Nothing
      Try
        bitmap = New Bitmap(caminho)
        Dim larguraImagem As Integer = CInt(bitmap.Width)
        Dim alturaImagem As Integer = CInt(bitmap.Height)
        ' The output goes in the same folder with "_Tiny" before the extension, e.g.
        ' C:\img\foto.png becomes C:\img\foto_Tiny.png, and any existing file of that name is
        ' deleted first.
        Dim caminhoImagemRedimensionada As String = Path.GetDirectoryName(caminho) + Path.DirectorySeparatorChar + Path.GetFileNameWithoutExtension(caminho) & "_Tiny" & Path.GetExtension(caminho)
        If (IO.File.Exists(caminhoImagemRedimensionada)) Then IO.File.Delete(caminhoImagemRedimensionada)

        Dim thumbHeight = alturaImagem
        Dim thumbWidth = larguraImagem
        Dim PixelX, PixelY As String
        ' Each pass scales both sides to 90% and rounds back to Integer, so the aspect ratio is
        ' kept only approximately; e.g. 400x300 becomes 360x270, then 324x243, then 292x219 and
        ' stops, while images already 220 pixels tall or less keep their size.
        While (thumbHeight > 220)
          thumbHeight = thumbHeight / 100 * 90
          thumbWidth = thumbWidth / 100 * 90
        End While
        Using bmp As New Bitmap(thumbWidth, thumbHeight)
          ' DrawImage maps the source's upper-left, upper-right and lower-left corners to these
          ' three points, stretching the whole image over bmp.
          Dim p As Point() = New Point(2) {New Point(0, 0), New Point(thumbWidth, 0), New Point(0, thumbHeight)}
          PixelX = CSng(bitmap.HorizontalResolution).ToString
          PixelY = CSng(bitmap.VerticalResolution).ToString
          Using g As Graphics = Graphics.FromImage(bmp)
            g.DrawImage(bitmap, p)
          End Using
          ' Copies the source's DPI onto the new bitmap so the saved file reports the same
          ' resolution as the original.
          Dim fX As Single = Single.Parse(PixelX)
          Dim fY As Single = Single.Parse(PixelY)
          bmp.SetResolution(fX, fY)
          ' The output extension comes from the source path, so it also decides the saved format.
          SalvarImagem(bmp, caminhoImagemRedimensionada)
        End Using
        Return caminhoImagemRedimensionada
      Catch ex As Exception
        Throw
      Finally
        If bitmap IsNot Nothing Then bitmap.Dispose()
      End Try
    End Function
    ''' <summary>
    ''' Função que devolve imagem em formato Base64
    ''' </summary>
    ''' <param name="caminho">Caminho para o arquivo de imagem</param>
    ''' <returns>Imagem em cadeia string com Base64</returns>
    ''' <remarks>____18.08.01____</remarks>
    Function ConverterImagemParaBase64(ByVal caminho As String) As String
      Dim nome As String = IO.Path.GetExtension(caminho)
      Using bitmap As New Bitmap(caminho)
      Dim formatoImagem As System.Drawing.Imaging.ImageFormat

      ' The format is chosen from the extension, not the file's contents, and the bitmap is
      ' re-encoded in it; .gif and .exif are not accepted here although SalvarImagem accepts them.
      Select Case nome.ToLower()
        Case ".bmp"
          formatoImagem = Imaging.ImageFormat.Bmp
        Case ".jpg", ".jpeg"
          formatoImagem = Imaging.ImageFormat.Jpeg
        Case ".png"
          formatoImagem = Imaging.ImageFormat.Png
        Case ".tif", ".tiff"
          formatoImagem = Imaging.ImageFormat.Tiff
        Case Else
          Throw New System.NotSupportedException(Convert.ToString("Extensão de arquivo desconhecida...") & nome)
      End Select

      Using ms As New MemoryStream()
        bitmap.Save(ms, formatoImagem)
        Return Convert.ToBase64String(ms.ToArray())
      End Using
      End Using
    End Function

    ''' <summary>
    ''' Converte uma string em Base64 para imagem reconhecida por VB6
    ''' </summary>
    ''' <param name="base64String">Imagem em formato Base64</param>
    ''' <returns>Retorna imagem em formato CaptchaImagem, para ser exibida em um PictureBox</returns>
    Function ConverterImagemBase64ParaImagemVB6(ByVal base64String As String) As CaptchaImagem
      Dim bytesImagem() As Byte = Convert.FromBase64String(base64String)
      Dim imagemStream As New MemoryStream(bytesImagem, 0, bytesImagem.Length)
      Dim captchaVB6 As CaptchaImagem = New CaptchaImagem()
      imagemStream.Write(bytesImagem, 0, bytesImagem.Length)
      captchaVB6.SetImageStream(imagemStream)
      Return captchaVB6
    End Function

    ''' <summary>
    ''' Extensions match case-insensitively, so .PNG and .png both save as PNG.
    ''' </summary>
    Private Sub SalvarImagem(ByVal imagem As Image, ByVal nomeArquivo As String)
      Dim extensao As String = IO.Path.GetExtension(nomeArquivo)
      Select Case extensao.ToLower()
        Case ".bmp"
          imagem.Save(nomeArquivo, System.Drawing.Imaging.ImageFormat.Bmp)
        Case ".exif"
          imagem.Save(nomeArquivo, System.Drawing.Imaging.ImageFormat.Exif)
        Case ".gif"
          imagem.Save(nomeArquivo, System.Drawing.Imaging.ImageFormat.Gif)
        Case ".jpg", ".jpeg"
          imagem.Save(nomeArquivo, System.Drawing.Imaging.ImageFormat.Jpeg)
        Case ".png"
          imagem.Save(nomeArquivo, System.Drawing.Imaging.ImageFormat.Png)
        Case ".tif", ".tiff"
          imagem.Save(nomeArquivo, System.Drawing.Imaging.ImageFormat.Tiff)
        Case Else
          Throw New System.NotSupportedException(Convert.ToString("Extensão de arquivo desconhecida...") & extensao)
      End Select
    End Sub

  End Class
End Namespace
