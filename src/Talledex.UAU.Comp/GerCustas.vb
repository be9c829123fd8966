' Builds and runs SQL text that reads cost charges ("custas") and installment data for a sale, a
' property unit and its owners. Most methods build a query with StringBuilder, load it through an
' entity's LoadSqlRecordset into an ADO-style Recordset, and turn the first row into a scalar, a
' flag or formatted text. MontaConsultaCustas only returns query text for a chosen
' EnumConsultaCusta, and RetornarValorParcela runs one of those queries. Open installments are
' read from ContasReceber and paid ones from Recebidas, often joined by UNION. Every text value
' goes through EscaparAspas before it is quoted, and numbers are written directly.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB.CommandTypeEnum

''' <summary>
''' The class has no fields, so instances keep no state between calls. Each method creates its own
''' entity and StringBuilder, so calls can come in any order.
''' </summary>
Public Class GerCustas

#Region "Enuns"

    ''' <summary>
    ''' No member has an explicit value, so they number 0 to 3 in the order written.
    ''' </summary>
    Enum EnumTipoLancamentoCustas
        LancamentoNoContrato
        DescontoDeCusta
        LancamentoNoImovel
        LancamentoDeRetencaoDeAluguel
    End Enum

    ''' <summary>
    ''' COM visibility exposes the numeric values to COM callers. With no explicit values they run
    ''' from 0 (ParcelasReceberRecebidasContrato) to 7 (PrimeiraParcelaGrupo), so inserting or
    ''' reordering members changes the numbers those callers pass in.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(True)>
    Enum EnumConsultaCusta
        ParcelasReceberRecebidasContrato
        ParcelasReceberRecebidasDesconto
        DescontoCusta
        LancamentoImovel
        ProprietarioImovel
        LancamentoProprietario
        RecebidasCalculoParcelaAcerto
        PrimeiraParcelaGrupo
    End Enum


#End Region

    ''' <summary>
    ''' Doubles every single quote so a text value stays one SQL literal inside the '{0}' wrappers
    ''' used below. For example O'Brien becomes O''Brien. Nothing is returned unchanged, and numbers
    ''' never pass through here.
    ''' </summary>
    Private Shared Function EscaparAspas(ByVal valor As String) As String
        If valor Is Nothing Then Return valor
        Return valor.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Loads one CustasTipo row by its primary key into a new entity and returns that entity. A
    ''' load failure is rethrown to the caller.
    ''' </summary>
    Function ConsultarCustasTipoPorChave(ByVal numCustasTipo As Int32) As CustasTipo
        Dim contasPagar As New CustasTipo
        Try
            contasPagar.LoadByPrimaryKey(numCustasTipo)
            Return contasPagar
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads CustasTipo rows through the entity's Query object, passing "AND" as the conjunction.
    ''' No filter is set on the query here.
    ''' </summary>
    Public Function BuscaTiposDeCustas() As CustasTipo
        Dim ListagemCustas As New CustasTipo
        Try
            ListagemCustas.Query.Load("AND")
            Return ListagemCustas
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns value, type description and code of the cost discounts recorded for one installment
    ''' of a sale, identified by company, work, sale, installment, general installment and type.
    ''' </summary>
    Function ConsultarDescontoCustas(ByVal codEmpresa As Short, ByVal codObra As String, ByVal numVenda As Int32,
                                     ByVal numParcela As Int32, ByVal NumParcelaGer As Int32,
                                     ByVal tipo As String) As UAUADODB.Recordset
        Dim descontoCustas As New DescontoCustas
        Dim sql As New StringBuilder

        Try
            sql.AppendLine("SELECT ValCustas_Dct AS Valor, ")
            sql.AppendLine("       Descr_Ctp  AS Descricao, ")
            sql.AppendLine("       Num_Dct AS Codigo ")
            sql.AppendLine("FROM   DescontoCustas ")
            ' The INNER JOIN keeps only discounts whose NumCtp_Dct matches an existing CustasTipo
            ' row.
            sql.AppendLine("       INNER JOIN CustasTipo   ")
            sql.AppendLine("            ON  NumCtp_Dct = Num_Ctp ")
            ' Numeric keys are formatted straight into the text. The two text keys go through
            ' EscaparAspas before being placed inside quotes.
            sql.AppendFormat("WHERE  Empresa_Dct = {0} ", codEmpresa)
            sql.AppendFormat("       AND Obra_Dct = '{0}' ", EscaparAspas(codObra))
            sql.AppendFormat("       AND NumVend_Dct = {0} ", numVenda)
            sql.AppendFormat("       AND NumParc_Dct = {0} ", numParcela)
            sql.AppendFormat("       AND NumParcGer_Dct = {0} ", NumParcelaGer)
            sql.AppendFormat("       AND Tipo_Dct = '{0}' ", EscaparAspas(tipo))
            Return descontoCustas.LoadSqlRecordset(sql.ToString, Nothing, adCmdStoredProc)
        Catch ex As Exception
            Throw ex
        End Try


    End Function

