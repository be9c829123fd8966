' Builds a captcha picture and keeps it, with its text, for the caller. The text is either
' supplied or drawn from 36 symbols by a cryptographic generator, and the size comes from a
' constructor, CriarInstanciaVB6 or SetTamanhoProporcionalVB6. GeraImagem draws that text on a
' hatched background with a random perspective warp and dot noise and stores the result in Image.
' Instead of drawing, the image can be loaded from a stream or from Base64, or set directly, and
' GetImageVB6 hands it to COM callers as a picture object. Sizes must be set before GeraImagem,
' because the parameterless constructor leaves them at 0, and Dispose releases Image.
Imports System
Imports System.IO
Imports System.Text
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports Talledex.UAU.WUI.Captcha

Namespace Captcha
<Global.Microsoft.VisualBasic.ComClass()> Public Class CaptchaImagem
    Implements IDisposable
    Private TextoImagemValue As String '---> Variável de texto do captcha
    Public ReadOnly Property TextoImagem() As String
        Get
            Return TextoImagemValue
        End Get
    End Property

    Private WidthValue As Integer '---> Variável de Largura do captcha
    Private HeightValue As Integer '---> Variável de Altura do captcha
    Private FamilyNameValue As String '---> Variável de fonte da escrita do captcha
    Private ImageValue As Bitmap '---> Variável de imagem do captcha
    ''' <summary>
    ''' Drives only the warp points and the noise; the text comes from RNGCryptoServiceProvider in
    ''' SetTexto.
    ''' </summary>
    Private RandomValue As New Random 'Variável do tipo Random
    ''' <summary>
    ''' Each Fundo/Pincel pair feeds one HatchBrush, with Pincel as the hatch colour and Fundo as
    ''' its background; the Back pair paints the background and the Text pair the text and noise.
    ''' </summary>
    Private BackColorFundo As Color
    Private BackColorPincel As Color
    Private TextColorFundo As Color
    Private TextColorPincel As Color

    Public ReadOnly Property Image() As Bitmap
        Get
            Return ImageValue
        End Get
    End Property
    ''' <summary>
    ''' The instance takes over novo, and Dispose will release it.
    ''' </summary>
    Public Sub setImageValueBitmap(ByVal novo As Bitmap)
        ImageValue = novo
    End Sub
    ''' <summary>
    ''' Image must already be set by GeraImagem or one of the Set methods.
    ''' </summary>
    Public Function GetImageVB6() As Object
        Return BitmapConvert.GetPictureDispFromImage(Image)
    End Function
    Public Sub SetImageStream(ByVal stream As Stream)
        Try
            ImageValue = New Bitmap(stream)
        Catch e As Exception
            Throw New Exception("download error")
        End Try
    End Sub
    Public Sub SetImageFromBase64(ByVal imgBase64 As String, ByVal altura As Integer, ByVal largura As Integer)
        Try
            ' Scales height by 70/1035 and width by 160/2320, so 2320 by 1035 becomes 160 by 70;
            ' StringToBitmap returns Nothing instead of throwing, which leaves Image empty.
            ImageValue = BitmapConvert.StringToBitmap(imgBase64, Round(altura * 70 / 1035, 0), Round(largura * 160 / 2320, 0))

        Catch e As Exception
            Throw New Exception("Decode error")
        End Try
    End Sub
    Public ReadOnly Property Width() As Integer
        Get
            Return WidthValue
        End Get
    End Property
    Public ReadOnly Property Height() As Integer
        Get
            Return HeightValue
        End Get
    End Property
    ''' <summary>
    ''' Leaves size and text unset, so CriarInstanciaVB6 or SetTamanhoProporcionalVB6 must come
    ''' before GeraImagem.
    ''' </summary>
    Public Sub New()
        SetFamilyName("Talledex.net")
        SetColorDefault()
    End Sub
    Public Sub CriarInstanciaVB6(ByVal Largura As Integer, ByVal Altura As Integer, Optional ByVal TamanhoTexto As Integer = 5, Optional ByVal Texto As String = "")
        SetDimensions(Largura, Altura)
        SetTexto(Texto, TamanhoTexto)
    End Sub
    Public Sub New(ByVal Largura As Integer, ByVal Altura As Integer, Optional ByVal Texto As String = "", Optional ByVal FamiliaFont As String = "Talledex.net")
        ' Stored as given, so an empty text stays empty and no random text is made on this path.
        TextoImagemValue = Texto
        SetDimensions(Largura, Altura)
        SetFamilyName(FamiliaFont)
        SetColorDefault()
    End Sub
    Public Sub SetColorCaptcha(ByVal FundoImagemCor As Color, ByVal FundoImagemPincel As Color, ByVal TextoImagemCor As Color, ByVal TextoImagemPincel As Color)
        BackColorFundo = FundoImagemCor
        BackColorPincel = FundoImagemPincel
        TextColorFundo = TextoImagemCor
        TextColorPincel = TextoImagemPincel
    End Sub
    Public Sub SetTamanhoProporcionalVB6(ByVal Largura As Integer, ByVal Altura As Integer)
        Try
            ' Only the raw values pass through SetDimensions's check; the scaled ones replacing
            ' them are not checked, e.g. 1160 by 517 gives 80 by 35, while any input of 7 or less
            ' rounds to 0.
            SetDimensions(Largura, Altura)
            WidthValue = Round(Largura * 160 / 2320, 0)
            HeightValue = Round(Altura * 70 / 1035, 0)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    '--Coloca valores padroes de cores----------
    Private Sub SetColorDefault()
        BackColorFundo = Color.White
        BackColorPincel = Color.LightSalmon
        TextColorFundo = Color.DarkGray
        TextColorPincel = Color.Black
    End Sub

    Private Sub SetDimensions(ByVal width As Integer, ByVal height As Integer)
        ' Zero is rejected as well as negatives.
        If width <= 0 THEN
            Throw New ArgumentOutOfRangeException("width", width, "A largura da imagem não pode ser menor que zero.")
        End If

        If height <= 0 THEN
            Throw New ArgumentOutOfRangeException("height", height, "A altura da imagem não pode ser menor que zero.")
        End If

        WidthValue = width
        HeightValue = height

    End Sub

    Private Sub SetFamilyName(ByVal familyName As String)
        '-- Testa se a fonte é válida
        Try
            Dim fonte as new Font(familyName, 12)
            FamilyNameValue = familyName
            fonte.Dispose ()
            '-- Se não, usa uma família genérica
        Catch e as Exception
            ' Reached only when building the trial font throws.
            FamilyNameValue = FontFamily.GenericSerif.Name
        End Try

    End Sub

    Private Sub SetTexto(ByVal Texto As String, ByVal Comprimento As Integer)
        Try
            If Texto = "" Then
                Dim Letras As String() = {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "X", "Z", "K", "W", "Y", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
                Dim TextoC As String = ""
                Using aleatorio As New System.Security.Cryptography.RNGCryptoServiceProvider()
                    Dim Bytes(3) As Byte
                    For i As Integer = 0 To Comprimento - 1
                        aleatorio.GetBytes(Bytes)
                        ' Four random bytes read as a UInt32 modulo 36 pick each character, e.g.
                        ' 100 gives index 28, the symbol "2"; a length of 0 or less yields empty
                        ' text.
                        TextoC = TextoC + Letras(CInt(BitConverter.ToUInt32(Bytes, 0) Mod CUInt(Letras.Length)))
                    Next
                End Using
                Texto = TextoC
            End If
            TextoImagemValue = Texto
        Catch
            ' Any failure while generating leaves this fixed text.
            TextoImagemValue = "Talledex"
        End Try
    End Sub

    Public Sub GeraImagem()

        Dim img As Bitmap = Nothing
        Dim g As Graphics = Nothing
        Dim hatchBrsh As HatchBrush = Nothing
        Dim font As Font = Nothing
        Dim path As GraphicsPath = Nothing
        Try

            img = New Bitmap(WidthValue, HeightValue, PixelFormat.Format32bppArgb)
            g = Graphics.FromImage(img)

            g.SmoothingMode = SmoothingMode.AntiAlias

            Dim Rect As New Rectangle(0, 0, WidthValue, HeightValue)

            '-- Fundo
            hatchBrsh = New HatchBrush(HatchStyle.SmallConfetti, BackColorPincel, BackColorFundo)
            g.FillRectangle(hatchBrsh, Rect)
            Dim size As System.Drawing.SizeF
            ' Starts one point above the height, so the first size tried equals it, and drops a
            ' point at a time until the measured text fits the width; if nothing fits, the size
            ' reaches 0 and the Font constructor throws into the Catch.
            Dim fontSize As Single = Rect.Height + 1
            '-- Acha o maior tamanho de fonte em que o texto caiba no comprimento da imagem
            Do
                fontSize -= 1
                If font IsNot Nothing Then font.Dispose()
                font = New Font(FamilyNameValue, fontSize, FontStyle.Bold)
                size = g.MeasureString(TextoImagemValue, font)
            Loop While size.Width > Rect.Width

            '-- Centraliza o texto no retângulo
            Dim format As New StringFormat()
            format.Alignment = StringAlignment.Center
            format.LineAlignment = StringAlignment.Center

            '-- Path com o texto formatado
            path = New GraphicsPath()
            path.AddString(TextoImagemValue, font.FontFamily, CInt(font.Style), font.Size, Rect, format)

            '-- Distorção da fonte
            Dim v As Single = 4
            ' Each corner of the text rectangle moves inward by a random amount below a quarter of
            ' the width and height, up to 39.75 horizontally for width 160, so every call warps
            ' differently.
            Dim PointF As PointF() = {New PointF(RandomValue.[Next](Rect.Width) / v, RandomValue.[Next](Rect.Height) / v), New PointF(Rect.Width - RandomValue.[Next](Rect.Width) / v, RandomValue.[Next](Rect.Height) / v), New PointF(RandomValue.[Next](Rect.Width) / v, Rect.Height - RandomValue.[Next](Rect.Height) / v), New PointF(Rect.Width - RandomValue.[Next](Rect.Width) / v, Rect.Height - RandomValue.[Next](Rect.Height) / v)}
            Dim matrix As New Matrix()
            matrix.Translate(0F, 0F)
            path.Warp(PointF, Rect, matrix, WarpMode.Perspective, 0F)

            '-- Pincel para desenhar o texto e o ruído
            hatchBrsh.Dispose()
            hatchBrsh = New HatchBrush(HatchStyle.LargeConfetti, TextColorPincel, TextColorFundo)
            g.FillPath(hatchBrsh, path)

            '-- Adiciona um ruído
            Dim m As Integer = Max(Rect.Width, Rect.Height)
            ' Draws width times height over 30 dots, 373 for 160 by 70, each up to one less than
            ' the longer side divided by 50, 0 to 2 there; sides under 50 give zero-size dots.
            For i As Integer = 0 To CInt(Rect.Width * Rect.Height / 30.0F) - 1
                Dim x As Integer = RandomValue.[Next](Rect.Width)
                Dim y As Integer = RandomValue.[Next](Rect.Height)
                Dim w As Integer = RandomValue.[Next](m \ 50)
                Dim h As Integer = RandomValue.[Next](m \ 50)
                g.FillEllipse(hatchBrsh, x, y, w, h)
            Next i

            font.Dispose()
            hatchBrsh.Dispose()
            g.Dispose()

            ' Image changes only once drawing succeeds; on failure the partial bitmap is disposed
            ' and the exception rethrown.
            ImageValue = img

        Catch
            If font IsNot Nothing Then font.Dispose()
            If path IsNot Nothing Then path.Dispose()
            If hatchBrsh IsNot Nothing Then hatchBrsh.Dispose()
            If g IsNot Nothing Then g.Dispose()
            If img IsNot Nothing Then img.Dispose()
            Throw
        End Try
    End Sub

#Region "Destructors Methods"

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If (Not Me.disposedValue) Then
            If (disposing) Then
                ' The bitmap is managed, so only Dispose releases it, not the finalizer.
                If ImageValue IsNot Nothing Then ImageValue.Dispose()
            End If
        End If
        ' Set on every path, so later calls do nothing.
        Me.disposedValue = True
    End Sub
    Dim disposedValue As Boolean

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Protected Overrides Sub Finalize()
        Dispose(False)
        MyBase.Finalize()
    End Sub
#End Region
End Class
End Namespace
