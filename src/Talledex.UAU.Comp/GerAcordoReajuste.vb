Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

''' <summary>
''' Exposed to COM through ComClass, so COM callers reach these public members without knowing the
''' .NET types behind them.
''' </summary>
<ComClass()> _
Public Class GerAcordoReajuste
    Implements IDisposable

#Region "Cabeçalho"

    '// -------------- Projeto: UAU.Comp
    '// -------------- Tabela: REAJTRAB - Tabela de Reajuste

#End Region

#Region "Insert, Alter, Get e Delete"

    ''' <summary>
    ''' Grava o acordo de reajuste, se já existir altera, se não insere
    ''' </summary>
    ''' <param name="infoAcordoReajuste"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GravandoAcordoReajuste(ByRef infoAcordoReajuste As Repositorio.AcordoReajusteInfo) As ResultadoExecucao
        Dim acordoReajuste As New AcordoReajuste
        Dim resultado As New ResultadoExecucao

        Dim gerPermissao As New GerPermissoes
        Dim validacao As New Seguranca.ValidadePermissao

        Dim codigoPessoaSindicato As System.Nullable(Of Int32) = Nothing

        Try
            ' The union code stays Nothing when the column is null, so the duplicate check then
            ' looks for other agreements that also have no union.
            If Not infoAcordoReajuste.IsColumnNull(infoAcordoReajuste.ColumnNames.CodPesSind_Reaj) Then
                codigoPessoaSindicato = infoAcordoReajuste.CodPesSind_Reaj
            End If

            resultado = ValidarDataAcordoETipoAcordo(infoAcordoReajuste.Num_Reaj, codigoPessoaSindicato, infoAcordoReajuste.DataAcordo_Reaj, infoAcordoReajuste.TipoAcordo_Reaj)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            ' Cleared after the duplicate check passes, so success is reported only once one of
            ' the branches below has actually saved.
            resultado.Sucesso = False

            ' No row for the key means a new agreement, which needs insert permission; an existing
            ' one needs change permission instead.
            Dim semRegistro As Boolean
            Using acordoExistente As Repositorio.AcordoReajuste = ConsultarAcordoReajustePorChave(infoAcordoReajuste.Num_Reaj)
                semRegistro = acordoExistente.DefaultView.EOF
            End Using
            If semRegistro = True Then
                ' Permission is checked for the user stored on the record, not for the caller of
                ' this method.
                validacao = gerPermissao.UsuarioPossuiPermissao(infoAcordoReajuste.UsrCad_Reaj, OpcoesPermissoes.FLACORDOTRAB, EnumPermissaoUAU.Inclusao)

                If validacao.TemPermissao Then
                    'Inserindo um novo registro se não encontrou
                    InserirAcordoReajuste(infoAcordoReajuste)
                    resultado.Sucesso = True
                Else
                    resultado.AddMensagem(validacao.MensValidacao)
                    resultado.Sucesso = False
                End If
            Else
                validacao = gerPermissao.UsuarioPossuiPermissao(infoAcordoReajuste.UsrCad_Reaj, OpcoesPermissoes.FLACORDOTRAB, EnumPermissaoUAU.Alteracao)

                If validacao.TemPermissao Then
                    'Alterando o registro já existente
                    AlterarAcordoReajuste(infoAcordoReajuste)
                    resultado.Sucesso = True
                Else
                    resultado.AddMensagem(validacao.MensValidacao)
                    resultado.Sucesso = False
                End If
            End If

            Return resultado
        Catch ex As Exception

            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Insere um Acordo de Trabalho
    ''' </summary>
    ''' <param name="infoAcordoReajuste"></param>
    ''' <remarks></remarks>
    Public Sub InserirAcordoReajuste(ByVal infoAcordoReajuste As Repositorio.AcordoReajusteInfo)
        Try
            Using reajusteAcordo As New AcordoReajuste
                reajusteAcordo.Insert(infoAcordoReajuste)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Altera um Acordo de Trabalho
    ''' </summary>
    ''' <param name="infoAcordoReajuste"></param>
    ''' <remarks></remarks>
    Public Sub AlterarAcordoReajuste(ByVal infoAcordoReajuste As Repositorio.AcordoReajusteInfo)
        Try
            Using reajusteAcordo As New AcordoReajuste
                reajusteAcordo.Alter(infoAcordoReajuste)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Retorna o AcordoReajuste por Chave Primária
    ''' </summary>
    ''' <param name="codigo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarAcordoReajustePorChave(ByVal codigo As Int32) As Repositorio.AcordoReajuste
        Dim reajusteAcordo As New AcordoReajuste

        Try
            With reajusteAcordo.Where
                .Num_Reaj.Value = codigo
            End With

            reajusteAcordo.Query.Load()

            Return reajusteAcordo

        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o AcordoReajuste
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarAcordoReajuste() As Repositorio.AcordoReajuste
        Dim reajusteAcordo As New AcordoReajuste

        Try
            With reajusteAcordo
                ' Adds the union code and the person name to the agreement columns that the load
                ' returns.
                .Query.AddResultExpression("CodigoSind_Sind, nome_pes")
                With .Joins
                    ' Left outer joins keep agreements that have no union; for those rows the
                    ' union code and name come back null.
                    .Add("Sindicato", JoinParameter.enumJoinType.LeftOuterJoin)
                    .Item("Sindicato").CodPesSind_Reaj.JoinColumn = "CodPes_Sind"
                    .Add("Pessoas", JoinParameter.enumJoinType.LeftOuterJoin)
                    ' Pessoas is joined through the union's person code, so the name returned is
                    ' the union's name, not an employee's.
                    .Item("Pessoas").AddJoinCondition(.Item("Sindicato"), Sindicato.Parameters.CodPes_Sind, WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"
                End With

                .Query.Load()
            End With

            Return reajusteAcordo

        Catch ex As Exception

            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    '''  Método responsável por excluir o reajuste, caso ele não tenha sido utilizado em registros de MovFunc.
    ''' </summary>
    ''' <param name="infoAcordoReajuste"></param>
    Public Function ExcluirAcordoReajuste(ByVal infoAcordoReajuste As Repositorio.AcordoReajusteInfo) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim gerPermissao As New GerPermissoes
        Dim validacao As New Seguranca.ValidadePermissao

        Try

            ' Permission is checked before the usage query, so a user without delete rights gets
            ' only the permission message.
            validacao = gerPermissao.UsuarioPossuiPermissao(infoAcordoReajuste.UsrCad_Reaj, OpcoesPermissoes.FLACORDOTRAB, EnumPermissaoUAU.Exclusao)
            If Not validacao.TemPermissao Then
                resultado.AddMensagem(validacao.MensValidacao)
                resultado.Sucesso = False
                Return resultado
            End If

            'Verificando se o reajuste já foi utilizado
            Using movFunc As New MovFunc
                With movFunc
                    If Not infoAcordoReajuste.Num_Reaj = Nothing Then
                        .Where.NumReaj_MovF.Value = infoAcordoReajuste.Num_Reaj
                    End If
                    .Query.Load()
                End With

                ' Success by default; any movement row that points to this agreement turns it into
                ' a refusal.
                resultado.Sucesso = True
                'Verificando se a instancia contém valor
                If movFunc.RowCount > 0 Then
                    resultado.Mensagem = "Reajuste já utilizado na movimentação"
                    resultado.Sucesso = False
                End If
            End Using

            ' Deletion happens only when the permission check passed and no movement uses the
            ' agreement; otherwise nothing is deleted and the message is returned.
            If resultado.Sucesso Then
                'Excluindo o reajuste
                Using reajusteAcordo As New AcordoReajuste
                    reajusteAcordo.Delete(infoAcordoReajuste)
                End Using
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''  Método responsável pela consulta se já foi usado ou não.
    ''' </summary>
    ''' <param name="CodReajuste"></param>
    Public Function ConsultaSeJaFoiUsado(CodReajuste As Integer) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao

        Try

            'Verificando se o reajuste já foi utilizado
            Using movFunc As New MovFunc
                With movFunc
                    If Not CodReajuste = Nothing Then
                        .Where.NumReaj_MovF.Value = CodReajuste
                    End If
                    .Query.Load()
                End With

                ' Runs the same usage check as the delete, but checks no permission and deletes
                ' nothing.
                resultado.Sucesso = True
                'Verificando se a instancia contém valor
                If movFunc.RowCount > 0 Then
                    resultado.Mensagem = "Reajuste já utilizado na movimentação"
                    resultado.Sucesso = False
                End If

                Return resultado

            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Vailidar se já existe adiesão com o mesmo tipo, data e sindicato. Caso positivo não permite o cadastro.
    ''' </summary>
    ''' <param name="numAcordoReaj"></param>
    ''' <param name="sindicato"></param>
    ''' <param name="dataAcordo"></param>
    ''' <param name="tipoAcordo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ValidarDataAcordoETipoAcordo(ByVal numAcordoReaj As Int32, ByVal sindicato As Nullable(Of Int32), ByVal dataAcordo As DateTime, ByVal tipoAcordo As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao

        Try

            Using acordo As New Repositorio.AcordoReajuste

                'Para o teste pegar quando o sindicato for NULL
                If sindicato Is Nothing Then
                    ' A null union has to be matched with IS NULL, because an equality test
                    ' against a null column matches no rows.
                    acordo.Where.CodPesSind_Reaj.Operator = WhereParameter.Operand.IsNull
                Else
                    acordo.Where.CodPesSind_Reaj.Value = sindicato
                End If

                With acordo
                    .Where.DataAcordo_Reaj.Value = dataAcordo
                    .Where.TipoAcordo_Reaj.Value = tipoAcordo
                    ' Leaves out the agreement's own number, so re-saving agreement 5 unchanged
                    ' doesn't match itself; it fails only if another number, say 7, has the same
                    ' date, type and union.
                    .Where.Num_Reaj.Operator = WhereParameter.Operand.NotEqual
                    .Where.Num_Reaj.Value = numAcordoReaj
                    .Query.Load()
                End With

                ' A result with one or more rows means another agreement already has this date,
                ' type and union, so saving is refused.
                resultado.Sucesso = True
                If acordo.RowCount > 0 Then
                    resultado.Mensagem = "Foi encontrado um acordo com a mesma data, tipo e sindicato. Verifique!"
                    resultado.Sucesso = False
                End If

                Return resultado

            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' Visual Basic acrescentou esse código para implementar corretamente o Padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
