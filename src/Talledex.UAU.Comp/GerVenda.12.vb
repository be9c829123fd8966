' Builds SQL statement text for the receivables of a sale: status updates on PropostaRecebAuto,
' PropostaRecebAutoConfirmado and RecebAuto, deletions from ContasReceber, Prorrogacoes and
' DescontoCondicionalVinculado, a renegotiation flag on ContasReceberHist, and one ContasReceber
' query. The private builders only return text ending in a semicolon, so several can be joined
' into one batch. The public methods either run their statement through a repository object's
' ExecuteSql when executar is True, returning String.Empty, or return the text for the caller to
' run. Text values pass through TextoLiteralSql and key lists through ListaLiteraisSql before they
' are spliced into the SQL.
Imports System.Text
Imports System.Text.RegularExpressions
Imports Talledex.UAU.Repositorio
Imports UAU.Repositorio.Enums

Partial Public Class GerVenda
    Implements IDisposable


#Region "Recebimentos"

#Region "RecebAuto"

    ''' <summary>
    ''' Cria o Update para alterar a tabela PropostaRecebAuto: Marcar como recebido
    ''' </summary>
    ''' <param name="numeroProposta"></param>
    ''' <param name="NumParcela"></param>
    ''' <param name="NumParcelaGeral"></param>
    ''' <param name="TipoParcela"></param>
    ''' <param name="banco"></param>
    ''' <param name="seuNumeroBoleto"></param>
    ''' <param name="valorLiquidoRecebido"></param>
    ''' <param name="valorDoAcrescimoRecebido"></param>
    ''' <returns>UpdatePropostaRecebAutoRecebida</returns>
    ''' <remarks></remarks>
    Private Function UpdatePropostaRecebAutoRecebida(numeroProposta As Integer, NumParcela As Integer,
                                                     NumParcelaGeral As Integer, TipoParcela As String,
                                                     banco As String, seuNumeroBoleto As Long,
                                                     valorLiquidoRecebido As Double,
                                                     valorDoAcrescimoRecebido As Double) As String
        ' Returns, without running it, an UPDATE that moves one PropostaRecebAuto row, matched by
        ' proposal, parcel number, general parcel number, parcel type, bank and boleto number,
        ' from status 0 to 2 and stores the total received.
        Dim sql As New StringBuilder
        Try
            sql.Append(" UPDATE PropostaRecebAuto SET ")
            sql.Append(String.Format("     Status_Rea            = {0} ", 2))
            ' Str always uses a period as the decimal separator, whatever the culture, and adds a
            ' leading space for non-negative values. For example, net 150.25 plus surcharge 4.75
            ' gives " 155", which SQL reads as the number 155.
            sql.Append(String.Format("   , ValRecebido_Rea       = {0} ", Str(valorLiquidoRecebido + valorDoAcrescimoRecebido)))
            sql.Append(String.Format(" WHERE  NumProp_rea        = {0} ", numeroProposta))
            sql.Append(String.Format("    AND NumParcPpar_rea    = {0}  ", NumParcela))
            sql.Append(String.Format("    AND NumParcGerPpar_rea = {0} ", NumParcelaGeral))
            sql.Append(String.Format("    AND TipoPpar_rea       = '{0}' ", TextoLiteralSql(TipoParcela)))
            ' CLng throws InvalidCastException for an empty or non-numeric bank string. The Catch
            ' block rethrows it unchanged, so no partial SQL is returned.
            sql.Append(String.Format("    AND Banco_Rea          = {0} ", CLng(banco)))
            sql.Append(String.Format("    AND SeuNum_Rea         = {0} ", seuNumeroBoleto))
            ' Only rows still at status 0 match this filter. Running the statement a second time
            ' therefore changes nothing and leaves the first stored amount untouched.
            sql.Append(String.Format("    AND Status_Rea         = {0};", 0))

            ' The string is produced here, before Finally runs, so clearing the builder in Finally
            ' does not affect the returned value.
            Return sql.ToString

        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Cria o Update para alterar a tabela PropostaRecebAuto: Marcar como Excluída
    ''' </summary>
    ''' <param name="numeroProposta"></param>
    ''' <param name="NumParcela"></param>
    ''' <param name="NumParcelaGeral"></param>
    ''' <param name="TipoParcela"></param>
    ''' <returns>UpdatePropostaRecebAutoExcluida</returns>
    ''' <remarks></remarks>
    Private Function UpdatePropostaRecebAutoExcluida(numeroProposta As Integer, NumParcela As Integer,
                                                     NumParcelaGeral As Integer, TipoParcela As String) As String
        ' This overload matches by proposal and parcel key only. It sets every pending row of that
        ' parcel to status 1, whatever its bank or boleto number.
        Dim sql As New StringBuilder
        Try
            sql.Append(" UPDATE PropostaRecebAuto SET ")
            sql.Append(String.Format("     Status_Rea            = {0} ", 1))
            sql.Append(String.Format(" WHERE  NumProp_rea        = {0} ", numeroProposta))
            sql.Append(String.Format("    AND NumParcPpar_rea    = {0} ", NumParcela))
            sql.Append(String.Format("    AND NumParcGerPpar_rea = {0} ", NumParcelaGeral))
            sql.Append(String.Format("    AND TipoPpar_rea       = '{0}' ", TextoLiteralSql(TipoParcela)))
            ' This has the same status-0 guard as the other builders, so rows already at 1 or 2
            ' are left alone.
            sql.Append(String.Format("    AND Status_Rea         = {0};", 0))

            Return Sql.ToString

        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Cria o Update para alterar a tabela PropostaRecebAuto: Marcar como Excluída
    ''' </summary>
    ''' <param name="numeroProposta"></param>
    ''' <param name="NumParcela"></param>
    ''' <param name="NumParcelaGeral"></param>
    ''' <param name="TipoParcela"></param>
    ''' <param name="banco"></param>
    ''' <param name="seuNumeroBoleto"></param>
    ''' <returns>UpdatePropostaRecebAutoExcluida</returns>
    ''' <remarks></remarks>
    Private Function UpdatePropostaRecebAutoExcluida(numeroProposta As Integer, NumParcela As Integer,
                                                     NumParcelaGeral As Integer, TipoParcela As String,
                                                     banco As String, seuNumeroBoleto As Long) As String
        ' This overload narrows the parcel-key match to a single boleto by also requiring the bank
        ' and the boleto number. The bank string must convert with CLng or the call throws.
        Dim sql As New StringBuilder
        Try
            sql.Append(" UPDATE PropostaRecebAuto SET ")
            sql.Append(String.Format("     Status_Rea            = {0} ", 1))
            sql.Append(String.Format(" WHERE  NumProp_rea        = {0} ", numeroProposta))
            sql.Append(String.Format("    AND NumParcPpar_rea    = {0} ", NumParcela))
            sql.Append(String.Format("    AND NumParcGerPpar_rea = {0} ", NumParcelaGeral))
            sql.Append(String.Format("    AND TipoPpar_rea       = '{0}' ", TextoLiteralSql(TipoParcela)))
            sql.Append(String.Format("    AND Banco_Rea          = {0} ", CLng(banco)))
            sql.Append(String.Format("    AND SeuNum_Rea         = {0} ", seuNumeroBoleto))
            sql.Append(String.Format("    AND Status_Rea         = {0};", 0))

            Return Sql.ToString

        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Cria o Update para alterar a tabela PropostaRecebAuto: Marcar como Excluída
    ''' </summary>
    ''' <param name="banco"></param>
    ''' <param name="seuNumeroBoleto"></param>
    ''' <returns>Update PropostaRecebAuto</returns>
    ''' <remarks></remarks>
    Private Function UpdatePropostaRecebAutoExcluida(banco As String, seuNumeroBoleto As Long) As String
        ' This overload matches by bank and boleto number alone, so every pending row of that
        ' boleto becomes status 1, across all proposals and parcels.
        Dim sql As New StringBuilder
        Try
            sql.Append(" UPDATE PropostaRecebAuto SET ")
            sql.Append(String.Format("     Status_Rea            = {0} ", 1))
            sql.Append(String.Format(" WHERE  Banco_Rea          = {0} ", CLng(banco)))
            sql.Append(String.Format("    AND SeuNum_Rea         = {0} ", seuNumeroBoleto))
            sql.Append(String.Format("    AND Status_Rea         = {0};", 0))

            Return Sql.ToString

        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
        End Try
    End Function

