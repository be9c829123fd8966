' Holds helpers shared by the XML classes: ConverterStringParaMemoryStream turns text into a byte
' stream in a named encoding, and XMLSerializador uses it when reading XML text.
Imports System.Text
Imports System.IO

Namespace Utilitarios.Web.XML
Public MustInherit Class XMLUtilitarios

    Public Enum PadroesAssinaturasNFse
        SHA1
        SHA1Certificado
    End Enum

    Protected Function ConverterStringParaMemoryStream(ByVal ConteudoString As String, Optional ByVal EncodeArquivo As String = "ISO-8859-1") As MemoryStream

        Dim MemStream As MemoryStream = Nothing

        Dim BytesReturn As Byte() = Nothing
        ' Names are upper-cased first, so "utf8" also matches; any other name, such as the default
        ' ISO-8859-1, goes to Encoding.GetEncoding, which throws for unknown names.
        Select Case EncodeArquivo.ToUpper
            Case "UTF7"
                BytesReturn = System.Text.Encoding.UTF7.GetBytes(ConteudoString)
            Case "UTF8"
                BytesReturn = System.Text.Encoding.UTF8.GetBytes(ConteudoString)
            Case "UTF32"
                BytesReturn = System.Text.Encoding.UTF32.GetBytes(ConteudoString)
            Case "ASCII"
                BytesReturn = System.Text.Encoding.ASCII.GetBytes(ConteudoString)
            Case "UNICODE"
                BytesReturn = System.Text.Encoding.Unicode.GetBytes(ConteudoString)
            Case Else
                BytesReturn = System.Text.Encoding.GetEncoding(EncodeArquivo).GetBytes(ConteudoString)
        End Select
        ' Empty text gives zero bytes and a Nothing result instead of an empty stream.
        If Not BytesReturn Is Nothing And BytesReturn.Length > 0 _
        Then
            MemStream = New MemoryStream(BytesReturn)
        End If

        Return MemStream

    End Function

End Class
End Namespace
