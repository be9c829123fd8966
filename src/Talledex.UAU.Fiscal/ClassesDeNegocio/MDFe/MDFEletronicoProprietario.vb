' Reads the owner data of an electronic manifest. It takes the person in CodPesProprietario_me,
' joins that person's PesEndereco rows with Tipo_pend = 0 to get UF_pend, and adds the manifest's
' ProprietarioNaoEhEmitente_me flag.
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports System.Text

Namespace ClassesDeNegocio.MDFe
	Public Class MDFEletronicoProprietario
		Inherits ManifestoEletronicoInfo


		Public Sub New()
		End Sub

		''' <summary>
		''' DISTINCT folds identical rows, but an owner with several type-0 addresses in different
		''' UFs still yields one row per UF. An owner with no such address yields no row. The driver
		''' collection only serves to run the SQL.
		''' </summary>
		Public Function BuscarProprietario(CodigoEmpresa As Integer, NumeroMDF As Integer) As Recordset

			Dim CollManifestoEletronicoCondutores As New ManifestoEletronicoCondutores
			Dim SQLCommand As New StringBuilder
			Dim RSCount As Recordset

			Try

				SQLCommand.AppendLine(" SELECT distinct nome_pes, cpf_pes, tipo_pes, inscrest_pes, UF_pend, ProprietarioNaoEhEmitente_me ")
				SQLCommand.AppendLine(" FROM ManifestoEletronico ")
				SQLCommand.AppendLine(" INNER JOIN Pessoas ")
				SQLCommand.AppendLine("    ON cod_pes = CodPesProprietario_me ")
				SQLCommand.AppendLine(" INNER JOIN PesEndereco ")
				SQLCommand.AppendLine("    ON CodPes_pend = cod_pes ")
				SQLCommand.AppendLine("    AND Tipo_pend = 0 ")
				SQLCommand.AppendLine(String.Format(" WHERE Empresa_me =  {0} ", CodigoEmpresa))
				SQLCommand.AppendLine(String.Format("   AND Num_me = {0} ", NumeroMDF))

				RSCount = CollManifestoEletronicoCondutores.LoadSqlRecordset(SQLCommand.ToString, Nothing, CommandTypeEnum.adCmdText)
				Return RSCount

			Catch ex As Exception

				Throw

			End Try

		End Function


	End Class
End Namespace