#End Region ' RecebAuto

#Region "PropostaRecebAutoConfirmado"

    ''' <summary>
    ''' Cria o Update para alterar a tabela PropostaRecebAutoConfirmado.
    ''' </summary>
    ''' <param name="numeroProposta"></param>
    ''' <param name="NumParcela"></param>
    ''' <param name="NumParcelaGeral"></param>
    ''' <param name="TipoParcela"></param>
    ''' <param name="banco"></param>
    ''' <param name="seuNumeroBoleto"></param>
    ''' <param name="usuarioLogado"></param>
    ''' <param name="ocorrenciaExclusao"></param>
    ''' <returns></returns>
    ''' <remarks>UpdatePropostaRecebAutoConfirmadoRecebida</remarks>
    Private Function UpdatePropostaRecebAutoConfirmadoRecebida(numeroProposta As Integer,
                                                            NumParcela As Integer,
                                                            NumParcelaGeral As Integer,
                                                            TipoParcela As String,
                                                            banco As String,
                                                            seuNumeroBoleto As Long,
                                                            usuarioLogado As String,
                                                            ocorrenciaExclusao As EnumeradoresBoleto.OcorrenciaExclusaoBoleto) As String
        ' Returns an UPDATE for PropostaRecebAutoConfirmado that sets status 2. It also records
        ' the exclusion occurrence, the user and the current time as the exclusion date. It
        ' matches the full parcel key plus bank and boleto.
        Dim sql As New StringBuilder
        Try
            sql.Append(" UPDATE PropostaRecebAutoConfirmado SET ")
            sql.Append(String.Format("     Status_Rea                = {0} ", 2))
            ' The enum value passes through Str, so it is written as a bare number with a leading
            ' space rather than as a quoted name.
            sql.Append(String.Format("   , OcorrenciaExclusao_Rea    = {0} ", Str(ocorrenciaExclusao)))
            ' The user name is placed inside quotes after its single quotes are doubled. A Nothing
            ' user yields an empty literal '' because String.Format prints Nothing as empty text.
            sql.Append(String.Format("   , UsrAlt_Rea                = '{0}' ", TextoLiteralSql(usuarioLogado)))
            ' Whatever FormatarDataBD returns is inserted without surrounding quotes, so it must
            ' already be a complete SQL date expression.
            sql.Append(String.Format("   , DataExclusao_Rea          = {0} ", MetodosGerais.FormatarDataBD(DateTime.Now, True)))
            sql.Append(String.Format(" WHERE  NumProp_rea            = {0} ", numeroProposta))
            sql.Append(String.Format("    AND NumParcPpar_rea        = {0} ", NumParcela))
            sql.Append(String.Format("    AND NumParcGerPpar_rea     = {0} ", NumParcelaGeral))
            sql.Append(String.Format("    AND TipoPpar_rea           = '{0}' ", TextoLiteralSql(TipoParcela)))
            sql.Append(String.Format("    AND Banco_Rea              = {0}", CLng(banco)))
            sql.Append(String.Format("    AND SeuNum_Rea             = {0}", seuNumeroBoleto))
            ' Together with the status-0 test, this only touches rows that have no exclusion
            ' occurrence yet, so an occurrence recorded earlier is never overwritten.
            sql.Append("    AND OcorrenciaExclusao_Rea = 0 ")
            sql.Append(String.Format("    AND Status_Rea             = {0};", 0))

            Return sql.ToString

        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Cria o Update para alterar a tabela PropostaRecebAutoConfirmado.
    ''' </summary>
    ''' <param name="numeroProposta"></param>
    ''' <param name="NumParcela"></param>
    ''' <param name="NumParcelaGeral"></param>
    ''' <param name="TipoParcela"></param>
    ''' <param name="usuarioLogado"></param>
    ''' <param name="ocorrenciaExclusao"></param>
    ''' <returns></returns>
    ''' <remarks>UpdatePropostaRecebAutoConfirmadoExcluida</remarks>
    Private Function UpdatePropostaRecebAutoConfirmadoExcluida(numeroProposta As Integer,
                                                               NumParcela As Integer,
                                                               NumParcelaGeral As Integer,
                                                               TipoParcela As String,
                                                               usuarioLogado As String,
                                                               ocorrenciaExclusao As EnumeradoresBoleto.OcorrenciaExclusaoBoleto) As String
        ' This is the confirmed-table counterpart of the parcel-key-only exclusion. Without a bank
        ' or boleto filter, it sets status 1 on every pending, occurrence-free row of the parcel.
        Dim sql As New StringBuilder
        Try
            sql.Append(" UPDATE PropostaRecebAutoConfirmado SET ")
            sql.Append(String.Format("     Status_Rea                = {0} ", 1))
            sql.Append(String.Format("   , OcorrenciaExclusao_Rea    = {0} ", Str(ocorrenciaExclusao)))
            sql.Append(String.Format("   , UsrAlt_Rea                = '{0}' ", TextoLiteralSql(usuarioLogado)))
            sql.Append(String.Format("   , DataExclusao_Rea          = {0} ", MetodosGerais.FormatarDataBD(DateTime.Now, True)))
            sql.Append(String.Format(" WHERE  NumProp_rea            = {0} ", numeroProposta))
            sql.Append(String.Format("    AND NumParcPpar_rea        = {0} ", NumParcela))
            sql.Append(String.Format("    AND NumParcGerPpar_rea     = {0} ", NumParcelaGeral))
            sql.Append(String.Format("    AND TipoPpar_rea           = '{0}' ", TextoLiteralSql(TipoParcela)))
            sql.Append("    AND OcorrenciaExclusao_Rea = 0 ")
            sql.Append(String.Format("    AND Status_Rea             = {0};", 0))

            Return sql.ToString

        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Cria o Update para alterar a tabela PropostaRecebAutoConfirmado.
    ''' </summary>
    ''' <param name="numeroProposta"></param>
    ''' <param name="NumParcela"></param>
    ''' <param name="NumParcelaGeral"></param>
    ''' <param name="TipoParcela"></param>
    ''' <param name="banco"></param>
    ''' <param name="seuNumeroBoleto"></param>
    ''' <param name="usuarioLogado"></param>
    ''' <param name="ocorrenciaExclusao"></param>
    ''' <returns></returns>
    ''' <remarks>UpdatePropostaRecebAutoConfirmadoExcluida</remarks>
    Private Function UpdatePropostaRecebAutoConfirmadoExcluida(numeroProposta As Integer, NumParcela As Integer,
                                                               NumParcelaGeral As Integer, TipoParcela As String,
                                                               banco As String, seuNumeroBoleto As Long,
                                                                 usuarioLogado As String,
                                                                 ocorrenciaExclusao As EnumeradoresBoleto.OcorrenciaExclusaoBoleto) As String
        ' This matches the parcel key plus bank and boleto, then sets status 1 with the
        ' occurrence, user and current date. It is the same shape as the Recebida variant,
        ' differing only in the status written.
        Dim sql As New StringBuilder
        Try
            sql.Append(" UPDATE PropostaRecebAutoConfirmado SET ")
            sql.Append(String.Format("     Status_Rea                = {0} ", 1))
            sql.Append(String.Format("   , OcorrenciaExclusao_Rea    = {0} ", Str(ocorrenciaExclusao)))
            sql.Append(String.Format("   , UsrAlt_Rea                = '{0}' ", TextoLiteralSql(usuarioLogado)))
            sql.Append(String.Format("   , DataExclusao_Rea          = {0} ", MetodosGerais.FormatarDataBD(DateTime.Now, True)))
            sql.Append(String.Format(" WHERE  NumProp_rea            = {0} ", numeroProposta))
            sql.Append(String.Format("    AND NumParcPpar_rea        = {0} ", NumParcela))
            sql.Append(String.Format("    AND NumParcGerPpar_rea     = {0} ", NumParcelaGeral))
            sql.Append(String.Format("    AND TipoPpar_rea           = '{0}' ", TextoLiteralSql(TipoParcela)))
            sql.Append(String.Format("    AND Banco_Rea              = {0}", CLng(banco)))
            sql.Append(String.Format("    AND SeuNum_Rea             = {0}", seuNumeroBoleto))
            sql.Append("    AND OcorrenciaExclusao_Rea = 0 ")
            sql.Append(String.Format("    AND Status_Rea             = {0};", 0))

            Return Sql.ToString

        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Cria o Update para alterar a tabela PropostaRecebAutoConfirmado.
    ''' </summary>
    ''' <param name="banco"></param>
    ''' <param name="seuNumeroBoleto"></param>
    ''' <param name="usuarioLogado"></param>
    ''' <param name="ocorrenciaExclusao"></param>
    ''' <returns></returns>
    ''' <remarks>UpdatePropostaRecebAutoConfirmadoExcluida</remarks>
    Private Function UpdatePropostaRecebAutoConfirmadoExcluida(banco As String, seuNumeroBoleto As Long,
                                                               usuarioLogado As String,
                                                               ocorrenciaExclusao As EnumeradoresBoleto.OcorrenciaExclusaoBoleto) As String
        ' This matches only by bank and boleto number, so every pending, occurrence-free confirmed
        ' row of that boleto is marked, regardless of proposal or parcel.
        Dim sql As New StringBuilder
        Try
            sql.Append(" UPDATE PropostaRecebAutoConfirmado SET ")
            sql.Append(String.Format("     Status_Rea                = {0} ", 1))
            sql.Append(String.Format("   , OcorrenciaExclusao_Rea    = {0} ", Str(ocorrenciaExclusao)))
            sql.Append(String.Format("   , UsrAlt_Rea                = '{0}' ", TextoLiteralSql(usuarioLogado)))
            sql.Append(String.Format("   , DataExclusao_Rea          = {0} ", MetodosGerais.FormatarDataBD(DateTime.Now, True)))
            sql.Append(String.Format(" WHERE  Banco_Rea              = {0}", CLng(banco)))
            sql.Append(String.Format("    AND SeuNum_Rea             = {0}", seuNumeroBoleto))
            sql.Append("    AND OcorrenciaExclusao_Rea = 0 ")
            sql.Append(String.Format("    AND Status_Rea             = {0};", 0))

            Return Sql.ToString

        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
        End Try
    End Function

