' Moves the stored dates of one sales proposal, and of the rows that depend on it, to a new
' proposal date inside one transaction. AlterarDatasPropostas reads its switches and values from
' DatasAtualizadas and derives the new date. It then measures the day and month distance from
' dtCadastro and updates six tables in order: the proposal header, model parcels, parcel log,
' parcels, indexer plan and cost-retention parcels. Each section loads rows with a Consultar
' method and walks them with DefaultView MoveFirst, EOF and MoveNext. For each row it refills one
' shared StringBuilder and ListDictionary into an UPDATE run through a Repositorio class. Dates
' earlier than the new date are mostly raised to it or shifted by the computed offsets, while
' reajuste and interest start dates are replaced only when their flag is on and they fall in an
' earlier calendar month.
Option Strict Off
Option Explicit On

Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.Seguranca

Imports Talledex.UAU.Dal.Pessoas
Imports Talledex.UAU.Repositorio.Pessoas
Partial Public Class GerPropostaVenda

#Region "Métodos"

    ''' <summary>
    ''' Alterar as datas de propostas.
    ''' </summary>
    ''' <param name="intNumProp">Número da proposta</param>
    ''' <param name="dtCadastro">Data do cadastro</param>
    ''' <param name="blnAtualizaDatas">Se altera as datas.</param>
    ''' <param name="blnAtualizaPlanoIdx">Se atualiza índices.</param>
    Public Sub AlterarDatasPropostas(ByVal intNumProp As Integer, ByVal dtCadastro As DateTime, Optional ByVal blnAtualizaDatas As Boolean = True, Optional ByVal blnAtualizaPlanoIdx As Boolean = False)
        ' Taken from the thread's TransactionMgr; BeginTransaction is called only once
        ' DatasAtualizadas has entries, and the same manager commits at the end or rolls back in
        ' the Catch.
        Dim objTransactionMgr As TransactionMgr
        ' One builder and one parameter dictionary serve every UPDATE in the method; each row's
        ' statement starts by emptying both.
        Dim sql As StringBuilder = New StringBuilder
        Dim dictCfgCmp As Specialized.ListDictionary = New Specialized.ListDictionary

        ' These instances are replaced by the results of the Consultar calls below before any of
        ' them is read.
        Dim objDadosPropostaVenda = New PropostaVenda
        Dim tbPropostaModeloParc = New PropostaModeloParc(), objPropostaLogParc = New PropostaLogParc(), objPropostaParcela = New PropostaParcela()
        Dim objPropostaPlanoIdx = New PropostaPlanoIndexador(), objCustasRetencaoParc = New PropostaCustasRetencaoParcela()
        ' Both stay at the Date default (Nothing) when they are not derived; the header update
        ' tests for that default and writes DBNull in its place.
        Dim dtIniContrato, dtFimContrato As Date
        ' dtVencParc keeps each indexer row's date before it is changed so the UPDATE can still
        ' find the row; dtIdx is scratch space for log-parcel and parcel reajuste and interest
        ' dates.
        Dim dtVencParc, dtIdx As Date

        ' The new proposal date; every clamp below raises earlier dates to it, and every
        ' earlier-month test compares against it.
        Dim dtDataProp As DateTime = Nothing

        ' Distances from dtCadastro to the new date; DateDiff by Month counts calendar-month
        ' boundaries, so the last day of one month to the first of the next gives 1 month but only
        ' 1 day.
        Dim numDiasDifDataProp As Double, numMesesDifDataProp As Double

        ' Scratch dates for one row at a time, reassigned in every branch that uses them.
        Dim dtDataParcela As Date
        Dim dtDataParcelaJuros As Date
        Dim dtDataParcelaJuros2 As Date
        Dim dtDataReaj As Date

        ' Used once, to read the renegotiation switch before the transaction starts.
        Dim objGerConfigUAU As GerConfiguracoesUAU = New GerConfiguracoesUAU
        ' Whole months between the first parcel date under ascending order and the new date, never
        ' negative; used only when blnFluxoRenegociacao is on.
        Dim numDeslocamentoMesesProp As Integer
        ' Provides RetornaDataUtil, which is applied to postponed parcel dates.
        Dim objGerPropostaVenda = New GerTipoVencimento
        ' True when the setting WAlteraFluxoParcelas reads SIM in any letter case; every parcel
        ' except number 1 then moves by the same month offset.
        Dim blnFluxoRenegociacao As Boolean

        ' Due date computed for cost-retention parcels other than number 1.
        Dim dtDataVenc As DateTime = New DateTime()

        objTransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try

            ' When blnAtualizaDatas is False or DatasAtualizadas is Nothing or empty, nothing is
            ' read or written and no transaction is started; the method simply returns.
            If blnAtualizaDatas And DatasAtualizadas IsNot Nothing Then
                If DatasAtualizadas.Count > 0 Then

                    ' Upper-casing before the comparison makes sim, Sim and SIM all count.
                    blnFluxoRenegociacao = objGerConfigUAU.ConsultarConfigGerais("ConfGeral", "WAlteraFluxoParcelas", "-1").ToString().ToUpper().Equals("SIM")

                    ' From here on any exception leads to RollbackTransaction and is rethrown.
                    objTransactionMgr.BeginTransaction()

                    ' Loads the header row for this proposal; EOF means no such row, and then the
                    ' method commits without writing anything.
                    objDadosPropostaVenda = Me.ConsultarPropostaVendaPorChave(intNumProp)

                    If Not objDadosPropostaVenda.DefaultView.EOF Then

                        ' The value is turned to text before IsDate checks it, so the test follows
                        ' the current culture's date format.
                        If IsDate(objDadosPropostaVenda.DataConf_pven.ToString) Then

                            'função para definir as datas

                            If CDbl(DatasAtualizadas("TipoDtVenda")) = 0 Then
                                ' TipoDtVenda 0 takes a fixed date from DtVenda; Date.Parse uses
                                ' the current culture and throws on text it cannot read, which
                                ' rolls everything back.
                                dtDataProp = Date.Parse(DatasAtualizadas("DtVenda"))
                            ElseIf CDbl(DatasAtualizadas("TipoDtVenda")) = 1 Then
                                ' TipoDtVenda 1 uses the current date and time, time of day
                                ' included.
                                dtDataProp = Date.Now
                            Else
                                ' Any other type adds QtdMesesDtVenda months to the stored
                                ' DataProposta_pven, so 3 moves it three calendar months later and
                                ' a negative count moves it back.
                                dtDataProp = DateAdd(DateInterval.Month, Integer.Parse(DatasAtualizadas("QtdMesesDtVenda")), objDadosPropostaVenda.DataProposta_pven)
                            End If

                            ' For example, a dtCadastro ten days before the new date gives 10;
                            ' DataProposta_pven and, when enabled, the indexer dates are shifted
                            ' by this count.
                            numDiasDifDataProp = DateDiff(DateInterval.Day, dtCadastro, dtDataProp)

                            ' Feeds the contract end date, the non-first parcels, the rental
                            ' periods and the cost-retention parcels.
                            numMesesDifDataProp = DateDiff(DateInterval.Month, dtCadastro, dtDataProp)

                            'Obtendo a primeira parcela.
                            objPropostaParcela = ConsultarPropostaParcela(intNumProp, GerPropostaVenda.EnumOrderPropostaParcela.NumParcGer, True)

                            ' The Using disposes the repository after its single header UPDATE.
                            Using tbPropostaVenda As New Repositorio.PropostaVenda

                                With dictCfgCmp
                                    ' DataProposta_pven is shifted by the day distance rather than
                                    ' set to dtDataProp, so it lands on the new date only when it
                                    ' equalled dtCadastro; a stored date two days after dtCadastro
                                    ' ends two days after the new date.
                                    .Add(PropostaVenda.Parameters.DataProposta_pven, DateAdd("D", numDiasDifDataProp, objDadosPropostaVenda.DataProposta_pven))

                                    ' A null DataFianca_pven stays null; otherwise a date earlier
                                    ' than the new date is raised to it.
                                    If objDadosPropostaVenda.IsColumnNull(PropostaVenda.ColumnNames.DataFianca_pven.ToString()) Then
                                        .Add(PropostaVenda.Parameters.DataFianca_pven, DBNull.Value)
                                    Else
                                        ' IIf evaluates both values and returns Object, which is
                                        ' stored as the parameter value; a date a week before the
                                        ' new date becomes the new date, and one a week after is
                                        ' kept.
                                        .Add(PropostaVenda.Parameters.DataFianca_pven, IIf(objDadosPropostaVenda.DataFianca_pven < dtDataProp, dtDataProp, objDadosPropostaVenda.DataFianca_pven))
                                    End If

                                    ' Same null-or-raise rule for DataVencSegIncendio_pven.
                                    If objDadosPropostaVenda.IsColumnNull(PropostaVenda.ColumnNames.DataVencSegIncendio_pven.ToString()) Then
                                        .Add(PropostaVenda.Parameters.DataVencSegIncendio_pven, DBNull.Value)
                                    Else
                                        .Add(PropostaVenda.Parameters.DataVencSegIncendio_pven, IIf(objDadosPropostaVenda.DataVencSegIncendio_pven < dtDataProp, dtDataProp, objDadosPropostaVenda.DataVencSegIncendio_pven))
                                    End If

                                    ' With no parcels both contract dates stay at the default, so
                                    ' null contract columns are written back as DBNull.
                                    If objPropostaParcela IsNot Nothing Then
                                        ' Rewinds so the row read is the first in the order
                                        ' requested from ConsultarPropostaParcela.
                                        objPropostaParcela.DefaultView.MoveFirst()

                                        ' A contract start is derived only when that first row is
                                        ' parcel number 1; otherwise dtIniContrato stays unset.
                                        If objPropostaParcela.NumParc_ppar = 1 Then
                                            dtIniContrato = IIf(objPropostaParcela.Data_ppar < dtDataProp, dtDataProp, objPropostaParcela.Data_ppar)
                                        End If

                                        ' The view is reordered by Data_ppar descending before
                                        ' Data_ppar is read again for the contract end.
                                        objPropostaParcela.DefaultView.Sort = "Data_ppar DESC"
                                        ' The date is moved by the month distance; with a distance
                                        ' of 2, a parcel date on the 15th becomes the 15th two
                                        ' months later.
                                        dtFimContrato = DateAdd(DateInterval.Month, numMesesDifDataProp, objPropostaParcela.Data_ppar)
                                    End If

                                    ' A null start is filled from the parcel-derived start when
                                    ' there is one; a stored start is only raised to the new date
                                    ' and is never taken from the parcels.
                                    If objDadosPropostaVenda.IsColumnNull(PropostaVenda.ColumnNames.DataIniContrato_pven.ToString()) Then
                                        ' Comparing a Date to Nothing tests for the type's default
                                        ' value, which here means the start was not derived.
                                        .Add(PropostaVenda.Parameters.DataIniContrato_pven, IIf(dtIniContrato = Nothing, DBNull.Value, dtIniContrato))
                                    Else
                                        .Add(PropostaVenda.Parameters.DataIniContrato_pven, IIf(objDadosPropostaVenda.DataIniContrato_pven < dtDataProp, dtDataProp, objDadosPropostaVenda.DataIniContrato_pven))
                                    End If

                                    ' A null end is filled from the parcel-derived end; a stored
                                    ' end is moved by the month distance, forward or back, with no
                                    ' clamp.
                                    If objDadosPropostaVenda.IsColumnNull(PropostaVenda.ColumnNames.DataFimContrato_pven.ToString()) Then
                                        .Add(PropostaVenda.Parameters.DataFimContrato_pven, IIf(dtFimContrato = Nothing, DBNull.Value, dtFimContrato))
                                    Else
                                        ' For example, numMesesDifDataProp = -1 moves a stored end
                                        ' one month earlier.
                                        .Add(PropostaVenda.Parameters.DataFimContrato_pven, DateAdd(DateInterval.Month, numMesesDifDataProp, objDadosPropostaVenda.DataFimContrato_pven))
                                    End If

                                    ' QuerySource supplies the repository's table, and column and
                                    ' parameter names come from the PropostaVenda metadata, so
                                    ' only the values travel as parameters.
                                    sql.Append("UPDATE " & tbPropostaVenda.QuerySource & " SET ")

                                    ' Both branches set DataProposta_pven and DataBaseResiduo_pven
                                    ' and add the same parameter; only the column order in the SET
                                    ' differs.
                                    If Boolean.Parse(DatasAtualizadas("BaseResiduo")) Then
                                        ' The residue base is replaced only when it falls in an
                                        ' earlier calendar month than the new date; the same month
                                        ' or a later one keeps it.
                                        If DateDiff(DateInterval.Month, objDadosPropostaVenda.DataBaseResiduo_pven, dtDataProp) > 0 Then

                                            Dim dtDataBaseResiduo As Date = New Date()

                                            ' Uses the same 0/1/other scheme as TipoDtVenda, read
                                            ' from TipoDtBaseResiduo; Byte.Parse throws on
                                            ' non-numeric text or values outside 0 to 255.
                                            If Byte.Parse(DatasAtualizadas("TipoDtBaseResiduo")) = 0 Then
                                                dtDataBaseResiduo = Date.Parse(DatasAtualizadas("DtBaseResiduo"))
                                            ElseIf Byte.Parse(DatasAtualizadas("TipoDtBaseResiduo")) = 1 Then
                                                dtDataBaseResiduo = Date.Now
                                            Else
                                                ' The months are counted from the stored residue
                                                ' base, not from the new proposal date.
                                                dtDataBaseResiduo = DateAdd(DateInterval.Month, Double.Parse(DatasAtualizadas("QtdMesesDtBaseResiduo")), objDadosPropostaVenda.DataBaseResiduo_pven)
                                            End If

                                            .Add(PropostaVenda.Parameters.DataBaseResiduo_pven, dtDataBaseResiduo)
                                        Else
                                            ' The stored value is kept and still written back,
                                            ' because the column is always in the SET.
                                            .Add(PropostaVenda.Parameters.DataBaseResiduo_pven, objDadosPropostaVenda.DataBaseResiduo_pven)
                                        End If
                                        sql.Append(PropostaVenda.ColumnNames.DataProposta_pven.ToString() & " = " & PropostaVenda.Parameters.DataProposta_pven.Name & ", ")
                                        sql.Append(PropostaVenda.ColumnNames.DataBaseResiduo_pven.ToString() & " = " & PropostaVenda.Parameters.DataBaseResiduo_pven.Name & ", ")
                                    Else
                                        ' With BaseResiduo off, the stored residue base is
                                        ' rewritten unchanged.
                                        .Add(PropostaVenda.Parameters.DataBaseResiduo_pven, objDadosPropostaVenda.DataBaseResiduo_pven)
                                        sql.Append(PropostaVenda.ColumnNames.DataBaseResiduo_pven.ToString() & " = " & PropostaVenda.Parameters.DataBaseResiduo_pven.Name & ", ")
                                        sql.Append(PropostaVenda.ColumnNames.DataProposta_pven.ToString() & " = " & PropostaVenda.Parameters.DataProposta_pven.Name & ", ")
                                    End If

                                    sql.Append(PropostaVenda.ColumnNames.DataFianca_pven.ToString() & " = " & PropostaVenda.Parameters.DataFianca_pven.Name & ", ")
                                    sql.Append(PropostaVenda.ColumnNames.DataVencSegIncendio_pven.ToString() & " = " & PropostaVenda.Parameters.DataVencSegIncendio_pven.Name & ", ")
                                    sql.Append(PropostaVenda.ColumnNames.DataIniContrato_pven.ToString() & " = " & PropostaVenda.Parameters.DataIniContrato_pven.Name & ", ")
                                    ' The last SET item has no trailing comma so the WHERE clause
                                    ' can follow directly.
                                    sql.Append(PropostaVenda.ColumnNames.DataFimContrato_pven.ToString() & " = " & PropostaVenda.Parameters.DataFimContrato_pven.Name & " ")

                                    ' This key parameter makes the WHERE touch only this
                                    ' proposal's row.
                                    .Add(PropostaVenda.Parameters.NumProp_pven, intNumProp)

                                End With

                                sql.Append(" WHERE ")
                                sql.Append(PropostaVenda.ColumnNames.NumProp_pven.ToString() & " = " & PropostaVenda.Parameters.NumProp_pven.Name & " ")

                                ' One UPDATE for the header runs before any dependent table is
                                ' touched.
                                tbPropostaVenda.ExecuteSql(sql.ToString(), dictCfgCmp, UAUADODB.CommandTypeEnum.adCmdText, 0)

                            End Using

                            'Proposta Modelo de parcelas
                            tbPropostaModeloParc = ConsultarPropostaModeloParc(intNumProp)

                            ' A Nothing result skips the section, and an empty result ends the
                            ' loop at once.
                            If tbPropostaModeloParc IsNot Nothing Then
                                tbPropostaModeloParc.DefaultView.MoveFirst()
                                While Not (tbPropostaModeloParc.DefaultView.EOF)
                                    ' ListDictionary.Add throws ArgumentException on a key already
                                    ' present, so the dictionary and the builder are emptied
                                    ' before each row's statement.
                                    dictCfgCmp.Clear()
                                    sql.Clear()

                                    ' A new repository is created per row and disposed at the end
                                    ' of each pass.
                                    Using tbPropostaModeloParcBD As New Repositorio.PropostaModeloParc
                                        With dictCfgCmp
                                            ' A model parcel date earlier than the new date is
                                            ' raised to it; later dates are kept.
                                            dtDataParcela = IIf(tbPropostaModeloParc.DataParc_pmp < dtDataProp, dtDataProp, tbPropostaModeloParc.DataParc_pmp)
                                            .Add(PropostaModeloParc.Parameters.DataParc_pmp, IIf(dtDataParcela < dtDataProp, dtDataProp, dtDataParcela))
                                            sql.Append("UPDATE " & tbPropostaModeloParcBD.QuerySource & " SET ")
                                            sql.Append(PropostaModeloParc.ColumnNames.DataParc_pmp.ToString() & " = " & PropostaModeloParc.Parameters.DataParc_pmp.Name & ", ")

                                            'Atualização da data de reajuste
                                            If Boolean.Parse(DatasAtualizadas("InicioReajuste")) Then
                                                ' Replaced only when DataReaj_pmp lies in an earlier
                                                ' calendar month: a reajuste in the month before the
                                                ' new date is replaced, while one in the same month
                                                ' is kept even on an earlier day.
                                                If DateDiff(DateInterval.Month, tbPropostaModeloParc.DataReaj_pmp, dtDataProp) > 0 Then

                                                    dtDataReaj = New Date()
                                                    ' TipoDtReajuste follows the 0/1/other scheme; the
                                                    ' other case adds QtdMesesDtReajuste months to this
                                                    ' row's own DataReaj_pmp.
                                                    If Byte.Parse(DatasAtualizadas("TipoDtReajuste")) = 0 Then
                                                        dtDataReaj = Date.Parse(DatasAtualizadas("DtReajuste"))
                                                    ElseIf Byte.Parse(DatasAtualizadas("TipoDtReajuste")) = 1 Then
                                                        dtDataReaj = Date.Now
                                                    Else
                                                        dtDataReaj = DateAdd(DateInterval.Month, Double.Parse(DatasAtualizadas("QtdMesesDtReajuste")), tbPropostaModeloParc.DataReaj_pmp)
                                                    End If
                                                    .Add(PropostaModeloParc.Parameters.DataReaj_pmp, dtDataReaj)
                                                Else
                                                    ' The current reajuste date is kept, but the column
                                                    ' is still written.
                                                    .Add(PropostaModeloParc.Parameters.DataReaj_pmp, tbPropostaModeloParc.DataReaj_pmp)
                                                End If

                                                sql.Append(PropostaModeloParc.ColumnNames.DataReaj_pmp.ToString() & " = " & PropostaModeloParc.Parameters.DataReaj_pmp.Name & ", ")
                                            Else
                                                ' With InicioReajuste off, each row rewrites its
                                                ' current value.
                                                .Add(PropostaModeloParc.Parameters.DataReaj_pmp, tbPropostaModeloParc.DataReaj_pmp)
                                                sql.Append(PropostaModeloParc.ColumnNames.DataReaj_pmp.ToString() & " = " & PropostaModeloParc.Parameters.DataReaj_pmp.Name & ", ")
                                            End If
                                            'Fim alteração nas datas de reajuste

                                            'Atualização da data de juros
                                            If Boolean.Parse(DatasAtualizadas("Inicio1oJuros")) Then
                                                ' Same earlier-month test, applied to the first
                                                ' interest start.
                                                If DateDiff(DateInterval.Month, tbPropostaModeloParc.DataJuros_pmp, dtDataProp) > 0 Then
                                                    dtDataParcelaJuros = New Date()
                                                    ' TipoDt1aTxJuros follows the same scheme; the other
                                                    ' case counts from this row's DataJuros_pmp.
                                                    If Byte.Parse(DatasAtualizadas("TipoDt1aTxJuros")) = 0 Then
                                                        dtDataParcelaJuros = Date.Parse(DatasAtualizadas("Dt1aTxJuros"))
                                                    ElseIf Byte.Parse(DatasAtualizadas("TipoDt1aTxJuros")) = 1 Then
                                                        dtDataParcelaJuros = Date.Now
                                                    Else
                                                        dtDataParcelaJuros = DateAdd(DateInterval.Month, Double.Parse(DatasAtualizadas("QtdMesesDt1aTxJuros")), tbPropostaModeloParc.DataJuros_pmp)
                                                    End If

                                                    .Add(PropostaModeloParc.Parameters.DataJuros_pmp, dtDataParcelaJuros)

                                                Else

                                                    .Add(PropostaModeloParc.Parameters.DataJuros_pmp, tbPropostaModeloParc.DataJuros_pmp)

                                                End If

                                                sql.Append(PropostaModeloParc.ColumnNames.DataJuros_pmp.ToString() & " = " & PropostaModeloParc.Parameters.DataJuros_pmp.Name & ", ")
                                            Else
                                                ' With Inicio1oJuros off, the value is rewritten
                                                ' unchanged.
                                                .Add(PropostaModeloParc.Parameters.DataJuros_pmp, tbPropostaModeloParc.DataJuros_pmp)
                                                sql.Append(PropostaModeloParc.ColumnNames.DataJuros_pmp.ToString() & " = " & PropostaModeloParc.Parameters.DataJuros_pmp.Name & ", ")
                                            End If

                                            ' And evaluates both sides, so Inicio2oJuros must hold
                                            ' text Boolean.Parse accepts even for rows whose
                                            ' DataSegJuros_pmp is null; a FormatException here
                                            ' rolls back the whole change.
                                            If Not tbPropostaModeloParc.IsColumnNull(Repositorio.PropostaModeloParc.ColumnNames.DataSegJuros_pmp.ToString()) And Boolean.Parse(DatasAtualizadas("Inicio2oJuros")) Then
                                                If DateDiff(DateInterval.Month, tbPropostaModeloParc.DataSegJuros_pmp, dtDataProp) > 0 Then

                                                    dtDataParcelaJuros2 = New Date()
                                                    ' TipoDt2aTxJuros follows the same scheme; the other
                                                    ' case counts from DataSegJuros_pmp.
                                                    If Byte.Parse(DatasAtualizadas("TipoDt2aTxJuros")) = 0 Then
                                                        dtDataParcelaJuros2 = Date.Parse(DatasAtualizadas("Dt2aTxJuros"))
                                                    ElseIf Byte.Parse(DatasAtualizadas("TipoDt2aTxJuros")) = 1 Then
                                                        dtDataParcelaJuros2 = Date.Now
                                                    Else
                                                        dtDataParcelaJuros2 = DateAdd(DateInterval.Month, Double.Parse(DatasAtualizadas("QtdMesesDt2aTxJuros")), tbPropostaModeloParc.DataSegJuros_pmp)
                                                    End If

                                                    .Add(PropostaModeloParc.Parameters.DataSegJuros_pmp, dtDataParcelaJuros2)
                                                Else
                                                    .Add(PropostaModeloParc.Parameters.DataSegJuros_pmp, tbPropostaModeloParc.DataSegJuros_pmp)
                                                End If
                                                ' This is the last SET item, so it has no comma.
                                                sql.Append(PropostaModeloParc.ColumnNames.DataSegJuros_pmp.ToString() & " = " & PropostaModeloParc.Parameters.DataSegJuros_pmp.Name & " ")
                                            Else

                                                ' A null second interest date is written back as
                                                ' DBNull; otherwise the stored value is written
                                                ' unchanged.
                                                If tbPropostaModeloParc.IsColumnNull(Repositorio.PropostaModeloParc.ColumnNames.DataSegJuros_pmp.ToString()) Then
                                                    .Add(PropostaModeloParc.Parameters.DataSegJuros_pmp, DBNull.Value)
                                                Else
                                                    .Add(PropostaModeloParc.Parameters.DataSegJuros_pmp, tbPropostaModeloParc.DataSegJuros_pmp)
                                                End If
                                                sql.Append(PropostaModeloParc.ColumnNames.DataSegJuros_pmp.ToString() & " = " & PropostaModeloParc.Parameters.DataSegJuros_pmp.Name & " ")
                                            End If


                                            ' Proposal, parcel and parameter numbers together
                                            ' select a single model-parcel row.
                                            .Add(PropostaModeloParc.Parameters.NumProp_pmp, intNumProp)
                                            .Add(PropostaModeloParc.Parameters.NumParc_pmp, tbPropostaModeloParc.NumParc_pmp)
                                            .Add(PropostaModeloParc.Parameters.NumParam_pmp, tbPropostaModeloParc.NumParam_pmp)

                                        End With

                                        With sql
                                            .Append(" WHERE ")
                                            .Append(PropostaModeloParc.ColumnNames.NumProp_pmp.ToString() & " = " & PropostaModeloParc.Parameters.NumProp_pmp.Name & " ")
                                            .Append(" AND ")
                                            .Append(PropostaModeloParc.ColumnNames.NumParc_pmp.ToString() & " = " & PropostaModeloParc.Parameters.NumParc_pmp.Name & " ")
                                            .Append(" AND ")
                                            .Append(PropostaModeloParc.ColumnNames.NumParam_pmp.ToString() & " = " & PropostaModeloParc.Parameters.NumParam_pmp.Name & " ")
                                        End With

                                        ' Runs one UPDATE per model-parcel row.
                                        tbPropostaModeloParcBD.ExecuteSql(sql.ToString(), dictCfgCmp, UAUADODB.CommandTypeEnum.adCmdText, 0)

                                    End Using

                                    ' Advances the cursor; without this the loop would never reach
                                    ' EOF.
                                    tbPropostaModeloParc.DefaultView.MoveNext()
                                End While
                            End If

                            'Proposta Log de parcelas
                            objPropostaLogParc = ConsultarPropostaLogParc(intNumProp, "")

                            ' Log parcels follow the same rules as the model parcels, on the _plp
                            ' columns.
                            If objPropostaLogParc IsNot Nothing Then
                                objPropostaLogParc.DefaultView.MoveFirst()

                                While Not (objPropostaLogParc.DefaultView.EOF)

                                    dictCfgCmp.Clear()
                                    sql.Clear()

                                    Using tbPropostaLogParc As New Repositorio.PropostaLogParc()

                                        With dictCfgCmp
                                            ' A single clamp: a log parcel date before the new
                                            ' date becomes the new date.
                                            dtDataParcela = IIf(objPropostaLogParc.DataParc_plp < dtDataProp, dtDataProp, objPropostaLogParc.DataParc_plp)
                                            .Add(PropostaLogParc.Parameters.DataParc_plp, dtDataParcela)
                                            sql.Append("UPDATE " & tbPropostaLogParc.QuerySource & " SET ")
                                            sql.Append(PropostaLogParc.ColumnNames.DataParc_plp.ToString() & " = " & PropostaLogParc.Parameters.DataParc_plp.Name & ", ")

                                            'Atualização da data de reajuste
                                            If Boolean.Parse(DatasAtualizadas("InicioReajuste")) Then
                                                If DateDiff(DateInterval.Month, objPropostaLogParc.DataReaj_plp, dtDataProp) > 0 Then
                                                    ' dtIdx is reused for reajuste, first interest and
                                                    ' second interest, and each block assigns it before
                                                    ' use.
                                                    dtIdx = New Date()
                                                    If Byte.Parse(DatasAtualizadas("TipoDtReajuste")) = 0 Then
                                                        dtIdx = Date.Parse(DatasAtualizadas("DtReajuste"))
                                                    ElseIf Byte.Parse(DatasAtualizadas("TipoDtReajuste")) = 1 Then
                                                        dtIdx = Date.Now
                                                    Else
                                                        dtIdx = DateAdd(DateInterval.Month, Double.Parse(DatasAtualizadas("QtdMesesDtReajuste")), objPropostaLogParc.DataReaj_plp)
                                                    End If
                                                    .Add(PropostaLogParc.Parameters.DataReaj_plp, dtIdx)
                                                Else
                                                    .Add(PropostaLogParc.Parameters.DataReaj_plp, objPropostaLogParc.DataReaj_plp)
                                                End If
                                                sql.Append(PropostaLogParc.ColumnNames.DataReaj_plp.ToString() & " = " & PropostaLogParc.Parameters.DataReaj_plp.Name & ", ")
                                            Else
                                                .Add(PropostaLogParc.Parameters.DataReaj_plp, objPropostaLogParc.DataReaj_plp)
                                                sql.Append(PropostaLogParc.ColumnNames.DataReaj_plp.ToString() & " = " & PropostaLogParc.Parameters.DataReaj_plp.Name & ", ")
                                            End If
                                            'Fim alteração nas datas de reajuste

                                            'Atualização da data de juros
                                            If Boolean.Parse(DatasAtualizadas("Inicio1oJuros")) Then
                                                If DateDiff(DateInterval.Month, objPropostaLogParc.DataJuros_plp, dtDataProp) > 0 Then
                                                    dtIdx = New Date()
                                                    If Byte.Parse(DatasAtualizadas("TipoDt1aTxJuros")) = 0 Then
                                                        dtIdx = Date.Parse(DatasAtualizadas("Dt1aTxJuros"))
                                                    ElseIf Byte.Parse(DatasAtualizadas("TipoDt1aTxJuros")) = 1 Then
                                                        dtIdx = Date.Now
                                                    Else
                                                        dtIdx = DateAdd(DateInterval.Month, Double.Parse(DatasAtualizadas("QtdMesesDt1aTxJuros")), objPropostaLogParc.DataJuros_plp)
                                                    End If
                                                    .Add(PropostaLogParc.Parameters.DataJuros_plp, dtIdx)
                                                Else
                                                    .Add(PropostaLogParc.Parameters.DataJuros_plp, objPropostaLogParc.DataJuros_plp)
                                                End If
                                                sql.Append(PropostaLogParc.ColumnNames.DataJuros_plp.ToString() & " = " & PropostaLogParc.Parameters.DataJuros_plp.Name & ", ")
                                            Else
                                                .Add(PropostaLogParc.Parameters.DataJuros_plp, objPropostaLogParc.DataJuros_plp)
                                                sql.Append(PropostaLogParc.ColumnNames.DataJuros_plp.ToString() & " = " & PropostaLogParc.Parameters.DataJuros_plp.Name & ", ")
                                            End If

                                            ' As with the model parcels, Inicio2oJuros is parsed
                                            ' even when the column is null.
                                            If Not objPropostaLogParc.IsColumnNull(Repositorio.PropostaLogParc.ColumnNames.DataSegJuros_plp.ToString()) And Boolean.Parse(DatasAtualizadas("Inicio2oJuros")) Then

                                                If DateDiff(DateInterval.Month, objPropostaLogParc.DataSegJuros_plp, dtDataProp) > 0 Then
                                                    dtIdx = New Date()
                                                    If Byte.Parse(DatasAtualizadas("TipoDt2aTxJuros")) = 0 Then
                                                        dtIdx = Date.Parse(DatasAtualizadas("Dt2aTxJuros"))
                                                    ElseIf Byte.Parse(DatasAtualizadas("TipoDt2aTxJuros")) = 1 Then
                                                        dtIdx = Date.Now
                                                    Else
                                                        dtIdx = DateAdd(DateInterval.Month, Double.Parse(DatasAtualizadas("QtdMesesDt2aTxJuros")), objPropostaLogParc.DataSegJuros_plp)
                                                    End If

                                                    .Add(PropostaLogParc.Parameters.DataSegJuros_plp, dtIdx)
                                                Else
                                                    .Add(PropostaLogParc.Parameters.DataSegJuros_plp, objPropostaLogParc.DataSegJuros_plp)
                                                End If
                                                sql.Append(PropostaLogParc.ColumnNames.DataSegJuros_plp.ToString() & " = " & PropostaLogParc.Parameters.DataSegJuros_plp.Name & " ")
                                            Else

                                                If objPropostaLogParc.IsColumnNull(Repositorio.PropostaLogParc.ColumnNames.DataSegJuros_plp.ToString()) Then
                                                    .Add(PropostaLogParc.Parameters.DataSegJuros_plp, DBNull.Value)
                                                Else
                                                    .Add(PropostaLogParc.Parameters.DataSegJuros_plp, objPropostaLogParc.DataSegJuros_plp)
                                                End If
                                                sql.Append(PropostaLogParc.ColumnNames.DataSegJuros_plp.ToString() & " = " & PropostaLogParc.Parameters.DataSegJuros_plp.Name & " ")

                                            End If


                                            ' These key values select one log row by proposal,
                                            ' parcel and parameter.
                                            .Add(PropostaLogParc.Parameters.NumProp_plp, intNumProp)
                                            .Add(PropostaLogParc.Parameters.NumParc_plp, objPropostaLogParc.NumParc_plp)
                                            .Add(PropostaLogParc.Parameters.NumParam_plp, objPropostaLogParc.NumParam_plp)
                                        End With

                                        With sql
                                            .Append(" WHERE ")
                                            .Append(PropostaLogParc.ColumnNames.NumProp_plp.ToString() & " = " & PropostaLogParc.Parameters.NumProp_plp.Name & " ")
                                            .Append(" AND ")
                                            .Append(PropostaLogParc.ColumnNames.NumParc_plp.ToString() & " = " & PropostaLogParc.Parameters.NumParc_plp.Name & " ")
                                            .Append(" AND ")
                                            .Append(PropostaLogParc.ColumnNames.NumParam_plp.ToString() & " = " & PropostaLogParc.Parameters.NumParam_plp.Name & " ")
                                        End With

                                        ' Runs one UPDATE per log row.
                                        tbPropostaLogParc.ExecuteSql(sql.ToString(), dictCfgCmp, UAUADODB.CommandTypeEnum.adCmdText, 0)

                                    End Using

                                    ' Advances to the next log row.
                                    objPropostaLogParc.DefaultView.MoveNext()
                                End While
                            End If
                            'Proposta de parcelas


                            If objPropostaParcela IsNot Nothing Then
                                'Efetua o laço para que todas as parcelas sejam atualizadas corretamente, levando em consideração
                                'os dias de prorrogação de cada nível.
                                objPropostaParcela.DefaultView.MoveFirst()
                                ' Rewound and reordered by Data_ppar ascending; the offset below
                                ' is measured from the Data_ppar read under this order, and the
                                ' loop then visits rows in this order.
                                objPropostaParcela.DefaultView.Sort = "Data_ppar ASC"

                                ' For example, a Data_ppar three calendar months before the new
                                ' date gives 3, while one in the same month or later gives 0 or
                                ' less.
                                numDeslocamentoMesesProp = DateDiff(DateInterval.Month, objPropostaParcela.Data_ppar, dtDataProp)

                                ' Distances of zero or less are set to 0, so renegotiation never
                                ' moves parcels earlier.
                                If numDeslocamentoMesesProp > 0 Then
                                Else
                                    numDeslocamentoMesesProp = 0
                                End If

                                ' Each parcel row is written by its own UPDATE.
                                While Not (objPropostaParcela.DefaultView.EOF)
                                    dictCfgCmp.Clear()
                                    sql.Clear()

                                    Using tbPropostaParcela As New Repositorio.PropostaParcela

                                        ' Declared inside the loop with initialisers, so every row
                                        ' starts from the Date default; dtDataFmt keeps that
                                        ' default when the rental period start is null.
                                        Dim dtData As DateTime = Nothing, dtDataParc As DateTime = Nothing, dtDataIdxParc As DateTime = Nothing,
                                            dtDataJurParc As DateTime = Nothing, dtDataSegJuros As DateTime = Nothing, dtDataFmt As Date = Nothing

                                        'Ajuste para a data proposta da venda
                                        If objPropostaParcela.DataParc_ppar < dtDataProp Then
                                            ' With QtdDiasProrrogacao 5, the value is the new date
                                            ' plus five days, passed through RetornaDataUtil with
                                            ' the fixed arguments 0, 0, "" and 0; a later
                                            ' DataParc_ppar is kept.
                                            dtDataParc = objGerPropostaVenda.RetornaDataUtil(DateAdd(DateInterval.Day, Double.Parse(DatasAtualizadas("QtdDiasProrrogacao")), dtDataProp), 0, 0, "", 0)
                                        Else
                                            dtDataParc = objPropostaParcela.DataParc_ppar
                                        End If

                                        ' Parcel 1 applies the same postponement rule to Data_ppar
                                        ' and is never shifted by months.
                                        If objPropostaParcela.NumParc_ppar = 1 Then
                                            If objPropostaParcela.Data_ppar < dtDataProp Then
                                                dtData = objGerPropostaVenda.RetornaDataUtil(DateAdd(DateInterval.Day, Double.Parse(DatasAtualizadas("QtdDiasProrrogacao")), dtDataProp), 0, 0, "", 0)
                                            Else
                                                dtData = objPropostaParcela.Data_ppar
                                            End If
                                        Else
                                            If blnFluxoRenegociacao Then
                                                ' Every later parcel moves by the same whole-month
                                                ' offset, even one already after the new date;
                                                ' AddMonths keeps the day, or uses the last day of a
                                                ' shorter month.
                                                dtData = objPropostaParcela.Data_ppar.AddMonths(numDeslocamentoMesesProp)
                                            Else
                                                ' Without renegotiation, only parcels on or before
                                                ' the new date move, by numMesesDifDataProp months;
                                                ' a distance of 2 moves such a parcel two months on,
                                                ' and the result can still fall before the new date.
                                                If objPropostaParcela.Data_ppar > dtDataProp Then
                                                    dtData = objPropostaParcela.Data_ppar
                                                Else
                                                    dtData = DateAdd(DateInterval.Month, numMesesDifDataProp, objPropostaParcela.Data_ppar)
                                                End If
                                            End If
                                        End If

                                        If Boolean.Parse(DatasAtualizadas("InicioReajuste")) Then
                                            ' Same earlier-month test on DataIdxParc_ppar, using
                                            ' the 0/1/other scheme of TipoDtReajuste.
                                            If DateDiff(DateInterval.Month, objPropostaParcela.DataIdxParc_ppar, dtDataProp) > 0 Then
                                                dtIdx = New Date()
                                                'Tipo data-reajuste: 0 - data fixa; 1 - data atual; demais - data calculada
                                                If Byte.Parse(DatasAtualizadas("TipoDtReajuste")) = 0 Then
                                                    dtIdx = Date.Parse(DatasAtualizadas("DtReajuste"))
                                                ElseIf Byte.Parse(DatasAtualizadas("TipoDtReajuste")) = 1 Then
                                                    dtIdx = Date.Now
                                                Else
                                                    dtIdx = DateAdd(DateInterval.Month, Double.Parse(DatasAtualizadas("QtdMesesDtReajuste")), objPropostaParcela.DataIdxParc_ppar)
                                                End If

                                                dtDataIdxParc = dtIdx
                                            Else
                                                dtDataIdxParc = objPropostaParcela.DataIdxParc_ppar
                                            End If
                                        Else
                                            ' With InicioReajuste off, the stored value is passed
                                            ' on.
                                            dtDataIdxParc = objPropostaParcela.DataIdxParc_ppar
                                        End If


                                        ' Same earlier-month test and TipoDt1aTxJuros scheme for
                                        ' DataJurParc_ppar.
                                        If Boolean.Parse(DatasAtualizadas("Inicio1oJuros")) Then
                                            If DateDiff(DateInterval.Month, objPropostaParcela.DataJurParc_ppar, dtDataProp) > 0 Then

                                                dtDataParcelaJuros = New Date()
                                                If Byte.Parse(DatasAtualizadas("TipoDt1aTxJuros")) = 0 Then
                                                    dtDataParcelaJuros = Date.Parse(DatasAtualizadas("Dt1aTxJuros"))
                                                ElseIf Byte.Parse(DatasAtualizadas("TipoDt1aTxJuros")) = 1 Then
                                                    dtDataParcelaJuros = Date.Now
                                                Else
                                                    dtDataParcelaJuros = DateAdd(DateInterval.Month, Double.Parse(DatasAtualizadas("QtdMesesDt1aTxJuros")), objPropostaParcela.DataJurParc_ppar)
                                                End If

                                                dtDataJurParc = dtDataParcelaJuros
                                            Else
                                                dtDataJurParc = objPropostaParcela.DataJurParc_ppar
                                            End If
                                        Else
                                            dtDataJurParc = objPropostaParcela.DataJurParc_ppar
                                        End If


                                        ' And evaluates both sides here too, so Inicio2oJuros is
                                        ' parsed for every parcel.
                                        If Not objPropostaParcela.IsColumnNull(Repositorio.PropostaParcela.ColumnNames.DataSegJuros_ppar.ToString()) And Boolean.Parse(DatasAtualizadas("Inicio2oJuros")) Then
                                            If DateDiff(DateInterval.Month, objPropostaParcela.DataSegJuros_ppar, dtDataProp) > 0 Then
                                                dtDataParcelaJuros2 = New Date()
                                                If Byte.Parse(DatasAtualizadas("TipoDt2aTxJuros")) = 0 Then
                                                    dtDataParcelaJuros2 = Date.Parse(DatasAtualizadas("Dt2aTxJuros"))
                                                ElseIf Byte.Parse(DatasAtualizadas("TipoDt2aTxJuros")) = 1 Then
                                                    dtDataParcelaJuros2 = Date.Now
                                                Else
                                                    dtDataParcelaJuros2 = DateAdd(DateInterval.Month, Double.Parse(DatasAtualizadas("QtdMesesDt2aTxJuros")), objPropostaParcela.DataSegJuros_ppar)
                                                End If
                                                dtDataSegJuros = dtDataParcelaJuros2
                                            Else
                                                dtDataSegJuros = objPropostaParcela.DataSegJuros_ppar
                                            End If
                                        Else
                                            dtDataSegJuros = objPropostaParcela.DataSegJuros_ppar
                                        End If

                                        ' The rental period start is shifted by the month distance
                                        ' and then set to day 1; a start on the 15th with a
                                        ' distance of 2 becomes the 1st of the month two later.
                                        If Not objPropostaParcela.IsColumnNull(Repositorio.PropostaParcela.ColumnNames.DataIniPeriodoAluguel_ppar.ToString()) Then
                                            Dim dtDataFmt1 As Date = DateAdd(DateInterval.Month, numMesesDifDataProp, objPropostaParcela.DataIniPeriodoAluguel_ppar)
                                            dtDataFmt = New DateTime(dtDataFmt1.Year, dtDataFmt1.Month, 1)
                                        End If

                                        ' UpdatePropostaParcela builds the full statement text
                                        ' from these values, so no parameter dictionary is passed;
                                        ' NumParcGer_ppar and NumParc_ppar identify the row.
                                        tbPropostaParcela.ExecuteSql(UpdatePropostaParcela(intNumProp, objPropostaParcela.NumParcGer_ppar, objPropostaParcela.NumParc_ppar, dtDataParc, dtData, dtDataIdxParc, dtDataJurParc, dtDataSegJuros, dtDataFmt), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

                                    End Using

                                    ' Advances to the next parcel in ascending date order.
                                    objPropostaParcela.DefaultView.MoveNext()
                                End While

                            End If
                            'Proposta de plano de indexadores

                            objPropostaPlanoIdx = ConsultarPropostaPlanoIndexador(intNumProp)

                            ' Both Nothing and zero rows skip the indexer section.
                            If objPropostaPlanoIdx IsNot Nothing Then
                                If objPropostaPlanoIdx.RowCount > 0 Then
                                    objPropostaPlanoIdx.DefaultView.MoveFirst()

                                    While Not (objPropostaPlanoIdx.DefaultView.EOF)

                                        dictCfgCmp.Clear()
                                        sql.Clear()

                                        ' Keeps the row's current date, because the WHERE must
                                        ' match the value still in the table while the SET writes
                                        ' the possibly shifted one.
                                        dtVencParc = objPropostaPlanoIdx.Data_ppi

                                        'Ajuste para a data proposta da venda
                                        If blnAtualizaPlanoIdx Then
                                            ' Only with blnAtualizaPlanoIdx and a date at least
                                            ' one day before the new date; a date 20 days early
                                            ' with a 30-day distance ends 10 days after the new
                                            ' date, while with a 10-day distance it stays 10 days
                                            ' before it.
                                            If DateDiff(DateInterval.Day, objPropostaPlanoIdx.Data_ppi, dtDataProp) > 0 Then
                                                ' Writes into the loaded row so the SET parameter
                                                ' below picks up the shifted date.
                                                objPropostaPlanoIdx.Data_ppi = DateAdd(DateInterval.Day, numDiasDifDataProp, objPropostaPlanoIdx.Data_ppi)
                                            End If
                                        End If

                                        Using tbPropostaPlanoIdx As New Repositorio.PropostaPlanoIndexador
                                            With dictCfgCmp
                                                ' When nothing was shifted, the same date is written
                                                ' back.
                                                .Add(PropostaPlanoIndexador.Parameters.Data_ppi, objPropostaPlanoIdx.Data_ppi)
                                                .Add(PropostaPlanoIndexador.Parameters.NumProp_ppi, intNumProp)
                                                .Add(PropostaPlanoIndexador.Parameters.CodIdx_ppi, objPropostaPlanoIdx.CodIdx_ppi)
                                                sql.Append("UPDATE " & tbPropostaPlanoIdx.QuerySource & " SET ")
                                                sql.Append(PropostaPlanoIndexador.ColumnNames.Data_ppi.ToString() & " = " & PropostaPlanoIndexador.Parameters.Data_ppi.Name & " ")
                                                sql.Append(" WHERE ")
                                                sql.Append(PropostaPlanoIndexador.ColumnNames.NumProp_ppi.ToString() & " = " & PropostaPlanoIndexador.Parameters.NumProp_ppi.Name & " ")
                                                sql.Append(" AND ")
                                                sql.Append(PropostaPlanoIndexador.ColumnNames.CodIdx_ppi.ToString() & " = " & PropostaPlanoIndexador.Parameters.CodIdx_ppi.Name & " ")
                                                sql.Append(" AND ")
                                                ' The old date enters the WHERE as literal text from
                                                ' MetodosGerais.FormatarDataBD rather than as a
                                                ' parameter, since the Data_ppi parameter already
                                                ' carries the new value.
                                                sql.Append(PropostaPlanoIndexador.ColumnNames.Data_ppi.ToString() & " = " & MetodosGerais.FormatarDataBD(dtVencParc, False) & " ")
                                            End With

                                            ' Runs one UPDATE per indexer row.
                                            tbPropostaPlanoIdx.ExecuteSql(sql.ToString(), dictCfgCmp, UAUADODB.CommandTypeEnum.adCmdText, 0)
                                        End Using

                                        objPropostaPlanoIdx.DefaultView.MoveNext()
                                    End While
                                End If
                            End If

                            'Proposta de custas retenção parcela
                            objCustasRetencaoParc = ConsultarPropostaCustasRetencaoParc(intNumProp)
                            ' Both Nothing and zero rows skip the cost-retention section.
                            If objCustasRetencaoParc IsNot Nothing Then
                                If objCustasRetencaoParc.RowCount > 0 Then
                                    objCustasRetencaoParc.DefaultView.MoveFirst()
                                    While Not (objCustasRetencaoParc.DefaultView.EOF)

                                        dictCfgCmp.Clear()
                                        sql.Clear()

                                        Using tbPropostaPlanoIdx As New Repositorio.PropostaCustasRetencaoParcela
                                            dictCfgCmp.Clear()

                                            With dictCfgCmp
                                                ' Parcel 1 is raised to the new date when earlier;
                                                ' every other parcel is shifted by
                                                ' numMesesDifDataProp months, whether or not it
                                                ' already lies after the new date.
                                                If objCustasRetencaoParc.NumParc_pcrp = 1 Then
                                                    .Add(PropostaCustasRetencaoParcela.Parameters.DataVenc_pcrp, IIf(objCustasRetencaoParc.DataVenc_pcrp < dtDataProp, dtDataProp, objCustasRetencaoParc.DataVenc_pcrp))
                                                Else
                                                    dtDataVenc = DateAdd(DateInterval.Month, numMesesDifDataProp, objCustasRetencaoParc.DataVenc_pcrp)
                                                    .Add(PropostaCustasRetencaoParcela.Parameters.DataVenc_pcrp, dtDataVenc)
                                                End If

                                                ' Cost-retention rows are keyed by proposal and
                                                ' parcel number only.
                                                .Add(PropostaCustasRetencaoParcela.Parameters.NumPropPcr_pcrp, intNumProp)
                                                .Add(PropostaCustasRetencaoParcela.Parameters.NumParc_pcrp, objCustasRetencaoParc.NumParc_pcrp)
                                                ' The table name comes from the
                                                ' PropostaCustasRetencaoParcela repository created
                                                ' for this row.
                                                sql.Append("UPDATE " & tbPropostaPlanoIdx.QuerySource & " SET ")
                                                sql.Append(Repositorio.PropostaCustasRetencaoParcela.ColumnNames.DataVenc_pcrp.ToString() & " = " & Repositorio.PropostaCustasRetencaoParcela.Parameters.DataVenc_pcrp.Name & " ")
                                                sql.Append(" WHERE ")
                                                sql.Append(Repositorio.PropostaCustasRetencaoParcela.ColumnNames.NumPropPcr_pcrp.ToString() & " = " & Repositorio.PropostaCustasRetencaoParcela.Parameters.NumPropPcr_pcrp.Name & " ")
                                                sql.Append(" AND ")
                                                sql.Append(Repositorio.PropostaCustasRetencaoParcela.ColumnNames.NumParc_pcrp.ToString() & " = " & Repositorio.PropostaCustasRetencaoParcela.Parameters.NumParc_pcrp.Name & " ")
                                            End With

                                            ' Runs one UPDATE per cost-retention row.
                                            tbPropostaPlanoIdx.ExecuteSql(sql.ToString(), dictCfgCmp, UAUADODB.CommandTypeEnum.adCmdText, 0)
                                        End Using

                                        ' Advances; the last pass ends the work before the commit.
                                        objCustasRetencaoParc.DefaultView.MoveNext()
                                    End While
                                End If
                            End If
                        End If
                    End If
                    ' Reached whenever the transaction was begun, including when the proposal
                    ' row is missing or its confirmation date is not a date and nothing was written.
                    objTransactionMgr.CommitTransaction()
                End If
            End If

        Catch ex As Exception
            ' Undoes every UPDATE made since BeginTransaction.
            objTransactionMgr.RollbackTransaction()
            ' Throw alone rethrows the same exception with its original stack trace after the
            ' rollback.
            Throw
        Finally
            ' Only drops the local references; neither object is otherwise released here.
            If sql IsNot Nothing Then
                sql = Nothing
            End If

            If dictCfgCmp IsNot Nothing Then
                dictCfgCmp = Nothing
            End If
        End Try
    End Sub

#End Region

End Class
