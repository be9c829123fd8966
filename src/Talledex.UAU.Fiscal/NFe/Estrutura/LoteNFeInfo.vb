' Assembles an NF-e submission lot (enviNFe) and reads back its response. The constructor wraps
' each TNFe in NFeInfo, then fills the lot number, version and sync indicator from the recordset.
' DocumentoXMLEnvio serializes the lot, with every note's XML, into an XmlDocument. Assigning
' DocumentoXMLRetorno parses the service's reply into RetornoLote, optionally letting the user
' save it first.
Option Explicit On

Imports System.Xml

Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Fiscal.NFe.Classes

Namespace NFe.Estrutura
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class LoteNFeInfo
    Private RetornoLoteValue As TRetEnviNFe
    Private EnvioLoteValue As TEnviNFe
    Private ListaNFeValue As List(Of NFeInfo)
    Private NameSpaceValue As String
    Private GravarArquivosValue As Boolean

    ''' <summary>
    ''' Registers the two lot columns on the shared dictionary without a guard flag and loads them
    ''' into EnvioLote. The dictionary instance is disposed in Finally whether or not loading
    ''' succeeds.
    ''' </summary>
    Private Sub PreencherInformacoes(ByVal oLoteNfe As UAUADODB.Recordset, ByVal Versao As Classes.Serializar.TVerNFe)
        Try
            Dim Dicionario As String = "enviNFe"
            With DicionarioNotaFiscal.GetInstanceDicionarioNFe
                .AddDicionario(Dicionario, "N", "Num_nfle", "Num_nfle", False, Nothing)
                .AddDicionario(Dicionario, "N", "NumLote_nfle", "NumLote_nfle", False, Nothing)

                .CarregarCamposDaTagNFeComDadosDoSistema(Dicionario, EnvioLote, oLoteNfe)

                EnvioLoteValue.versaoSpecified = NFUtilitarios.FormatarValorNFe(Versao, "E"c, EnvioLote.versao, GetType(Classes.Serializar.TVerNFe), False, 2, -1, -1, "yyyy-MM-dd")

                ' Left-pads the lot number with zeros to 15 characters, so "42" becomes
                ' "000000000000042"; longer values are left unchanged.
                EnvioLote.NumLote_nfle = EnvioLote.NumLote_nfle.PadLeft(15, CChar("0"))

                ' Relies on ListaNFeValue being filled already: more than one note gives 0, while
                ' one note or none gives 1.
                Dim oIndSinc As Classes.Serializar.TEnviNFeIndSinc = CType(If(ListaNFeValue.Count > 1, 0, 1), Classes.Serializar.TEnviNFeIndSinc)

                EnvioLote.indSincSpecified = NFUtilitarios.FormatarValorNFe(oIndSinc, "E"c, EnvioLote.indSinc, GetType(Classes.Serializar.TEnviNFeIndSinc), False, 2, -1, -1, "yyyy-MM-dd")
            End With
        Catch ex As Exception
            Throw
        Finally
            DicionarioNotaFiscal.DiposeInstanceDicionarioNFe()
        End Try
    End Sub

    Public Sub New(ByVal oLoteNfe As UAUADODB.Recordset, ByVal VersaoNFe As Classes.Serializar.TVerNFe, ByVal oListaNfe As List(Of Classes.Serializar.TNFe), ByVal NomeNameSpace As String, ByVal GravarArquivos As Boolean)
        Try
            ListaNFeValue = New List(Of NFeInfo)
            RetornoLoteValue = New TRetEnviNFe
            EnvioLoteValue = New TEnviNFe
            NameSpaceValue = NomeNameSpace
            GravarArquivosValue = GravarArquivos

            ' Notes are wrapped before PreencherInformacoes runs, because the sync indicator is
            ' derived from their count.
            For Each oNfe As NFe.Classes.Serializar.TNFe In oListaNfe
                Dim oNfeInfo As New NFeInfo(oNfe, NomeNameSpace)
                ListaNFeValue.Add(oNfeInfo)
            Next

            PreencherInformacoes(oLoteNfe, VersaoNFe)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function DocumentoXMLEnvio() As XmlNode
        Try
            Dim oDoc As New XmlDocument
            Dim oSerializador As New XMLSerializador
            Dim oStreamSerializacao As IO.MemoryStream

            'Carrega todas as notas do lote
            EnvioLote.NFes = New List(Of XmlNode)
            ' The NFes list is rebuilt on every call, so repeated calls do not duplicate notes,
            ' and entries replaced through Item are picked up.
            For i As Integer = 0 To ListaNFe.Count - 1
                EnvioLote.NFes.Add(CType(Me.Item(i).DocumentoXMLNFe, XmlNode))
            Next

            ' Registering the namespace with an empty prefix makes it the default namespace of the
            ' serialized lot.
            oSerializador.NameSpaceSerializarAdd(NameSpaceValue, "")

            With oDoc
                ' Set before Load so the parsed document drops insignificant whitespace.
                .PreserveWhitespace = False
                oStreamSerializacao = New IO.MemoryStream(oSerializador.Serializar(EnvioLote, System.Text.Encoding.UTF8, True).GetBuffer)
                .Load(oStreamSerializacao)

                Return oDoc
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public ReadOnly Property RetornoLote() As TRetEnviNFe
        Get
            Return RetornoLoteValue
        End Get
    End Property

    Public ReadOnly Property EnvioLote() As TEnviNFe
        Get
            Return EnvioLoteValue
        End Get
    End Property

    Public WriteOnly Property DocumentoXMLRetorno() As XmlNode
        Set(ByVal value As XmlNode)
            Try
                ' When GravarArquivos is set, the raw reply is offered for saving before parsing,
                ' under a default name stamped with day, month, year, hour and minute. Only the
                ' first chosen path is written.
                If GravarArquivosValue Then
                    With New WUI.CaixaDeDialogo.CaixaDeDialogo
                        .TipoArquivo = "Arquivo xml|*.xml"
                        .MultiSelect = False
                        .TituloDialogo = "Salvar o arquivo xml de retorno."
                        .NomeArquivo = String.Format("Lote{0}_retorno.xml", Now.ToString("ddMMyyyyHHmm"))
                        If .SelecionarSalvarArquivo() Then
                            .SalvarArquivo(.ArquivosSalvos(0), value.OuterXml)
                        End If
                    End With
                End If

                Dim oSerializador As New XMLSerializador

                oSerializador.NameSpaceSerializarAdd(NameSpaceValue, "")

                Dim Erro As Exception = Nothing
                ' A fresh TRetEnviNFe replaces any earlier reply before parsing; if Deserializar
                ' reports failure, the error it returned is thrown.
                RetornoLoteValue = New TRetEnviNFe
                If Not oSerializador.Deserializar(value.OuterXml, RetornoLoteValue, Erro) Then
                    Throw Erro
                End If
            Catch ex As Exception
                Throw
            End Try
        End Set
    End Property

    Public ReadOnly Property ListaNFe() As List(Of NFeInfo)
        Get
            Return ListaNFeValue
        End Get
    End Property

    ''' <summary>
    ''' IndexerName exposes this default property as NotaFiscal. Index follows List(Of T) bounds, so
    ''' an out-of-range value throws ArgumentOutOfRangeException.
    ''' </summary>
    <System.Runtime.CompilerServices.IndexerName("NotaFiscal")> _
    Default Public Property Item(ByVal Index As Integer) As NFeInfo
        Get
            Return ListaNFeValue(Index)
        End Get
        Set(ByVal value As NFeInfo)
            ListaNFeValue(Index) = value
        End Set
    End Property
End Class
End Namespace
