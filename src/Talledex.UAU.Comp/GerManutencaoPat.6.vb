' Builds query joins onto an ItensManut repository and declares the status and classification
' enums used alongside it. A caller chooses a link from JoinsBetween, and Join routes it to one
' private method. That method adds the target table's alias to repositorio.Joins with the
' requested join type, then pairs its columns with the source table's. Two chains exist:
' ItensManut to InsumosGeral to UnidInsumoGeral, and ItensManut to ItensCot_temp, Cotacao,
' Simulacoes, ItensSimulados and ItensSimuladosConf. Every link after the first in a chain looks
' up the previous alias in repositorio.Joins, so links must be requested in chain order.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.JoinParameter

Partial Public Class GerManutencaoPat

#Region "Join_Queries Montadas"

    Partial Public NotInheritable Class ItensManutJoins

        ''' <summary>
        ''' Each member names a source and a target table. The source must be ItensManut itself or a
        ''' table already joined by an earlier call on the same repository.
        ''' </summary>
        Public Enum JoinsBetween
            ItensManut_Join_InsumosGeral
            InsumosGeral_Join_UnidInsumoGeral
            ItensManut_Join_ItensCot_temp
            ItensCot_temp_Join_Cotacao
            Cotacao_Join_Simulacoes
            Simulacoes_Join_ItensSimulados
            ItensSimulados_Join_ItensSimuladosConf
        End Enum

        ''' <summary>
        ''' Routes to exactly one private join method and changes the repository only through its
        ''' Joins collection. A value with no matching Case adds nothing and raises no error. The
        ''' Catch block rethrows unchanged, so callers see the original exception.
        ''' </summary>
        Public Shared Sub Join(ByRef repositorio As ItensManut, ByVal RelacionamentoEntre As JoinsBetween, ByVal JoinTipo As enumJoinType)
            Try
                Select Case RelacionamentoEntre
                    Case JoinsBetween.ItensManut_Join_ItensCot_temp
                        ItensManut_Join_ItensCot_temp(repositorio, JoinTipo)
                    Case JoinsBetween.ItensCot_temp_Join_Cotacao
                        ItensCot_temp_Join_Cotacao(repositorio, JoinTipo)
                    Case JoinsBetween.Cotacao_Join_Simulacoes
                        Cotacao_Join_Simulacoes(repositorio, JoinTipo)
                    Case JoinsBetween.Simulacoes_Join_ItensSimulados
                        Simulacoes_Join_ItensSimulados(repositorio, JoinTipo)
                    Case JoinsBetween.ItensSimulados_Join_ItensSimuladosConf
                        ItensSimulados_Join_ItensSimuladosConf(repositorio, JoinTipo)
                    Case JoinsBetween.ItensManut_Join_InsumosGeral
                        ItensManut_Join_InsumosGeral(repositorio, JoinTipo)
                    Case JoinsBetween.InsumosGeral_Join_UnidInsumoGeral
                        InsumosGeral_Join_UnidInsumoGeral(repositorio, JoinTipo)
                End Select
            Catch ex As Exception
                ' A bare Throw keeps the original stack trace. The same pattern is repeated in
                ' every method below.
                Throw
            End Try
        End Sub

        Private Shared Sub ItensManut_Join_InsumosGeral(ByRef repositorio As ItensManut, ByVal JoinTipo As enumJoinType)
            Try
                With repositorio
                    ' This is a direct join from ItensManut. The join object exposes ItensManut
                    ' column properties such as CodIns_ItensMnt, and setting JoinColumn pairs that
                    ' column with InsumosGeral.Cod_ins.
                    .Joins.Add(ItensManut.Relations.InsumosGeral.TableAlias, JoinTipo)
                    .Joins(ItensManut.Relations.InsumosGeral.TableAlias).CodIns_ItensMnt.JoinColumn = InsumosGeral.ColumnNames.Cod_ins
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub
        Private Shared Sub InsumosGeral_Join_UnidInsumoGeral(ByRef repositorio As ItensManut, ByVal JoinTipo As enumJoinType)
            Try
                With repositorio
                    .Joins.Add(ItensManut.Relations.UnidInsumoGeral.TableAlias, JoinTipo)
                    ' Joins to the InsumosGeral join rather than to ItensManut. AddJoinCondition
                    ' takes the earlier join, its Cod_ins parameter and an Equal operand, and
                    ' JoinColumn names the UnidInsumoGeral column on the other side. Calling this
                    ' before ItensManut_Join_InsumosGeral leaves no InsumosGeral alias to look up.
                    .Joins(ItensManut.Relations.UnidInsumoGeral.TableAlias).AddJoinCondition(.Joins(ItensManut.Relations.InsumosGeral.TableAlias), InsumosGeral.Parameters.Cod_ins, WhereParameter.Operand.Equal).JoinColumn = UnidInsumoGeral.ColumnNames.CodIns_UnIns
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub
        Private Shared Sub ItensManut_Join_ItensCot_temp(ByRef repositorio As ItensManut, ByVal JoinTipo As enumJoinType)
            Try
                With repositorio
                    ' Links on five columns: company, project, input, order number and order item.
                    ' Each ItensManut property is paired with the matching ItensCot_temp column,
                    ' so the temporary quote row is tied to one specific order item.
                    .Joins.Add(ItensManut.Relations.ItensCot_temp.TableAlias, JoinTipo)
                    .Joins(ItensManut.Relations.ItensCot_temp.TableAlias).Empresa_ItensMnt.JoinColumn = ItensCot_temp.ColumnNames.Empresa_temp
                    .Joins(ItensManut.Relations.ItensCot_temp.TableAlias).Obra_ItensMnt.JoinColumn = ItensCot_temp.ColumnNames.Obra_temp
                    .Joins(ItensManut.Relations.ItensCot_temp.TableAlias).Insumo_ItensMnt.JoinColumn = ItensCot_temp.ColumnNames.Insumo_temp
                    .Joins(ItensManut.Relations.ItensCot_temp.TableAlias).NumPedido_ItensMnt.JoinColumn = ItensCot_temp.ColumnNames.NumPedido_temp
                    .Joins(ItensManut.Relations.ItensCot_temp.TableAlias).ItemPed_ItensMnt.JoinColumn = ItensCot_temp.ColumnNames.ItemPed_Temp
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub
        Private Shared Sub ItensCot_temp_Join_Cotacao(ByRef repositorio As ItensManut, ByVal JoinTipo As enumJoinType)
            Try
                With repositorio
                    .Joins.Add(ItensManut.Relations.Cotacao.TableAlias, JoinTipo)
                    ' Cotacao is reached only through the ItensCot_temp join, on company plus
                    ' quote number. Two conditions are added to the same Cotacao join, and both
                    ' use the Equal operand.
                    .Joins(ItensManut.Relations.Cotacao.TableAlias).AddJoinCondition(.Joins(ItensManut.Relations.ItensCot_temp.TableAlias), ItensCot_temp.Parameters.Empresa_temp, WhereParameter.Operand.Equal).JoinColumn = Cotacao.ColumnNames.Empresa_cot
                    .Joins(ItensManut.Relations.Cotacao.TableAlias).AddJoinCondition(.Joins(ItensManut.Relations.ItensCot_temp.TableAlias), ItensCot_temp.Parameters.Cotacao_temp, WhereParameter.Operand.Equal).JoinColumn = Cotacao.ColumnNames.Num_cot
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub
        Private Shared Sub Cotacao_Join_Simulacoes(ByRef repositorio As ItensManut, ByVal JoinTipo As enumJoinType)
            Try
                With repositorio
                    .Joins.Add(ItensManut.Relations.Simulacoes.TableAlias, JoinTipo)
                    ' Carries the same company and quote-number pair one step further, from the
                    ' Cotacao join to Simulacoes.
                    .Joins(ItensManut.Relations.Simulacoes.TableAlias).AddJoinCondition(.Joins(ItensManut.Relations.Cotacao.TableAlias), Cotacao.Parameters.Empresa_cot, WhereParameter.Operand.Equal).JoinColumn = Simulacoes.ColumnNames.Empresa_sml
                    .Joins(ItensManut.Relations.Simulacoes.TableAlias).AddJoinCondition(.Joins(ItensManut.Relations.Cotacao.TableAlias), Cotacao.Parameters.Num_cot, WhereParameter.Operand.Equal).JoinColumn = Simulacoes.ColumnNames.NumCot_sml
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub
        Private Shared Sub Simulacoes_Join_ItensSimulados(ByRef repositorio As ItensManut, ByVal JoinTipo As enumJoinType)
            Try
                With repositorio
                    .Joins.Add(ItensManut.Relations.ItensSimulados.TableAlias, JoinTipo)
                    ' Reuses company and quote number from the Simulacoes join and adds the
                    ' simulation number as a third key column. The simulated items therefore
                    ' belong to one specific simulation of one quote.
                    .Joins(ItensManut.Relations.ItensSimulados.TableAlias).AddJoinCondition(.Joins(ItensManut.Relations.Simulacoes.TableAlias), Simulacoes.Parameters.Empresa_sml, WhereParameter.Operand.Equal).JoinColumn = ItensSimulados.ColumnNames.Empresa_sim
                    .Joins(ItensManut.Relations.ItensSimulados.TableAlias).AddJoinCondition(.Joins(ItensManut.Relations.Simulacoes.TableAlias), Simulacoes.Parameters.NumCot_sml, WhereParameter.Operand.Equal).JoinColumn = ItensSimulados.ColumnNames.Cotacao_sim
                    .Joins(ItensManut.Relations.ItensSimulados.TableAlias).AddJoinCondition(.Joins(ItensManut.Relations.Simulacoes.TableAlias), Simulacoes.Parameters.Numero_Sml, WhereParameter.Operand.Equal).JoinColumn = ItensSimulados.ColumnNames.NumSimu_sim
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub
        Private Shared Sub ItensSimulados_Join_ItensSimuladosConf(ByRef repositorio As ItensManut, ByVal JoinTipo As enumJoinType)
            Try
                With repositorio
                    .Joins.Add(ItensManut.Relations.ItensSimuladosConf.TableAlias, JoinTipo)
                    ' Extends the ItensSimulados key with input code and supplier code, giving
                    ' five Equal conditions. Each confirmation row is matched to one simulated
                    ' item from one supplier within one simulation.
                    .Joins(ItensManut.Relations.ItensSimuladosConf.TableAlias).AddJoinCondition(.Joins(ItensManut.Relations.ItensSimulados.TableAlias), ItensSimulados.Parameters.Empresa_sim, WhereParameter.Operand.Equal).JoinColumn = ItensSimuladosConf.ColumnNames.Empresa_Simc
                    .Joins(ItensManut.Relations.ItensSimuladosConf.TableAlias).AddJoinCondition(.Joins(ItensManut.Relations.ItensSimulados.TableAlias), ItensSimulados.Parameters.Cotacao_sim, WhereParameter.Operand.Equal).JoinColumn = ItensSimuladosConf.ColumnNames.Cotacao_simc
                    .Joins(ItensManut.Relations.ItensSimuladosConf.TableAlias).AddJoinCondition(.Joins(ItensManut.Relations.ItensSimulados.TableAlias), ItensSimulados.Parameters.NumSimu_sim, WhereParameter.Operand.Equal).JoinColumn = ItensSimuladosConf.ColumnNames.NumSimu_Simc
                    .Joins(ItensManut.Relations.ItensSimuladosConf.TableAlias).AddJoinCondition(.Joins(ItensManut.Relations.ItensSimulados.TableAlias), ItensSimulados.Parameters.CodIns_Sim, WhereParameter.Operand.Equal).JoinColumn = ItensSimuladosConf.ColumnNames.CodIns_Simc
                    .Joins(ItensManut.Relations.ItensSimuladosConf.TableAlias).AddJoinCondition(.Joins(ItensManut.Relations.ItensSimulados.TableAlias), ItensSimulados.Parameters.CodForn_Sim, WhereParameter.Operand.Equal).JoinColumn = ItensSimuladosConf.ColumnNames.CodForn_Simc
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

    End Class

#End Region

    ''' <summary>
    ''' Members take implicit values 0 through 6 in declared order. Inserting or reordering members
    ''' changes the numbers behind any stored or compared status.
    ''' </summary>
    Public Enum StatusItem
        Manutencao
        PedidosDeCompra
        EnviadoParaCotacao
        EnviadoparaSimulacao
        ConfirmacaoDeCompra
        FechamentoDeCompra
        Concluido
    End Enum

    ''' <summary>
    ''' Implicit values run from 0 for Criado to 4 for Cancelada. As with StatusItem, reordering
    ''' members shifts every value after the change.
    ''' </summary>
    Public Enum StatusManutencao
        Criado
        Aprovado
        Concluido
        Faturado
        Cancelada
    End Enum

    ''' <summary>
    ''' The two members get implicit values 0 and 1 in declared order.
    ''' </summary>
    Public Enum TipoAnalise
        ExistemItensComNumeroProcesso
        TodosItensPossuemNumeroProcesso
    End Enum

    ''' <summary>
    ''' Desconto is 0 and Acrescimo is 1 by declaration order. Code that stores or compares the
    ''' numeric value depends on this order.
    ''' </summary>
    Public Enum TipoDescontoAcrescimo
        Desconto
        Acrescimo
    End Enum

End Class
