' Keeps the route of an electronic manifest as rows of ManifestoEletronicoPercurso. Each row names
' a state through UF_mep and its nation code CodNacao_mep, is keyed by Num_mep, and is tied to a
' manifest by company and number. The instance carries the row's values through its Info base.
' PreencherInfo copies those values for Salvar, and the delete methods remove one row or a whole
' manifest's route.
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports System.Text

Namespace ClassesDeNegocio.MDFe

	Public Class MDFEletronicoPercurso
		Inherits ManifestoEletronicoPercursoInfo

		Public Sub New()
		End Sub

		''' <summary>
		''' Returns the route rows with Desc_uf and Nome_uf from CadastroUF. The join needs both the
		''' nation code and the abbreviation to match, so a row whose pair is not in CadastroUF is
		''' not returned. No ORDER BY is given, so the order of the states is whatever the database
		''' returns.
		''' </summary>
		Public Function BuscarPercursos(CodigoEmpresa As Integer, NumeroMDF As Integer) As Recordset

			Dim CollManifestoEletronicoPercurso As New ManifestoEletronicoPercurso
			Dim SQLCommand As New StringBuilder
			Dim RSCount As Recordset

			Try

				SQLCommand.AppendLine(" SELECT ManifestoEletronicoPercurso.*, CadastroUF.Desc_uf, CadastroUF.Nome_uf ")
				SQLCommand.AppendLine(" FROM ManifestoEletronicoPercurso ")
				SQLCommand.AppendLine(" INNER JOIN CadastroUF ")
				SQLCommand.AppendLine("    ON CodNacao_uf = ManifestoEletronicoPercurso.CodNacao_mep ")
				SQLCommand.AppendLine("    AND CadastroUF.Desc_uf = ManifestoEletronicoPercurso.UF_mep ")
				SQLCommand.AppendLine(String.Format(" WHERE EmpresaMe_mep =  {0} ", CodigoEmpresa))
				SQLCommand.AppendLine(String.Format("   AND NumMe_mep = {0} ", NumeroMDF))

				RSCount = CollManifestoEletronicoPercurso.LoadSqlRecordset(SQLCommand.ToString, Nothing, CommandTypeEnum.adCmdText)
				Return RSCount

			Catch ex As Exception

				Throw

			End Try

		End Function

		''' <summary>
		''' Deletes the route row whose key equals Num_mep, and does nothing when it is absent.
		''' </summary>
		Public Sub Excluir()

			Dim _CollManifestoEletronicoPercurso As New ManifestoEletronicoPercurso
			Dim _InfoManifestoEletronicoPercurso As New ManifestoEletronicoPercursoInfo

			Try

				If _CollManifestoEletronicoPercurso.LoadByPrimaryKey(Me.Num_mep) Then
					_InfoManifestoEletronicoPercurso = _CollManifestoEletronicoPercurso.GetInfoData()
					_CollManifestoEletronicoPercurso.Delete(_InfoManifestoEletronicoPercurso)
				End If

			Catch ex As Exception

				Throw ex

			End Try

		End Sub

		''' <summary>
		''' Removes the whole route of the manifest named by this instance's EmpresaMe_mep and
		''' NumMe_mep, so both must be set first. The row count is not returned.
		''' </summary>
		Public Sub ExcluirPorChaveDaManifesto()

			Dim _CollManifestoEletronicoPercurso As New ManifestoEletronicoPercurso
			Dim SQLCommand As New StringBuilder
			Dim RowsAffected As Integer

			Try

				SQLCommand.AppendLine("DELETE FROM ManifestoEletronicoPercurso")
				SQLCommand.AppendLine(" WHERE EmpresaMe_mep = " & Me.EmpresaMe_mep)
				SQLCommand.AppendLine(" AND NumMe_mep = " & Me.NumMe_mep)

				_CollManifestoEletronicoPercurso.ExecuteSql(SQLCommand.ToString, Nothing, AdoEnum.CommandTypeEnum.adCmdText, RowsAffected)

			Catch ex As Exception

				Throw

			End Try

		End Sub

		''' <summary>
		''' Upserts by Num_mep: a missing row is inserted and an existing one is altered.
		''' </summary>
		Public Sub Salvar()

			Dim _CollManifestoEletronicoPercurso As New ManifestoEletronicoPercurso
			Dim _InfoManifestoEletronicoPercurso As New ManifestoEletronicoPercursoInfo

			Try

				_InfoManifestoEletronicoPercurso = PreencherInfo()

				If Not _CollManifestoEletronicoPercurso.LoadByPrimaryKey(_InfoManifestoEletronicoPercurso.Num_mep) Then
					_CollManifestoEletronicoPercurso.Insert(_InfoManifestoEletronicoPercurso)
				Else
					_CollManifestoEletronicoPercurso.Alter(_InfoManifestoEletronicoPercurso)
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
		''' Resets the private field named "_" plus columnName on the direct base type: Int64 fields
		''' get 0 and all others get Nothing.
		''' </summary>
		Public Overloads Sub SetColumnNullBase(ByVal columnName As String)

			Dim fi As System.Reflection.FieldInfo = Me.GetType().BaseType().GetField("_" + (columnName), System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
			If fi.FieldType.Name = "Int64" Then
				fi.SetValue(Me, 0L)
			Else
				fi.SetValue(Me, Nothing)
			End If

		End Sub

		Public Function PreencherInfo() As ManifestoEletronicoPercursoInfo

			Dim _InfoManifestoEletronicoPercurso As New ManifestoEletronicoPercursoInfo

			Try

				_InfoManifestoEletronicoPercurso.Num_mep = Me.Num_mep
				_InfoManifestoEletronicoPercurso.EmpresaMe_mep = Me.EmpresaMe_mep
				_InfoManifestoEletronicoPercurso.NumMe_mep = Me.NumMe_mep
				_InfoManifestoEletronicoPercurso.CodNacao_mep = Me.CodNacao_mep
				_InfoManifestoEletronicoPercurso.UF_mep = Me.UF_mep

				Return _InfoManifestoEletronicoPercurso

			Catch ex As Exception
				Throw
			End Try

		End Function


	End Class

End Namespace
