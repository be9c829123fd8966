' Builds a TConsSitNFe request from a recordset and turns the reply XML back into a
' TRetConsSitNFe. The constructor fills the request through the DicionarioNotaFiscal mapping,
' fixes xServ to CONSULTAR, and sets version and environment. DocumentoXMLEnvio serializes the
' request once and caches the XmlDocument. Assigning the reply to DocumentoXMLRetorno deserializes
' it into the object that ConsultarNFeRetorno returns. The order is: construct, read
' DocumentoXMLEnvio, assign DocumentoXMLRetorno, then read ConsultarNFeRetorno.
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Xml
Imports Talledex.UAU.Fiscal.NFe.Classes
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Microsoft.VisualBasic

Namespace NFe.Estrutura
<ComVisible(False)>
Public Class ConsultarNFeInfo

    Private ConsultarNFeEnvioValue As TConsSitNFe = New TConsSitNFe()
    Private ConsultarNFeRetornoValue As TRetConsSitNFe = New TRetConsSitNFe()
    Private NameSpaceValue As String
    ''' <summary>
    ''' Cache for DocumentoXMLEnvio. Nothing or an empty document means the XML still has to be
    ''' built.
    ''' </summary>
    Private DocumentoXMLEnvioValue As XmlDocument
    Private GravarArquivosValue As Boolean

    ''' <summary>
    ''' Registers four entries under the key consSitNFe and then fills ConsultarNFeEnvio from the
    ''' recordset. The Finally releases the dictionary instance even when filling throws.
    ''' </summary>
    Private Sub PreencherNFe(oNotaFiscal As UAUADODB.Recordset, Ambiente As Boolean, _
                                    Versao As TVerNFe)
        Try
            Dim TipoNota = "consSitNFe"
            Dim Dicionario = DicionarioNotaFiscal.GetInstanceDicionarioNFe()

            Dicionario.AddDicionario(TipoNota, "N"c, "EmpresaEscr_nf", "EmpresaEscr_nf", False, Nothing)
            ' Both EmpresaEscr_nf and Empresa_nf take their value from the same EmpresaEscr_nf
            ' source.
            Dicionario.AddDicionario(TipoNota, "N"c, "Empresa_nf", "EmpresaEscr_nf", False, Nothing)
            Dicionario.AddDicionario(TipoNota, "N"c, "Num_nf", "Num_nf", False, Nothing)
            Dicionario.AddDicionario(TipoNota, "T"c, "chNFe", "ChaveNFe_nfe", False, Nothing)
            Dicionario.CarregarCamposDaTagNFeComDadosDoSistema(TipoNota, ConsultarNFeEnvio, oNotaFiscal)
            ' Set after the dictionary fill, so xServ is always CONSULTAR whatever the fill wrote.
            ConsultarNFeEnvioValue.xServ = TConsSitNFeXServ.CONSULTAR
            ConsultarNFeEnvioValue.xServSpecified = True
            ConsultarNFeEnvioValue.versaoSpecified = NFUtilitarios.FormatarValorNFe(Versao, "E"c, ConsultarNFeEnvioValue.versao, GetType(TVerNFe), False, 2, -1, -1, "yyyy-MM-dd")
            ' AmbienteHomologacao True maps to tpAmb 2 and False to 1. The Specified flags take
            ' the Boolean returned by FormatarValorNFe.
            ConsultarNFeEnvioValue.tpAmbSpecified = NFUtilitarios.FormatarValorNFe(IIf(Ambiente, 2, 1), "E"c, ConsultarNFeEnvioValue.tpAmb, GetType(TAmb), False, 2, -1, -1, "yyyy-MM-dd")
        Catch ex As Exception
            Throw
        Finally
            DicionarioNotaFiscal.DiposeInstanceDicionarioNFe()
        End Try
    End Sub

    ''' <summary>
    ''' Takes environment before version, the reverse of the ConsultarLoteInfo constructor.
    ''' </summary>
    Public Sub New(oNotaFiscal As UAUADODB.Recordset, AmbienteHomologacao As Boolean, _
                   VersaoNFe As TVerNFe, NomeNameSpace As String, GravarArquivos As Boolean)
        Try
            PreencherNFe(oNotaFiscal, AmbienteHomologacao, VersaoNFe)
            NameSpaceValue = NomeNameSpace
            GravarArquivosValue = GravarArquivos
            ' Clearing the cache makes the first read of DocumentoXMLEnvio build the XML.
            DocumentoXMLEnvioValue = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public ReadOnly Property ConsultarNFeEnvio As TConsSitNFe
        Get
            Return ConsultarNFeEnvioValue
        End Get
    End Property

    Public ReadOnly Property ConsultarNFeRetorno As TRetConsSitNFe
        Get
            Return ConsultarNFeRetornoValue
        End Get
    End Property

    Public ReadOnly Property DocumentoXMLEnvio As XmlNode
        Get
            ' Builds the XML only when nothing is cached or the cached document is empty. After
            ' the first read, later edits made through ConsultarNFeEnvio do not reach the returned
            ' document, unlike ConsultarLoteInfo, which rebuilds on every read.
            If DocumentoXMLEnvioValue Is Nothing OrElse String.IsNullOrEmpty(DocumentoXMLEnvioValue.OuterXml) Then
                DocumentoXMLEnvioValue = New XmlDocument()
                Dim xmlSerializador = New Talledex.UAU.Comp.Utilitarios.Web.XML.XMLSerializador()
                xmlSerializador.NameSpaceSerializarAdd(NameSpaceValue, "")
                DocumentoXMLEnvioValue.PreserveWhitespace = False
                Dim xmlTexto = Encoding.UTF8.GetString(xmlSerializador.Serializar(ConsultarNFeEnvioValue, Encoding.UTF8, False).GetBuffer())
                DocumentoXMLEnvioValue.PreserveWhitespace = False
                DocumentoXMLEnvioValue.LoadXml(xmlTexto)
            End If
            Return DocumentoXMLEnvioValue
        End Get
    End Property

    Public WriteOnly Property DocumentoXMLRetorno As XmlNode
        Set(value As XmlNode)
            Try
                ' When GravarArquivos was True, a save dialog offers to store the raw reply under
                ' a name stamped with day, month, year, hour and minute. Cancelling skips only the
                ' save; the reply is still deserialized.
                If GravarArquivosValue = True Then
                    Dim Caixa = New Talledex.UAU.WUI.CaixaDeDialogo.CaixaDeDialogo()
                    Caixa.TipoArquivo = "Arquivo xml|*.xml"
                    Caixa.MultiSelect = False
                    Caixa.TituloDialogo = "Salvar o arquivo xml de retorno."
                    Caixa.NomeArquivo = String.Format("ConsultarNFe{0}_retorno.xml", Now.ToString("ddMMyyyyHHmm"))
                    If Caixa.SelecionarSalvarArquivo() Then
                        Caixa.SalvarArquivo(Caixa.ArquivosSalvos(0), value.OuterXml, "UTF8")
                    End If
                End If
                Dim xmlSerializador = New Talledex.UAU.Comp.Utilitarios.Web.XML.XMLSerializador()
                xmlSerializador.NameSpaceSerializarAdd(NameSpaceValue, "")
                Dim ex As Exception = Nothing
                ' A new object replaces any earlier reply before deserializing. A False return
                ' from Deserializar throws the exception it set in ex.
                ConsultarNFeRetornoValue = New TRetConsSitNFe()
                If xmlSerializador.Deserializar(value.OuterXml, ConsultarNFeRetornoValue, ex) = False Then
                    Throw ex
                End If
            Catch ex As Exception
                Throw
            End Try
        End Set
    End Property

End Class
End Namespace
