' Looks up LotacaoTributaria rows by key, by company, or by company and work, mostly by filtering
' and loading into this same instance and returning GetInfoData's result, or Nothing when no row
' matches. A blank work code becomes an IS NULL test on CodObr_LotTrib, selecting the row with no
' work. The IListable members hand the loaded rows and their count to list code that runs queries
' through CarregarConsulta.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class LotacaoTributaria
	Inherits _LotacaoTributaria
	Implements IListable

#Region "Propriedades"

	Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
		Get
			Return RowCount
		End Get
	End Property

	''' <summary>
	''' Private, so reachable only through an IListable reference, where it returns the loaded
	''' DefaultView.
	''' </summary>
	Private ReadOnly Property Registros() As DAL.UAUrecordset Implements IListable.Registros
		Get
			Return DefaultView
		End Get
	End Property

#End Region

#Region "Carregar..."

	Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
		LoadFromSql(query)
	End Sub

#End Region

#Region "Default View"

	Public Sub loadDefaultView(ByVal sql As String)
		Try
			Dim List As New Collections.Specialized.ListDictionary()
			LoadFromSql(sql, List, UAUADODB.CommandTypeEnum.adCmdText)
		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

#Region "ConsultaListaPorChave..."
	''' <summary>
	''' Retorna objeto LotacaoTributaria com consulta que carregou 1 ou mais registros
	''' </summary>
	Public Function ConsultaListaPorChave(ByVal numLotacaoTrib As Integer) As LotacaoTributaria
		' Uses a fresh instance so this object's filters and rows stay untouched; results are read
		' from the returned object.
		Dim objDao As New LotacaoTributaria
		Try
			objDao.Where.Num_LotTrib.Value = numLotacaoTrib
			objDao.Query.Load()

			Return objDao

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Retorna 1 registro 
	''' </summary>
	Public Function ConsultarPorChave(ByVal numLotacaoTrib As Integer) As Repositorio.LotacaoTributariaInfo

		Try
			' Clears criteria left by earlier lookups on this shared instance before setting the
			' key filter.
			Me.Where.WhereClauseReset()
			Me.Where.Num_LotTrib.Value = numLotacaoTrib

			Me.Query.Load()

			' No match yields Nothing rather than an empty info object, so callers must test for
			' it.
			If Me.RowCount <= 0 Then Return Nothing
			Return GetInfoData()

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Retorna 1 registro 
	''' </summary>
	Public Function ConsultarPorEmpresa(ByVal codEmpresa As Integer) As Repositorio.LotacaoTributariaInfo

		Try
			Me.Where.WhereClauseReset()
			Me.Where.EmpObr_LotTrib.Value = codEmpresa
			' The IS NULL test restricts the match to the company-level row that has no work
			' assigned.
			Me.Where.CodObr_LotTrib.Operator = DAL.WhereParameter.Operand.IsNull

			Me.Query.Load()

			If Me.RowCount <= 0 Then Return Nothing
			Return GetInfoData()

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Retorna registro única por empresa/obra
	''' </summary>
	Public Function ConsultarPorEmpresaObra(ByVal codEmpresa As Integer, Optional ByVal codObra As String = "") As Repositorio.LotacaoTributariaInfo

		Try
			Me.Where.WhereClauseReset()
			Me.Where.EmpObr_LotTrib.Value = codEmpresa
			' An empty codObra selects the company-level row: (3, "") filters CodObr_LotTrib IS
			' NULL, while (3, "A1") filters CodObr_LotTrib = A1.
			If codObra <> "" Then
				Me.Where.CodObr_LotTrib.Value = codObra
			Else
				Me.Where.CodObr_LotTrib.Operator = DAL.WhereParameter.Operand.IsNull
			End If

			Me.Query.Load()

			If Me.RowCount <= 0 Then Return Nothing
			Return GetInfoData()

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Same work-code rule as ConsultarPorEmpresaObra, but returns this instance with its loaded
	''' rows instead of an info object or Nothing.
	''' </summary>
	Public Function ConsultarPorEmpObra(ByVal codEmpresa As Integer, Optional ByVal codObra As String = "") As Repositorio.LotacaoTributaria

		Try
			Me.Where.EmpObr_LotTrib.Value = codEmpresa

			If codObra <> "" Then
				Me.Where.CodObr_LotTrib.Value = codObra
			Else
				Me.Where.CodObr_LotTrib.Operator = DAL.WhereParameter.Operand.IsNull
			End If

			Me.Query.Load()

			Return Me

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Filters on company only, so rows for all works plus the row with no work are loaded.
	''' </summary>
	Public Sub CarregarTodasPorEmpresa(ByVal codigoEmpresa As Integer)

		Try
			Me.Where.WhereClauseReset()
			Me.Where.EmpObr_LotTrib.Value = codigoEmpresa
			Me.Query.Load()

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Excluir configuração de lotação tributária
	''' </summary>
	Public Function Excluir(ByVal info As LotacaoTributariaInfo) As Boolean
		Dim objInfo As New LotacaoTributariaInfo
		Try
			objInfo = ConsultarPorChave(info.Num_LotTrib)
			If Not objInfo Is Nothing Then
				Me.Delete(info)
			End If
			' True is returned whether or not a row existed; only an exception signals failure.
			Return True
		Catch
			Throw
		End Try
	End Function


#End Region

End Class
