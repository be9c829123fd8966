' Builds a monthly XML log path from the directory returned by BuscaCaminhoUAUBD, and reads or
' writes a NodeXmlInfoUauLog through XmlSerializer using the shared arquivo target.
' abreOuCriaArquivo creates the folder first, then opens the file either for writing (truncating
' it) or for reading. FiltroPesquisaLog only holds search criteria for log queries.
Imports System.ServiceModel
Imports System.Xml
Imports System.Xml.Serialization
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports System.IO
Imports System.Text

Public Class ArquivoLogInfoUAU
    Public Shared caminhoDiretorioArquivoInfoUAU_XML_Log = BuscaCaminhoUAUBD(connStringUtilizar.INFOUAU_ADM)
    ''' <summary>
    ''' The month is not zero-padded, so month 3 gives a name like "LogEventos_3_&lt;year&gt;.xml",
    ''' and each month gets its own file.
    ''' </summary>
    Public Shared arquivoInfoUAU_XML_Log As String = caminhoDiretorioArquivoInfoUAU_XML_Log & "\Log InfoUAU\LogEventos_" & DateTime.Now.Month & "_" & DateTime.Now.Year & ".xml"

    Public Shared arquivo = New Object()

    Public Shared Sub gravarDadosLog(log As NodeXmlInfoUauLog)
        Dim serial As XmlSerializer = New XmlSerializer(GetType(NodeXmlInfoUauLog))
        Dim settings = New XmlWriterSettings
        settings.Encoding = Encoding.UTF8
        ' UTF-8 is set explicitly so the writer's declaration and bytes agree regardless of the
        ' platform default.
        Dim writer As XmlWriter = XmlWriter.Create(arquivo, settings)
        Try
            serial.Serialize(writer, (log))
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    Public Shared Function buscarDadosLog() As NodeXmlInfoUauLog
        Dim serial As XmlSerializer = New XmlSerializer(GetType(NodeXmlInfoUauLog))
        Dim sel = New NodeXmlInfoUauLog
        Try
            ' Content of length 3 or less is treated as no log, so the empty container built above
            ' is returned instead of being deserialized.
            If (arquivo.Length > 3) Then
                sel = serial.Deserialize(arquivo)
            End If
            Return sel
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Sub verificarCaminhoPastaSeNaoExisteCria(caminho As String)
        Try
            If Not Directory.Exists(caminho) Then
                Directory.CreateDirectory(caminho)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Shared Function abreOuCriaArquivo(caminho As String, arquivoComCaminhoCompleto As String, obrigarCriacaoArquivo As Boolean) As IO.FileStream
        Try
            'Cria o diretório caso não exisita o caminho

            verificarCaminhoPastaSeNaoExisteCria(caminho)

            If (obrigarCriacaoArquivo = True) Then
                ' FileMode.Create truncates an existing file, so forced creation discards earlier
                ' entries; the stream is write-only.
                Return New IO.FileStream(arquivoComCaminhoCompleto, FileMode.Create, FileAccess.Write, FileShare.ReadWrite)
            End If

            ' OpenOrCreate leaves an existing file intact and creates an empty one otherwise;
            ' FileShare.ReadWrite lets other handles open the same file concurrently.
            Return New IO.FileStream(arquivoComCaminhoCompleto, FileMode.OpenOrCreate, FileAccess.Read, FileShare.ReadWrite)

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class


Public Class FiltroPesquisaLog

    ''' <summary>
    ''' Every sub-filter is created here so callers can set their properties without null checks.
    ''' </summary>
    Public Sub New()
        buscaPorFiltroVariado = New PorFiltroVariado
        buscaPorIntervaloDatas = New PorIntervaloDatas
        buscaPorStatus = New PorStatus
        buscaPorTipo = New PorTipo
    End Sub

    Public Property buscaPorFiltroVariado As PorFiltroVariado
    Public Property buscaPorIntervaloDatas As PorIntervaloDatas
    Public Property buscaPorTipo As PorTipo
    Public Property buscaPorStatus As PorStatus

    Public Class PorFiltroVariado
        Public Property nome As String
        Public Property valor As String
    End Class

    Public Class PorIntervaloDatas
        Public Property dataInicial As Date
        Public Property dataFinal As Date
    End Class

    Public Class PorTipo
        Public Enum EnumTipoSMSEmail
            SMS = 0
            EMAIL = 1
        End Enum
        ''' <summary>
        ''' Starts as an empty list.
        ''' </summary>
        Public Property tipo As New List(Of EnumTipoSMSEmail)
    End Class

    Public Class PorStatus

        Public Property status As New List(Of EnumStatusEvento)
    End Class

End Class

<Serializable()>
Public Class NodeXmlInfoUauLog
    ''' <summary>
    ''' Starts empty, so serializing a new instance writes a log with no entries.
    ''' </summary>
    Public Property logs As New List(Of AgendamentoInfoUAULog)
End Class
