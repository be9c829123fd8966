' Builds, but does not run, the T-SQL that moves confirmed simulated items, installments, service
' items and transport rows of the given quotes from their current obra to a destination obra. Each
' statement is queued on the ComandosSQLNoQuery passed in. Rows come from class-level lists,
' filtered by each quote number in listaCotacoes. Each update either retargets a row to the
' destination obra or, when the destination already has a row with the same key, adds the row's
' quantity or value to that row. The matching delete methods then remove what is left at the
' origin, so updates must be queued before those deletes.
Imports Talledex.UAU.CalculoParcelas.Servicos
Imports Talledex.UAU.Dal
Imports Talledex.UAU.Extensions.Collections
Imports Talledex.UAU.Repositorio.Interceptors
Imports Talledex.UAU.Reports
Imports System.Runtime.InteropServices

Partial Public Class TransferenciaCustoPedidos
#Region "Variáveis de Classe"
#End Region


#Region "Transferência de Dados"

#Region "Simulações Confirmadas"
    ''' <summary>
    ''' Emits one IF/ELSE batch per confirmed simulated item of each quote. The COUNT checks whether
    ''' the destination obra already holds an item with the same company, quote, simulation, input,
    ''' supplier and condition. If it does not, the row is moved by rewriting Obra_Simc. If it does,
    ''' the quantity is added to the destination row and the origin row is left for
    ''' MontaDeleteItensSimulacoesConfObraOrigem. Example: origin quantity 5 and destination 3 gives
    ''' destination 8, plus a leftover origin row of 5.
    ''' </summary>
    Private Sub MontaUpdateItensSimulacoesConfObraDestino(listaCotacoes As List(Of String), obraDestino As String, cmdSQL As ComandosSQLNoQuery)
        Try
            Dim query As String = ""
            For Each n In listaCotacoes
                ' Because the filter runs on the in-memory list, the quantity added in the ELSE
                ' branch is the value held in the list, not a fresh read from the table.
                Dim isc = _listaItensSimuladosConf.Where(Function(ita) ita.Cotacao_simc = n).ToList()
                For Each i In isc
                    ' Placeholders 0–6 test the destination key, 7–14 move the origin row and
                    ' 15–22 target the destination row, so the argument groups below must stay in
                    ' that order. Str formats the quantity because it always writes a period as
                    ' the decimal separator, whatever the current culture; 2,5 under a pt-BR
                    ' culture still becomes the SQL literal 2.5.
                    query = String.Format(" IF ( SELECT COUNT(1) AS cont
                                FROM ItensSimuladosConf As isc
                                WHERE isc.Empresa_Simc = {0}
                                AND isc.Obra_Simc = '{1}'
                                AND isc.Cotacao_simc = {2}  
                                AND isc.NumSimu_Simc = {3}
                                AND isc.CodIns_Simc = '{4}'
                                AND isc.CodForn_Simc = {5}
                                AND isc.Condicao_Simc = {6}) = 0
                                UPDATE ItensSimuladosConf
                                SET Obra_Simc = '{7}'
  	                            WHERE Empresa_Simc = {8}
                                AND Obra_Simc = '{9}'
                                AND Cotacao_simc = {10}  
                                AND NumSimu_Simc = {11}
                                AND CodIns_Simc = '{12}'
                                AND CodForn_Simc = {13}
                                AND Condicao_Simc = {14}
                            ELSE
  	                            UPDATE ItensSimuladosConf
                                SET QtdeSimu_Simc = QtdeSimu_Simc + {15}
  	                            WHERE Empresa_Simc = {16}
                                AND Obra_Simc = '{17}'
                                AND Cotacao_simc = {18}  
                                AND NumSimu_Simc = {19}
                                AND CodIns_Simc = '{20}'
                                AND CodForn_Simc = {21}
                                AND Condicao_Simc = {22} ",
                                                     i.Empresa_Simc, EscapaTexto(obraDestino), i.Cotacao_simc, i.NumSimu_Simc, EscapaTexto(i.CodIns_Simc), i.CodForn_Simc, i.Condicao_Simc,
                                                     EscapaTexto(obraDestino), i.Empresa_Simc, EscapaTexto(i.Obra_Simc), i.Cotacao_simc, i.NumSimu_Simc, EscapaTexto(i.CodIns_Simc), i.CodForn_Simc, i.Condicao_Simc,
                                                     Str(i.QtdeSimu_Simc), i.Empresa_Simc, EscapaTexto(obraDestino), i.Cotacao_simc, i.NumSimu_Simc, EscapaTexto(i.CodIns_Simc), i.CodForn_Simc, i.Condicao_Simc)

                    ' Nothing runs here; the batch is only appended to cmdSQL, so the order of
                    ' AdicionarComando calls across these methods is the order the database
                    ' receives.
                    cmdSQL.AdicionarComando(query)

                Next

            Next

        Catch ex As Exception
            ' Rethrows the same exception with its original stack trace; the catch adds no
            ' handling of its own.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same move-or-merge pattern to confirmed installments, keyed by company, quote,
    ''' simulation, supplier, installment number and delivery number. On a clash, ValorVenc_parc is
    ''' summed into the destination installment instead of the row being moved.
    ''' </summary>
    Private Sub MontaUpdateParcCotConfObraDestino(listaCotacoes As List(Of String), obraDestino As String, cmdSQL As ComandosSQLNoQuery)
        Try
            Dim query As String = ""
            For Each n In listaCotacoes
                Dim parc = _listaParcCotConf.Where(Function(ita) ita.NumCot_parc = n).ToList()
                For Each p In parc

                    ' Argument groups mirror the placeholders: 0–6 are the destination key, 7–14
                    ' the move and 15–22 the merge. ValorVenc_parc goes through Str for the same
                    ' culture-independent decimal point.
                    query = String.Format(" IF ( SELECT COUNT(1) AS cont
                                FROM ParcCotConf
                            WHERE Empresa_parc = {0}
                               AND ObraCot_parc = '{1}'
                               AND NumCot_parc = {2}
                               AND NumSimu_parc = {3}
                               AND CodForn_parc = {4}
                               AND Parcela_parc = {5}
                               AND NumEnt_parc = {6}) = 0
                            UPDATE ParcCotConf
                               SET ObraCot_parc = '{7}'
  	                         WHERE Empresa_parc = {8}
                               AND ObraCot_parc = '{9}'
                               AND NumCot_parc = {10}
                               AND NumSimu_parc = {11}
                               AND CodForn_parc = {12}
                               AND Parcela_parc = {13}
                               AND NumEnt_parc = {14}
                            ELSE
  	                            UPDATE ParcCotConf
                                   SET ValorVenc_parc = ValorVenc_parc + {15}
  	                             WHERE Empresa_parc = {16}
                                   AND ObraCot_parc = '{17}'
                                   AND NumCot_parc = {18}
                                   AND NumSimu_parc = {19}
                                   AND CodForn_parc = {20}
                                   AND Parcela_parc = {21}
                                   AND NumEnt_parc = {22} ",
                            p.Empresa_parc, EscapaTexto(obraDestino), p.NumCot_parc, p.NumSimu_parc, p.CodForn_parc, p.Parcela_parc, p.NumEnt_parc,
                            EscapaTexto(obraDestino), p.Empresa_parc, EscapaTexto(p.ObraCot_parc), p.NumCot_parc, p.NumSimu_parc, p.CodForn_parc, p.Parcela_parc, p.NumEnt_parc,
                            Str(p.ValorVenc_parc), p.Empresa_parc, EscapaTexto(obraDestino), p.NumCot_parc, p.NumSimu_parc, p.CodForn_parc, p.Parcela_parc, p.NumEnt_parc)

                    cmdSQL.AdicionarComando(query)
                Next
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes each listed installment at the obra stored in its in-memory ObraCot_parc. If the
    ''' update already moved the row, that key no longer matches and the delete touches nothing, so
    ''' it only clears installments whose value was merged into an existing destination row.
    ''' </summary>
    Private Sub MontaDeleteParcCotConfObraOrigem(listaCotacoes As List(Of String), cmdSQL As ComandosSQLNoQuery)
        Try
            Dim query As String = ""
            For Each n In listaCotacoes
                ' Reads the same list with the same quote filter as the update, so both methods
                ' build statements for the same installments.
                Dim parc = _listaParcCotConf.Where(Function(ita) ita.NumCot_parc = n).ToList()
                For Each p In parc

                    query = String.Format(" DELETE FROM ParcCotConf
  	                          WHERE Empresa_parc = {0}
                                AND ObraCot_parc = '{1}'
                                AND NumCot_parc = {2}
                                AND NumSimu_parc = {3}
                                AND CodForn_parc = {4}
                                AND Parcela_parc = {5}
                                AND NumEnt_parc = {6} ",
                            p.Empresa_parc, EscapaTexto(p.ObraCot_parc), p.NumCot_parc, p.NumSimu_parc, p.CodForn_parc, p.Parcela_parc, p.NumEnt_parc)

                    cmdSQL.AdicionarComando(query)
                Next
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes each quote's confirmed simulation header at the origin obra, together with its
    ''' approval rows. No method here carries these headers to the destination.
    ''' </summary>
    Private Sub MontaDeleteSimulacoesConfObraOrigem(listaCotacoes As List(Of String), cmdSQL As ComandosSQLNoQuery)
        Try
            Dim query As String = ""
            For Each n In listaCotacoes
                Dim simc = _listaSimulacoesConf.Where(Function(ita) ita.Numcot_Smlc = n).ToList()
                For Each s In simc

                    ' Purchase-closing approvals are found through a join on SimulacoesConf, so
                    ' this statement must be queued before the SimulacoesConf delete below.
                    ' Otherwise the join would match nothing and those approvals would stay
                    ' behind.
                    query = String.Format(" DELETE afc 
                                FROM AprovacaoFechamentoCompra afc 
                                INNER JOIN SimulacoesConf sc
	                                ON sc.Empresa_Smlc = afc.Empresa_apFC
	                                AND sc.ObraCot_Smlc	= afc.Obra_apFC
	                                AND sc.Numero_Smlc = afc.NumeroSim_apFC
	                                AND sc.Numcot_Smlc = afc.NumCot_apFC
                                WHERE sc.Empresa_Smlc = {0}
                                AND sc.ObraCot_Smlc = '{1}'
                                AND sc.Numero_Smlc = {2}
                                AND sc.Numcot_Smlc = {3} ",
                            s.Empresa_Smlc, EscapaTexto(s.ObraCot_Smlc), s.Numero_Smlc, s.Numcot_Smlc)

                    cmdSQL.AdicionarComando(query)

                    ' Simulation approvals are matched directly on the simulation key columns, so
                    ' they need no join and could run in either position before the header delete.
                    query = String.Format("DELETE AprovacaoSimulacaoConf
                             WHERE Empresa_apSC = {0}
                               AND Obra_apSC = '{1}'
                               AND NumeroSim_apSC = {2}
                               AND NumCot_apSC = {3} ",
                               s.Empresa_Smlc, EscapaTexto(s.ObraCot_Smlc), s.Numero_Smlc, s.Numcot_Smlc)

                    cmdSQL.AdicionarComando(query)


                    ' The header goes last, after both approval tables tied to it have been
                    ' cleared by the statements queued above.
                    query = String.Format(" DELETE FROM SimulacoesConf
  	                          WHERE Empresa_Smlc = {0}
                                AND ObraCot_Smlc = '{1}'
                                AND Numero_Smlc = {2}
                                AND Numcot_Smlc = {3} ",
                            s.Empresa_Smlc, EscapaTexto(s.ObraCot_Smlc), s.Numero_Smlc, s.Numcot_Smlc)

                    cmdSQL.AdicionarComando(query)
                Next
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Clears the origin copy of each confirmed simulated item. Queued after the update, it removes
    ''' only items that were merged into the destination. Items that were moved already carry
    ''' obraDestino and fall outside the Obra_Simc filter.
    ''' </summary>
    Private Sub MontaDeleteItensSimulacoesConfObraOrigem(listaCotacoes As List(Of String), cmdSQL As ComandosSQLNoQuery)
        Try
            Dim query As String = ""
            For Each n In listaCotacoes
                ' Same list and quote filter as MontaUpdateItensSimulacoesConfObraDestino, so
                ' every update batch has a matching delete here.
                Dim isc = _listaItensSimuladosConf.Where(Function(ita) ita.Cotacao_simc = n).ToList()
                For Each i In isc
                    query = String.Format(" DELETE FROM  ItensSimuladosConf
  	                      WHERE Empresa_Simc = {0}
                            AND Obra_Simc = '{1}'
                            AND Cotacao_simc = {2}  
                            AND NumSimu_Simc = {3}
                            AND CodIns_Simc = '{4}'
                            AND CodForn_Simc = {5}
                            AND Condicao_Simc = {6} ",
                            i.Empresa_Simc, EscapaTexto(i.Obra_Simc), i.Cotacao_simc, i.NumSimu_Simc, EscapaTexto(i.CodIns_Simc), i.CodForn_Simc, i.Condicao_Simc)


                    cmdSQL.AdicionarComando(query)
                Next
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Service counterpart of the items update, keyed by company, obra, quote, simulation, service
    ''' and supplier, with QtdeSimu_SimcServ summed on a clash. Placeholders 0–5 test, 6–12 move and
    ''' 13–19 merge.
    ''' </summary>
    Private Sub MontaUpdateItensSimuladosConfServObraDestino(listaCotacoes As List(Of String), obraDestino As String, cmdSQL As ComandosSQLNoQuery)
        Try
            Dim query As String = ""
            For Each n In listaCotacoes
                ' Without ToList, the filter is evaluated lazily as the loop enumerates it; the
                ' list is only read here.
                Dim isc = _listaItensSimuladosConfServ.Where(Function(ita) ita.Cotacao_SimcServ = n)
                For Each i In isc
                    query = String.Format(" IF (SELECT COUNT(1) AS cont
                               FROM ItensSimuladosConfServ As isc
                              WHERE isc.Empresa_SimcServ = {0}
                                AND isc.Obra_SimcServ = '{1}'
                                AND isc.Cotacao_SimcServ = {2}  
                                AND isc.NumSimu_SimcServ = {3}
                                AND isc.Serv_SimcServ = '{4}'
                                AND isc.CodForn_SimcServ = {5}) = 0
                             UPDATE ItensSimuladosConfServ
                                SET Obra_SimcServ = '{6}'
  	                          WHERE Empresa_SimcServ = {7}
                                AND Obra_SimcServ = '{8}'
                                AND Cotacao_SimcServ = {9}  
                                AND NumSimu_SimcServ = {10}
                                AND Serv_SimcServ = '{11}'
                                AND CodForn_SimcServ = {12}
                         ELSE
  	                         UPDATE ItensSimuladosConfServ
                                SET QtdeSimu_SimcServ = QtdeSimu_SimcServ + {13}
  	                          WHERE Empresa_SimcServ = {14}
                                AND Obra_SimcServ = '{15}'
                                AND Cotacao_SimcServ = {16}  
                                AND NumSimu_SimcServ = {17}
                                AND Serv_SimcServ = '{18}'
                                AND CodForn_SimcServ = {19} ",
                                i.Empresa_SimcServ, EscapaTexto(obraDestino), i.Cotacao_SimcServ, i.NumSimu_SimcServ, EscapaTexto(i.Serv_SimcServ), i.CodForn_SimcServ,
                                                   EscapaTexto(obraDestino), i.Empresa_SimcServ, EscapaTexto(i.Obra_SimcServ), i.Cotacao_SimcServ, i.NumSimu_SimcServ, EscapaTexto(i.Serv_SimcServ), i.CodForn_SimcServ,
                                                   Str(i.QtdeSimu_SimcServ), i.Empresa_SimcServ, EscapaTexto(obraDestino), i.Cotacao_SimcServ, i.NumSimu_SimcServ, EscapaTexto(i.Serv_SimcServ), i.CodForn_SimcServ)

                    cmdSQL.AdicionarComando(query)
                Next
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes service items still recorded at their origin obra. As with the other origin deletes,
    ''' rows already moved by the update no longer match and are untouched.
    ''' </summary>
    Private Sub MontaDeleteItensSimuladosConfServObraOrigem(listaCotacoes As List(Of String), cmdSQL As ComandosSQLNoQuery)
        Try
            Dim query As String = ""
            For Each n In listaCotacoes
                ' Uses the same quote filter as the service update, so it covers exactly the rows
                ' that method queued.
                Dim isc = _listaItensSimuladosConfServ.Where(Function(ita) ita.Cotacao_SimcServ = n)
                For Each i In isc
                    query = String.Format(" DELETE FROM ItensSimuladosConfServ
  	                      WHERE Empresa_SimcServ = {0}
                            AND Obra_SimcServ = '{1}'
                            AND Cotacao_SimcServ = {2}  
                            AND NumSimu_SimcServ = {3}
                            AND Serv_SimcServ = '{4}'
                            AND CodForn_SimcServ = {5}",
                            i.Empresa_SimcServ, EscapaTexto(i.Obra_SimcServ), i.Cotacao_SimcServ, i.NumSimu_SimcServ, EscapaTexto(i.Serv_SimcServ), i.CodForn_SimcServ)

                    cmdSQL.AdicionarComando(query)
                Next
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Transporte Confirmados"
    ''' <summary>
    ''' Transport counterpart of the items update. Its key adds CapIns_Trans and CondPag_trans, and
    ''' on a clash Valor_trans is added to the destination row. Placeholders 0–7 test, 8–16 move and
    ''' 17–25 merge.
    ''' </summary>
    Private Function MontaUpdateTransporteConfObraDestino(listaCotacoes As List(Of String), obraDestino As String, cmdSQL As ComandosSQLNoQuery) As String
        Try
            Dim query As String = ""
            For Each n In listaCotacoes
                Dim isc = _listaTransporteConf.Where(Function(ita) ita.Numcot_trans = n)
                For Each i In isc
                    query = String.Format(" IF ( SELECT COUNT(1) AS cont
                                FROM TransporteConf
                                WHERE Empresa_Trans = {0}
                                AND Obra_trans = '{1}'
                                AND Numcot_trans = {2}
                                AND NumSimu_trans = {3}
                                AND CodIns_trans = '{4}'
                                AND CapIns_Trans = '{5}'
                                AND CondPag_trans = {6}
                                AND CodForn_trans = {7}) = 0
                                UPDATE TransporteConf
                                SET Obra_trans = '{8}'
  	                            WHERE Empresa_Trans = {9}
                                AND Obra_trans = '{10}'
                                AND Numcot_trans = {11}
                                AND NumSimu_trans = {12}
                                AND CodIns_trans = '{13}'
                                AND CapIns_Trans = '{14}'
                                AND CondPag_trans = {15}
                                AND CodForn_trans = {16}
                            ELSE
  	                            UPDATE TransporteConf
                                SET Valor_trans = Valor_trans + {17}
  	                            WHERE Empresa_Trans = {18}
                                AND Obra_trans = '{19}'
                                AND Numcot_trans = {20}
                                AND NumSimu_trans = {21}
                                AND CodIns_trans = '{22}'
                                AND CapIns_Trans = '{23}'
                                AND CondPag_trans = {24}
                                AND CodForn_trans = {25} ",
                                i.Empresa_Trans, EscapaTexto(obraDestino), i.Numcot_trans, i.NumSimu_trans, EscapaTexto(i.CodIns_trans), EscapaTexto(i.CapIns_Trans), i.CondPag_trans, i.CodForn_trans,
                                EscapaTexto(obraDestino), i.Empresa_Trans, EscapaTexto(i.Obra_trans), i.Numcot_trans, i.NumSimu_trans, EscapaTexto(i.CodIns_trans), EscapaTexto(i.CapIns_Trans), i.CondPag_trans, i.CodForn_trans,
                                Str(i.Valor_trans), i.Empresa_Trans, EscapaTexto(obraDestino), i.Numcot_trans, i.NumSimu_trans, EscapaTexto(i.CodIns_trans), EscapaTexto(i.CapIns_Trans), i.CondPag_trans, i.CodForn_trans)

                    cmdSQL.AdicionarComando(query)
                Next
            Next

            ' Returns only the last batch built, or an empty string when no transport row matched
            ' any quote; every batch has already been queued on cmdSQL.
            Return query

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The WHERE uses each row's in-memory Obra_trans, the obra the row was loaded with. After the
    ''' update, it therefore removes only transport rows whose value was merged into an existing
    ''' destination row.
    ''' </summary>
    Private Function MontaDeleteTransporteConfObraDestino(listaCotacoes As List(Of String), cmdSQL As ComandosSQLNoQuery) As String
        Try
            Dim query As String = ""
            For Each n In listaCotacoes
                ' Same list and quote filter as the transport update, so each update batch has a
                ' matching delete.
                Dim isc = _listaTransporteConf.Where(Function(ita) ita.Numcot_trans = n)
                For Each i In isc
                    query = String.Format(" DELETE FROM TransporteConf
  	                            WHERE Empresa_Trans = {0}
                                AND Obra_trans = '{1}'
                                AND Numcot_trans = {2}
                                AND NumSimu_trans = {3}
                                AND CodIns_trans = '{4}'
                                AND CapIns_Trans = '{5}'
                                AND CondPag_trans = {6}
                                AND CodForn_trans = {7} ",
                                i.Empresa_Trans, EscapaTexto(i.Obra_trans), i.Numcot_trans, i.NumSimu_trans, EscapaTexto(i.CodIns_trans), EscapaTexto(i.CapIns_Trans), i.CondPag_trans, i.CodForn_trans)

                    cmdSQL.AdicionarComando(query)
                Next
            Next

            ' As in the transport update, the value returned is the last DELETE built, or an empty
            ' string if none was.
            Return query

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#End Region

    ''' <summary>
    ''' Converts any value to text and doubles each single quote so the text stays inside the '...'
    ''' literal it is placed in; for example, A'B becomes A''B. Convert.ToString turns Nothing into
    ''' an empty string, which yields the literal ''.
    ''' </summary>
    Private Shared Function EscapaTexto(valor As Object) As String
        Return Convert.ToString(valor).Replace("'", "''")
    End Function

End Class
