' Pulls permission data from the SuporteNetSite queries and mirrors it into the local tables
' through GerControlePermissoes, in one transaction: programs first, then forms, then the
' program-to-form links. Configurar copies the caller's settings into the private parametros
' field. IniciarAcao then replaces DataReferencia with the last recorded update date, so every
' later query in the run uses the same cutoff. Each record set is applied as an upsert, where a
' lookup by code decides between the Alterar and Inserir calls. When a link insert fails, the
' missing program or form is fetched by code and inserted first, then the link is retried; the
' run's date is recorded only when a link feed returned rows.
Option Strict On
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Namespace AtualizacaoAutomatica
Public Class AcaoAtualizarControlePermissao
    Inherits AcaoAtualizacaoAutomatica


#Region "Declaracoes"
    ''' <summary>
    ''' Holds the run's settings. It is created empty in the constructor so Configurar can copy
    ''' fields into it, and every query helper below reads it.
    ''' </summary>
    Private parametros As ConfigConsultaDados
#End Region

#Region "Constructor"
    Public Sub New()
        parametros = New ConfigConsultaDados
    End Sub
#End Region

#Region "Overrides Properties"

    Public Overrides ReadOnly Property Descricao() As String
        Get
            Return "Atualização de controle de permissão"
        End Get
    End Property
#End Region

