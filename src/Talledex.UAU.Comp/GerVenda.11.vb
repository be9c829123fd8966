' Builds and optionally runs batches of SQL UPDATE statements that take automatic-receipt boleto
' rows out of the queued state (Status_Rea 0) in RecebAuto and RecebAutoConfirmado, either as
' received or as excluded. Each public entry point reads the occurrence enum value and picks which
' private builders to call and how narrowly they match rows: a whole sale, one installment, one
' boleto inside an installment, or only the bank plus boleto number. Each builder in this file
' returns one semicolon-terminated statement as text, and the entry point appends them in a fixed
' order into one StringBuilder. With executar True the combined text goes to the repository's
' ExecuteSql in a single call and an empty string is returned. Otherwise the text itself is
' returned, so the caller can run it or combine it with other SQL. Values are written straight
' into the SQL text: text keys are quote-doubled and numbers are left unquoted.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.UAUCustomException
Imports Talledex.UAU.DAL.ObjectConverter
Imports Talledex.UAU.Repositorio

Partial Public Class GerVenda
    Implements IDisposable

    ''' <summary>
    ''' Entry point for sales. Here banco is an Integer and seuNumeroBoleto a String, while the
    ''' builders take a String and a Long, so both are converted implicitly at each builder call. A
    ''' boleto number that cannot be read as a Long raises InvalidCastException before any SQL is
    ''' executed. For example, RecebimentoEletronico produces four UPDATEs, two per table, while the
    ''' sale-wide and bank-only branches produce two.
    ''' </summary>
    Public Function AtualizarStatusRecebAuto(Empresa As Integer, Obra As String, numVenda As Integer,
                                              NumParcela As Integer, NumParcelaGeral As Integer, TipoParcela As String,
                                              banco As Integer, seuNumeroBoleto As String, valorLiquidoRecebido As Double,
                                              valorDoAcrescimoRecebido As Double, ocorrenciaExclusao As EnumeradoresBoleto.OcorrenciaExclusaoBoleto,
                                              usuarioLogado As String, executar As Boolean) As String

        Dim strSQL As New System.Text.StringBuilder()
        ' The repository is used only when executar is True; the SQL text is built the same way in
        ' both modes.
        Dim repRecebAuto As RecebAuto = New RecebAuto()

        Try

            ' The boleto number goes through Dbl and back to text before it reaches the builders,
            ' which then convert it to Long and write it unquoted into the SeuNum_Rea comparisons.
            seuNumeroBoleto = Dbl(seuNumeroBoleto).ToString()

            ' Case Is = compares the enum value against each listed member. A value that matches
            ' none of the lists falls to Case Else, which treats it as an installment-wide
            ' exclusion.
            Select Case ocorrenciaExclusao

                'Rotina de Receber Boletos
                Case Is = EnumeradoresBoleto.OcorrenciaExclusaoBoleto.RecebimentoEletronico
                    ' Marks the paid boleto as realized and stores the received amount. This
                    ' statement has no Status_Rea filter, so it applies whatever status the row
                    ' currently has.
                    strSQL.Append(UpdateRecebAutoRecebida(Empresa, Obra, numVenda, NumParcela, NumParcelaGeral, TipoParcela, banco, seuNumeroBoleto, valorLiquidoRecebido, valorDoAcrescimoRecebido))
                    ' Runs after the receipt update, so the paid row already holds status 2. The
                    ' Status_Rea = 0 filter then excludes only the other boletos still queued for
                    ' the same installment.
                    strSQL.Append(UpdateRecebAutoExcluida(Empresa, Obra, numVenda, NumParcela, NumParcelaGeral, TipoParcela))
                    ' Uses the same key as the RecebAuto receipt update. It also stamps the
                    ' occurrence (RecebimentoEletronico), the user and the time on the confirmed
                    ' row, again without a status filter.
                    strSQL.Append(UpdateRecebAutoConfirmadoRecebida(Empresa, Obra, numVenda, NumParcela, NumParcelaGeral, TipoParcela, banco, seuNumeroBoleto, usuarioLogado, ocorrenciaExclusao))
                    ' Closes the remaining queued confirmed rows of the installment. The row just
                    ' set to 2 by the previous statement is skipped by the status filter.
                    strSQL.Append(UpdateRecebAutoConfirmadoExcluida(Empresa, Obra, numVenda, NumParcela, NumParcelaGeral, TipoParcela, usuarioLogado, ocorrenciaExclusao))

                Case Is = EnumeradoresBoleto.OcorrenciaExclusaoBoleto.VendaExcluida,
                          EnumeradoresBoleto.OcorrenciaExclusaoBoleto.CessaoDeDireito,
                          EnumeradoresBoleto.OcorrenciaExclusaoBoleto.CorrigirVendasQuitadas

                    ' Sale-wide match on Empresa, Obra and numVenda only, so every queued boleto
                    ' of every installment of the sale becomes excluded.
                    strSQL.Append(UpdateRecebAutoExcluida(Empresa, Obra, numVenda))
                    ' Applies the same sale-wide match to the confirmed table, adding the
                    ' occurrence, user and timestamp.
                    strSQL.Append(UpdateRecebAutoConfirmadoExcluida(Empresa, Obra, numVenda, usuarioLogado, ocorrenciaExclusao))

                    'Pelas API's do BB e Caixa, o número da venda não está sendo enviado, não será possível localizar a venda, apenas o boleto 
                    'Por essa razão, criamos os métodos com apenas os dados do boleto
                Case Is = EnumeradoresBoleto.OcorrenciaExclusaoBoleto.BoletoExcluido,
                          EnumeradoresBoleto.OcorrenciaExclusaoBoleto.BoletoExpirado,
                          EnumeradoresBoleto.OcorrenciaExclusaoBoleto.ExcluidoPelaGeracaoDeBoletoAPI

                    ' Eight arguments select the overload that also matches bank and boleto
                    ' number. Only the queued row for this boleto inside the installment is
                    ' excluded; other queued boletos of the installment are left as they are.
                    strSQL.Append(UpdateRecebAutoExcluida(Empresa, Obra, numVenda, NumParcela, NumParcelaGeral, TipoParcela, banco, seuNumeroBoleto))
                    ' Confirmed-table counterpart, with the same installment, bank and boleto key.
                    strSQL.Append(UpdateRecebAutoConfirmadoExcluida(Empresa, Obra, numVenda, NumParcela, NumParcelaGeral, TipoParcela, banco, seuNumeroBoleto, usuarioLogado, ocorrenciaExclusao))

                ' Anticipation of receivables first closes the specific boleto, then the rest of
                ' the installment, in both tables.
                Case Is = EnumeradoresBoleto.OcorrenciaExclusaoBoleto.AntecipacaoDeRecebiveis

                    ' Excludes the specific boleto. The installment-wide statement that follows
                    ' covers it as well, so every queued boleto of the installment ends at status
                    ' 1.
                    strSQL.Append(UpdateRecebAutoExcluida(Empresa, Obra, numVenda, NumParcela, NumParcelaGeral, TipoParcela, banco, seuNumeroBoleto))
                    strSQL.Append(UpdateRecebAutoExcluida(Empresa, Obra, numVenda, NumParcela, NumParcelaGeral, TipoParcela))
                    ' Must run before the installment-wide confirmed exclusion. It is the only
                    ' statement that sets StatusConstrugiro_rea = 2, and it matches only rows
                    ' still at status 0. If the two were swapped, the next statement would already
                    ' have moved this boleto to 1 and this one would update nothing.
                    strSQL.Append(UpdateRecebAutoConfirmadoExcluidaRecebiveis(Empresa, Obra, numVenda, NumParcela, NumParcelaGeral, TipoParcela, banco, seuNumeroBoleto, usuarioLogado, ocorrenciaExclusao))
                    ' Excludes the other queued confirmed boletos of the installment. The boleto
                    ' handled just above already has status 1, so the filter skips it.
                    strSQL.Append(UpdateRecebAutoConfirmadoExcluida(Empresa, Obra, numVenda, NumParcela, NumParcelaGeral, TipoParcela, usuarioLogado, ocorrenciaExclusao))

                Case Is = EnumeradoresBoleto.OcorrenciaExclusaoBoleto.ExcluidoPelaAlteracaoDeVencimento,
                          EnumeradoresBoleto.OcorrenciaExclusaoBoleto.ExcluidoPelaConfirmacaoDeCancelamentoNoArquivoDeRetorno,
                          EnumeradoresBoleto.OcorrenciaExclusaoBoleto.ExclusaoEmConsultaBoletos,
                          EnumeradoresBoleto.OcorrenciaExclusaoBoleto.ExcluidoPeloPedidoDeCancelamento,
                          EnumeradoresBoleto.OcorrenciaExclusaoBoleto.ExcluidoPelaAlteracaoDeValor,
                          EnumeradoresBoleto.OcorrenciaExclusaoBoleto.ExcluidoPelaAPIExclusaoDeBoletos

                    ' Matches on bank and boleto number alone, with no company, sale or
                    ' installment keys. Every queued row carrying that pair is excluded, whichever
                    ' sale it belongs to.
                    strSQL.Append(UpdateRecebAutoExcluida(banco, seuNumeroBoleto))
                    strSQL.Append(UpdateRecebAutoConfirmadoExcluida(banco, seuNumeroBoleto, usuarioLogado, ocorrenciaExclusao))

                ' Catches every enum value not listed above, for example
                ' PropostaVendidaComBoletoValido or ExclusaoEmCancelamentoDePropostaAPI, which are
                ' named only in the proposal routine. These values are treated as an
                ' installment-wide exclusion.
                Case Else
                    strSQL.Append(UpdateRecebAutoExcluida(Empresa, Obra, numVenda, NumParcela, NumParcelaGeral, TipoParcela))
                    strSQL.Append(UpdateRecebAutoConfirmadoExcluida(Empresa, Obra, numVenda, NumParcela, NumParcelaGeral, TipoParcela, usuarioLogado, ocorrenciaExclusao))
            End Select

            ' Statements run as one batch in the order they were appended. Because later
            ' statements rely on the status changes made by earlier ones, the order above is part
            ' of the logic.
            If executar Then
                repRecebAuto.ExecuteSql(strSQL.ToString())
                Return String.Empty
            Else
                Return strSQL.ToString
            End If

        Catch ex As Exception
            Throw
        Finally
            strSQL = Nothing
            repRecebAuto = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Receipt statement for RecebAuto, keyed by the full installment identity plus bank and boleto
    ''' number. The stored value is the net amount plus the extra amount. The local repository
    ''' object plays no part in building the text.
    ''' </summary>
    Private Function UpdateRecebAutoRecebida(Empresa As Integer,
                                             Obra As String,
                                             numVenda As Integer,
                                             NumParcela As Integer,
                                             NumParcelaGeral As Integer,
                                             TipoParcela As String,
                                             banco As String,
                                             seuNumeroBoleto As Long,
                                             valorLiquidoRecebido As Double,
                                             valorDoAcrescimoRecebido As Double) As String

        Dim repRecebAuto As RecebAuto = New RecebAuto()
        Dim strSQL As New System.Text.StringBuilder()
        Try

            strSQL.Append(" UPDATE RecebAuto SET ")
            strSQL.Append(String.Format("     Status_Rea           = {0} ", 2)) 'Status_Rea = 2 REALIZADA
            ' Str always uses a period as the decimal separator and puts a leading space before
            ' non-negative numbers, so the literal does not depend on the thread culture. Example:
            ' 100.5 net plus 2.25 extra gives Str(102.75) = " 102.75", and ValRecebido_Rea =
            ' 102.75 is valid SQL.
            strSQL.Append(String.Format("   , ValRecebido_Rea      = {0} ", Str(valorLiquidoRecebido + valorDoAcrescimoRecebido)))
            strSQL.Append(String.Format(" WHERE  Empresa_rea       =  {0} ", Empresa))
            ' Text keys are wrapped in single quotes with embedded quotes doubled. For example,
            ' A'B becomes 'A''B', which keeps the value inside one literal.
            strSQL.Append(String.Format("    AND ObraPrc_Rea       = '{0}' ", Replace(Obra, "'", "''")))
            strSQL.Append(String.Format("    AND NumVendPrc_Rea    =  {0} ", numVenda))
            strSQL.Append(String.Format("    AND NumParcPrc_Rea    =  {0} ", NumParcela))
            strSQL.Append(String.Format("    AND NumParcGerPrc_Rea =  {0} ", NumParcelaGeral))
            strSQL.Append(String.Format("    AND TipoPrc_Rea       = '{0}' ", Replace(TipoParcela, "'", "''")))
            ' banco and seuNumeroBoleto are written without quotes. The shown callers pass them in
            ' as an Integer and a Long, so each literal is a plain integer.
            strSQL.Append(String.Format("    AND Banco_Rea         =  {0} ", banco))
            ' The trailing semicolon keeps this statement separate from the next one appended to
            ' the same batch.
            strSQL.Append(String.Format("    AND SeuNum_Rea        =  {0};", seuNumeroBoleto))

            Return strSQL.ToString()

        Catch ex As Exception
            Throw
        Finally
            strSQL = Nothing
            repRecebAuto = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sale-wide exclusion. It sets status 1 on every RecebAuto row of the sale that is still
    ''' queued. Rows already realized (2) or excluded (1) keep their status, so running the same
    ''' batch again changes nothing further.
    ''' </summary>
    Private Function UpdateRecebAutoExcluida(Empresa As Integer,
                                             Obra As String,
                                             numVenda As Integer) As String

        Dim strSQL As New System.Text.StringBuilder()
        Try
            strSQL.Append("UPDATE RecebAuto ")
            strSQL.Append(String.Format(" SET Status_Rea           = {0} ", 1)) 'Status_Rea = 1 EXCLUIDA
            strSQL.Append(String.Format(" WHERE Empresa_rea        = {0} ", Empresa))
            strSQL.Append(String.Format("    And ObraPrc_Rea       ='{0}' ", Replace(Obra, "'", "''")))
            strSQL.Append(String.Format("    AND NumVendPrc_Rea    = {0} ", numVenda))
            ' Without this filter, a boleto already realized by the receipt path would be turned
            ' back into excluded.
            strSQL.Append(String.Format("    AND Status_Rea        = {0};", 0)) 'Status = 0 para atualizar somente a que está na fila              

            Return strSQL.ToString
        Catch ex As Exception
            Throw
        Finally
            strSQL = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Installment-wide exclusion: the installment number, general installment number and type are
    ''' added to the sale keys. It is called after the boleto-specific statement in the receipt and
    ''' anticipation paths, and on its own by Case Else.
    ''' </summary>
    Private Function UpdateRecebAutoExcluida(Empresa As Integer,
                                             Obra As String,
                                             numVenda As Integer,
                                             NumParcela As Integer,
                                             NumParcelaGeral As Integer,
                                             TipoParcela As String) As String

        Dim strSQL As New System.Text.StringBuilder()
        Try

            strSQL.Append("UPDATE RecebAuto ")
            strSQL.Append(String.Format(" SET Status_Rea           = {0} ", 1)) 'Status_Rea = 1 EXCLUIDA
            strSQL.Append(String.Format(" WHERE Empresa_rea        = {0} ", Empresa))
            strSQL.Append(String.Format("    And ObraPrc_Rea       ='{0}' ", Replace(Obra, "'", "''")))
            strSQL.Append(String.Format("    AND NumVendPrc_Rea    = {0} ", numVenda))
            strSQL.Append(String.Format("    AND NumParcPrc_Rea    = {0} ", NumParcela))
            strSQL.Append(String.Format("    AND NumParcGerPrc_Rea = {0} ", NumParcelaGeral))
            strSQL.Append(String.Format("    AND TipoPrc_Rea       ='{0}' ", Replace(TipoParcela, "'", "''")))
            strSQL.Append(String.Format("    AND Status_Rea        = {0};", 0)) 'Status = 0 para atualizar somente a que está na fila

            Return strSQL.ToString
        Catch ex As Exception
            Throw
        Finally
            strSQL = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Narrowest match that still uses the sale context: installment keys plus bank and boleto
    ''' number. The bank and boleto fragments end without a space, but each following fragment
    ''' starts with spaces, so the SQL tokens stay apart.
    ''' </summary>
    Private Function UpdateRecebAutoExcluida(Empresa As Integer,
                                             Obra As String,
                                             numVenda As Integer,
                                             NumParcela As Integer,
                                             NumParcelaGeral As Integer,
                                             TipoParcela As String,
                                             banco As String,
                                             seuNumeroBoleto As Long) As String

        Dim strSQL As New System.Text.StringBuilder()
        Try

            strSQL.Append("UPDATE RecebAuto ")
            strSQL.Append(String.Format(" SET Status_Rea           = {0} ", 1)) 'Status_Rea = 1 EXCLUIDA
            strSQL.Append(String.Format(" WHERE Empresa_rea        = {0} ", Empresa))
            strSQL.Append(String.Format("    And ObraPrc_Rea       ='{0}' ", Replace(Obra, "'", "''")))
            strSQL.Append(String.Format("    AND NumVendPrc_Rea    = {0} ", numVenda))
            strSQL.Append(String.Format("    AND NumParcPrc_Rea    = {0} ", NumParcela))
            strSQL.Append(String.Format("    AND NumParcGerPrc_Rea = {0} ", NumParcelaGeral))
            strSQL.Append(String.Format("    AND TipoPrc_Rea       ='{0}' ", Replace(TipoParcela, "'", "''")))
            strSQL.Append(String.Format("    AND Banco_Rea         = {0}", banco))
            strSQL.Append(String.Format("    AND SeuNum_Rea        = {0}", seuNumeroBoleto))
            strSQL.Append(String.Format("    AND Status_Rea        = {0};", 0)) 'Status = 0 para atualizar somente a que está na fila

            Return strSQL.ToString
        Catch ex As Exception
            Throw
        Finally
            strSQL = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Matches queued rows on Banco_Rea and SeuNum_Rea only. The Empresa, Obra and sale values the
    ''' caller holds are not used on this path.
    ''' </summary>
    Private Function UpdateRecebAutoExcluida(banco As String, seuNumeroBoleto As Long) As String

        Dim strSQL As New System.Text.StringBuilder()
        Try

            strSQL.Append("UPDATE RecebAuto ")
            strSQL.Append(String.Format(" SET Status_Rea     = {0} ", 1)) 'Status_Rea = 1 EXCLUIDA
            strSQL.Append(String.Format(" WHERE  Banco_Rea   = {0}", banco))
            strSQL.Append(String.Format("    AND SeuNum_Rea  = {0}", seuNumeroBoleto))
            strSQL.Append(String.Format("    AND Status_Rea  = {0};", 0)) 'Status = 0 para atualizar somente a que está na fila


            Return strSQL.ToString
        Catch ex As Exception
            Throw
        Finally
            strSQL = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Receipt counterpart for RecebAutoConfirmado. It sets status 2 and still fills the
    ''' occurrence, user and DataExclusao_Rea columns, so for a receipt those columns record when
    ''' and by whom the receipt was confirmed. There is no Status_Rea filter.
    ''' </summary>
    Private Function UpdateRecebAutoConfirmadoRecebida(Empresa As Integer,
                                                       Obra As String,
                                                       numVenda As Integer,
                                                       NumParcela As Integer,
                                                       NumParcelaGeral As Integer,
                                                       TipoParcela As String,
                                                       banco As String,
                                                       seuNumeroBoleto As Long,
                                                       usuarioLogado As String,
                                                       ocorrenciaExclusao As EnumeradoresBoleto.OcorrenciaExclusaoBoleto) As String

        Dim strSQL As New System.Text.StringBuilder()
        Try
            strSQL.Append(" UPDATE RecebAutoConfirmado SET ")
            strSQL.Append(String.Format("     Status_Rea             = {0} ", 2)) 'Status_Rea = 2 RECEBIDO
            ' Str writes the enum's underlying numeric value with a leading space, for example "
            ' 3" for a member whose value is 3.
            strSQL.Append(String.Format("   , OcorrenciaExclusao_Rea = {0} ", Str(ocorrenciaExclusao)))
            strSQL.Append(String.Format("   , UsrAlt_Rea             = '{0}' ", Replace(usuarioLogado, "'", "''")))
            ' The text returned by FormatarDataBD is inserted without quotes added here. It is
            ' computed separately in each builder from DateTime.Now, so two statements in one
            ' batch can carry slightly different timestamps.
            strSQL.Append(String.Format("   , DataExclusao_Rea       = {0} ", FormatarDataBD(DateTime.Now, True)))
            strSQL.Append(String.Format(" WHERE  Empresa_rea         =  {0} ", Empresa))
            strSQL.Append(String.Format("    AND ObraPrc_Rea         = '{0}' ", Replace(Obra, "'", "''")))
            strSQL.Append(String.Format("    AND NumVendPrc_Rea      =  {0} ", numVenda))
            strSQL.Append(String.Format("    AND NumParcPrc_Rea      =  {0} ", NumParcela))
            strSQL.Append(String.Format("    AND NumParcGerPrc_Rea   =  {0} ", NumParcelaGeral))
            strSQL.Append(String.Format("    AND TipoPrc_Rea         = '{0}' ", Replace(TipoParcela, "'", "''")))
            strSQL.Append(String.Format("    AND Banco_Rea           =  {0} ", banco))
            strSQL.Append(String.Format("    AND SeuNum_Rea          =  {0};", seuNumeroBoleto))

            Return strSQL.ToString
        Catch ex As Exception
            Throw
        Finally
            strSQL = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Sale-wide exclusion for the confirmed table. It uses the same three keys and queued-only
    ''' filter as the RecebAuto version, and also records the occurrence, user and time.
    ''' </summary>
    Private Function UpdateRecebAutoConfirmadoExcluida(Empresa As Integer,
                                                       Obra As String,
                                                       numVenda As Integer,
                                                       usuarioLogado As String,
                                                       ocorrenciaExclusao As EnumeradoresBoleto.OcorrenciaExclusaoBoleto) As String
        Dim strSQL As New System.Text.StringBuilder()
        Try
            strSQL.Append(" UPDATE RecebAutoConfirmado SET ")
            strSQL.Append(String.Format("     Status_Rea             = {0} ", 1)) 'Status_Rea = 1 EXCLUIDO
            strSQL.Append(String.Format("   , OcorrenciaExclusao_Rea = {0} ", Str(ocorrenciaExclusao)))
            strSQL.Append(String.Format("   , UsrAlt_Rea             = '{0}' ", Replace(usuarioLogado, "'", "''")))
            strSQL.Append(String.Format("   , DataExclusao_Rea       = {0} ", FormatarDataBD(DateTime.Now, True)))
            strSQL.Append(String.Format(" WHERE Empresa_rea          = {0} ", Empresa))
            strSQL.Append(String.Format("    And ObraPrc_Rea         ='{0}' ", Replace(Obra, "'", "''")))
            strSQL.Append(String.Format("    AND NumVendPrc_Rea      = {0} ", numVenda))
            strSQL.Append(String.Format("    AND Status_Rea          = {0};", 0)) 'Status = 0 para atualizar somente a que está na fila

            Return strSQL.ToString
        Catch ex As Exception
            Throw
        Finally
            strSQL = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Installment-wide exclusion for the confirmed table. In the receipt and anticipation branches
    ''' it runs last, after a more specific statement has already moved its target row out of status
    ''' 0.
    ''' </summary>
    Private Function UpdateRecebAutoConfirmadoExcluida(Empresa As Integer,
                                                       Obra As String,
                                                       numVenda As Integer,
                                                       NumParcela As Integer,
                                                       NumParcelaGeral As Integer,
                                                       TipoParcela As String,
                                                       usuarioLogado As String,
                                                       ocorrenciaExclusao As EnumeradoresBoleto.OcorrenciaExclusaoBoleto) As String

        Dim strSQL As New System.Text.StringBuilder()
        Try
            strSQL.Append(" UPDATE RecebAutoConfirmado SET ")
            strSQL.Append(String.Format("     Status_Rea             = {0} ", 1)) 'Status_Rea = 1 EXCLUIDO
            strSQL.Append(String.Format("   , OcorrenciaExclusao_Rea = {0} ", Str(ocorrenciaExclusao)))
            strSQL.Append(String.Format("   , UsrAlt_Rea             = '{0}' ", Replace(usuarioLogado, "'", "''")))
            strSQL.Append(String.Format("   , DataExclusao_Rea       = {0} ", FormatarDataBD(DateTime.Now, True)))
            strSQL.Append(String.Format(" WHERE Empresa_rea          = {0} ", Empresa))
            strSQL.Append(String.Format("    And ObraPrc_Rea         ='{0}' ", Replace(Obra, "'", "''")))
            strSQL.Append(String.Format("    AND NumVendPrc_Rea      = {0} ", numVenda))
            strSQL.Append(String.Format("    AND NumParcPrc_Rea      = {0} ", NumParcela))
            strSQL.Append(String.Format("    AND NumParcGerPrc_Rea   = {0} ", NumParcelaGeral))
            strSQL.Append(String.Format("    AND TipoPrc_Rea         ='{0}' ", Replace(TipoParcela, "'", "''")))
            strSQL.Append(String.Format("    AND Status_Rea          = {0};", 0)) 'Status = 0 para atualizar somente a que está na fila

            Return strSQL.ToString
        Catch ex As Exception
            Throw
        Finally
            strSQL = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Exclusion of one boleto inside one installment in the confirmed table. Only the
    ''' BoletoExcluido, BoletoExpirado and ExcluidoPelaGeracaoDeBoletoAPI sale branch calls it.
    ''' </summary>
    Private Function UpdateRecebAutoConfirmadoExcluida(Empresa As Integer,
                                                       Obra As String,
                                                       numVenda As Integer,
                                                       NumParcela As Integer,
                                                       NumParcelaGeral As Integer,
                                                       TipoParcela As String,
                                                       banco As String,
                                                       seuNumeroBoleto As Long,
                                                       usuarioLogado As String,
                                                       ocorrenciaExclusao As EnumeradoresBoleto.OcorrenciaExclusaoBoleto) As String
        Dim strSQL As New System.Text.StringBuilder()
        Try
            strSQL.Append(" UPDATE RecebAutoConfirmado SET ")
            strSQL.Append(String.Format("     Status_Rea             = {0} ", 1)) 'Status_Rea = 1 EXCLUIDO
            strSQL.Append(String.Format("   , OcorrenciaExclusao_Rea = {0} ", Str(ocorrenciaExclusao)))
            strSQL.Append(String.Format("   , UsrAlt_Rea             = '{0}' ", Replace(usuarioLogado, "'", "''")))
            strSQL.Append(String.Format("   , DataExclusao_Rea       = {0} ", FormatarDataBD(DateTime.Now, True)))
            strSQL.Append(String.Format(" WHERE Empresa_rea          = {0} ", Empresa))
            strSQL.Append(String.Format("    And ObraPrc_Rea         ='{0}' ", Replace(Obra, "'", "''")))
            strSQL.Append(String.Format("    AND NumVendPrc_Rea      = {0} ", numVenda))
            strSQL.Append(String.Format("    AND NumParcPrc_Rea      = {0} ", NumParcela))
            strSQL.Append(String.Format("    AND NumParcGerPrc_Rea   = {0} ", NumParcelaGeral))
            strSQL.Append(String.Format("    AND TipoPrc_Rea         ='{0}' ", Replace(TipoParcela, "'", "''")))
            strSQL.Append(String.Format("    AND Banco_Rea           = {0}", banco))
            strSQL.Append(String.Format("    AND SeuNum_Rea          = {0}", seuNumeroBoleto))
            strSQL.Append(String.Format("    AND Status_Rea          = {0};", 0)) 'Status = 0 para atualizar somente a que está na fila

            Return strSQL.ToString
        Catch ex As Exception
            Throw
        Finally
            strSQL = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Confirmed-table exclusion by bank and boleto number only. Like its RecebAuto twin, it can
    ''' touch queued rows of any company or sale that carry this pair.
    ''' </summary>
    Private Function UpdateRecebAutoConfirmadoExcluida(banco As String,
                                                       seuNumeroBoleto As Long,
                                                       usuarioLogado As String,
                                                       ocorrenciaExclusao As EnumeradoresBoleto.OcorrenciaExclusaoBoleto) As String

        Dim strSQL As New System.Text.StringBuilder()
        Try
            strSQL.Append(" UPDATE RecebAutoConfirmado SET ")
            strSQL.Append(String.Format("     Status_Rea             = {0} ", 1)) 'Status_Rea = 1 EXCLUIDO
            strSQL.Append(String.Format("   , OcorrenciaExclusao_Rea = {0} ", Str(ocorrenciaExclusao)))
            strSQL.Append(String.Format("   , UsrAlt_Rea             = '{0}' ", Replace(usuarioLogado, "'", "''")))
            strSQL.Append(String.Format("   , DataExclusao_Rea       = {0} ", FormatarDataBD(DateTime.Now, True)))
            strSQL.Append(String.Format(" WHERE  Banco_Rea           = {0}", banco))
            strSQL.Append(String.Format("    AND SeuNum_Rea          = {0}", seuNumeroBoleto))
            strSQL.Append(String.Format("    AND Status_Rea          = {0};", 0)) 'Status = 0 para atualizar somente a que está na fila

            Return strSQL.ToString
        Catch ex As Exception
            Throw
        Finally
            strSQL = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same match and columns as the eight-key confirmed exclusion, plus StatusConstrugiro_rea set
    ''' to 2. Only the AntecipacaoDeRecebiveis branch calls it.
    ''' </summary>
    Private Function UpdateRecebAutoConfirmadoExcluidaRecebiveis(Empresa As Integer,
                                                                 Obra As String,
                                                                 numVenda As Integer,
                                                                 NumParcela As Integer,
                                                                 NumParcelaGeral As Integer,
                                                                 TipoParcela As String,
                                                                 banco As String,
                                                                 seuNumeroBoleto As Long,
                                                                 usuarioLogado As String,
                                                                 ocorrenciaExclusao As EnumeradoresBoleto.OcorrenciaExclusaoBoleto) As String
        Dim strSQL As New System.Text.StringBuilder()
        Try
            strSQL.Append(" UPDATE RecebAutoConfirmado SET ")
            strSQL.Append(String.Format("     Status_Rea             = {0} ", 1)) 'Status_Rea = 1 EXCLUIDO
            strSQL.Append(String.Format("   , OcorrenciaExclusao_Rea = {0} ", Str(ocorrenciaExclusao)))
            strSQL.Append(String.Format("   , UsrAlt_Rea             = '{0}' ", Replace(usuarioLogado, "'", "''")))
            strSQL.Append(String.Format("   , DataExclusao_Rea       = {0} ", FormatarDataBD(DateTime.Now, True)))
            ' A fixed value rather than a parameter. Because of the Status_Rea = 0 filter, it is
            ' written only on a row that was still queued, together with status 1.
            strSQL.Append("   , StatusConstrugiro_rea  = 2 ")
            strSQL.Append(String.Format(" WHERE Empresa_rea          = {0} ", Empresa))
            strSQL.Append(String.Format("    And ObraPrc_Rea         ='{0}' ", Replace(Obra, "'", "''")))
            strSQL.Append(String.Format("    AND NumVendPrc_Rea      = {0} ", numVenda))
            strSQL.Append(String.Format("    AND NumParcPrc_Rea      = {0} ", NumParcela))
            strSQL.Append(String.Format("    AND NumParcGerPrc_Rea   = {0} ", NumParcelaGeral))
            strSQL.Append(String.Format("    AND TipoPrc_Rea         ='{0}' ", Replace(TipoParcela, "'", "''")))
            strSQL.Append(String.Format("    AND Banco_Rea           = {0}", banco))
            strSQL.Append(String.Format("    AND SeuNum_Rea          = {0}", seuNumeroBoleto))
            strSQL.Append(String.Format("    AND Status_Rea          = {0};", 0)) 'Status = 0 para atualizar somente a que está na fila

            Return strSQL.ToString
        Catch ex As Exception
            Throw
        Finally
            strSQL = Nothing
        End Try
    End Function

    ''' <summary>
    ''' This is the proposal counterpart of AtualizarStatusRecebAuto, with the proposal number
    ''' in place of Empresa, Obra and sale. The list of causes differs from the sale routine.
    ''' VendaExcluida, CessaoDeDireito, CorrigirVendasQuitadas, AntecipacaoDeRecebiveis,
    ''' ExcluidoPelaGeracaoDeBoletoAPI and ExcluidoPelaAlteracaoDeValor are not listed here, so
    ''' they fall to the installment-wide Case Else.
    ''' </summary>
    Public Function AtualizarStatusPropostaRecebAuto(numeroProposta As Integer, NumParcela As Integer, NumParcelaGeral As Integer,
                                                     TipoParcela As String, banco As Integer, seuNumeroBoleto As String,
                                                     valorLiquidoRecebido As Double, valorDoAcrescimoRecebido As Double,
                                                     ocorrenciaExclusao As EnumeradoresBoleto.OcorrenciaExclusaoBoleto,
                                                     usuarioLogado As String, executar As Boolean) As String

        ' Proposal counterpart of the sale routine: the same build-then-execute-or-return flow,
        ' keyed by numeroProposta and the installment instead of company, Obra and sale.
        Dim strSQL As New System.Text.StringBuilder()
        ' When executar is True, the batch goes to PropostaRecebAuto instead of RecebAuto.
        Dim repPropostaRecebAuto As PropostaRecebAuto = New PropostaRecebAuto()

        Try

            ' Same boleto-number handling as the sale routine, including the implicit conversions
            ' at the builder calls.
            seuNumeroBoleto = Dbl(seuNumeroBoleto).ToString()

            Select Case ocorrenciaExclusao

                Case Is = EnumeradoresBoleto.OcorrenciaExclusaoBoleto.RecebimentoEletronico
                    ' Keeps the sale routine's four-step order: receipt first, then the
                    ' installment-wide exclusion, then the same pair for the confirmed side.
                    strSQL.Append(UpdatePropostaRecebAutoRecebida(numeroProposta, NumParcela, NumParcelaGeral, TipoParcela, banco, seuNumeroBoleto, valorLiquidoRecebido, valorDoAcrescimoRecebido))
                    strSQL.Append(UpdatePropostaRecebAutoExcluida(numeroProposta, NumParcela, NumParcelaGeral, TipoParcela))
                    strSQL.Append(UpdatePropostaRecebAutoConfirmadoRecebida(numeroProposta, NumParcela, NumParcelaGeral, TipoParcela, banco, seuNumeroBoleto, usuarioLogado, ocorrenciaExclusao))
                    strSQL.Append(UpdatePropostaRecebAutoConfirmadoExcluida(numeroProposta, NumParcela, NumParcelaGeral, TipoParcela, usuarioLogado, ocorrenciaExclusao))

                Case Is = EnumeradoresBoleto.OcorrenciaExclusaoBoleto.BoletoExcluido,
                          EnumeradoresBoleto.OcorrenciaExclusaoBoleto.BoletoExpirado
                    ' BoletoExcluido and BoletoExpirado pass the installment keys together with
                    ' banco and the boleto number.
                    strSQL.Append(UpdatePropostaRecebAutoExcluida(numeroProposta, NumParcela, NumParcelaGeral, TipoParcela, banco, seuNumeroBoleto))
                    strSQL.Append(UpdatePropostaRecebAutoConfirmadoExcluida(numeroProposta, NumParcela, NumParcelaGeral, TipoParcela, banco, seuNumeroBoleto, usuarioLogado, ocorrenciaExclusao))

                Case Is = EnumeradoresBoleto.OcorrenciaExclusaoBoleto.ExcluidoPelaAlteracaoDeVencimento,
                          EnumeradoresBoleto.OcorrenciaExclusaoBoleto.ExcluidoPelaConfirmacaoDeCancelamentoNoArquivoDeRetorno,
                          EnumeradoresBoleto.OcorrenciaExclusaoBoleto.PropostaVendidaComBoletoValido,
                          EnumeradoresBoleto.OcorrenciaExclusaoBoleto.ExclusaoEmConsultaBoletos,
                          EnumeradoresBoleto.OcorrenciaExclusaoBoleto.ExcluidoPeloPedidoDeCancelamento,
                          EnumeradoresBoleto.OcorrenciaExclusaoBoleto.ExclusaoEmCancelamentoDePropostaAPI,
                          EnumeradoresBoleto.OcorrenciaExclusaoBoleto.ExcluidoPelaAPIExclusaoDeBoletos

                    ' This list adds PropostaVendidaComBoletoValido and
                    ' ExclusaoEmCancelamentoDePropostaAPI. Only banco and the boleto number are
                    ' passed, with no proposal number.
                    strSQL.Append(UpdatePropostaRecebAutoExcluida(banco, seuNumeroBoleto))
                    strSQL.Append(UpdatePropostaRecebAutoConfirmadoExcluida(banco, seuNumeroBoleto, usuarioLogado, ocorrenciaExclusao))

                Case Else
                    ' Passes the proposal installment keys without bank or boleto number, so the
                    ' match covers the whole installment.
                    strSQL.Append(UpdatePropostaRecebAutoExcluida(numeroProposta, NumParcela, NumParcelaGeral, TipoParcela))
                    strSQL.Append(UpdatePropostaRecebAutoConfirmadoExcluida(numeroProposta, NumParcela, NumParcelaGeral, TipoParcela, usuarioLogado, ocorrenciaExclusao))
            End Select

            ' Same return contract as the sale routine: an empty string after execution, otherwise
            ' the batch text.
            If executar Then
                repPropostaRecebAuto.ExecuteSql(strSQL.ToString())
                Return String.Empty
            Else
                Return strSQL.ToString
            End If

        Catch ex As Exception
            Throw
        Finally
            strSQL = Nothing
            repPropostaRecebAuto = Nothing
        End Try

    End Function
End Class
