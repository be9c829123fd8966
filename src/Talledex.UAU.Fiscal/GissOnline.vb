''' <summary>
''' Holds the data for a GISS Online export: a header whose Campos lists the layout field names, and
''' detail records. The output name is built from the current month and year.
''' </summary>
<ComClass()>
Public Class GissOnline
    Inherits Comp.EstruturaBase

    ''' <summary>
    ''' Detalhe starts as an empty list, while ListaDetalhe is a separate list that starts as
    ''' Nothing.
    ''' </summary>
    Public Property Cabecalho As New RegCabecalho
    Public Property Detalhe As New List(Of RegGissOnline)

    Private _listaDetalhe As List(Of RegGissOnline)

    Public Property ListaDetalhe As List(Of RegGissOnline)
        Get
            Return _listaDetalhe
        End Get
        Set
            _listaDetalhe = Value
        End Set
    End Property

    ''' <summary>
    ''' Null records are ignored. ListaDetalhe must be assigned before this is called, because Add
    ''' is invoked on it directly.
    ''' </summary>
    Public Sub AdicionarDetalhe(registro As RegGissOnline)
        If registro IsNot Nothing Then
            ListaDetalhe.Add(registro)
        End If
    End Sub

    ''' <summary>
    ''' Read from the clock on each access: a two-digit month, then a four-digit year, then
    ''' _NFTS.dat.
    ''' </summary>
    Public Overrides ReadOnly Property getNomeArquivo() As String
        Get
            Dim agora = Date.Now
            Dim mes = agora.ToString("MM")
            Dim ano = agora.ToString("yyyy")

            Return $"{mes}{ano}_NFTS.dat"
        End Get
    End Property

End Class

Public Class RegCabecalho
    ''' <summary>
    ''' Holds 30 field names in a fixed order, starting with CD_INDICADOR and ending with
    ''' IC_ORIGEM_DADOS.
    ''' </summary>
    Public Property Campos As New List(Of String) From {"CD_INDICADOR", "NR_LAYOUT", "NR_DOC_NF_INICIAL", "NR_DOC_NF_SERIE",
        "NR_DOC_NF_FINAL", "DT_EMISSAO_NF", "TP_DOC_NF", "VL_DOC_NF", "CD_ATIVIDADE", "CD_TIPO_CADASTRO", "CD_PREST_TOM_ESTABELECIDO", "NM_RAZAO_SOCIAL",
        "NR_INSCRICAO_MUNICIPAL", "NM_INSCRICAO_MUNICIPAL_DV", "NR_CNPJ_CPF", "FL_ISENTO", "NR_INSCRICAO_ESTADUAL", "CD_CEP", "NM_TIPO_LOGRADOURO",
        "NM_TITULO_LOGRADOURO", "NM_LOGRADOURO", "NM_COMPL_LOGRADOURO", "NR_LOGRADOURO", "NM_BAIRRO", "CD_ESTADO", "NM_CIDADE", "CD_LOCAL_PRESTACAO",
        "VL_BASE_CALCULO", "CD_ALVARA", "IC_ORIGEM_DADOS"}
End Class
