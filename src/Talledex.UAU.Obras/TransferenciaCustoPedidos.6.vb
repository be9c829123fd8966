' Builds the SQL that moves an order's cost from its origin work (obra) to a destination work, and
' creates the destination order. gravarPedidoDestino inserts a copy of the order under the
' destination obra and returns the new order number. The Monta methods then use that number as
' pedidoDest in their commands. Those commands re-point approvals and justifications, copy
' comments and linked-file rows to the destination keys, and soft-cancel the origin items. Most
' methods queue their statements in the shared ComandosSQLNoQuery; the two AprovacaoPed builders
' only return their SQL. The item lists _listaItensCotTemp, _listaItensCotServTemp,
' _listaItemPedSi and _listaAprovacoesSimulacaoConf are class state read here.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Utilitarios
Imports Talledex.UAU.Repositorio

Partial Public Class TransferenciaCustoPedidos

    ''' <summary>
    ''' Escapes text before it is put between single quotes in the SQL strings, by doubling each
    ''' quote, so O'Brien becomes O''Brien. Numeric arguments are inserted without quotes and do not
    ''' pass through here.
    ''' </summary>
    Private Shared Function TextoSql(valor As String) As String
        ' Nothing is returned unchanged; String.Format writes a null argument as an empty string,
        ' so the quoted literal becomes ''.
        If valor Is Nothing Then
            Return valor
        End If
        Return valor.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Queues one UPDATE that re-points approved simulation approvals of the listed quotations from
    ''' the origin obra to obraDestino. The company and origin obra come from the first entry of
    ''' _listaAprovacoesSimulacaoConf and are applied to every quotation in the IN list.
    ''' </summary>
    Private Sub MontaUpdateAprovacoesSimulacaoConfObraDestino(obraDestino As String, cmdSQL As ComandosSQLNoQuery)
        Dim sql As String = ""
        Dim strCotacoes As String = ""
        Try
            ' With no approvals loaded there is nothing to move, and .First below would throw on
            ' an empty list.
            If _listaAprovacoesSimulacaoConf.Count = 0 Then
                Exit Sub
            End If

            ' Whatever RetornaCotacoesPedidos returns is pasted as-is into the IN (...) clause, so
            ' it must already be valid SQL list syntax.
            strCotacoes = RetornaCotacoesPedidos()

            ' The OUTER APPLY counts approvals for the same company, quotation and simulation that
            ' already sit in obraDestino. qtdeReg = 0 keeps only rows with no such counterpart, so
            ' no duplicate approval lands in the destination. Aprovada_Smlc = 1, from the joined
            ' SimulacoesConf, limits the move to approved simulations. For example, if quotation
            ' 7, simulation 2 already has an approval in the destination, its origin row stays
            ' where it is.
            sql = String.Format("UPDATE AprovacaoSimulacaoConf
                           SET Obra_apSC = '{0}'
                          FROM AprovacaoSimulacaoConf
                    INNER JOIN SimulacoesConf AS sc
                           ON  sc.Empresa_Smlc = AprovacaoSimulacaoConf.Empresa_apSC
                           AND sc.ObraCot_Smlc = AprovacaoSimulacaoConf.Obra_apSC
                           AND sc.Numero_Smlc = AprovacaoSimulacaoConf.NumeroSim_apSC
                           AND sc.Numcot_Smlc = AprovacaoSimulacaoConf.NumCot_apSC
                  OUTER APPLY( SELECT COUNT(1) AS qtdeReg
                            FROM   AprovacaoSimulacaoConf  AS asc1
                            WHERE  asc1.Empresa_apSC = AprovacaoSimulacaoConf.Empresa_apSC
                                   AND asc1.NumCot_apSC = AprovacaoSimulacaoConf.NumCot_apSC
                                   AND asc1.NumeroSim_apSC = AprovacaoSimulacaoConf.NumeroSim_apSC
                                   AND asc1.Obra_apSC = '{1}'
                        ) AS TabAprovacao
                        WHERE  Empresa_apSC = {2}
                               AND Obra_apSC = '{3}'
                               AND NumCot_apSC IN ({4})
                               AND Aprovada_Smlc = 1
                               AND qtdeReg = 0 ", TextoSql(obraDestino), TextoSql(obraDestino), _listaAprovacoesSimulacaoConf.First.Empresa_apSC,
                               TextoSql(_listaAprovacoesSimulacaoConf.First.Obra_apSC), strCotacoes)
            ' The statement is only queued here; it runs whenever the caller executes cmdSQL.
            cmdSQL.AdicionarComando(sql)
        Catch ex As Exception
            ' Rethrows the exception unchanged with its stack, so failures reach the caller; the
            ' Try blocks in this class add no handling.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Unlike most Monta methods, this one returns the SQL instead of queuing it, so the caller
    ''' must add it to its command list.
    ''' </summary>
    Private Function MontaUpdateAprovacaoPedMatObraDestino(dadosPedido As PedidosInfo, obraDestino As String, pedidoDest As Integer) As String
        Try
            ' Moves material approvals to obraDestino and the new order number. Only rows whose
            ' origin item in ItensCot_temp still has Confirmado_temp = 1 are moved, matched on
            ' company, obra, input, order and item number. MontaCancelamentoItensPedidoOrigem sets
            ' Confirmado_temp = 0, so this update must run before the cancellation or it matches
            ' nothing.
            Return String.Format("UPDATE AprovacaoPedMat
                                     SET Obra_ApPedM = '{0}',
	                                     NumPedido_ApPedM = {1}
	                                FROM AprovacaoPedMat
    	                        INNER JOIN ItensCot_temp AS ict
	                                  ON ict.Empresa_temp = AprovacaoPedMat.Empresa_ApPedM 
	                                 AND ict.Obra_temp = AprovacaoPedMat.Obra_ApPedM 
	                                 AND ict.Insumo_temp = AprovacaoPedMat.Insumo_ApPedM 
	                                 AND ict.NumPedido_temp = AprovacaoPedMat.NumPedido_ApPedM 
	                                 AND ict.ItemPed_Temp = AprovacaoPedMat.ItemPed_ApPedM
	                               WHERE Empresa_ApPedM = {2}
		                             AND Obra_ApPedM = '{3}'
		                             AND NumPedido_ApPedM = {4}
		                             AND ict.Confirmado_temp = 1 ", TextoSql(obraDestino), pedidoDest, dadosPedido.Empresa_ped, TextoSql(dadosPedido.Obra_ped), dadosPedido.Cod_ped)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Service counterpart of MontaUpdateAprovacaoPedMatObraDestino; it also returns the SQL rather
    ''' than queuing it.
    ''' </summary>
    Private Function MontaUpdateAprovacaoPedServObraDestino(dadosPedido As PedidosInfo, obraDestino As String, pedidoDest As Integer) As String
        Try
            ' The join to ItensCotServ_temp uses company, obra, order and service code with no
            ' item number. The WHERE filters on the temp-table columns and needs
            ' Confirmado_ServTemp = 1, which the cancellation later clears.
            Return String.Format("UPDATE AprovacaoPedServ
		                                 SET Obra_ApPedS = '{0}',
			                                 NumPedido_ApPedS = {1} 			
		                                FROM AprovacaoPedServ
		                            INNER JOIN ItensCotServ_temp AS icst
		                                  ON icst.NumPedido_ServTemp = AprovacaoPedServ.NumPedido_ApPedS 
		                                 AND icst.Empresa_ServTemp = AprovacaoPedServ.Empresa_ApPedS 
		                                 AND icst.Obra_ServTemp = AprovacaoPedServ.Obra_ApPedS 
		                                 AND icst.Serv_ServTemp = AprovacaoPedServ.Serv_ApPedS
		                               WHERE icst.Empresa_ServTemp = {2}
		                                 AND icst.Obra_ServTemp = '{3}'
		                                 AND icst.NumPedido_ServTemp = {4}
		                                 AND icst.Confirmado_ServTemp = 1 ", TextoSql(obraDestino), pedidoDest, dadosPedido.Empresa_ped, TextoSql(dadosPedido.Obra_ped), dadosPedido.Cod_ped)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Queues two UPDATEs that re-point justifications of the origin order to obraDestino and
    ''' pedidoDest: one through material items, one through service items.
    ''' </summary>
    Private Sub MontaUpdateJustificativaItensCotObraDestino(dadosPedido As PedidosInfo, obraDestino As String, pedidoDest As Integer, cmdSQL As ComandosSQLNoQuery)
        Dim sql As String = ""
        Try
            ' Only justifications tied to items with Excluido_temp = 0 are moved. Because the
            ' cancellation sets Excluido_temp = 1, this must run before it. The join matches on
            ' company, obra, order and input but not item number, so one justification row serves
            ' every item line of that input.
            sql = String.Format("UPDATE JustificativaItensCot
			                           SET Obra_jus = '{0}'
			                              ,NumPedido_jus = {1} 	
			                          FROM JustificativaItensCot
			                        INNER JOIN ItensCot_temp AS ict
			                            ON JustificativaItensCot.Empresa_jus = ict.Empresa_temp
			                           AND JustificativaItensCot.Obra_jus = ict.Obra_temp
			                           AND JustificativaItensCot.NumPedido_jus = ict.NumPedido_temp
			                           AND JustificativaItensCot.Insumo_jus = ict.Insumo_temp
			                         WHERE ict.Empresa_temp = {2}
			                           AND ict.Obra_temp = '{3}'
			                           AND ict.NumPedido_temp = {4}
			                           AND ict.Excluido_temp = 0 ", TextoSql(obraDestino), pedidoDest, dadosPedido.Empresa_ped, TextoSql(dadosPedido.Obra_ped), dadosPedido.Cod_ped)
            cmdSQL.AdicionarComando(sql)

            ' For services, Insumo_jus is matched against the service code Serv_ServTemp, so the
            ' same column holds either an input or a service code.
            sql = String.Format(" UPDATE JustificativaItensCot
			                            SET Obra_jus = '{0}'
			                               ,NumPedido_jus = {1}			      
			                           FROM JustificativaItensCot
			                          INNER JOIN ItensCotServ_temp AS icst  
			                             ON JustificativaItensCot.Empresa_jus = icst.Empresa_ServTemp
			                            AND JustificativaItensCot.Obra_jus = icst.Obra_ServTemp
	  	  	                            AND JustificativaItensCot.NumPedido_jus = icst.NumPedido_ServTemp
			                            AND JustificativaItensCot.Insumo_jus = icst.Serv_ServTemp   
			                          WHERE icst.Empresa_ServTemp = {2}
			                            AND icst.Obra_ServTemp = '{3}'
			                            AND icst.NumPedido_ServTemp = '{4}'
			                            AND icst.Excluido_Servtemp = 0 ", TextoSql(obraDestino), pedidoDest, dadosPedido.Empresa_ped,
                                       TextoSql(dadosPedido.Obra_ped), dadosPedido.Cod_ped)
            cmdSQL.AdicionarComando(sql)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Copies the order-level comments to the destination order. The comments are keyed by the text
    ''' "PEDIDO {order}-{obra}". For example, order 15 of obra OB1 moved to order 3 of OB2 copies
    ''' rows with NumDoc_Com 'PEDIDO 15-OB1' into new rows 'PEDIDO 3-OB2'.
    ''' </summary>
    Private Sub MontaInsertComentarioPedidoDestino(dadosPed As PedidosInfo, obraDestino As String, pedidoDest As Integer, cmdSQL As ComandosSQLNoQuery)
        Dim sql As String = ""
        Try
            ' This is an INSERT…SELECT, so the origin comments stay in place and each run adds
            ' another copy. All other columns, including author and timestamp, are carried over
            ' unchanged.
            sql = String.Format("INSERT
                    INTO Comentario
                      (
  	                    NumDoc_Com,
  	                    User_Com,
  	                    DataHora_Com,
  	                    Tipo_Com,
  	                    UsrLogin_Com,
  	                    CodGrupo_Com,
  	                    Empresa_Com,
  	                    Comentario_Com,
  	                    Categoria_Com,
  	                    Excluido_Com)
                 SELECT '{0}',
  	                    User_Com,
  	                    DataHora_Com,
  	                    Tipo_Com,
  	                    UsrLogin_Com,
  	                    CodGrupo_Com,
  	                    Empresa_Com,
  	                    Comentario_Com,
  	                    Categoria_Com,
  	                    Excluido_Com 
                   FROM Comentario 
                  WHERE NumDoc_Com = '{1}'
                    AND Empresa_Com = {2} ", TextoSql("PEDIDO " & pedidoDest & "-" & obraDestino), TextoSql("PEDIDO " & dadosPed.Cod_ped & "-" & dadosPed.Obra_ped),
                                             dadosPed.Empresa_ped)
            cmdSQL.AdicionarComando(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Same copy as MontaInsertComentarioPedidoDestino, but for ArquivoVinculado rows keyed by
    ''' Identificador_arq. Only the database row is duplicated, and Caminho_arq is reused, so both
    ''' orders point to the same path.
    ''' </summary>
    Private Sub MontaInsertArquivoVinculadoPedidoDestino(dadosPed As PedidosInfo, obraDestino As String, pedidoDest As Integer, cmdSQL As ComandosSQLNoQuery)
        Dim sql As String = ""
        Try
            sql = String.Format("INSERT
                      INTO ArquivoVinculado
                          (Identificador_arq,
  	                       Empresa_arq,
  	                       Caminho_arq,
  	                       UsrCad_arq,
  	                       DataCad_arq,
  	                       Origem_arq,
                           Compactado_arq)
                    SELECT '{0}',
  	                       Empresa_arq,
  	                       Caminho_arq,
  	                       UsrCad_arq,
  	                       DataCad_arq,
  	                       Origem_arq,
                           Compactado_arq 
                      FROM ArquivoVinculado 
                     WHERE Identificador_arq = '{1}' 
                       AND Empresa_arq = {2} ", TextoSql("PEDIDO " & pedidoDest & "-" & obraDestino), TextoSql("PEDIDO " & dadosPed.Cod_ped & "-" & dadosPed.Obra_ped), dadosPed.Empresa_ped)
            cmdSQL.AdicionarComando(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Copies the comments of each item of the origin order to the matching destination item keys,
    ''' one INSERT…SELECT per material item and per service item.
    ''' </summary>
    Private Sub MontaInsertComentarioItensPedidoDestino(ByVal pedido As Integer, obraDestino As String, pedidoDest As Integer, cmdSQL As ComandosSQLNoQuery)
        Dim sql As String = ""
        Try

            ' Items are picked by order number alone. The origin obra and company for the key come
            ' from each item itself, not from a method argument.
            For Each item As ItensCot_tempInfo In _listaItensCotTemp.Where(Function(x) x.NumPedido_temp = pedido).ToList()
                ' Material item keys have the form "ITEMPEDIDOMAT {obra}-{input}-{order}-{item}".
                ' For example, input CIM01, item 2 of order 15 in OB1 maps 'ITEMPEDIDOMAT
                ' OB1-CIM01-15-2' to 'ITEMPEDIDOMAT OB2-CIM01-3-2'. CInt renders the item number
                ' as an integer in the key.
                sql = String.Format("INSERT
                    INTO Comentario
                      (
  	                    NumDoc_Com,
  	                    User_Com,
  	                    DataHora_Com,
  	                    Tipo_Com,
  	                    UsrLogin_Com,
  	                    CodGrupo_Com,
  	                    Empresa_Com,
  	                    Comentario_Com,
  	                    Categoria_Com,
  	                    Excluido_Com)
                 SELECT '{0}',
  	                    User_Com,
  	                    DataHora_Com,
  	                    Tipo_Com,
  	                    UsrLogin_Com,
  	                    CodGrupo_Com,
  	                    Empresa_Com,
  	                    Comentario_Com,
  	                    Categoria_Com,
  	                    Excluido_Com 
                   FROM Comentario 
                  WHERE NumDoc_Com = '{1}'
                    AND Empresa_Com = {2} ",
                                     TextoSql("ITEMPEDIDOMAT " & obraDestino & "-" & item.Insumo_temp & "-" & pedidoDest & "-" & CInt(item.ItemPed_Temp)),
                                     TextoSql("ITEMPEDIDOMAT " & item.Obra_temp & "-" & item.Insumo_temp & "-" & pedido & "-" & CInt(item.ItemPed_Temp)),
                                     item.Empresa_temp)
                cmdSQL.AdicionarComando(sql)
            Next

            ' Service item keys put the order before the service code and carry no item number:
            ' "ITEMPEDIDOSERV {obra}-{order}-{service}". Building them in another order would find
            ' no source rows.
            For Each itemServ As ItensCotServ_tempInfo In _listaItensCotServTemp.Where(Function(x) x.NumPedido_ServTemp = pedido).ToList()
                sql = String.Format("INSERT
                    INTO Comentario
                      (
  	                    NumDoc_Com,
  	                    User_Com,
  	                    DataHora_Com,
  	                    Tipo_Com,
  	                    UsrLogin_Com,
  	                    CodGrupo_Com,
  	                    Empresa_Com,
  	                    Comentario_Com,
  	                    Categoria_Com,
  	                    Excluido_Com)
                 SELECT '{0}',
  	                    User_Com,
  	                    DataHora_Com,
  	                    Tipo_Com,
  	                    UsrLogin_Com,
  	                    CodGrupo_Com,
  	                    Empresa_Com,
  	                    Comentario_Com,
  	                    Categoria_Com,
  	                    Excluido_Com 
                   FROM Comentario 
                  WHERE NumDoc_Com = '{1}'
                    AND Empresa_Com = {2} ",
                                     TextoSql("ITEMPEDIDOSERV " & obraDestino & "-" & pedidoDest & "-" &
                                     itemServ.Serv_ServTemp),
                                     TextoSql("ITEMPEDIDOSERV " & itemServ.Obra_ServTemp & "-" & pedido & "-" & itemServ.Serv_ServTemp),
                                     itemServ.Empresa_ServTemp)
                cmdSQL.AdicionarComando(sql)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors MontaInsertComentarioItensPedidoDestino for linked files, with identical key
    ''' formats, so a file attached to an origin item is also listed under the destination item.
    ''' </summary>
    Private Sub MontaInsertArquivoVinculadoItensPedidoDestino(ByVal pedido As Integer, obraDestino As String, pedidoDest As Integer, cmdSQL As ComandosSQLNoQuery)
        Dim sql As String = ""
        Try

            For Each item As ItensCot_tempInfo In _listaItensCotTemp.Where(Function(x) x.NumPedido_temp = pedido).ToList()
                sql = String.Format("INSERT
                      INTO ArquivoVinculado
                          (Identificador_arq,
  	                       Empresa_arq,
  	                       Caminho_arq,
  	                       UsrCad_arq,
  	                       DataCad_arq,
  	                       Origem_arq,
                           Compactado_arq)
                    SELECT '{0}',
  	                       Empresa_arq,
  	                       Caminho_arq,
  	                       UsrCad_arq,
  	                       DataCad_arq,
  	                       Origem_arq,
                           Compactado_arq
                      FROM ArquivoVinculado 
                     WHERE Identificador_arq = '{1}'
                       AND Empresa_arq = {2} ",
                                     TextoSql("ITEMPEDIDOMAT " & obraDestino & "-" & item.Insumo_temp & "-" &
                                     pedidoDest & "-" & CInt(item.ItemPed_Temp)),
                                     TextoSql("ITEMPEDIDOMAT " & item.Obra_temp & "-" & item.Insumo_temp & "-" &
                                     pedido & "-" & CInt(item.ItemPed_Temp)), item.Empresa_temp)
                cmdSQL.AdicionarComando(sql)
            Next


            ' Uses the service key layout without an item number, the same one the comment copy
            ' uses.
            For Each itemServ As ItensCotServ_tempInfo In _listaItensCotServTemp.Where(Function(x) x.NumPedido_ServTemp = pedido).ToList()

                sql = String.Format("INSERT
                      INTO ArquivoVinculado
                          (Identificador_arq,
  	                       Empresa_arq,
  	                       Caminho_arq,
  	                       UsrCad_arq,
  	                       DataCad_arq,
  	                       Origem_arq, 
                           Compactado_arq)
                    SELECT '{0}',
  	                       Empresa_arq,
  	                       Caminho_arq,
  	                       UsrCad_arq,
  	                       DataCad_arq,
  	                       Origem_arq,
                           Compactado_arq
                      FROM ArquivoVinculado 
                     WHERE Identificador_arq = '{1}'
                       AND Empresa_arq = {2} ",
                                     TextoSql("ITEMPEDIDOSERV " & obraDestino & "-" & pedidoDest & "-" &
                                     itemServ.Serv_ServTemp),
                                     TextoSql("ITEMPEDIDOSERV " & itemServ.Obra_ServTemp & "-" & pedido & "-" &
                                     itemServ.Serv_ServTemp), itemServ.Empresa_ServTemp)
                cmdSQL.AdicionarComando(sql)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Cancels the origin order's items: material and service items are soft-deleted, and the
    ''' ItemPedSI rows are deleted outright. It runs per item, keyed by each item's own values.
    ''' </summary>
    Private Sub MontaCancelamentoItensPedidoOrigem(ByVal pedido As Integer, usuario As String, cmdSQL As ComandosSQLNoQuery)
        Dim sql As String = ""
        Try
            For Each item As ItensCot_tempInfo In _listaItensCotTemp.Where(Function(x) x.NumPedido_temp = pedido).ToList()
                ' Marks the item as excluded and resets its confirmation, quotation and stage
                ' flags to 0. It records the user and the server's GETDATE() so the row stays as a
                ' deletion record. After this, the approval and justification updates above no
                ' longer match the item.
                sql = String.Format(" UPDATE ItensCot_temp 
                            SET Excluido_temp = 1, 
                                Confirmado_temp = 0, 
                                Cotacao_temp = 0,
                                Cotada_temp = 0,
                                Estagio_temp = 0,
                                UsrDel_temp = '{0}', 
                                DataDel_temp = GETDATE()
                           FROM ItensCot_temp 
                          WHERE Empresa_temp = {1}
                            AND Obra_temp = '{2}'
                            AND Insumo_temp = '{3}' 
                            AND NumPedido_temp = {4}
                            AND ItemPed_temp = {5} ",
                                    TextoSql(usuario), item.Empresa_temp, TextoSql(item.Obra_temp), TextoSql(item.Insumo_temp), item.NumPedido_temp,
                                    item.ItemPed_Temp)
                cmdSQL.AdicionarComando(sql)
            Next

            For Each itemServ As ItensCotServ_tempInfo In
                _listaItensCotServTemp.Where(Function(x) x.NumPedido_ServTemp = pedido).ToList()
                ' For services, Cotacao_ServTemp is set to NULL where the material update sets
                ' Cotacao_temp to 0. Otherwise the same flags are reset and the deletion is
                ' stamped.
                sql = String.Format(" UPDATE ItensCotServ_temp
                            SET Cotacao_ServTemp = NULL,
   	                            Estagio_ServTemp = 0,
   	                            Confirmado_ServTemp = 0,
   	                            Cotada_ServTemp = 0,
   	                            UsrDel_Servtemp = '{0}',
   	                            DataDel_Servtemp = GETDATE(),
   	                            Excluido_Servtemp = 1
                          WHERE Empresa_ServTemp = {1}
                            AND Obra_ServTemp = '{2}'
                            AND NumPedido_ServTemp = {3}
                            AND Serv_ServTemp = '{4}' ",
                                    TextoSql(usuario), itemServ.Empresa_ServTemp, TextoSql(itemServ.Obra_ServTemp), itemServ.NumPedido_ServTemp,
                                    TextoSql(itemServ.Serv_ServTemp))
                cmdSQL.AdicionarComando(sql)

            Next

            ' ItemPedSI rows are removed rather than flagged, keyed by company, obra, order and
            ' Num_PedSi, so nothing of them is left for the origin order.
            For Each itemSI As ItemPedSIInfo In _listaItemPedSi.Where(Function(x) x.NumPedido_pedsi = pedido).ToList()
                sql = String.Format(" DELETE 
                           FROM ItemPedSI
                          WHERE Empresa_pedsi = {0}
                            AND Obra_pedsi = '{1}'
                            AND NumPedido_pedsi = {2}
                            AND Num_PedSi = {3}  ", itemSI.Empresa_pedsi, TextoSql(itemSI.Obra_pedsi), itemSI.NumPedido_pedsi,
                                    itemSI.Num_PedSi)
                cmdSQL.AdicionarComando(sql)
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Inserts the destination order and returns its number, which the other methods take as
    ''' pedidoDest. Unlike the Monta methods, it queues nothing in a command list; it calls
    ''' InserirPedido directly.
    ''' </summary>
    Private Function gravarPedidoDestino(dadosPed As PedidosInfo, obraDestino As String) As Integer
        Dim dadosPedidoDestino As New PedidosInfo
        Dim bcp As New GerCotacao
        Dim copiaObj As New CopiarObjetoUtil
        Dim pedidoDestino As Integer
        Try
            ' The obra is changed on the object returned by CopiarObjeto, not on dadosPed.
            ' dadosPed's Obra_ped is what the other methods use to find the origin rows.
            dadosPedidoDestino = DirectCast(copiaObj.CopiarObjeto(dadosPed), PedidosInfo)

            dadosPedidoDestino.Obra_ped = obraDestino

            ' The number InserirPedido returns becomes the destination order; if the call throws,
            ' the exception is rethrown and no number is returned.
            pedidoDestino = bcp.InserirPedido(dadosPedidoDestino)
        Catch ex As Exception
            Throw
        End Try
        Return pedidoDestino
    End Function
End Class
