' Adds account lookups to the partial repository. A parameterized SELECT on the two key columns
' maps the first row to an info object, and the query-object searches map every row through
' CriarInfo. A further method returns the bytes GerarTxtDeDataReader builds from a reader over the
' whole table.
#Region "Imports"
Imports Talledex.UAU.Repositorio._PlanoContas
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Dal.Interfaces
Imports System
Imports Talledex.UAU.DAL.Contracts
Imports Talledex.UAU.Infra
Imports Talledex.UAU.Helpers

#End Region


Partial Public Class RepositorioPOO

#Region "Métodos Classe PlanoContas"

	''' <summary>
	''' The key values go in as query parameters, not concatenated text; only the first row is read,
	''' and with no match the result is Nothing.
	''' </summary>
	Public Function PesquisarPlanoContasPelaPk( _
		ByVal NumMsc_plc As Short, _
		ByVal Conta_plc As String _
	) As PlanoContasInfo
		
		Dim Sql As String
		Sql = "SELECT *"
		Sql = Sql & " From t_plc"
		Sql = Sql & " Where"
		Sql = Sql + " NumMsc_plc=@NumMsc_plc"
		Sql = Sql + " AND Conta_plc=@Conta_plc"
		
		Dim Itens As New Collections.Generic.List(Of Infra.ItemQueryString)
		
		Itens.Add(New Infra.ItemQueryString("@NumMsc_plc", NumMsc_plc))	
		Itens.Add(New Infra.ItemQueryString("@Conta_plc", Conta_plc))	
		
		Dim infoRetorno As PlanoContasInfo = Nothing
        ' Using disposes the reader even if CriarInfo throws.
        Using dr As IDataReader = Me.ObterDataReader(Sql, Itens)
            If dr.Read Then
				Dim i As New PlanoContasInfo()
                Me.CriarInfo(i, dr)
				infoRetorno = i
            End If
        End Using
		Return (infoRetorno)

    End Function
	
    Public Function PesquisarPlanoContas(ByVal i As PlanoContasInfo) As List(Of PlanoContasInfo)
        Dim q As _PlanoContas.PlanoContasQuery = New _PlanoContas.PlanoContasQuery(Nothing)
        AdequarQueryPesquisa(q, i)
        Return PesquisarPlanoContas(q)
    End Function

    Public Function PesquisarPlanoContas(ByVal query As _PlanoContas.PlanoContasQuery) As List(Of PlanoContasInfo)
        Dim result As New List(Of PlanoContasInfo)()
        ' Copied into a concrete List so AcertarDados and the caller get a List rather than the
        ' IList Pesquisar returns.
        Dim q As IList(Of PlanoContasInfo) = Me.PesquisarPlanoContasRetornandoQuery(query)
        For Each i As PlanoContasInfo In q
            result.Add(i)
        Next
        Me.AcertarDados(result)
        Return (result)
    End Function

	Public Function PesquisarPlanoContasRetornandoQuery(ByVal query As _PlanoContas.PlanoContasQuery) As IList(Of PlanoContasInfo)
		Return Me.Pesquisar(query, AddressOf CriarInfo)
	End Function
	
	Public Function GerarArquivoPlanoContas() As Byte()
	    Dim arquivo As Byte()
		Dim strSQL As String
        ' ISNULL turns nulls into 0 or empty text and the numeric columns are cast, so the
        ' exported rows hold no nulls; seven columns are selected, in a fixed order.
        strSQL = "SELECT ISNULL(cast(NumMsc_plc as numeric),0) as NumMsc_plc, " & _
                 "ISNULL(Conta_plc,'')   as Conta_plc, " & _
                 "ISNULL(ResCnt_plc,'')  as ResCnt_plc, " & _
                 "ISNULL(Desc_plc,'')    as Desc_plc, " & _
                 "ISNULL(cast(Tipo_plc as numeric),0) as Tipo_plc,  " & _
                 "ISNULL(cast(Anexos_plc as numeric),0) as Anexos_plc, ISNULL(cast(ContaReduz_plc as numeric),0) as ContaReduz_plc " & _
                 "FROM t_plc "

        Using dr As IDataReader = Me.ObterDataReader(strSQL)
            arquivo = GerarTxtDeDataReader(dr)
        End Using

        Return arquivo
    End Function

#End Region

#Region "Métodos Auxiliares"

    Private Sub AcertarDados(ByVal results As IList(Of PlanoContasInfo))
        If (results.Count = 0) Then Return
        For Each info As Infra.Info In results
        Next
    End Sub

    Private Sub AdequarQueryPesquisa(ByVal q As _PlanoContas.PlanoContasQuery, ByVal i As PlanoContasInfo)
    End Sub

#End Region

End Class
