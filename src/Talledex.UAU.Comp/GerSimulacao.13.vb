' Checks whether every simulated service item of one company, quotation and simulation already has
' a payment process, returning True when none are missing. It builds one grouped query on the
' simulated-service-items repository. Inner joins to works, quotations and people add descriptive
' columns. A left join to a subquery over process headers and their items tries to match each
' simulated item by company, work, quotation, service and supplier. A null test on the process
' number keeps only unmatched items, and the loaded view's EOF flag decides the result.
Option Strict Off
Option Explicit On
Imports System.Text
Imports System.Data


'''<summary>
'''Classe resposavel por regras de gerenciamento de simulações
'''</summary>
Partial Public Class GerSimulacao

    ''' <summary>
    ''' Verifica se gerou todos processos de pagamento de serviço.
    ''' </summary>
    ''' <param name="empresa">Código da empresa.</param>
    ''' <param name="numCotacao">Código da cotacao.</param>   
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function GerouTodosProcessosDePgtoDeServico(ByVal empresa As Short, ByVal numCotacao As Integer, simulacao As Integer) As Boolean

        ' The repository object holds the query builder and, after Load, the result view that is
        ' read at the end.
        Dim sql As New Repositorio.ItensSimuladosConfServ
        ' Collects the text of the derived table used in the left join; it must be complete before
        ' the ToString call where that join is added.
        Dim SubSql As New Text.StringBuilder

        Try ' Pesquisa itens sem processos
            With sql.Query
                .AddResultColumn(Repositorio.ItensSimuladosConfServ.ColumnNames.Empresa_SimcServ)
                .AddResultColumn(Repositorio.ItensSimuladosConfServ.ColumnNames.Obra_SimcServ)
                .AddResultColumn(Repositorio.ItensSimuladosConfServ.ColumnNames.CodForn_SimcServ)
                .AddResultColumn(Repositorio.ItensSimuladosConfServ.ColumnNames.Cotacao_SimcServ)
                .AddResultColumn(Repositorio.Obras.ColumnNames.Fisc_obr)
                .AddResultColumn(Repositorio.Obras.ColumnNames.ApropriarCustoDtPgto_Obr)
                .AddResultColumn(Repositorio.Cotacao.ColumnNames.CasaDecQtde_Cot)
                .AddResultColumn(Repositorio.Cotacao.ColumnNames.CasaDecPreco_Cot)
                .AddResultColumn(Repositorio.Pessoas.ColumnNames.Nome_pes)
                .AddResultColumn(Repositorio.ItensSimuladosConfServ.ColumnNames.NumSimu_SimcServ)
                .AddResultColumn(Repositorio.Processo.ColumnNames.Num_Proc)

                ' Per group, quantity and price are each rounded to the quotation's own decimal
                ' places, multiplied, rounded to 2 places and summed. For example, quantity 2.344
                ' with 2 places gives 2.34 and price 10.126 gives 10.13, so the line adds 23.7042
                ' rounded to 23.70.
                .AddResultExpression("SUM (ROUND (ROUND(" & _
                                     "ItensSimuladosConfServ.QtdeSimu_SimcServ" & _
                                     ", " & Repositorio.Cotacao.ColumnNames.CasaDecQtde_Cot & ") * ROUND(" & _
                                     "ItensSimuladosConfServ.Preco_SimcServ" & _
                                     ", " & Repositorio.Cotacao.ColumnNames.CasaDecPreco_Cot & "), 2))", "SubTotal")

                'Joins
                .Joins.Add(Repositorio.Obras.TableName, DAL.JoinParameter.enumJoinType.InnerJoin)
                ' Works are matched on company and work code; being an inner join, items with no
                ' matching work row drop out of the result.
                .Joins.Item(Repositorio.Obras.TableName).Empresa_SimcServ.JoinColumn = Repositorio.Obras.ColumnNames.Empresa_obr
                .Joins.Item(Repositorio.Obras.TableName).Obra_SimcServ.JoinColumn = Repositorio.Obras.ColumnNames.Cod_obr

                .Joins.Add(Repositorio.Cotacao.TableName, DAL.JoinParameter.enumJoinType.InnerJoin)
                ' The quotation row, matched on company and quotation number, supplies the
                ' decimal-place columns that the SubTotal expression rounds with.
                .Joins.Item(Repositorio.Cotacao.TableName).Empresa_SimcServ.JoinColumn = Repositorio.Cotacao.ColumnNames.Empresa_cot
                .Joins.Item(Repositorio.Cotacao.TableName).Cotacao_SimcServ.JoinColumn = Repositorio.Cotacao.ColumnNames.Num_cot

                .Joins.Add(Repositorio.Pessoas.TableName, DAL.JoinParameter.enumJoinType.InnerJoin)
                ' The supplier name comes from people matched on supplier code; items whose
                ' supplier has no person row are dropped by this inner join.
                .Joins.Item(Repositorio.Pessoas.TableName).CodForn_SimcServ.JoinColumn = Repositorio.Pessoas.ColumnNames.Cod_pes

                ' Pairs each process header with its items, so a process counts per service code
                ' rather than per header; the selected columns are exactly those the join
                ' conditions below compare.
                SubSql.AppendLine(" Select " & Repositorio.Processo.ColumnNames.Empresa_proc & ", " & _
                                  Repositorio.Processo.ColumnNames.Obra_Proc & ", " & _
                                  Repositorio.Processo.ColumnNames.NumCot_Proc & ", " & _
                                  Repositorio.Itens_Proc.ColumnNames.CodInsProc_Item & ", " & _
                                  Repositorio.Processo.ColumnNames.CodForn_Proc & ", " & _
                                  Repositorio.Processo.ColumnNames.Num_Proc & "  ")
                SubSql.AppendLine(" FROM   Dados_Proc ")
                SubSql.AppendLine(" INNER JOIN " & Repositorio.Itens_Proc.TableName & "  ")
                SubSql.AppendLine("    On  " & Repositorio.Processo.ColumnNames.Empresa_proc &
                                                    " = " & Repositorio.Itens_Proc.ColumnNames.Empresa_item & " ")
                SubSql.AppendLine("    And " & Repositorio.Processo.ColumnNames.Obra_Proc &
                                                    " = " & Repositorio.Itens_Proc.ColumnNames.ObraProc_Item & " ")
                SubSql.AppendLine("    And " & Repositorio.Processo.ColumnNames.Num_Proc &
                                                    " = " & Repositorio.Itens_Proc.ColumnNames.NumProc_Item & " ")

                ' A left join keeps every simulated item even when no process row matches, which
                ' is what lets the later null test single out items without a process.
                .Joins.Add(SubSql.ToString(), Repositorio.Processo.TableName, _
                          DAL.JoinParameter.enumJoinType.LeftJoin, True)

                ' All five conditions must hold: company, work, quotation, service and supplier. A
                ' process for the same service under another supplier does not count as a match.
                .Joins.Item(Repositorio.Processo.TableName).AddJoinCondition(.Joins.Item(Repositorio.ItensSimuladosConfServ.TableName), _
                                     Repositorio.ItensSimuladosConfServ.Parameters.Empresa_SimcServ, DAL.WhereParameter.Operand.Equal) _
                                     .JoinColumn = Repositorio.Processo.ColumnNames.Empresa_proc

                .Joins.Item(Repositorio.Processo.TableName).AddJoinCondition(.Joins.Item(Repositorio.ItensSimuladosConfServ.TableName), _
                                     Repositorio.ItensSimuladosConfServ.Parameters.Obra_SimcServ, DAL.WhereParameter.Operand.Equal) _
                                     .JoinColumn = Repositorio.Processo.ColumnNames.Obra_Proc

                .Joins.Item(Repositorio.Processo.TableName).AddJoinCondition(.Joins.Item(Repositorio.ItensSimuladosConfServ.TableName), _
                                     Repositorio.ItensSimuladosConfServ.Parameters.Cotacao_SimcServ, DAL.WhereParameter.Operand.Equal) _
                                     .JoinColumn = Repositorio.Processo.ColumnNames.NumCot_Proc

                ' The service code is compared with the item-level column, which is why the
                ' subquery exposes it alongside the header columns.
                .Joins.Item(Repositorio.Processo.TableName).AddJoinCondition(.Joins.Item(Repositorio.ItensSimuladosConfServ.TableName), _
                                     Repositorio.ItensSimuladosConfServ.Parameters.Serv_SimcServ, DAL.WhereParameter.Operand.Equal) _
                                     .JoinColumn = Repositorio.Itens_Proc.ColumnNames.CodInsProc_Item

                .Joins.Item(Repositorio.Processo.TableName).AddJoinCondition(.Joins.Item(Repositorio.ItensSimuladosConfServ.TableName), _
                                    Repositorio.ItensSimuladosConfServ.Parameters.CodForn_SimcServ, DAL.WhereParameter.Operand.Equal) _
                                    .JoinColumn = Repositorio.Processo.ColumnNames.CodForn_Proc

                'Wheres
                .Where.Empresa_SimcServ.Value = empresa
                .Where.Empresa_SimcServ.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Cotacao_SimcServ.Value = numCotacao
                .Where.Cotacao_SimcServ.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumSimu_SimcServ.Value = simulacao
                .Where.NumSimu_SimcServ.Operator = DAL.WhereParameter.Operand.Equal

                ' Keeps only rows where the left join found no process, i.e. simulated items still
                ' lacking one; the empty string is the value passed with the IsNull operand.
                .AddWhereParemeter(DAL.WhereParameter.Conj.AND_, Repositorio.Processo.ColumnNames.Num_Proc, SqlDbType.VarChar, _
                                   DAL.WhereParameter.Operand.IsNull, "")

                'GROUP BY
                .AddGroupBy(Repositorio.ItensSimuladosConfServ.ColumnNames.Empresa_SimcServ)
                ' Every non-aggregated result column is grouped so the SUM is valid; with the
                ' process number null in all kept rows, groups fall out per company, work,
                ' supplier, quotation and simulation.
                .AddGroupBy(Repositorio.ItensSimuladosConfServ.ColumnNames.Obra_SimcServ)
                .AddGroupBy(Repositorio.ItensSimuladosConfServ.ColumnNames.CodForn_SimcServ)
                .AddGroupBy(Repositorio.ItensSimuladosConfServ.ColumnNames.Cotacao_SimcServ)
                .AddGroupBy(Repositorio.Obras.ColumnNames.Fisc_obr)
                .AddGroupBy(Repositorio.Obras.ColumnNames.ApropriarCustoDtPgto_Obr)
                .AddGroupBy(Repositorio.Cotacao.ColumnNames.CasaDecQtde_Cot)
                .AddGroupBy(Repositorio.Cotacao.ColumnNames.CasaDecPreco_Cot)
                .AddGroupBy(Repositorio.Pessoas.ColumnNames.Nome_pes)
                .AddGroupBy(Repositorio.ItensSimuladosConfServ.ColumnNames.NumSimu_SimcServ)
                .AddGroupBy(Repositorio.Processo.ColumnNames.Num_Proc)

                ' Runs the query, joining the where parameters with AND.
                .Load("AND")

                ' An empty view means no unmatched item exists, so all processes were generated;
                ' any row means at least one item still lacks one.
                If sql.DefaultView.EOF Then
                    Return True
                Else
                    Return False
                End If

            End With
        Catch ex As Exception

            ' A bare Throw rethrows while keeping the original stack trace; the catch adds no
            ' handling of its own.
            Throw

        End Try

    End Function
    
End Class
