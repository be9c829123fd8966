' Builds, but does not run, SQL text for a receivables report. The queries cover four things: open
' amounts per installment type bucketed by due date, amounts received in a month split into base
' value, added charges, discounts and net, the value of sales made in a month, and a
' per-installment comparison of two caller-named tables. Each public method fills a StringBuilder
' from one String.Format template and returns its text. Every query keeps only rows whose company
' and work match the rows of fn_ListEmpObr, called with the caller's list after its single quotes
' are doubled. The methods share no state, so they can be called in any order.
Option Strict Off
Option Explicit On
Imports UAU.Repositorio.Dto.Gerenciais
Imports System.Text

Partial Public Class GerVenda

    ''' <summary>
    ''' Returns a query that gives one row per installment type (Tipo_crc with its Parcelas
    ''' description). Each row holds four sums of correction plus principal plus compound interest
    ''' from the caller-named table, bucketed by due date against the month of datareferencia. The
    ''' due date of each crc row comes from a union of ContasReceber and Recebidas matched on the
    ''' full six-part installment key. The sale's collection status comes from a union of Vendas and
    ''' VendasRecebidas, and that status drives the filter spliced in below.
    ''' </summary>
    Public Function SQL_RelAtualizacao_TipoDeParcela_Analitico(ByVal nomeTabela As String, ByVal listaEmpresaObra As String, _
                                      ByVal datareferencia As Date, ByVal retirarjuridico As Boolean, ByVal statusCobrancaJuridico As String) As String
        Try

            Dim datainicioMesReferencia As String = ""
            Dim datafinalMesReferencia As String = ""
            Dim datainicioMesSeguinteReferencia As String = ""
            Dim datafinalMesSeguinteReferencia As String = ""
            ' The text is appended in a fixed order: the FROM/JOIN body, then the WHERE, then the
            ' closing of the derived table with its GROUP BY. The WHERE must stay inside the
            ' derived table Consulta because it filters on the Vendas alias, which exists only
            ' there.
            Dim result As New System.Text.StringBuilder

            ' Each bound is placed in the template without quotes added here, so the text
            ' FormatarDataBD returns must already be a complete SQL date expression.
            datainicioMesReferencia = FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, datareferencia), False)
            datafinalMesReferencia = FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, datareferencia), False)
            ' DateAdd with "M" clamps to the last valid day of the target month. So a reference on
            ' the 31st of a month followed by a shorter month still lands in the following month
            ' and does not skip one.
            datainicioMesSeguinteReferencia = FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, DateAdd("M", 1, datareferencia)), False)
            datafinalMesSeguinteReferencia = FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, DateAdd("M", 1, datareferencia)), False)

            ' The four CASE columns put each row's amount into one bucket: Vencido if due before
            ' the first bound, VincendoMesCorrente within the reference month, VincendoProximoMes
            ' within the next month, and VincendoAposProximoMes after that. {0} and {1} share one
            ' bound, and {4} and {5} share another. Example: a row with correction 10, principal
            ' 100 and compound interest 5, due in the next month, puts 115 in VincendoProximoMes
            ' and NULL in the other three, which SUM ignores. A NULL due date matches no bucket
            ' and adds nothing.
            result.Append(String.Format(" SELECT Tipo_crc, Descricao_par, Sum(Vencido) AS Vencido, 
                             Sum(VincendoMesCorrente) AS VincendoMesCorrente, Sum(VincendoProximoMes) AS VincendoProximoMes, 
                             Sum(VincendoAposProximoMes) AS VincendoAposProximoMes 
                        FROM ( 
                           SELECT Tipo_crc, Descricao_par, ValCorrecao_crc + ValPrincipal_crc + ValJurosComp_crc AS Valor, Data_Prc, 
                                 CASE  WHEN  Data_Prc < {0} THEN  ValCorrecao_crc + ValPrincipal_crc + ValJurosComp_crc END AS Vencido, 
                                 CASE  WHEN  Data_Prc >= {1} AND Data_Prc <= {2} THEN  ValCorrecao_crc + ValPrincipal_crc + ValJurosComp_crc END AS VincendoMesCorrente, 
                                 CASE  WHEN  Data_Prc >= {3} AND Data_Prc <= {4} THEN  ValCorrecao_crc + ValPrincipal_crc + ValJurosComp_crc END AS VincendoProximoMes, 
                                 CASE  WHEN  Data_Prc > {5} THEN  ValCorrecao_crc + ValPrincipal_crc + ValJurosComp_crc END AS VincendoAposProximoMes 
                           FROM {6}
                           INNER join dbo.fn_ListEmpObr('{7}',',') 
                              On Empresa_crc = Empresa 
                              AND Obra_crc = obra 
                           LEFT JOIN ( 
                                    SELECT Empresa_ven, Obra_Ven, Num_Ven, StatusCobranca_Ven 
                                    FROM Vendas 
                                    UNION 
                                    Select Empresa_vrec, Obra_VRec, Num_VRec, StatusCobranca_VRec 
                                    FROM VendasRecebidas 
                           ) Vendas 
                              ON Empresa_crc = Vendas.Empresa_ven 
                              And Obra_crc = Vendas.Obra_Ven 
                              AND NumVend_crc = Vendas.Num_Ven
                            INNER JOIN (SELECT Empresa_prc, Obra_Prc, NumVend_prc, 
                                          Tipo_Prc, NumParc_Prc, NumParcGer_Prc, Data_Prc 
                                    FROM ContasReceber 
                                    UNION 
                                    SELECT Empresa_rec, Obra_Rec, NumVend_Rec, 
                                          Tipo_Rec, NumParc_Rec, NumParcGer_Rec, DataVenci_Rec 
                                    FROM Recebidas) AS ContasReceber 
                              ON Empresa_crc = ContasReceber.Empresa_prc 
                              AND Obra_crc = ContasReceber.Obra_Prc 
                              AND NumVend_crc = ContasReceber.NumVend_prc 
                              AND Tipo_crc = ContasReceber.Tipo_Prc 
                              AND NumParc_crc = ContasReceber.NumParc_Prc 
                              AND NumParcGer_crc = ContasReceber.NumParcGer_Prc 
                           INNER JOIN Parcelas 
                              ON Tipo_crc = Parcelas.Tipo_par  ", datainicioMesReferencia, datainicioMesReferencia, datafinalMesReferencia, datainicioMesSeguinteReferencia, datafinalMesSeguinteReferencia, datafinalMesSeguinteReferencia, nomeTabela, If(listaEmpresaObra, "").Replace("'", "''")))

            ' When true, sales whose status equals the marked value are excluded. The explicit IS
            ' NULL branch keeps rows whose sale has no status, and also rows with no matching sale
            ' at all, since the LEFT JOIN leaves the Vendas columns NULL for them. A bare <>
            ' comparison with NULL is unknown and would drop both kinds.
            If retirarjuridico Then
                ' The status is wrapped in hyphens after its single quotes are doubled. For
                ' statusCobrancaJuridico "J" the compared literal is '-J-', and Nothing gives
                ' '--'.
                result.Append(String.Format(" WHERE vendas.StatusCobranca_Ven <> '-{0}-' OR vendas.StatusCobranca_Ven IS NULL ", If(statusCobrancaJuridico, "").Replace("'", "''")))

            Else
                ' When false, only sales whose status equals the marked value remain, and rows
                ' with a NULL status or no sale fail the equality. For the same arguments, the
                ' true and false calls together cover every joined row exactly once.
                result.Append(String.Format(" WHERE vendas.StatusCobranca_Ven = '-{0}-' ", If(statusCobrancaJuridico, "").Replace("'", "''")))
            End If

            ' A type with no rows left after filtering is absent from the result rather than shown
            ' with zeros. Within a type that is present, a bucket with no matching rows sums to
            ' NULL.
            result.Append(" ) Consulta 
                           GROUP BY Consulta.Tipo_crc, Consulta.Descricao_par ")

            SQL_RelAtualizacao_TipoDeParcela_Analitico = result.ToString()

        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its original stack trace, so
            ' callers see any failure from the helpers or String.Format unchanged.
            Throw
        End Try
    End Function
    
    ''' <summary>
    ''' Uses the same date buckets, unions and joins as the analytic version, but with no status
    ''' filter and no GROUP BY. The query therefore returns exactly one row of four totals across
    ''' all installment types. Nothing wraps these sums in COALESCE, so a total is NULL when no row
    ''' falls in its bucket, including when the company/work list matches nothing.
    ''' </summary>
    Public Function SQL_RelAtualizacao_TipoDeParcela_Sintetico(ByVal nomeTabela As String, ByVal listaEmpresaObra As String, _
                                      ByVal datareferencia As Date) As String
        Try

            Dim datainicioMesReferencia As String = ""
            Dim datafinalMesReferencia As String = ""
            Dim datainicioMesSeguinteReferencia As String = ""
            Dim datafinalMesSeguinteReferencia As String = ""
            Dim result As New System.Text.StringBuilder

            ' These bounds are computed the same way as in the analytic version, so both reports
            ' split rows at the same dates. A change to the bucketing must be made in both
            ' methods.
            datainicioMesReferencia = FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, datareferencia), False)
            datafinalMesReferencia = FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, datareferencia), False)
            datainicioMesSeguinteReferencia = FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, DateAdd("M", 1, datareferencia)), False)
            datafinalMesSeguinteReferencia = FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, DateAdd("M", 1, datareferencia)), False)

            ' Placeholders follow the analytic query: {6} is the table name, inserted as given,
            ' and {7} is the quote-doubled company/work list. The derived table Consulta is closed
            ' inside this single Append because no WHERE is spliced in between.
            result.Append(String.Format(" SELECT Sum(Vencido) AS Vencido, 
                            Sum(VincendoMesCorrente) As VincendoMesCorrente, Sum(VincendoProximoMes) As VincendoProximoMes, 
                            Sum(VincendoAposProximoMes) AS VincendoAposProximoMes 
                      FROM ( 
                           SELECT Tipo_crc, Descricao_par, ValCorrecao_crc + ValPrincipal_crc + ValJurosComp_crc AS Valor, Data_Prc, 
                                 Case  When  Data_Prc < {0} Then  ValCorrecao_crc + ValPrincipal_crc + ValJurosComp_crc End As Vencido, 
                                 CASE  WHEN  Data_Prc >= {1} AND Data_Prc <= {2} THEN  ValCorrecao_crc + ValPrincipal_crc + ValJurosComp_crc END AS VincendoMesCorrente, 
                                 Case  When  Data_Prc >= {3} And Data_Prc <= {4} Then  ValCorrecao_crc + ValPrincipal_crc + ValJurosComp_crc End As VincendoProximoMes, 
                                 CASE  WHEN  Data_Prc > {5} THEN  ValCorrecao_crc + ValPrincipal_crc + ValJurosComp_crc END AS VincendoAposProximoMes 
                           FROM {6}
                           INNER join dbo.fn_ListEmpObr('{7}',',') 
                              On Empresa_crc = Empresa 
                              AND Obra_crc = obra 
                           LEFT JOIN ( 
                                    SELECT Empresa_ven, Obra_Ven, Num_Ven, StatusCobranca_Ven 
                                    FROM Vendas 
                                    UNION 
                                    Select Empresa_vrec, Obra_VRec, Num_VRec, StatusCobranca_VRec 
                                    FROM VendasRecebidas 
                           ) Vendas 
                              ON Empresa_crc = Vendas.Empresa_ven 
                              And Obra_crc = Vendas.Obra_Ven 
                              AND NumVend_crc = Vendas.Num_Ven
                          INNER Join(SELECT Empresa_prc, Obra_Prc, NumVend_prc, 
                                          Tipo_Prc, NumParc_Prc, NumParcGer_Prc, Data_Prc 
                                    FROM ContasReceber 
                                    UNION 
                                    SELECT Empresa_rec, Obra_Rec, NumVend_Rec, 
                                          Tipo_Rec, NumParc_Rec, NumParcGer_Rec, DataVenci_Rec 
                                    FROM Recebidas) AS ContasReceber 
                              ON Empresa_crc = ContasReceber.Empresa_prc 
                              And Obra_crc = ContasReceber.Obra_Prc 
                              AND NumVend_crc = ContasReceber.NumVend_prc 
                              And Tipo_crc = ContasReceber.Tipo_Prc 
                              AND NumParc_crc = ContasReceber.NumParc_Prc 
                              And NumParcGer_crc = ContasReceber.NumParcGer_Prc 
                           INNER JOIN Parcelas 
                              ON Tipo_crc = Parcelas.Tipo_par 
                        ) Consulta ", datainicioMesReferencia, datainicioMesReferencia, datafinalMesReferencia, datainicioMesSeguinteReferencia, datafinalMesSeguinteReferencia, datafinalMesSeguinteReferencia, nomeTabela, If(listaEmpresaObra, "").Replace("'", "''")))

            SQL_RelAtualizacao_TipoDeParcela_Sintetico = result.ToString()

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns a one-value query that totals, over received rows dated in the given month and year,
    ''' the VlAcres, VlTaxaBol, VlMulta, VlJuros and VlCorrecaoAtr amounts, each taken from both the
    ''' base column and its Conf counterpart. COALESCE turns an empty match into 0.
    ''' </summary>
    Public Function SQL_RelAtualizacao_ValorAcrescimoRecebidoMes(ByVal listaEmpresaObra As String, _
                                                      ByVal mesPeriodo As String, _
                                                      ByVal anoPeriodo As String) As String
        Try
            Dim result As New StringBuilder
            ' Month and year are reparsed as integers before being placed unquoted into the WHERE,
            ' so "03" becomes "3", and text that is not an integer throws here before any SQL is
            ' built. No range check is made, so month 13 builds a query that matches no rows.
            mesPeriodo = NumeroPeriodo(mesPeriodo)
            anoPeriodo = NumeroPeriodo(anoPeriodo)
            ' The + before the first column is parsed as a unary plus and does not change the
            ' value. The ten columns are added within each row before SUM, so a NULL in any one of
            ' them makes that row add nothing. Data_rec is matched through Month() and YEAR(), so
            ' the day and time within the month do not matter.
            result.Append(String.Format(" SELECT COALESCE(SUM(     
                          + Recebidas.VlAcres_Rec                 
                          + Recebidas.VlTaxaBol_Rec               
                          + Recebidas.VlMulta_Rec                 
                          + Recebidas.VlJuros_Rec                 
                          + Recebidas.VlCorrecaoAtr_Rec                   
                          + Recebidas.VlAcresConf_Rec                 
                          + Recebidas.VlTaxaBolConf_Rec               
                          + Recebidas.VlMultaConf_Rec                 
                          + Recebidas.VlJurosConf_Rec                 
                          + Recebidas.VlCorrecaoAtrConf_Rec           
                         ),0) As Valor 
                      FROM Recebidas 
                      INNER join fn_ListEmpObr('{0}',',') 
                        On Recebidas.Empresa_rec = Empresa 
                        AND Recebidas.Obra_Rec = obra 
                      WHERE Month(Data_rec) = {1} AND YEAR(Data_rec) = {2}", If(listaEmpresaObra, "").Replace("'", "''"), mesPeriodo, anoPeriodo))

            SQL_RelAtualizacao_ValorAcrescimoRecebidoMes = result.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same scoping and month filter as the added-charges query. It totals VlDesconto,
    ''' ValDescontoCusta, ValDescontoImposto and ValDescontoCondicional plus their Conf
    ''' counterparts, and returns 0 when no row matches.
    ''' </summary>
    Public Function SQL_RelAtualizacao_ValorDescontoRecebidoMes(ByVal listaEmpresaObra As String, _
                                                      ByVal mesPeriodo As String, _
                                                      ByVal anoPeriodo As String) As String
        Try
            Dim result As New StringBuilder
            mesPeriodo = NumeroPeriodo(mesPeriodo)
            anoPeriodo = NumeroPeriodo(anoPeriodo)
            result.Append(String.Format(" SELECT COALESCE(SUM( 
                        Recebidas.VlDesconto_Rec              
                          + Recebidas.ValDescontoCusta_Rec        
                          + Recebidas.ValDescontoImposto_Rec      
                          + Recebidas.ValDescontoCondicional_rec  
                        + Recebidas.VlDescontoConf_Rec              
                          + Recebidas.ValDescontoCustaConf_Rec        
                          + Recebidas.ValDescontoImpostoConf_Rec      
                          + Recebidas.ValDescontoCondicionalConf_rec  
                        ),0) As Valor 
                      FROM Recebidas 
                      INNER join fn_ListEmpObr('{0}',',') 
                        On Recebidas.Empresa_rec = Empresa 
                        AND Recebidas.Obra_Rec = obra 
                      WHERE Month(Data_rec) = {1} AND YEAR(Data_rec) = {2} ", If(listaEmpresaObra, "").Replace("'", "''"), mesPeriodo, anoPeriodo))

            SQL_RelAtualizacao_ValorDescontoRecebidoMes = result.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the net amount received in the month. For each row it takes Valor_Rec plus
    ''' installment interest, correction and the five added-charge columns, minus the four discount
    ''' columns. This is done separately for the base and Conf columns, and the two results are
    ''' added. There is no COALESCE, so an empty match yields NULL rather than the 0 the sibling
    ''' queries return.
    ''' </summary>
    Public Function SQL_RelAtualizacao_ValorLiquidoRecebidoMes(ByVal listaEmpresaObra As String, _
                                                      ByVal mesPeriodo As String, _
                                                      ByVal anoPeriodo As String) As String
        Try
            Dim result As New StringBuilder
            mesPeriodo = NumeroPeriodo(mesPeriodo)
            anoPeriodo = NumeroPeriodo(anoPeriodo)
            ' Worked example: one row with Valor_Rec 1000, VlJurosParc_Rec 10, VlCorrecao_Rec 20,
            ' VlMulta_Rec 5, VlDesconto_Rec 15 and every other column 0 gives (1000 + 10 + 20 + 5)
            ' − 15 = 1020, plus 0 from the Conf side.
            result.Append(String.Format(" SELECT SUM(( ((   Recebidas.Valor_Rec                  
                          + Recebidas.VlJurosParc_Rec             
                          + Recebidas.VlCorrecao_Rec              
                          + Recebidas.VlAcres_Rec                 
                          + Recebidas.VlTaxaBol_Rec               
                          + Recebidas.VlMulta_Rec                 
                          + Recebidas.VlJuros_Rec                 
                          + Recebidas.VlCorrecaoAtr_Rec           
                        )  
                        -  
                        (  
                            Recebidas.VlDesconto_Rec              
                          + Recebidas.ValDescontoCusta_Rec        
                          + Recebidas.ValDescontoImposto_Rec      
                          + Recebidas.ValDescontoCondicional_rec  
                       ))  +  ((   Recebidas.ValorConf_Rec                   
                          + Recebidas.VlJurosParcConf_Rec             
                          + Recebidas.VlCorrecaoConf_Rec              
                          + Recebidas.VlAcresConf_Rec                 
                          + Recebidas.VlTaxaBolConf_Rec               
                          + Recebidas.VlMultaConf_Rec                 
                          + Recebidas.VlJurosConf_Rec                 
                          + Recebidas.VlCorrecaoAtrConf_Rec   
                        )  
                        -  
                        (  
                            Recebidas.VlDescontoConf_Rec              
                          + Recebidas.ValDescontoCustaConf_Rec        
                          + Recebidas.ValDescontoImpostoConf_Rec      
                          + Recebidas.ValDescontoCondicionalConf_rec  
                       )) )) As Valor 
                      FROM Recebidas 
                      INNER join fn_ListEmpObr('{0}',',') 
                        On Recebidas.Empresa_rec = Empresa 
                        AND Recebidas.Obra_Rec = obra 
                      WHERE Month(Data_rec) = {1} AND YEAR(Data_rec) = {2} ", If(listaEmpresaObra, "").Replace("'", "''"), mesPeriodo, anoPeriodo))

            SQL_RelAtualizacao_ValorLiquidoRecebidoMes = result.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Totals only the base part of what was received in the month: Valor_Rec, installment interest
    ''' and correction, for both base and Conf columns. Added charges and discounts are left to
    ''' their own queries, and the result is 0 when nothing matches.
    ''' </summary>
    Public Function SQL_RelAtualizacao_ValorRecebidoMes(ByVal listaEmpresaObra As String, _
                                                      ByVal mesPeriodo As String, _
                                                      ByVal anoPeriodo As String) As String
        Try
            Dim result As New StringBuilder
            mesPeriodo = NumeroPeriodo(mesPeriodo)
            anoPeriodo = NumeroPeriodo(anoPeriodo)
            ' For the row in the net-value example, this gives 1030, the added-charges query gives
            ' 5 and the discount query gives 15. Since 1030 + 5 − 15 = 1020, the three queries
            ' agree with the net query whenever no column is NULL.
            result.Append(String.Format(" SELECT COALESCE(SUM(    Recebidas.Valor_Rec                  
                          + Recebidas.VlJurosParc_Rec             
                          + Recebidas.VlCorrecao_Rec  
                          + Recebidas.ValorConf_Rec                   
                          + Recebidas.VlJurosParcConf_Rec             
                          + Recebidas.VlCorrecaoConf_Rec  
                        ),0) As Valor 
                      FROM Recebidas 
                      INNER join fn_ListEmpObr('{0}',',') 
                        On Recebidas.Empresa_rec = Empresa 
                        AND Recebidas.Obra_Rec = obra 
                      WHERE Month(Data_rec) = {1} And Year(Data_rec) = {2} ", If(listaEmpresaObra, "").Replace("'", "''"), mesPeriodo, anoPeriodo))

            SQL_RelAtualizacao_ValorRecebidoMes = result.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns the sum of correction, principal and compound interest in the caller-named table,
    ''' counting only rows whose sale date falls in the given month and year. The sale date is
    ''' looked up in the union of Vendas and VendasRecebidas by company, work and sale number.
    ''' </summary>
    Public Function SQL_RelAtualizacao_VendasNoMesReferencia(ByVal nomeTabela As String, ByVal listaEmpresaObra As String, _
                                                          ByVal mesPeriodo As String, _
                                                          ByVal anoPeriodo As String) As String
        Try
            Dim result As New StringBuilder
            mesPeriodo = NumeroPeriodo(mesPeriodo)
            anoPeriodo = NumeroPeriodo(anoPeriodo)
            ' Each column is summed separately before the three sums are added, so a NULL in one
            ' column of a row still lets that row's other columns count. COALESCE returns 0 when
            ' the total is NULL, as when no row matches. Although the sale union is LEFT JOINed,
            ' crc rows with no matching sale have a NULL Data_Ven, fail the Month/YEAR test and
            ' are excluded.
            result.Append(String.Format(" SELECT COALESCE(SUM(ValCorrecao_crc) + SUM(ValPrincipal_crc) + SUM(ValJurosComp_crc),0) AS Valor 
                         FROM {0}
                         INNER join fn_ListEmpObr('{1}',',') 
                           On Empresa_crc = Empresa 
                           AND Obra_crc = obra 
                         LEFT JOIN ( 
                                 SELECT Empresa_ven, Obra_Ven, Num_Ven, Data_Ven 
                                 FROM Vendas 
                                 UNION 
                                 Select Empresa_vrec, Obra_VRec, Num_VRec, Data_VRec 
                                 FROM VendasRecebidas 
                         ) Vendas 
                           ON Empresa_crc = Vendas.Empresa_ven 
                           And Obra_crc = Vendas.Obra_Ven 
                           AND NumVend_crc = Vendas.Num_Ven 
                         WHERE Month(Data_Ven) = {2} And YEAR(Data_Ven) = {3} ", nomeTabela, If(listaEmpresaObra, "").Replace("'", "''"), mesPeriodo, anoPeriodo))

            SQL_RelAtualizacao_VendasNoMesReferencia = result.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a per-installment comparison of two caller-named tables. The format arguments put
    ''' nomeTabelaMesReferencia in {0} and nomeTabelaMesAnterior in {2}, so side 1 (DadosVenda)
    ''' reads the reference table and side 2 (DadosVenda2) reads the previous one. Both sides attach
    ''' the work description, client code and name, adjustment index and due date to each crc row. A
    ''' FULL OUTER JOIN on the six-part installment key keeps installments found in only one table.
    ''' </summary>
    Public Function SQL_RelAtualizacaoMonetaria_Analitico(ByVal nomeTabelaMesAnterior As String, _
                                                          ByVal nomeTabelaMesReferencia As String, _
                                                          ByVal listaEmpresaObra As String) As String

        Try
            ' Inside each side, Pessoas is inner-joined on the client from the LEFT JOINed sale
            ' union, and Obras on the work. So crc rows with no matching sale, an unknown client
            ' or an unknown work are dropped. Rows are ordered by work description, client name,
            ' sale number and due date, each taken from whichever side is present.
            Dim result As New StringBuilder
            ' Key and descriptive columns prefer side 1 and fall back to side 2 through COALESCE,
            ' while the value columns are returned per side. ValorAtualização_crc1 is the side-1
            ' total minus the side-2 total, with a missing side counted as 0. For example, 1050
            ' against 1000 gives 50. An installment found only in the reference table gives its
            ' full value, and one found only in the previous table gives its negated value, such
            ' as −1000.
            result.Append(String.Format(" SELECT COALESCE(DadosVenda.Empresa_crc1, DadosVenda2.Empresa_crc2) AS Empresa_crc1,  
                          COALESCE(DadosVenda.Obra_crc1,  DadosVenda2.Obra_crc2) AS Obra_crc1,  
                          COALESCE(DadosVenda.NumVend_crc1, DadosVenda2.NumVend_crc2) AS NumVend_crc1,  
                            COALESCE(DadosVenda.Tipo_crc1,  DadosVenda2.Tipo_crc2) AS Tipo_crc1,  
                            COALESCE(DadosVenda.NumParc_crc1,  DadosVenda2.NumParc_crc2) AS NumParc_crc1,  
                            COALESCE(DadosVenda.NumParcGer_crc1, DadosVenda2.NumParcGer_crc2) AS NumParcGer_crc1,  
                            DadosVenda.ValParcela_crc1,  
                            DadosVenda.ValPrincipal_crc1, 
                            DadosVenda.ValCorrecao_crc1,  
                            DadosVenda.ValJurosComp_crc1, 
                            COALESCE(DadosVenda.cod_pes1,  DadosVenda2.cod_pes2) AS cod_pes1,  
                            COALESCE(DadosVenda.nome_pes1,  DadosVenda2.nome_pes2) AS nome_pes1,  
                            COALESCE(DadosVenda.IdxReaj_Prc, DadosVenda2.IdxReaj_Prc) AS IdxReaj_Prc,  
                            DadosVenda2.ValParcela_crc2,  
                            DadosVenda2.ValPrincipal_crc2, 
                            DadosVenda2.ValCorrecao_crc2,  
                            DadosVenda2.ValJurosComp_crc2, 
                            COALESCE(ValParcela_crc1,0) - COALESCE(ValParcela_crc2,0) AS ValorAtualização_crc1, 
                            COALESCE(nome_pes1, nome_pes2) AS nome_pes1, COALESCE(Data_prc1, Data_prc2) AS Data_prc1, COALESCE(DescObra_crc1, DescObra_crc2) AS DescObra_crc1
                            FROM  
                                (SELECT Empresa_crc AS Empresa_crc1, Obra_crc AS Obra_crc1, descr_obr AS DescObra_crc1, 
                                      NumVend_crc AS NumVend_crc1, Tipo_crc AS Tipo_crc1, 
                                      NumParc_crc AS NumParc_crc1, NumParcGer_crc AS NumParcGer_crc1, 
                                      (ValPrincipal_crc + ValJurosComp_crc + ValCorrecao_crc) AS ValParcela_crc1, 
                                      ValPrincipal_crc AS ValPrincipal_crc1, 
                                      ValCorrecao_crc AS ValCorrecao_crc1, 
                                      ValJurosComp_crc AS ValJurosComp_crc1, 
                                      Pessoas.cod_pes AS cod_pes1,  
                                      Pessoas.nome_pes AS nome_pes1,  
                                      ContasReceber.IdxReaj_Prc, ContasReceber.Data_prc AS Data_prc1 
                                FROM {0}
                                INNER join dbo.fn_ListEmpObr('{1}',',') 
                                   ON Empresa_crc = Empresa 
                                   AND Obra_crc = obra
                                LEFT JOIN ( 
                                         SELECT Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven 
                                         FROM Vendas 
                                         UNION 
                                         SELECT Empresa_vrec, Obra_VRec, Num_VRec, Cliente_VRec 
                                         FROM VendasRecebidas 
                                ) Vendas 
                                   ON Empresa_crc = Vendas.Empresa_ven 
                                   AND Obra_crc = Vendas.Obra_Ven 
                                   AND NumVend_crc = Vendas.Num_Ven 
                                INNER JOIN Pessoas 
                                   ON Pessoas.cod_pes = vendas.Cliente_Ven 
                                INNER JOIN ( 
                                         SELECT Empresa_prc, Obra_Prc, NumVend_prc, 
                                               Tipo_Prc, NumParc_Prc, NumParcGer_Prc, IdxReaj_Prc, Data_prc 
                                         FROM ContasReceber 
                                         UNION 
                                         SELECT Empresa_rec, Obra_Rec, NumVend_Rec,  
                                               Tipo_Rec, NumParc_Rec, NumParcGer_Rec, IdxReaj_Rec, DataVenci_Rec 
                                         FROM Recebidas 
                                ) AS ContasReceber 
                                   ON Empresa_crc = ContasReceber.Empresa_prc 
                                   AND Obra_crc = ContasReceber.Obra_Prc 
                                   AND NumVend_crc = ContasReceber.NumVend_prc 
                                   AND Tipo_crc = ContasReceber.Tipo_Prc 
                                   AND NumParc_crc = ContasReceber.NumParc_Prc 
                                   AND NumParcGer_crc = ContasReceber.NumParcGer_Prc 
                                INNER JOIN Obras 
                                   ON Obra_crc = cod_obr 
                                ) DadosVenda
                         FULL OUTER JOIN 
                                (SELECT Empresa_crc AS Empresa_crc2, Obra_crc AS Obra_crc2, descr_obr AS DescObra_crc2, 
                                      NumVend_crc AS NumVend_crc2, Tipo_crc AS Tipo_crc2, 
                                      NumParc_crc AS NumParc_crc2, NumParcGer_crc AS NumParcGer_crc2, 
                                      (ValPrincipal_crc + ValJurosComp_crc + ValCorrecao_crc) AS ValParcela_crc2, 
                                      ValPrincipal_crc AS ValPrincipal_crc2, 
                                      ValCorrecao_crc AS ValCorrecao_crc2, 
                                      ValJurosComp_crc AS ValJurosComp_crc2, 
                                      Pessoas.cod_pes AS cod_pes2,  
                                      Pessoas.nome_pes AS nome_pes2,  
                                      ContasReceber.IdxReaj_Prc, ContasReceber.Data_prc AS Data_prc2 
                                FROM {2}
                                INNER join dbo.fn_ListEmpObr('{3}',',') 
                                   ON Empresa_crc = Empresa 
                                   AND Obra_crc = obra
                         LEFT JOIN ( 
                                         SELECT Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven 
                                         FROM Vendas 
                                         UNION 
                                         SELECT Empresa_vrec, Obra_VRec, Num_VRec, Cliente_VRec 
                                         FROM VendasRecebidas 
                                ) Vendas 
                                   ON Empresa_crc = Vendas.Empresa_ven 
                                   AND Obra_crc = Vendas.Obra_Ven 
                                   AND NumVend_crc = Vendas.Num_Ven 
                                INNER JOIN Pessoas 
                                   ON Pessoas.cod_pes = vendas.Cliente_Ven 
                                INNER JOIN ( 
                                         SELECT Empresa_prc, Obra_Prc, NumVend_prc, 
                                               Tipo_Prc, NumParc_Prc, NumParcGer_Prc, IdxReaj_Prc, Data_prc 
                                         FROM ContasReceber 
                                         UNION 
                                         SELECT Empresa_rec, Obra_Rec, NumVend_Rec,  
                                               Tipo_Rec, NumParc_Rec, NumParcGer_Rec, IdxReaj_Rec, DataVenci_Rec 
                                         FROM Recebidas 
                                ) AS ContasReceber 
                                   ON Empresa_crc = ContasReceber.Empresa_prc 
                                   AND Obra_crc = ContasReceber.Obra_Prc 
                                   AND NumVend_crc = ContasReceber.NumVend_prc 
                                   AND Tipo_crc = ContasReceber.Tipo_Prc 
                                   AND NumParc_crc = ContasReceber.NumParc_Prc 
                                   AND NumParcGer_crc = ContasReceber.NumParcGer_Prc 
                                INNER JOIN Obras 
                                   ON Obra_crc = cod_obr 
                                ) DadosVenda2
                      ON Empresa_crc1 = Empresa_crc2 
                      AND Obra_crc1 = Obra_crc2 
                      AND NumVend_crc1 = NumVend_crc2 
                      AND Tipo_crc1 = Tipo_crc2 
                      AND NumParc_crc1 = NumParc_crc2 
                      AND NumParcGer_crc1 = NumParcGer_crc2
                ORDER BY COALESCE(DescObra_crc1, DescObra_crc2), 
                           COALESCE(nome_pes1, nome_pes2), 
                           COALESCE(DadosVenda.NumVend_crc1, DadosVenda2.NumVend_crc2), 
                           COALESCE(Data_prc1, Data_prc2) ", nomeTabelaMesReferencia, If(listaEmpresaObra, "").Replace("'", "''"), nomeTabelaMesAnterior, If(listaEmpresaObra, "").Replace("'", "''")))

            SQL_RelAtualizacaoMonetaria_Analitico = result.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns a month or year given as text into a plain integer string in the invariant culture.
    ''' NumberStyles.Integer accepts surrounding whitespace and a leading sign, so " 07 " becomes
    ''' "7". Empty or non-numeric text raises FormatException, Nothing raises ArgumentNullException,
    ''' and values outside the Int32 range raise OverflowException.
    ''' </summary>
    Private Shared Function NumeroPeriodo(ByVal valor As String) As String
        Return Integer.Parse(valor, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function
End Class
