Option Strict Off
Option Explicit On

Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerCalculoFolha

#Region " Relatorios - Adicional de Insalubridade de Pericia - Ferias - RequerimentoDeReativacao - FolhaPagamento - Rescisao "

#Region " CapitacaoRH - Funcoes relacionadas a Ferias "

    ''' <summary>
    ''' Loads the loss records of one employee that match the given earlier vacation base date
    ''' exactly. It does not filter on DataAG_LfPAqF.
    ''' </summary>
    Public Function RetornarLicFuncPerdaAqFeriasPorFuncionarioDtBase(ByVal infoLicFuncPerda As LicFuncPerdaAqFeriasInfo) As UAU.Repositorio.LicFuncPerdaAqFerias

        Try

            'LicFuncPerdaAqFeriasInfo é passada como parâmetro apenas na chamada do sistema e na Partida e a DataAG_LfPAqF não é considerada nas pesquisas nesta função.
            Dim repLicFuncPerdaAqFerias As New UAU.Repositorio.LicFuncPerdaAqFerias

            'Para cada linha da tabela (CapacitacaoRH) que foi selecionada
            repLicFuncPerdaAqFerias.Where.NumCapRH_LfPAqF.Value = infoLicFuncPerda.NumCapRH_LfPAqF
            repLicFuncPerdaAqFerias.Where.DtBaseFeriasAnt_LfPAqF.Value = infoLicFuncPerda.DtBaseFeriasAnt_LfPAqF
            ' Load("AND") joins both filters with AND, so a row must match the employee and the
            ' base date.
            repLicFuncPerdaAqFerias.Query.Load("AND")

            Return repLicFuncPerdaAqFerias

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same as the lookup above, but returns loss records whose earlier base date is strictly after
    ''' the given one.
    ''' </summary>
    Public Function RetornarLicFuncPerdaAqFeriasPorFuncionarioDtBasePosteriorAAnterior(ByVal infoLicFuncPerda As LicFuncPerdaAqFeriasInfo) As UAU.Repositorio.LicFuncPerdaAqFerias

        Try

            'LicFuncPerdaAqFeriasInfo é passada como parâmetro apenas na chamada do sistema e na Partida e a DataAG_LfPAqF não é considerada nas pesquisas nesta função.
            Dim repLicFuncPerdaAqFerias As New UAU.Repositorio.LicFuncPerdaAqFerias

            'Para cada linha da tabela (CapacitacaoRH) que foi selecionada
            repLicFuncPerdaAqFerias.Where.NumCapRH_LfPAqF.Value = infoLicFuncPerda.NumCapRH_LfPAqF
            ' The operator is set before the value, so this filter becomes "greater than" rather
            ' than equality.
            repLicFuncPerdaAqFerias.Where.DtBaseFeriasAnt_LfPAqF.Operator = WhereParameter.Operand.MAIOR
            repLicFuncPerdaAqFerias.Where.DtBaseFeriasAnt_LfPAqF.Value = infoLicFuncPerda.DtBaseFeriasAnt_LfPAqF
            repLicFuncPerdaAqFerias.Query.Load("AND")

            Return repLicFuncPerdaAqFerias

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <Summary>
    ''' Não adianta abrir o período aquisitivo de 20/06/2005 e passa até 19/06/2006 e diminuo de lá 31 de trabalho e colocar as férias para trabalhar de 11/07/2005
    ''' essa função vai ajustar a qtde de meses que ele teria direito.
    ''' </Summary>
    ''' <Param name="dtmDataReferencia">
    ''' dtmDataReferencia sempre tem que ser menor que a dtmDataFim
    ''' </Param>
    Public Function RetornarQtdeDiasPendenteNoPeriodoAqFerias(ByVal dtmDataReferencia As DateTime, ByVal dtmDataFim As DateTime, ByVal intNumCapRh As Integer, ByVal dtmDataAnoAqFerias As DateTime) As Double

        ' Pending days are 2.5 per month worked, minus the vacation and cash-bonus days already
        ' taken for the same acquisition year. Example: 9 months gives 22.5, and 10 days taken
        ' leave 12.5. The Double keeps the half day.
        Try
            ''
            'Usado p/ Traz o nro de dias pendentes
            'Suponha que o funcionário entre em 20/05/2003 e tenha direito a férias em 05/2004.
            'Suponha que nos meses de Fevereiro/04 e Agosto/04 teve férias que somaram 90 dias
            'Como 2,5 dias por período trabalhado
            'Exemplo:
            '       -----------------------------------
            '       | Data ref. p/ Férias 20/05/2004  |
            '       -----------------------------------------------------
            '       | Data fim p/ Férias 20/02/2005=> 9 meses * 2,5= 22|
            '       -----------------------------------------------------
            '       | Férias em Fev/04                                 |
            '       -----------------------------------------------------
            '                    | Data início 20/03/2004 => 3 meses* |
            '                    ---------------------------------------
            '                    | Férias em Ago/2004                 |
            '                    ---------------------------------------
            '                    | Data fim 20/08/2004 => 6 meses * 2,5|
            '                    ---------------------------------------
            ''

            Dim intDifClc As Double

            'Considerar sempre como última data a data fim do Período Aquisitivo.
            intDifClc = 2.5 * RetornarQtdeMesesFeriasPorPeriodo(dtmDataReferencia, dtmDataFim)

            ' Vacation and bonus days are matched by dtmDataAnoAqFerias, not by the dates passed
            ' in. The count therefore drops by what was taken in that year even when the start and
            ' end are recalculated.
            intDifClc = intDifClc - RetornarDiasFeriasEfetivadasPorPeriodoAquisitivo(intNumCapRh, dtmDataAnoAqFerias)

            ' When more days were taken than were earned, the result is 0 and never negative.
            If intDifClc < 0 Then intDifClc = 0

            Return intDifClc

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Counts whole months between the two dates. A trailing part of 15 or more days, counting both
    ''' ends, adds one month. Example: 20/05/2008 to 19/05/2009 is 11 months to 20/04/2009, and the
    ''' remaining 30 days add one, giving 12.
    ''' </summary>
    Public Function RetornarQtdeMesesFeriasPorPeriodo(ByVal dtmDataReferencia As DateTime, ByVal dtmDataFim As DateTime) As Integer

        Try
            'calcula a qtde de meses em um período que eu DÁ de férias p/ trabalhar
            'não adianta lembrar do que foi tirado de licença!!!
            'data ref. 20/05/2008
            'data fim 20/02/2009
            'data ref. 20/03/2008
            'data fim 20/08/2008
            'intDiferenca = dateDiff((Mês e ano da data ref) - (data fim))
            'se intrvalo de dias entre data fim ate data referencia maior ou igual a 15 dias mais um mês

            Dim intDiferenca As Integer = 0
            Dim intDiaFim As Integer = Day(dtmDataFim)
            Dim intDiaRef As Integer = Day(dtmDataReferencia)
            Dim intUltimoDia As Integer

            ' DateSerial rolls an invalid day over into the next month. Without this clamp, a
            ' reference day of 30 in a February end month would put the anchor in March.
            If intDiaRef > 28 Then
                intUltimoDia = QuantosDiasTemOMes(dtmDataFim)

                If (intDiaRef > intUltimoDia) Then
                    intDiaRef = intUltimoDia
                End If
            End If

            'Quando a data de referencia eh 29/02 eh certo subtrair um dia
            'Para contar os meses de 28/02 à 28/02
            'Isto eh, 1 ano.
            If dtmDataReferencia.Month = 2 And dtmDataReferencia.Day = 29 Then
                ' intDiaRef was read before this shift, so only the month count uses 28/02.
                dtmDataReferencia = DateAdd("d", -1, dtmDataReferencia)
            End If

            Dim dtmDtRefDiaDtFim As DateTime
            ' The anchor takes the end date's year and month with the reference date's day.
            ' DateDiff by month then covers only whole months.
            dtmDtRefDiaDtFim = DateSerial(Year(dtmDataFim), Month(dtmDataFim), intDiaRef)

            ' If the anchor falls after the end date, it moves back one month so that the
            ' remainder in days is never negative.
            If (dtmDtRefDiaDtFim > dtmDataFim) Then
                dtmDtRefDiaDtFim = DateAdd(DateInterval.Month, -1, dtmDtRefDiaDtFim)
            End If

            ' DateDiff with a month interval counts month boundaries crossed and ignores days.
            ' That is why the anchor must be aligned to the reference day first.
            intDiferenca = DateDiff(DateInterval.Month, dtmDataReferencia, dtmDtRefDiaDtFim)

            'Se o intervalo de dias entre données terminar em dt fim é maior que 15
            'adicione mais um mês
            If DateDiff(DateInterval.Day, dtmDtRefDiaDtFim, dtmDataFim) + 1 >= 15 Then
                intDiferenca += 1
            End If

            Return intDiferenca

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Adds taken vacation days and cash-bonus days for one employee and acquisition year. A query
    ''' that returns no rows adds nothing.
    ''' </summary>
    Public Function RetornarDiasFeriasEfetivadasPorPeriodoAquisitivo(ByVal intNumCapRh As Integer, ByVal dtmPeriodo As DateTime) As Double

        Dim intDiasEfetivados As Double = 0

        Try

            Dim repFerias As New Ferias
            Dim repAbono As New Ferias

            ' Both queries use the same filters: definitive vacations that are not marked as 1/3.
            ' The two sums therefore cover the same vacations.
            repFerias = RetornarQtdeDiasEfetivadosDeFeriasPorPeriodoAqFerias(intNumCapRh, dtmPeriodo)
            repAbono = RetornarQtdeDeDiasDeAbonoDeFerias(intNumCapRh, dtmPeriodo)

            If repFerias.RowCount > 0 Then
                intDiasEfetivados = Dbl(repFerias.GetColumn("DiasEfetivados"))
            End If

            If repAbono.RowCount > 0 Then
                intDiasEfetivados += Dbl(repAbono.GetColumn("DiasAbono"))
            End If

            Return intDiasEfetivados

        Catch ex As Exception
            Throw
        End Try

    End Function
    Private Function RetornarQtdeDiasEfetivadosDeFeriasPorPeriodoAqFerias(ByVal intNumCapRh As Integer, ByVal dtmPeriodo As DateTime) As Ferias

        Try

            'RetornaDiasFeriasEfetivadasPorPeriodoAquisitivo faz a SOMA qtde dias de férias efetivadas para uma pessoa por Ano Aquisição ou Período de Férias
            'passando dtmPeriodo intNumCapRh 

            'Entrada: dtmPeriodo (Data Ano Aquisição da tabela férias) , numCapRH 
            'Retorno: Será retornado a quantidade de dias de férias que foi efetivada para a pessoa informada.. ou seja
            'a quantidade de dias que ela efetivamente gozou no período que foi passado.

            Dim repFerias As New Ferias

            'Aggregate para somar a QtdeDias_Fer funcao AggregateParameter.Func.Sum

            repFerias.Aggregate.QtdeDias_Fer.Function = AggregateParameter.Func.Sum
            ' The alias is the column name read back by
            ' RetornarDiasFeriasEfetivadasPorPeriodoAquisitivo. Both must change together.
            repFerias.Aggregate.QtdeDias_Fer.Alias = "DiasEfetivados"

            repFerias.Where.NumCapRH_Fer.Value = intNumCapRh
            repFerias.Where.DataAnoAq_Fer.Value = dtmPeriodo
            'não conta as férias Não Definitivas (Caso de Empréstimo de Férias)
            repFerias.Where.FeriasDefinit_Fer.Value = 1

            '´-- 17/03/2006 - não considerar férias marcadas como 1/3
            repFerias.Where.CalculoUmTerco_Fer.Value = 0

            repFerias.Query.Load("AND")

            Return repFerias

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sums the cash-bonus quantities linked to the employee's vacations in one acquisition year.
    ''' Only entries with the cash-bonus earning code are counted.
    ''' </summary>
    Private Function RetornarQtdeDeDiasDeAbonoDeFerias(ByVal intNumCapRh As Integer, ByVal dtmPeriodo As DateTime) As Ferias


        Try

            Dim repFerias As New Ferias
            ' The "DiasAbono" alias is read by RetornarDiasFeriasEfetivadasPorPeriodoAquisitivo.
            repFerias.Query.AddResultExpression("SUM(Qtde_PDFer)", "DiasAbono")
            repFerias.Query.AddResultColumn(Ferias.ColumnNames.NumCapRH_Fer)

            repFerias.Joins.Add("ProvDescFerias")
            ' The join uses employee, acquisition year and vacation number together, so each entry
            ' is tied to its own vacation.
            repFerias.Joins("ProvDescFerias").NumCapRH_Fer.JoinColumn = ProvDescFerias.ColumnNames.NumCapRH_PDFer
            repFerias.Joins("ProvDescFerias").DataAnoAq_Fer.JoinColumn = ProvDescFerias.ColumnNames.DataAnoAq_PDFer
            repFerias.Joins("ProvDescFerias").NumFer_Fer.JoinColumn = ProvDescFerias.ColumnNames.NumFer_PDFer

            repFerias.Where.NumCapRH_Fer.Value = intNumCapRh
            repFerias.Where.DataAnoAq_Fer.Value = dtmPeriodo
            repFerias.Where.FeriasDefinit_Fer.Value = 1
            repFerias.Where.CalculoUmTerco_Fer.Value = 0

            repFerias.Query.AddWhereParemeter(WhereParameter.Conj.AND_, ProvDescFerias.ColumnNames.CodProvDesc_PDFer, SqlDbType.SmallInt, WhereParameter.Operand.Igual, New EnProventoDesconto().AbonoPecuniario.Codigo)

            ' Grouping by employee, with a single employee filtered, yields at most one row.
            repFerias.Query.AddGroupBy(Ferias.ColumnNames.NumCapRH_Fer)

            repFerias.Query.Load("AND")

            Return repFerias

        Catch ex As Exception
            Throw
        End Try

    End Function

#Region "Perda Férias"

    ''' <summary>
    ''' Returns the highest NumLF_LfPAqF for one employee and earlier base date.
    ''' </summary>
    Public Function RetornarLicFuncPerdaAqFeriasPorMaiorNumLicNaMesmaDtBase(ByVal oLicFuncPerdaAqFerias As UAU.Repositorio.LicFuncPerdaAqFeriasInfo) As UAU.Repositorio.LicFuncPerdaAqFerias
        Try

            Dim repLicFuncPerdaAqFerias As New UAU.Repositorio.LicFuncPerdaAqFerias()

            repLicFuncPerdaAqFerias.Aggregate.NumLF_LfPAqF.Function = AggregateParameter.Func.Max
            ' The alias matches the column name, so the maximum is read back as NumLF_LfPAqF.
            repLicFuncPerdaAqFerias.Aggregate.NumLF_LfPAqF.Alias = UAU.Repositorio.LicFuncPerdaAqFerias.ColumnNames.NumLF_LfPAqF

            repLicFuncPerdaAqFerias.Where.NumCapRH_LfPAqF.Value = oLicFuncPerdaAqFerias.NumCapRH_LfPAqF
            repLicFuncPerdaAqFerias.Where.DtBaseFeriasAnt_LfPAqF.Value = oLicFuncPerdaAqFerias.DtBaseFeriasAnt_LfPAqF

            repLicFuncPerdaAqFerias.Query.Load("AND")

            Return repLicFuncPerdaAqFerias

        Catch ex As Exception
            Throw
        End Try
    End Function



