' Reads real-estate financing data for one sale or one company and project, and passes the work to
' a new GerVenda instance where that class already does it. The two type-list builders return
' single-quoted, comma-separated installment types. MontarFiltroParcelasOriginais puts that same
' format verbatim inside an IN (...) list. RetornaParcelasCalculadas loads a sale's stored
' installments through MontarConsultaDadosParcelasOriginais and that filter, then overlays the
' readjusted values from GerVenda. The other methods build a report query for one sale, round a
' correction down to cents, and list the company and project pairs flagged for automatic
' correction.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda
Imports UAUADODB
Imports Talledex.UAU.Vendas.Enums.Cadastros
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.ModuloDeVendas
Imports Talledex.UAU.Repositorio.FluxoDeCaixa
Imports Talledex.UAU.Vendas.Enums
Imports System.Security.Cryptography.DSACryptoServiceProvider
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Vendas.ObjetosDeNegocio
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Financiamento
Imports Talledex.UAU.Vendas.Enums.SistemaImoveis
Imports CalculoParcelas
Imports Talledex.UAU.Vendas.DTOs.SICROD

Namespace Gerenciadores

    Partial Public Class GerGestaoFinImob
        Implements IDisposable

        ''' <summary>
        ''' Pre-financing types come first, then post-financing types, e.g. pre rows A and B and
        ''' post row C give "'A','B','C'". An empty string means neither table has rows for this
        ''' company and project. A type found in both tables appears twice.
        ''' </summary>
        Private Function BuscarTiposDeParcelasDeFinanciamentoConfiguradas(empresa As String, obra As String) As String

            Try
                Dim tipos As String = String.Empty
                Dim sql As New StringBuilder
                Dim gestao As New ConfigGestaoFinImob()
                Dim rec As New UAUADODB.Recordset
                sql.Clear()
                sql.AppendLine("SELECT TipoPar_cgpre ")
                sql.AppendLine("FROM ConfigGestaoFinImobParcelasPreFin ")
                ' CShort throws if empresa is not numeric or is outside the Short range. The
                ' company number is inlined unquoted, while obra is quoted with its single quotes
                ' doubled.
                sql.AppendLine(String.Format("WHERE Empresa_cgpre = {0} ", CShort(empresa)))
                sql.AppendLine(String.Format("AND Obra_cgpre = '{0}' ", Replace(obra, "'", "''")))
                rec = gestao.ExecuteSql(sql.ToString())
                Do While Not rec.EOF
                    ' Only the first value gets no leading comma; each later value is prefixed
                    ' with ",".
                    If String.IsNullOrEmpty(tipos) Then
                        tipos = tipos & "'" & rec.Fields("TipoPar_cgpre").Value & "'"
                    Else
                        tipos = tipos & ",'" & rec.Fields("TipoPar_cgpre").Value & "'"
                    End If
                    rec.MoveNext()
                Loop
                ' The builder and recordset variable are reused, so Clear is required or the
                ' pre-financing SELECT would stay in front of this one.
                sql.Clear()
                sql.AppendLine("SELECT TipoPar_cgpos ")
                sql.AppendLine("FROM ConfigGestaoFinImobParcelasPosFin ")
                sql.AppendLine(String.Format("WHERE Empresa_cgpos = {0} ", CShort(empresa)))
                sql.AppendLine(String.Format("AND Obra_cgpos = '{0}' ", Replace(obra, "'", "''")))
                ' Only post-financing types flagged to take part in the calculation are appended.
                sql.AppendLine(String.Format("AND ParticipaCalculo_cgpos = {0} ", 1))
                rec = gestao.ExecuteSql(sql.ToString())
                Do While Not rec.EOF
                    ' tipos carries over from the first loop, so when there were no pre-financing
                    ' rows the first post type starts the list without a comma.
                    If String.IsNullOrEmpty(tipos) Then
                        tipos = tipos & "'" & rec.Fields("TipoPar_cgpos").Value & "'"
                    Else
                        tipos = tipos & ",'" & rec.Fields("TipoPar_cgpos").Value & "'"
                    End If
                    rec.MoveNext()
                Loop

                Return tipos
            Catch ex As Exception
                ' Throw with no argument rethrows the same exception with its original stack
                ' trace, so the Try block adds no handling.
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Pure delegation to a new GerVenda; the format of the returned string is whatever that
        ''' method produces.
        ''' </summary>
        Private Function BuscarTiposDeParcelasRecebidasConfiguradas(empresa As String, obra As String) As String
            Dim venda As New GerVenda
            Return venda.BuscarTiposDeParcelasRecebidasConfiguradas(empresa, obra)
        End Function


        ''' <summary>
        ''' Pure delegation to a new GerVenda, like the method above, with the same company and
        ''' project arguments.
        ''' </summary>
        Private Function BuscarTiposDeParcelasRecebidasComTipoDeParcelaConfiguradas(empresa As String, obra As String) As String
            Dim venda As New GerVenda
            Return venda.BuscarTiposDeParcelasRecebidasComTipoDeParcelaConfiguradas(empresa, obra)
        End Function



        ''' <summary>
        ''' Retorna as parcelas com os dados calculados porém originais sem nenhum tipo de reajuste ou renegociação.
        ''' </summary>
        ''' <param name="empresa">Empresa.</param>
        ''' <param name="obra">Obra.</param>
        ''' <param name="venda">Venda.</param>
        ''' <param name="dataCalculo">Data de calculo.</param>
        Private Function RetornaParcelasCalculadas(empresa As Integer, obra As String, venda As Integer, dataCalculo As Date, tiposDeParcela As String) As List(Of Parcela)
            Try
                Dim gerVenda As New GerVenda

                ' dataCalculo is passed as both date arguments; the other positional flags and the
                ' column list in the last argument go to GerVenda as they stand.
                Dim dt As DataTable = gerVenda.RetornarParcelasReajustadasVenda(empresa, obra, venda, False,
                                                                            False, False, True,
                                                                            dataCalculo, dataCalculo,
                                                                            True, String.Empty, False,
                                                                            Nothing, False,
                                                                            String.Empty, False, "ContasReceber.ComoParc_Prc, ContasReceber.DtJurParc_Prc, ContasReceber.Data_Prc")

                Dim originais As List(Of Parcela)

                ' A single key is built, so the filter limits ContasReceber to this company,
                ' project and sale with Tipo_prc IN (tiposDeParcela). tiposDeParcela must already
                ' be a quoted list such as "'A','B'", because it is inserted verbatim.
                Dim chaveParcela As New List(Of DTOChaveParcela)
                Dim chave As New DTOChaveParcela

                chave.Empresa = empresa
                chave.Obra = obra
                chave.Venda = venda
                chave.TipoParcela = tiposDeParcela

                chaveParcela.Add(chave)

                ' The SELECT and the WHERE clause are joined here. The key list always holds one
                ' entry, so the filter is never the empty string that
                ' MontarFiltroParcelasOriginais returns for an empty list.
                Using rep As New ContasReceber
                    rep.LoadFromSqlRepository(String.Format(" {0} 
                                                           WHERE {1}", MontarConsultaDadosParcelasOriginais(), MontarFiltroParcelasOriginais(chaveParcela)))
                    originais = rep.GetToList(Of Parcela)()
                End Using
                ' Each stored installment is matched to the readjusted row with the same
                ' NumParc_Prc, NumParcGer_Prc and Tipo_Prc by a linear scan. An unmatched
                ' installment keeps the ContasReceber values, and ValorPrincipalConfirmado is not
                ' assigned for it.
                For Each l As Parcela In originais
                    For i As Integer = 0 To dt.Rows.Count - 1
                        If dt.Rows(i).Item("NumParc_Prc") = l.NumeroParcela AndAlso dt.Rows(i).Item("NumParcGer_Prc") = l.NumeroParcelaGeral AndAlso dt.Rows(i).Item("Tipo_Prc") = l.TipoParcela Then
                            ' The stored principal is kept in ValorPrincipalConfirmado before
                            ' ValorPrincipal is overwritten with the readjusted amount.
                            l.ValorPrincipalConfirmado = l.ValorPrincipal
                            ' Example: ValorReaj 1000, vlrResiduo 50, valorresiduo_prc 20 and
                            ' ValDescontoImposto_Prc 5 give 1000 + 50 - 20 + 5 = 1035. CDec throws
                            ' if any of these columns is DBNull.
                            l.ValorPrincipal = (CDec(dt.Rows(i).Item("ValorReaj")) + CDec(dt.Rows(i).Item("vlrResiduo")) - (CDec(dt.Rows(i).Item("valorresiduo_prc")))) + CDec(dt.Rows(i).Item("ValDescontoImposto_Prc"))
                            l.ValorCorrecao = CDec(dt.Rows(i).Item("vlrCorrecao"))
                            l.ValorJurosContrato = CDec(dt.Rows(i).Item("vlrJurosParcela"))
                            ' Only the first matching row is used; any later row with the same
                            ' three keys is ignored.
                            Exit For
                        End If
                    Next
                Next

                Return originais
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Monta clausula do filtro de parcelas originais.
        ''' </summary>
        ''' <param name="parcelasRenegociadas">Lista de parcelas escolhidas para renegociação.</param>
        Private Function MontarFiltroParcelasOriginais(parcelasRenegociadas As List(Of DTOChaveParcela)) As String

            Try
                ' An empty list yields an empty clause, which leaves nothing after WHERE in the
                ' caller's query.
                If parcelasRenegociadas.Count <= 0 Then Return String.Empty

                Dim filtro As New StringBuilder

                ' Company, project and sale come from the first key only; other keys add only
                ' their types. "1=0" seeds the OR chain, so each type clause can be prefixed with
                ' OR alike. For example, keys with "'A'" and "'B'" give ( 1=0 OR (Tipo_prc IN
                ' ('A')) OR (Tipo_prc IN ('B')) ).
                filtro.Append(String.Format("  ContasReceber.Empresa_prc = {0} 
                                             AND ContasReceber.Obra_prc ='{1}' 
                                             AND ContasReceber.NumVend_prc  = {2} 
                                             AND ( 1=0 ", parcelasRenegociadas.First.Empresa, Replace(parcelasRenegociadas.First.Obra, "'", "''"), parcelasRenegociadas.First.Venda))
                For Each p As DTOChaveParcela In parcelasRenegociadas
                    ' TipoParcela goes in verbatim and must be a non-empty, already-quoted list
                    ' for the IN clause to be valid SQL.
                    filtro.Append(String.Format(" OR (ContasReceber.Tipo_prc IN ({0})) ", p.TipoParcela))
                Next
                filtro.Append(" ) ")

                Return filtro.ToString

            Catch ex As Exception

                Throw
            End Try
        End Function


        ''' <summary>
        ''' No return type is declared, so the method returns Object holding the SQL text. It has no
        ''' WHERE clause; RetornaParcelasCalculadas appends one.
        ''' </summary>
        Private Function MontarConsultaDadosParcelasOriginais()
            Try
                ' Columns are aliased to names such as NumeroParcela, NumeroParcelaGeral,
                ' TipoParcela and ValorPrincipal, which RetornaParcelasCalculadas reads from the
                ' Parcela objects. The two rate columns are multiplied by 100, e.g. a stored 0.01
                ' becomes 1. The CASE turns CobrarJurosProRataPrimeiroMes into strictly 1 or 0,
                ' with NULL becoming 0.
                Return " SELECT
                              NumParc_Prc                        AS NumeroParcela
                            , Tipo_Prc                           AS TipoParcela
                            , NumParcGer_Prc                     AS NumeroParcelaGeral
                            , Empresa_prc                        AS empresa
                            , Obra_Prc                           AS obra
                            , NumVend_prc                        AS numeroVenda
                            , Data_Prc                           AS DataVencimento
                            , Valor_Prc                          AS ValorPrincipal
                            , Status_Prc
                            , EmBanco_Prc
                            , Origem_Prc
                            , Cliente_Prc                        AS codigoCliente
                            , DataPror_Prc                       AS DataProrrogacao
                            , JurosParc_Prc * 100                AS TaxaPrimeiroJuros
                            , ComoParc_Prc                       AS FrequenciaVencimento
                            , IdxReaj_Prc                        AS IndiceReajuste
                            , AmortParc_Prc                      AS Amortizacao
                            , BegEndParc_Prc                     AS BeginEndPrice
                            , DtIdxParc_Prc                      AS DataInicioReajuste
                            , DtJurParc_Prc                      AS DataInicioPrimeiroJuros
                            , Cap_Prc                            AS CapPrincipal
                            , TotParc_Prc                        AS TotalParcelasDoGrupo
                            , DtParc_Prc                         AS DataPrimeiraParcelaGrupo
                            , ValorResiduo_Prc                   AS ValorResiduo
                            , GrupoIdx_Prc                       AS GrupoPlanoIndexador
                            , GrupoParc_Prc                      AS NumeroDoGrupoDaParcela
                            , StatusCbr_Prc
                            , CapCorrecaoAtr_Prc                 AS CapCorrecaoAtraso
                            , CapJuros_Prc                       AS CapJuros
                            , CapCorrecao_Prc                    AS CapCorrecao
                            , CapMulta_Prc                       AS CapMulta
                            , CapJurosAtr_Prc                    AS CapJurosAtraso
                            , CapAcrescimo_Prc                   AS CapAcrescimo
                            , CapDesconto_Prc                    AS CapDesconto
                            , Anexos_Prc
                            , CapDescontoAntec_Prc               AS CapDescontoAntecipacao
                            , CapTaxaBol_prc                     AS CapTaxaBoleto
                            , ValorTaxaBol_prc                   AS ValorTaxaBoleto
                            , NumCtp_prc                         AS TipoDaCusta
                            , Obs_Prc                            AS ObservacaoCusta
                            , OrigemCusta_prc                    AS OrigemCusta
                            , CobrarMulta_prc                    AS CobrarMultaCusta
                            , CobrarJurosAtr_prc                 AS CobrarJurosAtrasoCusta
                            , CobrarTxAdm_prc                    AS CobrarTaxaAdministracaoCusta
                            , CobrarImposto_prc                  AS CobrarImpostoCusta
                            , CobrarCorrecao_prc                 AS CobrarCorrecaoCusta
                            , CobrarCPMF_prc
                            , RepassarLocador_prc                AS RepassarValorLocadorCusta
                            , ValDescontoCusta_prc               AS ValorDescontoCusta
                            , CapDescontoCusta_prc               AS CapDescontoCusta
                            , ValDescontoImposto_prc             AS ValorDescontoImposto
                            , TotParcGrupo_prc                   AS TotalParcelasDoGrupoInformado
                            , DataCad_Prc
                            , DtJurosComJuros_Prc                AS CobrarJurosPrimeiroPeriodo
                            , DataIniPeriodoAluguel_prc          AS DataInicioPeriodoAluguel
                            , CapRepasse_Prc                     AS CapRepasse
                            , NumeroBanco_prc
                            , ContaBanco_prc
                            , NumPcb_prc                         AS PadraoCobranca
                            , DataSegJuros_prc                   AS DataInicioSegundoJuros
                            , PorcSegJuros_prc * 100             AS TaxaSegundoJuros
                            , CarenciaAtraso_prc                 AS DiasCarenciaMultaJurosAtraso
                            , CarenciaAtrasoCorrecao_prc         AS DiasCarenciaCorrecaoAtraso
                            , CobrarJurosProRata_prc             AS CobrarJurosProRata
                            , TipoSeguro_prc                     AS TipoSeguro
                            , CapDescontoCondicional_prc         AS CapDescontoCondicional  
                            , CASE WHEN CobrarJurosProRataPrimeiroMes_prc = 1
                                 THEN 1
                                 ELSE 0
                              END                                AS CobrarJurosProRataPrimeiroMes
                            FROM  ContasReceber "
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Pass-through to GerVenda. numHistorico is ByRef here, so the caller sees a value set
        ''' inside GerVenda only if that method's parameter is also ByRef.
        ''' </summary>
        Public Function BuscarPlanoIndexadorAntesDaAssinaturaDoFinanciamento(empresa As Short,
                                                                             obra As String,
                                                                             venda As Integer,
                                                                             tiposParcela As String,
                                                                             tipoManutencao As Byte,
                                                                             dataAssinatura As Date,
                                                                             ByRef numHistorico As Integer,
                                                                             dataVenda As Date) As String
            Dim gerVenda As New GerVenda

            Return gerVenda.BuscarPlanoIndexadorAntesDaAssinaturaDoFinanciamento(empresa,
                                                                                 obra,
                                                                                 venda,
                                                                                 tiposParcela,
                                                                                 tipoManutencao,
                                                                                 dataAssinatura,
                                                                                 numHistorico,
                                                                                 dataVenda)

        End Function

        ''' <summary>
        ''' Delegates to GerVenda; any exception is rethrown unchanged.
        ''' </summary>
        Private Function ConsultarPlanoIndexadorDaVenda(empresa As Short, obra As String, venda As Integer, dataVenda As Date) As PlanoIndexador
            Dim _CompVenda As New GerVenda

            Dim _PlanoIndexador As PlanoIndexador
            Try
                _PlanoIndexador = _CompVenda.ConsultarPlanoIndexadorDaVenda(empresa, obra, venda, dataVenda)

            Catch ex As Exception
                Throw
            End Try

            Return _PlanoIndexador

        End Function

        ''' <summary>
        ''' Rounds down to two decimals through Decimal: 12.349 gives 1234.9, floored to 1234, which
        ''' is 12.34. Negative values move away from zero: -12.341 gives -1234.1, floored to -1235,
        ''' which is -12.35. CDec throws for NaN, infinity or values beyond the Decimal range.
        ''' </summary>
        Public Function ArredondarValorCorrecao(valor As Double) As Double
            Try

                Return CDbl(System.Math.Floor(CDec(valor) * 100D) / 100D)

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' The inner UNION looks for the sale in both Vendas and VendasRecebidas, and UNION removes
        ''' rows that are exactly identical. The INNER JOINs drop the sale if its company, project
        ''' or client record is missing. The LEFT JOIN keeps the sale without a financing row;
        ''' ISNULL then turns the two amounts into 0, while DataAssinatura_vfi stays NULL.
        ''' </summary>
        Public Function ConsultarDadosVendasRelatorio(empresa As Short,
                                                      obra As String,
                                                      venda As Integer) As Recordset
            Dim sql As New StringBuilder

            Dim lConfigGestaoFinImob As New ConfigGestaoFinImob
            Try
                With sql

                    ' Values are inlined once into T-SQL variables and reused in both UNION
                    ' branches and the outer WHERE. A project code longer than five characters is
                    ' silently truncated when assigned to @Obra.
                    .AppendLine("Declare @Empresa	    As SMALLINT ")
                    .AppendLine("Declare @Obra		    As VARCHAR(5) ")
                    .AppendLine("Declare @Venda		As INT ")


                    .AppendLine(String.Format("Set @Empresa	= {0} ", empresa))
                    .AppendLine(String.Format("Set @Obra	= '{0}' ", Replace(obra, "'", "''")))
                    .AppendLine(String.Format("Set @Venda    = {0} ", venda))


                    .AppendLine("SELECT Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven, Vendas.Data_Ven, VendasFinanciamentoImobiliario.DataAssinatura_vfi,")
                    .AppendLine("      ISNULL(VendasFinanciamentoImobiliario.ValorPreFinanciamento_vfi,0) AS ValorPreFinanciamento_vfi, ISNULL(VendasFinanciamentoImobiliario.ValorFinanciado_vfi,0) AS ValorFinanciado_vfi, Obras.descr_obr, ")
                    .AppendLine("       Vendas.RetroagirIdx_Ven, Vendas.Cliente_Ven, Pessoas.nome_pes, Empresas.Desc_emp, Vendas.ContratoCEF_ven, ")
                    .AppendLine("       dbo.fn_IdentificadorUmaLinhaPorVenda(Empresa_ven, Obra_Ven, Num_Ven) AS Identificador ")
                    .AppendLine("FROM   ( ")
                    .AppendLine("           SELECT Empresa_ven,  Obra_Ven,  Num_Ven, Data_Ven, RetroagirIdx_Ven, ContratoCEF_ven, Cliente_Ven            ")
                    .AppendLine("           FROM   Vendas WITH(NOLOCK)                                                                                   ")
                    .AppendLine("            WHERE  Vendas.Empresa_ven = @Empresa")
                    .AppendLine("            AND Vendas.Obra_Ven = @Obra")
                    .AppendLine("            AND Vendas.Num_Ven = @Venda")
                    .AppendLine("           UNION                                                                                                        ")
                    .AppendLine("           SELECT Empresa_vrec, Obra_VRec, Num_VRec, Data_VRec, RetroagirIdx_VRec, ContratoCEF_vrec, Cliente_VRec       ")
                    .AppendLine("           FROM   VendasRecebidas WITH(NOLOCK)                                                                          ")
                    .AppendLine("           WHERE  VendasRecebidas.Empresa_vrec		 = @Empresa ")
                    .AppendLine("           AND VendasRecebidas.Obra_VRec = @Obra ")
                    .AppendLine("           AND VendasRecebidas.Num_VRec = @Venda")
                    .AppendLine(") AS Vendas                                                                                                             ")
                    .AppendLine("INNER JOIN Empresas WITH(NOLOCK)                                                                                        ")
                    .AppendLine("   ON  Vendas.Empresa_ven = Empresas.Codigo_emp                                                                        ")
                    .AppendLine("INNER JOIN Obras WITH(NOLOCK)                                                                                           ")
                    .AppendLine("   ON  Vendas.Empresa_ven = Obras.Empresa_obr                                                                          ")
                    .AppendLine("   AND Vendas.Obra_Ven = Obras.cod_obr                                                                                 ")
                    .AppendLine("INNER JOIN Pessoas WITH(NOLOCK)                                                                                         ")
                    .AppendLine("   ON  Vendas.Cliente_Ven = Pessoas.cod_pes                                                                            ")
                    .AppendLine("LEFT JOIN VendasFinanciamentoImobiliario WITH(NOLOCK)                                                                   ")
                    .AppendLine("   ON  Vendas.Empresa_ven = VendasFinanciamentoImobiliario.Empresa_vfi                                                 ")
                    .AppendLine("   AND Vendas.Obra_Ven = VendasFinanciamentoImobiliario.Obra_vfi                                                       ")
                    .AppendLine("   AND Vendas.Num_Ven = VendasFinanciamentoImobiliario.NumVen_vfi                                                      ")
                    .AppendLine("WHERE  Vendas.Empresa_ven = @Empresa                                                                                   ")
                    .AppendLine("   AND Vendas.Obra_Ven = @Obra	                                                                                     ")
                    .AppendLine("   AND Vendas.Num_Ven = @Venda")


                    ' No parameter collection is passed, because every value is already written
                    ' into the batch text.
                    Return lConfigGestaoFinImob.LoadSqlRecordset(.ToString(), Nothing, CommandTypeEnum.adCmdStoredProc)

                End With

            Catch ex As Exception

                Throw
            End Try

        End Function

        ''' <summary>
        ''' FOR XML PATH('') concatenates all flagged rows into one value such as "1|OB1,2|OB2,",
        ''' where each pair, including the last, ends with a comma. Characters that XML escapes,
        ''' like &amp;, come back entitized.
        ''' </summary>
        Public Function RetornaEmpresasObrasQueGeramCorrecaoPeloProuau() As String
            Dim sql As New StringBuilder
            Dim gestao As New ConfigGestaoFinImob()
            Dim retorno As String = String.Empty

            sql.AppendLine("SELECT (SELECT CAST(Empresa_cgfi AS VARCHAR) + '|' + Obra_cgfi + ','")
            sql.AppendLine("        FROM   ConfigGestaoFinImob")
            sql.AppendLine("        WHERE  GeraCorrecaoAutomatica_cgfi = 1")
            sql.AppendLine("FOR XML PATH('')) as  EmpresasObras")

            gestao.LoadFromSqlRepository(sql.ToString())

            ' The scalar-subquery form returns one row even when no configuration matches; that
            ' case shows up as a NULL column, handled next.
            If gestao.EOF = True Then Return String.Empty

            ' Concatenating vbNullString turns a DBNull field into an empty string before CStr, so
            ' "no matching configuration" returns String.Empty instead of throwing.
            If String.IsNullOrEmpty(CStr(gestao.Fields("EmpresasObras").Value & vbNullString)) Then Return String.Empty

            retorno = gestao.Fields("EmpresasObras").Value.ToString

            Return retorno
        End Function

#Region " IDisposable Support "
        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' Neither branch releases anything; the method only sets disposedValue, so later calls
            ' find the flag already set and do nothing more.
            If Not Me.disposedValue Then
                If disposing Then
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code. Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
        End Sub
#End Region

    End Class
End Namespace
