' Handles guarded deletion, insert-or-update saving and status-filtered listing for
' CodigoTipoServico records. ExcluirCodigoTipoServicoEFD checks three tables for the code,
' appending one sentence per table that has it, and deletes only when none do. GravarDados and the
' status search each work on a new TabTipoServicoReinf instance rather than on Me.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Componente.CustomForms
Imports System.Text

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabTipoServicoReinf
	Inherits _TabTipoServicoReinf

	''' <summary>
	''' Returns "" after deleting, or the refusal sentences when the code is in use. Each table adds
	''' at most one sentence, regardless of how many rows match.
	''' </summary>
	<ComVisible(True)>
	Public Function ExcluirCodigoTipoServicoEFD(ByVal CodigoTipoServico As String) As String
		Dim CodigoTipoServicoAux = String.Empty
		Dim strSQL As New StringBuilder
		Dim infoCodigoServicoCSF As New CodigoServicoFiscal
		Dim infoTabTipoServico As New TabTipoServicoReinf

		Try
			'Verifica se o código do tipo de serviço está sendo utlizado no código de serviço fiscal
			'ou em alguma nota fiscal de saída ou entrada, se estiver não permitir excluir,
			'caso contrário excluir normalmente
			CodigoTipoServicoAux = String.Format("SELECT CodigoTtsr_csf AS codigoTipoServico " + _
									 " FROM CodigoServicoFiscal " + _
									 " WHERE CodigoTtsr_csf = '{0}'", If(CodigoTipoServico, "").Replace("'", "''"))

			' The code is embedded as a quoted literal; Nothing becomes '' and single quotes are
			' doubled, so A'B becomes 'A''B'.
			infoCodigoServicoCSF.loadDefaultView(CodigoTipoServicoAux)

			If Not infoCodigoServicoCSF.DefaultView.EOF Then
				' Sentences get no separators, so a code found in all three tables returns three
				' sentences back to back.
				strSQL.AppendFormat("O código {0} está sendo utilizado no cadastro de código de serviço fiscal.", CodigoTipoServico)
			End If

			CodigoTipoServicoAux = String.Format("SELECT CodigoTtsr_nf FROM NotasFiscais " + _
									" WHERE CodigoTtsr_nf = '{0}'", If(CodigoTipoServico, "").Replace("'", "''"))

			infoCodigoServicoCSF.loadDefaultView(CodigoTipoServicoAux)

			If Not infoCodigoServicoCSF.DefaultView.EOF Then
				strSQL.AppendFormat("O código {0} está sendo utilizado na nota fiscal de saída.", CodigoTipoServico)
			End If

			CodigoTipoServicoAux = String.Format("SELECT CodigoTtsr_nfe" + _
									" FROM NotasFiscaisEnt AS nfe WHERE nfe.CodigoTtsr_nfe ='{0}'", If(CodigoTipoServico, "").Replace("'", "''"))
			infoCodigoServicoCSF.loadDefaultView(CodigoTipoServicoAux)

			If Not infoCodigoServicoCSF.DefaultView.EOF Then
				strSQL.AppendFormat("O código {0} está sendo utilizado na nota fiscal de entrada.", CodigoTipoServico)
			End If

			' Delete runs only when no lookup wrote anything, and it runs on a separate instance,
			' not Me.
			If strSQL.Length = 0 Then
				infoTabTipoServico.Delete(CodigoTipoServico)
			End If

			Return strSQL.ToString

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Saves as insert or update, keyed on Codigo_ttsr. EOF after the key lookup means Insert,
	''' otherwise Alter with the same info object.
	''' </summary>
	<ComVisible(True)>
	Public Sub GravarDados(ByVal infotabtipoServico As TabTipoServicoReinfInfo)
		Dim infoTabTipoServicoReinf As New TabTipoServicoReinf
		Try
			infoTabTipoServicoReinf.LoadByPrimaryKey(infotabtipoServico.Codigo_ttsr)

			If infoTabTipoServicoReinf.DefaultView.EOF Then
				'Insert
				infoTabTipoServicoReinf.Insert(infotabtipoServico)
			Else
				'Update
				infoTabTipoServicoReinf.Alter(infotabtipoServico)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Status 2 loads all rows; any other value filters AtInat_ttsr to equal Status as a literal,
	''' so Status 0 loads rows with AtInat_ttsr = 0.
	''' </summary>
	Public Function BuscarTipoServicoEFDReinfPorStatus(ByVal Status As Byte) As TabTipoServicoReinf
		Dim infoTBTipoServicoStatus As New TabTipoServicoReinf

		Try
			'Filtrar por AtInat_ttsr
			If Status <> 2 Then
				infoTBTipoServicoStatus.Where.AtInat_ttsr.UseParameter = False
				infoTBTipoServicoStatus.Where.AtInat_ttsr.Value = Status
			End If

			infoTBTipoServicoStatus.Query.Load("AND")

			Return infoTBTipoServicoStatus

		Catch ex As Exception
			Throw
		End Try
	End Function
End Class
