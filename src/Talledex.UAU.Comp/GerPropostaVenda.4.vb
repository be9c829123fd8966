' Shifts the stored dates of one sales proposal and its dependent rows after the sale date moves
' away from the proposal's registration date. The dependent rows are the payment model, the parcel
' log, the installments, the index plan and the cost-retention installments. AlterarDatasProposta
' reads each set through the class's Consultar methods and computes new dates from the day and
' month gaps between the two dates. It writes them back row by row with parameterized UPDATE
' statements, each run through a short-lived repository object. The header row is written first
' and the dependent tables after it, all between BeginTransaction and CommitTransaction on the
' thread's transaction manager, so a failure in any table rolls back the whole set. Two rules
' recur: a date earlier than the sale date is clamped up to it, and an optional date moves by the
' month gap only when it falls in a calendar month before the sale month.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports System.ServiceModel
Imports Talledex.UAU.Infra.Log
Imports Talledex.UAU.Pessoas.Services
Imports Talledex.UAU.Pessoas.Services.VO
Imports Talledex.UAU.Seguranca.Services.VO
Imports Talledex.UAU.Seguranca.Services
Imports Talledex.UAU.TeldeLin.Services
Imports Talledex.UAU.TeldeLin.Services.VO
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.UAU.Recebimentos.Services
Imports Talledex.UAU.Recebimentos.Services.VO
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.Enum
Partial Public Class GerPropostaVenda

    ''' <summary>
    ''' Rewrites the proposal's dates for a sale dated dataVenda that was registered at
    ''' DataCadProposta, and does nothing unless blnAtualizaDatas is True. The other flags decide
    ''' whether the residual base date, the first and second interest dates, the dates governed by
    ''' blnAtualizaIniReajuste and the index-plan dates may move; without them those values are
    ''' written back unchanged or left out of the UPDATE. diasProrrogacaoParcVencidas is added to
    ''' the sale date before RetornaDataUtil computes the new due date of installments already past
    ''' due.
    ''' </summary>
    Public Sub AlterarDatasProposta(intNumProp As Integer,
                                    DataCadProposta As Date,
                                    dataVenda As Date,
                                    Optional blnAtualizaDatas As Boolean = True,
                                    Optional blnAtualizaDtResiduo As Boolean = False,
                                    Optional blnAtualizaPrimeiroJuros As Boolean = False,
                                    Optional blnAtualizaIniSegJuros As Boolean = False,
                                    Optional blnAtualizaPlanoIdx As Boolean = False,
                                    Optional blnAtualizaIniReajuste As Boolean = False,
                                    Optional diasProrrogacaoParcVencidas As Int16 = 0)

        ' Comando and Parametros are shared by every UPDATE in the method. Each loop clears both
        ' before building its next statement, because ListDictionary.Add throws on a key already
        ' present and leftover SQL text would run into the next command.
        Dim Comando As New StringBuilder
        Dim Parametros As New ListDictionary
        Dim objPropostaVenda As New Repositorio.PropostaVenda
        Dim objPropostaModeloParc As New Repositorio.PropostaModeloParc
        Dim objPropostaLogParc As New Repositorio.PropostaLogParc
        Dim objPropostaParcela As New Repositorio.PropostaParcela
        Dim objPropostaPlanoIndexador As New Repositorio.PropostaPlanoIndexador
        Dim objPropostaCustasRetencaoParcela As New Repositorio.PropostaCustasRetencaoParcela
        Dim intDiasMesNovaData As Double
        Dim intMesesMesNovaData As Double
        Dim datVenc As Date
        ' Only used to hold the shifted rental-period start of the current installment; it is
        ' overwritten on each installment that has one.
        Dim datReaj As Date
        Dim dataRetencao As Date
        Dim Transacao As TransactionMgr
        Dim intDifMes As Integer
        Dim objConfigUAU As New GerConfiguracoesUAU
        Dim intDifMesParc1 As Int32
        Dim objTipoVencimento As New GerTipoVencimento
        ' datDtVenc and datPer start at Date.MinValue, which the contract-start and contract-end
        ' parameters read as "no installment date found" and turn into null.
        Dim datDtVenc As Date
        Dim datPer As Date


        ' Fetched before the Try so the Catch block can reach it; the transaction itself is begun
        ' only inside the blnAtualizaDatas branch.
        Transacao = TransactionMgr.ThreadTransactionMgr()

        Try


            ' With blnAtualizaDatas False the method reads and writes nothing and simply returns.
            If blnAtualizaDatas Then
                ' True only when the WAlteraFluxoParcelas setting reads "SIM" in any letter case;
                ' it switches how installments after the first are moved in the installment loop.
                Dim configuracao As Boolean = objConfigUAU.ConsultarConfigGerais("ConfGeral", "WAlteraFluxoParcelas", "-1").ToString().ToUpper().Equals("SIM")

                Transacao.BeginTransaction()

                ' Example: a proposal registered on the 20th of one month and sold on the 5th two
                ' months later gives a day gap of 43 to 46, depending on month lengths. The next
                ' line gives a month gap of 2 for the same dates, because DateDiff by month counts
                ' month boundaries crossed, not whole months.
                intDiasMesNovaData = DateDiff(DateInterval.Day, DataCadProposta, dataVenda)
                ' The month gap drives most shifts below; the day gap is used only for the
                ' proposal date, the residual base date and the index-plan dates.
                intMesesMesNovaData = DateDiff(DateInterval.Month, DataCadProposta, dataVenda)

                objPropostaVenda = ConsultarPropostaVendaPorChave(intNumProp)

                ' The updates run only when DataConf_pven renders as a date; otherwise the
                ' transaction is begun and committed with nothing written.
                If IsDate(objPropostaVenda.DataConf_pven.ToString()) Then

                    ' Loaded once and used twice: its first row supplies the contract dates for
                    ' the header, and later the same view is walked for the installment updates.
                    objPropostaParcela = ConsultarPropostaParcela(intNumProp, EnumOrderPropostaParcela.NumParcGer, True)

                    ' The header UPDATE needs the proposal row, but the dependent tables below are
                    ' processed whether or not it was found.
                    If objPropostaVenda.DefaultView.EOF = False Then
                        Using objPropostaVendaAux As New Repositorio.PropostaVenda


                            With Parametros
                                ' The proposal date always moves by the day gap, with no clamp and
                                ' no flag; with a 44-day gap it lands 44 days later.
                                .Add(PropostaVenda.Parameters.DataProposta_pven,
                                     DateAdd("D", intDiasMesNovaData, objPropostaVenda.DataProposta_pven))

                                If objPropostaVenda.IsColumnNull("DataFianca_pven") Then
                                    .Add(PropostaVenda.Parameters.DataFianca_pven, DBNull.Value)
                                Else
                                    ' A stored date before the sale date becomes the sale date, a
                                    ' later one is kept, and a null column stays null.
                                    .Add(PropostaVenda.Parameters.DataFianca_pven,
                                     IIf(objPropostaVenda.DataFianca_pven < dataVenda, dataVenda, objPropostaVenda.DataFianca_pven))
                                End If

                                If objPropostaVenda.IsColumnNull("DataVencSegIncendio_pven") Then
                                    .Add(PropostaVenda.Parameters.DataVencSegIncendio_pven, DBNull.Value)
                                Else
                                    ' Same clamp as the date above: pulled up to the sale date
                                    ' only when it is earlier.
                                    .Add(PropostaVenda.Parameters.DataVencSegIncendio_pven,
                                     IIf(objPropostaVenda.DataVencSegIncendio_pven < dataVenda, dataVenda, objPropostaVenda.DataVencSegIncendio_pven))
                                End If

                                If Not objPropostaParcela Is Nothing Then
                                    ' Only the first row of the view is inspected here, and
                                    ' datDtVenc is set only when that row is installment 1.
                                    ' Otherwise it keeps Date.MinValue, which the contract-start
                                    ' parameter below turns into null.
                                    objPropostaParcela.DefaultView.MoveFirst()

                                    If objPropostaParcela.NumParc_ppar = 1 Then
                                        datDtVenc = IIf(objPropostaParcela.Data_ppar < dataVenda, dataVenda, objPropostaParcela.Data_ppar)
                                    End If

                                    ' The view is re-sorted by Data_ppar newest first before
                                    ' datPer is read from its current row and moved forward by the
                                    ' month gap.
                                    objPropostaParcela.DefaultView.Sort = "Data_ppar DESC"
                                    datPer = DateAdd(DateInterval.Month, intMesesMesNovaData, objPropostaParcela.Data_ppar)
                                End If

                                ' With no stored contract start, the first installment's clamped
                                ' date from above is used, and it stays null when there is none.
                                If objPropostaVenda.IsColumnNull("DataIniContrato_pven") Then
                                    .Add(PropostaVenda.Parameters.DataIniContrato_pven, IIf(datDtVenc = Date.MinValue, DBNull.Value, datDtVenc))
                                Else
                                    ' A stored contract start is clamped up to the sale date, not
                                    ' shifted by the gap.
                                    .Add(PropostaVenda.Parameters.DataIniContrato_pven,
                                     IIf(objPropostaVenda.DataIniContrato_pven < dataVenda, dataVenda, objPropostaVenda.DataIniContrato_pven))
                                End If

                                ' With no stored contract end, the shifted installment date from
                                ' datPer is used, and it stays null when there is none. A stored
                                ' end is always shifted by months, never clamped.
                                If objPropostaVenda.IsColumnNull("DataFimContrato_pven") Then
                                    .Add(PropostaVenda.Parameters.DataFimContrato_pven, IIf(datPer = Date.MinValue, DBNull.Value, datPer))
                                Else
                                    .Add(PropostaVenda.Parameters.DataFimContrato_pven,
                                     DateAdd(DateInterval.Month, intMesesMesNovaData, objPropostaVenda.DataFimContrato_pven))
                                End If


                                Comando.Append("UPDATE ")
                                Comando.Append(objPropostaVendaAux.QuerySource)
                                Comando.Append(" SET ")

                                ' Both branches set the same columns; the flag only decides
                                ' whether DataBaseResiduo_pven may change. It moves by the day gap
                                ' only when it lies in a month before the sale month: with a
                                ' 44-day gap, a residual base two months earlier moves 44 days
                                ' later, while one in the sale month is written back as is.
                                If blnAtualizaDtResiduo Then
                                    If DateDiff(DateInterval.Month, objPropostaVenda.DataBaseResiduo_pven, dataVenda) > 0 Then
                                        .Add(PropostaVenda.Parameters.DataBaseResiduo_pven, DateAdd(DateInterval.Day, intDiasMesNovaData, objPropostaVenda.DataBaseResiduo_pven))
                                    Else
                                        .Add(PropostaVenda.Parameters.DataBaseResiduo_pven, objPropostaVenda.DataBaseResiduo_pven)
                                    End If
                                    Comando.Append("DataProposta_pven" & " = " & PropostaVenda.Parameters.DataProposta_pven.Name & ", ")
                                    Comando.Append("DataBaseResiduo_pven" & " = " & PropostaVenda.Parameters.DataBaseResiduo_pven.Name & ", ")
                                Else
                                    .Add(PropostaVenda.Parameters.DataBaseResiduo_pven, objPropostaVenda.DataBaseResiduo_pven)
                                    Comando.Append("DataBaseResiduo_pven" & " = " & PropostaVenda.Parameters.DataBaseResiduo_pven.Name & ", ")
                                    Comando.Append("DataProposta_pven" & " = " & PropostaVenda.Parameters.DataProposta_pven.Name & ", ")
                                End If

                                Comando.Append("DataFianca_pven" & " = " & PropostaVenda.Parameters.DataFianca_pven.Name & ", ")
                                Comando.Append("DataVencSegIncendio_pven" & " = " & PropostaVenda.Parameters.DataVencSegIncendio_pven.Name & ", ")
                                Comando.Append("DataIniContrato_pven" & " = " & PropostaVenda.Parameters.DataIniContrato_pven.Name & ", ")
                                ' This column closes the SET list without a trailing comma, so
                                ' each column listed before it must end with ", ".
                                Comando.Append("DataFimContrato_pven" & " = " & PropostaVenda.Parameters.DataFimContrato_pven.Name & " ")

                                ' The key parameter goes in after the SET values; the WHERE clause
                                ' below refers to it by name.
                                .Add(PropostaVenda.Parameters.NumProp_pven, intNumProp)

                            End With

                            Comando.Append(" WHERE ")

                            Comando.Append("NumProp_pven" & " = " & PropostaVenda.Parameters.NumProp_pven.Name & " ")


                            ' Only column and parameter names are concatenated into the SQL text;
                            ' every value travels in Parametros.
                            objPropostaVendaAux.ExecuteSql(Comando.ToString, Parametros, 1)


                        End Using
                    End If

                    ' Each payment-model row gets its own UPDATE, keyed by proposal, parcel and
                    ' parameter numbers.
                    objPropostaModeloParc = ConsultarPropostaModeloParc(intNumProp)

                    If Not objPropostaModeloParc Is Nothing Then

                        objPropostaModeloParc.DefaultView.MoveFirst()

                        Do While objPropostaModeloParc.DefaultView.EOF = False

                            ' Clearing is needed on every row because the same parameter keys are
                            ' added again for each one.
                            Parametros.Clear()
                            Comando.Clear()

                            Using objPropostaModeloParcAux As New Repositorio.PropostaModeloParc
                                With Parametros
                                    ' DataParc_pmp is clamped up to the sale date: a date a week
                                    ' before the sale becomes the sale date itself, while a later
                                    ' date is kept.
                                    datVenc = IIf(objPropostaModeloParc.DataParc_pmp < dataVenda, dataVenda, objPropostaModeloParc.DataParc_pmp)
                                    .Add(PropostaModeloParc.Parameters.DataParc_pmp,
                                         IIf(datVenc < dataVenda, dataVenda, datVenc))

                                    Comando.Append("UPDATE " & objPropostaModeloParcAux.QuerySource & " SET ")
                                    Comando.Append("DataParc_pmp" & " = " & PropostaModeloParc.Parameters.DataParc_pmp.Name & ", ")


                                    ' DataReaj_pmp enters the SET list only with this flag. When
                                    ' it does, it moves by the month gap only if it lies in a
                                    ' month before the sale month, and is otherwise rewritten
                                    ' unchanged.
                                    If blnAtualizaIniReajuste Then
                                        If DateDiff(DateInterval.Month, objPropostaModeloParc.DataReaj_pmp, dataVenda) > 0 Then
                                            .Add(PropostaModeloParc.Parameters.DataReaj_pmp,
                                             DateAdd(DateInterval.Month, intMesesMesNovaData, objPropostaModeloParc.DataReaj_pmp))
                                        Else
                                            .Add(PropostaModeloParc.Parameters.DataReaj_pmp, objPropostaModeloParc.DataReaj_pmp)
                                        End If

                                        Comando.Append("DataReaj_pmp" & " = " & PropostaModeloParc.Parameters.DataReaj_pmp.Name & ", ")

                                    End If

                                    ' Same rule for the first interest date: included only with
                                    ' the flag, and shifted only when its month precedes the sale
                                    ' month.
                                    If blnAtualizaPrimeiroJuros Then

                                        If DateDiff(DateInterval.Month, objPropostaModeloParc.DataJuros_pmp, dataVenda) > 0 Then
                                            .Add(PropostaModeloParc.Parameters.DataJuros_pmp,
                                             DateAdd(DateInterval.Month, intMesesMesNovaData, objPropostaModeloParc.DataJuros_pmp))
                                        Else
                                            .Add(PropostaModeloParc.Parameters.DataJuros_pmp, objPropostaModeloParc.DataJuros_pmp)
                                        End If
                                        Comando.Append("DataJuros_pmp = " & PropostaModeloParc.Parameters.DataJuros_pmp.Name & ", ")

                                    End If

                                    ' DataSegJuros_pmp is always in the SET list. A null stays
                                    ' null, and a stored value is kept unless
                                    ' blnAtualizaIniSegJuros is set and the value falls in an
                                    ' earlier month than the sale.
                                    If Not objPropostaModeloParc.IsColumnNull("DataSegJuros_pmp") Then
                                        If blnAtualizaIniSegJuros Then
                                            If DateDiff(DateInterval.Month, objPropostaModeloParc.DataSegJuros_pmp, dataVenda) > 0 Then
                                                .Add(PropostaModeloParc.Parameters.DataSegJuros_pmp,
                                                 DateAdd(DateInterval.Month, intMesesMesNovaData, objPropostaModeloParc.DataSegJuros_pmp))
                                            Else
                                                .Add(PropostaModeloParc.Parameters.DataSegJuros_pmp, objPropostaModeloParc.DataSegJuros_pmp)
                                            End If
                                        Else
                                            .Add(PropostaModeloParc.Parameters.DataSegJuros_pmp, objPropostaModeloParc.DataSegJuros_pmp)
                                        End If
                                    Else
                                        .Add(PropostaModeloParc.Parameters.DataSegJuros_pmp, DBNull.Value)
                                    End If

                                    'Identifiers
                                    .Add(PropostaModeloParc.Parameters.NumProp_pmp, intNumProp)
                                    .Add(PropostaModeloParc.Parameters.NumParc_pmp, objPropostaModeloParc.NumParc_pmp)
                                    .Add(PropostaModeloParc.Parameters.NumParam_pmp, objPropostaModeloParc.NumParam_pmp)


                                    With Comando
                                        ' Closes the SET list without a trailing comma, which is
                                        ' why each optional column above ends with ", ".
                                        .Append("DataSegJuros_pmp = " & PropostaModeloParc.Parameters.DataSegJuros_pmp.Name & " ")
                                        'Where
                                        .Append(" WHERE ")
                                        .Append("NumProp_pmp = " & PropostaModeloParc.Parameters.NumProp_pmp.Name & " ")
                                        .Append(" AND ")
                                        .Append("NumParc_pmp = " & PropostaModeloParc.Parameters.NumParc_pmp.Name & " ")
                                        .Append(" AND ")
                                        .Append("NumParam_pmp = " & PropostaModeloParc.Parameters.NumParam_pmp.Name & " ")
                                    End With
                                    objPropostaModeloParcAux.ExecuteSql(Comando.ToString, Parametros, 1)

                                End With

                            End Using

                            ' The loop stops when the view reports EOF, so an empty model runs no
                            ' UPDATE.
                            objPropostaModeloParc.DefaultView.MoveNext()
                        Loop
                    End If

                    ' Parcel-log rows follow the payment model's rules column for column, keyed
                    ' the same way by proposal, parcel and parameter numbers.
                    objPropostaLogParc = ConsultarPropostaLogParc(intNumProp, "")

                    If Not objPropostaLogParc Is Nothing Then

                        objPropostaLogParc.DefaultView.MoveFirst()

                        Do While objPropostaLogParc.DefaultView.EOF = False

                            Parametros.Clear()
                            Comando.Clear()

                            Using objPropostaLogParcAux As New Repositorio.PropostaLogParc
                                With Parametros
                                    ' Clamped up to the sale date, like DataParc_pmp in the
                                    ' payment model.
                                    datVenc = IIf(objPropostaLogParc.DataParc_plp < dataVenda, dataVenda, objPropostaLogParc.DataParc_plp)
                                    .Add(PropostaLogParc.Parameters.DataParc_plp, datVenc)

                                    Comando.Append("UPDATE " & objPropostaLogParcAux.QuerySource & " SET ")
                                    Comando.Append("DataParc_plp" & " = " & PropostaLogParc.Parameters.DataParc_plp.Name & ", ")

                                    If blnAtualizaIniReajuste Then
                                        ' Shifted by the month gap only when its month precedes
                                        ' the sale month, and written only with
                                        ' blnAtualizaIniReajuste.
                                        If DateDiff(DateInterval.Month, objPropostaLogParc.DataReaj_plp, dataVenda) > 0 Then
                                            .Add(PropostaLogParc.Parameters.DataReaj_plp,
                                                 DateAdd(DateInterval.Month, intMesesMesNovaData, objPropostaLogParc.DataReaj_plp))
                                        Else
                                            .Add(PropostaLogParc.Parameters.DataReaj_plp, objPropostaLogParc.DataReaj_plp)
                                        End If
                                        Comando.Append("DataReaj_plp" & " = " & PropostaLogParc.Parameters.DataReaj_plp.Name & ", ")
                                    End If

                                    If blnAtualizaPrimeiroJuros Then

                                        If DateDiff(DateInterval.Month, objPropostaLogParc.DataJuros_plp, dataVenda) > 0 Then
                                            .Add(PropostaLogParc.Parameters.DataJuros_plp, DateAdd(DateInterval.Month, intMesesMesNovaData, objPropostaLogParc.DataJuros_plp))
                                        Else
                                            .Add(PropostaLogParc.Parameters.DataJuros_plp, objPropostaLogParc.DataJuros_plp)
                                        End If
                                        Comando.Append("DataJuros_plp = " & PropostaLogParc.Parameters.DataJuros_plp.Name & ", ")

                                    End If

                                    ' A null second interest date stays null; a stored one moves
                                    ' only with blnAtualizaIniSegJuros and only when its month is
                                    ' earlier than the sale month.
                                    If Not objPropostaLogParc.IsColumnNull("DataSegJuros_plp") Then
                                        If blnAtualizaIniSegJuros Then
                                            If DateDiff(DateInterval.Month, objPropostaLogParc.DataSegJuros_plp, dataVenda) > 0 Then
                                                .Add(PropostaLogParc.Parameters.DataSegJuros_plp, DateAdd(DateInterval.Month, intMesesMesNovaData, objPropostaLogParc.DataSegJuros_plp))
                                            Else
                                                .Add(PropostaLogParc.Parameters.DataSegJuros_plp, objPropostaLogParc.DataSegJuros_plp)
                                            End If
                                        Else
                                            .Add(PropostaLogParc.Parameters.DataSegJuros_plp, objPropostaLogParc.DataSegJuros_plp)
                                        End If
                                    Else
                                        .Add(PropostaLogParc.Parameters.DataSegJuros_plp, DBNull.Value)
                                    End If

                                    'Identifiers
                                    .Add(PropostaLogParc.Parameters.NumProp_plp, intNumProp)
                                    .Add(PropostaLogParc.Parameters.NumParc_plp, objPropostaLogParc.NumParc_plp)
                                    .Add(PropostaLogParc.Parameters.NumParam_plp, objPropostaLogParc.NumParam_plp)


                                    With Comando
                                        .Append("DataSegJuros_plp = " & PropostaLogParc.Parameters.DataSegJuros_plp.Name & " ")
                                        'Where
                                        .Append(" WHERE ")
                                        .Append("NumProp_plp = " & PropostaLogParc.Parameters.NumProp_plp.Name & " ")
                                        .Append(" AND ")
                                        .Append("NumParc_plp = " & PropostaLogParc.Parameters.NumParc_plp.Name & " ")
                                        .Append(" AND ")
                                        .Append("NumParam_plp = " & PropostaLogParc.Parameters.NumParam_plp.Name & " ")
                                    End With

                                    objPropostaLogParcAux.ExecuteSql(Comando.ToString, Parametros, 1)

                                End With

                            End Using

                            objPropostaLogParc.DefaultView.MoveNext()
                        Loop
                    End If

                    ' Installments are processed last among the parcel tables. The view was left
                    ' sorted newest first for the header, so it is put back into ascending date
                    ' order here.
                    If Not objPropostaParcela Is Nothing Then

                        objPropostaParcela.DefaultView.MoveFirst()
                        objPropostaParcela.DefaultView.Sort = "Data_ppar ASC"

                        ' intDifMes comes from the row current after the ascending sort and is
                        ' never negative: a date two months before the sale month gives 2, and one
                        ' in the sale month or later gives 0. It is computed once and reused for
                        ' every later installment when configuracao is True.
                        intDifMesParc1 = DateDiff(DateInterval.Month, objPropostaParcela.Data_ppar, dataVenda)
                        If intDifMesParc1 > 0 Then
                            intDifMes = intDifMesParc1
                        Else
                            intDifMes = 0
                        End If


                        Do While objPropostaParcela.DefaultView.EOF = False


                            Parametros.Clear()
                            Comando.Clear()

                            Using objPropostaParcelaAux As New Repositorio.PropostaParcela

                                ' The interest and index dates start as stored, so with their flag off
                                ' they are written back unchanged, as the second interest date is. The
                                ' others, and a null column, reach UpdatePropostaParcela as Date.MinValue.
                                Dim datVencPropostaPagamento As Date = Date.MinValue
                                Dim datVencTituloParc1 As Date = Date.MinValue
                                Dim datJurParc As Date = objPropostaParcela.DataJurParc_ppar
                                Dim datReajParc As Date = objPropostaParcela.DataIdxParc_ppar
                                Dim datSegJurosParc As Date = Date.MinValue
                                Dim datProxPer As Date = Date.MinValue

                                ' A payment date before the sale date is replaced by what
                                ' RetornaDataUtil returns for the sale date plus
                                ' diasProrrogacaoParcVencidas days; a value of 0 starts from the
                                ' sale date itself. A payment date on or after the sale date is
                                ' kept.
                                If objPropostaParcela.DataParc_ppar < dataVenda Then
                                    datVencPropostaPagamento = objTipoVencimento.RetornaDataUtil(DateAdd(DateInterval.Day, diasProrrogacaoParcVencidas, dataVenda), 0, 0, "", 0)
                                Else
                                    datVencPropostaPagamento = objPropostaParcela.DataParc_ppar
                                End If

                                ' Installment 1's Data_ppar gets the same treatment as the payment
                                ' date above.
                                If objPropostaParcela.NumParc_ppar = 1 Then

                                    If objPropostaParcela.Data_ppar < dataVenda Then
                                        datVencTituloParc1 = objTipoVencimento.RetornaDataUtil(DateAdd(DateInterval.Day, diasProrrogacaoParcVencidas, dataVenda), 0, 0, "", 0)
                                    Else
                                        datVencTituloParc1 = objPropostaParcela.Data_ppar
                                    End If

                                Else
                                    ' With the setting on, every later installment moves by the
                                    ' same intDifMes months, so their spacing is kept, and none
                                    ' moves when intDifMes is 0.
                                    If configuracao = True Then
                                        datVencTituloParc1 = objPropostaParcela.Data_ppar.AddMonths(intDifMes)
                                    Else


                                        ' With the setting off, only dates on or before the sale
                                        ' date move, by the month gap. A date exactly on the sale
                                        ' date is shifted too: with a 2-month gap it lands 2
                                        ' months later.
                                        If objPropostaParcela.Data_ppar > dataVenda Then
                                            datVencTituloParc1 = objPropostaParcela.Data_ppar
                                        Else
                                            datVencTituloParc1 = DateAdd(DateInterval.Month, intMesesMesNovaData, objPropostaParcela.Data_ppar)
                                        End If
                                    End If

                                End If

                                ' The first interest date moves by the month gap only when its
                                ' month precedes the sale month. Without the flag, the stored
                                ' value assigned at declaration is passed on unchanged.
                                If blnAtualizaPrimeiroJuros Then
                                    If DateDiff(DateInterval.Month, objPropostaParcela.DataJurParc_ppar, dataVenda) > 0 Then
                                        datJurParc = DateAdd(DateInterval.Month, intMesesMesNovaData, objPropostaParcela.DataJurParc_ppar)
                                    Else
                                        datJurParc = objPropostaParcela.DataJurParc_ppar
                                    End If
                                End If


                                If blnAtualizaIniReajuste Then
                                    If DateDiff(DateInterval.Month, objPropostaParcela.DataIdxParc_ppar, dataVenda) > 0 Then
                                        datReajParc = DateAdd(DateInterval.Month, intMesesMesNovaData, objPropostaParcela.DataIdxParc_ppar)
                                    Else
                                        datReajParc = objPropostaParcela.DataIdxParc_ppar
                                    End If
                                End If

                                ' A null DataSegJuros_ppar leaves datSegJurosParc at
                                ' Date.MinValue.
                                If objPropostaParcela.IsColumnNull("DataSegJuros_ppar") = False Then
                                    If blnAtualizaIniSegJuros Then
                                        If DateDiff(DateInterval.Month, objPropostaParcela.DataSegJuros_ppar, dataVenda) > 0 Then
                                            datSegJurosParc = DateAdd(DateInterval.Month, intMesesMesNovaData, objPropostaParcela.DataSegJuros_ppar)
                                        Else
                                            datSegJurosParc = objPropostaParcela.DataSegJuros_ppar
                                        End If
                                    Else
                                        datSegJurosParc = objPropostaParcela.DataSegJuros_ppar
                                    End If
                                End If

                                ' The rental-period start moves by the month gap and is then cut
                                ' to day 1 of that month, so a shifted date on the 17th becomes
                                ' the 1st. A null column leaves datProxPer at Date.MinValue.
                                If objPropostaParcela.IsColumnNull("DataIniPeriodoAluguel_ppar") = False Then
                                    datReaj = DateAdd(DateInterval.Month, intMesesMesNovaData, objPropostaParcela.DataIniPeriodoAluguel_ppar)
                                    datProxPer = New Date(datReaj.Year, datReaj.Month, 1)
                                End If

                                ' Every computed date goes to UpdatePropostaParcela together with
                                ' the general and per-proposal installment numbers, and its result
                                ' is executed.
                                objPropostaParcelaAux.ExecuteSql(UpdatePropostaParcela(intNumProp, objPropostaParcela.NumParcGer_ppar, objPropostaParcela.NumParc_ppar, datVencPropostaPagamento, datVencTituloParc1, datReajParc, datJurParc, datSegJurosParc, datProxPer))

                            End Using

                            objPropostaParcela.DefaultView.MoveNext()
                        Loop
                    End If


                    'Atualiza cota de indexadores'
                    objPropostaPlanoIndexador = ConsultarPropostaPlanoIndexador(intNumProp)

                    If Not objPropostaPlanoIndexador Is Nothing Then
                        ' An empty index plan skips the loop and writes nothing.
                        If objPropostaPlanoIndexador.RowCount > 0 Then
                            objPropostaPlanoIndexador.DefaultView.MoveFirst()

                            Do While objPropostaPlanoIndexador.DefaultView.EOF = False
                                Parametros.Clear()
                                Comando.Clear()

                                ' The stored date is kept before Data_ppi is overwritten in
                                ' memory, because the UPDATE must still find the row by its old
                                ' date.
                                Dim dataAntigaIdx As Date = objPropostaPlanoIndexador.Data_ppi
                                ' RetornaAtualizaPlanoIdx decides per index group. -1 leaves
                                ' Data_ppi alone; 1 moves it by the day gap only when
                                ' blnAtualizaPlanoIdx is set; any other value moves it regardless
                                ' of the flag. In both moving cases only a date strictly before
                                ' the sale date is shifted.
                                Dim Acao As Integer = RetornaAtualizaPlanoIdx(objPropostaPlanoIndexador.GrupoIdx_ppi)

                                If Acao <> -1 Then
                                    If Acao = 1 Then
                                        If blnAtualizaPlanoIdx AndAlso DateDiff(DateInterval.Day, objPropostaPlanoIndexador.Data_ppi, dataVenda) > 0 Then
                                            objPropostaPlanoIndexador.Data_ppi = DateAdd(DateInterval.Day, intDiasMesNovaData, objPropostaPlanoIndexador.Data_ppi)
                                        End If

                                    Else
                                        If DateDiff(DateInterval.Day, objPropostaPlanoIndexador.Data_ppi, dataVenda) > 0 Then
                                            objPropostaPlanoIndexador.Data_ppi = DateAdd(DateInterval.Day, intDiasMesNovaData, objPropostaPlanoIndexador.Data_ppi)
                                        End If
                                    End If
                                End If


                                ' The row is written even when no shift applied, and the new and
                                ' old dates are then equal.
                                Using objPropostaPlanoIndexadorAux As New Repositorio.PropostaPlanoIndexador
                                    With Parametros
                                        .Add(PropostaPlanoIndexador.Parameters.Data_ppi, objPropostaPlanoIndexador.Data_ppi)
                                        .Add(PropostaPlanoIndexador.Parameters.NumProp_ppi, intNumProp)
                                        .Add(PropostaPlanoIndexador.Parameters.CodIdx_ppi, objPropostaPlanoIndexador.CodIdx_ppi)

                                        With Comando
                                            .Append("UPDATE " & objPropostaPlanoIndexadorAux.QuerySource & " SET ")
                                            .Append("Data_ppi" & " = " & PropostaPlanoIndexador.Parameters.Data_ppi.Name & " ")
                                            'Where
                                            .Append(" WHERE ")
                                            .Append("NumProp_ppi = " & PropostaPlanoIndexador.Parameters.NumProp_ppi.Name & " ")
                                            .Append(" AND ")
                                            .Append("CodIdx_ppi = " & PropostaPlanoIndexador.Parameters.CodIdx_ppi.Name & " ")
                                            .Append(" AND ")
                                            ' The old date is placed in the SQL text through
                                            ' MetodosGerais.FormatarDataBD rather than as a
                                            ' parameter, since the Data_ppi parameter already
                                            ' carries the new value.
                                            .Append("Data_ppi = " & MetodosGerais.FormatarDataBD(dataAntigaIdx, False) & " ")
                                        End With
                                        objPropostaPlanoIndexadorAux.ExecuteSql(Comando.ToString, Parametros, 1)
                                    End With
                                End Using

                                objPropostaPlanoIndexador.DefaultView.MoveNext()
                            Loop
                        End If
                    End If

                    'Atualiza data de retenção de custas'
                    objPropostaCustasRetencaoParcela = ConsultarPropostaCustasRetencaoParc(intNumProp)

                    ' Cost-retention rows are keyed only by proposal and installment number, so
                    ' each UPDATE touches one installment.
                    If Not objPropostaCustasRetencaoParcela Is Nothing Then
                        If objPropostaCustasRetencaoParcela.RowCount > 0 Then
                            objPropostaCustasRetencaoParcela.DefaultView.MoveFirst()

                            Do While objPropostaCustasRetencaoParcela.DefaultView.EOF = False
                                Parametros.Clear()
                                Comando.Clear()

                                Using objPropostaCustasRetencaoParcelaAux As New Repositorio.PropostaCustasRetencaoParcela
                                    Parametros.Clear()


                                    With Parametros

                                        ' Cost-retention installment 1 is clamped up to the sale
                                        ' date.
                                        If objPropostaCustasRetencaoParcela.NumParc_pcrp = 1 Then
                                            .Add(PropostaCustasRetencaoParcela.Parameters.DataVenc_pcrp,
                                             IIf(objPropostaCustasRetencaoParcela.DataVenc_pcrp < dataVenda, dataVenda, objPropostaCustasRetencaoParcela.DataVenc_pcrp))
                                        Else
                                            ' Every other installment moves by the month gap
                                            ' whatever its own date; with a 2-month gap each lands
                                            ' 2 months later.
                                            dataRetencao = DateAdd(DateInterval.Month, intMesesMesNovaData, objPropostaCustasRetencaoParcela.DataVenc_pcrp)
                                            .Add(PropostaCustasRetencaoParcela.Parameters.DataVenc_pcrp, dataRetencao)
                                        End If

                                        .Add(PropostaCustasRetencaoParcela.Parameters.NumPropPcr_pcrp, intNumProp)
                                        .Add(PropostaCustasRetencaoParcela.Parameters.NumParc_pcrp, objPropostaCustasRetencaoParcela.NumParc_pcrp)

                                        With Comando
                                            .Append("UPDATE " & objPropostaCustasRetencaoParcelaAux.QuerySource & " SET ")
                                            .Append("DataVenc_pcrp" & " = " & PropostaCustasRetencaoParcela.Parameters.DataVenc_pcrp.Name & " ")
                                            'Where
                                            .Append(" WHERE ")
                                            .Append("NumPropPcr_pcrp = " & PropostaCustasRetencaoParcela.Parameters.NumPropPcr_pcrp.Name & " ")
                                            .Append(" AND ")
                                            .Append("NumParc_pcrp = " & PropostaCustasRetencaoParcela.Parameters.NumParc_pcrp.Name & " ")
                                        End With
                                        objPropostaCustasRetencaoParcelaAux.ExecuteSql(Comando.ToString, Parametros, 1)
                                    End With
                                End Using

                                objPropostaCustasRetencaoParcela.DefaultView.MoveNext()
                            Loop
                        End If
                    End If

                End If

                ' Commit is reached only after every table above has been written; an exception
                ' anywhere before it skips the commit.
                Transacao.CommitTransaction()
            End If

        Catch ex As Exception
            ' Rolls back everything written since BeginTransaction, then Throw rethrows the
            ' original exception with its stack trace intact.
            Transacao.RollbackTransaction()
            Throw
        Finally
            ' Drops the builder and dictionary references; this has no effect on the transaction.
            If Not Comando Is Nothing Then
                Comando = Nothing
            End If
            If Not Parametros Is Nothing Then
                Parametros = Nothing
            End If
        End Try

    End Sub

End Class
