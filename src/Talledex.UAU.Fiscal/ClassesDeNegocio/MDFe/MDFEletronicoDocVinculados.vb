' Manages the invoices linked to an unloading municipality of an electronic manifest, stored in
' two tables. ManifestoEletronicoDocVinculados holds output notes and
' ManifestoEletronicoDocVinculadosEnt holds input notes. Rows of the first table are saved and
' deleted from this instance's own fields through PreencherInfo, while Ent rows are only read,
' deleted by key or deleted in bulk. Bulk deletes work per unloading municipality (NumMemd_medv)
' or per manifest, reaching the manifest through ManifestoEletronicoMunicipDescarregamento.
' BuscarDadosDocVinculados merges both tables into one result for a municipality.
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports System.Text

Namespace ClassesDeNegocio.MDFe

	Public Class MDFEletronicoDocVinculados
		Inherits ManifestoEletronicoDocVinculadosInfo

		Public Sub New()
		End Sub

		''' <summary>
		''' Loads every output-note link whose NumMemd_medv equals the argument. The filter is set
		''' on the Where object before Query.Load runs, and "AND" is the operator that joins the set
		''' conditions.
		''' </summary>
		Public Function Consultar(ByVal NumeroDescarregamento As Integer) As Repositorio.ManifestoEletronicoDocVinculados

			Dim ManifestoEletronicoDocVinculados As Repositorio.ManifestoEletronicoDocVinculados

			ManifestoEletronicoDocVinculados = New Repositorio.ManifestoEletronicoDocVinculados()
			ManifestoEletronicoDocVinculados.Where.NumMemd_medv.Value = NumeroDescarregamento
			ManifestoEletronicoDocVinculados.Query.Load("AND")

			Return ManifestoEletronicoDocVinculados

		End Function

		''' <summary>
		''' Performs the same lookup against the input-note table, filtering on NumMemd_medve.
		''' </summary>
		Public Function ConsultarDocEnt(ByVal NumeroDescarregamento As Integer) As ManifestoEletronicoDocVinculadosEnt

			Dim ManifestoEletronicoDocVinculadosEnt As ManifestoEletronicoDocVinculadosEnt

			ManifestoEletronicoDocVinculadosEnt = New ManifestoEletronicoDocVinculadosEnt()
			ManifestoEletronicoDocVinculadosEnt.Where.NumMemd_medve.Value = NumeroDescarregamento
			ManifestoEletronicoDocVinculadosEnt.Query.Load("AND")

			Return ManifestoEletronicoDocVinculadosEnt

		End Function

		''' <summary>
		''' Deletes the output-note link whose key equals Num_medv, and does nothing when that row
		''' is absent.
		''' </summary>
		Public Sub Excluir()
			Dim _CollManifestoEletronicoDocVinculados As New Repositorio.ManifestoEletronicoDocVinculados
			Dim _InfoManifestoEletronicoDocVinculados As New Repositorio.ManifestoEletronicoDocVinculadosInfo

			Try
				If _CollManifestoEletronicoDocVinculados.LoadByPrimaryKey(Me.Num_medv) Then
					_InfoManifestoEletronicoDocVinculados = _CollManifestoEletronicoDocVinculados.GetInfoData()
					_CollManifestoEletronicoDocVinculados.Delete(_InfoManifestoEletronicoDocVinculados)
				End If

			Catch ex As Exception
				Throw ex
			End Try
		End Sub

		''' <summary>
		''' The argument is used as the primary key of the Ent table. When no row has that key,
		''' nothing is deleted.
		''' </summary>
		Public Sub ExcluirDocEnt(numMDF As Integer)

			Dim _CollManifestoEletronicoDocVinculadosEnt As New ManifestoEletronicoDocVinculadosEnt
			Dim _InfoManifestoEletronicoDocVinculadosEnt As New ManifestoEletronicoDocVinculadosEntInfo

			Try
				If _CollManifestoEletronicoDocVinculadosEnt.LoadByPrimaryKey(numMDF) Then
					_InfoManifestoEletronicoDocVinculadosEnt = _CollManifestoEletronicoDocVinculadosEnt.GetInfoData()
					_CollManifestoEletronicoDocVinculadosEnt.Delete(_InfoManifestoEletronicoDocVinculadosEnt)
				End If

			Catch ex As Exception
				Throw ex
			End Try
		End Sub

		''' <summary>
		''' Deletes every output-note link of the unloading municipality held in this instance's
		''' NumMemd_medv, which must be set before the call.
		''' </summary>
		Public Sub ExcluirPorChaveDescarregamento()
			Dim _CollManifestoEletronicoDocVinculados As New Repositorio.ManifestoEletronicoDocVinculados
			Dim SQLCommand As New StringBuilder
			Dim RowsAffected As Integer

			Try
				SQLCommand.Append("DELETE FROM ManifestoEletronicoDocVinculados")
				SQLCommand.AppendFormat(" WHERE NumMemd_medv = " & Me.NumMemd_medv)

				_CollManifestoEletronicoDocVinculados.ExecuteSql(SQLCommand.ToString, Nothing, AdoEnum.CommandTypeEnum.adCmdText, RowsAffected)

			Catch ex As Exception
				Throw
			End Try

		End Sub

		''' <summary>
		''' Deletes the output-note links of all unloading municipalities that belong to the given
		''' company and manifest. The DELETE with a second FROM and a join lets the manifest key be
		''' matched on ManifestoEletronicoMunicipDescarregamento. The join needs those municipality
		''' rows, so this must run before they are removed; otherwise the links are left behind.
		''' </summary>
		Public Sub ExcluirPorChaveDaManifesto(ByVal empresa As Integer, ByVal numMDF As Integer)
			Dim _CollManifestoEletronicoDocVinculados As New Repositorio.ManifestoEletronicoDocVinculados
			Dim SQLCommand As New StringBuilder
			Dim RowsAffected As Integer

			Try
				SQLCommand.AppendLine(" DELETE FROM ManifestoEletronicoDocVinculados")
				SQLCommand.AppendLine(" FROM ManifestoEletronicoDocVinculados")
				SQLCommand.AppendLine(" INNER JOIN ManifestoEletronicoMunicipDescarregamento ")
				SQLCommand.AppendLine(" ON Num_memd = ManifestoEletronicoDocVinculados.NumMemd_medv ")
				SQLCommand.AppendLine(String.Format(" WHERE EmpresaMe_memd = {0}", empresa))
				SQLCommand.AppendLine(String.Format(" AND NumMe_memd = {0}", numMDF))

				_CollManifestoEletronicoDocVinculados.ExecuteSql(SQLCommand.ToString, Nothing, AdoEnum.CommandTypeEnum.adCmdText, RowsAffected)

			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Input-note counterpart of ExcluirPorChaveDaManifesto, with the same ordering need. The
		''' output-note collection only runs the SQL text, which targets
		''' ManifestoEletronicoDocVinculadosEnt.
		''' </summary>
		Public Sub ExcluirPorChaveDaManifestoEnt(ByVal empresa As Integer, ByVal numMDF As Integer)
			Dim _CollManifestoEletronicoDocVinculados As New Repositorio.ManifestoEletronicoDocVinculados
			Dim SQLCommand As New StringBuilder
			Dim RowsAffected As Integer

			Try
				SQLCommand.AppendLine(" DELETE FROM ManifestoEletronicoDocVinculadosEnt")
				SQLCommand.AppendLine(" FROM ManifestoEletronicoDocVinculadosEnt")
				SQLCommand.AppendLine(" INNER JOIN ManifestoEletronicoMunicipDescarregamento ")
				SQLCommand.AppendLine(" ON Num_memd = ManifestoEletronicoDocVinculadosEnt.NumMemd_medve ")
				SQLCommand.AppendLine(String.Format(" WHERE EmpresaMe_memd = {0}", empresa))
				SQLCommand.AppendLine(String.Format(" AND NumMe_memd = {0}", numMDF))

				_CollManifestoEletronicoDocVinculados.ExecuteSql(SQLCommand.ToString, Nothing, AdoEnum.CommandTypeEnum.adCmdText, RowsAffected)

			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Upserts by Num_medv: a missing row is inserted and an existing one is altered with the
		''' values from PreencherInfo.
		''' </summary>
		Public Sub Salvar()
			Dim _CollManifestoEletronicoDocVinculados As New Repositorio.ManifestoEletronicoDocVinculados
			Dim _InfoManifestoEletronicoDocVinculados As New Repositorio.ManifestoEletronicoDocVinculadosInfo

			Try
				_InfoManifestoEletronicoDocVinculados = PreencherInfo()

				If Not _CollManifestoEletronicoDocVinculados.LoadByPrimaryKey(_InfoManifestoEletronicoDocVinculados.Num_medv) Then
					_CollManifestoEletronicoDocVinculados.Insert(_InfoManifestoEletronicoDocVinculados)
				Else
					_CollManifestoEletronicoDocVinculados.Alter(_InfoManifestoEletronicoDocVinculados)
				End If

			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Always reports success, and no field is checked.
		''' </summary>
		Public Function Validar() As ResultadoExecucao
			Dim result As New ResultadoExecucao
			Try
				result.Sucesso = True
				Return result
			Catch ex As Exception
				Throw
			End Try
		End Function

		''' <summary>
		''' Resets the private field named "_" plus columnName on the direct base type, setting
		''' Int64 fields to 0 and all others to Nothing.
		''' </summary>
		Public Overloads Sub SetColumnNullBase(ByVal columnName As String)
			Dim fi As System.Reflection.FieldInfo = Me.GetType().BaseType().GetField("_" + (columnName), System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)

			If fi.FieldType.Name = "Int64" Then
				fi.SetValue(Me, 0L)
			Else
				fi.SetValue(Me, Nothing)
			End If
		End Sub

		Public Function PreencherInfo() As ManifestoEletronicoDocVinculadosInfo
			Dim _InfoManifestoEletronicoDocVinculados As New ManifestoEletronicoDocVinculadosInfo

			Try
				_InfoManifestoEletronicoDocVinculados.Num_medv = Me.Num_medv
				_InfoManifestoEletronicoDocVinculados.NumMemd_medv = Me.NumMemd_medv
				_InfoManifestoEletronicoDocVinculados.EmpresaNF_medv = Me.EmpresaNF_medv
				_InfoManifestoEletronicoDocVinculados.NumNF_medv = Me.NumNF_medv

				Return _InfoManifestoEletronicoDocVinculados

			Catch ex As Exception
				Throw
			End Try
		End Function

		''' <summary>
		''' Lists output and input notes linked to one unloading municipality, optionally narrowed
		''' to one species. Each row is tagged 'Saída' or 'Entrada' in TipoNFe, so callers can tell
		''' which table a key column came from.
		''' </summary>
		Public Function BuscarDadosDocVinculados(numMunicipioDescarregamento As Integer, Optional especie As String = "") As Recordset

			Dim _CollManifestoEletronicoDocVinculados As New ManifestoEletronicoDocVinculados
			Dim SQLCommand As New StringBuilder
			Dim RSCount As Recordset

			Try
				' The output half needs matching NotasFiscais and NotaFiscalElet rows, so a linked
				' note without a NotaFiscalElet row is left out.
				SQLCommand.AppendLine(" SELECT NotaFiscalElet.ChaveNFe_nfe, Num_medv, NumMemd_medv, EmpresaNF_medv, NumNF_medv, NotasFiscais.NumNfAux_nf, NotasFiscais.Especie_nf, 'Saída' AS TipoNFe  ")
				SQLCommand.AppendLine(" FROM ManifestoEletronicoDocVinculados ")
				SQLCommand.AppendLine(" INNER JOIN NotasFiscais ")
				SQLCommand.AppendLine("   ON NotasFiscais.Empresa_nf = ManifestoEletronicoDocVinculados.EmpresaNF_medv ")
				SQLCommand.AppendLine("   AND NotasFiscais.Num_nf = ManifestoEletronicoDocVinculados.NumNF_medv ")
				SQLCommand.AppendLine(" INNER JOIN NotaFiscalElet ")
				SQLCommand.AppendLine("    ON ManifestoEletronicoDocVinculados.EmpresaNF_medv = NotaFiscalElet.Empresa_nfe ")
				SQLCommand.AppendLine("   AND ManifestoEletronicoDocVinculados.NumNF_medv = NotaFiscalElet.NumNf_nfe ")
				SQLCommand.AppendLine(String.Format(" WHERE NumMemd_medv = {0} ", numMunicipioDescarregamento))
				' An empty especie adds no filter. Otherwise, single quotes are doubled, so A'B
				' becomes 'A''B' in the SQL.
				If especie <> "" Then
					SQLCommand.AppendLine(String.Format("   And Especie_nf = '{0}' ", especie.Replace("'", "''")))
				End If

				' UNION ALL matches columns by position, so both SELECT lists must keep the same
				' count and order. The result's column names come from the first half (Num_medv,
				' NumNF_medv, Especie_nf and so on), and duplicate rows are kept.
				SQLCommand.AppendLine(" UNION ALL ")

				' The input half reads the access key straight from NotasFiscaisEnt and has no
				' electronic-note join.
				SQLCommand.AppendLine(" SELECT NotasFiscaisEnt.ChaveNFe_nfe, Num_medve, NumMemd_medve, EmpresaNfe_medve, NumNfe_medve, NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.Especie_nfe, 'Entrada' AS TipoNFe  ")
				SQLCommand.AppendLine(" FROM ManifestoEletronicoDocVinculadosEnt ")
				SQLCommand.AppendLine(" INNER JOIN NotasFiscaisEnt  ")
				SQLCommand.AppendLine("   ON NotasFiscaisEnt.Empresa_nfe = ManifestoEletronicoDocVinculadosEnt.EmpresaNFe_medve  ")
				SQLCommand.AppendLine("   AND NotasFiscaisEnt.Num_nfe = ManifestoEletronicoDocVinculadosEnt.NumNFe_medve  ")
				SQLCommand.AppendLine(String.Format(" WHERE NumMemd_medve = {0} ", numMunicipioDescarregamento))
				If especie <> "" Then
					SQLCommand.AppendLine(String.Format("   And Especie_nfe = '{0}' ", especie.Replace("'", "''")))
				End If

				RSCount = _CollManifestoEletronicoDocVinculados.LoadSqlRecordset(SQLCommand.ToString, Nothing, CommandTypeEnum.adCmdText)
				Return RSCount

			Catch ex As Exception
				Throw
			End Try

		End Function


	End Class

End Namespace
