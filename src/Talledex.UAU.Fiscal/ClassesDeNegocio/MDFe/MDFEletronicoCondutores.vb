' Keeps the drivers linked to an electronic manifest as rows of ManifestoEletronicoCondutores,
' each keyed by Num_mec and tied to a manifest by company (EmpresaMe_mec) and manifest number
' (NumMe_mec). The instance carries the row's values through its Info base class. PreencherInfo
' copies those values into a fresh Info object, which Salvar hands to the repository. Excluir
' removes a single row, and ExcluirPorChaveDaManifesto removes every driver of one manifest.
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports System.Text

Namespace ClassesDeNegocio.MDFe

	Public Class MDFEletronicoCondutores
		Inherits ManifestoEletronicoCondutoresInfo

		Public Sub New()
		End Sub

		''' <summary>
		''' Returns the manifest's driver rows together with the person's nome_pes and cpf_pes. The
		''' inner join drops any driver whose CodPesCondutor_mec has no Pessoas row. Both integers
		''' are written straight into the SQL text, so company 1 and manifest 25 give WHERE
		''' EmpresaMe_mec = 1 AND NumMe_mec = 25.
		''' </summary>
		Public Function BuscarCondutores(CodigoEmpresa As Integer, NumeroMDF As Integer) As Recordset

			Dim CollManifestoEletronicoCondutores As New ManifestoEletronicoCondutores
			Dim SQLCommand As New StringBuilder
			Dim RSCount As Recordset

			Try

				SQLCommand.AppendLine(" SELECT ManifestoEletronicoCondutores.*, Pessoas.nome_pes, Pessoas.cpf_pes ")
				SQLCommand.AppendLine(" FROM ManifestoEletronicoCondutores ")
				SQLCommand.AppendLine(" INNER JOIN Pessoas ")
				SQLCommand.AppendLine("    ON cod_pes = ManifestoEletronicoCondutores.CodPesCondutor_mec ")
				SQLCommand.AppendLine(String.Format(" WHERE EmpresaMe_mec =  {0} ", CodigoEmpresa))
				SQLCommand.AppendLine(String.Format("   AND NumMe_mec = {0} ", NumeroMDF))

				RSCount = CollManifestoEletronicoCondutores.LoadSqlRecordset(SQLCommand.ToString, Nothing, CommandTypeEnum.adCmdText)
				Return RSCount

			Catch ex As Exception

				Throw

			End Try

		End Function

		''' <summary>
		''' Deletes the one row whose key equals this instance's Num_mec. When no such row exists,
		''' nothing is deleted and no error is raised.
		''' </summary>
		Public Sub Excluir()

			Dim _CollManifestoEletronicoCondutores As New ManifestoEletronicoCondutores
			Dim _InfoManifestoEletronicoCondutores As New ManifestoEletronicoCondutoresInfo

			Try

				If _CollManifestoEletronicoCondutores.LoadByPrimaryKey(Me.Num_mec) Then
					_InfoManifestoEletronicoCondutores = _CollManifestoEletronicoCondutores.GetInfoData()
					_CollManifestoEletronicoCondutores.Delete(_InfoManifestoEletronicoCondutores)
				End If

			Catch ex As Exception

				Throw ex

			End Try

		End Sub

		''' <summary>
		''' Removes all drivers of the manifest named by this instance's EmpresaMe_mec and
		''' NumMe_mec, so both must be set before the call. The affected-row count is filled in but
		''' not returned.
		''' </summary>
		Public Sub ExcluirPorChaveDaManifesto()

			Dim _CollManifestoEletronicoCondutores As New ManifestoEletronicoCondutores
			Dim SQLCommand As New StringBuilder
			Dim RowsAffected As Integer

			Try

				SQLCommand.AppendLine("DELETE FROM ManifestoEletronicoCondutores")
				SQLCommand.AppendLine(" WHERE EmpresaMe_mec = " & Me.EmpresaMe_mec)
				SQLCommand.AppendLine(" AND NumMe_mec = " & Me.NumMe_mec)

				_CollManifestoEletronicoCondutores.ExecuteSql(SQLCommand.ToString, Nothing, AdoEnum.CommandTypeEnum.adCmdText, RowsAffected)

			Catch ex As Exception

				Throw

			End Try

		End Sub

		''' <summary>
		''' Upserts by Num_mec: a key with no stored row is inserted, and an existing row is altered
		''' with the values taken from PreencherInfo.
		''' </summary>
		Public Sub Salvar()

			Dim _CollManifestoEletronicoCondutores As New ManifestoEletronicoCondutores
			Dim _InfoManifestoEletronicoCondutores As New ManifestoEletronicoCondutoresInfo

			Try

				_InfoManifestoEletronicoCondutores = PreencherInfo()

				If Not _CollManifestoEletronicoCondutores.LoadByPrimaryKey(_InfoManifestoEletronicoCondutores.Num_mec) Then
					_CollManifestoEletronicoCondutores.Insert(_InfoManifestoEletronicoCondutores)
				Else
					_CollManifestoEletronicoCondutores.Alter(_InfoManifestoEletronicoCondutores)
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
		''' Resets the private field named "_" plus columnName, looked up only on the direct base
		''' type. Int64 fields get zero and every other field gets Nothing.
		''' </summary>
		Public Overloads Sub SetColumnNullBase(ByVal columnName As String)

			Dim fi As System.Reflection.FieldInfo = Me.GetType().BaseType().GetField("_" + (columnName), System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
			If fi.FieldType.Name = "Int64" Then
				fi.SetValue(Me, CType(Nothing, Int64))
			Else
				fi.SetValue(Me, Nothing)
			End If

		End Sub

		Public Function PreencherInfo() As ManifestoEletronicoCondutoresInfo

			Dim _InfoManifestoEletronicoCondutores As New ManifestoEletronicoCondutoresInfo

			Try

				_InfoManifestoEletronicoCondutores.Num_mec = Me.Num_mec
				_InfoManifestoEletronicoCondutores.EmpresaMe_mec = Me.EmpresaMe_mec
				_InfoManifestoEletronicoCondutores.NumMe_mec = Me.NumMe_mec
				_InfoManifestoEletronicoCondutores.CodPesCondutor_mec = Me.CodPesCondutor_mec

				Return _InfoManifestoEletronicoCondutores

			Catch ex As Exception
				Throw
			End Try

		End Function


	End Class

End Namespace
