' Reads and updates receipt-related rows through data-layer entities: the percentage splits of a
' receipt or a proposal receipt, card payment rows, statement entries and deposits. Reads set
' result columns, joins and Where values on an entity object, then call Query.Load with AND and
' hand the loaded entity back to the caller. Writes either pass an info object to the entity's
' Insert or build an UPDATE as text and run it with ExecuteSql. Status value 1 works as an
' exclusion mark: both split lookups skip headers at status 1, and
' AtualizarEntSaiPropostaRecebePgto sets Status_prpg to 1, so a proposal receipt it touches drops
' out of BuscaDadosParcelaProposta.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB

Namespace Gerenciadores

    Partial Public Class GerRecebimento

        ''' <summary>
        ''' Writes DataContabil_Rpd on the RecebePgtoDiv rows that match the four-part key of
        ''' receipt number, TipoRpg, contract and company. Every split under that key gets the same
        ''' date, and a key that matches nothing updates no rows.
        ''' </summary>
        Public Sub GravaDataParcContabilizada(ByVal oRecebePgtoDivInfo As RecebePgtoDivInfo)

            ' The entity is created only to supply its table name through QuerySource and to run
            ' the text command.
            Dim oRecebePgtoDiv As New RecebePgtoDiv()
            Dim sql As New StringBuilder()

            Try

                With sql
                    .Append(" UPDATE " + oRecebePgtoDiv.QuerySource + " SET ")
                    ' The date is formatted month first (MM/dd/yyyy) and embedded as a quoted
                    ' literal. The database therefore receives text it must parse in that order,
                    ' not a typed date parameter.
                    .Append("DataContabil_Rpd" + " = '" + Format(oRecebePgtoDivInfo.DataContabil_Rpd, "MM/dd/yyyy") + "' ")

                    .Append(" WHERE ")
                    .Append("NumReceb_Rpd" + " = " + oRecebePgtoDivInfo.NumReceb_Rpd.ToString + " AND ")
                    ' TipoRpg_Rpd is the only text value, and doubling each single quote keeps it
                    ' inside the literal, e.g. A'B becomes 'A''B'. The numeric keys are appended
                    ' unquoted through ToString.
                    .Append("TipoRpg_Rpd" + " = '" + Replace(oRecebePgtoDivInfo.TipoRpg_Rpd, "'", "''") + "' AND ")
                    .Append("NumCont_Rpd" + " = " + oRecebePgtoDivInfo.NumCont_Rpd.ToString + " AND ")
                    .Append("Empresa_Rpd" + " = " + oRecebePgtoDivInfo.Empresa_Rpd.ToString)

                End With

                ' Runs as plain command text with no parameter collection, because every value is
                ' already inside the string.
                oRecebePgtoDiv.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            Catch ex As Exception
                ' Throw without an operand rethrows the caught exception with its original stack
                ' trace, so the caller sees the data-layer error unchanged. Every method below
                ' ends the same way.
                Throw
            End Try

        End Sub


        ''' <summary>
        ''' Loads the split percentages of every RecebePgtoDiv row under one receipt key, keeping
        ''' only rows whose RecebePgto header is not at status 1.
        ''' </summary>
        Public Function BuscaDadosParcela(ByVal oRecebePgtoDivInfo As RecebePgtoDivInfo) As RecebePgtoDiv

            Dim oRecebePgtoDiv As New RecebePgtoDiv()
            ' oRecebePgto is never loaded; it only provides a ready-made Where parameter for the
            ' header's Status_Rpg column.
            Dim oRecebePgto As New RecebePgto()

            Try

                ' These calls restrict the select list to the identification columns and the
                ' Percent columns of the split.
                oRecebePgtoDiv.Query.AddResultColumn("Empresa_Rpd")
                oRecebePgtoDiv.Query.AddResultColumn("NumVend_Rpd")
                oRecebePgtoDiv.Query.AddResultColumn("Obra_Rpd")
                oRecebePgtoDiv.Query.AddResultColumn("NumParc_Rpd")
                oRecebePgtoDiv.Query.AddResultColumn("Tipo_Rpd")
                oRecebePgtoDiv.Query.AddResultColumn("ParcType_Rpd")
                oRecebePgtoDiv.Query.AddResultColumn("NumParcGer_Rpd")
                oRecebePgtoDiv.Query.AddResultColumn("PercentValor_Rpd")
                oRecebePgtoDiv.Query.AddResultColumn("PercentPrinc_Rpd")
                oRecebePgtoDiv.Query.AddResultColumn("PercentCorr_Rpd")
                oRecebePgtoDiv.Query.AddResultColumn("PercentJurComp_Rpd")
                oRecebePgtoDiv.Query.AddResultColumn("PercentJurAtr_Rpd")
                oRecebePgtoDiv.Query.AddResultColumn("PercentMultaAtr_Rpd")
                oRecebePgtoDiv.Query.AddResultColumn("PercentAcres_Rpd")
                oRecebePgtoDiv.Query.AddResultColumn("PercentDesc_Rpd")
                oRecebePgtoDiv.Query.AddResultColumn("PercentCorrAtr_Rpd")
                oRecebePgtoDiv.Query.AddResultColumn("PercentJurCompEmb_Rpd")
                oRecebePgtoDiv.Query.AddResultColumn("PercentCorrEmb_Rpd")
                oRecebePgtoDiv.Query.AddResultColumn("PercentTaxaBol_Rpd")
                oRecebePgtoDiv.Query.AddResultColumn("PercentDescontoCusta_Rpd")
                oRecebePgtoDiv.Query.AddResultColumn("PercentDescontoImposto_Rpd")
                oRecebePgtoDiv.Query.AddResultColumn("PercentDescontoCondicional_rpd")

                ' The inner join matches each split to its RecebePgto header on all four key
                ' columns. Splits without a header are dropped, and the join is what lets the
                ' Status_Rpg filter below apply.
                oRecebePgtoDiv.Joins.Add("RecebePgto", JoinParameter.enumJoinType.InnerJoin)
                oRecebePgtoDiv.Joins("RecebePgto").Empresa_Rpd.JoinColumn = "Empresa_rpg"
                oRecebePgtoDiv.Joins("RecebePgto").NumReceb_Rpd.JoinColumn = "NumReceb_Rpg"
                oRecebePgtoDiv.Joins("RecebePgto").TipoRpg_Rpd.JoinColumn = "Tipo_Rpg"
                oRecebePgtoDiv.Joins("RecebePgto").NumCont_Rpd.JoinColumn = "NumCont_Rpg"

                ' Equality filters on the split's own key columns, combined by Load("AND").
                oRecebePgtoDiv.Where.Empresa_Rpd.Value = oRecebePgtoDivInfo.Empresa_Rpd
                oRecebePgtoDiv.Where.NumReceb_Rpd.Value = oRecebePgtoDivInfo.NumReceb_Rpd
                oRecebePgtoDiv.Where.NumCont_Rpd.Value = oRecebePgtoDivInfo.NumCont_Rpd
                oRecebePgtoDiv.Where.TipoRpg_Rpd.Value = oRecebePgtoDivInfo.TipoRpg_Rpd


                ' Status_Rpg <> 1 with an AND conjunction: a header at status 1 removes all its
                ' splits from the result, while any other status, e.g. 0 or 2, keeps them.
                oRecebePgto.Where.Status_Rpg.Value = 1
                oRecebePgto.Where.Status_Rpg.Operator = WhereParameter.Operand.Different
                oRecebePgto.Where.Status_Rpg.Conjuction = WhereParameter.Conj.And

                ' The parameter belongs to the RecebePgto entity, so it has to be attached to this
                ' query explicitly; setting it on oRecebePgto alone would not reach this load.
                oRecebePgtoDiv.Query.AddWhereParemeter(oRecebePgto.Where.Status_Rpg)

                oRecebePgtoDiv.Query.Load("AND")

                ' The caller receives the entity that now holds the loaded rows.
                Return oRecebePgtoDiv

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Sets Status_Rec to 1 on the Recebidas installment identified by company, Obra_Rec, sale,
        ''' installment number, ParcType_Rec, Tipo_Rec and NumParcGer_Rec.
        ''' </summary>
        Public Sub AtualizaStatusParcela(ByVal oRecebidasInfo As RecebidasInfo)

            Dim oRecebidas As New Recebidas()
            Dim sql As New StringBuilder()

            Try

                With sql
                    .Append(" UPDATE " + oRecebidas.QuerySource + " SET ")
                    .Append("Status_Rec" + " = 1 ")

                    .Append(" WHERE ")
                    .Append("Empresa_rec" + " = " + oRecebidasInfo.Empresa_rec.ToString + " AND ")
                    ' The three text keys are escaped by doubling single quotes; the four numeric
                    ' keys are appended unquoted.
                    .Append("Obra_Rec" + " = '" + Replace(oRecebidasInfo.Obra_Rec, "'", "''") + "' AND ")
                    .Append("NumVend_Rec" + " = " + oRecebidasInfo.NumVend_Rec.ToString + " AND ")
                    .Append("NumParc_Rec" + " = " + oRecebidasInfo.NumParc_Rec.ToString + " AND ")
                    .Append("ParcType_Rec" + " = '" + Replace(oRecebidasInfo.ParcType_Rec, "'", "''") + "' AND ")
                    .Append("Tipo_Rec" + " = '" + Replace(oRecebidasInfo.Tipo_Rec, "'", "''") + "' AND ")
                    .Append("NumParcGer_Rec" + " = " + oRecebidasInfo.NumParcGer_Rec.ToString + " AND ")
                    ' The update applies only when the remaining value is at most 0.01. A row with
                    ' Valor_Rec 0.01 or 0 is marked, while one with 0.02 is left as it was, so
                    ' calling this for an installment that still has a balance changes nothing.
                    .Append("Valor_Rec" + " <= " + "0.01")
                End With

                oRecebidas.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Inserts one Depositos row through the entity's Insert, taking every column value from
        ''' the info object.
        ''' </summary>
        Public Sub GravaDadosDeposito(ByVal oDepositosInfo As DepositosInfo)

            Dim oDepositos As New Depositos()

            Try

                oDepositos.Insert(oDepositosInfo)

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Inserts one Extrato row through the entity's Insert, taking every column value from the
        ''' info object.
        ''' </summary>
        Public Sub GravaDadosExtrato(ByVal oExtratoInfo As ExtratoInfo)

            Dim oExtrato As New Extrato()

            Try

                oExtrato.Insert(oExtratoInfo)

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Loads the Extrato rows matching company, bank, account, document number and type,
        ''' combined with AND.
        ''' </summary>
        Public Function ConsultaExtrato(ByVal empresa As Integer, ByVal banco As Integer, ByVal conta As String, _
                                        ByVal numDocumeto As String, ByVal data As Date, ByVal tipo As Byte) As Extrato

            Dim oExtrato As New Extrato()

            Try

                oExtrato.Where.Empresa_doc.Value = empresa
                oExtrato.Where.Banco_doc.Value = banco
                oExtrato.Where.Conta_doc.Value = conta
                oExtrato.Where.Numero_doc.Value = numDocumeto
                oExtrato.Where.Tipo_doc.Value = tipo

                oExtrato.Query.Load("AND")

                Return oExtrato

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Loads RecebePgto headers for one receipt key joined to their RecebePgtoCartao rows.
        ''' Because the join is inner, a receipt with no card row returns nothing, and a receipt
        ''' with several card rows returns one row per card row.
        ''' </summary>
        Public Function ConsultaDadosRecebePgto(ByVal empresa As Integer, ByVal numReceb As Integer, ByVal numCont As Integer, ByVal tipo As String) As RecebePgto

            Dim oRecebePgto As New RecebePgto()

            Try

                oRecebePgto.Joins.Add("RecebePgtoCartao", JoinParameter.enumJoinType.InnerJoin)
                oRecebePgto.Joins("RecebePgtoCartao").Empresa_rpg.JoinColumn = "Empresa_rpc"
                oRecebePgto.Joins("RecebePgtoCartao").NumReceb_Rpg.JoinColumn = "NumReceb_rpc"
                oRecebePgto.Joins("RecebePgtoCartao").Tipo_Rpg.JoinColumn = "Tipo_rpc"
                oRecebePgto.Joins("RecebePgtoCartao").NumCont_Rpg.JoinColumn = "NumCont_rpc"
                ' The filters act on header columns; the card table contributes only through the
                ' join.
                oRecebePgto.Where.Empresa_rpg.Value = empresa
                oRecebePgto.Where.NumCont_Rpg.Value = numCont
                oRecebePgto.Where.NumReceb_Rpg.Value = numReceb
                oRecebePgto.Where.Tipo_Rpg.Value = tipo

                oRecebePgto.Query.Load("AND")

                Return oRecebePgto

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Loads the PropostaRecebePgto rows for one receipt key with no status filter. Unlike
        ''' BuscaDadosParcelaProposta, it therefore also returns rows already set to status 1.
        ''' </summary>
        Public Function ConsultaDadosPropostaRecebePgto(ByVal empresa As Integer, ByVal numReceb As Integer, ByVal numCont As Integer, ByVal tipo As String) As PropostaRecebePgto

            Dim oPropostaRecebePgto As New PropostaRecebePgto()

            Try

                oPropostaRecebePgto.Where.Empresa_prpg.Value = empresa
                oPropostaRecebePgto.Where.NumCont_prpg.Value = numCont
                oPropostaRecebePgto.Where.NumReceb_prpg.Value = numReceb
                oPropostaRecebePgto.Where.Tipo_prpg.Value = tipo

                oPropostaRecebePgto.Query.Load("AND")

                Return oPropostaRecebePgto

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Writes TipoEntraSaida and NumeroEntSai into the EntSai and NumEs columns of a receipt's
        ''' card rows. tipoContrato picks the table: 0 updates RecebePgtoCartao, and any other
        ''' value, e.g. 1, updates PropostaRecebePgtoCartao.
        ''' </summary>
        Public Sub AtualizarEntSaiRecebePgtoCartao(ByVal empresa As Integer, _
                                                  ByVal numReceb As Integer, _
                                                  ByVal numCont As Integer, _
                                                  ByVal tipo As String, _
                                                  ByVal TipoEntraSaida As Integer, _
                                                  ByVal NumeroEntSai As Integer, _
                                                  ByVal tipoContrato As Integer)

            Try
                Dim oRecebePgtoCartao As New RecebePgtoCartao
                Dim oPropostaRecebePgtoCartao As New PropostaRecebePgtoCartao
                ' A single builder holds one statement, and only one branch appends to it, so it
                ' never carries both UPDATEs.
                Dim sql As New System.Text.StringBuilder

                With sql

                    If tipoContrato = 0 Then

                        .Append(" UPDATE " + oRecebePgtoCartao.QuerySource + " SET ")
                        .Append("EntSai_Rpc" + " = " + TipoEntraSaida.ToString + ", ")
                        .Append("NumEs_Rpc" + " = " + NumeroEntSai.ToString + "")
                        .Append(" WHERE ")
                        .Append("Empresa_rpc" + " = " + empresa.ToString + " AND ")
                        .Append("NumReceb_rpc" + " = " + numReceb.ToString + " AND ")
                        ' numCont is an integer but is written as a quoted literal here, which
                        ' leaves the conversion to the database when it compares against
                        ' NumCont_rpc.
                        .Append("NumCont_rpc" + " = '" + numCont.ToString + "' AND ")
                        ' Tipo_rpc is cast to VARCHAR, so the comparison with the escaped tipo
                        ' text is between strings.
                        .Append(" CAST(" + "Tipo_rpc" + " AS VARCHAR) = '" + Replace(tipo, "'", "''") + "'")

                        oRecebePgtoCartao.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

                    Else

                        ' The receipt, contract and type filters read PropostaRecebePgto columns,
                        ' so the statement uses the UPDATE ... FROM form. It inner-joins the
                        ' header on Num_prpg = NumPrpg_prpc, while the company filter stays on the
                        ' card table.
                        .Append(" UPDATE " + "PropostaRecebePgtoCartao" + " SET ")
                        .Append("EntSai_prpc" + " = " + TipoEntraSaida.ToString + ", ")
                        .Append("NumEs_prpc" + " = " + NumeroEntSai.ToString + "")
                        .Append(" FROM " + " " + "PropostaRecebePgtoCartao" + " ")
                        .Append(" INNER JOIN PropostaRecebePgto ")
                        .Append(" On PropostaRecebePgto.Num_prpg = PropostaRecebePgtoCartao.NumPrpg_prpc ")
                        .Append(" WHERE ")
                        .Append("Empresa_prpc" + " = " + empresa.ToString + " AND ")
                        .Append("NumReceb_prpg" + " = " + numReceb.ToString + " AND ")
                        .Append("NumCont_prpg" + " = '" + numCont.ToString + "' AND ")
                        .Append(" CAST(" + "Tipo_prpg" + " AS VARCHAR) = '" + Replace(tipo, "'", "''") + "'")

                        ' oPropostaRecebePgtoCartao is used only to execute the statement; the
                        ' table name is written literally rather than taken from QuerySource.
                        oPropostaRecebePgtoCartao.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

                    End If

                End With


            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Loads the split percentages of a proposal receipt for one receipt key, plus Obra_pven
        ''' from the sale proposal, skipping receipts whose header is at status 1.
        ''' </summary>
        Public Function BuscaDadosParcelaProposta(ByVal empresa As Integer, _
                                                  ByVal numReceb As Integer, _
                                                  ByVal numCont As Integer, _
                                                  ByVal tipo As String) As PropostaRecebePgtoDiv

            Dim oPropostaRecebePgtoDiv As New PropostaRecebePgtoDiv()
            Dim oPropostaRecebePgto As New PropostaRecebePgto()

            Try

                oPropostaRecebePgtoDiv.Query.AddResultColumn("Empresa_prpg")
                oPropostaRecebePgtoDiv.Query.AddResultColumn("Obra_pven")
                oPropostaRecebePgtoDiv.Query.AddResultColumn("NumReceb_prpg")
                oPropostaRecebePgtoDiv.Query.AddResultColumn("NumCont_prpg")
                oPropostaRecebePgtoDiv.Query.AddResultColumn("Tipo_prpg")
                oPropostaRecebePgtoDiv.Query.AddResultColumn("NumPpr_rpd")
                oPropostaRecebePgtoDiv.Query.AddResultColumn("NumPrpg_rpd")
                oPropostaRecebePgtoDiv.Query.AddResultColumn("PercentValor_rpd")
                oPropostaRecebePgtoDiv.Query.AddResultColumn("PercentPrinc_rpd")
                oPropostaRecebePgtoDiv.Query.AddResultColumn("PercentCorr_rpd")
                oPropostaRecebePgtoDiv.Query.AddResultColumn("PercentJurComp_rpd")
                oPropostaRecebePgtoDiv.Query.AddResultColumn("PercentJurAtr_rpd")
                oPropostaRecebePgtoDiv.Query.AddResultColumn("PercentMultaAtr_rpd")
                oPropostaRecebePgtoDiv.Query.AddResultColumn("PercentAcres_rpd")
                oPropostaRecebePgtoDiv.Query.AddResultColumn("PercentDesc_rpd")
                oPropostaRecebePgtoDiv.Query.AddResultColumn("PercentCorrAtr_rpd")
                oPropostaRecebePgtoDiv.Query.AddResultColumn("PercentJurCompEmb_rpd")
                oPropostaRecebePgtoDiv.Query.AddResultColumn("PercentCorrEmb_rpd")
                oPropostaRecebePgtoDiv.Query.AddResultColumn("PercentTaxaBol_rpd")
                oPropostaRecebePgtoDiv.Query.AddResultColumn("PercentDescontoCusta_rpd")
                oPropostaRecebePgtoDiv.Query.AddResultColumn("PercentDescontoImposto_rpd")
                oPropostaRecebePgtoDiv.Query.AddResultColumn("PercentDescontoCondicional_rpd")

                ' The join chain starts from the split: it links to PropostaRecebePgto through
                ' NumPrpg_rpd and to PropostaParcelaRecebida through NumPpr_rpd. PropostaParcela
                ' and PropostaVenda then attach to earlier joins. Each join must be added after
                ' the join its condition refers to, because the condition looks that join up by
                ' name in Joins.
                oPropostaRecebePgtoDiv.Joins.Add("PropostaRecebePgto", JoinParameter.enumJoinType.InnerJoin)
                oPropostaRecebePgtoDiv.Joins("PropostaRecebePgto").NumPrpg_rpd.JoinColumn = "Num_prpg"

                oPropostaRecebePgtoDiv.Joins.Add("PropostaParcelaRecebida", JoinParameter.enumJoinType.InnerJoin)
                oPropostaRecebePgtoDiv.Joins("PropostaParcelaRecebida").NumPpr_rpd.JoinColumn = "Num_ppr"

                oPropostaRecebePgtoDiv.Joins.Add("PropostaParcela", DAL.JoinParameter.enumJoinType.InnerJoin)
                ' PropostaParcela is matched to PropostaParcelaRecebida, not to the split table,
                ' on four columns: proposal, installment, NumParcGer and type. A row survives the
                ' inner join only when all four agree.
                oPropostaRecebePgtoDiv.Joins("PropostaParcela").AddJoinCondition(oPropostaRecebePgtoDiv.Joins("PropostaParcelaRecebida"), _
                                         PropostaParcelaRecebida.Parameters.NumProp_ppr, WhereParameter.Operand.Equal).JoinColumn = "NumProp_ppar"
                oPropostaRecebePgtoDiv.Joins("PropostaParcela").AddJoinCondition(oPropostaRecebePgtoDiv.Joins("PropostaParcelaRecebida"), _
                                          PropostaParcelaRecebida.Parameters.NumParc_ppr, WhereParameter.Operand.Equal).JoinColumn = "NumParc_ppar"
                oPropostaRecebePgtoDiv.Joins("PropostaParcela").AddJoinCondition(oPropostaRecebePgtoDiv.Joins("PropostaParcelaRecebida"), _
                                          PropostaParcelaRecebida.Parameters.NumParcGer_ppr, WhereParameter.Operand.Equal).JoinColumn = "NumParcGer_ppar"
                oPropostaRecebePgtoDiv.Joins("PropostaParcela").AddJoinCondition(oPropostaRecebePgtoDiv.Joins("PropostaParcelaRecebida"), _
                                          PropostaParcelaRecebida.Parameters.Tipo_ppr, WhereParameter.Operand.Equal).JoinColumn = "Tipo_pPar"


                oPropostaRecebePgtoDiv.Joins.Add("PropostaVenda", DAL.JoinParameter.enumJoinType.InnerJoin)
                ' PropostaVenda joins through PropostaParcela's proposal number and is what
                ' supplies Obra_pven to the select list.
                oPropostaRecebePgtoDiv.Joins("PropostaVenda").AddJoinCondition(oPropostaRecebePgtoDiv.Joins("PropostaParcela"), _
                                         PropostaParcela.Parameters.NumProp_ppar, WhereParameter.Operand.Equal).JoinColumn = "NumProp_pven"


                ' All filters use PropostaRecebePgto columns. Each Where value is set on that
                ' entity and then attached to the split query with AddWhereParemeter; a value set
                ' without that call would not reach this query.
                oPropostaRecebePgto.Where.Empresa_prpg.Value = empresa
                oPropostaRecebePgtoDiv.Query.AddWhereParemeter(oPropostaRecebePgto.Where.Empresa_prpg)
                oPropostaRecebePgto.Where.NumReceb_prpg.Value = numReceb
                oPropostaRecebePgtoDiv.Query.AddWhereParemeter(oPropostaRecebePgto.Where.NumReceb_prpg)
                oPropostaRecebePgto.Where.NumCont_prpg.Value = numCont
                oPropostaRecebePgtoDiv.Query.AddWhereParemeter(oPropostaRecebePgto.Where.NumCont_prpg)
                oPropostaRecebePgto.Where.Tipo_prpg.Value = tipo
                oPropostaRecebePgtoDiv.Query.AddWhereParemeter(oPropostaRecebePgto.Where.Tipo_prpg)
                ' Status_prpg <> 1 excludes receipts already marked by
                ' AtualizarEntSaiPropostaRecebePgto, which sets that column to 1.
                oPropostaRecebePgto.Where.Status_prpg.Value = 1
                oPropostaRecebePgto.Where.Status_prpg.Operator = WhereParameter.Operand.Different
                oPropostaRecebePgto.Where.Status_prpg.Conjuction = WhereParameter.Conj.And
                oPropostaRecebePgtoDiv.Query.AddWhereParemeter(oPropostaRecebePgto.Where.Status_prpg)

                oPropostaRecebePgtoDiv.Query.Load("AND")

                Return oPropostaRecebePgtoDiv

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Stamps DataConciliacao_prpg with the given date and sets Status_prpg to 1 on every
        ''' PropostaRecebePgto row of the receipt key. After this, BuscaDadosParcelaProposta no
        ''' longer returns those rows.
        ''' </summary>
        Public Sub AtualizarEntSaiPropostaRecebePgto(ByVal empresa As Integer, _
                                                     ByVal numReceb As Integer, _
                                                     ByVal numCont As Integer, _
                                                     ByVal tipo As String, _
                                                     ByVal data As Date)

            Try

                Dim oPropostaRecebePgto As New PropostaRecebePgto
                Dim sql As New System.Text.StringBuilder

                With sql
                    .Append(" UPDATE " + "PropostaRecebePgto" + " SET ")
                    ' The date is written month first as a quoted literal, the same way
                    ' GravaDataParcContabilizada does it.
                    .Append("DataConciliacao_prpg" + "='" + Format(data, "MM/dd/yyyy") + "', ")
                    .Append("Status_prpg" + "= 1 ")
                    .Append(" WHERE ")
                    .Append("Empresa_prpg" + " = " + empresa.ToString + " AND ")
                    .Append("NumReceb_prpg" + " = " + numReceb.ToString + " AND ")
                    ' Same matching as the card update: numCont is quoted, and Tipo_prpg is cast
                    ' to VARCHAR and compared with the escaped tipo.
                    .Append("NumCont_prpg" + " = '" + numCont.ToString + "' AND ")
                    .Append(" CAST(" + "Tipo_prpg" + " AS VARCHAR) = '" + Replace(tipo, "'", "''") + "'")

                    ' oPropostaRecebePgto is used only to run the statement; the table name is
                    ' literal rather than taken from QuerySource.
                    oPropostaRecebePgto.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

                End With

            Catch ex As Exception
                Throw
            End Try


        End Sub

    End Class

End Namespace
