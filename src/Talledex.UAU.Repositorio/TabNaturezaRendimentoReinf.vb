' Handles guarded deletion, insert-or-update saving and status-filtered listing for
' CodigoNatRendimento records. ExcluirCodigoNatRendimentoEFD queries three other tables for the
' code and collects a message for each reference found. Only when nothing was found does it remove
' the code's linked tax rows through TabNaturezaRendimentoReinfCodigoImposto and then the code
' itself. Each method works on a new TabNaturezaRendimentoReinf instance and none loads into Me.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Componente.CustomForms
Imports System.Text

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabNaturezaRendimentoReinf
	Inherits _TabNaturezaRendimentoReinf

	''' <summary>
	''' Returns an empty string when the code was deleted, or a multi-line message listing every
	''' referencing record when it was not. Nothing is deleted if any lookup returns a row.
	''' </summary>
	<ComVisible(True)>
	Public Function ExcluirCodigoNatRendimentoEFD(ByVal CodigoNatRendimento As String) As String
		Dim CodigoNatRendimentoAux = String.Empty
		Dim strSQL As New StringBuilder
		Dim infoCodigoServicoCSF As New CodigoServicoFiscal
		Dim infoTabNaturezaRendimento As New TabNaturezaRendimentoReinf
		Dim infoTabNatRendimentoCodImposto As New TabNaturezaRendimentoReinfCodigoImposto

		Try
			'Verifica se o código da natureza do rendimento está sendo utlizado em algum código de serviço fiscal,
			'nota fiscal de entrada ou transferência bancária, se estiver não permitir excluir,
			'caso contrário excluir normalmente
			CodigoNatRendimentoAux = String.Format("SELECT CodigoTnrr_csf AS codigoNatRendimento, " + _
												   "CodigoCsrf_csf, Num_csf  FROM CodigoServicoFiscal  WHERE CodigoTnrr_csf = '{0}' ", If(CodigoNatRendimento, "").Replace("'", "''"))

			' The CodigoServicoFiscal instance is used only to run queries and is reused for all
			' three lookups. A Nothing code becomes an empty string, and quotes are doubled, so
			' A'B is sent as 'A''B'.
			infoCodigoServicoCSF.loadDefaultView(CodigoNatRendimentoAux)

			' EOF being false means at least one row came back. The section then gets a header
			' naming the code plus one line per row.
			If Not infoCodigoServicoCSF.DefaultView.EOF Then
				strSQL.AppendFormat("O código da natureza {0} está sendo utilizado no(s) seguinte(s) cadastro(s) de código de serviço fiscal:" + vbNewLine, CodigoNatRendimento)

				' RecordCount fixes the number of passes and MoveNext advances each time, so two
				' matching rows give two "Código ..., número cadastro ..." lines.
				For i As Integer = 0 To infoCodigoServicoCSF.DefaultView.RecordCount - 1
					strSQL.AppendFormat("Código {0}, número cadastro {1}." + vbNewLine, infoCodigoServicoCSF.DefaultView.Fields("CodigoCsrf_csf").Value, infoCodigoServicoCSF.DefaultView.Fields("Num_csf").Value)
					infoCodigoServicoCSF.DefaultView.MoveNext()
				Next

				' A blank line closes each section so the next one starts apart in the message.
				strSQL.AppendFormat(vbCrLf)
			End If

			CodigoNatRendimentoAux = String.Format("SELECT CodigoTnrr_nfe, NumNfAux_nfe, Num_nfe FROM NotasFiscaisEnt WHERE CodigoTnrr_nfe = '{0}' ", If(CodigoNatRendimento, "").Replace("'", "''"))

			infoCodigoServicoCSF.loadDefaultView(CodigoNatRendimentoAux)

			If Not infoCodigoServicoCSF.DefaultView.EOF Then
				strSQL.AppendFormat("O código da natureza {0} está sendo utilizado na(s) seguinte(s) nota(s) fiscal(ais) de entrada:" + vbNewLine, CodigoNatRendimento)

				For i As Integer = 0 To infoCodigoServicoCSF.DefaultView.RecordCount - 1
					strSQL.AppendFormat("Nota fiscal {0}, número controle {1}." + vbNewLine, infoCodigoServicoCSF.DefaultView.Fields("NumNfAux_nfe").Value, infoCodigoServicoCSF.DefaultView.Fields("Num_nfe").Value)
					infoCodigoServicoCSF.DefaultView.MoveNext()
				Next

				strSQL.AppendFormat(vbCrLf)
			End If

			CodigoNatRendimentoAux = String.Format("SELECT Empresa_tb, NumDoc_tb, Data_tb, BcoDeb_tb, ContaDeb_tb FROM TransfBco WHERE CodigoTnrr_tb = '{0}' ", If(CodigoNatRendimento, "").Replace("'", "''"))

			infoCodigoServicoCSF.loadDefaultView(CodigoNatRendimentoAux)

			If Not infoCodigoServicoCSF.DefaultView.EOF Then
				strSQL.AppendFormat("O código da natureza {0} está sendo utilizado na(s) seguinte(s) transferência(s) bancária(s):" + vbNewLine, CodigoNatRendimento)

				For i As Integer = 0 To infoCodigoServicoCSF.DefaultView.RecordCount - 1
					strSQL.AppendFormat("Empresa: {0}, número documento: {1}, data: {2}, banco de débito: {3}, conta de débito: {4}." + vbNewLine, infoCodigoServicoCSF.DefaultView.Fields("Empresa_tb").Value, infoCodigoServicoCSF.DefaultView.Fields("NumDoc_tb").Value, infoCodigoServicoCSF.DefaultView.Fields("Data_tb").Value, infoCodigoServicoCSF.DefaultView.Fields("BcoDeb_tb").Value, infoCodigoServicoCSF.DefaultView.Fields("ContaDeb_tb").Value)
					infoCodigoServicoCSF.DefaultView.MoveNext()
				Next

				strSQL.AppendFormat(vbCrLf)

			End If

			' An empty builder is the only sign that no lookup found a reference. If any section
			' was written, both deletes are skipped and the message goes back instead.
			If strSQL.Length = 0 Then

				'Excluir os impostos vinculados a natureza para excluir a natureza
				infoTabNatRendimentoCodImposto.ExcluirImpostoNatRendimentoEFD(CodigoNatRendimento)

				infoTabNaturezaRendimento.Delete(CodigoNatRendimento)

			End If

			' Callers tell success from refusal by length. For example, one referencing invoice
			' yields a header line, one invoice line and a blank line, and nothing is deleted.
			Return strSQL.ToString

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Saves as insert or update, keyed on Codigo_tnrr. A new instance looks the key up: EOF means
	''' Insert, otherwise Alter, and both receive the same info object.
	''' </summary>
	<ComVisible(True)>
	Public Sub GravarDados(ByVal infoTabNatRendimento As TabNaturezaRendimentoReinfInfo)
		Dim infoTabNaturezaRendimento As New TabNaturezaRendimentoReinf
		Try
			infoTabNaturezaRendimento.LoadByPrimaryKey(infoTabNatRendimento.Codigo_tnrr)

			If infoTabNaturezaRendimento.DefaultView.EOF Then
				'Insert
				infoTabNaturezaRendimento.Insert(infoTabNatRendimento)
			Else
				'Update
				infoTabNaturezaRendimento.Alter(infoTabNatRendimento)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Status 2 applies no filter and loads every row. Any other value filters AtInat_tnrr to equal
	''' Status as a literal, since UseParameter is False, so Status 1 loads rows with AtInat_tnrr =
	''' 1.
	''' </summary>
	Public Function BuscarNatRendimentoEFDReinfPorStatus(ByVal Status As Byte) As TabNaturezaRendimentoReinf
		Dim infoTBNatRendimentoStatus As New TabNaturezaRendimentoReinf

		Try
			'Filtrar por AtInat_tnrr
			If Status <> 2 Then
				infoTBNatRendimentoStatus.Where.AtInat_tnrr.UseParameter = False
				infoTBNatRendimentoStatus.Where.AtInat_tnrr.Value = Status
			End If

			infoTBNatRendimentoStatus.Query.Load("AND")

			Return infoTBNatRendimentoStatus

		Catch ex As Exception
			Throw
		End Try
	End Function
End Class
