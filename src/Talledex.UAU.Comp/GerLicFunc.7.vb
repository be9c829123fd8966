' Counts the days of a pay period that an employee spent on leave, split into the stretch the
' employer pays and the stretch after it, and builds a SQL script that counts 13th-salary months
' lost to leave. Both day counters load the overlapping leave rows through
' RetornarAfastamentosPorPeriodoPorFuncionario, in DataIni_LF and Num_LF order. They walk the rows
' once, clip each leave to the period, and hand the clipped dates to
' CalcularDiasUteisOuMesComercialPorAfastamento. That method either delegates to GerTipoVencimento
' for working days or counts calendar days, with an optional 30-day commercial-month adjustment.
' The split point is DataIni_LF plus DiasIden_MotL, moved earlier by the days already paid on a
' linked previous leave, so the employer stretch ends the day before the INSS stretch begins. The
' script builder only emits text, and FormatarListaNumerosSQL reduces the motive list to plain
' integers before it goes into an IN clause.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.Repositorio

Partial Public Class GerLicFunc
    Implements IDisposable

#Region "Declaração de Variáveis e tipos de dados"
#End Region

#Region "Metodos Publicos"

    '*******************************************************************************************************************
    '*******************************************************************************************************************
    '******************* As Funções sem Parâmetros somente pode ser utilizada dentro do UAU *************************
    '********************* as Funções com Parâmetros pode ser utilizada no UAU e em outros projetos ********************
    '******************************** Regras com Banco de Horas incluso no Cálculo *************************************
    '*******************************************************************************************************************
    '*******************************************************************************************************************
    '============================================================================================
    'Função           : RetornaDiasNaoTrabalhadosPorAfastamento_INSS
    'Objetivo         : Função que fará busca de dias não trabalhados por afastamento de INSS
    '                 : conforme os parâmetros fornecidos
    'Criação          : 30/01/2014
    '============================================================================================
    Public Function RetornarDiasNaoTrabalhadosPorAfastamento_INSS(ByVal NumCapRH As Integer,
                                                                  ByVal dtInicioPeriodo As Date,
                                                                  ByVal dtFimPeriodo As Date,
                                                                  ByVal Empresa As Integer,
                                                                  ByVal Obra As String,
                                                                  ByVal DiasUteis As Boolean,
                                                                  ByVal SabadoUtil As Boolean,
                                                                  Optional ByVal MesComercial As Boolean = False,
                                                                  Optional ByVal bValidarPerdaFerias As Boolean = False,
                                                                  Optional ByVal bAlterouDataDeRetorno As Boolean = False) As Integer

        ' Sums, over every leave that overlaps the period, the days from the end of the
        ' employer-paid part up to the return date or the period end. bValidarPerdaFerias is
        ' passed on as the DescontaFerias filter, so when it is True only motives with
        ' DescontaFerias_MotL = 1 are counted. Any database or conversion error is rethrown to the
        ' caller unchanged.
        Try

            ' The new instance is replaced by the repository result below; the loop reads it
            ' through its current-row properties and advances it with MoveNext.
            Dim tabAfastamentos As New LicFunc
            ' A separate GerLicFunc instance is used to call RetornaDiasAfasPagoEmpresa for the
            ' linked previous leave of each row.
            Dim objGerLicFunc As New UAU.Comp.GerLicFunc
            Dim objGerTipoVencimento As New UAU.Comp.GerTipoVencimento
            ' QtdDias holds the count for one leave, while DiasFolgaPagosNaoTrabalhado is the
            ' running total and starts at the Integer default of 0.
            Dim QtdDias As Integer = 0
            ' Employer-paid days of the linked previous leave, used as a negative day offset on
            ' the INSS start date.
            Dim QtdeDepAuxMat As Double
            Dim DiasFolgaPagosNaoTrabalhado As Integer

            '============================================================================================
            'Fazer a consulta no FUNC04 trazendo todas os dados de dias não trabalhados
            'cujo o período seja entre a data inicial e a final
            '============================================================================================
            tabAfastamentos = RetornarAfastamentosPorPeriodoPorFuncionario(NumCapRH,
                                                                           dtInicioPeriodo,
                                                                           dtFimPeriodo,
                                                                           bValidarPerdaFerias,
                                                                           "",
                                                                           False,
                                                                           "")

            '============================================================================================
            'Fazer um contador e inicia o loop 
            'LOOP
            '============================================================================================
            If tabAfastamentos.RowCount > 0 Then
                ' iCont only bounds the loop and identifies the last row; the row actually read is
                ' whatever MoveNext has reached.
                Dim iCont As Integer
                Dim dtInicioAfastamento As Date
                Dim dtFimAfastamento As Date
                With tabAfastamentos
                    For iCont = 1 To .RowCount

                        '============================================================================================
                        'CALCULAR A DATA INICIAL 
                        '             DATA INICIAL = CAMPO DE INICIO E PERIODO NO FUNC04
                        '============================================================================================
                        dtInicioAfastamento = DateAdd(DateInterval.Day, tabAfastamentos.GetColumn("DiasIden_MotL"), tabAfastamentos.DataIni_LF)

                        '============================================================================================
                        '============================================================================================
                        'SE DATA INICIAL < DATA INICIAL DO FUNC04
                        '             A DATA INICIAL PASSARA A SER A DATA INICIAL DO FUNC04 CORRESPONDENTE NO LOOP
                        '============================================================================================
                        If dtInicioAfastamento < dtInicioPeriodo Then
                            ' The INSS start is DataIni_LF plus DiasIden_MotL. It is clipped so
                            ' days before the period are not counted: with a period starting Jan
                            ' 1, a leave reaching INSS on Dec 28 is counted from Jan 1.
                            dtInicioAfastamento = dtInicioPeriodo
                        End If

                        '============================================================================================
                        '============================================================================================
                        'CALCULAR DATA INICIAL
                        'IF ( POSSUI ANTERIOR ) THEN 
                        '     DATA INICIAL 
                        '          = DATA INICIAL  
                        '              - QTDE DE DIAS PAGOS PELA EMPRESA DO AFASTAMENTO ANTERIO 
                        '              ( BUSCADA DA RN EM CIMA )
                        '              - ID MOTIVO LICENCA ANTERIOR * -1 + 1
                        '============================================================================================
                        If tabAfastamentos.NumAnt_LF <> 0 Then
                            'CALCULO DE DATA INICIAL
                            QtdeDepAuxMat = objGerLicFunc.RetornaDiasAfasPagoEmpresa(CInt(tabAfastamentos.GetColumn("NumCapRhAnt_LF")), CInt(tabAfastamentos.GetColumn("NumAnt_LF")), CInt(tabAfastamentos.GetColumn("NumMotAnt_LF")))
                            ' Moves the INSS start earlier by the days the employer already paid
                            ' on the linked previous leave. For DataIni_LF Jan 10, DiasIden_MotL
                            ' 15 and 5 days paid before, the start goes from Jan 25 to Jan 20.
                            dtInicioAfastamento = DateAdd(DateInterval.Day, QtdeDepAuxMat * -1, dtInicioAfastamento)
                            'SE DATA INICIAL < DATA INICIAL DO FUNC04
                            '     A DATA INICIAL PASSARA A SER A DATA INICIAL DO FUNC04 CORRESPONDENTE NO LOOP
                            If dtInicioAfastamento < dtInicioPeriodo Then
                                ' A second clip is needed because the subtraction above can push a
                                ' start that was already at the period start back before it.
                                dtInicioAfastamento = dtInicioPeriodo
                            End If
                        End If


                        '============================================================================================
                        '============================================================================================
                        'CALCULAR DATA FINAL
                        'IF (nRetorno = vbNullDate ) THEN                                               '=vbNullDate
                        '     SE O AFASTAMENTO NÃO CONTEM NENHUM OBJETO, ESTA EM ABERTO, DEVEMOS PEGAR DATA FINAL DO PERIODO DO FUNC04
                        '    DATA FINAL = DATA FINAL CONSULTA PERIODO FUNC04
                        'IF (nRetorno > DATA FINAL DO FUNC04 ) THEN
                        '    DATA FINAL = DATA FINAL CONSULTA PERIODO FUNC04
                        'ELSE
                        '    DATA FINAL =  DATA RETORNO
                        '============================================================================================
                        If tabAfastamentos.DataRet_LF = Date.MinValue Then
                            ' Date.MinValue is treated as a leave with no return date yet, so it
                            ' runs to the period end.
                            dtFimAfastamento = dtFimPeriodo

                        ElseIf tabAfastamentos.DataRet_LF > dtFimPeriodo Then
                            ' A return after the period is cut at the period end.
                            dtFimAfastamento = dtFimPeriodo

                        Else
                            ' A return date inside the period is used as the last counted day; the
                            ' day count adds 1, so that date itself is included.
                            dtFimAfastamento = tabAfastamentos.DataRet_LF

                        End If

                        '============================================================================================
                        'se DATA RETORNO NO FUNC04 MOSTRA SE DATA RETORNO NO LICFUNC FOI EDITADO EM RETORNO ANTECIPADO 
                        '============================================================================================
                        If bAlterouDataDeRetorno Then
                            ' Only the last row, which has the latest DataIni_LF in the query
                            ' order, is stretched to the period end when the caller flags an
                            ' edited return date.
                            If iCont = tabAfastamentos.RowCount Then '---> verifica se é a ultima linha da consulta
                                dtFimAfastamento = dtFimPeriodo
                            End If
                        End If

                        ' If the period starts and ends in different months, the commercial-month
                        ' rule is switched off. MesComercial is ByVal, so this only affects this
                        ' call. Once False it stays False for the rows that follow.
                        If (RetornaInicioFimMes(TipoDataRetorno.InicioMes, dtInicioPeriodo) <> RetornaInicioFimMes(TipoDataRetorno.InicioMes, dtFimPeriodo)) Then
                            MesComercial = False
                        End If

                        ' For example, a start of Jan 20, an end of Jan 31, calendar mode and no
                        ' commercial month give 11 + 1 = 12 days.
                        QtdDias = CalcularDiasUteisOuMesComercialPorAfastamento(dtInicioAfastamento, dtFimAfastamento, Empresa, Obra, DiasUteis, SabadoUtil, MesComercial)

                        ' A start after the end gives a negative count in calendar mode. For
                        ' example, a leave returning Jan 20 with an INSS start of Jan 25 gives
                        ' DateDiff -5 + 1 = -4. Such a count is zeroed here rather than reducing
                        ' the total.
                        If QtdDias < 0 Then
                            QtdDias = 0
                        End If

                        DiasFolgaPagosNaoTrabalhado = DiasFolgaPagosNaoTrabalhado + QtdDias

                        ' MoveNext must stay at the end of the body; without it every iteration
                        ' would read the first row again.
                        tabAfastamentos.MoveNext()
                    Next
                End With
            Else
                ' No overlapping leave means no days.
                DiasFolgaPagosNaoTrabalhado = 0
            End If

            ' Assigning to the function name sets the return value.
            RetornarDiasNaoTrabalhadosPorAfastamento_INSS = DiasFolgaPagosNaoTrabalhado

        Catch ex As Exception
            ' Throw without an argument keeps the original stack trace for the caller.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums, over the overlapping leaves, the employer-paid days inside the period. The count runs
    ''' from DataIni_LF for DiasIden_MotL days, less the days already paid on a linked previous
    ''' leave, and is cut at the period end and at the return date. Unlike the INSS counter, it
    ''' never filters by DescontaFerias and has no last-row stretch.
    ''' </summary>
    Public Function RetornarDiasNaoTrabalhadosPorAfastamento_Empresa(ByVal NumCapRH As Integer,
                                                                     ByVal dtInicioPeriodo As Date,
                                                                     ByVal dtFimPeriodo As Date,
                                                                     ByVal Empresa As Integer,
                                                                     ByVal Obra As String,
                                                                     ByVal DiasUteis As Boolean,
                                                                     ByVal SabadoUtil As Boolean,
                                                                     Optional ByVal MesComercial As Boolean = False) As Integer

        Try

            Dim tabAfastamentos As New LicFunc
            Dim objGerLicFunc As New UAU.Comp.GerLicFunc

            Dim QtdDias As Integer = 0
            Dim DiasFolgaPagosNaoTrabalhado As Integer

            '============================================================================================
            'Fazer a consulta no FUNC04 trazendo todas os dados de dias não trabalhados
            'cujo o período seja entre a data inicial e a final
            '============================================================================================
            tabAfastamentos = RetornarAfastamentosPorPeriodoPorFuncionario(NumCapRH, dtInicioPeriodo, dtFimPeriodo, False, "", False, "")

            '============================================================================================
            'Fazer um contador e inicia o loop 
            'LOOP
            '============================================================================================
            If tabAfastamentos.RowCount > 0 Then
                Dim iCont As Integer
                Dim dtInicioAfastamento As Date
                Dim dtFimAfastamento As Date
                ' Employer-paid days of the linked previous leave, subtracted from this leave's
                ' own allowance.
                Dim QtdeDepAux As Double
                With tabAfastamentos
                    For iCont = 1 To .RowCount

                        '============================================================================================
                        'CALCULAR A DATA INICIAL 
                        '             DATA INICIAL = CAMPO DE INICIO E PERIODO NO FUNC04
                        '============================================================================================
                        dtInicioAfastamento = .DataIni_LF

                        '============================================================================================
                        '============================================================================================
                        'SE DATA INICIAL < DATA INICIAL DO FUNC04
                        '             A DATA INICIAL PASSARA A SER A DATA INICIAL DO FUNC04 CORRESPONDENTE NO LOOP
                        '============================================================================================
                        If dtInicioAfastamento < dtInicioPeriodo Then
                            ' Only the counting start is clipped; the end below is still computed
                            ' from the raw DataIni_LF.
                            dtInicioAfastamento = dtInicioPeriodo
                        End If

                        '============================================================================================
                        'CALCULAR A QTDE DE DIAS PAGOS PELA EMPRESA DO AFASTAMENTO ANTERIORES (SE HOUVER AFASTAMENTO ANTERIOR ) 
                        'IF VarDiaIniJT < periodo Then anterior ( usar a DATA INICIAL CALCULADA ACIMA, pq pode ser que ainda seja menor q o inicio do periodo do FUNC04 anterior)
                        '    CONTINUAR O CALCULO DO PARAGRAFO ACIMA AO ENCONTRAR ANTERIOR
                        '============================================================================================
                        QtdeDepAux = 0
                        ' QtdeDepAux is reset to 0 just above for every row, so a leave without a
                        ' previous link (NumAnt_LF = 0) keeps its full DiasIden_MotL and does not
                        ' inherit the value from an earlier row.
                        If tabAfastamentos.NumAnt_LF <> 0 Then
                            QtdeDepAux = objGerLicFunc.RetornaDiasAfasPagoEmpresa(CInt(tabAfastamentos.GetColumn("NumCapRhAnt_LF")), CInt(tabAfastamentos.GetColumn("NumAnt_LF")), CInt(tabAfastamentos.GetColumn("NumMotAnt_LF")))

                        End If

                        '============================================================================================
                        'CALCULAR DATA FINAL 
                        '              DATA FINAL = DATA INICIAL + ID MOTIVO LICENCA * -1 + 1 
                        '============================================================================================
                        dtFimAfastamento = DateAdd(DateInterval.Day, tabAfastamentos.GetColumn("DiasIden_MotL") - QtdeDepAux - 1, tabAfastamentos.DataIni_LF)

                        '============================================================================================
                        'SE DATA FINAL > DATA FINAL DA CONSULTA DO FUNC04
                        '              A DATA FINAL PASSERA A SER A DATA FINAL DA CONSULTA DO FUNC04 CORRESPONDENRE NO LOOP
                        '============================================================================================
                        If dtFimAfastamento > dtFimPeriodo Then
                            ' The end was taken as DataIni_LF + DiasIden_MotL - QtdeDepAux - 1.
                            ' For Jan 10, 15 days and 5 already paid, that is Jan 19, the day
                            ' before the INSS counter starts on Jan 20. An end past the period is
                            ' cut here.
                            dtFimAfastamento = dtFimPeriodo
                        End If


                        '============================================================================================
                        '============================================================================================
                        'IF ( DATA RETORNO < > VBNUllDate ) Then
                        'SE DATA FINAL > DATA RETORNO 
                        '              A DATA RETORNO PASSARA A SER A DATA FINAL
                        'End If
                        '============================================================================================
                        If tabAfastamentos.DataRet_LF <> Date.MinValue AndAlso dtFimAfastamento > tabAfastamentos.DataRet_LF Then
                            ' An early return, recorded in DataRet_LF, shortens the employer
                            ' stretch; an open leave (Date.MinValue) leaves it as computed.
                            dtFimAfastamento = tabAfastamentos.DataRet_LF
                        End If

                        ' Same rule as in the INSS counter: a period that spans two months is
                        ' never counted as a commercial month.
                        If (RetornaInicioFimMes(TipoDataRetorno.InicioMes, dtInicioPeriodo) <> RetornaInicioFimMes(TipoDataRetorno.InicioMes, dtFimPeriodo)) Then
                            MesComercial = False
                        End If

                        QtdDias = CalcularDiasUteisOuMesComercialPorAfastamento(dtInicioAfastamento, dtFimAfastamento, Empresa, Obra, DiasUteis, SabadoUtil, MesComercial)

                        ' If the previous leave used up the allowance, the end falls before the
                        ' start. For DataIni_LF Jan 10, 10 days and 12 already paid, the end is
                        ' Jan 7, and DateDiff -3 + 1 = -2 is zeroed here.
                        If QtdDias < 0 Then
                            QtdDias = 0
                        End If

                        DiasFolgaPagosNaoTrabalhado = DiasFolgaPagosNaoTrabalhado + QtdDias

                        tabAfastamentos.MoveNext()
                    Next
                End With
            Else
                DiasFolgaPagosNaoTrabalhado = 0
            End If

            Return DiasFolgaPagosNaoTrabalhado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns one clipped leave into a day count, used by both counters. It returns working days via
    ''' GerTipoVencimento when DiasUteis is set, otherwise inclusive calendar days, optionally
    ''' treating month ends as day 30.
    ''' </summary>
    Private Function CalcularDiasUteisOuMesComercialPorAfastamento(ByVal dtInicioAfastamento As Date,
                                                                   ByVal dtFimAfastamento As Date,
                                                                   ByVal Empresa As Integer,
                                                                   ByVal Obra As String,
                                                                   ByVal DiasUteis As Boolean,
                                                                   ByVal SabadoUtil As Boolean,
                                                                   Optional ByVal MesComercial As Boolean = False) As Integer
        Try

            Dim objGerTipoVencimento As New UAU.Comp.GerTipoVencimento

            If DiasUteis Then
                ' Working-day mode ignores MesComercial entirely; the range, the Empresa and Obra
                ' values and SabadoUtil are passed straight to RetornarQtdeDiaUtil.
                Return objGerTipoVencimento.RetornarQtdeDiaUtil(dtInicioAfastamento, dtFimAfastamento, Empresa, Obra, SabadoUtil)
            Else
                If MesComercial Then
                    ' Under the commercial month an end on day 31 is pulled back one day, so Jan 1
                    ' to Jan 31 counts 30 and Jan 15 to Jan 31 counts 16.
                    If Day(dtFimAfastamento) = 31 Then
                        dtFimAfastamento = DateAdd("D", -1, dtFimAfastamento)
                    ElseIf Month(dtFimAfastamento) = 2 And
                           RetornaInicioFimMes(TipoDataRetorno.FinalMes, dtFimAfastamento) = dtFimAfastamento And
                           RetornaInicioFimMes(TipoDataRetorno.FinalMes, dtInicioAfastamento) <> dtInicioAfastamento Then
                        ' A February end that matches the FinalMes value of RetornaInicioFimMes,
                        ' with a start that does not match its own, is pushed forward. It moves 1
                        ' day when QuantosDiasTemOMes gives 29, else 2. So Feb 1 to Feb 28 ends on
                        ' Mar 2 (29 + 1 = 30), and Feb 1 to Feb 29 ends on Mar 1 (29 + 1 = 30).
                        ' The And operators evaluate all three tests.
                        dtFimAfastamento = DateAdd("D", IIf(QuantosDiasTemOMes(dtFimAfastamento) = 29, 1, 2), dtFimAfastamento)
                    End If
                End If
                ' The count is inclusive of both ends, so a leave starting and ending on the same
                ' day counts 1.
                Return DateDiff(DateInterval.Day, dtInicioAfastamento, dtFimAfastamento) + 1
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Metodos Privados"

    ''' <summary>
    ''' Loads the employee's leaves that overlap the search window, joined to their motive,
    ''' excluding FeriasESocial motives. Optional filters cover DescontaFerias, 13th salary, motive
    ''' number and CID code. Callers read the rows through the returned repository's current-row
    ''' properties and GetColumn.
    ''' </summary>
    Public Function RetornarAfastamentosPorPeriodoPorFuncionario(ByVal NumCapRH As String,
                                                                 ByVal dtInicioBusca As Date,
                                                                 ByVal dtFimBusca As Date,
                                                                 ByVal DescontaFerias As Boolean,
                                                                 ByVal NumMotivoLicenca As String,
                                                                 ByVal Desconta13 As Boolean,
                                                                 Optional ByVal CodCid As String = "") As Repositorio.LicFunc
        Try

            Dim oLicFunc As New Repositorio.LicFunc
            With oLicFunc

                ' These columns are the ones both counters read, including the link to a previous
                ' leave (NumAnt_LF, NumCapRhAnt_LF, NumMotAnt_LF).
                .Query.AddResultColumn("NumCapRH_LF")
                .Query.AddResultColumn("Num_LF")
                .Query.AddResultColumn("NumMot_LF")
                .Query.AddResultColumn("QtdeDiasEmpresa_LF")
                .Query.AddResultColumn("DataIni_LF")
                .Query.AddResultColumn("DataRet_LF")
                .Query.AddResultColumn("DiasIden_MotL")
                .Query.AddResultColumn("Num_MotL")
                .Query.AddResultColumn("NumAnt_LF")
                .Query.AddResultColumn("NumCapRhAnt_LF")
                .Query.AddResultColumn("NumMotAnt_LF")

                ' The inner join drops any leave whose NumMot_LF has no MotivoLic row, and it
                ' supplies DiasIden_MotL and the motive flags used in the filters.
                .Joins.Add("MotivoLic", DAL.JoinParameter.enumJoinType.Inner)
                .Joins("MotivoLic").NumMot_LF.JoinColumn = "NumMot_MotL"

                ' Callers pass an Integer, and with Option Strict Off it is converted to the
                ' String parameter before being matched with LIKE.
                .Where.NumCapRH_LF.Operator = WhereParameter.Operand.LIKE_
                .Where.NumCapRH_LF.Value = NumCapRH
                .Where.NumCapRH_LF.UseParameter = False

                ' The parenthesized block keeps a leave if its return falls in the window, if its
                ' start falls in the window, or if it started by the window end and is still open
                ' or returned on or after the window start.
                .Query.AddConjunction(WhereParameter.Conj.AND_)
                .Query.OpenParenthesis()
                .Query.OpenParenthesis()
                .Where.DataRet_LF.BetweenBeginValue = dtInicioBusca
                .Where.DataRet_LF.BetweenEndValue = dtFimBusca
                .Where.DataRet_LF.Operator = WhereParameter.Operand.Entre
                .Query.CloseParenthesis()
                .Where.DataIni_LF.Conjuction = WhereParameter.Conj.OR_
                .Where.DataIni_LF.BetweenBeginValue = dtInicioBusca
                .Where.DataIni_LF.BetweenEndValue = dtFimBusca
                .Where.DataIni_LF.Operator = WhereParameter.Operand.Entre

                .Query.AddConjunction(WhereParameter.Conj.OR_)
                .Query.OpenParenthesis()

                Dim Param As New WhereParameter("DataIni_LF", LicFunc.Parameters.DataIni_LF, Operand.Menor_igual)
                Param.Value = dtFimBusca
                .Query.AddWhereParemeter(Param)

                .Query.AddConjunction(WhereParameter.Conj.AND_)
                .Query.OpenParenthesis()

                ' The parameter is built with Igual and then switched to Is_Null, so it needs no
                ' value.
                Param = New WhereParameter("DataRet_LF", LicFunc.Parameters.DataRet_LF, Operand.Igual)
                Param.Operator = Operand.Is_Null
                .Query.AddWhereParemeter(Param)

                Param = New WhereParameter("DataRet_LF", LicFunc.Parameters.DataRet_LF, Operand.Maior_igual)
                Param.Conjuction = Conj.OR_
                Param.Value = dtInicioBusca
                .Query.AddWhereParemeter(Param)

                .Query.CloseParenthesis()
                .Query.CloseParenthesis()
                .Query.CloseParenthesis()
                ' FeriasESocial motives are always excluded, whatever the other filters.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "CodMotAfast_MotL", SqlDbType.Int, WhereParameter.Operand.DIFERENTE, EnumMotivoAfastamento.FeriasESocial.Codigo)

                ' Set from bValidarPerdaFerias by the INSS counter and always False from the
                ' employer counter.
                If DescontaFerias Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "DescontaFerias_MotL", SqlDbType.SmallInt, WhereParameter.Operand.Igual, 1)
                End If

                If Desconta13 Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "DecTerc_MotL", SqlDbType.SmallInt, WhereParameter.Operand.Igual, 1)
                End If

                ' An empty motive number or CID code adds no filter, so all motives or codes are
                ' returned.
                If NumMotivoLicenca <> "" Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Num_MotL", SqlDbType.SmallInt, WhereParameter.Operand.LIKE_, NumMotivoLicenca)
                    .Where.NumCapRH_LF.UseParameter = False
                End If

                If CodCid <> "" Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "CodCID_LF", SqlDbType.VarChar, WhereParameter.Operand.LIKE_, CodCid)
                End If

                ' The order by start date, then number, is what the INSS counter relies on when it
                ' treats the last row as the latest leave.
                .Query.AddOrderBy("DataIni_LF", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("Num_LF", WhereParameter.Dir.ASC)


                ' Load runs the built query; the repository is returned with its rows loaded and
                ' positioned for reading.
                .Query.Load("AND")
            End With

            Return oLicFunc

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "QueryBD"

    ''' <summary>
    ''' Returns, without running it, a SQL script that yields one value, AvosPerdidos. It gives the
    ''' number of months in the period where the days covered by INSS leave (after the employer
    ''' days) leave fewer than 15 days of the month, counting only 13th-salary motives in
    ''' NumMotivoLicenca.
    ''' </summary>
    Public Function ScriptQtdeAvos13PerdidosPorAfastamentoNoPeriodo(NumCapRh As Integer, DataInicioPeriodo As Date, DataFinalPeriodo As Date, NumMotivoLicenca As String) As String
        Try

            Dim script As New StringBuilder
            Dim Convert As New ConversaoDatas
            Dim objGerCalculoFolha As New UAU.Comp.GerCalculoFolha

            ' Outer level. It counts a month as lost when its length minus its INSS days is below
            ' 15, so a 30-day month with 20 INSS days is lost and one with 15 is not. ISNULL turns
            ' "no rows" into 0.
            script.AppendLine("SELECT ISNULL(SUM(CASE WHEN DAY(TabTotalAvosPerdidos.UltimoDiaDoMesDeReferencia) - TabTotalAvosPerdidos.DiasPeloINSS < 15 THEN 1 ELSE 0 END), 0) AvosPerdidos")
            script.AppendLine(" FROM(SELECT DISTINCT SUM(CASE WHEN INICIO_INSS > FIM_INSS ")
            script.AppendLine("	               THEN 0")
            script.AppendLine("		           ELSE DATEDIFF(DAY, CASE WHEN MesReferencia > PrimeiroDiaDoInicioINSS")
            script.AppendLine("		                                   THEN CASE WHEN tabDiasNaoTrab.DataRet_LF IS NULL")
            script.AppendLine("		                                             THEN UltimoDiaDoMesDeReferencia ")
            Script.AppendLine("                                                    ELSE CASE WHEN  MesReferencia > PrimeiroDiaDoInicioINSS")
            Script.AppendLine("                                                              THEN INICIO_INSS - (DATEDIFF(DAY, PrimeiroDiaDoInicioINSS, MesReferencia))")
            script.AppendLine("		                                             ELSE CASE WHEN tabDiasNaoTrab.DataRet_LF > UltimoDiaDoMesDeReferencia")
            script.AppendLine("		                                                       THEN UltimoDiaDoMesDeReferencia ")
            script.AppendLine("		                                                       ELSE tabDiasNaoTrab.DataRet_LF ")
            script.AppendLine("		                                                  END")
            script.AppendLine("		                                         END")
            script.AppendLine("		                                         END")
            script.AppendLine("		                                   ELSE INICIO_INSS")
            script.AppendLine("		                               END, ")
            script.AppendLine("		      FIM_INSS ) + 1 ")
            ' The window SUM with DISTINCT collapses all leave rows of the same month into one
            ' total of INSS days per UltimoDiaDoMesDeReferencia.
            script.AppendLine("		   END) OVER(PARTITION BY UltimoDiaDoMesDeReferencia) AS DiasPeloINSS, UltimoDiaDoMesDeReferencia")
            script.AppendLine("	   FROM (SELECT INICIO_INSS, FIM_INSS, MesReferencia, DataRet_LF ")
            ' The first-day-of-month expression comes from ConversaoDatas and is applied to
            ' INICIO_INSS as SQL text.
            script.AppendLine($"	               ,{Convert.RetornaSQLparaPrimeiroDiaMes("INICIO_INSS", False)} AS PrimeiroDiaDoInicioINSS ")
            script.AppendLine("	               ,UltimoDiaDoMesDeReferencia ")
            ' INICIO_INSS is the day after the employer days, but never before the month being
            ' examined. A leave from Jan 10 with 15 employer days starts INSS on Jan 25.
            script.AppendLine("	           FROM ( SELECT CASE WHEN (DataIni_LF + QtdeDiasEmpresa_LF) < MesReferencia")
            script.AppendLine("		                          THEN MesReferencia ")
            script.AppendLine("		                          ELSE (DataIni_LF + QtdeDiasEmpresa_LF) END AS  INICIO_INSS")
            ' FIM_INSS caps the return at the month's last day. A NULL return makes the comparison
            ' unknown, so an open leave also ends on that last day.
            script.AppendLine("		                    ,CASE WHEN DataRet_LF <= UltimoDiaDoMesDeReferencia")
            script.AppendLine("				                  THEN DataRet_LF")
            script.AppendLine("				                  ELSE UltimoDiaDoMesDeReferencia END AS FIM_INSS")
            script.AppendLine("		                    ,MesReferencia")
            script.AppendLine("		                    ,DataRet_LF")
            script.AppendLine("		                    ,UltimoDiaDoMesDeReferencia")
            script.AppendLine("		FROM(")
            script.AppendLine("			 SELECT LicFunc.DataIni_LF")
            script.AppendLine(" 				   ,LicFunc.DataRet_LF")
            ' A leave with QtdeDiasEmpresa_LF = 0 falls back to the motive's DiasIden_MotL as its
            ' employer days.
            script.AppendLine(" 				   ,CASE WHEN QtdeDiasEmpresa_LF = 0 ")
            script.AppendLine("				         THEN DiasIden_MotL ")
            script.AppendLine("				         ELSE QtdeDiasEmpresa_LF END AS QtdeDiasEmpresa_LF ")
            script.AppendLine("	               ,TabelaMeses.MesReferencia")
            script.AppendLine("	               ,TabelaMeses.UltimoDiaDoMesDeReferencia")
            script.AppendLine("			  FROM LicFunc")
            script.AppendLine("	    INNER JOIN MotivoLic On MotivoLic.NumMot_MotL = LicFunc.NumMot_LF")
            script.AppendLine("	    CROSS JOIN (")
            ' The cross join repeats each matching leave once per month of the period, which is
            ' what lets the outer levels count per month.
            script.AppendLine(objGerCalculoFolha.RetornaSQLTabelaMesesDoPeriodo(DataInicioPeriodo, DataFinalPeriodo, True))
            script.AppendLine("	               ) AS TabelaMeses")
            ' NumCapRh is an Integer, so only a number is written into the SQL text.
            script.AppendLine($"		     WHERE NumCapRH_LF = {NumCapRh}")
            script.AppendLine($"			   AND MotivoLic.CodMotAfast_MotL <> {EnumMotivoAfastamento.FeriasESocial.Codigo}")
            script.AppendLine("			   AND DecTerc_MotL = 1")
            ' The motive list goes through FormatarListaNumerosSQL, so the IN clause only ever
            ' receives comma-separated integers, or the method throws first.
            script.AppendLine($"			   AND Num_MotL IN ({FormatarListaNumerosSQL(NumMotivoLicenca)})")
            script.AppendLine("			   AND (")
            ' Dates go through FormatarDataBD. The third condition keeps leaves that started by
            ' the period end and are open or return on or after that end.
            script.AppendLine($"                   (LicFunc.DataRet_LF BETWEEN {FormatarDataBD(DataInicioPeriodo, False)} AND {FormatarDataBD(DataFinalPeriodo, False)})")
            script.AppendLine($"			          OR LicFunc.DataIni_LF BETWEEN {FormatarDataBD(DataInicioPeriodo, False)} AND {FormatarDataBD(DataFinalPeriodo, False)}")
            script.AppendLine($"			          Or (DataIni_LF <= {FormatarDataBD(DataFinalPeriodo, False)} AND (DataRet_LF IS NULL OR DataRet_LF >= {FormatarDataBD(DataFinalPeriodo, False)}))")
            script.AppendLine("                   )")
            script.AppendLine("			) AS LicencaFunc")
            script.AppendLine("	)AS TAB)AS tabDiasNaoTrab) AS TabTotalAvosPerdidos")

            Return script.ToString()

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds a comma-separated list as integers in invariant form; for example " 3, 07" becomes
    ''' "3,7". Duplicates are kept, and a leading sign is accepted.
    ''' </summary>
    Private Function FormatarListaNumerosSQL(ByVal Lista As String) As String
        ' Nothing is treated as an empty string. That splits into one empty item, which fails to
        ' parse, so an empty or missing list throws.
        Dim itens As String() = If(Lista, "").Split(","c)
        For i As Integer = 0 To itens.Length - 1
            Dim numero As Integer
            ' Any item that is not a whole number within Integer range, including an empty item
            ' from a stray comma, raises ArgumentException naming Lista.
            If Not Integer.TryParse(itens(i).Trim(), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, numero) Then
                Throw New ArgumentException("Lista de motivos de licença inválida.", NameOf(Lista))
            End If
            itens(i) = numero.ToString(Globalization.CultureInfo.InvariantCulture)
        Next
        Return String.Join(",", itens)
    End Function

#End Region

End Class
