' Stores and reads CT-e records in the EmpFiscalCTe table, where each record is keyed by company
' and NSU. PreencherXMLDocumento links the lookups: ConsultarNSuCTePorChave finds the NSU for an
' access key, then ConsultarCTePorPrimaryKey loads the full record so its XML can be returned
' through the ByRef argument. Zero-filled strings stand for "not found" in place of Nothing.
Imports System.Text
Imports UAU.WUI
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class GerCTe

	''' <summary>
	''' Sucesso becomes True only if Insert returns normally, because any exception is rethrown to
	''' the caller.
	''' </summary>
	Public Function GravarCTe(Info As EmpFiscalCTeInfo) As ResultadoExecucao
		Dim cte As New EmpFiscalCTe()
		Dim result As New ResultadoExecucao
		result.Sucesso = False

		Try
			cte.Insert(Info)
			result.Sucesso = True

			Return result
		Catch ex As Exception
			Throw
		End Try
	End Function

	Public Function ConsultarCTePorPrimaryKey(Info As EmpFiscalCTeInfo) As EmpFiscalCTe

		Dim cte As New EmpFiscalCTe()

		Try
			cte.LoadByPrimaryKey(Info.Empresa_ecte, Info.NumeroNSU_ecte)

			Return cte
		Catch ex As Exception
			Throw ex
		End Try
	End Function


	Public Function BuscarUltimaNSUCadastrada(codigoEmpresa As Integer) As String

		Dim cte As New EmpFiscalCTe()
		Dim strsql As New StringBuilder()

		Try
			' COUNT(*) is needed because MAX over a company with no rows yields NULL rather than
			' zero rows, so the count is what detects the empty case.
			strsql.AppendLine(" SELECT MAX(NumeroNSU_ecte) AS NumeroMaxNSU, COUNT(*) AS contador ")
			strsql.AppendLine(" FROM  EmpFiscalCTe ")
			strsql.AppendLine(String.Format(" WHERE Empresa_ecte = {0} ", codigoEmpresa))

			Dim rec As UAUADODB.Recordset = cte.ExecuteSql(strsql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

			If rec.Fields("contador").Value = 0 Then
				Return "000000000000000"
			End If


			Return rec.Fields("NumeroMaxNSU").Value

		Catch ex As Exception
			Throw
		End Try

	End Function

	Public Function ConsultarNSuCTePorChave(chave As String, codigoEmpresa As Integer) As String

		Dim cte As New EmpFiscalCTe()
		Dim strsql As New StringBuilder()
		Dim ResultadoExecucao As New ResultadoExecucao()

		Try
			strsql.AppendLine(" SELECT NumeroNSU_ecte  ")
			strsql.AppendLine(" FROM  EmpFiscalCTe ")
			' Single quotes in the key are doubled so they cannot end the SQL literal. The company
			' code is an Integer, so it is formatted in directly.
			strsql.AppendLine(String.Format(" WHERE ChaveCTe_ecte = '{0}' ", Replace(chave, "'", "''")))
			strsql.AppendLine(String.Format(" AND Empresa_ecte = {0} ", codigoEmpresa))

			Dim rec As UAUADODB.Recordset = cte.ExecuteSql(strsql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

			If Not rec.EOF Then
				Return rec.Fields("NumeroNSU_ecte").Value
			End If
			Return "0000000000000000"
		Catch ex As Exception
			Throw
		End Try

	End Function

	Public Function PreencherXMLDocumento(ByRef xmlStringCTe As String, chaveCTe As String, CodigoEmpresaValue As Integer) As Boolean

		Dim cte As New EmpFiscalCTe()
		Dim infoCte As New EmpFiscalCTeInfo

		Try
			Dim NumeroNSU = ConsultarNSuCTePorChave(chaveCTe, CodigoEmpresaValue)
			If Not NumeroNSU = "0000000000000000" Then

				' CShort throws OverflowException for a code outside the Int16 range, such as
				' 40000.
				infoCte.Empresa_ecte = CShort(CodigoEmpresaValue)
				infoCte.NumeroNSU_ecte = NumeroNSU

				cte = ConsultarCTePorPrimaryKey(infoCte)

				xmlStringCTe = cte.ArquivoXML_ecte

				Return True
			End If
			Return False

		Catch ex As Exception
			Throw
		End Try


	End Function


End Class
