' Records the bank side of a receipt: a deposit row, an optional bank-statement entry,
' financial-control rows in EntSaiEmpAplic, and later updates to conciliation dates and flags.
' GerarDeposito always inserts the deposit through GravaDadosDeposito first. Only when the
' account's conciliaAut_banco is 1 does it pick a conciliation date and write a statement entry
' through GravaDadosExtrato. The chosen date goes back to the caller through ByRef parameters.
' Without a Pix txid, the conciliation date is the bank's compensation date. With one, it is the
' receipt date when DataUtil accepts it, and otherwise the date from RetornaDataUtil. Every Catch
' rethrows the exception unchanged.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.Services
Imports System.Linq
Imports Talledex.UAU.Repositorio
Imports System.Data.SqlClient
' UAUADODB is the namespace itself; an alias of the same name can't stand beside it.
#If False Then
Imports UAUADODB = UAUADODB
#End If
Imports Talledex.UAU.Vendas.DTOs.Recebimento

Namespace Gerenciadores


    Partial Public Class GerRecebimento


#Region "Atualiza depósitos"
        ''' <summary>
        ''' The deposit is written before the conciliation check, so it is stored whether or not the
        ''' account auto-conciliates. dataConciliacao and conciliaAutomatico are ByRef outputs; the
        ''' caller's values survive untouched when the account flag is not 1.
        ''' </summary>
        Public Sub GerarDeposito(DTOAssistenteRecebimento As DTOAssistenteRecebimento, ByVal numeroDeposito As Integer, ByVal oCCorrente As CCorrente,
                                ByVal valorDeposito As Double, ByVal historicoLancamentoContabil As String, ByRef conciliaAutomatico As Boolean,
                                ByRef dataConciliacao As Date, dataCreditoIntermediario As DateTime)
            Try
                Dim data As String
                Dim gerBanco As New GerBanco
                Dim tipoVencto As New GerTipoVencimento
                GravaDadosDeposito(DTOAssistenteRecebimento, numeroDeposito, oCCorrente, valorDeposito, historicoLancamentoContabil)


                ' The Agencia and ConciliaAut fields are read from the current row of oCCorrente's
                ' DefaultView, so the caller must have loaded the right account beforehand.
                If oCCorrente.DefaultView.Fields("conciliaAut_banco").Value = 1 Then
                    ' A Date compared with Nothing tests for the default value 01/01/0001, so any
                    ' date the caller already supplied is reused rather than recalculated.
                    If dataConciliacao = Nothing Then
                        If String.IsNullOrEmpty(DTOAssistenteRecebimento.TxidTransacaoPix) Then
                            ' Non-Pix receipts use the bank's compensation date for the receipt
                            ' date, with an offset of 0.
                            data = gerBanco.RetornarDataCompensacao(Convert.ToInt32(DTOAssistenteRecebimento.Banco), DTOAssistenteRecebimento.DataRecebimento, 0)
                            dataConciliacao = data
                            ' A supplied intermediary credit date overrides the compensation date
                            ' just computed, so the statement is dated when the intermediary
                            ' credited the account.
                            If dataCreditoIntermediario <> Nothing Then
                                ' data is a String, so the ShortDate text depends on the current
                                ' culture and is converted back to Date when assigned to
                                ' dataConciliacao and when passed to GravaDadosExtrato.
                                data = FormatDateTime(CDate(dataCreditoIntermediario.ToString), DateFormat.ShortDate)
                                dataConciliacao = data
                            End If
                        Else
                            ' Pix receipts skip the bank compensation lookup: the receipt date is
                            ' kept when DataUtil returns True for the company, otherwise
                            ' RetornaDataUtil supplies the date.
                            If tipoVencto.DataUtil(DTOAssistenteRecebimento.DataRecebimento, 0, DTOAssistenteRecebimento.Empresa, String.Empty, False) Then
                                data = FormatDateTime(CDate(DTOAssistenteRecebimento.DataRecebimento.ToString), DateFormat.ShortDate)
                                dataConciliacao = data
                            Else
                                data = tipoVencto.RetornaDataUtil(DTOAssistenteRecebimento.DataRecebimento, 0, DTOAssistenteRecebimento.Empresa, String.Empty, 0)
                                dataConciliacao = data
                            End If
                        End If
                    Else
                        ' The caller's date is turned into text here and parsed back into a Date
                        ' by GravaDadosExtrato's parameter.
                        data = dataConciliacao
                    End If

                    'Grava extrato como conciliado automaticamente pelo banco
                    GravaDadosExtrato(DTOAssistenteRecebimento, numeroDeposito, data, 1, "Lançamento de Depósito", valorDeposito)
                    ' Only set on the auto-conciliation path, so callers can tell whether a
                    ' statement entry was written.
                    conciliaAutomatico = True

                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

#End Region

#Region "Controle Financeiro"
        ''' <summary>
        ''' Método que gera Controle Financeiro.
        ''' OPOSIRC-2791 (Inclusão de Conta Corrente)
        ''' </summary>
        ''' <param name="DTOAssistenteRecebimento">Objeto DTOAssistenteRecebimento de origem de informções</param>
        ''' <param name="lngNumControle">Numero do controle</param>
        ''' <param name="valor">Valor</param>
        ''' <param name="dataConciliacao">Data conciliação</param>
        Public Sub GerarControleFinanceiro(DTOAssistenteRecebimento As DTOAssistenteRecebimento, lngNumControle As Long, valor As Double,
                                               ByRef dataConciliacao As DateTime, codCliente As Integer)
            ' Inserts one financial-control entry for each sale and obra pair whose obra has an
            ' ObraReserva row, all sharing lngNumControle. Before the loop it always overwrites
            ' dataConciliacao, even when no row ends up inserted.
            Dim gerRes As New GerReserva
            Dim EntSai As EntSaiEmpAplicInfo
            Dim strSql As New StringBuilder
            Dim objObraReserva As New ObraReserva
            Dim gerBanco As New GerBanco
            Dim oRsObraReserva As New UAUADODB.Recordset
            Dim obraFisc As String
            Dim gerObras As New GerObras
            Dim oObras As Obras
            Dim data As String
            Dim gerTipoVencimento As New GerTipoVencimento
            Try
                ' Grouping by both NumVenda and Obra yields one item per distinct pair. The same
                ' obra sold under two sales appears twice and gets two inserts. The result is
                ' typed Object, so .Count and .Obra are resolved late-bound.
                Dim lstObrs As Object = (From propostaParc In DTOAssistenteRecebimento.Parcelas
                                         Group By propostaParc.NumVenda, propostaParc.Obra
                                         Into Count).ToList

                ' Same date choice as GerarDeposito, minus the intermediary override and the reuse
                ' of a caller-supplied date.
                If String.IsNullOrEmpty(DTOAssistenteRecebimento.TxidTransacaoPix) Then
                    data = gerBanco.RetornarDataCompensacao(Convert.ToInt32(DTOAssistenteRecebimento.Banco), DTOAssistenteRecebimento.DataRecebimento, 0)
                    dataConciliacao = data
                Else
                    If gerTipoVencimento.DataUtil(DTOAssistenteRecebimento.DataRecebimento, 0, DTOAssistenteRecebimento.Empresa, String.Empty, False) Then
                        data = FormatDateTime(CDate(DTOAssistenteRecebimento.DataRecebimento.ToString), DateFormat.ShortDate)
                        dataConciliacao = data
                    Else
                        data = gerTipoVencimento.RetornaDataUtil(DTOAssistenteRecebimento.DataRecebimento, 0, DTOAssistenteRecebimento.Empresa, String.Empty, 0)
                        dataConciliacao = data
                    End If
                End If

                ' With no parcels the loop never runs and nothing is inserted.
                For i As Integer = 0 To lstObrs.Count - 1

                    ' The builder is shared across iterations, so it must be emptied before each
                    ' query.
                    strSql.Clear()
                    strSql.Append("SELECT CAPEntradaReceb_obrv, CodCategFinanEntReceb_obrv")
                    strSql.Append(" From ObraReserva ")
                    strSql.Append(" Where Empresa_obrv = " & DTOAssistenteRecebimento.Empresa & "")
                    ' Single quotes in the obra code are doubled so the literal stays intact
                    ' inside the SQL string.
                    strSql.Append(" And Obra_obrv = '" & Replace(lstObrs(i).Obra, "'", "''") & "'")
                    oRsObraReserva = objObraReserva.LoadSqlRecordset(strSql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
                    ' Obras without an ObraReserva row are skipped, so they get no control entry.
                    If oRsObraReserva.EOF = False Then
                        obraFisc = lstObrs(i).Obra
                        ' ObraFisc defaults to the obra itself and is replaced only when the obra
                        ' has a non-null FiscControleFin_obr.
                        oObras = gerObras.ConsultarObras(DTOAssistenteRecebimento.Empresa, obraFisc)
                        If Not oObras.DefaultView.EOF Then
                            If Not IsDBNull(oObras.DefaultView.Fields("FiscControleFin_obr").Value) Then
                                obraFisc = oObras.DefaultView.Fields("FiscControleFin_obr").Value
                            End If
                        End If
                        EntSai = New EntSaiEmpAplicInfo
                        EntSai.Empresa_es = DTOAssistenteRecebimento.Empresa
                        EntSai.Banco_es = CType(DTOAssistenteRecebimento.Banco, Short)
                        EntSai.Conta_es = DTOAssistenteRecebimento.Conta
                        EntSai.EntSai_es = 0
                        ' Every entry in this call shares the same control number and differs only
                        ' by obra.
                        EntSai.Num_es = lngNumControle
                        EntSai.Obra_es = lstObrs(i).Obra
                        ' Taking only the date part drops the time of day.
                        EntSai.Data_es = dataConciliacao.Date
                        EntSai.Usuario_es = DTOAssistenteRecebimento.UsuarioLogado
                        ' Each entry receives the full valor. With two qualifying obras and valor
                        ' 1000, two rows of 1000 are inserted.
                        EntSai.Valor_es = valor
                        ' Appending "" turns DBNull into an empty string, so null reservation
                        ' columns leave Natureza and Cap unset.
                        If oRsObraReserva.Fields("CodCategFinanEntReceb_obrv").Value & "" <> "" Then EntSai.Natureza_es = oRsObraReserva.Fields("CodCategFinanEntReceb_obrv").Value
                        If oRsObraReserva.Fields("CAPEntradaReceb_obrv").Value & "" <> "" Then EntSai.Cap_es = oRsObraReserva.Fields("CAPEntradaReceb_obrv").Value
                        ' This gives the first day of the conciliation month: day 17 of a month
                        ' becomes day 1 of that month, whatever the current culture.
                        EntSai.MesPL_es = New Date(dataConciliacao.Year, dataConciliacao.Month, 1)
                        EntSai.NumDoc_es = ""
                        EntSai.Emissao_es = "Crédito C/C"
                        If DTOAssistenteRecebimento.HistContabil & "" <> "" Then EntSai.HistLanc_es = DTOAssistenteRecebimento.HistContabil
                        EntSai.StatusAplic_es = 0
                        EntSai.NumSeq_es = 0
                        EntSai.DataCad_es = Date.Now
                        EntSai.LancManual_es = False
                        EntSai.PossuiLink_es = False
                        EntSai.ClienteVenda_es = codCliente
                        ' This path tags entries with control type 5. The boleto surcharge path
                        ' below uses 2.
                        EntSai.TipoControle_es = 5
                        EntSai.ObraFisc_es = obraFisc
                        gerRes.InserirTaxaReserva(EntSai)
                    End If
                Next

            Catch ex As Exception
                Throw
            End Try


        End Sub

        ''' <summary>
        ''' Builds an EntSaiEmpAplic insert for the surcharge on the first parcel. When executar is
        ''' True it runs the insert and returns an empty string. Otherwise it returns the SQL text
        ''' for the caller to run, and it returns an empty string whenever the guard rejects the
        ''' receipt.
        ''' </summary>
        Private Function CriarControleFinanceiroParcelaBoleto(DTOAssistenteRecebimento As DTOAssistenteRecebimento, executar As Boolean) As String
            Try
                ' OrElse short-circuits, so when the action is not GerarControleFinanceiro
                ' Parcelas(0) is never read. Otherwise an empty Parcelas list fails on the index.
                ' A zero or negative surcharge, bank 0, or a blank account also returns an empty
                ' string.
                If Not DTOAssistenteRecebimento.AcaoValorAcrescimoRecebido = EnumeradoresBoleto.AcaoValorAcrescimo.GerarControleFinanceiro OrElse
                    DTOAssistenteRecebimento.Parcelas(0).ValorDoAcrescimo <= 0 OrElse
                    ((MetodosGerais.Dbl(DTOAssistenteRecebimento.Banco) = 0) OrElse (String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.Conta))) Then
                    Return String.Empty
                End If

                Dim objObraReserva As New ObraReserva
                Dim gerNumControl As New GerNumControl
                Dim sql As New StringBuilder
                Dim gerObras As New GerObras
                ' The control number is requested before the SQL is built, so GeraNumControl is
                ' called even when executar is False and the text is only returned.
                Dim numControleFinanceiro As Integer = gerNumControl.GeraNumControl("Controles-Financeiros", DTOAssistenteRecebimento.Empresa)
                Dim obraFisc As String = DTOAssistenteRecebimento.Parcelas(0).Obra
                Dim objObras As Obras = gerObras.ConsultarObras(DTOAssistenteRecebimento.Empresa, obraFisc)
                If Not objObras.DefaultView.EOF AndAlso Not IsDBNull(objObras.DefaultView.Fields("FiscControleFin_obr").Value) Then
                    obraFisc = objObras.DefaultView.Fields("FiscControleFin_obr").Value
                End If

                sql.Append(" INSERT INTO dbo.EntSaiEmpAplic ")
                sql.Append("   ( ")
                sql.Append("   Empresa_es ")
                sql.Append(" , Banco_es ")
                sql.Append(" , Conta_es ")
                sql.Append(" , EntSai_es ")
                sql.Append(" , Num_es ")
                sql.Append(" , Obra_es ")
                sql.Append(" , Data_es ")
                sql.Append(" , Usuario_es ")
                sql.Append(" , Valor_es ")
                sql.Append(" , Natureza_es ")
                sql.Append(" , Cap_es ")
                sql.Append(" , MesPL_es ")
                sql.Append(" , NumDoc_es ")
                sql.Append(" , Emissao_es ")
                sql.Append(" , HistLanc_es ")
                sql.Append(" , StatusAplic_es ")
                sql.Append(" , NumSeq_es ")
                sql.Append(" , DataCad_es ")
                sql.Append(" , LancManual_es ")
                sql.Append(" , PossuiLink_es ")
                sql.Append(" , ClienteVenda_es ")
                sql.Append(" , TipoControle_es ")
                sql.Append(" , ObraFisc_es ")
                sql.Append(" ) VALUES ( ")

                ' Values must stay in the same order as the column list above; the positions alone
                ' map them.
                sql.Append($"    {DTOAssistenteRecebimento.Empresa} ")
                sql.Append($" ,  {DTOAssistenteRecebimento.Banco} ")
                sql.Append($" , '{Replace(DTOAssistenteRecebimento.Conta, "'", "''")}' ")
                sql.Append($" ,  {CType(0, Byte)} ")
                sql.Append($" ,  {numControleFinanceiro} ")
                sql.Append($" , '{Replace(DTOAssistenteRecebimento.Parcelas(0).Obra, "'", "''")}' ")
                ' Data_es here is the receipt date, whereas GerarControleFinanceiro stores the
                ' conciliation date.
                sql.Append($" ,  {MetodosGerais.FormatarDataBD(DTOAssistenteRecebimento.DataRecebimento, False)} ")
                sql.Append($" , '{Replace(DTOAssistenteRecebimento.UsuarioLogado, "'", "''")}' ")
                ' Str always uses a period as decimal separator and adds a leading space for
                ' positive numbers, so 12.5 becomes " 12.5" regardless of culture.
                sql.Append($" ,  {Str(DTOAssistenteRecebimento.Parcelas(0).ValorDoAcrescimo)} ")
                ' Empty category, CAP and history values become SQL NULL; non-empty ones are
                ' quoted with their single quotes doubled.
                sql.Append($" ,  {IIf(DTOAssistenteRecebimento.CategControleFinanc & "" = "", "NULL", "'" & Replace(DTOAssistenteRecebimento.CategControleFinanc, "'", "''") & "'")} ")
                sql.Append($" ,  {IIf(DTOAssistenteRecebimento.CapControleFinanc & "" = "", "NULL", "'" & Replace(DTOAssistenteRecebimento.CapControleFinanc, "'", "''") & "'")} ")
                ' MesPL is the first day of the receipt month: a receipt on the 17th is stored
                ' under day 1 of that month.
                sql.Append($" ,  {MetodosGerais.FormatarDataBD(New Date(DTOAssistenteRecebimento.DataRecebimento.Year, DTOAssistenteRecebimento.DataRecebimento.Month, 1), False)} ")
                sql.Append($"  , '' ")
                sql.Append($"  , 'Crédito C/C' ")
                sql.Append($" ,  {IIf(DTOAssistenteRecebimento.HistContControleFinanc & "" = "", "NULL", "'" & Replace(DTOAssistenteRecebimento.HistContControleFinanc, "'", "''") & "'")} ")
                sql.Append($" ,  {CType(0, Byte)} ")
                sql.Append($" ,  {CType(0, Byte)} ")
                ' DataCad keeps the time of day (True), while Data_es and MesPL are formatted
                ' without it.
                sql.Append($" ,  {MetodosGerais.FormatarDataBD(Date.Now, True)} ")
                sql.Append($" ,  {CType(0, Byte)} ")
                sql.Append($" ,  {CType(0, Byte)} ")
                sql.Append($" ,  {DTOAssistenteRecebimento.Parcelas(0).CodCliente} ")
                ' Control type 2 marks surcharge entries, distinguishing them from the type 5 rows
                ' written by GerarControleFinanceiro.
                sql.Append($" ,  {CType(2, Byte)} ")
                sql.Append($" ,  '{Replace(obraFisc, "'", "''")}' ")
                sql.Append(" ); ")

                ' When the text is returned instead of executed, nothing is written here; the
                ' insert happens only if the caller runs it.
                If executar Then
                    objObraReserva.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                    Return String.Empty
                End If

                Return sql.ToString()
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

#Region "Funçoes que gravam saldos"

        ''' <summary>
        ''' Funcao que grava dados do deposito devidamente atualizados com informações de intermediário..
        ''' </summary>
        ''' <param name="DTOAssistenteRecebimento">) que exige: Banco</param>
        ''' <param name="numeroDeposito">Número do depósito</param>
        ''' <param name="oCCorrente">Objeto Corrente para conta corrente</param>
        ''' <param name="valorDeposito">Valor do depósito</param>
        ''' <param name="historicoLancamentoContabil">Histórico lançamento contábil</param>
        Public Sub GravaDadosDeposito(DTOAssistenteRecebimento As DTOAssistenteRecebimento, ByVal numeroDeposito As Integer, ByVal oCCorrente As CCorrente,
                                      ByVal valorDeposito As Double, ByVal historicoLancamentoContabil As String)

            ' Builds one DepositosInfo row from the receipt and the account's current row in
            ' oCCorrente, then inserts it.
            Try

                Dim objDep As New Depositos
                Dim infoDep As New DepositosInfo

                infoDep.Empresa_dep = DTOAssistenteRecebimento.Empresa
                infoDep.Numero_Dep = numeroDeposito

                infoDep.Banco_Dep = CType(DTOAssistenteRecebimento.Banco, Short)
                infoDep.Conta_Dep = DTOAssistenteRecebimento.Conta

                ' Appending "" makes a DBNull agency read as empty, so the agency is only set when
                ' the account has one.
                If Not String.IsNullOrEmpty(oCCorrente.DefaultView.Fields("Agencia_banco").Value & "") Then
                    infoDep.Agencia_Dep = oCCorrente.DefaultView.Fields("Agencia_banco").Value
                End If
                infoDep.Data_Dep = DTOAssistenteRecebimento.DataRecebimento
                infoDep.Valor_Dep = valorDeposito
                ' The deposit's conciliated flag copies the account's auto-conciliation setting,
                ' matching the branch GerarDeposito takes.
                infoDep.Conciliado_Dep = oCCorrente.DefaultView.Fields("ConciliaAut_banco").Value

                If Not String.IsNullOrEmpty(historicoLancamentoContabil) Then
                    infoDep.HistLanc_Dep = historicoLancamentoContabil
                End If
                infoDep.UsrCad_dep = DTOAssistenteRecebimento.UsuarioLogado
                ' Date.Today stores the registration date without a time part.
                infoDep.DataCad_dep = Date.Today
                ' An empty deposit category is stored as Nothing rather than an empty string.
                infoDep.CategMovFin_Dep = IIf(DTOAssistenteRecebimento.CategControleFinancDeposito = String.Empty, Nothing, DTOAssistenteRecebimento.CategControleFinancDeposito)
                objDep.Insert(infoDep)
            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Inserts a bank-statement row for the deposit with a fixed status of 2. GerarDeposito
        ''' passes tipo 1 and the conciliation date chosen there.
        ''' </summary>
        Public Sub GravaDadosExtrato(DTOAssistenteRecebimento As DTOAssistenteRecebimento, ByVal numeroDeposito As Integer, ByVal dataDepComCompens As Date,
                                ByVal tipo As Byte, ByVal descricao As String, ByVal valor As Double)

            Try
                Dim objExt As New Extrato
                Dim infoExt As New ExtratoInfo

                infoExt.Empresa_doc = DTOAssistenteRecebimento.Empresa
                infoExt.Banco_doc = CType(DTOAssistenteRecebimento.Banco, Short)

                infoExt.Conta_doc = DTOAssistenteRecebimento.Conta

                infoExt.Numero_doc = numeroDeposito
                infoExt.Data_doc = dataDepComCompens
                infoExt.Tipo_doc = tipo
                infoExt.Descricao_doc = descricao
                infoExt.Valor_doc = valor
                infoExt.Status_doc = 2
                infoExt.UsrCad_doc = DTOAssistenteRecebimento.UsuarioLogado
                infoExt.DataCad_doc = Date.Today
                objExt.Insert(infoExt)
            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Sets the conciliation date on every receipt row tied to the deposit identified by
        ''' company, bank, account and deposit number.
        ''' </summary>
        Public Sub AtualizarDataConciliacaoNoRecebimento(empresa As Integer, banco As Integer, conta As String, numeroDeposito As Integer, dataConcilicao As Date)
            Try
                Dim recebePgto As New RecebePgto
                Dim sql As New StringBuilder
                With sql
                    .Append(" UPDATE " & recebePgto.QuerySource & " SET ")
                    ' The date is written as MM/dd/yyyy text, e.g. 5 March becomes 03/05/...,
                    ' leaving SQL Server to interpret it in month-first order.
                    .Append("DataConciliacao_Rpg = '" & Format(dataConcilicao, "MM/dd/yyyy") & "'")
                    .Append(" WHERE ")
                    .Append("Empresa_rpg = " & empresa & " AND ")
                    .Append("BancoDep_Rpg = " & banco & " AND ")
                    .Append("ContaDep_Rpg = '" & Replace(conta, "'", "''") & "' AND ")
                    .Append(" CAST(NumDep_Rpg AS VARCHAR) = '" & numeroDeposito & "'") 'CONVERTER PARA VARCHAR EVITANDO CAST NULOS NO SERVIDOR GERANDO ERRO
                End With
                recebePgto.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Sets the conciliation date on a single proposal receipt, selected by its number.
        ''' </summary>
        Public Sub AtualizarDataConciliacaoNoRecebimentoProposta(numPropostaRecebePgoto As Integer, dataConcilicao As Date)
            Try
                Dim propostaRecebePgto As New PropostaRecebePgto
                Dim sql As New StringBuilder
                With sql
                    .Append(" UPDATE " & propostaRecebePgto.QuerySource & " SET ")
                    ' Uses the same month-first text format as the receipt update above.
                    .Append("DataConciliacao_prpg = '" & Format(dataConcilicao, "MM/dd/yyyy") & "'")
                    .Append(" WHERE ")
                    .Append("Num_prpg = " & numPropostaRecebePgoto & "")
                End With
                propostaRecebePgto.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Marks every deposit matching company, bank, account and number as conciliated
        ''' (Conciliado_Dep = 1), without touching any date.
        ''' </summary>
        Public Sub AtualizarDeposto(empresa As Integer, banco As Integer, conta As String, numeroDeposito As Integer)
            Try
                Dim recebePgto As New Depositos
                Dim sql As New StringBuilder
                With sql
                    .Append(" UPDATE " & recebePgto.QuerySource & " SET ")
                    .Append("Conciliado_Dep = " & 1 & "")
                    .Append(" WHERE ")
                    .Append("Empresa_dep = " & empresa & " AND ")
                    .Append("Banco_Dep = " & banco & " AND ")
                    .Append("Conta_Dep = '" & Replace(conta, "'", "''") & "' AND ")
                    .Append(" CAST(Numero_Dep AS VARCHAR) = '" & numeroDeposito & "'") ' CONVERTER PARA VARCHAR EVITANDO CAST NULOS NO SERVIDOR GERANDO ERRO
                End With
                recebePgto.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region

    End Class


End Namespace
