' Manages the loading-municipality rows of an electronic manifest. The object holds the row's
' column values in its inherited fields, and each persistence method builds a fresh data-access
' object for its own call. Salvar copies those fields into a plain info object through
' PreencherInfo, then inserts or updates by the Num_mec key. Excluir removes one row by that key,
' and ExcluirPorChaveDaManifesto removes every row for a company and manifest pair.
' BuscarMunicipiosCarregamento reads a manifest's rows together with city data, and
' SetColumnNullBase resets one inherited field by reflection.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB

Namespace ClassesDeNegocio.MDFe

    Public Class MDFEletronicoCarregamento
        Inherits ManifestoEletronicoCarregamentoInfo

        ''' <summary>
        ''' Método que localiza os municípios de carregamento de uma manifesto
        ''' </summary>
        ''' <param name="CodigoEmpresa"></param>
        ''' <param name="NumeroMDF"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function BuscarMunicipiosCarregamento(CodigoEmpresa As Integer, NumeroMDF As Integer) As Recordset

            Dim _ManifestoEletronicoCarregamento As New ManifestoEletronicoCarregamento
            Dim _SQL As New StringBuilder

            Try

                ' The inner join adds the state, city name and IBGE code from Cidades, so a
                ' loading row whose NumCid_mec matches no city is left out of the result.
                _SQL.AppendLine(" SELECT ManifestoEletronicoCarregamento.*, Cidades.DescUF_cid, Cidades.Desc_cid, Cidades.CodIBGE_cid ")
                _SQL.AppendLine(" FROM ManifestoEletronicoCarregamento ")
                _SQL.AppendLine(" INNER JOIN Cidades ")
                _SQL.AppendLine("    ON Num_cid = ManifestoEletronicoCarregamento.NumCid_mec ")
                _SQL.AppendLine(String.Format(" WHERE EmpresaMe_mec =  {0} ", CodigoEmpresa))
                _SQL.AppendLine(String.Format("   AND NumMe_mec = {0} ", NumeroMDF))

                Return _ManifestoEletronicoCarregamento.LoadSqlRecordset(_SQL.ToString)

            Catch ex As Exception
                Throw
            End Try

        End Function

        Public Sub Excluir()

            Dim _ManifestoEletronicoCarregamento As New ManifestoEletronicoCarregamento
            Dim _ManifestoEletronicoCarregamentoInfo As New ManifestoEletronicoCarregamentoInfo

            Try

                ' The lookup uses Num_mec alone. When no row has that key, nothing is deleted and
                ' no error is raised. Delete receives the stored row, not this object's current
                ' values.
                If (_ManifestoEletronicoCarregamento.LoadByPrimaryKey(MyBase.Num_mec)) Then
                    _ManifestoEletronicoCarregamentoInfo = _ManifestoEletronicoCarregamento.GetInfoData

                    _ManifestoEletronicoCarregamento.Delete(_ManifestoEletronicoCarregamentoInfo)

                End If

            Catch ex As Exception
                Throw ex

            End Try

        End Sub

        Public Sub ExcluirPorChaveDaManifesto()

            Dim _ManifestoEletronicoCarregamento As New ManifestoEletronicoCarregamento
            Dim _Comando As New StringBuilder

            Try
                ' Removes every loading row of the manifest matching EmpresaMe_mec and NumMe_mec,
                ' whatever their Num_mec, so both fields must be set before calling.
                _Comando.AppendLine("DELETE FROM ManifestoEletronicoCarregamento")
                _Comando.AppendLine(" WHERE EmpresaMe_mec = " & MyBase.EmpresaMe_mec)
                _Comando.AppendLine(" AND NumMe_mec = " & MyBase.NumMe_mec)

                _ManifestoEletronicoCarregamento.ExecuteSql(_Comando.ToString, , CommandTypeEnum.adCmdText)

            Catch ex As Exception
                Throw
            End Try

        End Sub

        Public Sub Salvar()

            Dim _ManifestoEletronicoCarregamento As New ManifestoEletronicoCarregamento
            Dim _ManifestoEletronicoCarregamentoInfo As New ManifestoEletronicoCarregamentoInfo

            Try
                ' Builds a plain info object from this instance's four columns. Any change to
                ' which columns are saved has to be made in PreencherInfo.
                _ManifestoEletronicoCarregamentoInfo = PreencherInfo()

                ' The key decides between insert and update: with Num_mec 15 and a stored row 15
                ' the row is altered; with no stored row 15, a new row is inserted.
                If (Not _ManifestoEletronicoCarregamento.LoadByPrimaryKey(_ManifestoEletronicoCarregamentoInfo.Num_mec)) Then
                    _ManifestoEletronicoCarregamento.Insert(_ManifestoEletronicoCarregamentoInfo)
                Else
                    _ManifestoEletronicoCarregamento.Alter(_ManifestoEletronicoCarregamentoInfo)
                End If


            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Valida a manifesto eletronico para processamento ou emissao da NFe
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Validar() As Comp.ResultadoExecucao

            Dim _Resultado As New Comp.ResultadoExecucao

            Try
                ' No rule is checked here, so the result always reports success.
                _Resultado.Sucesso = True

                Return _Resultado

            Catch ex As Exception
                Throw
            End Try

        End Function


        Public Sub SetColumnNullBase(ByVal columnName As String)

            Dim myFieldInfo As System.Reflection.FieldInfo

            ' GetType returns this runtime class, so BaseType is
            ' ManifestoEletronicoCarregamentoInfo, and the lookup finds the private field declared
            ' there. columnName must be that field's name without its leading underscore.
            myFieldInfo = MyBase.GetType().BaseType.GetField("_" + columnName, System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)

            ' An Int64 field is set to 0, which is Nothing converted to Int64. Any other field
            ' receives Nothing.
            If myFieldInfo.FieldType.Name = "Int64" Then
                myFieldInfo.SetValue(Me, CType(Nothing, Int64))
            Else
                myFieldInfo.SetValue(Me, Nothing)
            End If

        End Sub


        Public Function PreencherInfo() As ManifestoEletronicoCarregamentoInfo

            Dim _ManifestoEletronicoCarregamentoInfo As New ManifestoEletronicoCarregamentoInfo

            Try

                _ManifestoEletronicoCarregamentoInfo.Num_mec = MyBase.Num_mec
                _ManifestoEletronicoCarregamentoInfo.EmpresaMe_mec = MyBase.EmpresaMe_mec
                _ManifestoEletronicoCarregamentoInfo.NumMe_mec = MyBase.NumMe_mec
                _ManifestoEletronicoCarregamentoInfo.NumCid_mec = MyBase.NumCid_mec

                Return _ManifestoEletronicoCarregamentoInfo

            Catch ex As Exception
                Throw
            End Try

        End Function


    End Class

End Namespace
