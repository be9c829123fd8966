' Builds a TConsReciNFe request from a recordset and turns the reply XML back into a
' TRetConsReciNFe. The constructor fills the request through the DicionarioNotaFiscal mapping and
' then sets version and environment. DocumentoXMLEnvio serializes the request into an XmlDocument.
' Assigning the reply to DocumentoXMLRetorno deserializes it into the object that
' ConsultaLoteRetorno returns. Until that assignment, ConsultaLoteRetorno returns an empty object.
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Xml
Imports Talledex.UAU.Fiscal.NFe.Classes
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Microsoft.VisualBasic

Namespace NFe.Estrutura
<ComVisible(False)>
Public Class ConsultarLoteInfo


    Private ConsultaLoteEnvioValue As TConsReciNFe = New TConsReciNFe()
    Private ConsultaLoteRetornoValue As TRetConsReciNFe = New TRetConsReciNFe()
    Private NameSpaceValue As String
    Private GravarArquivosValue As Boolean

    ''' <summary>
    ''' Registers three entries under the key consReciNFe and then has the dictionary fill
    ''' ConsultaLoteEnvio from the recordset. The Finally releases the dictionary instance even when
    ''' filling throws.
    ''' </summary>
    Private Sub PreencherInformacoes(oLoteNfe As UAUADODB.Recordset, Ambiente As Boolean, _
                                    Versao As TVerNFe)
        Try
            Dim TipoNota = "consReciNFe"
            Dim Dicionario = DicionarioNotaFiscal.GetInstanceDicionarioNFe()
            Dicionario.AddDicionario(TipoNota, "N"c, "Num_Nfle", "Num_nfle", False, Nothing)
            Dicionario.AddDicionario(TipoNota, "N"c, "NumLote_nfle", "NumLote_nfle", False, Nothing)
            Dicionario.AddDicionario(TipoNota, "T"c, "nRec", "NumRecibo_nfle", False, Nothing)
            Dicionario.CarregarCamposDaTagNFeComDadosDoSistema(TipoNota, ConsultaLoteEnvio, oLoteNfe)
            ConsultaLoteEnvio.versaoSpecified = NFUtilitarios.FormatarValorNFe(Versao, "E"c, ConsultaLoteEnvio.versao, GetType(TVerNFe), False, 2, -1, -1, "yyyy-MM-dd")

            ' True gives tpAmb 2 and False gives 1. Each Specified flag takes the Boolean returned
            ' by FormatarValorNFe.
            ConsultaLoteEnvio.tpAmbSpecified = NFUtilitarios.FormatarValorNFe(IIf(Ambiente, 2, 1), "E"c, ConsultaLoteEnvio.tpAmb, GetType(TAmb), False, 2, -1, -1, "yyyy-MM-dd")
        Catch ex As Exception
            Throw
        Finally
            DicionarioNotaFiscal.DiposeInstanceDicionarioNFe()
        End Try
    End Sub

    ''' <summary>
    ''' Takes version before environment. PreencherInformacoes and the ConsultarNFeInfo constructor
    ''' both take environment first, so check the argument order when calling either one.
    ''' </summary>
    Public Sub New(oLoteNfe As UAUADODB.Recordset, VersaoNFe As TVerNFe, AmbienteHomologacao As Boolean, NomeNameSpace As String, GravarArquivos As Boolean)
        Try
            PreencherInformacoes(oLoteNfe, AmbienteHomologacao, VersaoNFe)
            NameSpaceValue = NomeNameSpace
            GravarArquivosValue = GravarArquivos
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public ReadOnly Property ConsultaLoteEnvio As TConsReciNFe
        Get
            Return ConsultaLoteEnvioValue
        End Get
    End Property

    Public ReadOnly Property ConsultaLoteRetorno As TRetConsReciNFe
        Get
            Return ConsultaLoteRetornoValue
        End Get
    End Property

    ''' <summary>
    ''' Serializes the current ConsultaLoteEnvioValue on every read, so edits made through
    ''' ConsultaLoteEnvio after construction appear in the XML. The serializer's bytes are decoded
    ''' as UTF-8 and parsed without preserving whitespace.
    ''' </summary>
    Public ReadOnly Property DocumentoXMLEnvio As XmlNode
        Get
            Dim XmlDocument = New XmlDocument()
            Dim xmlSerializador = New Talledex.UAU.Comp.Utilitarios.Web.XML.XMLSerializador()
            xmlSerializador.NameSpaceSerializarAdd(NameSpaceValue, "")
            Dim xmlTexto = Encoding.UTF8.GetString(xmlSerializador.Serializar(ConsultaLoteEnvioValue, Encoding.UTF8, False).GetBuffer())
            XmlDocument.PreserveWhitespace = False
            XmlDocument.LoadXml(xmlTexto)
            Return XmlDocument
        End Get
    End Property

    Public WriteOnly Property DocumentoXMLRetorno As XmlNode
        Set(value As XmlNode)
            Try
                ' When GravarArquivos was True, a save dialog offers to store the raw reply under
                ' a name stamped with day, month, year, hour and minute. Cancelling the dialog
                ' skips only the save; deserialization still runs.
                If GravarArquivosValue = True Then
                    Dim Caixa = New Talledex.UAU.WUI.CaixaDeDialogo.CaixaDeDialogo()
                    Caixa.TipoArquivo = "Arquivo xml|*.xml"
                    Caixa.MultiSelect = False
                    Caixa.TituloDialogo = "Salvar o arquivo xml de retorno."
                    Caixa.NomeArquivo = String.Format("ReciboLote{0}_retorno.xml", Now.ToString("ddMMyyyyHHmm"))
                    If Caixa.SelecionarSalvarArquivo() Then
                        Caixa.SalvarArquivo(Caixa.ArquivosSalvos(0), value.OuterXml, "UTF8")
                    End If
                End If
                Dim xmlSerializador = New Talledex.UAU.Comp.Utilitarios.Web.XML.XMLSerializador()
                xmlSerializador.NameSpaceSerializarAdd(NameSpaceValue, "")
                Dim ex As Exception = Nothing
                ' A new object is created so fields from an earlier reply are not kept.
                ' Deserializar reports failure by returning False and setting ex, which is then
                ' thrown.
                ConsultaLoteRetornoValue = New TRetConsReciNFe()
                If xmlSerializador.Deserializar(value.OuterXml, ConsultaLoteRetornoValue, ex) = False Then
                    Throw ex
                End If
            Catch ex As Exception
                Throw
            End Try
        End Set
    End Property

End Class

End Namespace
