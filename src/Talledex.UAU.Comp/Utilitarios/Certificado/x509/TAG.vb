Imports System.Runtime.InteropServices
Imports System.Text

Namespace Utilitarios.Certificado.x509

''' <summary>
''' ASN.1 universal tag numbers read by ExtensionLoader.
''' </summary>
Public Enum TagID
    [BOOLEAN] = 1
    [INTEGER] = 2
    BIT_STRING = 3
    OCTET_STRING = 4
    NULL = 5
    OBJECT_IDENTIFIER = 6
    UTF8_STRING = 12
    SEQUENCE = 16
    [SET] = 17
    PrintableString = 19
    IA5String = 22
    UTCTime = 23
    GeneralizedTime = 24
    ''' <summary>
    ''' Any tag of the context-specific, application or private class.
    ''' </summary>
    NaoUniversal = -1
End Enum

''' <summary>
''' One DER tag of a buffer, read at a position that the constructor moves on. A constructed tag
''' (SEQUENCE, SET, [n] EXPLICIT) moves it only past its header, so the tags it holds follow it in
''' ASN1Helper.TagList; a primitive tag moves it past its content.
''' </summary>
<ComVisible(False)> _
Public Class TAG

    Private _tagId As Global.Talledex.UAU.Comp.Utilitarios.Certificado.x509.TagID
    Private _construido As Boolean
    Private _inicioConteudo As Integer
    Private _tamanho As Integer

    Public Sub New(ByRef rawdata As Byte(), ByRef posicao As Integer)
        Dim identificador As Byte = rawdata(posicao)
        posicao += 1

        _construido = (identificador And &H20) <> 0
        Dim numero As Integer = identificador And &H1F
        If numero = &H1F Then
            ' High tag number form: base-128 digits, the last one without the top bit.
            numero = 0
            Do While posicao < rawdata.Length
                Dim digito As Byte = rawdata(posicao)
                posicao += 1
                numero = (numero << 7) Or (digito And &H7F)
                If (digito And &H80) = 0 Then Exit Do
            Loop
        End If
        If (identificador And &HC0) = 0 Then
            _tagId = CType(numero, Global.Talledex.UAU.Comp.Utilitarios.Certificado.x509.TagID)
        Else
            _tagId = Global.Talledex.UAU.Comp.Utilitarios.Certificado.x509.TagID.NaoUniversal
        End If

        _tamanho = 0
        If posicao < rawdata.Length Then
            Dim primeiro As Byte = rawdata(posicao)
            posicao += 1
            If (primeiro And &H80) = 0 Then
                _tamanho = primeiro
            Else
                ' Long form: the low bits give how many length bytes follow. &H80 alone (indefinite
                ' length) leaves 0, which for a constructed tag still reads the tags it holds.
                Dim bytesTamanho As Integer = primeiro And &H7F
                For n As Integer = 1 To bytesTamanho
                    If posicao >= rawdata.Length Then Exit For
                    _tamanho = (_tamanho << 8) Or rawdata(posicao)
                    posicao += 1
                Next
            End If
        End If

        _inicioConteudo = posicao
        If _inicioConteudo + _tamanho > rawdata.Length Then
            _tamanho = Math.Max(0, rawdata.Length - _inicioConteudo)
        End If

        If Not _construido Then
            posicao += _tamanho
        End If
    End Sub

    Public ReadOnly Property TagId() As Global.Talledex.UAU.Comp.Utilitarios.Certificado.x509.TagID
        Get
            Return _tagId
        End Get
    End Property

    ''' <summary>
    ''' The content as text: an object identifier in dotted form, UTF8_STRING as UTF-8, the other
    ''' string and octet tags as ASCII, anything else as hexadecimal.
    ''' </summary>
    Public Function Format(ByRef rawdata As Byte()) As String
        Select Case _tagId
            Case Global.Talledex.UAU.Comp.Utilitarios.Certificado.x509.TagID.OBJECT_IDENTIFIER
                Return FormataOID(rawdata)
            Case Global.Talledex.UAU.Comp.Utilitarios.Certificado.x509.TagID.UTF8_STRING
                Return Encoding.UTF8.GetString(rawdata, _inicioConteudo, _tamanho)
            Case Global.Talledex.UAU.Comp.Utilitarios.Certificado.x509.TagID.OCTET_STRING,
                 Global.Talledex.UAU.Comp.Utilitarios.Certificado.x509.TagID.PrintableString,
                 Global.Talledex.UAU.Comp.Utilitarios.Certificado.x509.TagID.IA5String,
                 Global.Talledex.UAU.Comp.Utilitarios.Certificado.x509.TagID.UTCTime,
                 Global.Talledex.UAU.Comp.Utilitarios.Certificado.x509.TagID.GeneralizedTime
                Return Encoding.ASCII.GetString(rawdata, _inicioConteudo, _tamanho)
            Case Else
                Return BitConverter.ToString(rawdata, _inicioConteudo, _tamanho).Replace("-", "")
        End Select
    End Function

    Private Function FormataOID(rawdata As Byte()) As String
        If _tamanho = 0 Then Return String.Empty
        Dim oid As New StringBuilder
        Dim primeiro As Integer = rawdata(_inicioConteudo)
        oid.Append(Math.Min(primeiro \ 40, 2)).Append("."c).Append(primeiro - Math.Min(primeiro \ 40, 2) * 40)
        Dim valor As Long = 0
        For i As Integer = _inicioConteudo + 1 To _inicioConteudo + _tamanho - 1
            valor = (valor << 7) Or (rawdata(i) And &H7F)
            If (rawdata(i) And &H80) = 0 Then
                oid.Append("."c).Append(valor)
                valor = 0
            End If
        Next
        Return oid.ToString
    End Function

End Class

End Namespace
