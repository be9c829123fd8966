' Deletes, inserts and removes single tax links for CodigoNatRendimento codes. The bulk delete is
' what ExcluirCodigoNatRendimentoEFD runs before it removes the code itself.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Componente.CustomForms
Imports System.Text

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabNaturezaRendimentoReinfCodigoImposto
	Inherits _TabNaturezaRendimentoReinfCodigoImposto

	''' <summary>
	''' Deletes every link row whose CodigoTnrr_tnrci equals the code in one raw statement run
	''' through ExecuteSql on Me. A Nothing code is matched as '' and quotes are doubled.
	''' </summary>
	<ComVisible(True)>
	Public Sub ExcluirImpostoNatRendimentoEFD(ByVal CodigoNatRendimento As String)
		Dim strSQL As New StringBuilder
		Dim infoTabNatRendimentoCodImposto As New TabNaturezaRendimentoReinfCodigoImposto

		Try
			'Delete Imposto Natureza de Rendimento
			strSQL = New StringBuilder
			strSQL.Append("DELETE FROM TabNaturezaRendimentoReinfCodigoImposto ")
			strSQL.AppendFormat("WHERE CodigoTnrr_tnrci = '{0}' ", If(CodigoNatRendimento, "").Replace("'", "''"))

			ExecuteSql(strSQL.ToString())

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' strSQL starts empty and is never appended to, so the check always passes. Delete always runs
	''' with the code and numImposto, and the return is always "".
	''' </summary>
	<ComVisible(True)>
	Public Function ExcluirImpostoVinculadoNatRend(ByVal CodigoNatRendimento As String, ByVal numImposto As Integer) As String
		Dim strSQL As New StringBuilder
		Dim infoTabNatRendimentoCodImposto As New TabNaturezaRendimentoReinfCodigoImposto

		Try

			If strSQL.Length = 0 Then
				infoTabNatRendimentoCodImposto.Delete(CodigoNatRendimento, numImposto)
			End If

			Return strSQL.ToString

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Insert only, with no lookup first, so saving an existing link goes straight to Insert.
	''' </summary>
	<ComVisible(True)>
	Public Sub GravarDados(ByVal infoTabNatRendimentoImp As TabNaturezaRendimentoReinfCodigoImpostoInfo)
		Dim infoTabNatRendimentoCodImposto As New TabNaturezaRendimentoReinfCodigoImposto
		Try
			infoTabNatRendimentoCodImposto.Insert(infoTabNatRendimentoImp)
		Catch ex As Exception
			Throw
		End Try
	End Sub
End Class
