Imports System.Text
Imports UAU.WUI

<ComClass()>
Public Class GerNaturezaRendimentoReinf : Implements IDisposable

	Private disposedValue As Boolean = False        ' Para detectar chamadas redundantes

	''' <summary>
	''' Retorna string SQL para buscar Natureza de Rendimento reinf de acordo com o status
	''' </summary>
	''' <param name="status">Valor do filtro. (0 ou 1)</param>
	''' <returns>Retorna String SQL</returns>
	Function RetornaSqlNatRendimento(status As Integer) As String

		Dim strSql As New StringBuilder

		strSql.AppendLine("SELECT * FROM TabNaturezaRendimentoReinf ")
		' Status 0 or 1 filters on AtInat_tnrr; 2 or more skips the WHERE and returns every
		' row. Values below 0 still filter.
		If status < 2 Then
			strSql.AppendFormat("WHERE AtInat_tnrr = {0} ", status)
		End If

		Return strSql.ToString
	End Function


	''' <summary>
	''' Retorna String SQL de impostos vinculados aquele código de natureza
	''' </summary>
	''' <param name="codigoNatureza">Valor do codigo de identificação da natureza de rendimento. Ex: "10006"</param>
	''' <returns>Retorna String SQL</returns>
	Function RetornaSqlNatRendimentoImposto(codigoNatureza As String) As String
		Dim strSql As New StringBuilder

		strSql.AppendLine("SELECT CodigoTnrr_tnrci, Num_Cimp, CodImposto_Cimp, Variacao_Cimp, Descr_Cimp, TipoImposto_imp, DataCad_tnrci, UsrCad_tnrci FROM TabNaturezaRendimentoReinfCodigoImposto ")
		' Inner joins leave out links whose tax code or tax type has no matching row.
		strSql.AppendLine("INNER JOIN CodigoImposto ON NumCimp_tnrci = Num_Cimp ")
		strSql.AppendLine("INNER JOIN TipoImposto ON NumImp_Cimp = Num_Imp ")
		' Quotes are doubled so codigoNatureza stays one literal, e.g. "10006" gives '10006'.
		strSql.AppendFormat("WHERE CodigoTnrr_tnrci = '{0}' ", Replace(codigoNatureza, "'", "''"))

		Return strSql.ToString
	End Function


#Region "IDisposable Support"
	' Esse código é adicionado por Visual Basic para implementar a Interface descartável corretamente.
	Public Sub Dispose() Implements IDisposable.Dispose
		' Não altere esse código. Coloque o código de limpeza acima em Dispose(disposing As Boolean)
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub

	' IDisposable
	Protected Overridable Sub Dispose(disposing As Boolean)

		' No resources are held, so disposing only sets the flag; repeated calls change
		' nothing.
		If Not Me.disposedValue Then
		End If
		Me.disposedValue = True
	End Sub

#End Region


End Class
