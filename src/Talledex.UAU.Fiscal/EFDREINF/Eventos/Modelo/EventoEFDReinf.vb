' Abstract base for EFD-Reinf events. Subclasses supply the event object in EvReinf and its
' schema, namespaces, validation and record-key logic, and the base turns EvReinf into XML when
' asked. DocumentoXML serializes EvReinf on its first read, with the first entry of
' NameSpaceEvento as the default namespace, and caches the resulting XmlDocument. No shown code
' resets that cache, so EvReinf must be filled before the first read, and later changes to it do
' not reach DocumentoXML. ArquivoSerializado serializes again on every read, without the namespace
' setup, and leaves the cache alone.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports Talledex.UAU.Fiscal.EFDREINF.Estrutura
Imports Talledex.UAU.Repositorio

Namespace EFDREINF.Eventos.Modelo
    Public MustInherit Class EventoEFDReinf

#Region " Atributos "

        ''' <summary>
        ''' Protected so subclasses can use it; GetSeparador exposes the same value to callers that
        ''' have no instance.
        ''' </summary>
        Protected Const Separador As String = "|@|"

        ''' <summary>
        ''' Cache behind DocumentoXML. It is assigned only in Serializar, and Serializar runs only
        ''' while this is Nothing.
        ''' </summary>
        Private documentoEvento As XmlDocument

        Public Shared Function GetSeparador() As String
            Return Separador
        End Function

#End Region

#Region "Construtores"
#End Region


#Region "Serialização"

        Private Sub Serializar()

            Try

                Dim serializadorXml As New XMLSerializador()

                Dim assinadorXML As New XMLAssinador()

                ' Registers NameSpaceEvento(0) with an empty prefix so it becomes the default
                ' namespace. An empty NameSpaceEvento array makes this index throw.
                serializadorXml.NameSpaceSerializarAdd(NameSpaceEvento(0), "")

                ' The serializer's buffer is wrapped in a new stream, which starts at position
                ' zero so Load reads from the beginning.
                Dim result = New MemoryStream(serializadorXml.Serializar(EvReinf, System.Text.Encoding.UTF8, True).GetBuffer)

                documentoEvento = New XmlDocument()

                ' This must be set before Load to take effect; insignificant whitespace is then
                ' dropped from the loaded tree.
                documentoEvento.PreserveWhitespace = False

                documentoEvento.Load(result)

            Catch exceptionHandling As Exception

                Throw

            End Try

        End Sub

#End Region

#Region "Interface"

        Public MustOverride Function EventoUnico() As Boolean

        Public MustOverride Function ValidarEvento(acao As EnAcaoEvento) As ResultadoExecucao

        Public MustOverride Function RetornaCabecalhoMsgErro() As String

        Public MustOverride Sub PreencherDicionarioTags()

        Public MustOverride ReadOnly Property SchemaEvento As String()

        Public MustOverride ReadOnly Property NameSpaceEvento As String()

        Public MustOverride ReadOnly Property Grupo As EnGrupoEvento

        Public MustOverride Function RetornarEventoPreenchido(evento As EventoREINFInfo) As Object

        Public MustOverride Function RetornaDadosDaChaveRegistro(chaveRegistro As String) As Base.DadosBaseEvento

        Public MustOverride ReadOnly Property TipoEvento As Base.InfoEventoReinf

        Public MustOverride Function RetornaChaveRegistro(dados As Base.DadosBaseEvento) As String

        Public MustOverride Function RetornaTipoEnvio(dados As Base.DadosBaseEvento) As EnTipoEnvio

#End Region


#Region "Propriedades"

        Public Property EvReinf() As Object

        Public Property DadosEvento As Talledex.UAU.Fiscal.EFDREINF.Eventos.Base.DadosBaseEvento

        Public Property InfoEventoReinf() As EventoREINFInfo

        Public Property EFDReinfCertificado As ReinfCertificado

        Public Property Valido As Boolean

        ''' <summary>
        ''' Builds a new string on each read, with no namespace registration, so it can differ from
        ''' DocumentoXML.
        ''' </summary>
        Public ReadOnly Property ArquivoSerializado As String
            Get
                Return (New XMLSerializador).Serializar(EvReinf)
            End Get
        End Property

        Public ReadOnly Property DocumentoXML As XmlDocument
            Get
                ' Lazy load: only the first read pays for serialization, and later reads return
                ' the same instance.
                If documentoEvento Is Nothing Then
                    Serializar()
                End If

                Return documentoEvento
            End Get
        End Property

        Public Property ListaNotasFiscais As List(Of Base.NotasFiscaisReinf)
        Public Property ListaTransferencias As List(Of Base.TransfBcoReinf)
        Public Property ListaRendimentosExternos As List(Of Base.RendExtReinf)

#End Region

    End Class
End Namespace
