' Queries, validates and maintains eSocial event records in the EventoPendente and
' EventoConfirmado tables, and assembles SQL text for event generation. AjustaIDsRegistros and
' AjustaIDsEventosAfastamentoAdmissao rewrite IdRegistro_evtc of confirmed events into
' pipe-separated keys taken from the stored XML or from related tables. They write through
' AtualizaRegistro and log per-event failures caught inside their loops through
' RegistraIncosistencia instead of stopping. Lookups build where-parameter lists or SQL strings
' with single quotes doubled in text values. CalcularProporcionalidadeItem splits a remuneration
' item across lotações through running totals kept on the item between calls.
Option Strict Off
Option Explicit On
Imports System.ComponentModel
Imports System.Text
Imports Talledex.UAU.Repositorio

''' <summary>
''' ComClass makes the Visual Basic compiler expose the public members to COM clients through a
''' generated class interface, so changing a public signature also changes that interface.
''' </summary>
<ComClass()>
Public Class GerESocialEventos
    Implements IDisposable

    ''' <summary>
    ''' Apuração indicator with explicit values 0, 1 and 2. The Description attributes from
    ''' System.ComponentModel hold the text for each value and can be read by reflection. The
    ''' explicit numbers keep stored values stable if the members are reordered.
    ''' </summary>
    Public Enum EnIndApuracaoTotalizador
        <Description("Mensal/Anual(13º salário)")>
        MensalEAnual = 0
        <Description("Mensal")>
        Mensal = 1
        <Description("Anual(13º salário)")>
        Anual = 2
    End Enum

    Public Const PREFIXO_LEIAUTE_SIMPLIFICADO As String = "VS"

    ''' <summary>
    ''' These three values are matched against rubrica.parametroAlocacao in
    ''' CalcularProporcionalidadeItem: 0 copies the item totals unchanged, 1 splits by the quantity
    ''' calculated for the item, and 2 splits in proportion to the days in each lotação.
    ''' </summary>
    Private Const PARAM_DIVISAO_ALOCACAO_EMPRESA_CONTRATO As Integer = 0
    Private Const PARAM_DIVISAO_ALOCACAO_DIVIDIR_QTDE_CALCULADA_EVENTO As Integer = 1
    Private Const PARAM_DIVISAO_ALOCACAO_DIVIDIR_PROPORCIONALIDADE As Integer = 2
    ''' <summary>
    ''' Compared with rubrica.quebraQtdeRubrica. When the item carries "F", its reported quantity is
    ''' reset to qtdRubrTotal after splitting, while the split value is kept.
    ''' </summary>
    Private Const INDICADOR_QUEBRA_RUBRICA_FALSE As String = "F"

    ''' <summary>
    ''' Returns the enum name as a literal string. The compiler does not tie this string to
    ''' EnIndApuracaoTotalizador, so renaming the enum means editing the string as well.
    ''' </summary>
    Public Function RetornarNomeEnumIndApuracao() As String
        Return "EnIndApuracaoTotalizador"
    End Function

    ''' <summary>
    ''' Loads pending events for one company, event type and record key. The base filter list comes
    ''' from ParametrosPadroesEvento, and a start-date parameter is appended when inicioValidade has
    ''' a value. The loaded entity is returned even when no row matched, so callers test RowCount or
    ''' convert it with ToList.
    ''' </summary>
    Public Function ConsultarEventoPendentePorTipoeRegistro(codigoEmpresa As Integer, tipoEvento As String, idRegistro As String, Optional inicioValidade As Date? = Nothing) As EventoPendente
        Dim eventoPendente As New EventoPendente()
        Try
            With eventoPendente
                Dim Parameters As List(Of DAL.WhereParameter) = .ParametrosPadroesEvento(codigoEmpresa, tipoEvento, idRegistro)
                ' IsNothing on a Nullable(Of Date) is True when it holds no value, so the date
                ' filter is added only when a date was passed.
                If Not IsNothing(inicioValidade) Then
                    Parameters.Add(WhereParametrosEventos.DataInicial(inicioValidade, eventoPendente))
                End If
                .LoadEventoPendente(Parameters)
                Return eventoPendente
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' True when at least one pending row exists for the company, type and key. No validity date is
    ''' passed, so rows of any period count.
    ''' </summary>
    Public Function ConsultarEventoPendentePorEmpresaTipoEventoChaveUAU(empresa As Integer, codTipo As String, chaveUAU As String) As Boolean
        Try
            Return Me.ConsultarEventoPendentePorTipoeRegistro(empresa, codTipo, chaveUAU).RowCount > 0
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same test against confirmed events. Passing the company makes
    ''' ConsultarEventoConfirmadoAtivoPorTipoEID use the standard company filter, and that method
    ''' also adds the Ativos filter.
    ''' </summary>
    Public Function ConsultarEventoConfirmadoPorEmpresaTipoEventoChaveUAU(empresa As Integer,
                                                                          codTipo As String,
                                                                          chaveUAU As String) As Boolean
        Try
            Dim sql As New StringBuilder

            Return Me.ConsultarEventoConfirmadoAtivoPorTipoEID(codTipo, chaveUAU, empresa).RowCount > 0
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Starts from Sucesso = True and turns it to False, with CampoValidado = "Enviado", when a
    ''' pending row for the company, type, key and optional start date has Situacao_evtp equal to 1.
    ''' No matching rows, or only rows with other situations, leave the result successful.
    ''' </summary>
    Public Function ValidarSeExisteEventoEnviado(codigoEmpresa As Integer,
                                                 tipoEvento As String,
                                                 idRegistro As String,
                                                 Optional inicioValidade As Date? = Nothing) As ResultadoExecucao

        Try

            Dim Resultado As New ResultadoExecucao
            Dim eventoPendente As New EventoPendente
            Dim ListEventoPendente As New List(Of EventoPendenteInfo)

            With Resultado
                .Sucesso = True
                'ValidarDuplicidadeEvento
                ListEventoPendente = ConsultarEventoPendentePorTipoeRegistro(codigoEmpresa, tipoEvento, idRegistro, inicioValidade).ToList(Of EventoPendenteInfo)()

                ' List.Exists returns False on an empty list, so a key without pending events
                ' passes this check.
                If ListEventoPendente.Exists(Function(e) e.Situacao_evtp = 1) Then
                    Resultado.Sucesso = False
                    Resultado.CampoValidado = "Enviado"
                End If
            End With

            Return Resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '-------------------------------------------------------------------------------------------------------
    Public Sub AjustaIDsRegistros()

        ' Rewrites IdRegistro_evtc of confirmed events other than S2230 whose key contains the
        ' words INICIO, ENCERRAMENTO or COMPLETO. One query loads all candidates. Each Ajusta
        ' helper then picks its own event types out of the same list with FindAll and updates the
        ' rows one by one, so the helper calls below do not depend on one another's order. S2230
        ' rows are handled by AjustaIDsEventosAfastamentoAdmissao.
        Try
            Dim oEventoConfirmado As New EventoConfirmado
            Dim strQuery As New Text.StringBuilder

            With strQuery
                .AppendLine(" SELECT CodEmp_evtc           AS CodigoEmpresa, ")
                .AppendLine("        NumSeq_evtc           AS NumeroEvento, ")
                .AppendLine("        NumLote_evtc          AS NumeroLote, ")
                .AppendLine("        ChaveAcesso_evtc      AS ChaveAcesso, ")
                .AppendLine("        CodTipo_evtc          AS TipoEvento, ")
                .AppendLine("        ReciboEntrega_evtc    AS ReciboEntrega, ")
                .AppendLine("        IdRegistro_evtc       AS IdRegistro, ")
                .AppendLine("        XMLEvento_evtc        AS XmlEvento, ")
                .AppendLine("        codObr_evtc           AS CodigoObra, ")
                .AppendLine("        NumCapRH_evtc         AS CodigoFuncionario, ")
                .AppendLine("        DataFolha_evtc        AS DataFolha, ")
                .AppendLine("        DataInicio_evtc       AS InicioValidade, ")
                .AppendLine("        DataTermino_evtc      AS TerminoValidade, DtCadastro_evtc AS DataCadastro, ")
                .AppendLine("        NumSeqEvtcRetif_evtc  AS EventoRelacionado ")
                .AppendLine(" FROM   EventoConfirmado ")
                ' The S2230 code is formatted into a quoted literal, and only that one type is
                ' excluded here.
                .AppendLine(String.Format("WHERE  CodTipo_evtc <> '{0}' ",
                                         TipoEvento.EnumeradorEventosEsocial.S2230.Codigo))
                .AppendLine("        AND ( ")
                ' LIKE with % on both sides matches the word anywhere in the key, so "123|INICIO"
                ' and "INICIO" both qualify.
                .AppendLine("                IdRegistro_evtc LIKE '%INICIO%' ")
                .AppendLine("                OR IdRegistro_evtc LIKE '%ENCERRAMENTO%' ")
                .AppendLine("                OR IdRegistro_evtc LIKE '%COMPLETO%') ")
            End With

            Dim eventos As New List(Of EventosEFDSocial)
            ' The column aliases are the EventosEFDSocial property names that the helpers read
            ' (CodigoEmpresa, NumeroEvento, XmlEvento, CodigoFuncionario, DataFolha,
            ' EventoRelacionado and the others). They must stay equal to those names.
            eventos = oEventoConfirmado.ToList(Of EventosEFDSocial)(strQuery.ToString)

            ' With no candidates, the method returns before any helper runs, so nothing is updated
            ' or logged.
            If eventos.Count = 0 Then
                Exit Sub
            End If

            'Consistências primeiramente nos registros que tem a o ID do Registro sem a posição da chave interna
            'Por utilizarem a chave interna da capacidade
            'S1010
            AjustaEventoGeralEmpresaeChave(eventos, TipoEvento.EnumeradorEventosEsocial.S1010.Codigo, "codRubr")
            'S1030
            AjustaEventoGeralEmpresaeChave(eventos, TipoEvento.EnumeradorEventosEsocial.S1030.Codigo, "codCargo")
            'S1040
            AjustaEventoGeralEmpresaeChave(eventos, TipoEvento.EnumeradorEventosEsocial.S1040.Codigo, "codFuncao")
            'S1050
            AjustaEventoGeralEmpresaeChave(eventos, TipoEvento.EnumeradorEventosEsocial.S1050.Codigo, "codHorContrat")
            'Consistências para os eventos de grupos em que o ID Registros é composto e com chave primaria
            'S1020
            AjustaEventosLotacao(eventos)

            'S1070
            AjustaEventosProcessos(eventos)

            'S2250
            AjustaAvisoPrevio(eventos)

            'S2299 
            'S2399 
            'S2298 
            AjustaDesligamentos(eventos)

            'S1280
            'S1295
            'S1300
            AjustaEventosApuracaoEmpresa(eventos)

            'S3000
            AjustaEventoExclusao(eventos)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Makes two passes over confirmed events. The first pass takes S2230 events, highest sequence
    ''' first, and classifies each as INICIO, ENCERRAMENTO or COMPLETO from its XML. It looks up the
    ''' afastamento number in LicFunc, then through the related event, then in HistLicencaFunc, and
    ''' writes "employee|number|type". The second pass sets the key of S2200, S2205, S2206, S2300
    ''' and S2306 events to the employee code alone.
    ''' </summary>
    Public Sub AjustaIDsEventosAfastamentoAdmissao()
        Try
            Dim oEventoConfirmado As New EventoConfirmado
            Dim oEventoConfirmadoEncerramento As New EventoConfirmado
            Dim strQuery As New Text.StringBuilder
            Dim eventos As New List(Of EventosEFDSocial)

            Dim xml As Xml.XmlDocument
            Dim IdRegistro As String
            Dim afastamentos As New List(Of AfastamentoLicencaDTO)
            Dim TipoAfastamento As String = ""
            Dim NumeroAfastamento As Integer = 0

            With strQuery
                .AppendLine(" SELECT CodEmp_evtc           AS CodigoEmpresa, ")
                .AppendLine("        NumSeq_evtc           AS NumeroEvento, ")
                .AppendLine("        NumLote_evtc          AS NumeroLote, ")
                .AppendLine("        ChaveAcesso_evtc      AS ChaveAcesso, ")
                .AppendLine("        CodTipo_evtc          AS TipoEvento, ")
                .AppendLine("        ReciboEntrega_evtc    AS ReciboEntrega, ")
                .AppendLine("        IdRegistro_evtc       AS IdRegistro, ")
                .AppendLine("        XMLEvento_evtc        AS XmlEvento, ")
                .AppendLine("        codObr_evtc           AS CodigoObra, ")
                .AppendLine("        NumCapRH_evtc         AS CodigoFuncionario, ")
                .AppendLine("        DataFolha_evtc        AS DataFolha, ")
                .AppendLine("        DataInicio_evtc       AS InicioValidade, ")
                .AppendLine("        DataTermino_evtc      AS TerminoValidade, DtCadastro_evtc AS DataCadastro, ")
                .AppendLine("        NumSeqEvtcRetif_evtc  AS EventoRelacionado ")
                .AppendLine(" FROM   EventoConfirmado ")
                .AppendLine(String.Format(" WHERE  CodTipo_evtc = '{0}' ",
                                         TipoEvento.EnumeradorEventosEsocial.S2230.Codigo))

            End With

            eventos = oEventoConfirmado.ToList(Of EventosEFDSocial)(strQuery.ToString)

            'Retorna os eventos de afastamento para ajuste de ID
            For Each Evento In eventos.OrderByDescending(Function(x) x.NumeroEvento).ToList

                ' Per-event Try: malformed XML, a missing tag or an unusable related key is caught
                ' here and logged, so one bad event does not stop the loop. A key that already
                ' contains the employee code followed by a pipe, such as "1520|3|INICIO" for
                ' employee 1520, is skipped as already converted.
                Try
                    'Valida ID Registro gravado
                    If Evento.IdRegistro.Contains(String.Format("{0}|", Evento.CodigoFuncionario)) Then
                        'Já está no processo de novo padrão
                        'Núm.Capacidade + |+ Núm.Afastamento + |+ Tipo afastamento(INICIO, ENCERRAMENTO) 
                        Continue For
                    End If

                    ' An event without stored XML cannot be classified, so it is logged and its
                    ' key is left unchanged.
                    If Not String.IsNullOrEmpty(Evento.XmlEvento) Then

                        'Identifica o tipo de afastamento
                        TipoAfastamento = RetornaTipoAfastamento(Evento)

                        ' Neither iniAfastamento nor fimAfastamento occurs in the XML, so there is
                        ' no type to put into the key.
                        If TipoAfastamento = "" Then
                            'Registra log
                            RegistraIncosistencia(Evento)
                            Continue For
                        End If

                        xml = New Xml.XmlDocument
                        ' The parsed document is passed to TestaNumeroAfastamento, which reads
                        ' dtIniAfast or dtTermAfast from it. LoadXml throws on malformed text, and
                        ' the per-event Catch logs that.
                        xml.LoadXml(Evento.XmlEvento)

                        'Retorna os afastamentos do funcionário na tabela de afastamentos
                        afastamentos = RetornaAfastamentosFuncionario(Evento.CodigoFuncionario, False)
                        'Valida Numero Afastamento
                        NumeroAfastamento = TestaNumeroAfastamento(afastamentos, TipoAfastamento, xml, Evento)

                        'Em caso de encerramento e não achou afastamento do funcionário, tenta buscar no histórico de afastamento
                        If NumeroAfastamento = 0 AndAlso MetodosGerais.Dbl(Evento.EventoRelacionado) > 0 Then
                            ' Fallback when no current afastamento matched: the related event
                            ' named by EventoRelacionado is loaded by company and sequence. Only
                            ' when that event is itself S2230 is the second pipe field of its key
                            ' taken as the number; a related key "1520|3|INICIO" gives 3. A
                            ' related key without a pipe makes the index throw, and the per-event
                            ' Catch logs it.
                            oEventoConfirmadoEncerramento.LoadByPrimaryKey(Evento.CodigoEmpresa, Evento.EventoRelacionado)

                            If oEventoConfirmadoEncerramento.RowCount > 0 Then
                                If oEventoConfirmadoEncerramento.CodTipo_evtc = TipoEvento.EnumeradorEventosEsocial.S2230.Codigo Then
                                    NumeroAfastamento = CInt(MetodosGerais.Dbl(Split(oEventoConfirmadoEncerramento.IdRegistro_evtc, "|")(1)))
                                End If
                            End If
                        End If

                        ' Last attempt, against the history table with the same date matching. It
                        ' also runs when the related event existed but yielded 0.
                        If NumeroAfastamento = 0 Then
                            'busca afastamento historico
                            afastamentos = RetornaAfastamentosFuncionario(Evento.CodigoFuncionario, True)
                            'Valida Numero Afastamento
                            NumeroAfastamento = TestaNumeroAfastamento(afastamentos, TipoAfastamento, xml, Evento)
                        End If

                        ' With no number found in any source, the event keeps its old key and a
                        ' log row is written.
                        If NumeroAfastamento = 0 Then
                            RegistraIncosistencia(Evento)
                            Continue For
                        End If

                        'Montar novo ID Registro
                        'Código funcionário + | + Número afastamento + "|" + tipo afastamento(Inicio, Encerramento)
                        IdRegistro = String.Format("{0}|{1}|{2}",
                                                    Evento.CodigoFuncionario,
                                                    NumeroAfastamento,
                                                    TipoAfastamento)

                        ' Example: employee 1520, afastamento 3 and type INICIO give the key
                        ' "1520|3|INICIO".
                        AtualizaRegistro(IdRegistro, Evento.CodigoEmpresa, Evento.NumeroEvento)

                    Else
                        RegistraIncosistencia(Evento)
                    End If
                Catch ex As Exception
                    RegistraIncosistencia(Evento)
                End Try
            Next

            ' The builder is reused for the second query, so it is cleared first; otherwise the
            ' new SELECT would be appended after the first one.
            strQuery.Clear()
            'Retorna Admissão e Cessão

            With strQuery
                .AppendLine(" SELECT CodEmp_evtc           AS CodigoEmpresa, ")
                .AppendLine("        NumSeq_evtc           AS NumeroEvento, ")
                .AppendLine("        NumLote_evtc          AS NumeroLote, ")
                .AppendLine("        ChaveAcesso_evtc      AS ChaveAcesso, ")
                .AppendLine("        CodTipo_evtc          AS TipoEvento, ")
                .AppendLine("        ReciboEntrega_evtc    AS ReciboEntrega, ")
                .AppendLine("        IdRegistro_evtc       AS IdRegistro, ")
                .AppendLine("        XMLEvento_evtc        AS XmlEvento, ")
                .AppendLine("        codObr_evtc           AS CodigoObra, ")
                .AppendLine("        NumCapRH_evtc         AS CodigoFuncionario, ")
                .AppendLine("        DataFolha_evtc        AS DataFolha, ")
                .AppendLine("        DataInicio_evtc       AS InicioValidade, ")
                .AppendLine("        DataTermino_evtc      AS TerminoValidade, DtCadastro_evtc AS DataCadastro, ")
                .AppendLine("        NumSeqEvtcRetif_evtc  AS EventoRelacionado ")
                .AppendLine(" FROM   EventoConfirmado ")
                .AppendLine(String.Format(" WHERE  CodTipo_evtc IN ('{0}', '{1}', " & vbCrLf &
                                          "                                                       '{2}', '{3}', '{4}') ",
                                         TipoEvento.EnumeradorEventosEsocial.S2200.Codigo,
                                         TipoEvento.EnumeradorEventosEsocial.S2205.Codigo,
                                         TipoEvento.EnumeradorEventosEsocial.S2206.Codigo,
                                         TipoEvento.EnumeradorEventosEsocial.S2300.Codigo,
                                         TipoEvento.EnumeradorEventosEsocial.S2306.Codigo))
                ' Returns only rows whose key differs from the employee code as text; COALESCE
                ' turns a null NumCapRH_evtc into 0 before the cast. A row with NumCapRH 1520 and
                ' key "1520" is left out, so rerunning the method does not rewrite rows that are
                ' already converted.
                .AppendLine("        AND IdRegistro_evtc <> CAST(COALESCE(NumCapRH_evtc, 0) AS VARCHAR)")
            End With

            eventos = oEventoConfirmado.ToList(Of EventosEFDSocial)(strQuery.ToString)

            For Each evento In eventos

                ' The new key is the employee code as text. This loop has no per-event Try, so a
                ' failing update ends the method and is rethrown to the caller.
                AtualizaRegistro(evento.CodigoFuncionario.ToString, evento.CodigoEmpresa, evento.NumeroEvento)
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Classifies an afastamento event by a plain substring search on the raw XML text, not by
    ''' parsing it. Both tag names present give COMPLETO, only iniAfastamento gives INICIO, and only
    ''' fimAfastamento gives ENCERRAMENTO. Neither gives an empty string, which callers treat as
    ''' unclassifiable. XmlEvento must not be Nothing, because Contains is called on it.
    ''' </summary>
    Private Function RetornaTipoAfastamento(e As EventosEFDSocial) As String

        Dim Inicio As Boolean = False
        Dim Termino As Boolean = False

        Inicio = e.XmlEvento.Contains("iniAfastamento")
        Termino = e.XmlEvento.Contains("fimAfastamento")

        If Inicio And Termino Then
            Return "COMPLETO"
        ElseIf Inicio Then
            Return "INICIO"
        ElseIf Termino Then
            Return "ENCERRAMENTO"
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Returns the employee's afastamentos from LicFunc when seHistorico is False, or from
    ''' HistLicencaFunc when it is True. Both queries alias their columns to the same
    ''' AfastamentoLicencaDTO names, so TestaNumeroAfastamento treats either list the same way. The
    ''' inner join to MotivoLic leaves out rows whose motive has no MotivoLic row.
    ''' </summary>
    Private Function RetornaAfastamentosFuncionario(codigoFuncionario As Integer, seHistorico As Boolean) As List(Of AfastamentoLicencaDTO)

        Try
            Dim eventoConfirmado As New EventoConfirmado
            Dim command As String
            If Not seHistorico Then
                command =
                     " SELECT LicFunc.NumCapRH_LF         AS CodigoFuncionario, " & vbCrLf &
                     "        LicFunc.Num_LF              AS NumeroAfastamento, " & vbCrLf &
                     "        LicFunc.DataIni_LF          AS DataInicio, " & vbCrLf &
                     "        LicFunc.DataRet_LF          AS DataTermino, LicFunc.DataAlt_LF AS DataAlteracao," & vbCrLf &
                     "        MotivoLic.CodMotAfast_MotL  AS MotivoAfastamento " & vbCrLf &
                     " FROM   LicFunc " & vbCrLf &
                     "        INNER JOIN MotivoLic " & vbCrLf &
                     "             ON  NumMot_MotL = LicFunc.NumMot_LF " & vbCrLf &
                     " WHERE  NumCapRH_LF = " & codigoFuncionario
            Else
                command =
                     " SELECT NumCapRH_HLF        AS CodigoFuncionario,  " & vbCrLf &
                     "        NumLF_HLF                   AS NumeroAfastamento,  " & vbCrLf &
                     "        DataIni_HLF                 AS DataInicio,  " & vbCrLf &
                     "        DataRet_HLF                 AS DataTermino, HistLicencaFunc.DataCad_HLF AS DataAlteracao,  " & vbCrLf &
                     "        MotivoLic.CodMotAfast_MotL  AS MotivoAfastamento " & vbCrLf &
                     " FROM   HistLicencaFunc " & vbCrLf &
                     "        INNER JOIN MotivoLic " & vbCrLf &
                     "             ON  MotivoLic.NumMot_MotL = HistLicencaFunc.NumMotL_HLF " & vbCrLf &
                     " WHERE  NumCapRH_HLF = " & codigoFuncionario

            End If
            ' An EventoConfirmado instance is used here only to run the query and map its rows
            ' into the DTO list.
            Return eventoConfirmado.ToList(Of AfastamentoLicencaDTO)(command)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Gives S1280, S1295 and S1300 events the key "company|DataFolha as dd/MM/yyyy|1". For company
    ''' 5 the key starts with "5|", continues with the payroll date and ends in "|1". No XML is
    ''' read, so events without XML are converted too. A failed update is logged and the loop goes
    ''' on.
    ''' </summary>
    Private Sub AjustaEventosApuracaoEmpresa(eventos As List(Of EventosEFDSocial))
        Dim Novo_IdRegistro As String

        Try

            For Each evento In eventos.FindAll(Function(x) x.TipoEvento.Equals(TipoEvento.EnumeradorEventosEsocial.S1280.Codigo) _
                                                   Or x.TipoEvento.Equals(TipoEvento.EnumeradorEventosEsocial.S1295.Codigo) _
                                                   Or x.TipoEvento.Equals(TipoEvento.EnumeradorEventosEsocial.S1300.Codigo))
                Try

                    ' Padrão com chave separada por | para um possível futuro com chave composta
                    Novo_IdRegistro = String.Format("{0}|{1}|1", evento.CodigoEmpresa, Format(evento.DataFolha, "dd/MM/yyyy"))
                    ' atribui o novo ID
                    AtualizaRegistro(Novo_IdRegistro, evento.CodigoEmpresa, evento.NumeroEvento)
                Catch ex As Exception
                    RegistraIncosistencia(evento)
                End Try
            Next

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' For S3000 events, reads nrRecEvt from the XML and finds the confirmed event whose
    ''' ReciboEntrega_evtc equals that receipt. That event's ChaveAcesso_evtc becomes the S3000 key.
    ''' When no confirmed event has the receipt, the key is left unchanged and nothing is logged.
    ''' Missing XML or a missing nrRecEvt tag is logged.
    ''' </summary>
    Private Sub AjustaEventoExclusao(eventos As List(Of EventosEFDSocial))
        Dim Novo_IdRegistro As String
        ' One entity is reused for every S3000 event; loadDefaultView runs a new query for each
        ' event before RowCount and GetColumn are read.
        Dim oEventoConfirmado As New EventoConfirmado
        Dim NrRecibo As String

        Try

            For Each evento In eventos.FindAll(Function(x) x.TipoEvento.Equals(TipoEvento.EnumeradorEventosEsocial.S3000.Codigo))
                Try

                    If Not String.IsNullOrEmpty(evento.XmlEvento) Then

                        Dim XML As New Xml.XmlDocument
                        XML.LoadXml(evento.XmlEvento)
                        ' Item(0) is Nothing when the tag is absent, so reading FirstChild throws
                        ' and the per-event Catch logs the event.
                        NrRecibo = XML.GetElementsByTagName("nrRecEvt").Item(0).FirstChild.Value

                        oEventoConfirmado.loadDefaultView(String.Format("SELECT * FROM EventoConfirmado WHERE ReciboEntrega_evtc = '{0}'", Replace(NrRecibo, "'", "''")))

                        If oEventoConfirmado.RowCount > 0 Then

                            Novo_IdRegistro = oEventoConfirmado.GetColumn("ChaveAcesso_evtc")
                            AtualizaRegistro(Novo_IdRegistro, evento.CodigoEmpresa, evento.NumeroEvento)

                        End If
                    Else
                        RegistraIncosistencia(evento)
                    End If

                Catch ex As Exception
                    RegistraIncosistencia(evento)
                End Try
            Next

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Rewrites the keys of S2299, S2399 and S2298 events. For S2299 the XML decides the form. With
    ''' a sucessaoVinc element, the key becomes "employee|T|transfer", using the highest
    ''' CapRHTransferencia sequence for the employee whose start date equals dtDeslig. Without it,
    ''' the key becomes "employee|R|1". S2399 keys become "employee|DataFolha as dd/MM/yyyy" and
    ''' S2298 keys become "employee|1".
    ''' </summary>
    Private Sub AjustaDesligamentos(eventos As List(Of EventosEFDSocial))
        Dim oEventoConfirmado As New EventoConfirmado
        Dim Novo_IdRegistro As String
        Dim xmlEventoDeslig As Xml.XmlDocument

        Dim DataDesligamento As String

        Try

            'novo ID Antigo caso tenha sucessão
            'crítica tipo de vinculo sara opção sucessão

            For Each evento In eventos.FindAll(Function(x) x.TipoEvento.Equals(TipoEvento.EnumeradorEventosEsocial.S2299.Codigo))
                Try

                    If Not String.IsNullOrEmpty(evento.XmlEvento) Then

                        xmlEventoDeslig = New Xml.XmlDocument
                        xmlEventoDeslig.LoadXml(evento.XmlEvento)

                        ' dtDeslig is read as text from the XML and compared directly with
                        ' DataInicio_CapRhTra as a quoted literal.
                        If xmlEventoDeslig.GetElementsByTagName("sucessaoVinc").Count > 0 Then

                            'Tem sucessao
                            DataDesligamento = xmlEventoDeslig.GetElementsByTagName("dtDeslig").Item(0).FirstChild.Value

                            'Buscar Sucessão Vinc
                            oEventoConfirmado.loadDefaultView(String.Format("Select MAX(NumSeq_CapRhTra) As ID FROM CapRHTransferencia WHERE NumCapRH_CapRhTra = {0} And DataInicio_CapRhTra = '{1}'",
                                                       evento.CodigoFuncionario,
                                                       Replace(DataDesligamento, "'", "''")))

                            ' MAX over no rows still returns one row holding NULL, hence the
                            ' IsDBNull test. With no transfer found, the event keeps its key and
                            ' nothing is logged. Employee 1520 and transfer 4 give "1520|T|4".
                            If oEventoConfirmado.RowCount > 0 AndAlso Not IsDBNull(oEventoConfirmado.GetColumn("ID")) Then 'Achou código de transferencia

                                'novo ID 
                                ' Código do funcionario + "|" + Indicador do tipo do desligamento + "|" + Código de transferencia

                                Novo_IdRegistro = String.Format("{0}|T|{1}", evento.CodigoFuncionario, oEventoConfirmado.GetColumn("ID"))
                                AtualizaRegistro(Novo_IdRegistro, evento.CodigoEmpresa, evento.NumeroEvento)

                            End If
                        Else
                            ' Without succession, employee 1520 gives "1520|R|1".
                            Novo_IdRegistro = String.Format("{0}|R|1",
                                                        evento.CodigoFuncionario)
                            AtualizaRegistro(Novo_IdRegistro, evento.CodigoEmpresa, evento.NumeroEvento)
                        End If

                    Else
                        RegistraIncosistencia(evento)
                    End If

                Catch ex As Exception
                    RegistraIncosistencia(evento)
                End Try
            Next

            'Novo ID Registro para o evento S2399
            For Each evento In eventos.FindAll(Function(x) x.TipoEvento.Equals(TipoEvento.EnumeradorEventosEsocial.S2399.Codigo))
                ' Employee 1520 gives "1520|" followed by DataFolha as dd/MM/yyyy. Unlike the
                ' S2299 loop, this loop and the S2298 loop below have no per-event Try. A failing
                ' update therefore leaves the method and, through AjustaIDsRegistros, reaches the
                ' caller.
                Novo_IdRegistro = evento.CodigoFuncionario & "|" & Format(evento.DataFolha, "dd/MM/yyyy")
                AtualizaRegistro(Novo_IdRegistro, evento.CodigoEmpresa, evento.NumeroEvento)
            Next
            'Novo ID Registro para o evento S2298
            For Each evento In eventos.FindAll(Function(x) x.TipoEvento.Equals(TipoEvento.EnumeradorEventosEsocial.S2298.Codigo))
                ' Employee 1520 gives "1520|1", with no date or XML involved.
                Novo_IdRegistro = evento.CodigoFuncionario & "|1"
                AtualizaRegistro(Novo_IdRegistro, evento.CodigoEmpresa, evento.NumeroEvento)
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' For S2250 events, the key becomes "employee|highest NumSeq_AvPr" from AvisoPrevio for that
    ''' employee; employee 1520 whose highest notice sequence is 2 gives "1520|2". The highest
    ''' sequence is used whichever notice the event carried, and the XML is not read. An employee
    ''' without notices yields a NULL maximum, so the key stays as it was and no log row is written.
    ''' </summary>
    Private Sub AjustaAvisoPrevio(eventos As List(Of EventosEFDSocial))
        Dim oEventoConfirmado As New EventoConfirmado
        Dim Novo_IdRegistro As String

        Try

            For Each evento In eventos.FindAll(Function(x) x.TipoEvento.Equals(TipoEvento.EnumeradorEventosEsocial.S2250.Codigo))
                Try

                    oEventoConfirmado.loadDefaultView("SELECT MAX(NumSeq_AvPr) AS CodigoAviso FROM AvisoPrevio WHERE NumCapRH_AvPr = " & evento.CodigoFuncionario)

                    If oEventoConfirmado.RowCount > 0 AndAlso Not IsDBNull(oEventoConfirmado.GetColumn("CodigoAviso")) Then
                        Novo_IdRegistro = String.Format("{0}|{1}", evento.CodigoFuncionario, oEventoConfirmado.GetColumn("CodigoAviso"))
                        AtualizaRegistro(Novo_IdRegistro, evento.CodigoEmpresa, evento.NumeroEvento)
                    End If
                Catch ex As Exception
                    RegistraIncosistencia(evento)
                End Try
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' For S1070 events, reads nrProc and tpProc from the XML and looks up the ProcessoESocial row
    ''' of the same company with that process number. It then builds
    ''' "company|Numero_proce|nrProc|tpProc": company 5, internal code 12, process "0001" and type 1
    ''' give "5|12|0001|1". With no matching process row, the key stays unchanged and nothing is
    ''' logged.
    ''' </summary>
    Private Sub AjustaEventosProcessos(eventos As List(Of EventosEFDSocial))
        Dim oEventoConfirmado As New EventoConfirmado
        Dim Novo_IdRegistro As String
        Dim NumeroProcesso As String
        Dim tipoProcesso As String

        Try

            For Each evento In eventos.FindAll(Function(x) x.TipoEvento.Equals(TipoEvento.EnumeradorEventosEsocial.S1070.Codigo))
                Try
                    If Not String.IsNullOrEmpty(evento.XmlEvento) Then
                        Dim xml As New Xml.XmlDocument
                        xml.LoadXml(evento.XmlEvento)
                        ' If either tag is missing, Item(0) is Nothing, so the access throws and
                        ' the event is logged.
                        NumeroProcesso = xml.GetElementsByTagName("nrProc").Item(0).FirstChild.Value
                        tipoProcesso = xml.GetElementsByTagName("tpProc").Item(0).FirstChild.Value

                        oEventoConfirmado.loadDefaultView(String.Format("SELECT Numero_proce AS CodigoProcesso FROM ProcessoESocial WHERE CodEmp_proce = {0} And NumProc_proce = '{1}'",
                                                                        evento.CodigoEmpresa,
                                                                        Replace(NumeroProcesso, "'", "''")))

                        If oEventoConfirmado.RowCount > 0 Then

                            Novo_IdRegistro = String.Format("{0}|{1}|{2}|{3}",
                                                        evento.CodigoEmpresa,
                                                        oEventoConfirmado.GetColumn("CodigoProcesso"),
                                                        NumeroProcesso,
                                                        tipoProcesso)

                            AtualizaRegistro(Novo_IdRegistro, evento.CodigoEmpresa, evento.NumeroEvento)

                        End If
                    Else
                        RegistraIncosistencia(evento)
                    End If
                Catch ex As Exception
                    RegistraIncosistencia(evento)
                End Try
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' For S1020 events, builds the key from the company code written twice, then appends
    ''' "-obra|obra" when the event has an obra. Company 5 without an obra gives "5|5"; with obra
    ''' "A01" it gives "5|5-A01|A01". No XML or lookup is involved, so only the update itself can
    ''' fail, and that failure is logged.
    ''' </summary>
    Private Sub AjustaEventosLotacao(eventos As List(Of EventosEFDSocial))
        Dim Novo_IdRegistro As String

        Try

            For Each evento In eventos.FindAll(Function(x) x.TipoEvento.Equals(TipoEvento.EnumeradorEventosEsocial.S1020.Codigo))
                Try

                    ' 1ª Chave código da empresa
                    ' 2ª Chave código da obra ou nada
                    Novo_IdRegistro = String.Format("{0}|{1}",
                                                    evento.CodigoEmpresa,
                                                    evento.CodigoEmpresa)
                    If Not String.IsNullOrEmpty(evento.CodigoObra) Then
                        Novo_IdRegistro = Novo_IdRegistro + String.Format("-{0}|{1}", evento.CodigoObra, evento.CodigoObra)
                    End If

                    ' atribui o novo ID
                    AtualizaRegistro(Novo_IdRegistro, evento.CodigoEmpresa, evento.NumeroEvento)
                Catch ex As Exception
                    RegistraIncosistencia(evento)
                End Try
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Loads pending events by type and record key only, with no company filter. The integer key is
    ''' converted to text to match the key column.
    ''' </summary>
    Public Function ConsultarEventoPendenteoPorTipoEID(TipoEvento As String,
                                                        IdRegistroEvento As Integer) As EventoPendente
        Dim Where As New List(Of DAL.WhereParameter)
        Try
            Using evento As New EventoPendente
                With evento
                    .Where.WhereClauseReset()
                    Where.Add(WhereParametrosEventos.TipoEvento(TipoEvento, evento))
                    Where.Add(WhereParametrosEventos.ChaveUAU(IdRegistroEvento.ToString, evento))
                    .LoadEventoPendente(Where)
                    Return evento
                End With
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads confirmed events for a type and key and always adds the Ativos filter. With
    ''' codigoEmpresa above 0, the standard company filter from ParametrosPadroesEvento is used.
    ''' With the default of 0, key and type are matched across all companies.
    ''' </summary>
    Public Function ConsultarEventoConfirmadoAtivoPorTipoEID(TipoEvento As String,
                                                            IdRegistroEvento As String,
                                                            Optional codigoEmpresa As Integer = 0) As EventoConfirmado
        Dim Where As New List(Of DAL.WhereParameter)
        Try
            Using evento As New EventoConfirmado
                With evento
                    .Where.WhereClauseReset()
                    If codigoEmpresa > 0 Then
                        Where = .ParametrosPadroesEvento(codigoEmpresa, TipoEvento, IdRegistroEvento)
                    Else
                        'Para buscar a o evento a ser cancelado, buscava anteriormente apenas pela chave do registro que
                        'nesse caso não é a da capacidade e sim do próprio registro a ser cancelado
                        Where.Add(WhereParametrosEventos.ChaveUAU(IdRegistroEvento, evento))
                        Where.Add(WhereParametrosEventos.TipoEvento(TipoEvento, evento))
                    End If

                    ' Added after either branch, so both ways of building the filter end up
                    ' limited by WhereParametrosEventos.Ativos.
                    Where.Add(WhereParametrosEventos.Ativos(evento))

                    .LoadEventoConfirmado(Where)
                    Return evento
                End With
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes pending events for a company, type and key. It narrows to one employee when numCapRH
    ''' is above 0, and does not filter by company when codigoEmpresa is 0. Rows whose Situacao_evtp
    ''' equals EnSituacaoEventoESocial.Enviado are excluded from the load, so they are not passed to
    ''' Delete. Nothing is deleted when no row matches.
    ''' </summary>
    Public Sub ExcluirEventoEventoPendente(codigoEmpresa As Integer,
                                          numCapRH As Integer,
                                          tipoEvento As String,
                                          IdRegistro As String)
        Dim Where As New List(Of DAL.WhereParameter)
        Dim eventoPendente As New EventoPendente

        Try
            With eventoPendente
                If codigoEmpresa > 0 Then
                    Where = .ParametrosPadroesEvento(codigoEmpresa, tipoEvento, IdRegistro)
                Else
                    Where.Add(WhereParametrosEventos.ChaveUAU(IdRegistro, eventoPendente))
                    Where.Add(WhereParametrosEventos.TipoEvento(tipoEvento, eventoPendente))
                End If

                If numCapRH > 0 Then
                    Where.Add(WhereParametrosEventos.CodigoFuncionario(numCapRH, eventoPendente))
                End If

                ' The situation filter reuses the entity's own Situacao_evtp where parameter, set
                ' to NotEqual, and then adds it to the list passed to LoadEventoPendente.
                .Where.Situacao_evtp.Operator = DAL.WhereParameter.Operand.NotEqual
                .Where.Situacao_evtp.Value = EnumeradoresGerais.EnSituacaoEventoESocial.Enviado
                Where.Add(.Where.Situacao_evtp)

                .LoadEventoPendente(Where)
                If eventoPendente.RowCount > 0 Then
                    .Delete(.GetInfoData)
                End If
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the validity periods used for a pending event: the key period (DataInicioChave,
    ''' DataTerminoChave) and the new period (DataInicioNova, DataTerminoNova). For exclusions and
    ''' retifications, the key period comes from the latest approved event with the same type, key,
    ''' company and obra. Otherwise, or when no such event is found, it is copied from the pending
    ''' row. The new period always comes from the pending row. Null columns leave the DTO fields at
    ''' their defaults.
    ''' </summary>
    Public Function RetornarDatasDeValidadeEvento(infoEventoPendente As Repositorio.EventoPendenteInfo,
                                                  codigoEmpresa As Integer,
                                                  Optional codigoObra As String = "") As DtoDatasValidadeEvento
        Try
            Dim oEventoConfirmado As New EventoConfirmado
            Dim datasValidade As New DtoDatasValidadeEvento()

            'Buscando o registro existente da chave
            Select Case infoEventoPendente.AcaoEvento_evtp
                Case EnumeradoresGerais.EnAcaoEventoESocial.Exclusao,
                     EnumeradoresGerais.EnAcaoEventoESocial.Retificacao
                    ' The SQL comes from RetornarConsultaBuscaUltimoRegistroDoEvento, which
                    ' returns at most one row: the approved event with the highest sequence.
                    oEventoConfirmado.LoadFromSqlRepository(RetornarConsultaBuscaUltimoRegistroDoEvento(infoEventoPendente.CodTipo_evtp,
                                                                                                        infoEventoPendente.IdRegistro_evtp,
                                                                                                        codigoEmpresa,
                                                                                                        codigoObra))

                    If oEventoConfirmado.RowCount <> 0 Then
                        If Not IsDBNull(oEventoConfirmado.GetColumn("Datainicio")) Then
                            datasValidade.DataInicioChave = CDate(oEventoConfirmado.GetColumn("Datainicio"))
                        End If
                        If Not IsDBNull(oEventoConfirmado.GetColumn("DataTermino")) Then
                            datasValidade.DataTerminoChave = CDate(oEventoConfirmado.GetColumn("DataTermino"))
                        End If
                    End If
            End Select

            'Se não existe evento confirmado buscado como chave,
            'a data de validade da chave será igual a data de validade do primeiro evento
            'que foi criado
            If oEventoConfirmado.RowCount = 0 Then
                With infoEventoPendente
                    If Not .IsColumnNull(.ColumnNames.DataInicio_evtp) Then
                        datasValidade.DataInicioChave = .DataInicio_evtp
                    End If
                    If Not .IsColumnNull(.ColumnNames.DataTermino_evtp) Then
                        datasValidade.DataTerminoChave = .DataTermino_evtp
                    End If
                End With
            End If

            'Buscanco período do evento que está sendo aprovado,
            'ou seja, a data de validade da nova alteração (ou exclusão) do evento
            With infoEventoPendente
                If Not .IsColumnNull(.ColumnNames.DataInicio_evtp) Then
                    datasValidade.DataInicioNova = .DataInicio_evtp
                End If
                If Not .IsColumnNull(.ColumnNames.DataTermino_evtp) Then
                    datasValidade.DataTerminoNova = .DataTermino_evtp
                End If
            End With

            Return datasValidade
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns SQL, not data, for the latest approved event with a lote for a company and type in
    ''' VW_EventosESocial. TOP 1 together with ORDER BY numseq_evtp DESC picks the highest sequence.
    ''' A blank idRegistro drops the key filter so any key of that type qualifies, but idRegistro
    ''' must not be Nothing because Trim is called on it. An empty codigoObra matches only rows with
    ''' a null obra.
    ''' </summary>
    Public Function RetornarConsultaBuscaUltimoRegistroDoEvento(codigoTipoEvento As String,
                                                                idRegistro As String,
                                                                codigoEmpresa As Integer,
                                                                codigoObra As String) As String
        Try
            Dim strSQL As New StringBuilder

            With strSQL
                .AppendLine("SELECT TOP 1 CodEmp_evtp AS CodigoEmpresa , codObr_evtp AS CodigoObra, NumLote_evtp AS Lote, numseq_evtp AS NumSequencia, datainicio_evtp AS DataInicio, datatermino_evtp AS DataTermino")
                .AppendLine("  FROM VW_EventosESocial ")
                .AppendLine(String.Format("WHERE CodEmp_evtp = {0} ", codigoEmpresa))
                .AppendLine(String.Format("  AND CodTipo_evtp = '{0}'", Replace(codigoTipoEvento, "'", "''")))
                .AppendLine("   AND NumLote_evtp IS NOT NULL ")
                ' GetHashCode on an enum value returns its underlying integer, so the situation is
                ' compared as a number.
                .AppendLine(String.Format("  AND Situacao_evtp = {0} ", EnumeradoresGerais.EnSituacaoEventoESocial.Aprovado.GetHashCode))
                If Not String.IsNullOrEmpty(idRegistro.Trim) Then
                    .AppendLine(String.Format("  AND IdRegistro_evtp = '{0}' ", Replace(idRegistro, "'", "''")))
                End If
                If String.IsNullOrEmpty(codigoObra) Then
                    .AppendLine("  AND codObr_evtp IS NULL")
                Else
                    .AppendLine(String.Format("  AND codObr_evtp = '{0}'", Replace(codigoObra.Trim, "'", "''")))
                End If
                .AppendLine("  ORDER BY codemp_evtp, numseq_evtp DESC ")
            End With
            Return strSQL.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the pending event with the given access key plus derived retification data. In the
    ''' SQL, a manual receipt forces Retificacao_evtp to 2 and becomes nrRecibo. Without one,
    ''' nrRecibo is the ReciboEntrega_evtc of the confirmed event joined as its retification when
    ''' Retificacao_evtp is 2, and NULL otherwise. When the access key is not in the table, a
    ''' constant SELECT built from Info's own values is loaded instead, so the caller gets the same
    ''' columns either way.
    ''' </summary>
    Public Function ConsultaInfoEventoPendenteGeracao(Info As EventoPendenteInfo) As EventoPendente
        Try
            Dim SQL As New Text.StringBuilder()
            Dim eventoPendente As New EventoPendente
            Dim auxVersaoProcessoEmissao As String

            With Info
                SQL.AppendLine(" SELECT CodEmp_evtp ")
                SQL.AppendLine("        ,NumSeq_evtp ")
                SQL.AppendLine("        ,ChaveAcesso_evtp ")
                SQL.AppendLine("        ,CodTipo_evtp ")
                SQL.AppendLine("        ,ReciboEntrega_evtp ")
                SQL.AppendLine("        ,TipoAmbiente_evtp")
                SQL.AppendLine("        ,ProcEmissao_evtp ")
                SQL.AppendLine("        ,VerProcEmissao_evtp ")
                SQL.AppendLine("        ,CASE WHEN ReciboManual_evtp IS NULL ")
                SQL.AppendLine("              THEN Retificacao_evtp ")
                SQL.AppendLine("              ELSE 2 END AS Retificacao_evtp")
                SQL.AppendLine("        ,IdRegistro_evtp  ")
                SQL.AppendLine("        ,CASE WHEN ReciboManual_evtp IS NULL ")
                SQL.AppendLine("              THEN CASE WHEN Retificacao_evtp = 2 ")
                SQL.AppendLine("                        THEN ReciboEntrega_evtc ")
                SQL.AppendLine("                        ELSE NULL END ")
                SQL.AppendLine("              ELSE ReciboManual_evtp END AS nrRecibo ")
                SQL.AppendLine(" FROM   EventoPendente")
                SQL.AppendLine("        LEFT JOIN EventoConfirmado")
                SQL.AppendLine("             ON  CodEmp_evtp = CodEmpEvtcRetif_evtc")
                SQL.AppendLine("             AND NumSeq_evtp = NumSeqEvtcRetif_evtc")
                ' Only ChaveAcesso_evtp locates the row; the other Info fields are used only in
                ' the fallback below.
                SQL.AppendLine(String.Format("           WHERE  ChaveAcesso_evtp = '{0}' ", Replace(.ChaveAcesso_evtp, "'", "''")))
            End With

            With eventoPendente
                .LoadFromSqlRepository(SQL.ToString)
                If (.RowCount > 0) Then
                    Return eventoPendente
                Else
                    Dim auxNumRecibo As String
                    SQL.Clear()
                    With Info
                        ' An empty receipt or version becomes the unquoted keyword NULL, and any
                        ' other value becomes a quoted literal with single quotes doubled. In this
                        ' fallback, nrRecibo repeats the pending receipt rather than following the
                        ' CASE rules of the first query.
                        auxNumRecibo = IIf(String.IsNullOrEmpty(.GetValueColumn("ReciboEntrega_evtp")), "NULL", String.Format("'{0}'", Replace(.GetValueColumn("ReciboEntrega_evtp"), "'", "''")))
                        auxVersaoProcessoEmissao = IIf(String.IsNullOrEmpty(.GetValueColumn("VerProcEmissao_evtp")), "NULL", String.Format("'{0}'", Replace(.GetValueColumn("VerProcEmissao_evtp"), "'", "''")))
                        SQL.AppendLine(String.Format(" SELECT  {0}       AS CodEmp_evtp, ", .CodEmp_evtp))
                        SQL.AppendLine(String.Format("         {0}       AS NumSeq_evtp, ", .NumSeq_evtp))
                        SQL.AppendLine(String.Format("        '{0}'      AS ChaveAcesso_evtp,", Replace(.ChaveAcesso_evtp, "'", "''")))
                        SQL.AppendLine(String.Format("        '{0}'      AS CodTipo_evtp,", Replace(.CodTipo_evtp, "'", "''")))
                        SQL.AppendLine(String.Format("         {0}       AS ReciboEntrega_evtp,", auxNumRecibo))
                        SQL.AppendLine(String.Format("         {0}       AS TipoAmbiente_evtp, ", .TipoAmbiente_evtp))
                        SQL.AppendLine(String.Format("         {0}       AS ProcEmissao_evtp,", .ProcEmissao_evtp))
                        SQL.AppendLine(String.Format("         {0}       AS VerProcEmissao_evtp, ", auxVersaoProcessoEmissao))
                        SQL.AppendLine(String.Format("         {0}       AS Retificacao_evtp,", .Retificacao_evtp))
                        SQL.AppendLine(String.Format("        '{0}'      AS IdRegistro_evtp, ", Replace(.IdRegistro_evtp, "'", "''")))
                        SQL.AppendLine(String.Format("         {0}       AS nrRecibo ", auxNumRecibo))
                    End With
                    .LoadFromSqlRepository(SQL.ToString)
                    Return eventoPendente
                End If
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region "Gera Eventos"

    ''' <summary>
    ''' Returns SQL listing employer, establishment and lotação data per employee capacity for a
    ''' payroll month. Each CASE WHEN x IS NULL THEN y prefers the obra-specific view row (VwILO,
    ''' vwEstO) to the company-level row (VwIL, vwEst, joined with Obra IS NULL). It also prefers
    ''' the company's own employer data to that of its matrix (VwIEFilial). tpInscLotacao and
    ''' nrInscLotacao fall back once more to tpInscEmp and nrInscEmp. The outer SELECT DISTINCT
    ''' removes duplicate rows produced by the joins.
    ''' </summary>
    Public Function RetornarQueryDadosInfoLotacao(mesApuracaoFormatadoBD As String,
                                                  capRhEmpresa As Boolean,
                                                  rescisao As Boolean,
                                                  filtroRescComplementar As Boolean,
                                                  Optional ByVal numLote As Integer = 0,
                                                  Optional ByVal numSeq As Integer = 0) As String
        Try
            Dim command As New StringBuilder()

            With command
                .AppendLine(" SELECT DISTINCT * FROM ( ")
                .AppendLine("       SELECT DISTINCT CapacitacaoRH.Num_CapRH ")
                .AppendLine("       , CapacitacaoRH.CodPes_CapRH ")
                .AppendLine("       , Pessoas.nome_pes ")
                .AppendLine("       , Empresas.TipoInsc_emp ")
                .AppendLine("       , Empresas.CGC_emp ")
                .AppendLine("       , Empresas.Desc_emp ")
                .AppendLine("       , (CASE WHEN VwIE.tpInsc IS NULL THEN VwIEFilial.tpInsc ELSE VwIE.tpInsc END) AS tpInsc ")
                .AppendLine("       , (CASE WHEN VwIE.nrInsc IS NULL THEN VwIEFilial.nrInsc ELSE VwIE.nrInsc END) AS nrInsc ")
                .AppendLine("       , (CASE WHEN vwEstO.tpInsc Is NULL THEN vwEst.tpInsc ELSE vwEstO.tpInsc END) AS tpInscEst ")
                .AppendLine("       , (CASE WHEN vwEstO.nrInsc Is NULL THEN vwEst.nrInsc ELSE vwEstO.nrInsc END) AS nrInscEst ")
                .AppendLine("       , (CASE WHEN VwILO.TpLotacao IS NULL THEN VwIL.TpLotacao ELSE VwILO.TpLotacao END) AS TpLotacao")
                .AppendLine("       , (CASE WHEN VwILO.indSimples IS NULL THEN VwIL.indSimples ELSE VwILO.indSimples END) AS indSimples")
                .AppendLine("       , (CASE WHEN VwILO.codLotacao IS NULL THEN VwIL.codLotacao ELSE VwILO.codLotacao END) AS codLotacao ")
                .AppendLine("       , CASE WHEN (CASE WHEN VwILO.tpInsc IS NULL THEN VwIL.tpInsc ELSE VwILO.tpInsc END) IS NULL THEN (CASE WHEN VwILO.tpInscEmp IS NULL THEN VwIL.tpInscEmp ELSE VwILO.tpInscEmp END) ELSE (CASE WHEN VwILO.tpInsc IS NULL THEN VwIL.tpInsc ELSE VwILO.tpInsc END) END as tpInscLotacao ")
                .AppendLine("       , CASE WHEN (CASE WHEN VwILO.nrInsc IS NULL THEN VwIL.nrInsc ELSE VwILO.nrInsc END) IS NULL THEN (CASE WHEN VwILO.nrInscEmp IS NULL THEN VwIL.nrInscEmp ELSE VwILO.nrInscEmp END) ELSE (CASE WHEN VwILO.nrInsc IS NULL THEN VwIL.nrInsc ELSE VwILO.nrInsc END) END as nrInscLotacao ")
                .AppendLine("       , (CASE WHEN VwILO.Empresa IS NULL THEN VwIL.Empresa ELSE VwILO.Empresa END) AS Empresa")
                .AppendLine("       , (CASE WHEN VwILO.Obra IS NULL THEN VwIL.Obra ELSE VwILO.Obra END) AS Obra ")
                .AppendLine("       , (CASE WHEN vwEstO.Empresa Is NULL THEN vwEst.Empresa ELSE vwEstO.Empresa END) AS EmpresaEst  ")
                .AppendLine("       , (CASE WHEN vwEstO.Obra Is NULL THEN vwEst.Obra ELSE vwEstO.Obra END) AS ObraEst ")
                .AppendLine("       FROM   CapacitacaoRH ")

                ' With numSeq or numLote above 0, the capacities are limited to those with a
                ' matching pending event. numSeq wins when both are given, so numSeq 10 with
                ' numLote 3 yields NumSeq_evtp = 10.
                If numSeq > 0 OrElse numLote > 0 Then
                    .AppendLine(String.Format("          INNER JOIN EventoPendente ON NumCapRH_evtp = Num_CapRH AND {0}", IIf(numSeq > 0, " NumSeq_evtp = " & numSeq, " NumLote_evtp = " & numLote)))
                End If

                ' The capacity-company subquery comes from GerCapacitacao. The joins below
                ' reference its columns NumCapRH_CapEmp, DataFolha_CapEmp, Empresa_CapEmp and
                ' Obra_CapEmp.
                .AppendLine(String.Format("           INNER JOIN ( {0}",
                                          New GerCapacitacao().RetornarConsultaCapRHEmpresaGeracaoEvento(capRhEmpresa,
                                                                                                         rescisao,
                                                                                                         filtroRescComplementar,
                                                                                                         False)))
                .AppendLine("           ) AS tabCapRHEmpresa ON Num_CapRH = NumCapRH_CapEmp")
                ' An empty month compares DataFolha_CapEmp with EventoPendente.DataFolha_evtp,
                ' which exists only when the EventoPendente join above was added, so that form
                ' needs numSeq or numLote above 0. A given month has its single quotes removed,
                ' not doubled, before it is quoted.
                If Not String.IsNullOrEmpty(mesApuracaoFormatadoBD) Then
                    .AppendLine(String.Format(" And DataFolha_CapEmp = '{0}'", mesApuracaoFormatadoBD.Replace("'", "")))
                Else
                    .AppendLine("And DataFolha_CapEmp = EventoPendente.DataFolha_evtp")
                End If
                .AppendLine(vbTab & "        INNER JOIN Empresas ON Codigo_Emp = Empresa_CapEmp ")
                .AppendLine(vbTab & "        INNER JOIN EmpRH ON Codigo_Emp = Empresa_Erh  ")
                .AppendLine("           INNER JOIN Pessoas ON  CapacitacaoRH.CodPes_CapRH = Pessoas.Cod_Pes ")
                .AppendLine("           INNER JOIN Obras ON Obra_CapEmp = Obras.Cod_Obr And Empresa_CapEmp = Obras.Empresa_Obr ")
                .AppendLine("           LEFT  JOIN VwInfoEmpregador VwIE ON VwIE.Codigo_Emp = Empresas.Codigo_Emp  ")
                .AppendLine("           LEFT  JOIN VwInfoEmpregador VwIEFilial ON VwIEFilial.Codigo_Emp = EmpRH.EmpresaMatriz_erh  ")
                .AppendLine("           LEFT  JOIN vwInfoLotacao VwIL ON VwIL.Empresa = Empresas.Codigo_Emp And VwIL.Obra Is NULL  ")
                .AppendLine("           LEFT  JOIN vwInfoLotacao VwILO ON VwILO.Empresa = Empresas.Codigo_Emp And VwILO.Obra = Obra_CapEmp  ")
                .AppendLine("           LEFT  JOIN vwInfoEstabelecimentoObra vwEst ON vwEst.Empresa = Empresas.Codigo_Emp And vwEst.Obra Is NULL  ")
                .AppendLine("           LEFT  JOIN vwInfoEstabelecimentoObra vwEstO ON vwEstO.Empresa = Empresas.Codigo_Emp And vwEstO.Obra = Obra_CapEmp  ")
                .AppendLine(" ) As TabLotacao ")
            End With

            Return command.ToString

        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns SQL over VwRubricasTotal. The SELECT list starts with the CASE text from
    ''' GerProventoDesconto and continues with the text from GerCalculoFolha. That text must end in
    ''' a FROM exposing VwRubricasTotal, because the lotação join and the filters below reference
    ''' that alias. Rows are kept only when Valor is positive, NumRecibo equals
    ''' EnNumRecibo.CalculoReajuste, and the capacity appears in the lotação data for the month.
    ''' </summary>
    Public Function MontaQueryPeriodosAnteriores(mesApuracao As Date) As String
        Dim Sql As New StringBuilder
        Try
            With Sql
                .AppendLine(String.Format("SELECT {0}",
                                          New GerProventoDesconto().RetornaCaseValidacaoQuebraQtdeRubricaGeracaoEvento))
                .AppendLine(String.Format(" {0}",
                                          New GerCalculoFolha().S2299_RetornaSQLRubricasEDiasNaoTrabalhadosDissidio()))

                'se for e_social retornar nenhuma capacidade que não esteja vigente e caso seja so redip trazer capacidade sem exportação
                .AppendLine(String.Format("       INNER JOIN ({0}) AS InfoLotacao ",
                                          RetornarQueryDadosInfoLotacao(MetodosGerais.FormatarDataBD(mesApuracao, False),
                                                                               True, False, False)))

                .AppendLine("                ON  InfoLotacao.Num_CapRH = VwRubricasTotal.NumCapRh")
                'condições de periodos anteriores ao 1500 e VwRubricasTotal.Valor > 0 for
                .AppendLine(" WHERE VwRubricasTotal.Valor > 0 ")
                'validando calculo do Dissidio 
                .AppendLine(String.Format("  AND NumRecibo = {0}", GerCalculoFolha.EnNumRecibo.CalculoReajuste.GetHashCode))
            End With

            Return Sql.ToString

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the distinct CodProvDesc_MovF codes of an employee's MovFunc rows for the month that
    ''' are linked to CalculoReajuste, joined with commas. Codes 10 and 25 give "10,25", and no rows
    ''' give an empty string. mesApuracaoFormatadoBD is inserted without quoting, so the caller must
    ''' pass it already written as a SQL literal.
    ''' </summary>
    Public Function RetornaFiltroDissidio(numCapRh As Integer, mesApuracaoFormatadoBD As String) As String
        Try
            Dim strSQL As New StringBuilder
            Dim rsMovFunc As New MovFunc
            Dim provDesc As New StringBuilder

            With strSQL
                .AppendLine("    SELECT DISTINCT CodProvDesc_MovF")
                .AppendLine("      FROM MovFunc")
                .AppendLine("INNER JOIN CalculoReajuste")
                .AppendLine("        ON NumCapRH_CalReaj = NumCapRH_MovF")
                .AppendLine("       AND NumMovF_CalReaj  = Num_MovF")
                .AppendLine(String.Format("    WHERE NumCapRH_MovF    = {0}", numCapRh))
                .AppendLine(String.Format("      AND MesMov_MovF      = {0}", mesApuracaoFormatadoBD))
            End With

            'Faz o loadview
            rsMovFunc.loadDefaultView(strSQL.ToString)
            ' Walks the recordset behind DefaultView until EOF, putting a comma before every code
            ' except the first.
            Do While Not DirectCast(rsMovFunc.DefaultView, UAUADODB.RecordsetClass).EOF
                If provDesc.Length > 0 Then provDesc.Append(",")
                provDesc.Append(rsMovFunc.CodProvDesc_MovF.ToString)
                rsMovFunc.MoveNext()
            Loop

            Return provDesc.ToString

        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

#End Region

#Region "S3000 - Exclusão de eventos"

    ''' <summary>
    ''' Loads the type, receipt and cpf_pes of the confirmed event with the given access key.
    ''' REPLACE turns every S in the type code into S-, so "S1200" comes back as "S-1200". The left
    ''' joins keep the event when it has no capacity or person, and cpf_pes is then NULL.
    ''' </summary>
    Public Function S3000_ConsultarEvento(ByVal chaveAcesso As String) As EventoConfirmado
        Dim oEventoConfirmado As EventoConfirmado
        Dim oStrSql As New System.Text.StringBuilder

        Try
            oEventoConfirmado = New EventoConfirmado
            With oStrSql
                .AppendFormat("SELECT REPLACE(CodTipo_evtc,'S','S-') AS CodTipo_evtc, ReciboEntrega_evtc, cpf_pes ")
                .AppendFormat("FROM EventoConfirmado ")
                .AppendFormat(vbTab & "   LEFT JOIN CapacitacaoRH ON NumCapRH_evtc = Num_CapRH ")
                .AppendFormat(vbTab & "   LEFT JOIN Pessoas ON CodPes_CapRH = Cod_pes ")
                .AppendFormat(String.Format("WHERE ChaveAcesso_evtc = '{0}' ", Replace(chaveAcesso, "'", "''")))

                oEventoConfirmado.LoadFromSqlRepository(oStrSql.ToString)

                Return oEventoConfirmado
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

    ''' <summary>
    ''' True only for the S2205, S2206 and S2306 codes. Contains on the array is an exact,
    ''' case-sensitive string match, so a code written in another form, such as "S-2205", returns
    ''' False.
    ''' </summary>
    Public Function EventoAlteracaoContratual(codigoTipoEvento As String) As Boolean
        'Verifica se o evento é do tipo de alteração contratual
        With Repositorio.TipoEvento.EnumeradorEventosEsocial
            Dim Listaterceiro = {.S2205.Codigo,
                                 .S2206.Codigo,
                                 .S2306.Codigo}

            Return Listaterceiro.Contains(codigoTipoEvento)
        End With
    End Function

    ''' <summary>
    ''' For S1000 and S1070, the result is always GerEmpresas.VerificaSeEmMesFechado for the company
    ''' and dataMesFolha. Other types reach that check only when a confirmed event passing the
    ''' Ativos filter exists for the same company, type and key. Without such an event the result is
    ''' False whatever the month.
    ''' </summary>
    Public Function ValidaMesFolhaFechadoCargaInicial(codigoEmpresa As Integer,
                                                       dataMesFolha As Date,
                                                       chave As String,
                                                       evento As String) As Boolean
        Dim OEventoConfirmado As New EventoConfirmado
        Dim GerEmpresas As New GerEmpresas
        Try
            Dim AlteraValidade As Boolean = False

            Select Case evento
                Case TipoEvento.EnumeradorEventosEsocial.S1000.Codigo, TipoEvento.EnumeradorEventosEsocial.S1070.Codigo
                    AlteraValidade = True
                Case Else

                    Dim lstWhereEventosConfirmados As New List(Of DAL.WhereParameter)

                    lstWhereEventosConfirmados.AddRange(OEventoConfirmado.ParametrosPadroesEvento(codigoEmpresa,
                                                                                                  evento,
                                                                                                  chave))

                    lstWhereEventosConfirmados.Add(WhereParametrosEventos.Ativos(OEventoConfirmado))

                    OEventoConfirmado.LoadEventoConfirmado(lstWhereEventosConfirmados)

                    AlteraValidade = OEventoConfirmado.RowCount > 0

            End Select

            If AlteraValidade Then
                'Valida se já existe o mês de início fechado
                Return GerEmpresas.VerificaSeEmMesFechado(codigoEmpresa, dataMesFolha, False)
            End If

            Return False

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Validates a validity period and stops at the first failure, with Sucesso False and a
    ''' message. The checks run in this order: start month not after the current month; end month
    ''' not closed; start month not closed; end not before start; end month not after the current
    ''' month. Last, when EnviarESocial_erh is set, the start must not fall before the company's
    ''' eSocial start. A DataInicio equal to Nothing skips every check and succeeds.
    ''' </summary>
    Public Function PeriodoValidade(infoAtual As DTOValidacaoTabelasESocial,
                                    chave As String,
                                    evento As String) As ResultadoExecucao
        Try
            Dim Resultado As New ResultadoExecucao
            Dim HistoricoTabelas As New ValidaHistoricoTabelas
            Dim EmpRH As New EmpRH

            With Resultado
                .Sucesso = True

                ' For a Date, Nothing is the default Date value, so this compares against that
                ' default rather than testing for null.
                If infoAtual.DataInicio <> Nothing Then

                    'Valida se o mês e ano é maior que o atual
                    If MetodosGerais.ValidandoSeMesAnoMaiorQueAtual(infoAtual.DataInicio) Then
                        ' The first check adds its text with AddMensagem, while the later checks
                        ' assign Mensagem.
                        .AddMensagem("Mês/ano informado não pode ser maior que o mês/ano atual!")

                        .Sucesso = False
                        Return Resultado
                    End If

                    'verifica se em mes de inicio fechado
                    If infoAtual.DataFim <> Nothing AndAlso ValidaMesFolhaFechadoCargaInicial(infoAtual.Empresa, infoAtual.DataFim, chave, evento) Then
                        .Mensagem = "O mês está fechado para o período de término."

                        .Sucesso = False
                        Return Resultado
                    End If

                    ' Checked after the end month, so when both months are closed the message
                    ' names the end period.
                    If ValidaMesFolhaFechadoCargaInicial(infoAtual.Empresa, infoAtual.DataInicio, chave, evento) Then
                        .Mensagem = "O mês está fechado para o período de início."

                        .Sucesso = False
                        Return Resultado
                    End If

                    If infoAtual.DataFim <> Nothing Then
                        If infoAtual.DataFim < infoAtual.DataInicio Then
                            .Mensagem = "A data de início não pode ser maior que a data de término."

                            .Sucesso = False
                            Return Resultado
                        End If

                        If MetodosGerais.ValidandoSeMesAnoMaiorQueAtual(infoAtual.DataFim) Then
                            .Mensagem = "O período de término não pode ser maior que o mês atual."

                            .Sucesso = False
                            Return Resultado
                        End If
                    End If
                    'VALIDANDO DATA INICIAL DOS EVENTOS DA EMPRESA
                    EmpRH.LoadByPrimaryKey(infoAtual.Empresa)
                    ' A null or False EnviarESocial_erh skips the comparison with the company's
                    ' eSocial start.
                    If Not EmpRH.IsColumnNull(EmpRH.ColumnNames.EnviarESocial_erh) _
                    AndAlso EmpRH.EnviarESocial_erh Then

                        If Not ValidandoDataInicioESocial(infoAtual.Empresa, infoAtual.DataInicio) Then
                            .Mensagem = "O período de início informado não pode ser menor que o período de início de validade da empresa no eSocial."
                            .Sucesso = False
                            Return Resultado
                        End If
                    End If
                End If

                Return Resultado
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Compares an event start with the company's eSocial start date for the given phase, which
    ''' defaults to 1. Phases 1, 3 and 4 compare against the first day of the month holding the
    ''' phase date; phase 2 compares against the exact stored date. A start on day 1 of the phase-1
    ''' month therefore passes even if the phase date falls later that month. A missing company row
    ''' or a null phase date returns False, and a phase outside 1 to 4 reaches the final Return
    ''' True.
    ''' </summary>
    Public Function ValidandoDataInicioESocial(codigoEmpresa As Integer,
                                               dtInicioEvento As Date,
                                               Optional faseESocial As Integer = 1) As Boolean
        Dim ObjEmpresaESocial As New EmpresaESocial
        Dim GerEmpresaESocial As New GerEmpresaESocial
        Try
            ObjEmpresaESocial = GerEmpresaESocial.ConsultarEmpresaESocial(codigoEmpresa)
            If ObjEmpresaESocial.RowCount > 0 Then
                Dim empresaESocialInfo As EmpresaESocialInfo = ObjEmpresaESocial.GetInfoData()
                ' Verificando se a data do evento é maior ou igual a data do período de apuração
                Dim dataPrimeiroDiaMesApuracao As Date
                Select Case faseESocial
                    Case 1
                        If Not empresaESocialInfo.IsColumnNull(empresaESocialInfo.ColumnNames.DtInicioF1_empes) Then
                            dataPrimeiroDiaMesApuracao = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes,
                                                                                                            empresaESocialInfo.DtInicioF1_empes)
                            Return (dtInicioEvento >= dataPrimeiroDiaMesApuracao)
                        Else
                            Return False
                        End If
                    Case 2
                        If Not empresaESocialInfo.IsColumnNull(empresaESocialInfo.ColumnNames.DtInicioF2_empes) Then
                            Return (dtInicioEvento >= empresaESocialInfo.DtInicioF2_empes)
                        Else
                            Return False
                        End If
                    Case 3
                        If Not empresaESocialInfo.IsColumnNull(empresaESocialInfo.ColumnNames.DtInicioF3_empes) Then
                            dataPrimeiroDiaMesApuracao = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes,
                                                                                                                empresaESocialInfo.DtInicioF3_empes)
                            Return (dtInicioEvento >= dataPrimeiroDiaMesApuracao)
                        Else
                            Return False
                        End If
                    Case 4
                        If Not empresaESocialInfo.IsColumnNull(empresaESocialInfo.ColumnNames.DtInicioF4_empes) Then
                            dataPrimeiroDiaMesApuracao = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes,
                                                                                                                empresaESocialInfo.DtInicioF4_empes)
                            Return (dtInicioEvento >= dataPrimeiroDiaMesApuracao)
                        Else
                            Return False
                        End If
                End Select
            Else
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' True when VW_EventosESocial has a row for the company, type and key whose situation is
    ''' Enviado or Aprovado. codEmpresas is compared as one quoted value, so it must hold a single
    ''' company code, not a list.
    ''' </summary>
    Public Function ExisteEventoEnviadoOuConfirmadoVwEventosESocial(ByVal codEmpresas As String,
                                                                    ByVal codTipo As String, ByVal idRegistro As String) As Boolean
        Try
            Dim evento As New EventoPendente
            Dim sql = New Text.StringBuilder

            With sql
                .AppendLine("  SELECT TOP 1 CodEmp_evtp FROM VW_EventosESocial AS vee   ")
                .AppendLine(String.Format("  WHERE vee.CodEmp_evtp = '{0}'", Replace(codEmpresas, "'", "''")))
                .AppendLine(String.Format("    AND vee.CodTipo_evtp = '{0}'", Replace(codTipo, "'", "''")))
                .AppendLine(String.Format("    AND vee.IdRegistro_evtp = '{0}'", Replace(idRegistro, "'", "''")))
                .AppendLine(String.Format("    AND vee.Situacao_evtp IN({0},{1})",
                            EnumeradoresGerais.EnSituacaoEventoESocial.Enviado.GetHashCode,
                            EnumeradoresGerais.EnSituacaoEventoESocial.Aprovado.GetHashCode))

                evento.loadDefaultView(sql.ToString)

                ' RecordCount is read from the underlying recordset instead of RowCount.
                If DirectCast(evento.DefaultView, UAUADODB.RecordsetClass).RecordCount > 0 Then
                    Return True
                End If
            End With

            Return False

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' True when any confirmed event of the company has that key, of any type and of any status,
    ''' since only company and key are filtered.
    ''' </summary>
    Public Function VerificarSeExisteEventoConfirmadoPelaEmpresaEIdRegistro(ByVal codigoEmpresa As Integer,
                                                                           ByVal idRegistro As String) As Boolean
        Try
            Dim evento As New EventoConfirmado
            Dim parametros As New List(Of DAL.WhereParameter) From {
                                  WhereParametrosEventos.Empresa(codigoEmpresa, evento),
                                  WhereParametrosEventos.ChaveUAU(idRegistro, evento)}

            evento.LoadEventoConfirmado(parametros)

            Return evento.RowCount > 0

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' True when the employee has a confirmed S1200 event passing the Ativos filter, dated from the
    ''' first day of DataInicial's month onward, whose key ends in 1. The last key character is
    ''' added as the computed column APURACAO_MENSAL_ANUAL so the loaded rows can be narrowed with
    ''' Filter. The result is RowCount read after that filter is set.
    ''' </summary>
    Public Function VerifiqueSeHaS1200AtivoNoMesOuPosterior(NumCapRH As Integer, DataInicial As Date) As Boolean
        Dim sql As New Text.StringBuilder

        Try
            Dim Parameters As New List(Of DAL.WhereParameter)
            Using Evento As New EventoConfirmado
                With Evento
                    .Where.WhereClauseReset()
                    .Query.AddResultExpression("RIGHT(IdRegistro_evtc, 1) AS APURACAO_MENSAL_ANUAL")
                    Parameters.Add(WhereParametrosEventos.CodigoFuncionario(NumCapRH, Evento))
                    Parameters.Add(WhereParametrosEventos.TipoEvento(TipoEvento.EnumeradorEventosEsocial.S1200.Codigo, Evento))
                    Parameters.Add(WhereParametrosEventos.Ativos(Evento))
                    Parameters.Add(WhereParametrosEventos.MesFolhaApartirDaData(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, DataInicial), Evento))
                    .LoadEventoConfirmado(Parameters)
                    If .RowCount > 0 Then
                        ' The filter is set only when rows were loaded; with none, RowCount is
                        ' already 0.
                        .Filter = String.Format("APURACAO_MENSAL_ANUAL = {0}", 1)
                    End If

                    Return .RowCount > 0

                End With
            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns T-SQL producing one row of S/N indicators for a company's month. An inner SELECT
    ''' marks each confirmed event of the month with 0/1 flags per type. The outer SELECT takes MAX
    ''' of the flags without GROUP BY, so it returns one row even when nothing matched, and the NULL
    ''' maxima then become N. IndicativoApuracao 1 also considers S2299, S2399 and S1210 events.
    ''' With 2, S1200 counts only for capacities with a DecimoTerceiro row for the month.
    ''' </summary>
    Public Function MontaConsultaInformacoesFechamentoParaGeracaoEventoS1299(CodigoEmpresa As Integer,
                                                                            IndicativoApuracao As Int16,
                                                                            MesApuracao As String) As String

        Dim sql As Object = New StringBuilder
        Dim empresas As String
        ' The codes to include reach the SQL as one comma-separated string in @TipoEvento, which
        ' is split with Fn_SplitForTable. Indicativo 1 lists four codes, and any other value lists
        ' two.
        Dim strTipoEvento As String = If(IndicativoApuracao = 1,
                                            String.Format("{0}, {1}, {2}, {3}",
                                                            TipoEvento.EnumeradorEventosEsocial.S1200.Codigo,
                                                            TipoEvento.EnumeradorEventosEsocial.S1280.Codigo,
                                                            TipoEvento.EnumeradorEventosEsocial.S2299.Codigo,
                                                            TipoEvento.EnumeradorEventosEsocial.S2399.Codigo),
                                            String.Format("{0}, {1}",
                                                          TipoEvento.EnumeradorEventosEsocial.S1200.Codigo,
                                                          TipoEvento.EnumeradorEventosEsocial.S1280.Codigo))

        ' The company list starts with CodigoEmpresa, followed by the codes from
        ' RetornaEmpresasFiliais. Company 5 with "7,9" gives "5,7,9", and with nothing returned it
        ' is just "5".
        Try
            'sempre retornara todas as empresas que o usuario tenha acesso e que não esteja inativa
            empresas = New GerEmpresas().RetornaEmpresasFiliais(CodigoEmpresa)

            'A última parte 'AND DataFolha_evtc = @MesFolha' da cláusula Where é necessário para restringir o tipo 
            'de afastamentos ao período de apuração a que serão classificados como 'S', 'N', 'NP' e 'NC'

            empresas = If(empresas = "", CodigoEmpresa, CodigoEmpresa & "," & empresas)
            With sql
                .AppendLine("DECLARE @MesFolha AS DATETIME ")
                .AppendLine(String.Format("   SET @MesFolha = '{0}'", Replace(MesApuracao, "'", "''")))
                .AppendLine("DECLARE @Empresas AS VARCHAR(MAX)")
                .AppendLine(String.Format("   SET @Empresas = '{0}'", empresas))
                .AppendLine("DECLARE @TipoEvento AS VARCHAR(100)")
                .AppendLine(String.Format("   SET @TipoEvento = '{0}'", strTipoEvento))
                .AppendLine("SELECT")
                ' evtRemun is S when the S1200 flag is set; with indicativo 1, a set S2299 or
                ' S2399 flag also counts.
                .AppendLine(String.Format(vbTab & " CASE WHEN MAX({0}) = 1",
                                            TipoEvento.EnumeradorEventosEsocial.S1200.Codigo) &
                                                    If(IndicativoApuracao = 1,
                                                       String.Format(" OR MAX({0}) = 1 OR MAX({1}) = 1 ",
                                                                     TipoEvento.EnumeradorEventosEsocial.S2299.Codigo,
                                                                     TipoEvento.EnumeradorEventosEsocial.S2399.Codigo), " ") &
                                                    String.Format("THEN '{0}' ELSE '{1}' END evtRemun",
                                                                  "S", "N"))
                ' With indicativo 1, evtPgtos is S when any S1210 row with AtInat_evtc = 0 exists
                ' for the listed companies and @MesFolha. Any other indicativo fixes it at N.
                If IndicativoApuracao = 1 Then
                    .AppendLine(vbTab & ",CASE WHEN (SELECT COUNT(1)")
                    .AppendLine(vbTab & "              FROM EventoConfirmado")
                    .AppendLine(String.Format(vbTab & "             WHERE CodTipo_evtc   = '{0}'", TipoEvento.EnumeradorEventosEsocial.S1210.Codigo))
                    .AppendLine(vbTab & "               AND CodEmp_evtc   IN (SELECT Item FROM Fn_SplitForTable(@Empresas,','))")
                    .AppendLine(vbTab & "               AND DataFolha_evtc = @MesFolha")
                    .AppendLine(String.Format(vbTab & "               AND AtInat_evtc    = {0}) > 0", 0))
                    .AppendLine(String.Format(vbTab & "      THEN '{0}'", "S"))
                    .AppendLine(String.Format(vbTab & "      ELSE '{0}'", "N"))
                    .AppendLine(vbTab & "  END evtPgtos")
                Else
                    .AppendLine(String.Format(" ,'{0}' evtPgtos", "N"))
                End If
                ' evtComProd and evtContratAvNP are written as the constant N.
                .AppendLine(String.Format(vbTab & ",'{0}' evtComProd", "N"))
                .AppendLine(String.Format(vbTab & ",'{0}' evtContratAvNP", "N"))
                ' evtInfoComplPer is S when an S1280 event's key ends with the indicativo digit.
                .AppendLine(String.Format(vbTab & ",CASE WHEN MAX({0}) = 1", TipoEvento.EnumeradorEventosEsocial.S1280.Codigo))
                .AppendLine(String.Format(vbTab & "      THEN '{0}'", "S"))
                .AppendLine(String.Format(vbTab & "      ELSE '{0}'", "N"))
                .AppendLine(" " & vbTab & "  END evtInfoComplPer")
                ' naoValid is S only when the company's EmpRhMesFechado row for the month has
                ' ValidaFechamentoESocial_Fech = 0. A missing row makes the subquery NULL and
                ' gives N. Only CodigoEmpresa is checked here, not the other listed companies.
                .AppendLine(vbTab & ",CASE WHEN (SELECT ValidaFechamentoESocial_Fech")
                .AppendLine(vbTab & "              FROM EmpRhMesFechado")
                .AppendLine(String.Format(vbTab & "             WHERE Empresa_Fech   = {0}", CodigoEmpresa))
                .AppendLine(vbTab & "               AND DataFolha_Fech = @MesFolha) = 0")
                .AppendLine(String.Format(vbTab & "      THEN '{0}'", "S"))
                .AppendLine(String.Format(vbTab & "      ELSE '{0}'", "N"))
                .AppendLine(vbTab & "  END naoValid")
                .AppendLine("FROM (SELECT")
                If IndicativoApuracao = 1 Then
                    ' The S1200 flag needs the key's last character to equal the indicativo;
                    ' indicativo 1 matches keys ending in "1".
                    .AppendLine(String.Format(vbTab & vbTab & " CASE WHEN CodTipo_evtc = '{0}' AND RIGHT(IdRegistro_evtc ,1) = '{1}'", TipoEvento.EnumeradorEventosEsocial.S1200.Codigo, IndicativoApuracao))
                    .AppendLine(String.Format(vbTab & vbTab & "      THEN 1 ELSE 0 END {0}", TipoEvento.EnumeradorEventosEsocial.S1200.Codigo))
                    .AppendLine(String.Format(vbTab & vbTab & ",CASE WHEN CodTipo_evtc = '{0}'", TipoEvento.EnumeradorEventosEsocial.S2299.Codigo))
                    .AppendLine(String.Format(vbTab & vbTab & "      THEN 1 ELSE 0 END {0}", TipoEvento.EnumeradorEventosEsocial.S2299.Codigo))
                    .AppendLine(String.Format(vbTab & vbTab & ",CASE WHEN CodTipo_evtc = '{0}'", TipoEvento.EnumeradorEventosEsocial.S2399.Codigo))
                    .AppendLine(String.Format(vbTab & vbTab & "      THEN 1 ELSE 0 END {0}", TipoEvento.EnumeradorEventosEsocial.S2399.Codigo))
                Else
                    ' This branch references NumCapRH_DTer, which exists only through the
                    ' DecimoTerceiro join added below for indicativo 2, so it relies on
                    ' IndicativoApuracao being 2.
                    .AppendLine(String.Format(vbTab & vbTab & " CASE WHEN CodTipo_evtc = '{0}' AND NumCapRH_DTer IS NOT NULL AND RIGHT(IdRegistro_evtc, 1) = '{1}'", TipoEvento.EnumeradorEventosEsocial.S1200.Codigo, IndicativoApuracao))
                    .AppendLine(String.Format(vbTab & vbTab & "      THEN 1 ELSE 0 END {0}", TipoEvento.EnumeradorEventosEsocial.S1200.Codigo))
                End If
                .AppendLine(String.Format(vbTab & vbTab & "    ,CASE WHEN CodTipo_evtc = '{0}' AND RIGHT(IdRegistro_evtc, 1) = '{1}'", TipoEvento.EnumeradorEventosEsocial.S1280.Codigo, IndicativoApuracao))
                .AppendLine(String.Format(vbTab & vbTab & "          THEN 1 ELSE 0 END {0}", TipoEvento.EnumeradorEventosEsocial.S1280.Codigo))
                .AppendLine(vbTab & "FROM EventoConfirmado")
                ' DecimoTerceiro is joined per capacity and @MesFolha. Being a left join, it keeps
                ' events of capacities without a row there, but gives them a NULL NumCapRH_DTer,
                ' so their S1200 flag stays 0.
                If IndicativoApuracao = 2 Then 'Evento de 13º salário
                    .AppendLine(vbTab & "LEFT JOIN CapacitacaoRH")
                    .AppendLine(vbTab & "       ON CapacitacaoRH.Num_CapRH = EventoConfirmado.NumCapRH_evtc")
                    .AppendLine(vbTab & "LEFT JOIN DecimoTerceiro")
                    .AppendLine(vbTab & "       ON CapacitacaoRH.Num_CapRH = NumCapRH_DTer")
                    .AppendLine(vbTab & vbTab & "  AND DataFolha_DTer = @MesFolha")
                End If
                ' The inner rows are limited to the companies in @Empresas, AtInat_evtc = 0, the
                ' given month and the types split from @TipoEvento.
                .AppendLine(vbTab & "WHERE CodEmp_evtc IN (SELECT Item FROM Fn_SplitForTable(@Empresas,','))")
                .AppendLine(String.Format(vbTab & "  AND AtInat_evtc = {0}", 0))
                .AppendLine(vbTab & "  AND DataFolha_evtc = @MesFolha")
                .AppendLine(vbTab & "  AND CodTipo_evtc IN (SELECT Item FROM Fn_SplitForTable(@TipoEvento, ','))")
                .AppendLine(") TabFechamento")
            End With

            Return sql.ToString

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' True when no confirmed event passing the Ativos filter exists for the same company, type,
    ''' key and employee with action code 4. One such event makes the result False.
    ''' </summary>
    Public Function ValidaEventoCancelamento(evento As EventoConfirmadoInfo) As Boolean

        Try
            Using oEventoConfirmado As New EventoConfirmado
                Dim Parameters = oEventoConfirmado.ParametrosPadroesEvento(evento.CodEmp_evtc, evento.CodTipo_evtc, evento.IdRegistro_evtc)
                Parameters.Add(WhereParametrosEventos.CodigoFuncionario(evento.NumCapRH_evtc, oEventoConfirmado))
                Parameters.Add(WhereParametrosEventos.AcaoEvento(4,
                                                                 oEventoConfirmado,
                                                                 DAL.WhereParameter.Operand.Equal))

                Parameters.Add(WhereParametrosEventos.Ativos(oEventoConfirmado))

                oEventoConfirmado.LoadEventoConfirmado(Parameters)

                Return oEventoConfirmado.RowCount = 0
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Scans month by month from dataFolha to dataFinal, building each month's key with
    ''' GerCalculoFolha.RetornarChaveUAUEventoS1200 whatever codTipo is. Each month checks for a
    ''' pending event first, then for a confirmed one through the Ativos lookup. The first hit
    ''' returns "MM/yyyy:pendente" or "MM/yyyy:confirmado" for that month and ends the scan. Dates
    ''' match by month only, since both sides are reduced to the first of their month. No hit, or
    ''' dataFolha after dataFinal, returns an empty string.
    ''' </summary>
    Public Function VerificarEventosPendentesEConfirmadosAtivosPorEmpresaTipoEID(empresa As Integer,
                                                                              codTipo As String,
                                                                              numCapRH As Integer,
                                                                              dataFolha As Date,
                                                                              dataFinal As Date) As String

        Try
            Dim oConfirmado As EventoConfirmado = Nothing
            Dim oPendente As EventoPendente = Nothing
            Dim IdRegistro As String
            Dim mesFolhaPendente As String = String.Empty

            While dataFolha <= dataFinal
                'BUSCANDO PENDENTE
                IdRegistro = New GerCalculoFolha().RetornarChaveUAUEventoS1200(numCapRH, dataFolha, True)
                ' The pending lookup passes no date, so the month is confirmed afterwards by
                ' comparing DataFolha_evtp with the scanned month.
                oPendente = Me.ConsultarEventoPendentePorTipoeRegistro(empresa, codTipo, IdRegistro)

                If oPendente IsNot Nothing AndAlso oPendente.RowCount > 0 Then
                    'VALIDAR SE O MES TEM EVENTO PENDENTE
                    If MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, oPendente.DataFolha_evtp) = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataFolha) Then
                        ' The "/" in a custom date format is the current culture's date separator,
                        ' so the returned text depends on the culture.
                        mesFolhaPendente = dataFolha.ToString("MM/yyyy") & ":pendente"
                        Exit While

                    End If
                End If


                'BUSCANDO CONFIRMADO
                oConfirmado = Me.ConsultarEventoConfirmadoAtivoPorTipoEID(codTipo, IdRegistro, empresa)

                If oConfirmado IsNot Nothing AndAlso oConfirmado.RowCount > 0 Then
                    'VALIDAR SE O MES TEM EVENTO CONFIRMADO

                    'CONVERTENDO EM MES E ANO PARA VALIDAR
                    If MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, oConfirmado.DataFolha_evtc) = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataFolha) Then
                        mesFolhaPendente = dataFolha.ToString("MM/yyyy") & ":confirmado"
                        Exit While

                    End If
                End If

                'VAI INCREMENTANDO NA DATA PARA PROXIMO MES PARA NO FIM COMPLETE UM ANO
                dataFolha = dataFolha.AddMonths(1)
            End While

            Return mesFolhaPendente

        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Proporcionalidade"


    ''' <summary>
    ''' Splits one remuneration item across lotações. It updates running totals stored on rubrica
    ''' (acumularQtd, acumularValor, totalDiasAlocados, qtdRubrLanc), which successive calls, one
    ''' per lotação, share. The return value says whether the current lotação gets an item, with its
    ''' share in qtdRubr and vrRubr. With parametroAlocacao 0, the whole totals are copied. With 1
    ''' or 2, non-principal lotações get computed shares inside the Select, while the principal
    ''' lotação falls through to the code after it and gets what the others left.
    ''' </summary>
    Public Function CalcularProporcionalidadeItem(rubrica As ItemRemunecaraoDTO,
                                                  totalDiasDoMes As Integer,
                                                  qtdDiasAv As Double,
                                                  lotacaoPrincipal As Boolean) As Boolean

        Dim vrRubrLanc As Decimal
        Try
            Select Case rubrica.parametroAlocacao
                Case PARAM_DIVISAO_ALOCACAO_EMPRESA_CONTRATO
                    'Não tem distribuição
                    rubrica.qtdRubr = rubrica.qtdRubrTotal
                    rubrica.vrRubr = rubrica.vrRubrTotal
                    Return True
                Case PARAM_DIVISAO_ALOCACAO_DIVIDIR_QTDE_CALCULADA_EVENTO
                    ' The quantity is the smaller of the days available here and what is still
                    ' unallocated, truncated to two decimals. A total of 30 with 10 already
                    ' allocated and 25 days available gives 20.
                    If Not lotacaoPrincipal Then

                        'Distribuição por quantidade calculada no evento
                        rubrica.qtdRubr = FormataCasasDecimais(IIf(qtdDiasAv > (rubrica.qtdRubrTotal - rubrica.totalDiasAlocados),
                                                               rubrica.qtdRubrTotal - rubrica.totalDiasAlocados, qtdDiasAv), 2)

                        'Como o código igora a alocação na lotação principal, é necessário ajustar isso
                        'para que não seja desconsiderado o que foi alocado a mais
                        If (rubrica.acumularQtd + rubrica.qtdRubr = rubrica.qtdRubrTotal And qtdDiasAv < (rubrica.qtdRubrTotal - rubrica.totalDiasAlocados)) Then
                            'ajustando a Qtd calculada, pois o sistema sempre arredonda para cima
                            rubrica.qtdRubr -= FormataCasasDecimais(rubrica.acumularQtd, 2)
                        End If

                        rubrica.acumularQtd += rubrica.qtdRubr
                        rubrica.totalDiasAlocados += rubrica.qtdRubr

                        ' The value follows the quantity share: a total of 300 over a quantity of
                        ' 30 with a share of 10 gives 100. A value below 0.01 returns False after
                        ' acumularQtd and totalDiasAlocados have already been advanced by the
                        ' share.
                        rubrica.vrRubr = FormataCasasDecimais(rubrica.vrRubrTotal / rubrica.qtdRubrTotal * rubrica.qtdRubr, 2)
                        If rubrica.vrRubr < 0.01 Then
                            Return False
                        End If

                        'Não pode permitir que a qtde fique maior q 30 dias para cada funcionário
                        rubrica.qtdRubrLanc = rubrica.qtdRubrTotal - rubrica.totalDiasAlocados
                        If rubrica.qtdRubrLanc > 0 Then
                            vrRubrLanc = FormataCasasDecimais(rubrica.vrRubrTotal / rubrica.qtdRubrTotal * rubrica.qtdRubrLanc, 2)
                        End If

                        ' Once nothing remains, this lotação takes the total minus the value
                        ' already accumulated, which absorbs truncation differences, and
                        ' qtdRubrLanc becomes -1. With -1, a later principal call fails both tests
                        ' after the Select and returns False.
                        If rubrica.qtdRubrLanc = 0 Then
                            rubrica.vrRubr = rubrica.vrRubrTotal - rubrica.acumularValor
                            rubrica.acumularValor = rubrica.vrRubrTotal
                            rubrica.qtdRubrLanc = -1
                        End If

                        rubrica.acumularValor += rubrica.vrRubr
                        If rubrica.quebraQtdeRubrica = INDICADOR_QUEBRA_RUBRICA_FALSE Then
                            'Quando não for para quebrar, assume sempre o total de dias do mês
                            rubrica.qtdRubr = rubrica.qtdRubrTotal
                        End If

                        Return True
                    End If
                Case PARAM_DIVISAO_ALOCACAO_DIVIDIR_PROPORCIONALIDADE
                    If Not lotacaoPrincipal Then
                        rubrica.totalDiasAlocados += qtdDiasAv
                        ' The divisor leaves out non-worked days. With 30 days in the month, none
                        ' non-worked, a total of 300 and 10 days here, the share is 100; with 5
                        ' non-worked days, the same 10 days give 120.
                        rubrica.vrRubr = FormataCasasDecimais(rubrica.vrRubrTotal / (totalDiasDoMes - rubrica.diasNaotrabalhados) * qtdDiasAv, 2)
                        If rubrica.vrRubr < 0.01 Then
                            Return False
                        End If

                        rubrica.qtdRubr = FormataCasasDecimais(rubrica.qtdRubrTotal / (totalDiasDoMes - rubrica.diasNaotrabalhados) * qtdDiasAv, 2)
                        ' If this share completes the total quantity, it is replaced by the total
                        ' minus the truncated accumulated quantity, so rounding leaves no
                        ' remainder.
                        If (rubrica.acumularQtd + rubrica.qtdRubr = rubrica.qtdRubrTotal) Then
                            rubrica.qtdRubr = (rubrica.qtdRubrTotal - FormataCasasDecimais(rubrica.acumularQtd, 2))
                        End If

                        rubrica.acumularQtd += rubrica.qtdRubr


                        ' Days still left for the principal lotação; continuing the example, 30 −
                        ' 0 − 10 = 20.
                        rubrica.qtdRubrLanc = totalDiasDoMes - rubrica.diasNaotrabalhados - rubrica.totalDiasAlocados
                        rubrica.acumularValor += rubrica.vrRubr

                        If rubrica.qtdRubrLanc > 0 Then
                            vrRubrLanc = FormataCasasDecimais(rubrica.vrRubrTotal / (totalDiasDoMes - rubrica.diasNaotrabalhados) * rubrica.qtdRubrLanc, 2)
                        End If

                        If rubrica.qtdRubrLanc = 0 Then
                            ' When no days remain, any difference between the total and the
                            ' accumulated value is added to this share. qtdRubrLanc becomes -1, so
                            ' the principal lotação gets nothing more.
                            rubrica.vrRubr += IIf(Not rubrica.acumularValor.Equals(rubrica.vrRubrTotal), (rubrica.vrRubrTotal - rubrica.acumularValor), 0)
                            rubrica.qtdRubrLanc = -1
                        End If

                        If rubrica.quebraQtdeRubrica = INDICADOR_QUEBRA_RUBRICA_FALSE Then
                            'Quando não for para quebrar, assume sempre o total de dias do mês
                            rubrica.qtdRubr = rubrica.qtdRubrTotal
                        End If

                        Return True
                    End If
            End Select

            ' Principal lotação with a balance. vrRubrLanc is a local that is 0 in this call, so
            ' vrRubr becomes the total minus the accumulated value, and qtdRubr becomes the total
            ' minus the accumulated quantity. Continuing the proportional example, 300 − 100 = 200
            ' and 30 − 10 = 20, so the two lotações add back up to the totals.
            If rubrica.qtdRubrLanc > 0 Then
                'Tem saldo a alocar na lotação principal, aloca com base no que não foi alocado nas demais lotações
                rubrica.acumularValor += CDec(vrRubrLanc)
                rubrica.vrRubr = vrRubrLanc + IIf(Not rubrica.acumularValor.Equals(rubrica.vrRubrTotal), (rubrica.vrRubrTotal - rubrica.acumularValor), 0)
                rubrica.qtdRubr = FormataCasasDecimais(IIf(Not rubrica.acumularQtd.Equals(rubrica.qtdRubrTotal), (rubrica.qtdRubrTotal - rubrica.acumularQtd), 0), 2)

                If rubrica.quebraQtdeRubrica = INDICADOR_QUEBRA_RUBRICA_FALSE Then
                    'Quando não for para quebrar, assume sempre o total de dias do mês
                    rubrica.qtdRubr = rubrica.qtdRubrTotal
                End If

                Return True
            ElseIf lotacaoPrincipal AndAlso rubrica.qtdRubrLanc = 0 Then
                'é lotação principal, vrRubrTotal deve estar intacta, sem dados demais lotações, vai alocar com base neste valor e qtds zeros
                rubrica.vrRubr = rubrica.vrRubrTotal - rubrica.acumularValor
                ' When no other lotação was processed, the accumulators are 0, so the principal
                ' lotação gets the whole vrRubrTotal and qtdRubrTotal.
                rubrica.qtdRubr = rubrica.qtdRubrTotal - FormataCasasDecimais(rubrica.acumularQtd, 2)

                If rubrica.quebraQtdeRubrica = INDICADOR_QUEBRA_RUBRICA_FALSE Then
                    'Quando não for para quebrar, assume sempre o total de dias do mês
                    rubrica.qtdRubr = rubrica.qtdRubrTotal
                End If

                Return True
            Else
                'não tem mais dias a alocar
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Truncates, without rounding, valor to casaDecimais places by cutting the text of its
    ''' fractional part. With 2 places, 12.3456 gives 12.34 and 12.349 also gives 12.34. 12.3 has
    ''' fewer digits than asked for and is returned unchanged. A whole number goes through
    ''' FormatNumber with 2 decimals and back to Decimal.
    ''' </summary>
    Public Shared Function FormataCasasDecimais(ByVal valor As Decimal, casaDecimais As Integer) As Decimal
        Dim valorAux As Object = valor - Math.Truncate(valor)
        ' valorAux holds only the fractional part: 12.3456 − 12 = 0.3456.
        If (valorAux = 0) Then
            'SE NÃO TIVER CASA DECIMAL RETORNA DECIMAL PADRÃO
            Return CDec(FormatNumber(valor, 2))
        Else
            ' Substring(2) drops the leading "0." of the fraction text, keeping only its digits,
            ' such as "3456".
            Dim CasaDecimal As String = valorAux.ToString.Substring(2)
            If (casaDecimais >= CasaDecimal.Length) Then
                Return valor
            Else
                CasaDecimal = CasaDecimal.ToString.Substring(0, casaDecimais)
                ' The integer part and the kept digits are joined with "." and parsed with the
                ' invariant culture, so the result does not depend on the current decimal
                ' separator.
                valorAux = String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0}.{1}", Math.Truncate(valor), CasaDecimal)
                Return Convert.ToDecimal(valorAux, System.Globalization.CultureInfo.InvariantCulture)
            End If
        End If
    End Function

#End Region

#Region "Métodos Privados"

    ''' <summary>
    ''' Gives events of one type the key "company|text of the first element named tag in the XML";
    ''' company 5 with codRubr "R100" gives "5|R100". AjustaIDsRegistros calls this for S1010,
    ''' S1030, S1040 and S1050 with their code tags. Empty XML, malformed XML or a missing tag is
    ''' logged, and the key is left as it was.
    ''' </summary>
    Private Sub AjustaEventoGeralEmpresaeChave(eventos As List(Of EventosEFDSocial),
                                               evento As String,
                                               tag As String)
        Dim xmlDoc As Xml.XmlDocument
        Dim Novo_IdRegistro As String

        Try
            For Each e In eventos.FindAll(Function(x) x.TipoEvento.Equals(evento))
                Try

                    If Not String.IsNullOrEmpty(e.XmlEvento) Then

                        xmlDoc = New Xml.XmlDocument
                        xmlDoc.LoadXml(e.XmlEvento)

                        'Novo Padrão com Chave Empresa | Chave Capacidade 
                        Novo_IdRegistro = String.Format("{0}|{1}",
                                                        e.CodigoEmpresa,
                                                        xmlDoc.GetElementsByTagName(tag).Item(0).FirstChild.Value)
                        AtualizaRegistro(Novo_IdRegistro, e.CodigoEmpresa, e.NumeroEvento)

                    Else
                        RegistraIncosistencia(e)
                    End If

                Catch ex As Exception
                    RegistraIncosistencia(e)
                End Try
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes one inconsistency log row for an event through GerLogInconsistencia. The row has
    ''' fixed texts naming AjustaIDsRegistros and a description carrying the company and event
    ''' number. The same text is used whatever the cause, including for events from
    ''' AjustaIDsEventosAfastamentoAdmissao. A failure to write is rethrown, and because callers log
    ''' from inside their Catch blocks, it escapes the per-event loop.
    ''' </summary>
    Private Sub RegistraIncosistencia(e As EventosEFDSocial)

        Try
            Dim gerLog As New GerLogInconsistencia

            Dim oInfologIncosistencia As New LogInconsistenciaInfo
            With oInfologIncosistencia
                .Atividade_logi = "AjustaIDsRegistros"
                .ChaveRegAtual_logi = "EventoConfimradoComErroIdRegistroSemXML"
                .Computador_logi = ""
                ' The registration date is the current date written as yyyy-MM-dd text.
                .DataCad_logi = Format(Now(), "yyyy-MM-dd")
                .Descr_logi = String.Format("Evento com erro no ID Registro e sem XML gravado: Empresa={0} | Nº Evento={1} .", e.CodigoEmpresa, e.NumeroEvento)
                .Modulo_logi = ""
                .NativoInc_logi = 0
                .NumInc_logi = 0
                .NumVer_logi = ""
                .Objeto_logi = ""
                .Origem_logi = ""
                .SistemaOper_logi = ""
                .SqlServer_logi = "GerESocialEventos - AjustaIDsRegistros"
                .UsrCad_logi = "SUPORTE"
            End With
            gerLog.GravarLogInconsistencia(oInfologIncosistencia)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Sets IdRegistro_evtc of one confirmed event, identified by company and sequence, with a
    ''' single UPDATE. The new key is quoted with single quotes doubled, while the two integers go
    ''' in as plain numbers.
    ''' </summary>
    Private Sub AtualizaRegistro(novaChave As String, codigoEmpresa As Integer, codigoEvento As Integer)

        Try
            Dim oSqlRepository As New DAL.SqlClientEntity()

            Dim stringSQL As String

            stringSQL = String.Format(" UPDATE EventoConfirmado SET IdRegistro_evtc = '{0}' WHERE CodEmp_evtc = {1} AND NumSeq_evtc = {2}",
                                                      Replace(novaChave, "'", "''"),
                                                      codigoEmpresa,
                                                      codigoEvento)

            oSqlRepository.ExecuteSql(stringSQL)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Finds the afastamento number an event refers to by matching a date from the event's XML
    ''' against the list. dtIniAfast is matched against DataInicio for INICIO and COMPLETO, and
    ''' dtTermAfast against DataTermino for ENCERRAMENTO, both compared as yyyy-MM-dd text. A single
    ''' distinct number among the matches is returned directly. Several distinct numbers are settled
    ''' by comparing each DataAlteracao with the event's DataCadastro by day, month and year. No
    ''' match returns 0, which callers treat as not found.
    ''' </summary>
    Private Function TestaNumeroAfastamento(afastamentos As List(Of AfastamentoLicencaDTO),
                                            tipoAfastamento As String,
                                            xml As Xml.XmlDocument,
                                            evento As EventosEFDSocial) As Integer

        Dim Data_Filtro As String = ""
        Dim Afastamentos_Filtrados As New List(Of AfastamentoLicencaDTO)
        Dim NumeroAfastamento As Integer = 0

        Try
            'Testa a data para validar o número do afastamento
            Select Case tipoAfastamento
                Case "INICIO", "COMPLETO"
                    Data_Filtro = xml.GetElementsByTagName("dtIniAfast").Item(0).FirstChild.Value.ToString
                    Afastamentos_Filtrados = afastamentos.FindAll(Function(x) Format(x.DataInicio, "yyyy-MM-dd") = Data_Filtro)
                Case "ENCERRAMENTO"
                    Data_Filtro = xml.GetElementsByTagName("dtTermAfast").Item(0).FirstChild.Value.ToString
                    Afastamentos_Filtrados = afastamentos.FindAll(Function(x) Format(x.DataTermino, "yyyy-MM-dd") = Data_Filtro)
            End Select

            If Afastamentos_Filtrados.Count > 0 Then
                ' Grouping by number lets several matching rows that carry the same number still
                ' count as one result.
                If Afastamentos_Filtrados.GroupBy(Function(x) x.NumeroAfastamento).ToList().Count = 1 Then
                    Return Afastamentos_Filtrados.First().NumeroAfastamento
                Else
                    'Como pode ter mais de um afastamento com a mesma data, é feito a comparação da data 
                    'de cadastro(DataAlteração) com a data de cadastro do evento
                    Afastamentos_Filtrados.ForEach(Sub(x)
                                                       ' ForEach keeps overwriting NumeroAfastamento, so
                                                       ' when several rows share the event's registration
                                                       ' day, the last one in the list wins. When none
                                                       ' does, the result stays 0.
                                                       If x.DataAlteracao.Day = evento.DataCadastro.Day And
                                                          x.DataAlteracao.Month = evento.DataCadastro.Month And
                                                          x.DataAlteracao.Year = evento.DataCadastro.Year Then
                                                           NumeroAfastamento = x.NumeroAfastamento
                                                       End If
                                                   End Sub)

                End If
            End If

            Return NumeroAfastamento

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "IDisposable Support"

    ' Para detectar chamadas redundantes
    Private disposedValue As Boolean

    ''' <summary>
    ''' Only sets disposedValue; the class has no other field to release.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If (Not Me.disposedValue) Then
        End If
        disposedValue = True
    End Sub

    ''' <summary>
    ''' Lets instances be used in a Using block and forwards to Dispose(True).
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        'Não altere este código.  Insira o código de descarte acima.
        Dispose(True)
    End Sub

#End Region

End Class
