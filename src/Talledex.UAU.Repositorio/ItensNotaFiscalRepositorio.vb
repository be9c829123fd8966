' Exposes item operations for fiscal notes as instance methods, each forwarding its arguments
' unchanged to a shared member of ItensNotaFiscal, ItensNotaFiscalSql or ItensNotaFiscalPI and
' returning the result. The class keeps no state, so calls need no particular order and one
' instance can serve any number of them. The class itself opens no connection and builds no SQL.
Imports Talledex.UAU.DAL
Imports System.Data
Imports System.Math

Partial Public Class ItensNotaFiscalRepositorio

	''' <summary>
	''' Takes a populated ItensNotaFiscalInfo. The overload at the end instead takes every column as
	''' a string and goes through ItensNotaFiscalPI.
	''' </summary>
	Public Function _Inserir(info As ItensNotaFiscalInfo, m_DB As String) As Integer
		Return ItensNotaFiscal._Inserir(info, m_DB)
	End Function
	Public Function _AlterarTipo_inf(ByVal m_id As String, ByVal m_DB As String, ByVal Empresa_inf As Integer, ByVal Fornecedor_inf As Integer, ByVal SerieNF_inf As String, ByVal DataNf_inf As DateTime, ByVal Numero As Integer) As Boolean
		Return ItensNotaFiscalSql._AlterarTipo_inf(m_id, m_DB, Empresa_inf, Fornecedor_inf, SerieNF_inf, DataNf_inf, Numero)
	End Function
	''' <summary>
	''' Passes the filter arguments positionally in the order received, so any change to the
	''' target's parameter order must be mirrored here.
	''' </summary>
	Public Function _Consultar(m_id As String, m_DB As String, ByVal EmpresaNf_inf As Integer, ByVal Num_inf As Integer, ByVal Unid_inf As String, ByVal Qtde_inf As Decimal, ByVal Desc_inf As String, ByVal NumNf_inf As Integer, ByVal NumServ_inf As String, ByVal DescrServ_inf As String, ByVal ValTotServ_inf As Decimal, ByVal CalcImposto_inf As Integer, ByVal CFOP_inf As String, ByVal ValUnit_inf As Decimal) As DataSet
		Return ItensNotaFiscalSql._Consultar(m_id, m_DB, EmpresaNf_inf, Num_inf, Unid_inf, Qtde_inf, Desc_inf, NumNf_inf, NumServ_inf, DescrServ_inf, ValTotServ_inf, CalcImposto_inf, CFOP_inf, ValUnit_inf)
	End Function
	Public Function _ConsultarItens(m_id As String, m_DB As String, ByVal EmpresaNF As Integer, ByVal NumeroNF As Integer) As DataSet
		Return ItensNotaFiscalSql._ConsultarItens(m_id, m_DB, EmpresaNF, NumeroNF)
	End Function
	''' <summary>
	''' Returns whatever string the target produces rather than a Boolean, unlike _Alterar and
	''' _AlterarTipo_inf.
	''' </summary>
	Public Function _Excluir(m_id As String, m_DB As String, ByVal Num_inf As Integer) As String
		Return ItensNotaFiscalSql._Excluir(m_id, m_DB, Num_inf)
	End Function
	Public Function _ExcluirNumeroNf(m_id As String, m_DB As String, ByVal NumNf_inf As Int32, ByVal EmpresaNf As Integer, ByVal SerieNf As String, ByVal FornecedorNf As Integer, ByVal DataNf As DateTime) As DataSet
		Return ItensNotaFiscalSql._ExcluirNumeroNf(m_id, m_DB, NumNf_inf, EmpresaNf, SerieNf, FornecedorNf, DataNf)
	End Function
	Public Function _Listar(m_id As String, m_DB As String) As DataSet
		Return ItensNotaFiscalSql._Listar(m_id, m_DB)
	End Function
	Public Function _ListarPorChave(m_id As String, m_DB As String, ByVal Num_inf As Integer) As ItensNotaFiscalInfo
		Return ItensNotaFiscalSql._ListarPorChave(m_id, m_DB, Num_inf)
	End Function
	''' <summary>
	''' Unlike most methods here, this takes no m_id; its three arguments go straight to
	''' ItensNotaFiscal.ValidaItem.
	''' </summary>
	Public Function ValidaItem(ByVal Codigo As String, ByVal CodErro As Integer, ByVal DB As String) As Boolean
		Return ItensNotaFiscal.ValidaItem(Codigo, CodErro, DB)
	End Function
	Public Function _ConsultaCodigoITNU(m_id As String, m_DB As String) As Integer
		Return ItensNotaFiscalSql._ConsultaCodigoITNU(m_id, m_DB)
	End Function

	Public Function _Alterar(info As ItensNotaFiscalInfo, m_DB As String) As Boolean
		Return ItensNotaFiscal._Alterar(info, m_DB)
	End Function


	''' <summary>
	''' modulo selects the connection inside ItensNotaFiscalPI.ConsultaPI, and the result is an
	''' empty string when no code is found.
	''' </summary>
	Public Function ConsultaPI(modulo As String, Nota As String) As String
		Return ItensNotaFiscalPI.ConsultaPI(modulo, Nota)
	End Function
	''' <summary>
	''' All values arrive as strings. Numeric ones are checked in ItensNotaFiscalPI, where a bad
	''' value throws ArgumentException that reaches the caller as a plain Exception. The result is
	''' the identity read after the insert.
	''' </summary>
	Public Function _Inserir(m_id As String, m_DB As String, Num_inf As String, Unid_inf As String, Qtde_inf As String, Desc_inf As String, NumNf_inf As String, NumServ_inf As String, DescrServ_inf As String, ValTotServ_inf As String, CalcImposto_inf As String, CFOP_inf As String, ValUnit_inf As String, Tipo_inf As String, NumSTPis_inf As String, NumSTCofins_inf As String, ValBasePisDebito_inf As String, PorcPisDebito_inf As String, ValPisDebito_inf As String, ValBaseCofinsDebito_inf As String, PorcCofinsDebito_inf As String, ValCofinsDebito_inf As String, STPis_inf As String, STCofins_inf As String, ValDesconto_inf As String, ValBaseCalculoISS_inf As String, PorcISS_inf As String, ValISS_inf As String, PorcISSRetido_inf As String, ValISSRetido_inf As String, NumApi_inf As String, NumMscPlc_inf As String, AnoPlc_inf As String, ContaPlc_inf As String) As Integer
		Return ItensNotaFiscalPI._Inserir(m_id, m_DB, Num_inf, Unid_inf, Qtde_inf, Desc_inf, NumNf_inf, NumServ_inf, DescrServ_inf, ValTotServ_inf, CalcImposto_inf, CFOP_inf, ValUnit_inf, Tipo_inf, NumSTPis_inf, NumSTCofins_inf, ValBasePisDebito_inf, PorcPisDebito_inf, ValPisDebito_inf, ValBaseCofinsDebito_inf, PorcCofinsDebito_inf, ValCofinsDebito_inf, STPis_inf, STCofins_inf, ValDesconto_inf, ValBaseCalculoISS_inf, PorcISS_inf, ValISS_inf, PorcISSRetido_inf, ValISSRetido_inf, NumApi_inf, NumMscPlc_inf, AnoPlc_inf, ContaPlc_inf)
	End Function
End Class