#End Region

    ''' <Summary>
    ''' Retorna os Períodos Aquisitivos do Funcionário e que estejam compreendidos entre a Data de Referência
    ''' </Summary>
    ''' <Param name="intNumCapRh">Numero de cadastro e recursos humanos</Param>
    ''' <Param name="dtmDataRef">Data a ser pesquisada</Param>
    Public Function RetornarAqFeriasFuncionarioEntreUmaData(ByVal intNumCapRh As Integer, ByVal dtmDataRef As DateTime) As UAUADODB.Recordset

        Try
            Dim repAqFerias As New AqFerias
            Dim sql As New StringBuilder
            Dim rec As New UAUADODB.Recordset

            sql.Append(" Select * FROM AqFerias")
            sql.Append(" WHERE NumCapRH_AqF = " & intNumCapRh)
            ' BETWEEN includes both ends, so the first and last day of a period match. Overlapping
            ' periods can return more than one row.
            sql.Append(" And " & FormatarDataBD(dtmDataRef) & " BETWEEN DataIni_AqF And DataFim_AqF")

            rec = repAqFerias.LoadSqlRecordset(sql.ToString())

            Return rec

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Undoes a loss of vacation rights. The first grouped period is cut to one year and all later
    ''' periods are shifted after it. The rest only have their pending days recalculated. A note is
    ''' logged, and finally the loss records are deleted.
    ''' </summary>
    Public Sub AlteraPeriodoAqFeria(ByVal repLicFuncPerdaAqFerias As UAU.Repositorio.LicFuncPerdaAqFerias, ByVal strUsuarioLogado As String)

        Try

            Dim infoLicFuncPerdaAqFerias As New UAU.Repositorio.LicFuncPerdaAqFeriasInfo
            Dim repLicFuncPerdaAqFeriasAgrupada As New UAU.Repositorio.LicFuncPerdaAqFerias

            Dim uucCalculoFolha As New GerCalculoFolha
            Dim infoAqFerias As New AqFeriasInfo
            Dim repAqFerias As New UAU.Repositorio.AqFerias

            Dim dtmDataFim As DateTime
            Dim intControleConta As Integer
            Dim infoCapRH As New CapacitacaoRHInfo
            Dim uucCapRH As New GerCapacitacao
            Dim repCapRH As New CapacitacaoRH
            Dim chave As String

            Dim sbComentario As New StringBuilder
            Dim strLine As String

            'Inicializar a classe para incluir o comentário
            Dim uuoAnexo As New GerAnexo

            'Recuperar objeto do objeto repLicFuncPerdaAqFerias existente
            infoLicFuncPerdaAqFerias = repLicFuncPerdaAqFerias.GetInfoData()
            ' Each row of this result is one period to adjust. Row 0 is the one whose end date is
            ' reset.
            repLicFuncPerdaAqFeriasAgrupada = uucCalculoFolha.RetornarLicFuncPerdaAqFeriasPorFuncionarioDtBaseAgrupado(infoLicFuncPerdaAqFerias)


            chave = "CAPACITACAORH " & infoLicFuncPerdaAqFerias.NumCapRH_LfPAqF

            'Montar header do comentário...
            sbComentario.Append("Exclusão - Perda de direito de férias" & vbNewLine)


            'Para cada período existente....
            For intControleConta = 0 To repLicFuncPerdaAqFeriasAgrupada.RowCount - 1
                'Carregar todos os períodos aquisitivos existentes a partir do período aquisitivo informado como último período de férias.

                repAqFerias = uucCalculoFolha.RetornaPeriodoAquisitivoFeriasPorChave(repLicFuncPerdaAqFeriasAgrupada.DataAnoAq_LfPAqF, repLicFuncPerdaAqFeriasAgrupada.NumCapRH_LfPAqF)
                infoAqFerias = repAqFerias.GetInfoData

                If intControleConta = 0 Then
                    'Alterar => Data Fim
                    dtmDataFim = Microsoft.VisualBasic.DateAdd(DateInterval.Day, -1, Microsoft.VisualBasic.DateAdd(DateInterval.Year, 1, repAqFerias.DataIni_AqF))
                    infoAqFerias.DataFim_AqF = dtmDataFim
                    infoAqFerias.QtdeDiasPend_AqF = uucCalculoFolha.RetornarQtdeDiasPendenteNoPeriodoAqFerias(repAqFerias.DataIni_AqF, infoAqFerias.DataFim_AqF, repAqFerias.NumCapRH_AqF, repAqFerias.DataAnoAq_AqF)
                    'repAqFerias.DataAnoAq_AqF não pode ser a DataFim_AqF devido o cálculo...
                    infoAqFerias.QtdeDiasTotal_AqF = uucCalculoFolha.RetornarQtdeMesesFeriasPorPeriodo(repAqFerias.DataIni_AqF, infoAqFerias.DataFim_AqF) * 2.5


                    '-- T. de compromisso.........................................................................................
                    sbComentario.Append(vbNewLine & "* Período aquisitivo: " & repAqFerias.DataAnoAq_AqF.Year.ToString & " - Alterado" & vbNewLine)

                    ' The header's second title starts at column 39. LSet width plus Space gives
                    ' 18+21 and 24+15, so each new value lands under it.
                    sbComentario.Append("Parametrizações anteriores:            Parametrizações atuais:" & vbNewLine)

                    ' The old value comes from repAqFerias and the new one from infoAqFerias. This
                    ' line must be built before AlteraAqFerias saves the change.
                    strLine = LSet("Dias pendentes: " & repAqFerias.QtdeDiasPend_AqF.ToString, 18) & Space(21) & infoAqFerias.QtdeDiasPend_AqF.ToString

                    sbComentario.Append(strLine & vbNewLine)

                    strLine = LSet("Data término: " & repAqFerias.DataFim_AqF.ToShortDateString, 24) & Space(15) & dtmDataFim.ToShortDateString()

                    sbComentario.Append(strLine & vbNewLine & vbNewLine)

                    'Gravar..
                    uucCalculoFolha.AlteraAqFerias(infoAqFerias)

                    'Permitir que seja gerado um novo vencimento de férias para o mês da data do fim de período aquisitivo da perda de feria - INICIO
                    '-------------------------------------------------------------------------------------------------
                    infoCapRH = uucCapRH.ConsultarCapacitacaoRHPelaChave(infoAqFerias.NumCapRH_AqF()).GetInfoData
                    ' The employee's vacation date goes back to the base date before the loss, so
                    ' a new vacation due date can be generated.
                    infoCapRH.DataFerias_CapRh = repLicFuncPerdaAqFerias.DtBaseFeriasAnt_LfPAqF

                    uucCapRH.GravarCapacitacao(infoCapRH, False)
                    '-------------------------------------------------------------------------------------------------
                    '-- FINAL - Permitir que seja gerado um novo vencimento de férias para - FINAL

                    strLine = FERIAS_AlterarPeriodoAqFeriasPosteriores(infoAqFerias.NumCapRH_AqF, infoAqFerias.DataAnoAq_AqF, dtmDataFim)

                    sbComentario.Append(strLine & vbNewLine & vbNewLine)

                Else

                    ' Dates stay as stored here; only pending and total days are recalculated.
                    infoAqFerias.QtdeDiasPend_AqF = uucCalculoFolha.RetornarQtdeDiasPendenteNoPeriodoAqFerias(repAqFerias.DataIni_AqF, repAqFerias.DataFim_AqF, repAqFerias.NumCapRH_AqF, repAqFerias.DataAnoAq_AqF)
                    infoAqFerias.QtdeDiasTotal_AqF = uucCalculoFolha.RetornarQtdeMesesFeriasPorPeriodo(repAqFerias.DataIni_AqF, infoAqFerias.DataFim_AqF) * 2.5

                    '-- T. de compromisso.........................................................................................
                    sbComentario.Append(vbNewLine & "* Período aquisitivo: " & repAqFerias.DataAnoAq_AqF.Year.ToString & " - Alterado" & vbNewLine)

                    sbComentario.Append("Parametrizações anteriores:            Parametrizações atuais:" & vbNewLine)

                    strLine = LSet("Dias pendentes: " & repAqFerias.QtdeDiasPend_AqF.ToString, 18) & Space(21) & infoAqFerias.QtdeDiasPend_AqF.ToString

                    sbComentario.Append(strLine & vbNewLine)


                    'Gravar..
                    uucCalculoFolha.AlteraAqFerias(infoAqFerias)


                End If

                repLicFuncPerdaAqFeriasAgrupada.MoveNext()
            Next

            'Criar comentário
            uuoAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, chave, sbComentario.ToString, DateTime.Now, strUsuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            ' The loop has moved past the last row, so the cursor goes back to the first before
            ' the key is read.
            repLicFuncPerdaAqFeriasAgrupada.DefaultView.MoveFirst()

            ' Deletion comes last. If any earlier step throws, the exception is rethrown and the
            ' loss records are kept.
            ExcluindoLicFuncPerdaAqFerias(repLicFuncPerdaAqFeriasAgrupada.NumCapRH_LfPAqF, repLicFuncPerdaAqFeriasAgrupada.DtBaseFeriasAnt_LfPAqF)

        Catch ex As Exception
            Throw
        End Try

    End Sub
    Private Sub ExcluindoLicFuncPerdaAqFerias(ByVal intNumCapRh As Integer, ByVal dtmDataBaseAnterior As Date)
        Try

            Dim uucCalculoFolha As New GerCalculoFolha
            Dim repLicFuncPerdaAqFerias As New UAU.Repositorio.LicFuncPerdaAqFerias
            Dim infoLicFuncPerdaAqFerias As New UAU.Repositorio.LicFuncPerdaAqFeriasInfo
            Dim intControleConta As Integer


            infoLicFuncPerdaAqFerias.DtBaseFeriasAnt_LfPAqF = dtmDataBaseAnterior
            infoLicFuncPerdaAqFerias.NumCapRH_LfPAqF = intNumCapRh

            repLicFuncPerdaAqFerias = uucCalculoFolha.RetornarLicFuncPerdaAqFeriasPorFuncionarioDtBase(infoLicFuncPerdaAqFerias)


            'Excluir todos os registros da tabela LicFuncPerdaAqFerias para DtBaseFeriasAnt_LfPAqF e NumCapRH selecionados
            For intControleConta = 0 To repLicFuncPerdaAqFerias.RowCount - 1
                ' Each row becomes its own info object before deletion.
                infoLicFuncPerdaAqFerias = repLicFuncPerdaAqFerias.GetInfoData

                'Excluir...
                uucCalculoFolha.ExcluirLicFuncPerdaAqFerias(infoLicFuncPerdaAqFerias)
                repLicFuncPerdaAqFerias.MoveNext()

            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' True when a definitive collective vacation starts the day after its period ends, or ends
    ''' that period's end date plus the uncounted days. A missing count is treated as 0.
    ''' </summary>
    Public Function FERIAS_VerificarQuebraDePeriodo(ByVal intNumCapRh As Integer, ByVal dtmAnoAquisicao As DateTime, ByVal intNumFer As Integer) As Boolean

        Try

            Dim strSql As New StringBuilder
            Dim rec As New UAUADODB.Recordset

            Dim repFerias As New UAU.Repositorio.Ferias


            With strSql
                .AppendLine(" SELECT 1 FROM Ferias ")
                .AppendLine(" INNER JOIN AqFerias ON NumCapRH_AqF = NumCapRH_Fer AND DataAnoAq_AqF = DataAnoAq_Fer ")
                .AppendLine(" WHERE FeriasDefinit_Fer <> 0 AND Coletiva_Fer <> 0 ")
                .AppendLine(" AND NumCapRH_Fer = " & intNumCapRh)
                ' 01/01/1900 means "all acquisition years" and a vacation number of 0 means "all
                ' vacations". The string converts to a date the same way in day-first and
                ' month-first cultures.
                If dtmAnoAquisicao <> "01/01/1900" Then
                    .AppendLine(" AND DataAnoAq_Fer = " & FormatarDataBD(dtmAnoAquisicao))
                End If
                If intNumFer <> 0 Then
                    .AppendLine(" AND NumFer_Fer = " & intNumFer)
                End If
                .AppendLine(" AND (DATEADD(DAY, 1, DataFim_AqF) = DataInicio_Fer OR DATEADD(DAY, COALESCE(QtdeDiasNConsiderados_fer, 0), DataFim_AqF) =  DataFimFerias_Fer) ")
            End With

            rec = repFerias.LoadSqlRecordset(strSql.ToString)

            Return Not rec.EOF

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same test, restricted to acquisition years strictly after the given one, for any vacation
    ''' number.
    ''' </summary>
    Public Function FERIAS_VerificarQuebraDePeriodoPosteriorADtBaseInformada(ByVal intNumCapRh As Integer, ByVal dtmAnoAquisicao As DateTime) As Boolean

        Try

            Dim strSql As New StringBuilder
            Dim rec As New UAUADODB.Recordset

            Dim repFerias As New UAU.Repositorio.Ferias


            With strSql
                .AppendLine(" SELECT NULL FROM Ferias ")
                .AppendLine(" INNER JOIN AqFerias ON NumCapRH_AqF = NumCapRH_Fer AND DataAnoAq_AqF = DataAnoAq_Fer ")
                .AppendLine(" WHERE FeriasDefinit_Fer <> 0 AND Coletiva_Fer <> 0 ")
                .AppendLine(" AND NumCapRH_Fer = " & intNumCapRh)
                .AppendLine(" AND DataAnoAq_Fer > " & FormatarDataBD(dtmAnoAquisicao))
                .AppendLine(" AND (DATEADD(DAY, 1, DataFim_AqF) = DataInicio_Fer OR DATEADD(DAY, COALESCE(QtdeDiasNConsiderados_fer, 0), DataFim_AqF) =  DataFimFerias_Fer) ")

            End With

            rec = repFerias.LoadSqlRecordset(strSql.ToString)

            Return Not rec.EOF

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Moves each later period into consecutive one-year slots after DataFim. Example: DataFim
    ''' 19/06/2006 gives 20/06/2006 to 19/06/2007, then 20/06/2007 to 19/06/2008. Returns note lines
    ''' for the caller to log.
    ''' </summary>
    Public Function FERIAS_AlterarPeriodoAqFeriasPosteriores(ByVal NumCapRH As Int32, ByVal DataAnoAqFer As DateTime, ByVal DataFim As DateTime) As String

        Try

            Dim repAqFerias As New UAU.Repositorio.AqFerias
            Dim uucCalculoFolha As New GerCalculoFolha
            Dim intControleConta As Integer
            Dim strComentario As New StringBuilder
            Dim infoAqFerias As New AqFeriasInfo


            repAqFerias = uucCalculoFolha.RetornarSeExisteAqFeriasPosteriorAPeriodoInformado(NumCapRH, DataAnoAqFer)

            For intControleConta = 0 To repAqFerias.RowCount - 1

                infoAqFerias = repAqFerias.GetInfoData
                ' The row index is the year offset, so rows must come in period order or the slots
                ' get swapped.
                infoAqFerias.DataIni_AqF = Microsoft.VisualBasic.DateAdd(DateInterval.Year, intControleConta, Microsoft.VisualBasic.DateAdd(DateInterval.Day, 1, DataFim))
                infoAqFerias.DataFim_AqF = Microsoft.VisualBasic.DateAdd(DateInterval.Year, intControleConta + 1, DataFim)
                ' Only pending days are recalculated here; the stored total is kept.
                infoAqFerias.QtdeDiasPend_AqF = uucCalculoFolha.RetornarQtdeDiasPendenteNoPeriodoAqFerias(infoAqFerias.DataIni_AqF, infoAqFerias.DataFim_AqF, repAqFerias.NumCapRH_AqF, repAqFerias.DataAnoAq_AqF)

                '-- T. de compromisso.........................................................................................
                strComentario.Append(vbNewLine & "* Período aquisitivo: " & repAqFerias.DataAnoAq_AqF.Year.ToString & " - Alterado" & vbNewLine)

                strComentario.Append("Parametrizações anteriores:            Parametrizações atuais:" & vbNewLine)

                ' The old dates come from repAqFerias before AlteraAqFerias saves the new ones.
                Dim strLine As String = LSet("Data início: " & repAqFerias.DataIni_AqF.ToShortDateString, 24) & Space(15) & infoAqFerias.DataIni_AqF.ToShortDateString

                strComentario.Append(strLine & vbNewLine)

                strLine = LSet("Data término: " & repAqFerias.DataFim_AqF.ToShortDateString, 24) & Space(15) & infoAqFerias.DataFim_AqF.ToShortDateString()

                strComentario.Append(strLine & vbNewLine & vbNewLine)

                'Gravar..
                uucCalculoFolha.AlteraAqFerias(infoAqFerias)

                repAqFerias.MoveNext()

            Next

            Return strComentario.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Sub InserirAdiantamentoQuinz(ByVal infoAdiant As UAU.Repositorio.AdiantamentoQuinzInfo)

        Dim repAdiant As New UAU.Repositorio.AdiantamentoQuinz

        Try

            repAdiant.Insert(infoAdiant)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub AlteraAdiantamentoQuinz(ByVal infoAdiant As UAU.Repositorio.AdiantamentoQuinzInfo)

        Dim repAdiant As New UAU.Repositorio.AdiantamentoQuinz

        Try

            'Gravar as alterações no BD
            repAdiant.Alter(infoAdiant)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#End Region 'Relatórios


End Class
