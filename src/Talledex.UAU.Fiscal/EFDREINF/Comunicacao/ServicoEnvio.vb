' Declares a batch sender that takes an XML batch and a client certificate and, as written,
' returns Nothing without reading either.
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml

Namespace EFDREINF.Comunicacao
    Public Class ServicoEnvio

        Public Function EnviarLotes(lote As XmlDocument, Certificado As X509Certificate2) As XmlElement

            Try
                Return Nothing
            Catch ex As Exception

                Throw ex
            End Try


        End Function

    End Class
End Namespace