#Region "Overrides Methods"

    ''' <summary>
    ''' Copies the five fields one by one into the private instance instead of keeping the caller's
    ''' object, so changes the caller makes afterwards don't reach this action. It must run before
    ''' IniciarAcao; otherwise the queries see the defaults of a new ConfigConsultaDados.
    ''' </summary>
    Public Sub Configurar(ByVal parametrosConsultaDados As ConfigConsultaDados)
        parametros.DataReferencia = parametrosConsultaDados.DataReferencia
        parametros.versaoModuloUso = parametrosConsultaDados.versaoModuloUso
        parametros.NovaVersao = parametrosConsultaDados.NovaVersao
        parametros.UsuarioLogado = parametrosConsultaDados.UsuarioLogado
        parametros.BuscaAtualizaTudo = parametrosConsultaDados.BuscaAtualizaTudo
    End Sub

    Public Overrides Sub IniciarAcao()

        Dim objConfigL As New GerConfiguracoesUAU
        Dim tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try
            ' Runs before the transaction starts. The returned date replaces the configured
            ' DataReferencia and becomes the cutoff passed to all five feed queries;
            ' BuscaAtualizaTudo is forwarded unchanged.
            parametros.DataReferencia = ConsultarDataUltimaAtualizacao("ControlePermissoes", "Buscando data da última atualização do controle de permissão ... ", parametros.DataReferencia, parametros.BuscaAtualizaTudo)
            tm.BeginTransaction()

            ' Programs and forms are written before the links, so links that point at programs or
            ' forms from the same run find them already stored.
            AtualizarProgramasPermissao()

            AtualizarFormulariosUau()

            ' True only when one of the three link feeds returned rows. Program and form changes
            ' alone don't set it, so a run that only touched those records neither stores the date
            ' nor reports success.
            Dim atualizado As Boolean = AtualizarProgramaFormulario()
            If atualizado Then
                OnExecutandoAcao("Gravando data da última atualização dos controle de permissão. ")
                ' Stored as today's date in text form, while the transaction is still open and
                ' before the commit.
                objConfigL.GravarConfigGerais("UltimaAtualizDados", "ControlePermissoes", Now.Date.ToString, False)
            End If

            tm.CommitTransaction()
            ' The commit comes before the finish event, so listeners are notified only after the
            ' writes are final.
            If atualizado Then
                OnAcaoFinalizada(True, " ")
            Else
                OnAcaoFinalizada(False, "Nenhum controle de permissão atualizado. ")
            End If

        Catch ex As Exception
            ' Failures inside the helpers land here, such as a failed retry of a link insert or a
            ' DBNull column reaching CStr or CByte. Writes since BeginTransaction are rolled back,
            ' and the message is reported instead of rethrown.
            tm.RollbackTransaction()
            OnAcaoFinalizada(False, ex.Message)
        Finally
            If Not objConfigL Is Nothing Then
                objConfigL = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Upserts each program row from the ProgramaPermissaoUau feed: an existing code is altered,
    ''' and a new one is inserted with Status_prg and Anexos_prg set to 0.
    ''' </summary>
    Private Sub AtualizarProgramasPermissao()
        Dim objConsultaSupNet = New SuporteNetSite
        Dim objProgramaUauComp = New GerControlePermissoes
        Dim objPrograma = New Programas
        ' One info object is reused for every row, so a field that a branch doesn't assign keeps
        ' the value from the previous row. For example, after an insert, a following update still
        ' carries Status_prg 0.
        Dim objProgramaInfo As New ProgramasInfo
        Dim dtbProgramasUau As DataTable

        OnExecutandoAcao("Buscando os programas de permissão ... ")
        dtbProgramasUau = objConsultaSupNet.ConsultaDadosSuporteNetBuffer("ProgramaPermissaoUau", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)

        If dtbProgramasUau.Rows.Count > 0 Then
            OnExecutandoAcao("Alterando os programas de permissão no uau ... ")
            For Each drw As DataRow In dtbProgramasUau.Rows
                'Para cada linha do datatable verifica se o campo existe e executa uma alteração ou inclusão de registro
                If CType(CType(objProgramaUauComp.ConsultarPrograma(CStr(drw.Item("Cod_prg"))), DAL.BusinessEntity).DefaultView, UAUADODB.RecordsetClass).RecordCount > 0 Then
                    ' Existing program: the lookup's DefaultView, cast to a UAUADODB recordset,
                    ' had a RecordCount above zero. Descr_prg goes into Tit_prg. A null column
                    ' makes CStr or CByte throw, which aborts the whole run.
                    objProgramaInfo.Tit_prg = CStr(drw.Item("Descr_prg"))
                    objProgramaInfo.Seq_prg = CStr(drw.Item("Seq_prg"))
                    objProgramaInfo.Obs_prg = CStr(drw.Item("Obs_prg"))
                    objProgramaInfo.AtInat_prg = CByte(drw.Item("AtInat_prg"))
                    objProgramaInfo.Cod_prg = CStr(drw.Item("Cod_prg"))

                    objProgramaUauComp.AlterarPrograma(objProgramaInfo)
                Else

                    ' New program: the same fields as the update branch, plus fixed zero status
                    ' and attachment flags.
                    objProgramaInfo.Cod_prg = CStr(drw.Item("Cod_prg"))
                    objProgramaInfo.Tit_prg = CStr(drw.Item("Descr_prg"))
                    objProgramaInfo.Seq_prg = CStr(drw.Item("Seq_prg"))
                    objProgramaInfo.Status_prg = CByte(0)
                    objProgramaInfo.Anexos_prg = CByte(0)
                    objProgramaInfo.Obs_prg = CStr(drw.Item("Obs_prg"))
                    objProgramaInfo.AtInat_prg = CByte(drw.Item("AtInat_prg"))

                    objProgramaUauComp.InserirPrograma(objProgramaInfo)

                End If

            Next
        Else
            OnExecutandoAcao("Nenhum programa de permissão para ser alterado no uau ... ")
        End If
    End Sub

    ''' <summary>
    ''' The same upsert as for programs, keyed by Cod_frm, applied to the Formulario feed. An empty
    ''' feed is skipped without a progress message.
    ''' </summary>
    Private Sub AtualizarFormulariosUau()
        Dim objConsultaSupNet = New SuporteNetSite
        Dim objFormulariosUauComp = New GerControlePermissoes
        Dim objFormulariosUau = New FormulariosUau
        Dim objFormularioInfo As New FormulariosUauInfo
        Dim dtbFormularios As DataTable

        OnExecutandoAcao("Buscando os formulários  ... ")
        dtbFormularios = objConsultaSupNet.ConsultaDadosSuporteNetBuffer("Formulario", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)

        If dtbFormularios.Rows.Count > 0 Then
            OnExecutandoAcao("Alterando os formularios no uau ... ")
            For Each drw As DataRow In dtbFormularios.Rows
                'Para cada linha do datatable verifica se o campo existe e executa uma alteração ou inclusão de registro
                If CType(CType(objFormulariosUauComp.ConsultarFormulariosUau(CStr(drw.Item("Cod_frm"))), DAL.BusinessEntity).DefaultView, UAUADODB.RecordsetClass).RecordCount > 0 Then

                    ' The description goes through MetodosGerais.TrocarCaracteresEspeciais on both
                    ' branches and in AtualizarFormularioInexistente, so every path stores it the
                    ' same way.
                    objFormularioInfo.Descr_frm = MetodosGerais.TrocarCaracteresEspeciais(CStr(drw.Item("Descr_frm")))
                    objFormularioInfo.AtInat_frm = CByte(drw.Item("AtInat_frm"))
                    objFormularioInfo.Cod_frm = CStr(drw.Item("Cod_frm"))

                    objFormulariosUauComp.AlterarFormulariosUau(objFormularioInfo)
                Else

                    objFormularioInfo.Cod_frm = CStr(drw.Item("Cod_frm"))
                    objFormularioInfo.Descr_frm = MetodosGerais.TrocarCaracteresEspeciais(CStr(drw.Item("Descr_frm")))
                    objFormularioInfo.AtInat_frm = CByte(drw.Item("AtInat_frm"))
                    ' The current time is converted to text and back, which drops fractions of a
                    ' second. Registration user and date are set only on insert, but the info
                    ' object is reused, so they stay filled for later updates.
                    objFormularioInfo.DataCad_frm = Date.Parse(CStr(Now))
                    objFormularioInfo.UsrCad_frm = parametros.UsuarioLogado

                    objFormulariosUauComp.InserirFormulariosUau(objFormularioInfo)

                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' Chama funções para buscar e atualizar no uau as informações da tabela HistoricoEventoProgPermUau do suporte netsite
    ''' </summary>
    ''' <remarks></remarks>
    Private Function AtualizarProgramaFormulario() As Boolean
        ' Runs three feeds in fixed order: deletions first, then the history inserts, then the
        ' current links. A link present in both upsert feeds is written last from
        ' EventoProgPermUau. Each non-empty feed sets retorno, so the result is True if any of the
        ' three had rows.
        Dim dtbProgramasFormularioSupNet As DataTable
        Dim objConsultaSupNet = New SuporteNetSite
        Dim objFormulariosUauComp = New GerControlePermissoes
        Dim retorno As Boolean = False

        'Exclui programaFormulario aqui
        OnExecutandoAcao("Buscando relacionamentos que foram excluídos ... ")
        dtbProgramasFormularioSupNet = objConsultaSupNet.ConsultaDadosSuporteNetBuffer("HistoricoEventoProgPermUau_Delete", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)


        If dtbProgramasFormularioSupNet.Rows.Count > 0 Then
            OnExecutandoAcao("Excluindo no Uau os relacionamentos entre os programas e telas  ... ")
            ' ExcluiProgramaFormulario reads the history column names directly instead of taking a
            ' column list.
            ExcluiProgramaFormulario(dtbProgramasFormularioSupNet)
            retorno = True
        End If

        'Insere historico de programas necessários por formulário aqui       
        OnExecutandoAcao("Buscando os históricos de inserção dos programas necessários para cada tela  ... ")
        dtbProgramasFormularioSupNet = objConsultaSupNet.ConsultaDadosSuporteNetBuffer("HistoricoEventoProgPermUau_Insert", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)

        If dtbProgramasFormularioSupNet.Rows.Count > 0 Then
            OnExecutandoAcao("Atualiza no Uau o histórico de inserção dos programas necessários para cada tela  ... ")
            ' The array maps, by position, program code, form code, action, event code, type and
            ' activity; here these are the history columns with the _hefpr suffix.
            AtualizaProgramaFormulario(dtbProgramasFormularioSupNet, {"CodPrg_hefpr", "CodFrm_hefpr", "Acao_hefpr", "CodEfr_hefpr", "Tipo_hefpr", "Atividade_hefpr"})

            dtbProgramasFormularioSupNet.Rows.Clear()

            retorno = True
        End If

        OnExecutandoAcao("Buscando os programas necessários para cada tela  ... ")
        dtbProgramasFormularioSupNet = objConsultaSupNet.ConsultaDadosSuporteNetBuffer("EventoProgPermUau", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)

        If dtbProgramasFormularioSupNet.Rows.Count > 0 Then
            OnExecutandoAcao("Atualiza no Uau os programas necessários para cada tela  ... ")
            ' Same method, this time with the _efpr column names of the current-links feed.
            AtualizaProgramaFormulario(dtbProgramasFormularioSupNet, {"CodPrg_efpr", "CodFrm_efpr", "Acao_efpr", "CodEfr_efpr", "Tipo_efpr", "Atividade_efpr"})

            dtbProgramasFormularioSupNet.Rows.Clear()

            retorno = True
        End If

        Return retorno
    End Function

    ''' <summary>
    ''' Fução uttilizada para atualizar no uau as informações da tabela ProgramaFormulario.
    ''' </summary>
    ''' <param name="programasFormularioSupNet">Datataber com os dados retornados do suporte netsite</param>
    ''' <param name="colunasDataTable">Colunas da tabela ProgramasFormulario.</param>
    ''' <remarks></remarks>
    Private Sub AtualizaProgramaFormulario(ByVal programasFormularioSupNet As DataTable, ByVal colunasDataTable() As String)
        ' Builds a link info from the columns named in colunasDataTable, looks it up, and alters
        ' it when found or inserts it otherwise. The whole info object is passed to
        ' ConsultarProgramaFormulario, not just the codes.
        Dim objProgramaFormularioRepositorio = New ProgramaFormulario
        ' Reused across rows: UsrCad_pfrm and DataCad_pfrm are set only on the insert branch and
        ' carry over to later rows.
        Dim objProgramaFormularioInfo As New ProgramaFormularioInfo
        Dim objFormulariosUauComp = New GerControlePermissoes


        For Each drw As DataRow In programasFormularioSupNet.Rows
            objProgramaFormularioInfo.CodPrg_pfrm = CStr(drw.Item(colunasDataTable(0)))
            objProgramaFormularioInfo.CodFrm_pfrm = CStr(drw.Item(colunasDataTable(1)))
            ' Action and type are converted with CShort, so a value outside -32768 to 32767, or a
            ' null column, throws and aborts the run.
            objProgramaFormularioInfo.Acao_pfrm = CShort(drw.Item(colunasDataTable(2)))
            objProgramaFormularioInfo.CodEvFrm_pfrm = CStr(drw.Item(colunasDataTable(3)))
            objProgramaFormularioInfo.Tipo_pfrm = CShort(drw.Item(colunasDataTable(4)))
            objProgramaFormularioInfo.Atividade_pfrm = CStr(drw.Item(colunasDataTable(5)))

            'Para cada linha do datatable verifica se o campo existe e executa uma alteração ou inclusão de registro

            If CType(CType(objFormulariosUauComp.ConsultarProgramaFormulario(objProgramaFormularioInfo), DAL.BusinessEntity).DefaultView, UAUADODB.RecordsetClass).RecordCount > 0 Then
                objFormulariosUauComp.AlterarProgramaFormulario(objProgramaFormularioInfo)
            Else
                objProgramaFormularioInfo.UsrCad_pfrm = parametros.UsuarioLogado
                objProgramaFormularioInfo.DataCad_pfrm = Date.Parse(CStr(Now))

                Try
                    ' If the insert throws for any reason, the program and form are fetched and
                    ' inserted when missing, then the insert is tried once more. A second failure
                    ' propagates, and IniciarAcao rolls everything back.
                    objFormulariosUauComp.InserirProgramaFormulario(objProgramaFormularioInfo)
                Catch ex As Exception
                    AtualizarProgramaFormularioInexistente(objProgramaFormularioInfo.CodPrg_pfrm, objProgramaFormularioInfo.CodFrm_pfrm)
                    objFormulariosUauComp.InserirProgramaFormulario(objProgramaFormularioInfo)
                End Try

            End If
        Next
    End Sub

    ''' <summary>
    ''' Fução uttilizada para excluir no uau, informações das tabelas ProgramaFormulario.
    ''' </summary>
    ''' <param name="programaFormularioSupNetExcluidos">Datataber com os dados retornados do suporte netsite para exclusão de programaFormulario</param>
    ''' <remarks></remarks>
    Private Sub ExcluiProgramaFormulario(ByVal programaFormularioSupNetExcluidos As DataTable)
        ' Deletes each link named by the history delete feed. Atividade_hefpr is not read, so only
        ' program, form, action, event and type reach ExcluirProgramaFormulario. The info object
        ' is reused across rows.
        Dim objProgramaFormularioRepositorio = New ProgramaFormulario
        Dim objProgramaFormularioInfo As New ProgramaFormularioInfo
        Dim objFormulariosUauComp = New GerControlePermissoes

        For Each drw As DataRow In programaFormularioSupNetExcluidos.Rows
            objProgramaFormularioInfo.CodPrg_pfrm = CStr(drw.Item("CodPrg_hefpr"))
            objProgramaFormularioInfo.CodFrm_pfrm = CStr(drw.Item("CodFrm_hefpr"))
            objProgramaFormularioInfo.Acao_pfrm = CShort(drw.Item("Acao_hefpr"))
            objProgramaFormularioInfo.CodEvFrm_pfrm = CStr(drw.Item("CodEfr_hefpr"))
            objProgramaFormularioInfo.Tipo_pfrm = CShort(drw.Item("Tipo_hefpr"))

            objFormulariosUauComp.ExcluirProgramaFormulario(objProgramaFormularioInfo)
        Next

    End Sub

    ''' <summary>
    ''' Fução uttilizada para buscar e atualizar no uau registros faltantes de programa e formulário.
    ''' </summary>
    ''' <param name="programa">Código do programa</param>
    ''' <param name="formulario">Código do formulário/tela</param>
    ''' <remarks></remarks>
    Private Sub AtualizarProgramaFormularioInexistente(ByVal programa As String, ByVal formulario As String)

        Try
            ' One GerControlePermissoes serves both lookups and is disposed when the Using block
            ' ends, including on exception.
            Using objFormulariosUauComp As GerControlePermissoes = New GerControlePermissoes
                Dim colProgramas = New List(Of String)
                'atualizando programa
                If CType(objFormulariosUauComp.ConsultarPrograma(programa), DAL.BusinessEntity).RowCount = 0 Then
                    ' The code is wrapped in single quotes, e.g. P01 becomes 'P01', and sent as a
                    ' one-element list. The program is fetched only when the lookup returned no
                    ' rows.
                    colProgramas.Add($"'{programa}'")

                    AtualizarProgramaInexistente(colProgramas)
                End If

                ' The form is checked independently, so one call may insert neither, one, or both.
                Dim colFormularios = New List(Of String)
                'atualizando formulário
                If CType(objFormulariosUauComp.ConsultarFormulariosUau(formulario), DAL.BusinessEntity).RowCount = 0 Then
                    colFormularios.Add($"'{formulario}'")

                    AtualizarFormularioInexistente(colFormularios)
                End If
            End Using
        Catch ex As Exception
            ' Rethrows the original exception, so it leaves the Catch block in
            ' AtualizaProgramaFormulario and reaches the rollback in IniciarAcao.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fetches full program rows for the quoted codes from SuporteNetSite.AtuAutomatica(0), reads
    ''' its first table, and inserts them all with one InserirListaProgramas call. An empty list
    ''' makes no remote call.
    ''' </summary>
    Private Sub AtualizarProgramaInexistente(ByVal listaProgramas As List(Of String))
        Try

            If (listaProgramas.Count > 0) Then
                Dim dadosProgramas = SuporteNetSite.AtuAutomatica(0).ConsultarProgramasPorCodigoParaAtualizacao(listaProgramas.ToArray).Tables.Item(0)
                ' Maps Descr_prg to Tit_prg and fixes Status_prg and Anexos_prg at 0, as the
                ' insert branch of AtualizarProgramasPermissao does. Because of AsParallel before
                ' ToList, the list order is not guaranteed to match the table.
                Dim programas As List(Of ProgramasInfo) = dadosProgramas.AsEnumerable().Select(Function(linha) New ProgramasInfo With
                                                        {
                                                            .Cod_prg = linha.Field(Of String)("Cod_prg"),
                                                            .Tit_prg = linha.Field(Of String)("Descr_prg"),
                                                            .Seq_prg = linha.Field(Of String)("Seq_prg"),
                                                            .Status_prg = CByte(0),
                                                            .Anexos_prg = CByte(0),
                                                            .Obs_prg = linha.Field(Of String)("Obs_prg"),
                                                            .AtInat_prg = linha.Field(Of Byte)("AtInat_prg")
                                                        }).AsParallel.ToList

                Using objProgramaUauComp = New GerControlePermissoes
                    objProgramaUauComp.InserirListaProgramas(programas)
                End Using

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The counterpart for forms: the same remote fetch by quoted code, then one
    ''' InserirListaFormulariosUau call with the logged user and the current time as registration
    ''' data.
    ''' </summary>
    Private Sub AtualizarFormularioInexistente(ByVal listaFormularios As List(Of String))
        Try

            If listaFormularios.Count > 0 Then
                Dim dadosFormularios = SuporteNetSite.AtuAutomatica(0).ConsultarFormulariosPorCodigoParaAtualizacao(listaFormularios.ToArray).Tables.Item(0)

                ' Each row gets its own new info object, so unlike the loops above, nothing
                ' carries over between rows.
                Dim formularios As List(Of FormulariosUauInfo) = dadosFormularios.AsEnumerable.Select(Function(linha) New FormulariosUauInfo With
                                               {
                                               .Cod_frm = linha.Field(Of String)("Cod_frm"),
                                               .Descr_frm = MetodosGerais.TrocarCaracteresEspeciais(linha.Field(Of String)("Descr_frm")),
                                               .AtInat_frm = linha.Field(Of Byte)("AtInat_frm"),
                                               .DataCad_frm = Date.Parse(CStr(Now)),
                                               .UsrCad_frm = parametros.UsuarioLogado
                                               }).AsParallel.ToList

                Using objFormulariosUauComp = New GerControlePermissoes
                    objFormulariosUauComp.InserirListaFormulariosUau(formularios)
                End Using

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

End Class
End Namespace
