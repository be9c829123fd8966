' Moves approved SI amounts from an origin item to a pending destination item and keeps the
' related contract and advance tables in step. Every amount follows one mode: mode 1 works on the
' quantity columns, and any other mode works on the price columns. TransferirSISaida walks the
' origin's SiSaida rows, shrinks them and adds the taken part to a destination row, which it finds
' or inserts. The Atualizar methods build a single UPDATE as text and run it through a DAL
' entity's ExecuteSql. The Inserir methods fill an Info object and hand it to that entity's
' Insert.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB


Partial Public Class GerSiAprovada

    ''' <summary>
    ''' Takes from the origin's SiSaida rows the part of their summed amount that goes beyond
    ''' ValorSaldoProcSI, and moves it row by row to the destination key. g1g2SIDest = 1 measures in
    ''' Qtde_sisai; any other value measures in Preco_sisai. Example: rows hold 4 and 5 (total 9)
    ''' and the saldo is 3. The amount to move is 6, so the first row moves whole (4) and then 2 of
    ''' the second row moves, after which the loop stops.
    ''' </summary>
    Public Sub TransferirSISaida(ByVal InfoSiAp As ItemProcSIInfo, ByVal InfoSiPend As SiPendInfo, ByVal g1g2SIDest As Integer, ByVal ValorSaldoProcSI As Double)
        Try
            Dim NovoGerenciadorSaida As New GerSaida

            Dim ListSiSaidas As New SiSaida

            ' The origin key is built entirely from the approved item's own fields.
            ListSiSaidas = NovoGerenciadorSaida.ConsultarSiSaidaPorChaveItemProcSi(InfoSiAp.Empresa_itsi, InfoSiAp.Obra_itsi, InfoSiAp.NumProc_itsi, InfoSiAp.InsumoProc_itsi, InfoSiAp.Contrato_itsi,
                                                                        InfoSiAp.Prod_itsi, InfoSiAp.Item_itsi, InfoSiAp.PLMes_itsi, InfoSiAp.Comp_itsi, InfoSiAp.InsumoPL_itsi)
            ' With no origin rows nothing is moved, and ExcluirSiSaidaZero is not called either.
            If ListSiSaidas.DefaultView.EOF = False Then
                Dim ValorTransfSaida As Double = 0
                ' The first pass only sums the amount in the chosen unit, so the excess over the
                ' saldo is known before any row changes.
                Do Until ListSiSaidas.DefaultView.EOF
                    If g1g2SIDest = 1 Then
                        ValorTransfSaida += ListSiSaidas.Qtde_sisai
                    Else
                        ValorTransfSaida += ListSiSaidas.Preco_sisai
                    End If
                    ListSiSaidas.DefaultView.MoveNext()
                Loop
                ' The summing loop leaves the cursor at EOF, so it must go back to the first row
                ' before the transfer loop.
                ListSiSaidas.DefaultView.MoveFirst()
                ' Returns when the saldo is at least twice the total. Example: total 10 and saldo
                ' 25 gives 15 >= 10, so it exits here.
                If ValorSaldoProcSI - ValorTransfSaida >= ValorTransfSaida Then Exit Sub

                Dim ValorParaTransf As Double = 0
                ValorParaTransf = ValorTransfSaida - ValorSaldoProcSI
                ' Catches the remaining cases where the saldo still covers the total. Example:
                ' total 10 and saldo 15 passes the check above, but gives -5 here and exits. Only
                ' a saldo below the total goes on.
                If ValorParaTransf <= 0 Then Exit Sub

                Dim ValorAdater As Double
                Dim ValorTransfer As Double = ValorParaTransf
                ' ValorTransfer is what is still to move; each row gives up all of its amount or
                ' just the remainder, whichever is smaller.
                Do Until ListSiSaidas.DefaultView.EOF
                    If IIf(g1g2SIDest = 1, CDbl(ListSiSaidas.Qtde_sisai), CDbl(ListSiSaidas.Preco_sisai)) <= ValorTransfer Then
                        ValorAdater = IIf(g1g2SIDest = 1, CDbl(ListSiSaidas.Qtde_sisai), CDbl(ListSiSaidas.Preco_sisai))
                        ValorTransfer = ValorTransfer - ValorAdater
                    Else
                        ValorAdater = ValorTransfer
                        ValorTransfer = 0
                    End If
                    Dim QtdeTransfSaida, QtdeTransfSaidaDestino, QtdeSaida, QtdeDestino, ValorQtdeDestino, ValorTransf As Double
                    ' A row whose whole amount fits in ValorAdater moves entirely: its exit
                    ' quantity, quantity and price all go to the destination unchanged.
                    If IIf(g1g2SIDest = 1, CDbl(ListSiSaidas.Qtde_sisai), CDbl(ListSiSaidas.Preco_sisai)) <= ValorAdater Then
                        QtdeTransfSaida = ListSiSaidas.QtdeSaida_sisai
                        QtdeSaida = ListSiSaidas.Qtde_sisai
                        ValorTransf = ListSiSaidas.Preco_sisai

                        QtdeTransfSaidaDestino = QtdeTransfSaida
                        QtdeDestino = QtdeSaida
                        ValorQtdeDestino = ValorTransf
                    ElseIf g1g2SIDest = 1 Then
                        ' A partial quantity move scales the exit quantity by the fraction taken.
                        ' Example: QtdeSaida_sisai 10, Qtde_sisai 5, taking 2 gives 10 * 2/5 = 4.
                        ' The destination gets quantity 2 at the same unit price.
                        QtdeTransfSaida = ListSiSaidas.QtdeSaida_sisai * (ValorAdater / ListSiSaidas.Qtde_sisai)
                        QtdeTransfSaidaDestino = QtdeTransfSaida
                        QtdeDestino = ValorAdater
                        QtdeSaida = ValorAdater
                        ValorQtdeDestino = ListSiSaidas.Preco_sisai
                        ValorTransf = 0
                    Else
                        ' A partial price move scales the exit quantity by the fraction of price
                        ' taken. The destination row is stored as quantity 1 with the moved value
                        ' as its price.
                        QtdeTransfSaida = (ListSiSaidas.QtdeSaida_sisai) * (ValorAdater / ListSiSaidas.Preco_sisai)
                        QtdeTransfSaidaDestino = QtdeTransfSaida
                        QtdeDestino = 1
                        QtdeSaida = 0
                        ValorQtdeDestino = ValorAdater
                        ValorTransf = ValorAdater
                    End If

                    ' In quantity mode the origin keeps its unit price, and its total is
                    ' recomputed as the remaining quantity times that price. ConverterUnidade is
                    ' then called with the destination quantity and price; in price mode it is not
                    ' called.
                    If g1g2SIDest = 1 Then
                        NovoGerenciadorSaida.AlterarSiSaida(ListSiSaidas.Num_sisai, ListSiSaidas.QtdeSaida_sisai - QtdeTransfSaida, ListSiSaidas.Qtde_sisai - QtdeSaida, ListSiSaidas.Preco_sisai, (ListSiSaidas.Qtde_sisai - QtdeSaida) * ListSiSaidas.Preco_sisai)
                        ConverterUnidade(InfoSiAp, InfoSiPend, QtdeDestino, ValorQtdeDestino)
                    Else
                        ' In price mode the origin row is kept at quantity 1, and the moved value
                        ' is taken off both its price and its total. On a whole-row move
                        ' ValorTransf equals the row's price, so both become 0.
                        NovoGerenciadorSaida.AlterarSiSaida(ListSiSaidas.Num_sisai, ListSiSaidas.QtdeSaida_sisai - QtdeTransfSaida, 1, ListSiSaidas.Preco_sisai - ValorTransf, (ListSiSaidas.Preco_sisai - ValorTransf))
                    End If

                    Dim ListSiSaidaDestino As New SiSaida

                    ' The destination key mixes the pending item's fields with the origin's
                    ' process number and process insumo, so the moved rows stay under the same
                    ' process.
                    ListSiSaidaDestino = NovoGerenciadorSaida.ConsultarSiSaidaPorChaveItemProcSi(InfoSiPend.Empresa_si, InfoSiPend.Obra_si, InfoSiAp.NumProc_itsi, InfoSiAp.InsumoProc_itsi, InfoSiPend.Contrato_si,
                                                    InfoSiPend.Prod_si, InfoSiPend.Item_si, InfoSiPend.PlMes_si, InfoSiPend.Comp_si, InfoSiPend.Ins_si)
                    ' Only the current (first) matching destination row is updated. When none is
                    ' found, a new SiSaida is inserted that carries the origin row's NumSai_sisai.
                    If ListSiSaidaDestino.DefaultView.EOF = False Then
                        If g1g2SIDest = 1 Then
                            NovoGerenciadorSaida.AlterarSiSaida(ListSiSaidaDestino.Num_sisai, ListSiSaidaDestino.QtdeSaida_sisai + QtdeTransfSaidaDestino, ListSiSaidaDestino.Qtde_sisai + QtdeDestino, ListSiSaidaDestino.Preco_sisai, (ListSiSaidaDestino.Qtde_sisai + QtdeDestino) * ListSiSaidaDestino.Preco_sisai)
                        Else
                            NovoGerenciadorSaida.AlterarSiSaida(ListSiSaidaDestino.Num_sisai, ListSiSaidaDestino.QtdeSaida_sisai + QtdeTransfSaidaDestino, 1, ListSiSaidaDestino.Preco_sisai + ValorQtdeDestino, ListSiSaidaDestino.Preco_sisai + ValorQtdeDestino)
                        End If
                    Else
                        InserirSiSaida(InfoSiPend, ListSiSaidas.NumSai_sisai, InfoSiAp.NumProc_itsi, InfoSiAp.InsumoProc_itsi, QtdeTransfSaidaDestino, QtdeDestino, ValorQtdeDestino)
                    End If

                    ' Leaving here, rather than at EOF, stops later origin rows from being touched
                    ' once the excess has been moved.
                    If ValorTransfer <= 0 Then Exit Do

                    ListSiSaidas.DefaultView.MoveNext()
                Loop

                ' Runs once after the transfer loop, for the origin's process number.
                ExcluirSiSaidaZero(InfoSiAp.NumProc_itsi)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' True when the two items share product, contract, item, composition and PL insumo. Company,
    ''' work and PL month are not compared. VB And evaluates all five comparisons with no
    ''' short-circuit.
    ''' </summary>
    Public Function SIOrigemIgualSIDestino(ByVal InfoSIAp As ItemProcSIInfo, ByVal infoSiPend As SiPendInfo) As Boolean
        Try
            If (InfoSIAp.Prod_itsi = infoSiPend.Prod_si And InfoSIAp.Contrato_itsi = infoSiPend.Contrato_si And
                InfoSIAp.Item_itsi = infoSiPend.Item_si And InfoSIAp.Comp_itsi = infoSiPend.Comp_si And
                InfoSIAp.InsumoPL_itsi = infoSiPend.Ins_si) = True Then

                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes either Qtde_itsi or Preco_itsi of one ItemProcSI row, chosen by mode. The row is
    ''' matched on all ten key columns. It returns True or rethrows, so False is never returned.
    ''' </summary>
    Public Function AtualizarItemProcSI(ByVal InfoDados As ItemProcSIInfo, Optional ByVal G1G2 As Byte = 0) As Boolean
        Dim Sql As New System.Text.StringBuilder
        Try
            Dim TipoSiDest As Integer = G1G2
            ' G1G2 = 0 means the mode is not given, so it is looked up with TipoSI from company,
            ' work and PL insumo. Any result other than 1 writes the price column.
            If G1G2 = 0 Then TipoSiDest = TipoSI(InfoDados.Empresa_itsi, InfoDados.Obra_itsi, InfoDados.InsumoPL_itsi)
            With Sql
                .Append("UPDATE ItemProcSI SET ")
                If TipoSiDest = 1 Then '1->g1
                    ' Str always uses a period as the decimal separator and puts a leading space
                    ' before non-negative numbers. Example: Str(2.5) gives " 2.5", which the SQL
                    ' text accepts.
                    .AppendFormat("{0} = {1} ", "Qtde_itsi", Str(InfoDados.Qtde_itsi))
                Else
                    .AppendFormat("{0} = {1} ", "Preco_itsi", Str(InfoDados.Preco_itsi))
                End If
                .Append(" WHERE ")
                .AppendFormat("{0} = {1} AND ", "Empresa_itsi", InfoDados.Empresa_itsi)
                ' String key values are quoted in the SQL, with each apostrophe doubled so the
                ' literal stays closed. Numeric keys are inserted bare.
                .AppendFormat("{0} = '{1}' AND ", "Obra_itsi", Replace(InfoDados.Obra_itsi, "'", "''"))
                .AppendFormat("{0} = {1} AND ", "Contrato_itsi", InfoDados.Contrato_itsi)
                .AppendFormat("{0} = {1} AND ", "Prod_itsi", InfoDados.Prod_itsi)
                .AppendFormat("{0} = '{1}' AND ", "Item_itsi", Replace(InfoDados.Item_itsi, "'", "''"))
                .AppendFormat("{0} = '{1}' AND ", "Comp_itsi", Replace(InfoDados.Comp_itsi, "'", "''"))
                .AppendFormat("{0} = '{1}' AND ", "InsumoPL_itsi", Replace(InfoDados.InsumoPL_itsi, "'", "''"))
                .AppendFormat("{0} = '{1}' AND ", "InsumoProc_itsi", Replace(InfoDados.InsumoProc_itsi, "'", "''"))
                .AppendFormat("{0} = {1} AND ", "NumProc_itsi", InfoDados.NumProc_itsi)
                ' The PL month goes into the WHERE as text in month/day/year order.
                .AppendFormat("{0} = '{1}' ", "PLMes_itsi", CDate(InfoDados.PLMes_itsi).ToString("MM/dd/yyyy"))
            End With
            Using dao As New SqlClientEntity
                dao.ExecuteSql(Sql.ToString)
            End Using
            Return True
        Catch ex As Exception
            Throw
        Finally
            If Not Sql Is Nothing Then Sql = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Adds ValorTransf to, or subtracts it from, the approved value of one ContratoPl row, and
    ''' also the linked value unless atualizarSomenteAprovado is True. Only
    ''' TipoAtualizacao.somarValor adds; any other value subtracts. Example: somarValor with 100
    ''' produces "ValorAprov_ContPl = ValorAprov_ContPl +  100".
    ''' </summary>
    Public Sub AtualizarContratoPL(ByVal Empresa As Short, ByVal Obra As String, ByVal CodContrato As Integer, ByVal ContPL As Integer,
                                    ByVal ProdPL As Integer, ByVal ItemPL As String, ByVal CompPL As String, ByVal InsumoPL As String, ByVal ValorTransf As Double,
                                    ByVal TpAtualizacao As GerSiAprovada.TipoAtualizacao, ByVal atualizarSomenteAprovado As Boolean)
        Dim Sql As New System.Text.StringBuilder
        Try
            With Sql
                .Append("UPDATE ContratoPl SET ")
                .AppendFormat("{0} = {1} {2}", "ValorAprov_ContPl", "ValorAprov_ContPl" & IIf(TpAtualizacao = GerSiAprovada.TipoAtualizacao.somarValor, " + ", " - "), " " & Str(ValorTransf))
                If atualizarSomenteAprovado = False Then
                    ' The comma that separates the second SET assignment is put into the
                    ' column-name argument, so it appears only when this assignment is added.
                    .AppendFormat("{0} = {1} {2}", ", ValorVinc_ContPl", "ValorVinc_ContPl" & IIf(TpAtualizacao = GerSiAprovada.TipoAtualizacao.somarValor, " + ", " - "), " " & Str(ValorTransf))
                End If
                .Append(" WHERE ")
                .AppendFormat("{0} = {1} AND ", "Empresa_ContPl", Empresa)
                .AppendFormat("{0} = '{1}' AND ", "Obra_ContPl", Replace(Obra, "'", "''"))
                .AppendFormat("{0} = {1} AND ", "CodCont_ContPl", CodContrato)
                .AppendFormat("{0} = {1} AND ", "Contrato_ContPl", ContPL)
                .AppendFormat("{0} = {1} AND ", "Produto_ContPl", ProdPL)
                .AppendFormat("{0} = '{1}' AND ", "Item_ContPl", Replace(ItemPL, "'", "''"))
                .AppendFormat("{0} = '{1}' AND ", "Serv_ContPl", Replace(CompPL, "'", "''"))
                ' The row is matched on company, work, contract code, PL contract, product, item,
                ' composition (Serv_ContPl) and insumo.
                .AppendFormat("{0} = '{1}'  ", "Ins_ContPl", Replace(InsumoPL, "'", "''"))
            End With
            Using dao As New ContratoPl
                dao.ExecuteSql(Sql.ToString)
            End Using
        Catch ex As Exception
            Throw
        Finally
            If Not Sql Is Nothing Then Sql = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Adds ValorTransf to, or subtracts it from, Total_ItSi of one ItensContSi row, with the same
    ''' somarValor rule as AtualizarContratoPL. The row is matched on the PL key plus the contract
    ''' item number.
    ''' </summary>
    Public Sub AtualizarItensContSi(ByVal Empresa As Short, ByVal Obra As String, ByVal CodContrato As Integer, ByVal ContPL As Integer,
                            ByVal ProdPL As Integer, ByVal ItemPL As String, ByVal CompPL As String, ByVal InsumoPL As String,
                            ByVal ItemCont As Integer, ByVal ValorTransf As Double, ByVal TpAtualizacao As GerSiAprovada.TipoAtualizacao)
        Dim Sql As New System.Text.StringBuilder
        Try
            With Sql

                .Append("UPDATE ItensContSi SET ")
                .AppendFormat("{0} = {1} {2}", "Total_ItSi", "Total_ItSi" & IIf(TpAtualizacao = GerSiAprovada.TipoAtualizacao.somarValor, " + ", " - "), " " & Str(ValorTransf))
                .Append(" WHERE ")
                .AppendFormat("{0} = {1} AND ", "Empresa_ItSi", Empresa)
                .AppendFormat("{0} = '{1}' AND ", "Obra_ItSi", Replace(Obra, "'", "''"))
                .AppendFormat("{0} = {1} AND ", "Contrato_ItSi", CodContrato)
                .AppendFormat("{0} = {1} AND ", "ContratoPl_ItSi", ContPL)
                .AppendFormat("{0} = {1} AND ", "Produto_ItSi", ProdPL)
                .AppendFormat("{0} = '{1}' AND ", "ItemPl_ItSi", Replace(ItemPL, "'", "''"))
                .AppendFormat("{0} = '{1}' AND ", "Serv_ItSi", Replace(CompPL, "'", "''"))
                .AppendFormat("{0} = '{1}' AND ", "Ins_ItSi", Replace(InsumoPL, "'", "''"))
                .AppendFormat("{0} = {1} ", "Item_ItSi", ItemCont)
            End With
            ' The UPDATE text is run through a ContratoPl entity even though it targets
            ' ItensContSi. The statement names its own table.
            Using dao As New ContratoPl
                dao.ExecuteSql(Sql.ToString)
            End Using
        Catch ex As Exception
            Throw
        Finally
            If Not Sql Is Nothing Then Sql = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Replaces Preco_AdSi of the AdContSi row with number NumAdCont by the price CalcularPreco
    ''' gives from ValorAdiant and PrecoTransf for the chosen update type.
    ''' </summary>
    Public Sub AtualizarAdContSi( _
                                         ByVal NumAdCont As Integer, ByVal ValorAdiant As Double, _
                                        ByVal PrecoTransf As Double, ByVal TpAtualizacao As GerSiAprovada.TipoAtualizacao)

        Dim Sql As New System.Text.StringBuilder
        Try
            ' ArredN rounds the new advance price to 2 decimals before it is written.
            Dim Preco_AdSi As Double = ArredN(CalcularPreco(ValorAdiant, PrecoTransf, TpAtualizacao), 2)
            With Sql
                .Append("UPDATE AdContSi SET ")
                .AppendFormat("{0} = {1} ", "Preco_AdSi", Str(Preco_AdSi))
                .Append(" WHERE ")
                .AppendFormat("{0} = {1} ", "Num_AdSi", NumAdCont)
            End With
            Using dao As New AdContSi
                dao.ExecuteSql(Sql.ToString)
            End Using
        Catch ex As Exception
            Throw
        Finally
            If Not Sql Is Nothing Then Sql = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Replaces Valor_AdSiMed of one AdContSiMed row by the CalcularPreco result, without the
    ''' 2-decimal rounding that AtualizarAdContSi applies. The row is matched on all thirteen key
    ''' parameters, the linked AdContSi number and advance number included.
    ''' </summary>
    Public Sub AtualizarAdContSiMed( _
                                        ByVal Empresa_AdSiMed As Short, _
                                        ByVal Obra_AdSiMed As String, _
                                        ByVal Valor_AdSiMed As Double, _
                                        ByVal InsMed__AdSiMed As String, _
                                        ByVal Contrato_AdSiMed As Integer, _
                                        ByVal CodMed_AdSiMed As Integer, _
                                        ByVal Prod_AdSiMed As Integer, _
                                        ByVal ContratoPl_AdSiMed As Integer, _
                                        ByVal ItemPl_AdSiMed As String, _
                                        ByVal ItemContrato_AdSiMed As Integer, _
                                        ByVal Comp_AdSiMed As String, _
                                        ByVal InsumoPl_AdSiMed As String, _
                                        ByVal NumAdContSi_AdSiMed As Integer, _
                                        ByVal NumAdiantVinc_AdSiMed As Integer, _
                                        ByVal PrecoTransf As Double, _
                                        ByVal TpAtualizacao As GerSiAprovada.TipoAtualizacao)

        Dim Sql As New System.Text.StringBuilder
        Try
            Dim Valor As Double = CalcularPreco(Valor_AdSiMed, PrecoTransf, TpAtualizacao)

            With Sql
                .Append("UPDATE AdContSiMed SET ")
                .AppendFormat("{0} = {1} ", "Valor_AdSiMed", Str(Valor))
                .Append(" WHERE ")
                .AppendFormat("{0} = {1} AND ", "Empresa_AdSiMed", Empresa_AdSiMed)
                .AppendFormat("{0} = '{1}' AND ", "Obra_AdSiMed", Replace(Obra_AdSiMed, "'", "''"))
                .AppendFormat("{0} = {1} AND ", "Contrato_AdSiMed", Contrato_AdSiMed)
                .AppendFormat("{0} = {1} AND ", "CodMed_AdSiMed", CodMed_AdSiMed)
                .AppendFormat("{0} = {1} AND ", "Prod_AdSiMed", Prod_AdSiMed)
                .AppendFormat("{0} = '{1}' AND ", "InsMed__AdSiMed", Replace(InsMed__AdSiMed, "'", "''"))
                .AppendFormat("{0} = {1} AND ", "ContratoPl_AdSiMed", ContratoPl_AdSiMed)
                .AppendFormat("{0} = '{1}' AND ", "ItemPl_AdSiMed", Replace(ItemPl_AdSiMed, "'", "''"))
                .AppendFormat("{0} = '{1}' AND ", "Comp_AdSiMed", Replace(Comp_AdSiMed, "'", "''"))
                .AppendFormat("{0} = '{1}' AND ", "InsumoPl_AdSiMed", Replace(InsumoPl_AdSiMed, "'", "''"))
                .AppendFormat("{0} = {1} AND ", "ItemContrato_AdSiMed", ItemContrato_AdSiMed)
                .AppendFormat("{0} = {1} AND ", "NumAdContSi_AdSiMed", NumAdContSi_AdSiMed)
                .AppendFormat("{0} = {1}  ", "NumAdiantVinc_AdSiMed", NumAdiantVinc_AdSiMed)
            End With
            Using dao As New AdContSiMed
                dao.ExecuteSql(Sql.ToString)
            End Using
        Catch ex As Exception
            Throw
        Finally
            If Not Sql Is Nothing Then Sql = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Inserts the given ItemProcSI row through the entity's Insert. It returns True or rethrows.
    ''' </summary>
    Public Function InserirItemProcSI(ByVal InfoDados As ItemProcSIInfo) As Boolean
        Try
            With New ItemProcSI
                .Insert(InfoDados)
            End With
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Creates a ContratoPl row whose approved and linked values both start at Valor. Later the
    ''' AtualizarContratoPL calls move these two values up or down.
    ''' </summary>
    Public Sub InserirContratoPL(ByVal Empresa As Short, ByVal Obra As String, ByVal CodContrato As Integer, _
                                      ByVal ContPL As Integer, ByVal ProdPL As Integer, ByVal ItemPL As String, _
                                      ByVal CompPL As String, ByVal InsumoPL As String, ByVal Valor As Double)

        Dim InfoContPL As New ContratoPlInfo

        Try
            InfoContPL.Empresa_ContPl = Empresa
            InfoContPL.Obra_ContPl = Obra
            InfoContPL.CodCont_ContPl = CodContrato
            InfoContPL.Produto_ContPl = ProdPL
            InfoContPL.Contrato_ContPl = ContPL
            InfoContPL.Item_ContPl = ItemPL
            InfoContPL.Serv_ContPl = CompPL
            InfoContPL.Ins_ContPl = InsumoPL
            InfoContPL.ValorAprov_ContPl = Valor
            InfoContPL.ValorVinc_ContPl = Valor
            With New ContratoPl
                .Insert(InfoContPL)
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Creates an ItensContSi row with Total_ItSi set to Valor and Porc_ItSi set to 0. Later the
    ''' AtualizarItensContSi calls adjust the total.
    ''' </summary>
    Public Sub InserirItensContSi(ByVal Empresa As Short, ByVal Obra As String, ByVal CodContrato As Integer, ByVal ContPL As Integer,
                           ByVal ProdPL As Integer, ByVal ItemPL As String, ByVal CompPL As String, ByVal InsumoPL As String,
                           ByVal ItemCont As Integer, ByVal Valor As Double)

        Dim InfoItensContSi As New ItensContSiInfo
        Try
            InfoItensContSi.Empresa_ItSi = Empresa
            InfoItensContSi.Obra_ItSi = Obra
            InfoItensContSi.Contrato_ItSi = CodContrato
            InfoItensContSi.Produto_ItSi = ProdPL
            InfoItensContSi.ContratoPl_ItSi = ContPL
            InfoItensContSi.ItemPl_ItSi = ItemPL
            InfoItensContSi.Serv_ItSi = CompPL
            InfoItensContSi.Ins_ItSi = InsumoPL
            InfoItensContSi.Item_ItSi = ItemCont
            InfoItensContSi.Total_ItSi = Valor
            InfoItensContSi.Porc_ItSi = 0
            With New ItensContSi
                .Insert(InfoItensContSi)
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Creates an AdContSi row and returns Num_AdSi, read from the info object after Insert. The
    ''' returned number is therefore whatever Insert leaves in that field.
    ''' </summary>
    Public Function InserirAdContSi(ByVal Empresa_AdSi As Short, ByVal Obra_adsi As String, ByVal NumProc_adsi As Integer, ByVal InsumoProc_adsi As String,
                                    ByVal Contrato_adsi As Integer, ByVal Prod_adsi As Integer, ByVal Item_adsi As String, ByVal PlMes_adsi As Date,
                                    ByVal Comp_adsi As String, ByVal InsumoPL_adsi As String, ByVal NumContrato_AdSi As Integer,
                                    ByVal NumAd_AdSi As Integer, ByVal Preco_AdSi As Double, ByVal ItemCont_AdSi As Integer) As Integer
        Dim InfoAdContSi As New AdContSiInfo
        Try
            InfoAdContSi.Empresa_AdSi = Empresa_AdSi
            InfoAdContSi.Obra_AdSi = Obra_adsi
            InfoAdContSi.NumProc_AdSi = NumProc_adsi
            InfoAdContSi.InsumoProc_AdSi = InsumoProc_adsi
            InfoAdContSi.Contrato_AdSi = Contrato_adsi
            InfoAdContSi.Prod_AdSi = Prod_adsi
            InfoAdContSi.Item_AdSi = Item_adsi
            InfoAdContSi.PLMes_AdSi = PlMes_adsi
            InfoAdContSi.Comp_AdSi = Comp_adsi
            InfoAdContSi.InsumoPL_AdSi = InsumoPL_adsi
            InfoAdContSi.NumContrato_AdSi = NumContrato_AdSi
            InfoAdContSi.NumAd_AdSi = NumAd_AdSi
            InfoAdContSi.Preco_AdSi = Preco_AdSi
            ' The contract item is stored only when positive; otherwise ItemCont_AdSi keeps the
            ' info object's own value. CType to Short throws OverflowException above 32767.
            If ItemCont_AdSi > 0 Then
                InfoAdContSi.ItemCont_AdSi = CType(ItemCont_AdSi, Short)
            End If
            With New AdContSi
                .Insert(InfoAdContSi)
            End With
            Return InfoAdContSi.Num_AdSi
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Creates an AdContSiMed row for the given keys and value, and stamps it with usuarioLogado
    ''' and the current local date and time.
    ''' </summary>
    Public Sub InserirAdContSiMed( _
        ByVal Empresa_adsimed As Short, ByVal Obra_adsimed As String, ByVal Valor_adsimed As Double, _
        ByVal InsMed__adsimed As String, ByVal Contrato_adsimed As Integer, ByVal CodMed_adsimed As Integer, _
        ByVal Prod_adsimed As Integer, ByVal ContratoPl_adsimed As Integer, ByVal ItemPl_adsimed As String, _
        ByVal ItemContrato_adsimed As Integer, ByVal Comp_adsimed As String, ByVal InsumoPl_adsimed As String, _
        ByVal NumAdContSi_adsimed As Integer, ByVal NumAdiantVinc_adsimed As Integer, usuarioLogado As String)

        Dim InfoAdContSiMed As New AdContSiMedInfo
        Try
            InfoAdContSiMed.Empresa_AdSiMed = Empresa_adsimed
            InfoAdContSiMed.Obra_AdSiMed = Obra_adsimed
            InfoAdContSiMed.Valor_AdSiMed = Valor_adsimed
            InfoAdContSiMed.InsMed__AdSiMed = InsMed__adsimed
            InfoAdContSiMed.Contrato_AdSiMed = Contrato_adsimed
            InfoAdContSiMed.CodMed_AdSiMed = CodMed_adsimed
            InfoAdContSiMed.Prod_AdSiMed = Prod_adsimed
            InfoAdContSiMed.ItemPl_AdSiMed = ItemPl_adsimed
            InfoAdContSiMed.ContratoPl_AdSiMed = ContratoPl_adsimed
            InfoAdContSiMed.ItemPl_AdSiMed = ItemPl_adsimed
            InfoAdContSiMed.ItemContrato_AdSiMed = ItemContrato_adsimed
            InfoAdContSiMed.Comp_AdSiMed = Comp_adsimed
            InfoAdContSiMed.InsumoPl_AdSiMed = InsumoPl_adsimed
            InfoAdContSiMed.NumAdContSi_AdSiMed = NumAdContSi_adsimed
            InfoAdContSiMed.NumAdiantVinc_AdSiMed = NumAdiantVinc_adsimed
            InfoAdContSiMed.UsrAlt_AdSiMed = usuarioLogado
            ' Now is turned into text and parsed back, so the stored time has only the precision
            ' of the date-time string format.
            InfoAdContSiMed.DataAlt_AdSiMed = Date.Parse(Now)

            With New AdContSiMed
                .Insert(InfoAdContSiMed)
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
