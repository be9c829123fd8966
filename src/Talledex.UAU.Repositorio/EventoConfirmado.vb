Imports System.Text
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the class members to COM clients through a dual interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EventoConfirmado
    Inherits _EventoConfirmado
    Implements IListable

#Region "Atributos"

    ''' <summary>
    ''' AcaoEvento_evtc value that RetornaInfoAtivo skips when ignorarExclusao is True.
    ''' </summary>
    Private Const ACAO_EXCLUSAO As Integer = 3
    ''' <summary>
    ''' AtInat_evtc value of an active event; Insert and Save set 1 on the event they
    ''' deactivate.
    ''' </summary>
    Private Const EVENTO_ATIVO As Integer = 0

#End Region

#Region "Propriedades"
    ''' <summary>
    ''' Number of rows loaded by the last query.
    ''' </summary>
    Public ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return Me.RowCount
        End Get
    End Property

    ''' <summary>
    ''' Exposes the loaded rows through IListable.
    ''' </summary>
    Private ReadOnly Property IListable_Registros As UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property
#End Region

#Region "Métodos"
    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Me.LoadFromSql(query)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As Exception
            ' Rethrows with the original stack trace.
            Throw
        End Try
    End Sub

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Retorna a pilha de eventos.
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da empresa.</param>
    ''' <param name="codigoTipo">Código do tipo do evento.</param>
    ''' <param name="idRegistro">Id do evento.</param>
    ''' <returns>Uma lista dos eventos pertencentes a pilha (ativo, exclusão, retificação).</returns>
    ''' ---------------------------------------------------------------------------------------------
    Public Shared Function RecuperaPilhaEventos(ByVal codigoEmpresa As Integer, ByVal codigoTipo As String, ByVal idRegistro As String) As List(Of EventoConfirmadoInfo)

        Try

            ' A shared method, so a fresh instance holds the result.
            Dim eventoPilha As New EventoConfirmado

            ' No AtInat_evtc filter: active and inactive events of the record are all
            ' returned.
            Dim parametros = eventoPilha.ParametrosPadroesEvento(codigoEmpresa, codigoTipo, idRegistro)
            eventoPilha.LoadEventoConfirmado(parametros)

            Return eventoPilha.ToList(Of EventoConfirmadoInfo)()


        Catch ex As Exception
            Throw ex

        End Try
    End Function

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Consulta por empresa e codigo do Evento
    ''' </summary>
    '''
    ''' <param name="codigoEmpresa"> Código da Empresa. </param>
    ''' <param name="tipoEnvio"> Código do Tipo do evento. </param>
    ''' <returns>EventoConfirmado</returns>
    ''' ---------------------------------------------------------------------------------------------
    Public Function ConsultaEventoConfirmado(ByVal codigoEmpresa As Integer, ByVal tipoEnvio As String) As EventoConfirmado
        Try
            Me.Where.WhereClauseReset()
            Me.Where.CodEmp_evtc.Value = codigoEmpresa
            Me.Where.CodTipo_evtc.Value = tipoEnvio

            ' No active filter: every event of the company and type is loaded.
            Me.LoadEventoConfirmado(New List(Of WhereParameter) From {Me.Where.CodEmp_evtc, Me.Where.CodTipo_evtc})

            Return Me

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Retorna o Evento confirmado ativo de determinado tipo vinculado a certo registro.
    ''' <remarks>
    ''' Este método deve ser utilizado para os eventos cujo tipo permite somente 1 evento ativo para certo idRegistro.
    ''' Uso previsto: S2240, S2300.
    '''
    ''' Será retornado o Evento que tem o idRegistro informado, é ativo, possui o tipo informado e a empresa informada.
    ''' </remarks>
    ''' </summary>
    ''' <param name="codigoEmpresa"> Empresa à qual o evento está vinculado. </param>
    ''' <param name="tipoEvento"> Código do tipo de evento. </param>
    ''' <param name="registroUAU"> Identificador único do registro ao qual está vinculado o evento. </param>
    ''' <param name="inicioValidade">
    ''' Data de início da validade do registro relacionado ao evento. Este parâmetro
    ''' é opcional e somente deverá ser informado caso seja necessário filtrar por uma vigência específica.
    ''' Ao passar este parâmetro com valor NULO, o mesmo será ignorado da pesquisa.
    ''' </param>
    ''' <param name="ignorarExclusao">
    ''' True, caso não deve buscar registros ativos cuja ação seja Exclusão.
    ''' </param>
    ''' <returns> Evento Confirmado ativo caso exista, caso não existe, retorna nulo. </returns>
    ''' ---------------------------------------------------------------------------------------------
    Public Function RetornaInfoAtivo(ByVal codigoEmpresa As Integer,
                                     ByVal tipoEvento As String,
                                     ByVal registroUAU As String,
                                     ByVal inicioValidade As Nullable(Of Date),
                                     Optional ByVal ignorarExclusao As Boolean = False) As EventoConfirmadoInfo
        Try

            Me.Where.WhereClauseReset()

            ' Company, type and record id are always part of the filter.
            Dim parametros As List(Of WhereParameter) = Me.ParametrosPadroesEvento(codigoEmpresa, tipoEvento, registroUAU)

            With Me.Where

                'Apenas registros ativos individuais.
                .AtInat_evtc.Value = EVENTO_ATIVO
                parametros.Add(Me.Where.AtInat_evtc)

                'Define data de início caso tenha usado no filtro.
                If Not IsNothing(inicioValidade) Then
                    .DataInicio_evtc.Value = inicioValidade
                    parametros.Add(Me.Where.DataInicio_evtc)
                End If

                'Ignora exclusao caso tenha usado no filtro.
                If ignorarExclusao Then
                    .AcaoEvento_evtc.Operator = WhereParameter.Operand.NotEqual
                    .AcaoEvento_evtc.Value = ACAO_EXCLUSAO
                    parametros.Add(Me.Where.AcaoEvento_evtc)
                End If

            End With

            Me.LoadEventoConfirmado(parametros)

            ' Nothing when no active event matches.
            If Me.RowCount > 0 Then
                Return GetInfoData()
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Busca o EventoConfirmado vinculado(retificação ou inativação), caso exista.
    ''' </summary>
    ''' <remarks>
    ''' GTPROGRAMA-18664 - Status "10" no envio de inativação
    ''' A busca será realizada por empresa, idregistro, tipo e data de inicio de validade(para as tabelas)
    ''' visando encontrar o evento ATIVO que será vinculado.
    ''' GTPROGRAMA-20026 - Erro em alterar
    ''' </remarks>
    ''' ---------------------------------------------------------------------------------------------
    Public Function BuscaInfoVinculada(info As EventoConfirmadoInfo) As EventoConfirmadoInfo
        Try
            ' Same value as the class constant: AtInat_evtc = 0 marks an active event.
            Const EVENTO_ATIVO As Int32 = 0

            Dim query As New StringBuilder
            Dim eventoVinculado As New EventoConfirmado

            With query
                ' The first branch finds the active event whose retification link
                ' (CodEmpEvtcRetif_evtc, NumSeqEvtcRetif_evtc) points at this company and
                ' sequence.
                .AppendLine(" SELECT * FROM EventoConfirmado")
                .AppendLine(String.Format(" WHERE CodEmpEvtcRetif_evtc = {0}", info.CodEmp_evtc))
                .AppendLine(String.Format("   AND NumSeqEvtcRetif_evtc = {0}", info.NumSeq_evtc))
                .AppendLine(String.Format("   AND AtInat_evtc = {0}", EVENTO_ATIVO))
                ' With a manual receipt, this branch also returns an active event with no
                ' retification link, the same IdRegistro and the same type. It looks across
                ' every company whose CGC_EMP has the same first eight characters as this
                ' company's.
                If Not String.IsNullOrEmpty(info.ReciboManual_evtc) Then
                    .AppendLine("UNION ALL ")
                    .AppendLine("    SELECT EventoConfirmado.*")
                    .AppendLine("      FROM EventoConfirmado")
                    .AppendLine(" LEFT JOIN (SELECT SUBSTRING(Empresas.CGC_EMP,1,8) AS RAIZ_CGC_EMP")
                    .AppendLine("                  ,Codigo_emp")
                    .AppendLine("              FROM Empresas")
                    .AppendLine("            ) AS Empresas")
                    .AppendLine("        ON Empresas.Codigo_emp   = EventoConfirmado.CodEmp_evtc")
                    .AppendLine("    WHERE Empresas.RAIZ_CGC_EMP = (SELECT SUBSTRING(Empresas.CGC_EMP,1,8)")
                    .AppendLine("                                      FROM EMPRESAS")
                    .AppendLine(String.Format("                                    WHERE Codigo_emp = {0})", info.CodEmp_evtc))
                    .AppendLine("       AND CodEmpEvtcRetif_evtc IS NULL")
                    .AppendLine("       AND NumSeqEvtcRetif_evtc IS NULL")
                    ' Single quotes are doubled so the values stay inside the SQL string
                    ' literal, e.g. ab'c becomes 'ab''c'.
                    .AppendLine(String.Format("      AND IdRegistro_evtc = '{0}'", Replace(info.IdRegistro_evtc, "'", "''")))
                    .AppendLine(String.Format("      AND CodTipo_evtc    = '{0}'", Replace(info.CodTipo_evtc, "'", "''")))
                    .AppendLine(String.Format("      AND AtInat_evtc     =  {0}", EVENTO_ATIVO))
                End If
                ' For these four types the linked event must also share the validity start.
                ' The filter is appended after the last WHERE, so with the UNION ALL it
                ' narrows only the second SELECT; without it, it narrows the first.
                If New String() {TipoEvento.EnumeradorEventosEsocial.S1010.Codigo, TipoEvento.EnumeradorEventosEsocial.S2206.Codigo, TipoEvento.EnumeradorEventosEsocial.S2205.Codigo, TipoEvento.EnumeradorEventosEsocial.S2306.Codigo}.Contains(info.CodTipo_evtc) Then
                    ' Format writes month, then day, then four-digit year, the order in which
                    ' the connection (SET DATEFORMAT mdy) reads the literal.
                    .AppendLine(String.Format("   AND DataInicio_evtc = '{0}'", Format(info.DataInicio_evtc, "MM/dd/yyyy")))
                End If
            End With

            ' The query runs on a separate instance, so rows already loaded in Me are left as
            ' they are. Save depends on this because it walks Me.DefaultView while calling
            ' this method.
            Dim listEventosconfirmados As List(Of EventoConfirmadoInfo) = eventoVinculado.ToList(Of EventoConfirmadoInfo)(query.ToString)

            ' Only the first row is used. The query has no ORDER BY, so when both branches
            ' match, the database decides which row comes first.
            If listEventosconfirmados.Count > 0 Then
                Return listEventosconfirmados.First()
            Else
                ' Nothing means there is no active linked event; Insert and Save then
                ' deactivate nothing.
                Return Nothing
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Consulta evento confirmado(S2240, S1200) ativo por tipo.
    ''' </summary>
    ''' <param name="codigoEmpresa"> 0 para retornar todas as empresas. </param>
    ''' <param name="codigoTipo"> C8 - Tipo de evento a ser consultado. </param>
    ''' <param name="idRegistro"> Identificador único do registro. </param>
    ''' <param name="dataInicio"> Data de início de vigência do registro relacionado ao evento. </param>
    ''' <param name="ambiente"> Tipo de Ambiente, Produção ou Teste. </param>
    ''' <returns> Instância de eventos confirmados. </returns>
    ''' ---------------------------------------------------------------------------------------------
    Public Function ConsultaAtivosPorTipo(ByVal codigoEmpresa As Integer, ByVal codigoTipo As String, ByVal idRegistro As String,
                                          Optional ByVal dataInicio As Nullable(Of Date) = Nothing, Optional ByVal ambiente As Byte = 0) As EventoConfirmado
        Try
            Me.Where.WhereClauseReset()

            Dim parametros As List(Of WhereParameter) = Me.ParametrosPadroesEvento(codigoEmpresa, codigoTipo, idRegistro)
            Me.Where.AtInat_evtc.Value = 0 ' Somente ativos.
            parametros.Add(Me.Where.AtInat_evtc)

            ' The default 0 applies no environment filter.
            If (ambiente > 0) Then
                Me.Where.TipoAmbiente_evtc.Value = ambiente
                parametros.Add(Me.Where.TipoAmbiente_evtc)
            End If

            ' Without a date, every validity start is returned.
            If Not IsNothing(dataInicio) Then
                Me.Where.DataInicio_evtc.Value = dataInicio
                parametros.Add(Me.Where.DataInicio_evtc)
            End If

            Me.LoadEventoConfirmado(parametros)

            Return Me

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Retorna os eventos ativos da tabela S2240,S2300 por tipo e empresa.
    ''' </summary>
    '''
    ''' <param name="codigoEmpresa">Código da empresa.</param>
    ''' <param name="codigoTipo">Código da Tabela</param>
    '''
    ''' <returns> Evento Confirmado da Tabela </returns>
    ''' ---------------------------------------------------------------------------------------------
    Public Function ConsultaEventosDeTabelaAtivoPorEmpresaETipo(ByVal codigoEmpresa As Integer, ByVal codigoTipo As String) As EventoConfirmado
        Try
            With Me.Where
                .WhereClauseReset()
                .CodEmp_evtc.Value = codigoEmpresa
                .CodTipo_evtc.Value = codigoTipo
                ' 0 and 3 are the same values as EVENTO_ATIVO and ACAO_EXCLUSAO: only active
                ' events whose action is not an exclusion.
                .AtInat_evtc.Value = 0
                .AcaoEvento_evtc.Operator = WhereParameter.Operand.NotEqual
                .AcaoEvento_evtc.Value = 3
            End With

            ' The newest validity start comes first.
            Me.Query.AddOrderBy("DataInicio_evtc", WhereParameter.Dir.DESC)

            Dim parametros = New List(Of WhereParameter) From {Me.Where.CodEmp_evtc,
                                                               Me.Where.CodTipo_evtc,
                                                               Me.Where.AtInat_evtc,
                                                               Me.Where.AcaoEvento_evtc}

            Me.LoadEventoConfirmado(parametros)

            Return Me

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Consulta EventoConfirmado pelo número do lote.
    ''' </summary>
    '''
    ''' <param name="numeroLote"> Número do Lote. </param>
    ''' <returns>EventoConfirmado</returns>
    ''' ---------------------------------------------------------------------------------------------
    Public Function ConsultarPorLote(ByVal numeroLote As Integer) As EventoConfirmado
        Try
            Me.Where.WhereClauseReset()
            Me.Where.NumLote_evtc.Value = numeroLote

            ' Every event of the batch, active or not, is loaded.
            Me.LoadEventoConfirmado(New List(Of WhereParameter) From {Me.Where.NumLote_evtc})

            Return Me

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Consulta os eventos por tipo
    ''' </summary>
    '''
    ''' <param name="tipoEvento"> Tipo de Evento a consultar </param>
    Public Sub CarregarPorTipo(ByVal tipoEvento As String)

        Try
            Me.Where.WhereClauseReset()
            ' With the Like operator, the value may carry SQL wildcards; plain text matches
            ' only that exact type.
            Me.Where.CodTipo_evtc.Operator = WhereParameter.Operand.Like
            Me.Where.CodTipo_evtc.Value = tipoEvento

            Me.LoadEventoConfirmado(New List(Of WhereParameter) From {Me.Where.CodTipo_evtc})
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#Region "Privados"
    Private Sub Consultar(ByVal parametros As List(Of WhereParameter))

        Try
            Me.Where.WhereClauseReset()
            ' Nothing entries are dropped, so callers may pass lists with unset parameters.
            parametros.RemoveAll(Function(item) IsNothing(item))

            ' Only the parameters in the list form the filter. Fields set on Me.Where but left
            ' out of the list are not applied.
            For Each parametro As WhereParameter In parametros
                Me.Query.AddWhereParemeter(parametro)
            Next

            Me.Query.Load()

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

    ''' ----------------------------------------------------------------------------------------
    ''' <summary>
    ''' Retorna lista de parametros comuns entre as consultas
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------
    Public Function ParametrosPadroesEvento(ByVal codigoEmpresa As Integer,
                                            ByVal codTipo As String,
                                            ByVal idRegistro As String) As List(Of WhereParameter)
        Try

            ' TearOff gives a parameter apart from the Me.Where field, so several filters on
            ' the same column can be built independently.
            Dim empresa As WhereParameter = Me.Where.TearOff.CodEmp_evtc
            empresa.Value = codigoEmpresa

            Dim tipo As WhereParameter = Me.Where.TearOff.CodTipo_evtc
            tipo.Value = codTipo

            Dim registro As WhereParameter = Me.Where.TearOff.IdRegistro_evtc
            registro.Value = idRegistro

            Return New List(Of WhereParameter) From {empresa,
                                                     tipo,
                                                     registro}
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Retorna o evento ativo de um código de registro e empresa
    ''' </summary>
    '''
    ''' <param name="idRegistro"> Identificador do Registro </param>
    ''' <param name="codigoEmpresa"> Identificador da Empresa </param>
    '''
    ''' <returns> Um EventoConfirmado </returns>
    ''' ---------------------------------------------------------------------------------------------
    Public Function ConsultaEventoConfirmadoAtivoPor_IDRegistro_Empresa(ByVal idRegistro As String, ByVal codigoEmpresa As Integer) As EventoConfirmado

        Try
            Me.Where.WhereClauseReset()
            Me.Where.CodEmp_evtc.Value = codigoEmpresa
            Me.Where.IdRegistro_evtc.Value = idRegistro
            ' Only active events of the record are loaded, across all types.
            Me.Where.AtInat_evtc.Value = 0

            Me.LoadEventoConfirmado(New List(Of WhereParameter) From {Me.Where.CodEmp_evtc, Me.Where.IdRegistro_evtc, Me.Where.AtInat_evtc})

            Return Me
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Sub LoadEventoConfirmado(parametros As List(Of WhereParameter))
        Me.Consultar(parametros)
    End Sub

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Inserir evento confirmado
    ''' </summary>
    ''' ---------------------------------------------------------------------------------------------
    Public Overloads Sub Insert(ByVal info As EventoConfirmadoInfo)
        Dim infoEventoVinculadoAlterarInatInat As EventoConfirmadoInfo

        ' The thread's manager is used, so the deactivation in Alter and MyBase.Insert commit
        ' or roll back together.
        Dim transactionMgr As UAU.DAL.TransactionMgr = UAU.DAL.TransactionMgr.ThreadTransactionMgr

        Try
            transactionMgr.BeginTransaction()

            'Alterar para Controlar o campo AtiInat_evtc e garantir que somente 1 evento dos tipo Inclusão, Retificação,
            'Exclusão esteja como Ativo.
            infoEventoVinculadoAlterarInatInat = Me.BuscaInfoVinculada(info)

            ' The lookup runs before MyBase.Insert. Otherwise the new row (active, same
            ' IdRegistro and type, no retification link) could match the second branch of
            ' BuscaInfoVinculada and be found as its own linked event.
            If Not IsNothing(infoEventoVinculadoAlterarInatInat) Then
                ' 1 marks the event inactive, leaving the new event as the only active one in
                ' its chain.
                infoEventoVinculadoAlterarInatInat.AtInat_evtc = 1
                Me.Alter(infoEventoVinculadoAlterarInatInat)
            End If

            ' Grava novo evento.
            MyBase.Insert(info)
            transactionMgr.CommitTransaction()
        Catch ex As Exception
            ' If the insert fails, the deactivation is undone as well, so the old event stays
            ' active.
            transactionMgr.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Salvar registros da view.
    ''' </summary>
    ''' <remarks>
    ''' Utilizado para alterar registros integrados.
    ''' </remarks>
    ''' ---------------------------------------------------------------------------------------------
    Public Overloads Sub [Save](Optional ByVal habilitaResyncCommand As Boolean = False)
        ' With an empty view there is nothing to save and no linked events are looked up.
        If Me.RowCount = 0 Then
            Exit Sub
        End If

        Try
            ' Grava evento.
            Dim eventosConfirmados As New EventoConfirmado
            ' Altera o evento antigo.
            Dim infoEventoVinculado As EventoConfirmadoInfo
            DefaultView.MoveFirst()
            ' Each row of the view is checked for an active linked event before any row is
            ' written.
            While Not DefaultView.EOF
                infoEventoVinculado = Me.BuscaInfoVinculada(Me.GetInfoData)
                If (infoEventoVinculado IsNot Nothing) Then
                    infoEventoVinculado.AtInat_evtc = 1
                    eventosConfirmados.AddNew(infoEventoVinculado)
                End If
                DefaultView.MoveNext()
            End While

            ' Leaves the view on its first row again after the scan.
            DefaultView.MoveFirst()

            ' Linked events are updated before MyBase.Save writes the view's rows, and the
            ' lookups above already ran against the rows before saving.
            If eventosConfirmados.RowCount > 0 Then
                eventosConfirmados.Update(False)
            End If
            MyBase.Save(habilitaResyncCommand)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region
End Class

''' <summary>
''' AcaoEvento_evtc of an eSocial event: 1 inclusion, 2 change, 3 exclusion (the values the
''' event histories test).
''' </summary>
Public Enum EnumeradorAcaoEvento
    IncluirEvento = 1
    AlterarEvento = 2
    ExcluirEvento = 3
End Enum

''' <summary>
''' The same AcaoEvento_evtc values as constants.
''' </summary>
Public Class TipoAcaoConstantes
    Public Const Acao_Inclusao As Integer = 1
    Public Const Acao_Alteracao As Integer = 2
    Public Const Acao_Exclusao As Integer = 3
End Class

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EventoConsulta
    Inherits _EventoConsulta

#Region "Métodos"
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

End Class

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EventoConsultaRetorno
    Inherits _EventoConsultaRetorno

#Region "Métodos"
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

End Class
