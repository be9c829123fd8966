' Keeps four DataTables, each held in two forms: a private cached DataTable field and a public
' JSON string property. Each _add method stores the table and writes its JSON through
' JsonConvertCustom. Each accessor function returns the cached table, or, when nothing is cached
' and JSON is present, decodes it once, caches it and empties the JSON. The tables are exposed
' through functions, not properties, so only the _json strings and the scalar amounts, flag, keys
' and usuario_logado are public properties.
Imports UAU.ContratosVendas.Dados.UAUMovimentos
Imports System.Data
Namespace UAUApi.Models.Venda
Public Class FinalizarRenegociacaoRequest
    ''' <summary>
    ''' Cache that stays Nothing until parc_geradas_add runs or parc_geradas first decodes
    ''' parc_geradas_json.
    ''' </summary>
    Private parc_geradasValue As DataTable
    Private parcsel_renegValue As DataTable
    Private grupo_parcelasValue As DataTable
    Private tabelaplano_idxValue As DataTable

    Public Property usuario_logado As String    

    ''' <summary>
    ''' With no cache and empty JSON this returns Nothing. After the first decode, only the field
    ''' holds the table and parc_geradas_json stays empty until parc_geradas_add is called again.
    ''' </summary>
    Public Function parc_geradas() As DataTable
        If parc_geradasValue Is Nothing AndAlso Not String.IsNullOrEmpty(parc_geradas_json) Then
            parc_geradasValue = JsonConvertCustom.DeserializeDataTable(parc_geradas_json)
            parc_geradas_json = String.Empty
        End If
        Return parc_geradasValue
    End Function

    ''' <summary>
    ''' Sets both forms together: a table is also serialized to parc_geradas_json, while Nothing
    ''' clears both the JSON and the cache.
    ''' </summary>
    Public Sub parc_geradas_add(data As DataTable)
        If data IsNot Nothing Then
            parc_geradas_json = JsonConvertCustom.SerializeDataTable(data)
        Else
            parc_geradas_json = String.Empty
        End If
        parc_geradasValue = data
    End Sub

    ''' <summary>
    ''' Setting this directly while a table is already cached does not change what parc_geradas
    ''' returns, since decoding runs only when the cache is Nothing.
    ''' </summary>
    Public Property parc_geradas_json As String

    ''' <summary>
    ''' Same lazy decode-once-and-clear as parc_geradas, reading parcsel_reneg_json.
    ''' </summary>
    Public Function parcsel_reneg() As DataTable
        If parcsel_renegValue Is Nothing AndAlso Not String.IsNullOrEmpty(parcsel_reneg_json) Then
            parcsel_renegValue = JsonConvertCustom.DeserializeDataTable(parcsel_reneg_json)
            parcsel_reneg_json = String.Empty
        End If
        Return parcsel_renegValue
    End Function

    Public Sub parcsel_reneg_add(data As DataTable)
        If data IsNot Nothing Then
            parcsel_reneg_json = JsonConvertCustom.SerializeDataTable(data)
        Else
            parcsel_reneg_json = String.Empty
        End If
        parcsel_renegValue = data
    End Sub

    Public Property parcsel_reneg_json As String

    ''' <summary>
    ''' Same lazy decode-once-and-clear as parc_geradas, reading grupo_parcelas_json.
    ''' </summary>
    Public Function grupo_parcelas() As DataTable
        If grupo_parcelasValue Is Nothing AndAlso Not String.IsNullOrEmpty(grupo_parcelas_json) Then
            grupo_parcelasValue = JsonConvertCustom.DeserializeDataTable(grupo_parcelas_json)
            grupo_parcelas_json = String.Empty
        End If
        Return grupo_parcelasValue
    End Function

    Public Sub grupo_parcelas_add(data As DataTable)
        If data IsNot Nothing Then
            grupo_parcelas_json = JsonConvertCustom.SerializeDataTable(data)
        Else
            grupo_parcelas_json = String.Empty
        End If
        grupo_parcelasValue = data
    End Sub

    Public Property grupo_parcelas_json As String

    Public Property valdesc_reneg As Double
    Public Property valacresc_reneg As Double
    Public Property val_reneg As Double
    Public Property pendentevalidar_alcada As Boolean
    Public Property venda As Integer
    Public Property obra As String
    Public Property empresa As Short

    ''' <summary>
    ''' Same lazy decode-once-and-clear as parc_geradas, reading tabelaplano_idx_json.
    ''' </summary>
    Public Function tabelaplano_idx() As DataTable
        If tabelaplano_idxValue Is Nothing AndAlso Not String.IsNullOrEmpty(tabelaplano_idx_json) Then
            tabelaplano_idxValue = JsonConvertCustom.DeserializeDataTable(tabelaplano_idx_json)
            tabelaplano_idx_json = String.Empty
        End If
        Return tabelaplano_idxValue
    End Function

    Public Sub tabelaplano_idx_add(data As DataTable)
        If data IsNot Nothing Then
            tabelaplano_idx_json = JsonConvertCustom.SerializeDataTable(data)
        Else
            tabelaplano_idx_json = String.Empty
        End If
        tabelaplano_idxValue = data
    End Sub

    Public Property tabelaplano_idx_json As String
End Class
End Namespace
