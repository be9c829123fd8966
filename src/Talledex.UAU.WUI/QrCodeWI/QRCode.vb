Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.BarCode
Imports Talledex.UAU.WUI.Captcha
Imports System.IO
Imports Talledex.UAU.Interfaces.Infra.GerenciadorArquivos.ImageFiles

Namespace QrCodeWI
''' <summary>
''' Draws QR codes with the DevExpress barcode control and returns them as a captcha object, Base64
''' PNG or Image.
''' </summary>
Public Class QRCode
    Implements IUAUImage


    Private Enum BarCodeTypes
        QRCode
    End Enum

    Private Class BarCode
        Public Property Type As BarCodeTypes
        Public Property DisplayName As String

        Public Sub New(BarCodeType As BarCodeTypes, BarCodeName As String)
            Type = BarCodeType
            DisplayName = BarCodeName
        End Sub
    End Class

    ''' <summary>
    ''' The list holds one entry, so QR Code is the only symbology offered.
    ''' </summary>
    Private Function MakeBarCodesList() As List(Of BarCode)
        Return New List(Of BarCode) From {
            New BarCode(BarCodeTypes.QRCode, "QR Code")
        }
    End Function

    ''' <summary>
    ''' Função que retorna um objeto de CaptchaImagem para desenhar o QRCode
    ''' </summary>
    ''' <param name="url"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GerarQRCodeCaptchaImage(url As String, width As Integer, height As Integer) As CaptchaImagem

        Dim code As BarCodeControl = CreateQRCodeBarCode(url, width, height)

        Dim ms As MemoryStream = New MemoryStream

        ' The bitmap and the drawn rectangle share the caller's size, so the whole bitmap is
        ' filled. For example, 200 by 200 gives Rectangle(0, 0, 200, 200).
        Dim bmp As Bitmap = New Bitmap(width, height)
        code.DrawToBitmap(bmp, New Rectangle(0, 0, width, height))


        ' The control's Width and Height were set from the same arguments, so the captcha size
        ' matches the bitmap.
        Dim captchaImage As CaptchaImagem = New CaptchaImagem(code.Width, code.Height, "", "Talledex.net")
        captchaImage.setImageValueBitmap(bmp)
        code.Dispose()

        Return captchaImage

    End Function


    ''' <summary>
    ''' Cria um QRCode a partir de um texto e retorna um objeto que contem uma PNG em Base64
    ''' Base64 possibilita a utilização em um controle IMG o que facilita a manipulação em telas.
    ''' </summary>
    ''' <param name="url"></param>
    ''' <param name="width"></param>
    ''' <param name="height"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateQRCodeImagePNGFromTextToBase64(url As String, width As Integer, height As Integer, Optional resolucao As Integer = 96) As String Implements IUAUImage.CreateQRCodeImagePNGFromTextToBase64
        Dim imageBase64 As String
        Dim resultado As DevExpress.XtraEditors.BarCodeControl = CreateQRCodeBarCode(url, width, height)
        ' The image is exported at resolucao dpi, with 96 as the default, then written to a stream
        ' as PNG. The result is bare Base64 with no data URI prefix. For example, 3000 PNG bytes
        ' become 4000 characters.
        Dim img As System.Drawing.Image = resultado.ExportToImage(System.Drawing.Imaging.ImageFormat.Png, resolucao)
        Using MemStrm As New System.IO.MemoryStream()
            img.Save(MemStrm, System.Drawing.Imaging.ImageFormat.Png)
            imageBase64 = Convert.ToBase64String(MemStrm.ToArray)
        End Using
        img.Dispose()

        Return imageBase64

    End Function

    ''' <summary>
    ''' Cria um QRCode a partir de um texto e retorna uma imagem
    ''' </summary>
    ''' <param name="url"></param>
    ''' <param name="width"></param>
    ''' <param name="height"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateQRCodeImageFromText(url As String, width As Integer, height As Integer, Optional resolucao As Integer = 96) As Image Implements IUAUImage.CreateQRCodeImageFromText
        Dim resultado As DevExpress.XtraEditors.BarCodeControl = CreateQRCodeBarCode(url, width, height)
        Return resultado.ExportToImage(System.Drawing.Imaging.ImageFormat.Png, resolucao)

    End Function

    ''' <summary>
    ''' A new control is built on each call. AutoModule scales the modules to the given size, and
    ''' ShowText off leaves only the symbol in the image.
    ''' </summary>
    Private Function CreateQRCodeBarCode(BarCodeText As String, width As Integer, height As Integer) As BarCodeControl

        Dim l_BarCode As BarCodeControl = New BarCodeControl With {
            .Symbology = New QRCodeGenerator(),
            .Text = BarCodeText,
            .Width = width,
            .Height = height,
            .AutoModule = True,
            .ShowText = False
            }

        ' The white background and no border keep the exported image independent of the control's
        ' default appearance.
        l_BarCode.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        l_BarCode.BackColor = Color.White

        Dim l_QRCodeSymbology As QRCodeGenerator = DirectCast(l_BarCode.Symbology, QRCodeGenerator)
        ' Byte mode accepts any characters in the text. Level Q can recover about a quarter of
        ' damaged codewords. AutoVersion picks the smallest version that fits, so longer text
        ' gives a denser symbol.
        l_QRCodeSymbology.CompactionMode = QRCodeCompactionMode.Byte
        l_QRCodeSymbology.ErrorCorrectionLevel = QRCodeErrorCorrectionLevel.Q
        l_QRCodeSymbology.Version = QRCodeVersion.AutoVersion


        Return l_BarCode
    End Function
End Class
End Namespace