#End Region ' PropostaRecebAutoConfirmado


    ''' <summary>
    ''' Atualiza o status de todas as parcelas do recebauto para Status Excluído 
    ''' </summary>
    ''' <param name="Empresa"></param>
    ''' <param name="Obra"></param>
    ''' <param name="numVenda"></param>
    ''' <param name="executar"></param>
    ''' <returns></returns>
    ''' <remarks>METODO GERADO TEORICAMENTE NO METODO O UAU JAMAIS DEVE REMOVER REGISTROS</remarks>
    Public Function AtualizarStatusRecebAutoPorVenda(Empresa As Integer, Obra As String, numVenda As Integer, executar As Boolean) As String
        ' Sets Status_Rea to 1 on every RecebAuto row of the given company, construction site and
        ' sale. Unlike the proposal builders, there is no status-0 guard, so rows at any other
        ' status also change.
        Dim itemRecebAuto As New RecebAuto
        Dim str As New StringBuilder
        Try
            With str
                .Append(String.Format(" UPDATE RecebAuto SET Status_Rea  = {0} ", 1))
                .Append(String.Format(" WHERE  Empresa_rea    = {0} ", Empresa))
                .Append(String.Format("    AND ObraPrc_Rea    ='{0}' ", TextoLiteralSql(Obra)))
                .Append(String.Format("    AND NumVendPrc_Rea = {0} ", numVenda))
                ' Rows already at status 2 are excluded and keep that status. Rows at 0 or at any
                ' other value become 1.
                .Append(String.Format("    AND Status_Rea    <> {0} ", 2))

            End With

            ' The repository object is created even when only the text is returned. ExecuteSql
            ' runs the statement exactly as built here.
            If executar Then
                itemRecebAuto.ExecuteSql(str.ToString)
                Return String.Empty
            Else
                Return str.ToString
            End If

        Catch ex As Exception
            Throw
        Finally


            ' Clearing the local reference has no effect on the string already returned.
            If str IsNot Nothing Then

                str = Nothing

            End If

        End Try

    End Function

    ''' <summary>
    ''' Exclui as parcelas diretamente da tabela de RecebimentoAuto
    ''' </summary>
    ''' <param name="Empresa"></param>
    ''' <param name="Obra"></param>
    ''' <param name="numVenda"></param>
    ''' <param name="NumParcela"></param>
    ''' <param name="NumParcelaGerada"></param>
    ''' <param name="TipoParcela"></param>
    ''' <param name="banco"></param>
    ''' <param name="seuNumeroBoleto"></param>
    ''' <param name="executar"></param>
    ''' <returns></returns>
    ''' <remarks>METODO GERADO TEORICAMENTE NO METODO O UAU JAMAIS DEVE REMOVER REGISTROS</remarks>
    Public Function AtualizarStatusRecebAutoParaExcuidaPorParcelaDoBoleto(Empresa As Integer,
                                      Obra As String, numVenda As Integer,
                                      NumParcela As Integer, NumParcelaGerada As Integer,
                                      TipoParcela As String, banco As String,
                                      seuNumeroBoleto As Integer,
                                      Optional executar As Boolean = False) As String

        ' Updates RecebAuto rows matched by the full sale parcel key, bank and boleto number,
        ' setting them to status 1. It has no status filter, so a row at status 2 is also changed.
        Dim str As New StringBuilder
        Dim recebAuto As New RecebAuto
        Try
            With str

                .Append(" UPDATE RecebAuto SET ")
                .Append(String.Format("     Status_Rea      = {0} ", 1))

                .Append(String.Format(" WHERE  Empresa_rea       =  {0} ", Empresa))
                .Append(String.Format("    AND ObraPrc_Rea       = '{0}' ", TextoLiteralSql(Obra)))
                .Append(String.Format("    AND NumVendPrc_Rea    =  {0} ", numVenda))
                .Append(String.Format("    AND NumParcPrc_Rea    =  {0} ", NumParcela))
                .Append(String.Format("    AND NumParcGerPrc_Rea =  {0} ", NumParcelaGerada))
                .Append(String.Format("    AND TipoPrc_Rea       = '{0}' ", TextoLiteralSql(TipoParcela)))
                ' IIf evaluates both branches and returns an Object. An empty or Nothing bank
                ' becomes 0, and text such as "001" converts to 1. Non-numeric text throws
                ' InvalidCastException from CInt.
                .Append(String.Format("    AND Banco_Rea         =  {0} ", CInt(IIf(String.IsNullOrEmpty(banco), 0, banco))))
                ' The boleto number here is an Integer, while the private builders take a Long.
                ' Callers must therefore pass values that fit in 32 bits.
                .Append(String.Format("    AND SeuNum_Rea        =  {0}", seuNumeroBoleto))

            End With

            ' When executar is False, the default, nothing reaches the database and the caller
            ' receives the statement.
            If executar Then
                recebAuto.ExecuteSql(str.ToString)
                Return String.Empty
            Else
                Return str.ToString
            End If
        Catch ex As Exception
            Throw
        Finally
            recebAuto = Nothing
            str = Nothing

        End Try
    End Function

    ''' <summary>
    ''' Exclui as parcelas diretamente da tabela de RecebimentoAuto
    ''' </summary>
    ''' <param name="Empresa"></param>
    ''' <param name="Obra"></param>
    ''' <param name="numVenda"></param>
    ''' <param name="NumParcela"></param>
    ''' <param name="NumParcelaGerada"></param>
    ''' <param name="TipoParcela"></param>
    ''' <param name="banco"></param>
    ''' <param name="seuNumeroBoleto"></param>
    ''' <param name="executar"></param>
    ''' <returns></returns>
    ''' <remarks>METODO GERADO TEORICAMENTE NO METODO O UAU JAMAIS DEVE REMOVER REGISTROS</remarks>
    Public Function AtualizarStatusRecebAutoPropostaParaExcuidaPorParcelaDoBoleto(Empresa As Integer,
                                      Obra As String, numVenda As Integer,
                                      NumParcela As Integer, NumParcelaGerada As Integer,
                                      TipoParcela As String, banco As String,
                                      seuNumeroBoleto As Integer,
                                      Optional executar As Boolean = False) As String

        ' This is the same statement as the RecebAuto version but aimed at PropostaRecebAuto,
        ' filtered through its Empresa_rea, ObraPrc_Rea and NumVendPrc_Rea-style columns rather
        ' than the proposal number.
        Dim str As New StringBuilder
        Dim pp As New PropostaRecebAuto
        Try
            With str

                .Append(" UPDATE PropostaRecebAuto SET ")
                .Append(String.Format("     Status_Rea      = {0} ", 1))

                .Append(String.Format(" WHERE  Empresa_rea       =  {0} ", Empresa))
                .Append(String.Format("    AND ObraPrc_Rea       = '{0}' ", TextoLiteralSql(Obra)))
                .Append(String.Format("    AND NumVendPrc_Rea    =  {0} ", numVenda))
                .Append(String.Format("    AND NumParcPrc_Rea    =  {0} ", NumParcela))
                .Append(String.Format("    AND NumParcGerPrc_Rea =  {0} ", NumParcelaGerada))
                .Append(String.Format("    AND TipoPrc_Rea       = '{0}' ", TextoLiteralSql(TipoParcela)))
                ' The bank conversion is identical to the RecebAuto version: empty gives 0, and
                ' non-numeric text throws.
                .Append(String.Format("    AND Banco_Rea         =  {0} ", CInt(IIf(String.IsNullOrEmpty(banco), 0, banco))))
                .Append(String.Format("    AND SeuNum_Rea        =  {0}", seuNumeroBoleto))

            End With

            If (executar) Then
                pp.ExecuteSql(str.ToString)
                Return String.Empty
            Else
                Return str.ToString
            End If
        Catch ex As Exception
            Throw
        Finally
            pp = Nothing
            str = Nothing

        End Try
    End Function

#End Region 'Recebimentos

    ''' <summary>
    ''' Deletes every Prorrogacoes row of one company whose Chave_ProR appears in the supplied
    ''' comma-separated literal list. Called with Chave = "'A1','B2'", it produces DELETE FROM
    ''' Prorrogacoes WHERE Chave_ProR IN ('A1','B2') AND Empresa_pror = 5 for company 5.
    ''' </summary>
    Public Function ExcluirProrrogacoes(Chave As String, Empresa As Short, Optional ByVal executar As Boolean = False) As String
        Dim str As New System.Text.StringBuilder
        Dim itemProrrogacoes As New Talledex.UAU.Repositorio.Prorrogacoes

        Try

            With str
                .Append("DELETE FROM Prorrogacoes")
                ' Chave.ToString() throws NullReferenceException for a Nothing key before
                ' validation runs. A malformed list raises ArgumentException from
                ' ListaLiteraisSql, so no statement is built or run.
                .AppendFormat(" WHERE {0} IN ({1}) AND {2} = {3}",
                                "Chave_ProR", ListaLiteraisSql(Chave.ToString()),
                                "Empresa_pror", Empresa.ToString())

            End With

            ' With executar True the delete runs immediately through the Prorrogacoes repository.
            ' Otherwise the text is returned for the caller to execute.
            If executar Then
                itemProrrogacoes.ExecuteSql(str.ToString)
                Return String.Empty
            Else
                Return str.ToString
            End If

        Catch ex As Exception
            Throw
        Finally
            If str IsNot Nothing Then
                str = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Exclui as parcelas diretamente da tabela de Contas a Receber
    ''' </summary>
    ''' <param name="Empresa"></param>
    ''' <param name="Obra"></param>
    ''' <param name="numVenda"></param>
    ''' <param name="NumParcela"></param>
    ''' <param name="NumParcelaGerada"></param>
    ''' <param name="TipoParcela"></param>
    ''' <param name="executar"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExcluirParcelasContasReceber(Empresa As Short, Obra As String, numVenda As Integer, _
                                       NumParcela As Integer, NumParcelaGerada As Integer, TipoParcela As String, _
                                       Optional ByVal executar As Boolean = False) As String
        ' Deletes the ContasReceber rows of one parcel, identified by company, construction site,
        ' sale, parcel number, generated parcel number and type. Numbers are concatenated
        ' directly, while the two text values are quoted after escaping.
        Dim str As New System.Text.StringBuilder
        Dim tab As New Talledex.UAU.Repositorio.ContasReceber

        Try

            With str
                .Append(" DELETE ")
                .Append(" FROM   ContasReceber ")
                ' The & operator turns the Short and Integer values into plain digit strings, so
                ' no quoting is needed for them.
                .Append(" WHERE  Empresa_prc = " & Empresa)
                .Append("        AND Obra_Prc = '" & TextoLiteralSql(Obra) & "' ")
                .Append("        AND NumVend_prc = " & numVenda)
                .Append("        AND NumParc_Prc = " & NumParcela)
                .Append("        AND NumParcGer_Prc = " & NumParcelaGerada)
                ' If TipoParcela is Nothing, the concatenation gives Tipo_Prc = '', which matches
                ' only rows with an empty type.
                .Append("        AND Tipo_Prc = '" & TextoLiteralSql(TipoParcela) & "'")

            End With

            If executar Then
                tab.ExecuteSql(str.ToString)
                Return String.Empty
            Else
                Return str.ToString
            End If

        Catch ex As Exception
            Throw
        Finally
            If str IsNot Nothing Then
                str = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Exclui as parcelas do Contas a Receber filtrando pela chave
    ''' </summary>
    ''' <param name="Empresa"></param>
    ''' <param name="Obra"></param>
    ''' <param name="numVenda"></param>
    ''' <param name="chave"></param>
    ''' <param name="executar"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExcluirParcelasContasReceberPorChave(Empresa As Short, Obra As String, numVenda As Integer,
                                                         chave As String, Optional ByVal executar As Boolean = False) As String
        ' Deletes several parcels of one sale in a single statement. Each row's composite key is
        ' compared against a caller-supplied list of quoted keys.
        Dim str As New System.Text.StringBuilder
        Dim tab As New Talledex.UAU.Repositorio.ContasReceber

        Try

            With str
                .Append(" DELETE ")
                .Append(" FROM   ContasReceber ")
                .Append(" WHERE  Empresa_prc = " & Empresa)
                .Append("        AND Obra_Prc = '" & TextoLiteralSql(Obra) & "' ")
                .Append("        AND NumVend_prc = " & numVenda)
                ' The key is built as |type|parcel|generated|. For type P, parcel 3 and generated
                ' parcel 1, the row matches only if the list contains '|P|3|1|'. The surrounding
                ' pipes stop parcel 3 from matching keys like 13 or 31.
                .Append("        AND '|' + Tipo_Prc + '|' + CAST(NumParc_Prc AS VARCHAR) + '|' + CAST(NumParcGer_Prc AS VARCHAR) + '|'  IN (" & ListaLiteraisSql(chave) & ")")

            End With

            If executar Then
                tab.ExecuteSql(str.ToString)
                Return String.Empty
            Else
                Return str.ToString
            End If

        Catch ex As Exception
            Throw
        Finally
            If str IsNot Nothing Then
                str = Nothing
            End If
        End Try
    End Function

    Public Function ConsultarContasAReceberPorChave(Empresa As Short, Obra As String, numVenda As Integer,
                                                    chave As String) As List(Of ContasReceberInfo)
        ' Runs a SELECT with the same composite-key filter as the delete above and returns the
        ' matching rows as ContasReceberInfo objects. This lets a caller inspect exactly the rows
        ' the delete would remove.
        Dim str As New System.Text.StringBuilder
        Dim contas As New Talledex.UAU.Repositorio.ContasReceber

        Try

            With str
                .Append("SELECT * ")
                .Append("FROM ContasReceber ")
                .Append(String.Format("WHERE Empresa_prc = {0} ", Empresa))
                .Append(String.Format("   AND Obra_Prc = '{0}' ", TextoLiteralSql(Obra)))
                .Append(String.Format("   AND NumVend_prc = {0} ", numVenda))
                ' The key list is validated by ListaLiteraisSql before it is inserted. An empty or
                ' malformed list throws ArgumentException and no query is sent.
                .Append(String.Format("   AND '|' + Tipo_Prc + '|' + CAST(NumParc_Prc AS VARCHAR) + '|' + CAST(NumParcGer_Prc AS VARCHAR) + '|'  IN ( {0} )", ListaLiteraisSql(chave)))
            End With

            ' The query is executed through the repository's LoadFromSqlRepository, and FillList
            ' converts the table returned by GetDataTable into the typed list.
            contas.LoadFromSqlRepository(str.ToString)

            Return contas.FillList(Of ContasReceberInfo)(contas.GetDataTable())
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function AtulizarParcelasRenegociacaoNoContasReceberHist(Empresa As Short, Obra As String, numVenda As Integer,
                                                                        chave As String, Optional executar As Boolean = False) As String
        ' Sets Renegociada_prc to 1 on ContasReceberHist rows of the listed parcels, limited to
        ' the sale's latest history version. The statement runs immediately or is returned,
        ' depending on executar.
        Dim sql As New System.Text.StringBuilder
        Dim tab As New Talledex.UAU.Repositorio.ContasReceberHist

        Try
            With sql
                .Append(" UPDATE ContasReceberHist SET Renegociada_prc = 1 ")
                .Append(" WHERE  Empresa_prc = " & Empresa)
                .Append("        AND Obra_Prc = '" & TextoLiteralSql(Obra) & "' ")
                .Append("        AND NumVend_prc = " & numVenda)
                ' A correlated subquery picks the highest Num_vhist in VendaHist for the row's own
                ' company, site and sale. For example, if versions 1, 2 and 3 exist, only rows
                ' with NumVhist_prc = 3 are flagged. With no VendaHist rows, COALESCE yields 0 and
                ' only version-0 rows match.
                .Append("        AND NumVhist_prc = (COALESCE((SELECT MAX(Num_vhist) FROM VendaHist")
                .Append("                            WHERE Empresa_vhist = Empresa_prc AND Obra_vhist = Obra_Prc AND NumVend_vhist = NumVend_prc), 0))")
                ' The key list uses the same |type|parcel|generated| format as the ContasReceber
                ' methods, for example '|P|3|1|'.
                .Append("        AND '|' + Tipo_Prc + '|' + CAST(NumParc_Prc AS VARCHAR) + '|' + CAST(NumParcGer_Prc AS VARCHAR) + '|'  IN (" & ListaLiteraisSql(chave) & ")")

            End With

            If executar Then
                tab.ExecuteSql(sql.ToString)
                Return String.Empty
            Else
                Return sql.ToString
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ExcluirDescontoCondicionalVinculado(Empresa As Short, Obra As String, numVenda As Integer,
                                       NumParcela As Integer, NumParcelaGerada As Integer, TipoParcela As String,
                                       Optional ByVal executar As Boolean = False) As String
        ' Deletes the DescontoCondicionalVinculado rows tied to one parcel, using the same
        ' six-part parcel key as ExcluirParcelasContasReceber.
        Dim str As New System.Text.StringBuilder
        Dim tab As New Talledex.UAU.Repositorio.DescontoCondicionalVinculado

        Try

            With str
                .Append("DELETE FROM DescontoCondicionalVinculado")
                ' Column names are passed as format arguments. Only placeholders {3} and {11}, the
                ' site and the type, are wrapped in quotes, while the numeric values are inserted
                ' bare.
                .AppendFormat(" WHERE {0} = {1} AND {2} = '{3}' AND {4} = {5} AND {6} = {7} AND {8} = {9} AND {10} = '{11}' ",
                              "Empresa_dcv", Empresa.ToString(), "Obra_dcv", TextoLiteralSql(Obra), "NumVend_dcv", numVenda.ToString(),
                              "NumParc_dcv", NumParcela.ToString(), "NumParcGer_dcv", NumParcelaGerada.ToString(),
                              "Tipo_dcv", TextoLiteralSql(TipoParcela))

            End With

            ' When executar is False, the returned DELETE text can be run later together with the
            ' ContasReceber delete for the same parcel.
            If executar Then
                tab.ExecuteSql(str.ToString)
                Return String.Empty
            Else
                Return str.ToString
            End If

        Catch ex As Exception
            Throw
        Finally
            If str IsNot Nothing Then
                str = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Prepares a value for placement between single quotes in the SQL built above. Nothing passes
    ''' through as Nothing.
    ''' </summary>
    Private Shared Function TextoLiteralSql(valor As String) As String
        If valor Is Nothing Then Return Nothing
        ' Each single quote is doubled, so a site named BL'A becomes BL''A. Inside '...' the
        ' database reads this back as the original text rather than as the end of the literal.
        Return valor.Replace("'", "''")
    End Function

    Private Shared Function ListaLiteraisSql(lista As String) As String
        ' A literal is either a single-quoted string, in which inner quotes must appear doubled,
        ' or an optionally signed integer or decimal number such as -12 or 3.50.
        Const literal As String = "(?:'(?:[^']|'')*'|[+-]?\d+(?:\.\d+)?)"
        ' The anchored pattern accepts one or more literals separated by commas, with optional
        ' whitespace. For example, "'|P|3|1|', '|P|4|1|'" and "1, 2.5" pass, while an empty
        ' string, a trailing comma or any unquoted word is rejected.
        If lista Is Nothing OrElse Not Regex.IsMatch(lista, "^\s*" & literal & "(?:\s*,\s*" & literal & ")*\s*$") Then
            Throw New ArgumentException("Lista de valores inválida.", NameOf(lista))
        End If
        ' A valid list is returned unchanged, ready to be placed directly inside an IN (...)
        ' clause.
        Return lista
    End Function

End Class
