' Reads the CNPJ from an X.509 certificate. LoadExtensions looks for the subject alternative name
' extension and passes its raw bytes to ExtractData. ExtractData splits those bytes into ASN.1
' tags with ASN1Helper, finds the OBJECT_IDENTIFIER equal to OID_CNPJ, and takes the first
' string-like tag after it. An empty result becomes an exception for the caller.
Imports System.Security.Cryptography.X509Certificates
Imports System.Runtime.InteropServices
Namespace Utilitarios.Certificado.x509

<ComVisible(False)> _
Public Class ExtensionLoader

    ''' <summary>
    ''' OID of the subject alternative name extension; it is the only extension searched.
    ''' </summary>
    Const NOM_ALT As String = "2.5.29.17"
    Const OID_CNPJ As String = "2.16.76.1.3.3"

    Public Sub New()
    End Sub

    Public Function LoadExtensions(ByVal x509 As X509Certificate2) As CertInfo
        Dim Cert As CertInfo
        Cert = New CertInfo
        Try
            Dim extensoes As X509ExtensionEnumerator
            extensoes = x509.Extensions.GetEnumerator
            Dim Extensao As X509Extension
            ' The method returns at the first matching extension. If none matches, the loop ends
            ' and the blank CertInfo built above is returned without any error.
            While extensoes.MoveNext
                Extensao = extensoes.Current
                If Extensao.Oid.Value = NOM_ALT Then
                    Cert = ExtractData(Extensao.RawData)
                    If String.IsNullOrEmpty(Cert.CNPJ) Then
                        ' This throw is caught by the Catch below, so the caller receives it as
                        ' the inner exception of the generic message.
                        Throw New Exception("Erro ao extrair CNPJ do certificado")
                    End If
                    Return Cert
                End If
            End While
        Catch ex As Exception
            Throw New Exception("CNPJ inexistente na chave do certificado. O modelo pode ser não apropriado para extração do CNPJ.", ex)
        End Try
        Return Cert
    End Function

    ''' <summary>
    ''' The same byte array is given to ASN1Helper and to each TAG's Format, so the tags' positions
    ''' refer to this array.
    ''' </summary>
    Private Function ExtractData(ByVal extensao As Byte()) As CertInfo
        Dim oasn As ASN1Helper
        Dim Cert As CertInfo
        Dim descricao As String
        oasn = New ASN1Helper(extensao)
        Dim i As Integer
        Cert = New CertInfo
        For i = 0 To oasn.TagList.Count - 1
            If oasn.TagList.Item(i).TagId = TagID.OBJECT_IDENTIFIER Then
                Try
                    descricao = oasn.TagList.Item(i).Format(extensao)
                    If descricao = OID_CNPJ Then
                        ' This moves the shared index i forward from the OID to the first octet,
                        ' UTF-8 or printable string tag. Because the For loop also increments i,
                        ' the tag right after that value is skipped in the outer scan.
                        i += 1
                        Do While i < oasn.TagList.Count
                            If oasn.TagList.Item(i).TagId = TagID.OCTET_STRING OrElse oasn.TagList.Item(i).TagId = TagID.UTF8_STRING OrElse oasn.TagList.Item(i).TagId = TagID.PrintableString Then
                                Exit Do
                            End If
                            i += 1
                        Loop
                        If i < oasn.TagList.Count Then
                            Select Case descricao
                                Case OID_CNPJ
                                    Dim valor As String
                                    valor = oasn.TagList.Item(i).Format(extensao)
                                    ' Only the first 14 characters are kept. A shorter value makes
                                    ' Substring throw; the Catch writes the message to the console
                                    ' and leaves CNPJ empty, so LoadExtensions reports failure.
                                    Cert.CNPJ = valor.Substring(0, 14)
                                Case Else
                                    Cert.CNPJ = String.Empty
                            End Select
                        End If
                    End If
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                End Try
            End If
        Next
        Return Cert
    End Function

End Class
End Namespace
