' Keeps a sale, its units and the units' tax installments in step in the database by building SQL
' UPDATE text for one sale or one unit. AlteraStatusVenda drives the sale-status path. It takes
' the new sale and unit statuses from BuscaStatusVenPerson, may write status history rows, then
' calls the builders for the units in Vendas and VendasRecebidas and for the sale status itself.
' Each builder either runs its statement through a repository object or returns the text, as its
' executar flag chooses. AtualizarRespContaTributoParcela is separate: it resets the responsible
' and payer on the open tax installments of one unit, from the unit's sale status and contract
' type.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.GerVenda
Imports UAUADODB

Partial Public Class GerVenda
    Inherits _GerVenda
    Implements IDisposable

    ''' <summary>
    ''' Only installments with Situacao_ctp 0 and no NumProc_ctp change, on a tax account whose
    ''' RespFixo_ct is 0, due in the cutoff month or later.
    ''' </summary>
    Public Sub AtualizarRespContaTributoParcela(Empresa As Short, Produto As Integer, NumPers As Integer, _
                                                dtDataBase As Date, StatusPer As Byte, Optional blnNaoExecutar As Boolean = False)
        Dim strSQL As New System.Text.StringBuilder
        Dim qtMeses As Integer
        Dim objConfig As New GerConfiguracoesUAU
        Dim objUnid As New UnidadePer
        Try
            ' qtMeses stays 0 unless StatusPer is 1, 4, 5 or 9. The semicolons around both the
            ' list and the value make the match exact, so a status of 14 does not match 4.
            qtMeses = 0

            'Mesmo caso da tela do Contas a Pagar/Receber de Contas, utiliza-se configuração da empresa para considerar unidades disponíveis
            'como Pessoa responsável pelo aluguel nos imóveis alugados porem disponiveis.
            'As alterações efetuadas seguem o padrão que vem sendo implementado em outros fontes que fazem uso do referido parãmetro
            'da Empresa. Verificar comentários constantes nos fontes ContasReceber.vb (UAU.Comp.ContasReceberPagar.dll)
            If InStr(";1;4;5;9;", ";" & CStr(StatusPer) & ";") > 0 Then
                ' The setting is read twice. An empty value leaves qtMeses at 0, and a non-numeric
                ' value makes CInt throw, which the Catch rethrows.
                If Not String.IsNullOrEmpty(objConfig.ConsultaConfigEmpresa(Empresa, "WMesesContaTributo", "")) Then
                    qtMeses = CInt(objConfig.ConsultaConfigEmpresa(Empresa, "WMesesContaTributo", ""))
                End If
                If qtMeses > 0 Then
                    ' A positive setting gets one extra month, so a setting of 3 gives qtMeses 4.
                    ' Zero or negative values are forced to 0.
                    qtMeses += +1
                Else
                    qtMeses = 0
                End If
            End If

            ' With qtMeses 4, a base date in month M moves to the same day in month M+4; with 0 it
            ' is unchanged. DateAdd clamps the day when the target month is shorter.
            dtDataBase = DateAdd("m", qtMeses, dtDataBase)

            strSQL.Remove(0, strSQL.Length)
            strSQL.Append("UPDATE ContaTributoParcela ")
            strSQL.Append("   SET ContaTributoParcela.Responsavel_ctp = ")
            ' Both columns get the same value. With no UnidadeDetalhe row, ISNULL turns the
            ' missing contract type into 0, so the unit takes the first branch: unit status 1, 4,
            ' 5 or 9 gives 1, anything else gives 2. Other contract types give 1 or 0.
            strSQL.Append("      CASE ")
            strSQL.Append("         WHEN ISNULL(TipoContrato_udt, 0) IN (0, 4) THEN ")
            strSQL.Append("               CASE WHEN Vendido_unid IN (1, 4, 5, 9) THEN 1 ELSE 2 END ")
            strSQL.Append("         ELSE ")
            strSQL.Append("               CASE WHEN Vendido_unid IN (1, 4, 5, 9) THEN 1 ELSE 0 END ")
            strSQL.Append("      END, ")
            strSQL.Append("   ContaTributoParcela.Pagador_ctp = ")
            strSQL.Append("      CASE ")
            strSQL.Append("         WHEN ISNULL(TipoContrato_udt, 0) IN (0, 4) THEN ")
            strSQL.Append("               CASE WHEN Vendido_unid IN (1, 4, 5, 9) THEN 1 ELSE 2 END ")
            strSQL.Append("         ELSE ")
            strSQL.Append("               CASE WHEN Vendido_unid IN (1, 4, 5, 9) THEN 1 ELSE 0 END ")
            strSQL.Append("      END ")
            strSQL.Append("FROM ContaTributo ")
            strSQL.Append("INNER JOIN ContaTributoParcela ")
            strSQL.Append("   ON ContaTributo.Tipo_ct = ContaTributoParcela.TipoCt_ctp ")
            strSQL.Append("   AND ContaTributo.Num_ct = ContaTributoParcela.NumCt_ctp ")
            strSQL.Append("INNER JOIN UnidadePer ")
            strSQL.Append("   ON UnidadePer.Empresa_unid = ContaTributo.Empresa_ct ")
            strSQL.Append("   AND UnidadePer.Prod_unid = ContaTributo.ProdUnid_ct ")
            strSQL.Append("   AND UnidadePer.NumPer_unid = ContaTributo.NumPerUnid_ct ")
            ' LEFT JOIN keeps units that have no detail row, which is why the CASE needs the
            ' ISNULL.
            strSQL.Append("LEFT JOIN UnidadeDetalhe ")
            strSQL.Append("   ON  UnidadePer.Empresa_unid = UnidadeDetalhe.Empresa_udt ")
            strSQL.Append("   AND UnidadePer.Prod_unid = UnidadeDetalhe.Prod_udt ")
            strSQL.Append("   AND UnidadePer.NumPer_unid = UnidadeDetalhe.NumPer_udt ")
            strSQL.Append("WHERE ContaTributo.Empresa_ct = " & Empresa)
            strSQL.Append("   AND ContaTributo.ProdUnid_ct = " & Produto)
            strSQL.Append("   AND ContaTributo.NumPerUnid_ct = " & NumPers)
            strSQL.Append("   AND ContaTributoParcela.Situacao_ctp = 0 ")
            strSQL.Append("   AND ContaTributoParcela.NumProc_ctp IS NULL ")
            strSQL.Append("   AND ContaTributo.RespFixo_ct = 0 ")
            ' DATEDIFF in months counts only month boundaries, so an installment due on any day of
            ' the cutoff month or later qualifies. The cutoff is written as month/day/year text.
            strSQL.Append("   AND DATEDIFF(m, '" & Format(dtDataBase, "MM/dd/yyyy") & "', ContaTributoParcela.Vencimento_ctp) >= 0 ")

            ' The statement runs at once; this method never returns the text to its caller.
            objUnid.ExecuteSql(strSQL.ToString)

        Catch ex As Exception
            Throw

        Finally
            strSQL = Nothing
            objUnid = Nothing

        End Try
    End Sub


    ''' <summary>
    ''' Sets Vendido_unid to statusUnid on every unit joined to the sale's ItensVenda rows by
    ''' product, CodPerson and company. With executar True the statement runs and an empty string is
    ''' returned; otherwise the SQL text is returned without running.
    ''' </summary>
    Public Function AlteraStatusUnidVendas(empresa As Short, obra As String, numVen As Double, statusUnid As Short, executar As Boolean) As String
        Dim sql As New System.Text.StringBuilder
        Dim lvenda As New Vendas
        Try
            sql.Append(" UPDATE UnidadePer ")
            sql.Append(" SET    UnidadePer.Vendido_unid = " & statusUnid)
            sql.Append(" FROM   Vendas ")
            sql.Append("       INNER JOIN ItensVenda ")
            sql.Append("            ON  Vendas.Empresa_ven = ItensVenda.Empresa_itv ")
            sql.Append("            AND Vendas.Obra_Ven = ItensVenda.Obra_Itv ")
            sql.Append("            AND Vendas.Num_Ven = ItensVenda.NumVend_Itv ")
            sql.Append("       INNER JOIN UnidadePer ")
            sql.Append("            ON  ItensVenda.Produto_Itv = UnidadePer.Prod_unid ")
            sql.Append("            AND ItensVenda.CodPerson_Itv = UnidadePer.NumPer_unid ")
            sql.Append("            AND ItensVenda.Empresa_itv = UnidadePer.Empresa_unid ")
            sql.Append(" WHERE  Vendas.Empresa_ven = " & empresa)
            ' Single quotes in obra are doubled so the value stays inside the SQL string literal.
            sql.Append("        AND Vendas.Obra_Ven = '" & Replace(obra, "'", "''") & "' ")
            sql.Append("        AND Vendas.Num_Ven = " & numVen)

            If executar Then
                lvenda.ExecuteSql(sql.ToString)
                Return String.Empty
            Else
                Return sql.ToString
            End If


        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same update as AlteraStatusUnidVendas, but the units are reached through VendasRecebidas and
    ''' ItensRecebidas. A sale recorded in both tables therefore needs both calls.
    ''' </summary>
    Public Function AlteraStatusUnidVendasRec(empresa As Short, obra As String, numVen As Double, statusUnid As Short, executar As Boolean) As String
        Dim ret As String = String.Empty
        Dim lvenda As New VendasRecebidas
        Dim sql As New System.Text.StringBuilder
        Try
            sql.Append(" UPDATE UnidadePer ")
            sql.Append(" SET    UnidadePer.Vendido_unid = " & statusUnid)
            sql.Append(" FROM   VendasRecebidas ")
            sql.Append("       INNER JOIN ItensRecebidas ")
            sql.Append("            ON  VendasRecebidas.Empresa_VRec = ItensRecebidas.Empresa_Itr ")
            sql.Append("            AND VendasRecebidas.Obra_VRec = ItensRecebidas.Obra_Itr ")
            sql.Append("            AND VendasRecebidas.Num_VRec = ItensRecebidas.NumVend_Itr ")
            sql.Append("       INNER JOIN UnidadePer ")
            sql.Append("            ON  ItensRecebidas.Produto_Itr = UnidadePer.Prod_unid ")
            sql.Append("            AND ItensRecebidas.CodPerson_Itr = UnidadePer.NumPer_unid ")
            sql.Append("            AND ItensRecebidas.Empresa_Itr = UnidadePer.Empresa_unid ")
            sql.Append(" WHERE  VendasRecebidas.Empresa_VRec = " & empresa)
            sql.Append("        AND VendasRecebidas.Obra_VRec = '" & Replace(obra, "'", "''") & "' ")
            sql.Append("        AND VendasRecebidas.Num_VRec = " & numVen)

            If executar Then
                lvenda.ExecuteSql(sql.ToString)
                Return String.Empty
            Else
                Return sql.ToString
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Writes statusVen to Status_VRec of the VendasRecebidas row keyed by number, obra and
    ''' company. executar works as it does in the unit builders.
    ''' </summary>
    Public Function AlterarStatusVendaQuitado(empresa As Short, obra As String, numVen As Double, _
                                      statusVen As Short, executar As Boolean) As String
        Dim sql As New System.Text.StringBuilder
        Dim lvenda As New VendasRecebidas
        Try
            sql.Append(" UPDATE VendasRecebidas SET ")
            sql.Append(" VendasRecebidas.Status_VRec = " & statusVen)
            sql.Append(" WHERE VendasRecebidas.Num_VRec = " & numVen)
            sql.Append("        AND VendasRecebidas.Obra_VRec = '" & Replace(obra, "'", "''") & "' ")
            sql.Append("        AND VendasRecebidas.Empresa_VRec = " & empresa)

            If executar Then
                lvenda.ExecuteSql(sql.ToString)
                Return String.Empty
            Else
                Return sql.ToString
            End If


        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Counterpart of AlterarStatusVendaQuitado for Vendas.Status_Ven, with the same key and the
    ''' same executar rule.
    ''' </summary>
    Public Function AlterarStatusVendaNormal(empresa As Short, obra As String, numVen As Double, _
                                      statusVen As Short, executar As Boolean) As String
        Dim sql As New System.Text.StringBuilder
        Dim lvenda As New Vendas
        Try
            sql.Append(" UPDATE Vendas SET ")
            sql.Append(" Vendas.Status_Ven = " & statusVen)
            sql.Append(" WHERE Vendas.Num_Ven = " & numVen)
            sql.Append("        AND Vendas.Obra_Ven = '" & Replace(obra, "'", "''") & "' ")
            sql.Append("        AND Vendas.Empresa_Ven = " & empresa)

            If executar Then
                lvenda.ExecuteSql(sql.ToString)
                Return String.Empty
            Else
                Return sql.ToString
            End If


        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub AlteraStatusVenda(empresa As Integer, obra As String, numVenda As Integer, quitada As Boolean, Optional ByVal quitarAluguel As Boolean = False, Optional ByVal executar As Boolean = False, Optional ByVal usuario As String = "")
        Dim statusVenda As Byte
        Dim ultstatus As Byte
        Dim atualizarUnidade As Boolean
        Try
            ' statusVenda, ultstatus and atualizarUnidade come from this call; nothing else in
            ' this method assigns them.
            Call BuscaStatusVenPerson(CShort(empresa), obra, numVenda, quitada, quitarAluguel, statusVenda, ultstatus, atualizarUnidade)

            'Grava Historico
            If atualizarUnidade Then

                ' One history row is written per sale item, skipping items whose CodPerson_Itv
                ' is -1. Each row records ultstatus, the same value the units receive below.
                ' These rows are written only when executar is True.
                If executar Then
                    ' Loads the sale's items with the Where fields combined by AND, filtered by
                    ' company, obra and sale number.
                    Dim venda As ItensVenda

                    venda = New ItensVenda()
                    venda.Where.Empresa_itv.Value = empresa
                    venda.Where.Obra_Itv.Value = obra
                    venda.Where.NumVend_Itv.Value = numVenda
                    venda.Where.CodPerson_Itv.Operator = Talledex.UAU.DAL.WhereParameter.Operand.Different
                    venda.Where.CodPerson_Itv.Value = "-1"
                    venda.Query.Load("AND")
                    ' The loop walks DefaultView until EOF. The MoveNext at the end of each pass
                    ' is what advances it, so without it the loop would never leave the first
                    ' item.
                    Do Until venda.DefaultView.EOF
                        Dim historicoAlterarStatusPessoa As HistStatusPersonInfo = New HistStatusPersonInfo()
                        historicoAlterarStatusPessoa.NumProd_hst = CInt(venda.DefaultView.Fields("Produto_itv").Value)
                        historicoAlterarStatusPessoa.NumPer_hst = CInt(venda.DefaultView.Fields("CodPerson_Itv").Value)
                        historicoAlterarStatusPessoa.Empresa_hst = CShort(venda.DefaultView.Fields("Empresa_itv").Value)
                        historicoAlterarStatusPessoa.Login_hst = usuario
                        ' Each row takes its own Date.Now, so the rows from one call can differ
                        ' slightly in time.
                        historicoAlterarStatusPessoa.DtAlt_hst = Date.Now
                        ' Left caps the note at 50 characters; this fixed text is shorter, so it
                        ' is stored whole.
                        historicoAlterarStatusPessoa.Obs_hst = Left("Recebimento de parcelas", 50)
                        historicoAlterarStatusPessoa.UltStatus_hst = ultstatus

                        ' A new GerPersonalizacoes is created for each item.
                        Dim gerPersonalizacoes As GerPersonalizacoes = New GerPersonalizacoes()
                        gerPersonalizacoes.GravarDadosHitoricoAlteracaoStatusPersonalizacao(historicoAlterarStatusPessoa)
                        venda.DefaultView.MoveNext()
                    Loop
                End If

                ' Units are updated through both sale tables with ultstatus, the same value the
                ' history rows record.
                AlteraStatusUnidVendas(CShort(empresa), obra, numVenda, ultstatus, executar)
                AlteraStatusUnidVendasRec(CShort(empresa), obra, numVenda, ultstatus, executar)
            End If

            ' Status_VRec always receives statusVenda, even when atualizarUnidade is False.
            ' Vendas.Status_Ven is written only when the sale is not quitada.
            AlterarStatusVendaQuitado(CShort(empresa), obra, numVenda, statusVenda, executar)
            If Not quitada Then
                AlterarStatusVendaNormal(CShort(empresa), obra, numVenda, statusVenda, executar)
            End If

        Catch ex As Exception
            Throw

        End Try
    End Sub


End Class
