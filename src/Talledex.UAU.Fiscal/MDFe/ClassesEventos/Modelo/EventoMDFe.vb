' Builds the XML document for an MDFe event from an event object that a subclass produces through
' RetornarEventoPreenchido and the caller stores in xx. DocumentoXML serializes xx on first access
' and caches the result in documentoEvento. Later changes to xx therefore do not reach that
' document, while ArquivoSerializado serializes xx again on every read.
Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Xml
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Fiscal.MDFe.Eventos.Base
Imports Talledex.UAU.Fiscal.MDFe.Notificacao
Imports Talledex.UAU.Repositorio


Namespace MDFe.ClassesEventos.Modelo
Public MustInherit Class EventoMDFe

    Private documentoEvento As XmlDocument
    Private _NotificacaoMDFe As MDFeNotificacao
    Private _EventoMDFe As Object
    Private _InfoManifesto As ManifestoEletronicoInfo
    Private _MDFeCertificado As X509Certificate2
    Private _Valido As Boolean

    Public MustOverride Function RetornarEventoPreenchido(manifesto As ManifestoEletronicoInfo) As Object
    Public MustOverride ReadOnly Property TipoEvento As InfoEventoMDFe

    ''' <summary>
    ''' Serializes xx with the event namespace registered under an empty prefix, loads the bytes
    ''' into documentoEvento, then turns escaped markup inside text back into elements. Any
    ''' exception is rethrown unchanged.
    ''' </summary>
    Private Sub Serializar()
        Try

            Dim Serializador As New XMLSerializador()
            Dim assinador As New XMLAssinador()

            Serializador.NameSpaceSerializarAdd(NameSpaceEvento, "")


            Dim xmlEvento As New MemoryStream(Serializador.Serializar(xx, Encoding.UTF8, True).GetBuffer())

            ' Insignificant whitespace in the serializer output is dropped while loading, so the
            ' document holds only element structure and text.
            documentoEvento = New XmlDocument() With {.PreserveWhitespace = False}
            documentoEvento.Load(xmlEvento)


            ' Turns escaped markup in text back into markup, and the InnerXml assignment reparses
            ' it. The order matters: "&amp;lt;" is left alone by the first replace and becomes the
            ' text "&lt;", not "<". If the result is not well-formed, loading throws.
            documentoEvento.InnerXml = documentoEvento.InnerXml.Replace("&lt;", "<").Replace("&amp;", "&").Replace("&gt;", ">")

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Any exception raised while reading the environment type is wrapped in one saying the field
    ''' must be filled after the database read. This includes a null info.
    ''' </summary>
    Public Function ObterTipoAmbiente(info As ManifestoEletronicoInfo) As Byte
        Try
            Return info.TipoAmbiente_me
        Catch ex As Exception
            Throw New Exception("TipoAmbiente não pode ser nulo. O sistema deve atribuir um valor à propriedade após ter lido o campo do banco de dados.", ex)
        End Try
    End Function
    Public Property NotificacaoMDFe As MDFeNotificacao
        Get
            Return _NotificacaoMDFe
        End Get
        Set(value As MDFeNotificacao)
            _NotificacaoMDFe = value
        End Set
    End Property

    Public Property xx As Object
        Get
            Return _EventoMDFe
        End Get
        Set(value As Object)
            _EventoMDFe = value
        End Set
    End Property

    Public Property InfoManifesto As ManifestoEletronicoInfo
        Get
            Return _InfoManifesto
        End Get
        Set(value As ManifestoEletronicoInfo)
            _InfoManifesto = value
        End Set
    End Property

    Public Property MDFeCertificado As X509Certificate2
        Get
            Return _MDFeCertificado
        End Get
        Set(value As X509Certificate2)
            _MDFeCertificado = value
        End Set
    End Property

    Public Property Valido As Boolean
        Get
            Return _Valido
        End Get
        Set(value As Boolean)
            _Valido = value
        End Set
    End Property


    ''' <summary>
    ''' Runs a fresh serializer with no namespace registration and no unescaping on each read. It
    ''' does not depend on the document cached by DocumentoXML.
    ''' </summary>
    Public ReadOnly Property ArquivoSerializado As String
        Get
            Return New XMLSerializador().Serializar(xx)
        End Get
    End Property

    Public ReadOnly Property DocumentoXML As XmlDocument
        Get
            If (documentoEvento Is Nothing) Then
                Serializar()
            End If
            Return documentoEvento
        End Get
    End Property

    Public ReadOnly Property NameSpaceEvento As String
        Get
            Return "http://www.portalfiscal.inf.br/mdfe"
        End Get
    End Property

    Public ReadOnly Property GetVersao As String
        Get
            Return "3.00"
        End Get
    End Property

End Class
End Namespace
