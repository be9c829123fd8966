Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class AtualizacaoInsumosEmLote

    ''' <summary>
    ''' True when a material of the batch is marked to take another's place in the compositions.
    ''' </summary>
    Private Function ExisteAlteracaoComposicao(listInsumosGeralModelo As List(Of InsumosGeralModelo)) As Boolean
        Return listInsumosGeralModelo.Exists(Function(x) x.Alterar("codigoInsumoSubstituirNasComposicoes"))
    End Function

    ''' <summary>
    ''' Checks that the user may change the general compositions (OBCOMGER); the message tells why
    ''' not.
    ''' </summary>
    Private Function ValidarPermissaoComposicao(usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Using gerPermissoes As New GerPermissoes
            Dim validacao As Comp.Seguranca.ValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuario, "OBCOMGER", EnumPermissaoUAU.Alteracao)
            resultado.Sucesso = validacao.TemPermissao
            If Not validacao.TemPermissao Then
                resultado.Mensagem = validacao.MensValidacao.ToString
            End If
        End Using
        Return resultado
    End Function

    ''' <summary>
    ''' Creates the global temp table that receives the changed InsumosGeral rows, with the columns of
    ''' InsumosGeral and no rows.
    ''' </summary>
    Public Sub CriarTabTempAuxInsumosGeral()

        Dim sysInfo As New SystemInformation()
        Dim sqlEntity As New SqlClientEntity()

        Try
            _tabTempInsumosGeral = $"##{Replace(sysInfo.GetGuid(), "-", "")}"

            sqlEntity.ExecuteSql($"IF OBJECT_ID(N'TEMPDB..{_tabTempInsumosGeral}',N'U') IS NOT NULL DROP TABLE {_tabTempInsumosGeral}")
            sqlEntity.ExecuteSql($"SELECT TOP 0 * INTO {_tabTempInsumosGeral} FROM InsumosGeral")

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the changed rows of the temp table onto the table, matched by Cod_ins: every column of
    ''' the changed rows but the key.
    ''' </summary>
    Private Sub AtualizarDadosInsumosGeralPelaTemp(tabTemp As String, tabela As String)

        Dim sqlEntity As New SqlClientEntity()

        Try
            Dim colunas = _dtAlterarInsumosGeral.Columns.Cast(Of DataColumn)().
                Where(Function(c) Not String.Equals(c.ColumnName, "Cod_ins", StringComparison.OrdinalIgnoreCase)).
                Select(Function(c) $"{c.ColumnName} = temp.{c.ColumnName}")

            If Not colunas.Any() Then Return

            sqlEntity.ExecuteSql($"UPDATE {tabela} SET {String.Join(", ", colunas)} FROM {tabela} INNER JOIN {tabTemp} AS temp ON {tabela}.Cod_ins = temp.Cod_ins")

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ExcluirTabTempAuxInsumosGeral()

        Dim sqlEntity As New SqlClientEntity()

        Try
            sqlEntity.ExecuteSql($"IF OBJECT_ID(N'TEMPDB..{_tabTempInsumosGeral}',N'U') IS NOT NULL DROP TABLE {_tabTempInsumosGeral}")

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' A new row of the table (not added to it) holding the values of the material; a null value
    ''' stays null.
    ''' </summary>
    Private Function MontarDataRowInsumosGeral(dt As DataTable, info As InsumosGeralInfo) As DataRow
        Dim dr As DataRow = dt.NewRow()
        For Each col As DataColumn In dt.Columns
            If info.IsColumnNull(col.ColumnName) Then
                dr(col.ColumnName) = DBNull.Value
            Else
                dr(col.ColumnName) = info.GetValueColumn(col.ColumnName)
            End If
        Next
        Return dr
    End Function

    ''' <summary>
    ''' Registers one material (the API's insert) by the batch path, for the user the model carries.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function GravarInsumosGeral(insumoModelo As InsumosGeralModelo) As ResultadoExecucao
        Return GravarInsumosGeral(New List(Of InsumosGeralModelo) From {insumoModelo}, insumoModelo.usuario)
    End Function

End Class