#Region "Consultas"

    ''' <summary>
    ''' Returns SQL text and runs nothing; the caller loads it with adCmdText, as
    ''' RetornarValorParcela does. Each EnumConsultaCusta member has its own Case and uses only some
    ''' of the optional arguments. For example, the LancamentoImovel, ProprietarioImovel and
    ''' LancamentoProprietario cases filter by company, product and personalization instead of work
    ''' and sale. An argument left at its default is still written into the filter, as 0 or an empty
    ''' quoted value.
    ''' </summary>
    Public Function MontaConsultaCustas(ByVal TipoConsulta As EnumConsultaCusta, ByVal lngEmpresa% _
                         , Optional ByVal strObra$ = "", Optional ByVal lngNumVenda% = 0 _
                         , Optional ByVal lngParcela% = 0, Optional ByVal lngParcelaGer% = 0 _
                         , Optional ByVal strTipoParcela$ = "", Optional ByVal lngProduto% = 0 _
                         , Optional ByVal lngNumPerson% = 0, Optional ByVal lngNumLancImovel% = 0 _
                         , Optional ByVal lngGrupoParc% = 0) As Object
        Dim sql As New System.Text.StringBuilder
        Try
            ' Every member of EnumConsultaCusta has a Case below. The value after each Append goes
            ' onto the same line as its operator, and AppendLine ends that line.
            Select Case TipoConsulta
                ' Returns the full definition of an installment: charge flags, capitalization
                ' settings, due-date type, index, cost type and preferred receipt method. With
                ' lngGrupoParc above zero it reads every open installment of that group. Otherwise
                ' it reads one installment from ContasReceber and Recebidas together.
                Case EnumConsultaCusta.ParcelasReceberRecebidasContrato
                    ' The same concept appears under two aliases in several places, such as
                    ' ComoParc and FrequenciaVencimento, so callers can read the field under
                    ' either name.
                    sql.AppendLine(" SELECT Valor_Prc AS ValorParcela, ValDescontoCusta_Prc AS ValorDescontoCusta                                            ")
                    sql.AppendLine("      , GrupoIdx_Prc AS GrupoIdx, NumCtp_Prc AS NumCtp                                                                   ")
                    sql.AppendLine("      , ComoParc_Prc AS ComoParc, IdxReaj_Prc AS IdxReaj                                                                 ")
                    sql.AppendLine("      , Data_Prc AS DataParcela, DtIdxParc_Prc AS DtIdxParcela                                                           ")
                    sql.AppendLine("      , OrigemCusta_Prc AS OrigemCusta, CobrarJurosAtr_Prc AS CobrarJurosAtr                                             ")
                    sql.AppendLine("      , CobrarMulta_Prc AS CobrarMulta, CobrarCorrecao_Prc AS CobrarCorrecao                                             ")
                    sql.AppendLine("      , CobrarImposto_Prc AS CobrarImposto, CobrarCPMF_Prc AS CobrarCpmf                                                 ")
                    sql.AppendLine("      , CobrarTxAdm_Prc AS CobrarTxAdm, RepassarLocador_Prc AS RepassarLocador                                           ")
                    sql.AppendLine("      , TipoVenc.Descr_tv AS DescricaoVenc, Indices.Descr_idx AS DescricaoIndex                                          ")
                    sql.AppendLine("      , CustasTipo.Descr_Ctp AS DescricaoTipo, Cap_Prc AS Cap, CapJuros_Prc AS CapJuros                                  ")
                    sql.AppendLine("      , CapCorrecao_Prc As CapCorrecao, CapMulta_Prc As CapMulta, CapJurosAtr_Prc As CapJurosAtr                         ")
                    sql.AppendLine("      , CapCorrecaoAtr_Prc As CapCorrecaoAtr, CapAcrescimo_Prc As CapAcrescimo, CapDesconto_Prc As CapDesconto           ")
                    sql.AppendLine("      , CapDescontoAntec_Prc As CapDescontoAntec, CapTaxaBol_Prc As CapTaxaBol                                           ")
                    sql.AppendLine("      , CapDescontoCusta_Prc As CapDescontoCusta, TotParc_Prc As TotParc, GrupoParc_Prc As GrupoParc                     ")
                    sql.AppendLine("      , Obs_Prc, CapRepasse_Prc As CapRepasse, NumeroBanco_Prc As NumeroBanco, ContaBanco_Prc As ContaBanco              ")
                    sql.AppendLine("      , NumPcb_Prc As NumPcb, CarenciaAtraso_Prc As CarenciaAtraso, CarenciaAtrasoCorrecao_Prc As CarenciaAtrasoCorrecao ")
                    sql.AppendLine("      , CobrarJurosProRata_Prc As CobrarJurosProRata, CobrarJurosProRataPrimeiroMes_Prc As CobrarJurosProRataPrimeiroMes ")
                    sql.AppendLine("      , CapDescontoCondicional_Prc As CapDescontoCondicional                                                             ")
                    sql.AppendLine("      , NumParc_Prc As NumeroParcela, NumParcGer_Prc As NumeroParcelaGeral                                               ")
                    sql.AppendLine("      , ComoParc_Prc As FrequenciaVencimento                                                                             ")
                    sql.AppendLine("      , IdxReaj_Prc As IndiceReajuste                                                                                    ")
                    sql.AppendLine("      , DtIdxParc_Prc As DataInicioReajuste                                                                              ")
                    sql.AppendLine("      , CobrarJurosProRataPrimeiroMes_Prc As CobrarJurosPrimeiroPeriodo                                                  ")
                    sql.AppendLine("      , CarenciaAtraso_Prc As DiasCarenciaMultaJurosAtraso                                                               ")
                    sql.AppendLine("      , CarenciaAtrasoCorrecao_Prc As DiasCarenciaCorrecaoAtraso                                                         ")
                    sql.AppendLine("      , TotParcGrupo_prc AS TotalDeParcelasInformativo                                                                   ")
                    sql.AppendLine("      , NumMdrPreferencial_prc AS MeioPreferencialRec, Descricao_Mdr AS DescricaoMeioPreferencialRec                     ")
                    sql.AppendLine("  FROM ContasReceber                                                                                                     ")
                    ' TipoVenc and Indices use INNER JOIN, so an installment whose due-date type
                    ' or index code has no match is left out. Cost type and receipt method use
                    ' LEFT JOIN and can come back as NULL.
                    sql.AppendLine(" INNER JOIN TipoVenc                                                                                                     ")
                    sql.AppendLine("    ON ContasReceber.ComoParc_Prc = TipoVenc.cod_tv                                                                      ")
                    sql.AppendLine(" INNER JOIN Indices                                                                                                      ")
                    sql.AppendLine("    ON ContasReceber.IdxReaj_Prc = Indices.Cod_idx                                                                       ")
                    sql.AppendLine("  LEFT JOIN CustasTipo                                                                                                   ")
                    sql.AppendLine("    ON ContasReceber.NumCtp_Prc = CustasTipo.Num_Ctp                                                                     ")
                    sql.AppendLine("  LEFT JOIN MeiosDeRecebimento                                                                                          ")
                    sql.AppendLine("    ON MeiosDeRecebimento.Num_Mdr = ContasReceber.NumMdrPreferencial_prc                                                    ")
                    sql.Append("     WHERE Empresa_Prc    = ").AppendLine(lngEmpresa)
                    sql.Append("       And Obra_Prc       = ").AppendLine(String.Format("'{0}'", EscaparAspas(strObra)))
                    sql.Append("       AND NumVend_Prc    = ").AppendLine(lngNumVenda)
                    ' A group number above zero replaces the installment-number filter, so the
                    ' query returns all open installments of that group rather than one.
                    If lngGrupoParc > 0 Then
                        sql.Append("    AND GrupoParc_Prc = ").AppendLine(lngGrupoParc)
                    Else
                        sql.Append("    AND NumParc_Prc    = ").AppendLine(lngParcela)
                        sql.Append("   AND NumParcGer_Prc = ").AppendLine(lngParcelaGer)
                    End If
                    sql.Append("    AND Tipo_Prc       = ").AppendLine(String.Format("'{0}'", EscaparAspas(strTipoParcela)))
                    ' Only the single-installment form adds the paid side. With UNION the result
                    ' column names come from the first SELECT, so aliases such as TpoVencimento in
                    ' the second branch do not change field names. UNION also drops a paid row
                    ' identical to an open one.
                    If lngGrupoParc = 0 Then
                        sql.AppendLine(" UNION ")
                        ' A paid installment stores its amount in two parts, the main value and
                        ' the Conf value, so both are added for ValorParcela and for the cost
                        ' discount. For example, 100 plus 20 gives 120. Under standard SQL a NULL
                        ' in either part makes the sum NULL.
                        sql.AppendLine(" SELECT (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec) AS ValorParcela                                                  ")
                        sql.AppendLine("      , (Recebidas.ValDescontoCusta_Rec + Recebidas.ValDescontoCustaConf_Rec) AS ValorDescontoCusta                      ")
                        sql.AppendLine("      , GrupoIdx_Rec AS GrupoIdx, NumCtp_Rec AS NumCtp                                                                   ")
                        sql.AppendLine("      , ComoParc_Rec AS ComoParc, IdxReaj_Rec AS IdxReaj                                                                 ")
                        sql.AppendLine("      , DataVenci_Rec AS DataParcela, DtIdxParc_Rec AS DtIdxParcela                                                      ")
                        sql.AppendLine("      , OrigemCusta_Rec AS OrigemCusta, CobrarJurosAtr_Rec AS CobrarJurosAtr                                             ")
                        sql.AppendLine("      , CobrarMulta_Rec AS CobrarMulta, CobrarCorrecao_Rec AS CobrarCorrecao                                             ")
                        sql.AppendLine("      , CobrarImposto_Rec AS CobrarImposto, CobrarCPMF_Rec AS CobrarCpmf                                                 ")
                        sql.AppendLine("      , CobrarTxAdm_Rec AS CobrarTxAdm, RepassarLocador_Rec AS RepassarLocador                                           ")
                        sql.AppendLine("      , TipoVenc.Descr_tv AS TpoVencimento, Indices.Descr_idx AS DescricaoIndex                                          ")
                        sql.AppendLine("      , CustasTipo.Descr_Ctp AS DescricaoTipo                                                                            ")
                        sql.AppendLine("      , Cap_Rec AS Cap, CapJuros_Rec AS CapJuros, CapCorrecao_Rec AS CapCorrecao                                         ")
                        sql.AppendLine("      , CapMulta_Rec AS CapMulta, CapJurosAtr_Rec AS CapJurosAtr, CapCorrecaoAtr_Rec AS CapCorrecaoAtr                   ")
                        sql.AppendLine("      , CapAcrescimo_Rec AS CapAcrescimo, CapDesconto_Rec AS CapDesconto                                                 ")
                        sql.AppendLine("      , CapDescontoAntec_Rec AS CapDescontoAntec, CapTaxaBol_Rec As CapTaxaBol                                           ")
                        sql.AppendLine("      , CapDescontoCusta_Rec As CapDescontoCusta, TotParc_Rec AS TotParc, GrupoParc_Rec AS GrupoParc                     ")
                        sql.AppendLine("      , Obs_Rec, CapRepasse_Rec AS CapRepasse, NumeroBanco_Rec AS NumeroBanco, ContaBanco_Rec AS ContaBanco              ")
                        sql.AppendLine("      , NumPcb_Rec AS NumPcb, CarenciaAtraso_Rec AS CarenciaAtraso, CarenciaAtrasoCorrecao_Rec AS CarenciaAtrasoCorrecao ")
                        sql.AppendLine("      , CobrarJurosProRata_Rec AS CobrarJurosProRata, CobrarJurosProRataPrimeiroMes_Rec AS CobrarJurosProRataPrimeiroMes ")
                        sql.AppendLine("      , CapDescontoCondicional_Rec AS CapDescontoCondicional                                                             ")
                        sql.AppendLine("      , NumParc_Rec AS NumeroParcela, NumParcGer_Rec as NumeroParcelaGeral                                               ")
                        sql.AppendLine("      , ComoParc_Rec AS FrequenciaVencimento                                                                             ")
                        sql.AppendLine("      , IdxReaj_Rec AS IndiceReajuste                                                                                    ")
                        sql.AppendLine("      , DtIdxParc_Rec AS DataInicioReajuste                                                                              ")
                        sql.AppendLine("      , CobrarJurosProRataPrimeiroMes_Rec AS CobrarJurosPrimeiroPeriodo                                                  ")
                        sql.AppendLine("      , CarenciaAtraso_Rec AS DiasCarenciaMultaJurosAtraso                                                               ")
                        sql.AppendLine("      , CarenciaAtrasoCorrecao_Rec AS DiasCarenciaCorrecaoAtraso                                                         ")
                        sql.AppendLine("      , TotParcGrupo_Rec AS TotalDeParcelasInformativo                                                                   ")
                        sql.AppendLine("      , NumMdrPreferencial_rec AS MeioPreferencialRec, Descricao_Mdr AS DescricaoMeioPreferencialRec                     ")
                        sql.AppendLine("  FROM Recebidas                                                                                                         ")
                        sql.AppendLine(" INNER JOIN TipoVenc                                                                                                     ")
                        sql.AppendLine("    ON Recebidas.ComoParc_Rec = TipoVenc.cod_tv                                                                          ")
                        sql.AppendLine(" INNER JOIN Indices                                                                                                      ")
                        sql.AppendLine("    ON Recebidas.IdxReaj_Rec = Indices.Cod_idx                                                                           ")
                        sql.AppendLine("  LEFT JOIN CustasTipo                                                                                                   ")
                        sql.AppendLine("    ON Recebidas.NumCtp_Rec = CustasTipo.Num_Ctp                                                                         ")
                        sql.AppendLine("  LEFT JOIN MeiosDeRecebimento                                                                                          ")
                        sql.AppendLine("   ON MeiosDeRecebimento.Num_Mdr = Recebidas.NumMdrPreferencial_rec                                                        ")
                        sql.Append("     WHERE Empresa_Rec    = ").AppendLine(lngEmpresa)
                        sql.Append("       AND Obra_Rec       = ").AppendLine(String.Format("'{0}'", EscaparAspas(strObra)))
                        sql.Append("       AND NumVend_Rec    = ").AppendLine(lngNumVenda)
                        sql.Append("       AND NumParc_Rec    = ").AppendLine(lngParcela)
                        sql.Append("       AND NumParcGer_Rec = ").AppendLine(lngParcelaGer)
                        sql.Append("       AND Tipo_Rec       = ").AppendLine(String.Format("'{0}'", EscaparAspas(strTipoParcela)))
                    End If
                    ' ORDER BY is added only in group mode, where there is no UNION, and it can
                    ' use the NumeroParcela alias. In the single-installment form row order is
                    ' left to the database.
                    If lngGrupoParc > 0 Then
                        sql.AppendLine("    ORDER BY NumeroParcela ASC")
                    End If
                ' Returns the cost discount and the installment value of one installment from both
                ' tables. TabelaParc is 0 for a ContasReceber row and 1 for a Recebidas row, so
                ' the caller can tell where each row came from.
                Case EnumConsultaCusta.ParcelasReceberRecebidasDesconto
                    sql.AppendLine(" SELECT ContasReceber.ValDescontoCusta_Prc AS ValorDescontoCusta,                                    ")
                    sql.AppendLine("        ContasReceber.Valor_Prc AS ValorParcela, 0 AS TabelaParc                                     ")
                    sql.AppendLine("   FROM ContasReceber                                                                                ")
                    sql.Append("      WHERE Empresa_Prc     =                                                                            ").AppendLine(lngEmpresa)
                    sql.Append("        AND Obra_Prc       =                                                                             ").AppendLine(String.Format("'{0}'", EscaparAspas(strObra)))
                    sql.Append("        AND NumVend_Prc    =                                                                             ").AppendLine(lngNumVenda)
                    sql.Append("        AND NumParc_Prc    =                                                                             ").AppendLine(lngParcela)
                    sql.Append("        AND NumParcGer_Prc =                                                                             ").AppendLine(lngParcelaGer)
                    sql.Append("        AND Tipo_Prc       =                                                                             ").AppendLine(String.Format("'{0}'", EscaparAspas(strTipoParcela)))
                    sql.AppendLine("         UNION                                                                                       ")
                    ' The discount on the paid side is the main part plus the Conf part, added in
                    ' the same way as in the contract query.
                    sql.AppendLine(" SELECT  (Recebidas.ValDescontoCusta_Rec + Recebidas.ValDescontoCustaConf_Rec) AS ValorDescontoCusta ")
                    ' ValorParcela is the net amount actually received: main additions (value,
                    ' installment interest, correction, increment, slip fee, fine, late interest,
                    ' late correction) minus main deductions (discount, cost discount, tax
                    ' discount, conditional discount), plus the same calculation over the Conf
                    ' columns. For example, value 100 and interest 10 minus discount 5 and cost
                    ' discount 3 gives 102 when every Conf column is 0.
                    sql.AppendLine(", (((Recebidas.Valor_Rec                                                                             ")
                    sql.AppendLine("    + Recebidas.VlJurosParc_Rec                                                                      ")
                    sql.AppendLine(" + Recebidas.VlCorrecao_Rec                                                                          ")
                    sql.AppendLine("    + Recebidas.VlAcres_Rec                                                                          ")
                    sql.AppendLine(" + Recebidas.VlTaxaBol_Rec                                                                           ")
                    sql.AppendLine("    + Recebidas.VlMulta_Rec                                                                          ")
                    sql.AppendLine(" + Recebidas.VlJuros_Rec                                                                             ")
                    sql.AppendLine("    + Recebidas.VlCorrecaoAtr_Rec                                                                    ")
                    sql.AppendLine(")                                                                                                    ")
                    sql.AppendLine("  -                                                                                                  ")
                    sql.AppendLine("(                                                                                                    ")
                    sql.AppendLine("      Recebidas.VlDesconto_Rec                                                                       ")
                    sql.AppendLine(" + Recebidas.ValDescontoCusta_rec                                                                    ")
                    sql.AppendLine("    + Recebidas.ValDescontoImposto_Rec                                                               ")
                    sql.AppendLine(" + Recebidas.ValDescontoCondicional_rec                                                              ")
                    sql.AppendLine(" )) + ((Recebidas.ValorConf_Rec                                                                      ")
                    sql.AppendLine(" + Recebidas.VlJurosParcConf_Rec                                                                     ")
                    sql.AppendLine("    + Recebidas.VlCorrecaoConf_Rec                                                                   ")
                    sql.AppendLine(" + Recebidas.VlAcresConf_Rec                                                                         ")
                    sql.AppendLine("    + Recebidas.VlTaxaBolConf_Rec                                                                    ")
                    sql.AppendLine(" + Recebidas.VlMultaConf_Rec                                                                         ")
                    sql.AppendLine("    + Recebidas.VlJurosConf_Rec                                                                      ")
                    sql.AppendLine(" + Recebidas.VlCorrecaoAtrConf_Rec)                                                                  ")
                    sql.AppendLine("  -                                                                                                  ")
                    sql.AppendLine("(Recebidas.VlDescontoConf_Rec                                                                        ")
                    sql.AppendLine("    + Recebidas.ValDescontoCustaConf_Rec                                                             ")
                    sql.AppendLine(" + Recebidas.ValDescontoImpostoConf_rec                                                              ")
                    sql.AppendLine("    + Recebidas.ValDescontoCondicionalConf_rec                                                       ")
                    sql.AppendLine("))) As ValorParcela                                                                                  ")
                    sql.AppendLine("      , 1 As TabelaParc                                                                              ")
                    sql.AppendLine(" FROM Recebidas                                                                                      ")
                    sql.Append("      WHERE Empresa_Rec     =                                                                            ").AppendLine(lngEmpresa)
                    sql.Append("      And Obra_Rec          =                                                                            ").AppendLine(String.Format("'{0}'", EscaparAspas(strObra)))
                    sql.Append("      And NumVend_Rec       =                                                                            ").AppendLine(lngNumVenda)
                    sql.Append("         AND NumParc_Rec    =                                                                            ").AppendLine(lngParcela)
                    sql.Append("      And NumParcGer_Rec    =                                                                            ").AppendLine(lngParcelaGer)
                    sql.Append("      And Tipo_Rec          =                                                                            ").AppendLine(String.Format("'{0}'", EscaparAspas(strTipoParcela)))
                ' Returns every DescontoCustas column for one installment plus the cost-type
                ' description. Discounts without a matching CustasTipo are dropped by the INNER
                ' JOIN.
                Case EnumConsultaCusta.DescontoCusta
                    sql.AppendLine(" SELECT DescontoCustas.*, CustasTipo.Descr_Ctp           ")
                    sql.AppendLine("   FROM DescontoCustas                                   ")
                    sql.AppendLine("  INNER JOIN CustasTipo                                  ")
                    sql.AppendLine("     ON DescontoCustas.NumCtp_Dct = CustasTipo.Num_Ctp   ")
                    sql.Append("      WHERE Empresa_Dct =                                    ").AppendLine(lngEmpresa)
                    sql.Append("        And Obra_Dct =                                       ").AppendLine(String.Format("'{0}'", EscaparAspas(strObra)))
                    sql.Append("        And NumVend_Dct =                                    ").AppendLine(lngNumVenda)
                    sql.Append("        AND NumParc_Dct =                                    ").AppendLine(lngParcela)
                    sql.Append("        And NumParcGer_Dct =                                 ").AppendLine(lngParcelaGer)
                    sql.Append("        AND Tipo_Dct =                                       ").AppendLine(String.Format("'{0}'", EscaparAspas(strTipoParcela)))
                ' Lists the cost entries of one property unit (company, product, personalization)
                ' with their owner-division data. Each entry joins to its division rows through
                ' CustaProprietarioCustaImovel. DISTINCT merges rows that repeat, but an entry
                ' still shows more than once if its divisions differ in status, history or
                ' complement. Rows come sorted by entry number.
                Case EnumConsultaCusta.LancamentoImovel
                    sql.AppendLine(" SELECT DISTINCT CustasImovel.Empresa_cim, CustasImovel.Prod_cim                            ")
                    sql.AppendLine("      , CustasImovel.NumPer_cim, CustasImovel.Num_cim, CustasImovel.ValCustaTotal_cim       ")
                    sql.AppendLine("      , CustasImovel.CobrarTxAdm_cim, CustasImovel.CobrarCPMF_cim, CustasImovel.NumCtp_cim  ")
                    sql.AppendLine("      , CustasImovel.CobrarImposto_cim, CustasImovel.UsrCad_cim, CustasImovel.DataCad_cim   ")
                    sql.AppendLine("      , CustasProprietarioDivisao.Status_cpd, CustasTipo.Descr_Ctp, CustasImovel.Obs_cim    ")
                    sql.AppendLine("      , CustasImovel.CapRepasse_cim, CustasProprietarioDivisao.HistLancRec_cpd              ")
                    sql.AppendLine("      , CustasProprietarioDivisao.Complemento_cpd                                           ")
                    sql.AppendLine(" FROM  CustasImovel                                                                         ")
                    ' The link table is matched on the full five-part key on each side. Dropping
                    ' one of these conditions would multiply rows across entries or owners.
                    sql.AppendLine(" INNER JOIN CustaProprietarioCustaImovel                                                    ")
                    sql.AppendLine("    ON CustasImovel.Empresa_cim = CustaProprietarioCustaImovel.Empresa_cpci                 ")
                    sql.AppendLine("   AND CustasImovel.Prod_cim = CustaProprietarioCustaImovel.Prod_cpci                       ")
                    sql.AppendLine("   AND CustasImovel.NumPer_cim = CustaProprietarioCustaImovel.NumPer_cpci                   ")
                    sql.AppendLine("   AND CustasImovel.Num_cim = CustaProprietarioCustaImovel.NumCim_cpci                      ")
                    sql.AppendLine(" INNER JOIN CustasProprietarioDivisao                                                       ")
                    sql.AppendLine("    ON CustaProprietarioCustaImovel.Empresa_cpci = CustasProprietarioDivisao.Empresa_cpd    ")
                    sql.AppendLine("   AND CustaProprietarioCustaImovel.Prod_cpci = CustasProprietarioDivisao.Prod_cpd          ")
                    sql.AppendLine("   AND CustaProprietarioCustaImovel.NumPer_cpci = CustasProprietarioDivisao.NumPer_cpd      ")
                    sql.AppendLine("   AND CustaProprietarioCustaImovel.CodPesCpd_cpci = CustasProprietarioDivisao.CodPes_cpd   ")
                    sql.AppendLine("   AND CustaProprietarioCustaImovel.NumCpd_cpci = CustasProprietarioDivisao.Num_cpd         ")
                    sql.AppendLine(" INNER JOIN CustasTipo                                                                      ")
                    sql.AppendLine("    ON CustasImovel.NumCtp_cim = CustasTipo.Num_Ctp                                         ")
                    sql.Append("     WHERE CustasImovel.Empresa_cim = ").AppendLine(lngEmpresa)
                    sql.Append("       AND CustasImovel.Prod_cim = ").AppendLine(lngProduto)
                    sql.Append("       AND CustasImovel.NumPer_cim = ").AppendLine(lngNumPerson)
                    sql.Append("     ORDER BY CustasImovel.Num_Cim")
                ' Lists the owners of a unit with their share, CPMF flag and administration-fee
                ' rate. The share is repeated as PorcProprietario_cpd and the current server time
                ' as DataRepasse_cpd, so the rows carry the same column names as owner-division
                ' rows.
                Case EnumConsultaCusta.ProprietarioImovel
                    sql.AppendLine("Select Distinct CodPes_unp, PorcImovel_unp, CobrarCPMF_unp, PorcTaxaAdm_udt,            ")
                    sql.AppendLine("PorcImovel_unp as PorcProprietario_cpd, GETDATE() AS DataRepasse_cpd, Pessoas.Nome_pes  ")
                    sql.AppendLine(" FROM UnidadeProprietario                                                               ")
                    sql.AppendLine("INNER JOIN Pessoas                                                                      ")
                    sql.AppendLine("   On UnidadeProprietario.CodPes_unp = Pessoas.cod_pes                                  ")
                    sql.AppendLine("INNER JOIN UnidadeDetalhe                                                               ")
                    sql.AppendLine("   On UnidadeProprietario.Empresa_unp = UnidadeDetalhe.Empresa_udt                      ")
                    sql.AppendLine("  And UnidadeProprietario.Prod_unp = UnidadeDetalhe.Prod_udt                            ")
                    sql.AppendLine("  And UnidadeProprietario.NumPer_unp = UnidadeDetalhe.NumPer_udt                        ")
                    sql.Append("    WHERE Empresa_unp =                                                                     ").AppendLine(lngEmpresa)
                    sql.Append("      And Prod_unp =                                                                        ").AppendLine(lngProduto)
                    sql.Append("      And NumPer_unp =                                                                      ").AppendLine(lngNumPerson)
                    ' Only unit details whose TipoContrato_udt is 1 or 2 are included.
                    sql.Append("      And TipoContrato_udt In(1, 2)                                                         ")
                ' Returns one row per current owner of the unit for the cost entry
                ' lngNumLancImovel, joined to that owner's division values when they exist.
                Case EnumConsultaCusta.LancamentoProprietario
                    sql.AppendLine("Select UnidadeProprietarioImovel.*, Pessoas.nome_pes, PorcProprietario_cpd, DataRepasse_cpd")
                    ' COALESCE turns a missing division value into 0, so an owner with no division
                    ' yet shows zero amounts instead of NULL.
                    sql.AppendLine("    , COALESCE(CustasProprietarioDivisao.ValCustas_cpd, 0) As ValCustas_cpd                ")
                    sql.AppendLine("    , COALESCE(CustasProprietarioDivisao.ValTxAdm_cpd, 0) As ValTxAdm_cpd                  ")
                    sql.AppendLine("    , COALESCE(CustasProprietarioDivisao.ValCPMF_cpd, 0) As ValCPMF_cpd                    ")
                    sql.AppendLine("    , COALESCE(UnidadeProprietarioImovel.PorcImovel_unp, 0) As PorcImovel_unp              ")
                    sql.AppendLine("    , CapRepasse_cpd, HistLancRec_cpd, Complemento_cpd, PorcTaxaAdm_cpd, TipoLanc_cpd      ")
                    sql.AppendLine(" FROM CustasProprietarioDivisao                                                            ")
                    sql.AppendLine(" INNER JOIN CustaProprietarioCustaImovel                                                   ")
                    sql.AppendLine("    On CustasProprietarioDivisao.Empresa_cpd = CustaProprietarioCustaImovel.Empresa_cpci   ")
                    sql.AppendLine("   And CustasProprietarioDivisao.Prod_cpd = CustaProprietarioCustaImovel.Prod_cpci         ")
                    sql.AppendLine("   And CustasProprietarioDivisao.NumPer_cpd = CustaProprietarioCustaImovel.NumPer_cpci     ")
                    sql.AppendLine("   And CustasProprietarioDivisao.CodPes_cpd = CustaProprietarioCustaImovel.CodPesCpd_cpci  ")
                    sql.AppendLine("   And CustasProprietarioDivisao.Num_cpd = CustaProprietarioCustaImovel.NumCpd_cpci        ")
                    ' The RIGHT JOIN keeps every owner returned by the inner query, including
                    ' owners with no CustaProprietarioCustaImovel row. For those owners
                    ' PorcProprietario_cpd, DataRepasse_cpd and the other uncoalesced division
                    ' columns are NULL.
                    sql.AppendLine("     RIGHT JOIN (                                                                          ")
                    ' The derived table pairs the unit's owners with the chosen cost entry, so
                    ' each row is one owner of that entry. If lngNumLancImovel matches no entry of
                    ' the unit, the result is empty.
                    sql.AppendLine(" Select Empresa_unp, Prod_unp, NumPer_unp                                                  ")
                    sql.AppendLine("      , CodPes_unp, PorcImovel_unp, CobrarCPMF_unp, Num_cim, CapRepasse_cim                ")
                    sql.AppendLine("      , Obs_cim, NumCtp_cim, Descr_Ctp                                                     ")
                    sql.AppendLine("  FROM CustasImovel                                                                        ")
                    sql.AppendLine(" INNER JOIN UnidadeProprietario                                                            ")
                    sql.AppendLine("    On CustasImovel.Empresa_cim = UnidadeProprietario.Empresa_unp                          ")
                    sql.AppendLine("   And CustasImovel.Prod_cim = UnidadeProprietario.Prod_unp                                ")
                    sql.AppendLine("   And CustasImovel.NumPer_cim = UnidadeProprietario.NumPer_unp                            ")
                    sql.AppendLine(" INNER JOIN CustasTipo                                                                     ")
                    sql.AppendLine("    On CustasImovel.NumCtp_cim = CustasTipo.Num_Ctp                                        ")
                    sql.Append("     WHERE UnidadeProprietario.Empresa_unp =                                                   ").AppendLine(lngEmpresa)
                    sql.Append("       And UnidadeProprietario.Prod_unp =                                                      ").AppendLine(lngProduto)
                    sql.Append("       And UnidadeProprietario.NumPer_unp =                                                    ").AppendLine(lngNumPerson)
                    sql.Append("       And CustasImovel.Num_cim =                                                              ").AppendLine(lngNumLancImovel)
                    sql.AppendLine(") UnidadeProprietarioImovel                                                                ")
                    sql.AppendLine("    On CustaProprietarioCustaImovel.Empresa_cpci = UnidadeProprietarioImovel.Empresa_unp   ")
                    sql.AppendLine("   And CustaProprietarioCustaImovel.Prod_cpci = UnidadeProprietarioImovel.Prod_unp         ")
                    sql.AppendLine("   And CustaProprietarioCustaImovel.NumPer_cpci = UnidadeProprietarioImovel.NumPer_unp     ")
                    sql.AppendLine("   And CustaProprietarioCustaImovel.CodPesCpd_cpci = UnidadeProprietarioImovel.CodPes_unp  ")
                    sql.AppendLine("   And CustaProprietarioCustaImovel.NumCim_cpci = UnidadeProprietarioImovel.Num_cim        ")
                    ' The INNER JOIN to Pessoas removes owners without a matching person record.
                    sql.AppendLine(" INNER JOIN Pessoas                                                                        ")
                    sql.AppendLine("    On UnidadeProprietarioImovel.CodPes_Unp = Pessoas.Cod_pes                              ")
                ' Returns every paid installment of the sale, newest Data_Rec first, with
                ' TotParcel added. TotParcel is value plus correction plus installment interest,
                ' each counted for both the main and the Conf part. For example, 100 + 5 + 2 with
                ' all Conf parts 0 gives 107. Fines, discounts and other columns are not included
                ' in it.
                Case EnumConsultaCusta.RecebidasCalculoParcelaAcerto
                    sql.AppendLine(" Select ( (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)")
                    sql.AppendLine(" + (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec) ")
                    sql.AppendLine(" + (Recebidas.VlJurosParc_Rec + Recebidas.VlJurosParcConf_Rec) ) As TotParcel,")
                    sql.AppendLine(" Recebidas.*")
                    sql.AppendLine(" FROM Recebidas ")
                    sql.Append(" WHERE  Recebidas.Empresa_Rec = ").AppendLine(lngEmpresa)
                    sql.Append("    And Recebidas.Obra_Rec    = ").AppendLine(String.Format("'{0}'", EscaparAspas(strObra)))
                    sql.Append("    AND Recebidas.NumVend_Rec = ").AppendLine(lngNumVenda)
                    sql.AppendLine(" ORDER BY Recebidas.Data_Rec DESC ")
                ' Returns the lowest open installment number of the group with its informational
                ' total and due date. TOP 1 after the ascending sort picks that first row. If the
                ' group has no open installments, the result is empty.
                Case EnumConsultaCusta.PrimeiraParcelaGrupo
                    sql.AppendLine(" SELECT TOP 1 NumParc_Prc AS ParcelaInicial      ")
                    sql.AppendLine("      , TotParcGrupo_prc  AS TotalGrupo          ")
                    sql.AppendLine("      , Data_Prc AS Vencimento                   ")
                    sql.AppendLine("  FROM ContasReceber                             ")
                    sql.Append("     WHERE Empresa_Prc =                             ").AppendLine(lngEmpresa)
                    sql.Append("       AND Obra_Prc =                                ").AppendLine(String.Format("'{0}'", EscaparAspas(strObra)))
                    sql.Append("       AND NumVend_Prc =                             ").AppendLine(lngNumVenda)
                    sql.Append("       And GrupoParc_Prc =                           ").AppendLine(lngGrupoParc)
                    sql.Append("       And Tipo_Prc =                                ").AppendLine(String.Format("'{0}'", EscaparAspas(strTipoParcela)))
                    sql.AppendLine(" ORDER BY ParcelaInicial ASC                     ")
            End Select
            Return sql.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Runs the single-installment contract query, because group stays 0, and returns the first
    ''' row's ValorParcela as text with two decimals.
    ''' </summary>
    Function RetornarValorParcela(Empresa As Int32, Obra As String, NumVenda As Int32 _
                                  , Parcela As Int32, ParcelaGer As Int32, TipoParcela As String) As String
        Dim clasRecebidas As New SqlClientEntity
        Dim rsRecebidas As UAUADODB.Recordset
        Try
            ' The query covers both open and paid installments. When both tables hold a row, which
            ' one comes first is not fixed by the SQL.
            rsRecebidas = clasRecebidas.LoadSqlRecordset(MontaConsultaCustas(EnumConsultaCusta.ParcelasReceberRecebidasContrato _
                                                                             , Empresa, Obra, NumVenda, Parcela, ParcelaGer _
                                                                             , TipoParcela), Nothing, adCmdText)
            If rsRecebidas.RecordCount = 0 Then
                ' The zero text is fixed with a comma separator. FormatNumber follows the current
                ' culture, so a value of 1234.5 may come back as "1.234,50" or "1,234.50".
                Return "0,00"
            Else
                Return FormatNumber(rsRecebidas.Fields("ValorParcela").Value, 2)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Counts the installments of a group across open and paid tables: each inner SELECT counts one
    ''' table and the outer SUM adds the two counts.
    ''' </summary>
    Function RetornarQuantidadeParcelasDoGrupo(ByVal Empresa As Int32, ByVal Obra As String, ByVal NumVenda As Int32, ByVal TipoParcela As String, ByVal GrupoParcela As Int32) As Int32
        Dim classRecebidas As New SqlClientEntity
        Dim rsRecebidas As UAUADODB.Recordset
        Dim strSQL As New StringBuilder
        Try
            strSQL.AppendLine(" SELECT SUM(TotalParc) AS TotalParc                                  ")
            strSQL.AppendLine("   FROM (SELECT COUNT(TotParc_Prc) AS TotalParc FROM ContasReceber   ")
            strSQL.Append("      WHERE Empresa_Prc =                                                ").AppendLine(Empresa)
            strSQL.Append("        AND Obra_Prc =                                                   ").AppendLine(String.Format("'{0}'", EscaparAspas(Obra)))
            strSQL.Append("        AND NumVend_Prc =                                                ").AppendLine(NumVenda)
            strSQL.Append("        AND GrupoParc_Prc =                                              ").AppendLine(GrupoParcela)
            strSQL.Append("        AND Tipo_Prc =                                                   ").AppendLine(String.Format("'{0}'", EscaparAspas(TipoParcela)))
            ' UNION ALL keeps both count rows even when they are equal. With UNION, counts of 3
            ' and 3 would collapse into one row and the total would be 3 instead of 6.
            strSQL.AppendLine("         UNION ALL                                                   ")
            strSQL.AppendLine(" SELECT COUNT(TotParc_Rec) AS TotalParc FROM Recebidas               ")
            strSQL.Append("      WHERE Empresa_Rec =                                                ").AppendLine(Empresa)
            strSQL.Append("        AND Obra_Rec =                                                   ").AppendLine(String.Format("'{0}'", EscaparAspas(Obra)))
            strSQL.Append("        AND NumVend_Rec =                                                ").AppendLine(NumVenda)
            strSQL.Append("        AND GrupoParc_Rec =                                              ").AppendLine(GrupoParcela)
            ' The closing parenthesis and the Parcelas alias finish the derived table. SQL Server
            ' requires an alias on a subquery in FROM.
            strSQL.Append("        AND Tipo_Rec =                                                   ").AppendLine(String.Format("'{0}') AS Parcelas", EscaparAspas(TipoParcela)))

            rsRecebidas = classRecebidas.LoadSqlRecordset(strSQL.ToString, Nothing, adCmdText)
            ' A NULL total returns 0. Otherwise the value is converted to Int32 on return.
            If (IsDBNull(rsRecebidas.Fields("TotalParc").Value)) Then
                Return 0
            Else
                Return rsRecebidas.Fields("TotalParc").Value
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Adds Valor_Prc over the group's open installments only. Paid installments in Recebidas are
    ''' not part of this total.
    ''' </summary>
    Function RetornarValorTotalParcelasGrupo(ByVal Empresa As Int32, ByVal Obra As String, ByVal NumVenda As Int32, ByVal TipoParcela As String, ByVal GrupoParcela As Int32) As String
        Dim classRecebidas As New SqlClientEntity
        Dim rsRecebidas As UAUADODB.Recordset
        Dim strSQL As New StringBuilder
        Try
            strSQL.AppendLine(" SELECT SUM(Valor_Prc) AS ValorTotalParcelas ")
            strSQL.AppendLine("   FROM ContasReceber                        ")
            strSQL.Append("      WHERE Empresa_Prc =                        ").AppendLine(Empresa)
            strSQL.Append("        AND Obra_Prc =                           ").AppendLine(String.Format("'{0}'", EscaparAspas(Obra)))
            strSQL.Append("        AND NumVend_Prc =                        ").AppendLine(NumVenda)
            strSQL.Append("        AND GrupoParc_Prc =                      ").AppendLine(GrupoParcela)
            strSQL.Append("        AND Tipo_Prc =                           ").AppendLine(String.Format("'{0}'", EscaparAspas(TipoParcela)))
            rsRecebidas = classRecebidas.LoadSqlRecordset(strSQL.ToString, Nothing, adCmdText)

            ' SUM over no rows yields NULL, so a group with no open installment returns "0,00".
            ' Otherwise the total is formatted with two decimals by the current culture.
            If (IsDBNull(rsRecebidas.Fields("ValorTotalParcelas").Value)) Then
                Return "0,00"
            Else
                Return FormatNumber(rsRecebidas.Fields("ValorTotalParcelas").Value, 2)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns True when all open installments of the group share one value. GROUP BY Valor_Prc
    ''' leaves one row per distinct value. For example, 100, 100, 100 give one row and True, while
    ''' 100, 100, 120 give two rows and False. A group with no open installments gives zero rows and
    ''' False.
    ''' </summary>
    Function TestaValorParcelaGrupo(ByVal Empresa As Int32, ByVal Obra As String, ByVal NumVenda As Int32, ByVal TipoParcela As String, ByVal GrupoParcela As Int32) As Boolean
        Dim classRecebidas As New SqlClientEntity
        Dim strSQL As New StringBuilder

        Try
            strSQL.AppendLine(" SELECT Valor_Prc       ")
            strSQL.AppendLine(" FROM   ContasReceber   ")
            ' AppendLine runs before Append here, so each value lands at the start of the next
            ' line. That still forms valid SQL because a line break counts as whitespace.
            strSQL.AppendLine(" WHERE  Empresa_Prc   = ").Append(Empresa)
            strSQL.AppendLine("    AND Obra_Prc      = ").Append(String.Format("'{0}'", EscaparAspas(Obra)))
            strSQL.AppendLine("    AND NumVend_Prc   = ").Append(NumVenda)
            strSQL.AppendLine("    AND GrupoParc_Prc = ").Append(GrupoParcela)
            strSQL.AppendLine("    AND Tipo_Prc      = ").Append(String.Format("'{0}'", EscaparAspas(TipoParcela)))
            strSQL.AppendLine(" GROUP BY Valor_Prc     ")

            Return classRecebidas.LoadSqlRecordset(strSQL.ToString, Nothing, adCmdText).RecordCount = 1
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reads Vendido_unid for one unit personalization and returns it as a Byte. Missing unit or
    ''' NULL returns 0.
    ''' </summary>
    Function BuscaStatusPersonalizacao(Empresa As Int32, Produto As Int32, NumPeronalizao As Int32) As Byte
        Dim classUnidadeper As New SqlClientEntity
        Dim rsUnidadePer As UAUADODB.Recordset
        Dim strSQL As New StringBuilder
        Try
            strSQL.AppendLine(" Select Vendido_unid ")
            strSQL.AppendLine(" FROM UnidadePer     ")
            strSQL.Append("    WHERE Empresa_unid = ").AppendLine(Empresa)
            strSQL.Append("      And Prod_unid    = ").AppendLine(Produto)
            strSQL.Append("      And NumPer_unid  = ").AppendLine(NumPeronalizao)

            rsUnidadePer = classUnidadeper.LoadSqlRecordset(strSQL.ToString, Nothing, adCmdText)
            If rsUnidadePer.RecordCount = 0 _
            OrElse IsDBNull(rsUnidadePer.Fields("Vendido_unid").Value) Then
                Return 0
            Else
                ' Val turns the field into a Double, which is narrowed to Byte on return. A value
                ' outside 0 to 255 raises an overflow error in that conversion.
                Return Val(rsUnidadePer.Fields("Vendido_unid").Value)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the highest Status_cpd among the owner divisions linked to one cost entry of a unit.
    ''' MAX without GROUP BY always yields exactly one row, so the first field can be read directly.
    ''' It is NULL, returned as 0, when the entry has no linked divisions.
    ''' </summary>
    Public Function BuscaStatusLancamentoImovel(ByVal Empresa As Int32, ByVal Produto As Int32 _
                                      , ByVal NumPersonalizacao As Int32, ByVal NumCusta As Int32) As Int32
        Dim classcustasimovel As New SqlClientEntity
        Dim rscustaimovel As UAUADODB.Recordset
        Dim strSql As New StringBuilder
        Try
            strSql.AppendLine(" SELECT MAX(Status_cpd) AS Status_cpd                                                        ")
            strSql.AppendLine("   FROM CustaProprietarioCustaImovel                                                         ")
            strSql.AppendLine("  INNER JOIN CustasProprietarioDivisao                                                       ")
            strSql.AppendLine("     ON CustaProprietarioCustaImovel.Empresa_cpci = CustasProprietarioDivisao.Empresa_cpd    ")
            strSql.AppendLine("    AND CustaProprietarioCustaImovel.Prod_cpci = CustasProprietarioDivisao.Prod_cpd          ")
            strSql.AppendLine("    AND CustaProprietarioCustaImovel.NumPer_cpci = CustasProprietarioDivisao.NumPer_cpd      ")
            strSql.AppendLine("    AND CustaProprietarioCustaImovel.CodPesCpd_cpci = CustasProprietarioDivisao.CodPes_cpd   ")
            strSql.AppendLine("    AND CustaProprietarioCustaImovel.NumCpd_cpci = CustasProprietarioDivisao.Num_cpd         ")
            strSql.Append("      WHERE CustaProprietarioCustaImovel.Empresa_cpci =                                          ").AppendLine(Empresa)
            strSql.Append("        AND CustaProprietarioCustaImovel.Prod_cpci    =                                          ").AppendLine(Produto)
            strSql.Append("        AND CustaProprietarioCustaImovel.NumPer_cpci  =                                          ").AppendLine(NumPersonalizacao)
            strSql.Append("        AND CustaProprietarioCustaImovel.NumCim_cpci  =                                          ").AppendLine(NumCusta)

            rscustaimovel = classcustasimovel.LoadSqlRecordset(strSql.ToString, Nothing, adCmdText)
            If (IsDBNull(rscustaimovel.Fields("Status_cpd").Value)) Then
                Return 0
            Else
                Return rscustaimovel.Fields("Status_cpd").Value
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the sale has at least one PlanoIndexador row. The ORDER BY does not affect
    ''' the result, since only the row count is checked.
    ''' </summary>
    Public Function PossuiPlanoIdx(ByVal Empresa As Int32, ByVal Obra As String, ByVal NumeroVenda As Int32) As Boolean
        Dim classPlanoIdx As New SqlClientEntity

        Dim strSQL As New StringBuilder

        Try
            strSQL.AppendLine(" SELECT Data_pidx                                ")
            strSQL.AppendLine("   FROM PlanoIndexador                           ")
            strSQL.Append("      WHERE Empresa_pidx =                           ").AppendLine(Empresa)
            strSQL.Append("        AND NumVen_pidx =                            ").AppendLine(NumeroVenda)
            strSQL.Append("        AND ObraVen_pidx =                           ").AppendLine(String.Format("'{0}'", EscaparAspas(Obra)))
            strSQL.AppendLine("  ORDER BY GrupoIdx_pidx, Data_pidx              ")

            Return classPlanoIdx.LoadSqlRecordset(strSQL.ToString, Nothing, adCmdText).RecordCount > 0
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the sale has at least one open installment in ContasReceber. Paid
    ''' installments are not checked.
    ''' </summary>
    Public Function VendaPossuiContasReceber(ByVal Empresa As Int32, ByVal Obra As String, ByVal NumVenda As Int32) As Boolean
        Dim classContasReceber As New SqlClientEntity

        Dim strSQL As New StringBuilder

        Try
            strSQL.AppendLine(" SELECT Empresa_Prc   ")
            strSQL.AppendLine("   FROM ContasReceber ")
            strSQL.Append("      WHERE Empresa_Prc = ").AppendLine(Empresa)
            strSQL.Append("        AND Obra_Prc    = ").AppendLine(String.Format("'{0}'", EscaparAspas(Obra)))
            strSQL.Append("        AND NumVend_Prc = ").AppendLine(NumVenda)

            Return classContasReceber.LoadSqlRecordset(strSQL.ToString, Nothing, adCmdText).RecordCount > 0
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the pass-to-landlord flag of one installment, looking in both open and paid tables.
    ''' No row or NULL returns 0.
    ''' </summary>
    Function RepassarParcelaLocador(ByVal Empresa As Int32, ByVal Obra As String, ByVal NumeroVenda As Int32,
                                    ByVal TipoParcela As String, ByVal NumeroParcela As Int32, ByVal NumeroParcGer As Int32) As Byte
        Dim classContasReceber As New SqlClientEntity
        Dim rsContasReceber As UAUADODB.Recordset

        Dim strSQL As New StringBuilder

        Try
            strSQL.AppendLine(" SELECT ContasReceber.RepassarLocador_Prc AS RepassarLocador ")
            strSQL.AppendLine("   FROM ContasReceber                                        ")
            strSQL.Append("      WHERE Empresa_Prc =                                        ").AppendLine(Empresa)
            strSQL.Append("        AND Obra_Prc =                                           ").AppendLine(String.Format("'{0}'", EscaparAspas(Obra)))
            strSQL.Append("        AND NumVend_Prc =                                        ").AppendLine(NumeroVenda)
            strSQL.Append("        AND Tipo_Prc =                                           ").AppendLine(String.Format("'{0}'", EscaparAspas(TipoParcela)))
            strSQL.Append("        AND NumParc_Prc =                                        ").AppendLine(NumeroParcela)
            strSQL.Append("        AND NumParcGer_Prc =                                     ").AppendLine(NumeroParcGer)
            ' UNION removes identical flags, so a row in each table with the same flag gives one
            ' row. If the flags differ, two rows come back and only the first one read is
            ' returned.
            strSQL.AppendLine("         UNION                                               ")
            strSQL.AppendLine(" SELECT Recebidas.RepassarLocador_Rec AS RepassarLocador     ")
            strSQL.AppendLine("   FROM Recebidas                                            ")
            strSQL.Append("      WHERE Empresa_Rec =                                        ").AppendLine(Empresa)
            strSQL.Append("        AND Obra_Rec =                                           ").AppendLine(String.Format("'{0}'", EscaparAspas(Obra)))
            strSQL.Append("        AND NumVend_Rec =                                        ").AppendLine(NumeroVenda)
            strSQL.Append("        AND Tipo_Rec =                                           ").AppendLine(String.Format("'{0}'", EscaparAspas(TipoParcela)))
            strSQL.Append("        AND NumParc_Rec =                                        ").AppendLine(NumeroParcela)
            strSQL.Append("        AND NumParcGer_Rec =                                     ").AppendLine(NumeroParcGer)
            rsContasReceber = classContasReceber.LoadSqlRecordset(strSQL.ToString, Nothing, adCmdText)

            If rsContasReceber.RecordCount = 0 _
            OrElse IsDBNull(rsContasReceber.Fields("RepassarLocador").Value) Then
                Return 0
            Else
                Return rsContasReceber.Fields("RepassarLocador").Value
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the next free installment group number of the sale: one more than the highest
    ''' GrupoParc in either table. For example, groups 1 to 3 give 4. A sale with no installments
    ''' has a NULL maximum and gets 1.
    ''' </summary>
    Public Function NovoGrupoParcela(ByVal Empresa As Int32, ByVal Obra As String, ByVal NumeroVenda As Int32) As Int32
        Dim classRecebidas As New SqlClientEntity
        Dim rsRecebidas As UAUADODB.Recordset
        Dim strSQL As New StringBuilder
        Try
            strSQL.AppendLine(" SELECT Max(GrupoParc_Prc) AS GrupoParc  ")
            strSQL.AppendLine(" FROM (SELECT GrupoParc_Prc              ")
            strSQL.AppendLine("         FROM ContasReceber              ")
            strSQL.Append("            WHERE  Empresa_Prc =             ").AppendLine(Empresa)
            strSQL.Append("              AND Obra_Prc =                 ").AppendLine(String.Format("'{0}'", EscaparAspas(Obra)))
            strSQL.Append("              AND NumVend_Prc =              ").AppendLine(NumeroVenda)
            strSQL.AppendLine("             UNION                       ")
            strSQL.AppendLine("       SELECT GrupoParc_Rec              ")
            strSQL.AppendLine("         FROM Recebidas                  ")
            strSQL.Append("            WHERE Empresa_Rec =              ").AppendLine(Empresa)
            strSQL.Append("              AND Obra_Rec =                 ").AppendLine(String.Format("'{0}'", EscaparAspas(Obra)))
            strSQL.Append("              AND NumVend_Rec =              ").AppendLine(NumeroVenda)
            ' The Parcelas alias is required for the derived table. UNION inside it only removes
            ' repeated group numbers, which does not change MAX.
            strSQL.AppendLine("      ) AS Parcelas                      ")
            rsRecebidas = classRecebidas.LoadSqlRecordset(strSQL.ToString, Nothing, adCmdText)
            If IsDBNull(rsRecebidas.Fields("GrupoParc").Value) Then
                Return 1
            Else
                ' The field is added to 1 through late-bound arithmetic and converted to Int32 on
                ' return.
                Return (rsRecebidas.Fields("GrupoParc").Value + 1)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

End Class
