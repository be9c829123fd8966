' Keeps employment-link rows (MovFuncVinculo: one capacitação, one company, one month and one
' calculation type) in step with the monthly MovFunc movements and audit notes that depend on
' them. Loader methods set a repository's result columns, optional joins and WHERE filters, then
' call Query.Load. GravarMovVinculo is the write path: it validates, rebuilds the base and
' discount MovFunc rows through GerarVinculoMovimentacao, ProcessaVinculoMovimentacao and
' RetornaValoresMes, then inserts or alters the link and writes a note. Replication copies links
' into later months, and deletion reverses the movements before removing the link. Transactions
' come from the thread's TransactionMgr; when jaExisteTransacao is True, the caller begins,
' commits and rolls back.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Seguranca

''' <summary>
''' ComClass exposes the public methods to COM callers. The only instance state is the dispose flag,
''' so one instance can serve any number of successive calls.
''' </summary>
<ComClass()>
Public Class GerVinculoEmpregaticio
    Implements IDisposable

    ''' <summary>
    ''' Carrega MovFuncVinculo conforme filtros do usuário
    ''' </summary>
    ''' <param name="capacitacoes"> Lista de números de capacitações ex : 20,15,78,39</param>
    ''' <param name="mesReferencia"> Mês de referência </param>
    ''' <param name="incluirRelacionamentos"></param>
    ''' <param name="carregarVazio"></param>
    ''' <returns></returns>
    Public Function CarregarMovFuncVinculo(ByVal capacitacoes As String,
                                           ByVal mesReferencia As Date,
                                           Optional incluirRelacionamentos As Boolean = False,
                                           Optional carregarVazio As Boolean = False) As MovFuncVinculo
        Try

            Dim rep As New MovFuncVinculo

            ' Result columns and joins must agree. The extra columns added when
            ' incluirRelacionamentos is True read tables and aliases (BasePD, DescontadoPD,
            ' Descricao_Ctrab) that only IncluirRelacionamentosDoVinculo adds, so every loader
            ' passes the same flag to both calls.
            SetaCamposRetorno(rep, incluirRelacionamentos)

            If incluirRelacionamentos Then
                IncluirRelacionamentosDoVinculo(rep)
            End If

            ' capacitacoes is a comma-separated list such as "20,15,78" used with IN, so the query
            ' returns the month's links for any of those capacitações.
            rep.Where.NumCapRH_MovFVinc.Operator = WhereParameter.Operand.IN_
            rep.Where.NumCapRH_MovFVinc.Value = capacitacoes

            rep.Where.MesMov_MovFVinc.Value = mesReferencia

            If carregarVazio Then
                ' Appends an AND term comparing 0 with 1, which no row satisfies. The load then
                ' returns the configured columns with no data.
                rep.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "0", System.Data.SqlDbType.Int, WhereParameter.Operand.EQUAL_, 1)
            End If

            ' "AND" joins every Where filter set above, so all of them must hold at once.
            rep.Query.Load("AND")

            Return rep

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters only on the capacitação, so links from every month, company and calculation type are
    ''' returned together.
    ''' </summary>
    Public Function CarregarMovVinculoPorFuncionario(ByVal NumeroCapacitacao As Integer,
                                               Optional ByVal IncluirRelacionamentos As Boolean = False) As MovFuncVinculo
        Try

            Dim Rep As New MovFuncVinculo

            SetaCamposRetorno(Rep, IncluirRelacionamentos)

            If IncluirRelacionamentos Then
                IncluirRelacionamentosDoVinculo(Rep)
            End If

            Rep.Where.NumCapRH_MovFVinc.Value = NumeroCapacitacao

            Rep.Query.Load("AND")

            Return Rep

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function CarregarMovVinculoPorFuncionarioData(ByVal NumeroCapacitacao As Integer,
                                                         ByVal MesReferencia As Date,
                                                         Optional ByVal IncluirRelacionamentos As Boolean = False,
                                                         Optional ByVal CarregarVazio As Boolean = False,
                                                         Optional tipoCalculo As Integer = -1) As MovFuncVinculo
        Try

            Dim Rep As New MovFuncVinculo

            SetaCamposRetorno(Rep, IncluirRelacionamentos)

            If IncluirRelacionamentos Then
                IncluirRelacionamentosDoVinculo(Rep)
            End If

            Rep.Where.NumCapRH_MovFVinc.Value = NumeroCapacitacao
            Rep.Where.MesMov_MovFVinc.Value = MesReferencia

            ' The default tipoCalculo of -1 leaves the type unfiltered. RetornaValoresMes and
            ' ExcluiMovFuncVinculos call this to see all companies' links of one capacitação and
            ' month at once.
            If tipoCalculo <> -1 Then
                Rep.Where.TipoCalculo_MovFVinc.Value = tipoCalculo
            End If

            If CarregarVazio Then
                Rep.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "0", System.Data.SqlDbType.Int, WhereParameter.Operand.EQUAL_, 1)
            End If

            Rep.Query.Load("AND")

            Return Rep

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters on all four key fields. GravarMovVinculo and GravandoMovFuncVinculo treat RowCount
    ''' &gt; 0 from this lookup as "the link already exists".
    ''' </summary>
    Public Function CarregarMovVinculoPorChave(ByVal CodigoPessoa As Integer,
                                               ByVal MesReferencia As Date,
                                               ByVal NumeroCapRH As Integer,
                                               ByVal tipoCalculo As Integer,
                                               Optional ByVal IncluirRelacionamentos As Boolean = False) As MovFuncVinculo
        Try

            Dim Rep As New MovFuncVinculo

            SetaCamposRetorno(Rep, IncluirRelacionamentos)

            If IncluirRelacionamentos Then
                IncluirRelacionamentosDoVinculo(Rep)
            End If

            Rep.Where.NumCapRH_MovFVinc.Value = NumeroCapRH
            Rep.Where.MesMov_MovFVinc.Value = MesReferencia
            Rep.Where.CodPes_MovFVinc.Value = CodigoPessoa
            Rep.Where.TipoCalculo_MovFVinc.Value = tipoCalculo

            Rep.Query.Load("AND")

            Return Rep

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same four-field lookup with no joins and returns the current row as an info object
    ''' through GetInfoData.
    ''' </summary>
    Public Function BuscarInfoMovVinculo(ByVal CodigoPessoa As Integer,
                                         ByVal MesReferencia As Date,
                                         ByVal NumeroCapRH As Integer,
                                         ByVal tipoCalculo As Integer) As MovFuncVinculoInfo
        Try

            Dim Rep As New MovFuncVinculo

            SetaCamposRetorno(Rep, False)

            Rep.Where.NumCapRH_MovFVinc.Value = NumeroCapRH
            Rep.Where.MesMov_MovFVinc.Value = MesReferencia
            Rep.Where.CodPes_MovFVinc.Value = CodigoPessoa
            Rep.Where.TipoCalculo_MovFVinc.Value = tipoCalculo

            Rep.Query.Load("AND")

            Return Rep.GetInfoData

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornaEmpresasVinculadasFuncionario(ByVal NumeroCapacitacao As Integer,
                                                         ByVal MesReferencia As Date,
                                                         ByVal tipoCalculo As Integer,
                                                         Optional ByRef empresas As String = "") As Pessoas
        Try
            Dim Repositorio As New Pessoas
            Dim RepMovVinculo As New MovFuncVinculo

            ' Passes tipoCalculo straight through, so -1 lists companies linked under any
            ' calculation type.
            RepMovVinculo = CarregarMovVinculoPorFuncionarioData(NumeroCapacitacao, MesReferencia, False, False, tipoCalculo)

            empresas = ""

            While Not RepMovVinculo.EOF
                ' Builds the list without a leading comma. Rows with CodPes 320 and then 415 give
                ' "320,415", which becomes the IN value for the Pessoas query below.
                empresas &= IIf(empresas = String.Empty, RepMovVinculo.CodPes_MovFVinc, "," & RepMovVinculo.CodPes_MovFVinc)
                RepMovVinculo.MoveNext()
            End While

            ' When no link matched, Pessoas is returned without Load ever being called on it.
            If empresas <> String.Empty Then
                With Repositorio
                    .Where.Cod_pes.Operator = WhereParameter.Operand.IN_
                    .Where.Cod_pes.Value = empresas
                    .Query.Load("AND")
                End With
            End If

            Return Repositorio
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Counts the links of one capacitação and month that point to the given MovFunc number, either
    ''' as their base movement or as their discount movement.
    ''' </summary>
    Public Function RetornaQuantidadeVinculoPorMovimentacaoMes(ByVal numeroMovFunc As Integer,
                                                               ByVal mesReferencia As Date,
                                                               ByVal numeroCapacitacao As Integer) As Integer
        Try
            Dim repMovFuncVinculo As New MovFuncVinculo

            With repMovFuncVinculo
                .Where.NumCapRH_MovFVinc.Value = numeroCapacitacao
                .Where.MesMov_MovFVinc.Value = mesReferencia
                .Query.AddConjunction(WhereParameter.Conj.AND_)
                ' The parentheses group the base test and the OR'd discount test, so the OR cannot
                ' bypass the capacitação and month filters.
                .Query.OpenParenthesis()
                .Where.NumMovFBase_MovFVinc.Value = numeroMovFunc
                .Query.AddWhereParemeter(WhereParameter.Conj.OR_, "NumMovFDesc_MovFVinc", System.Data.SqlDbType.Int, WhereParameter.Operand.EQUAL_, numeroMovFunc)
                .Query.CloseParenthesis()
                .Query.Load("AND")
            End With

            Return repMovFuncVinculo.RowCount
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarMovimentacaoVinculoPosterior(ByVal numeroCapacitacao As Integer,
                                                          ByVal codigoEmpresa As Integer,
                                                          ByVal mesReferencia As Date,
                                                          Optional ByVal tipoCalculo As Integer = -1) As Repositorio.MovFuncVinculo
        Try
            Dim repMovFuncVinculo As New Repositorio.MovFuncVinculo

            With repMovFuncVinculo
                SetaCamposRetorno(repMovFuncVinculo, False)
                .Where.NumCapRH_MovFVinc.Value = numeroCapacitacao
                .Where.CodPes_MovFVinc.Value = codigoEmpresa
                ' Only a non-negative tipoCalculo adds a type filter, which matches the -1 default
                ' meaning "any type".
                If tipoCalculo > -1 Then
                    .Where.TipoCalculo_MovFVinc.Value = tipoCalculo
                End If
                ' The month is advanced before the greater-or-equal test, so the reference month
                ' is excluded. A reference in month 3 returns links from month 4 onward.
                mesReferencia = DateAdd(DateInterval.Month, 1, mesReferencia)
                .Where.MesMov_MovFVinc.Operator = WhereParameter.Operand.GT_OR_EQUAL
                .Where.MesMov_MovFVinc.Value = mesReferencia
                .Query.Load("AND")
            End With

            Return repMovFuncVinculo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' codigoEmpresa is matched against the capacitação's Empresa_CapRH through the join, not
    ''' against the link's own CodPes_MovFVinc.
    ''' </summary>
    Public Function ConsultarMovimentacaoVinculoPorEmpresa(ByVal codigoEmpresa As Integer,
                                                           ByVal mesRefencia As Date) As Repositorio.MovFuncVinculo
        Try
            Dim repMovFuncVinculo As New MovFuncVinculo
            Dim repCapacitacao As New CapacitacaoRH
            With repMovFuncVinculo
                Me.SetaCamposRetorno(repMovFuncVinculo, False)
                .Joins.Add("CapacitacaoRH")
                .Joins("CapacitacaoRH").NumCapRH_MovFVinc.JoinColumn = "Num_CapRH"

                repCapacitacao.Where.CodSitF_CapRH.Operator = WhereParameter.Operand.IN_OR_EQUAL
                ' The situation codes are passed as a comma list with IN_OR_EQUAL, so a
                ' capacitação in any listed situation qualifies.
                repCapacitacao.Where.CodSitF_CapRH.Value = "1,5"
                repCapacitacao.Where.Empresa_CapRH.Value = codigoEmpresa
                .Where.MesMov_MovFVinc.Value = mesRefencia
                ' The CapacitacaoRH filters are built on a separate repository only to obtain
                ' their WhereParameter objects. Adding them here applies them to this query
                ' through the join.
                .Query.AddWhereParemeter(repCapacitacao.Where.Empresa_CapRH)
                .Query.AddWhereParemeter(repCapacitacao.Where.CodSitF_CapRH)
                .Query.Load("AND")
            End With

            Return repMovFuncVinculo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Always selects the link's own columns. Passing HouveInner as True also selects columns from
    ''' the joined tables, so it needs the joins from IncluirRelacionamentosDoVinculo.
    ''' </summary>
    Private Sub SetaCamposRetorno(ByRef Repositorio As Repositorio.MovFuncVinculo,
                                  ByVal HouveInner As Boolean)
        Try
            With Repositorio
                .Query.AddResultColumn("Anexos_MovFVinc")
                .Query.AddResultColumn("CodCTrab_MovFVinc")
                .Query.AddResultColumn("CodPes_MovFVinc")
                .Query.AddResultColumn("DataCad_MovFVinc")
                .Query.AddResultColumn("MesMov_MovFVinc")
                .Query.AddResultColumn("NumCapRH_MovFVinc")
                .Query.AddResultColumn("NumMovFBase_MovFVinc")
                .Query.AddResultColumn("NumMovFDesc_MovFVinc")
                .Query.AddResultColumn("UsrCad_MovFVinc")
                .Query.AddResultColumn("ValorMovBase_MovFVinc")
                .Query.AddResultColumn("ValorMovDesc_MovFVinc")
                .Query.AddResultColumn("TipoCalculo_MovFVinc")

                If HouveInner Then
                    .Query.AddResultColumn("Nome_pes")
                    .Query.AddResultColumn("Descricao_Ctrab")
                    .Query.AddResultColumn("Empresa_CapRH")
                    ' Builds a display label. Category code 12 with description "X" gives "12 -
                    ' X".
                    .Query.AddResultExpression("CAST(CodCTrab_MovFVinc AS VARCHAR(5)) + ' - ' + Descricao_Ctrab", "CategoriaTrabalho")
                    ' The BasePD and DescontadoPD prefixes are the join aliases, which is how the
                    ' two ProvDesc joins are read as separate columns.
                    .Query.AddResultExpression("BasePD.CodProvDesc_PD", "CodigoPD_Base")
                    .Query.AddResultExpression("BasePD.Descricao_PD", "DesricaoPD_Base")
                    .Query.AddResultExpression("DescontadoPD.CodProvDesc_PD", "CodigoPD_Desc")
                    .Query.AddResultExpression("DescontadoPD.Descricao_PD", "DesricaoPD_Desc")
                End If
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds joins to the capacitação, the person and category, the base and discount MovFunc rows,
    ''' and each row's ProvDesc entry.
    ''' </summary>
    Private Sub IncluirRelacionamentosDoVinculo(ByRef Repositorio As MovFuncVinculo)
        Try
            With Repositorio

                ' These are inner joins, so a link whose capacitação, person or base movement is
                ' missing is dropped from the result.
                .Joins.Add("CapacitacaoRH", JoinParameter.enumJoinType.Inner)
                .Joins("CapacitacaoRH").NumCapRH_MovFVinc.JoinColumn = "Num_CapRH"

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.Inner)
                .Joins("Pessoas").CodPes_MovFVinc.JoinColumn = "Cod_pes"

                ' MovFunc is joined on both NumCapRH and Num_MovF because a movement number is
                ' only unique within a capacitação.
                .Joins.Add("MovFunc", "MovFuncBase", JoinParameter.enumJoinType.Inner, False)
                .Joins("MovFuncBase").NumCapRH_MovFVinc.JoinColumn = "NumCapRH_MovF"
                .Joins("MovFuncBase").NumMovFBase_MovFVinc.JoinColumn = "Num_MovF"

                .Joins.Add("ProvDesc", "BasePD", JoinParameter.enumJoinType.Inner, False)
                ' BasePD is joined through the MovFuncBase alias's CodProvDesc_MovF rather than
                ' through a column of the link itself.
                .Joins("BasePD").AddJoinCondition(.Joins("MovFuncBase"), MovFunc.Parameters.CodProvDesc_MovF, WhereParameter.Operand.EQUAL_).JoinColumn = "CodProvDesc_PD"

                ' The discount side uses left joins, so links without a discount movement still
                ' come back, with null discount columns.
                .Joins.Add("MovFunc", "MovFuncDescontado", JoinParameter.enumJoinType.Left, False)
                .Joins("MovFuncDescontado").NumCapRH_MovFVinc.JoinColumn = "NumCapRH_MovF"
                .Joins("MovFuncDescontado").NumMovFDesc_MovFVinc.JoinColumn = "Num_MovF"

                .Joins.Add("ProvDesc", "DescontadoPD", JoinParameter.enumJoinType.Left, False)
                .Joins("DescontadoPD").AddJoinCondition(.Joins("MovFuncDescontado"), MovFunc.Parameters.CodProvDesc_MovF, WhereParameter.Operand.EQUAL_).JoinColumn = "CodProvDesc_PD"

                .Joins.Add("CatTrabalho")
                .Joins("CatTrabalho").CodCTrab_MovFVinc.JoinColumn = "Codigo_Ctrab"
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' True when any link for this capacitação, company and type exists in a month after
    ''' mesReferencia.
    ''' </summary>
    Public Function SeExisteVinculoPosterior(ByVal numeroCapacitacao As Integer, ByVal codigoEmpresa As Integer, ByVal mesReferencia As Date, ByVal tipoCalculo As Integer) As Boolean
        Dim rep As Repositorio.MovFuncVinculo = Me.ConsultarMovimentacaoVinculoPosterior(numeroCapacitacao, codigoEmpresa, mesReferencia, tipoCalculo)
        Return rep.RowCount() > 0
    End Function

    ''' <summary>
    ''' Writes one link inside a transaction. Base and discount movements are written first, and the
    ''' link is saved last.
    ''' </summary>
    Public Function GravarMovVinculo(ByVal empresa As Integer, ByRef info As Repositorio.MovFuncVinculoInfo, ByVal usuario As String, Optional ByVal jaExisteTransacao As Boolean = False, Optional seReintegracao As Boolean = False) As ResultadoExecucao
        ' Obtained before Try so the Catch block can roll back the same transaction.
        Dim tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try
            Dim res As New ResultadoExecucao
            Dim rep As New MovFuncVinculo
            Dim repMov As New MovFunc
            Dim infoMov As New MovFuncInfo
            Dim tipoPermissao As EnumPermissaoUAU
            Dim acao As TipoInteracao
            ' These two codes select which MovFunc rows hold the base total and the discount
            ' total. ExcluiMovFuncVinculos passes the same literal values.
            Const codigoProventoBase As Integer = 968
            Const codigoDescotado As Integer = 967
            Dim valorBase As Double = 0
            Dim valorDesc As Double = 0
            ' The user and time are stamped before validation, so the saved row and the note both
            ' carry them.
            info.UsrCad_MovFVinc = usuario
            info.DataCad_MovFVinc = Now()

            rep = Me.CarregarMovVinculoPorChave(info.CodPes_MovFVinc,
                                                info.MesMov_MovFVinc,
                                                info.NumCapRH_MovFVinc,
                                                info.TipoCalculo_MovFVinc)

            Dim acaoAnexo As Byte
            ' An existing row makes this an alteration. Its stored values become valorAtual, so
            ' the movement is adjusted by the difference from the stored value rather than added
            ' again.
            If rep.RowCount > 0 Then
                tipoPermissao = EnumPermissaoUAU.Alteracao
                acao = TipoInteracao.Alteracao
                valorBase = rep.ValorMovBase_MovFVinc
                valorDesc = rep.ValorMovDesc_MovFVinc
                acaoAnexo = 2
            Else
                tipoPermissao = EnumPermissaoUAU.Inclusao
                acao = TipoInteracao.Inclusao
                acaoAnexo = 1
            End If

            ' Validation failure skips every write and returns its messages without opening a
            ' transaction.
            res = ValidaDadosVinculo(info, usuario, tipoPermissao, empresa, seReintegracao)

            If res.Sucesso Then

                If Not jaExisteTransacao Then
                    tm.BeginTransaction()
                End If

                ' Must run before Insert or Alter, because GerarVinculoMovimentacao stores the
                ' MovFunc numbers it creates into info's base and discount fields. The discount
                ' movement is attempted only if the base movement succeeded.
                res = GerarVinculoMovimentacao(info, codigoProventoBase, TipoVinculoMovimentacao.Base, usuario, acao, valorBase)
                If res.Sucesso Then
                    res = GerarVinculoMovimentacao(info, codigoDescotado, TipoVinculoMovimentacao.Descontado, usuario, acao, valorDesc)
                End If

                If res.Sucesso Then
                    If tipoPermissao = EnumPermissaoUAU.Inclusao Then
                        rep.Insert(info)
                    Else
                        rep.Alter(info)
                    End If
                End If

                ' acaoAnexo selects the note text in GerarAnexoRegistro: 1 for an inclusion, 2 for
                ' an alteration.
                GerarAnexoRegistro(info, usuario, acaoAnexo)

                ' The commit or rollback happens only when this method opened the transaction.
                ' With jaExisteTransacao True, the caller decides from res.Sucesso.
                If Not jaExisteTransacao Then
                    If res.Sucesso Then
                        tm.CommitTransaction()
                    Else
                        tm.RollbackTransaction()
                    End If
                End If

            End If

            Return res
        Catch ex As Exception
            If Not jaExisteTransacao Then
                tm.RollbackTransaction()
            End If
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs both checks without stopping early, so a user without permission in a closed month
    ''' receives both messages.
    ''' </summary>
    Private Function ValidaDadosVinculo(ByVal info As Repositorio.MovFuncVinculoInfo,
                                        ByVal usuario As String,
                                        ByVal tipoPermissao As EnumPermissaoUAU,
                                        ByVal empresa As Integer,
                                        Optional seReintegracao As Boolean = False) As ResultadoExecucao
        Dim res As New ResultadoExecucao
        Dim val As New ValidadePermissao
        Dim perm As New GerPermissoes
        Dim repEmpre As New GerEmpresas

        res.Sucesso = True

        val = perm.UsuarioPossuiPermissao(usuario, "FLDADOSFUNCIONARIO", tipoPermissao)
        If Not val.TemPermissao Then
            res.Sucesso = False
            res.AddMensagem(val.MensValidacao)
        End If

        ' And (not AndAlso) evaluates both operands, so the closed-month query runs even when
        ' seReintegracao lifts the restriction.
        If repEmpre.VerificaSeEmMesFechado(empresa, info.MesMov_MovFVinc, False) And Not seReintegracao Then
            res.Sucesso = False
            res.AddMensagem("Mês se encontra fechado. Não é permitido fazer inserção/alteração!")
        End If

        Return res

    End Function

    ''' <summary>
    ''' Turns one side of a link (base or discount) into a signed amount, writes the matching
    ''' MovFunc row, and records that row's number back into info.
    ''' </summary>
    Private Function GerarVinculoMovimentacao(ByRef info As MovFuncVinculoInfo,
                                              ByVal CodProvDesc As Integer,
                                              ByVal tipoMov As TipoVinculoMovimentacao,
                                              ByVal usuario As String,
                                              ByVal interacao As TipoInteracao,
                                              Optional ByVal valorAtual As Double = Nothing) As ResultadoExecucao

        Dim res As New ResultadoExecucao
        Dim valor As Double
        Try
            Dim rep As New MovFunc
            Dim infoMov As New MovFuncInfo

            Select Case interacao
                Case TipoInteracao.Inclusao
                    valor = IIf(tipoMov = TipoVinculoMovimentacao.Base, info.ValorMovBase_MovFVinc, info.ValorMovDesc_MovFVinc)
                Case TipoInteracao.Alteracao
                    ' For an alteration the amount is the difference. A new base of 150 over a
                    ' stored 100 gives 50.
                    valor = IIf(tipoMov = TipoVinculoMovimentacao.Base, info.ValorMovBase_MovFVinc, info.ValorMovDesc_MovFVinc) - valorAtual
                Case TipoInteracao.Exclusao
                    ' For an exclusion the link's own value is negated, so 100 becomes -100.
                    valor = IIf(tipoMov = TipoVinculoMovimentacao.Base, info.ValorMovBase_MovFVinc, info.ValorMovDesc_MovFVinc) * -1
            End Select

            res.Sucesso = True
            ' The amount computed above is not stored as is. ProcessaVinculoMovimentacao adds the
            ' month's stored link totals to it before it reaches MovFunc.
            infoMov = Me.ProcessaVinculoMovimentacao(info, CodProvDesc, tipoMov, usuario, valor)
            ' The key lookup decides between updating and creating, because
            ' ProcessaVinculoMovimentacao may return either a loaded row or a freshly numbered
            ' one.
            rep = (New GerMovFunc).ConsultarMovFuncPorChave(infoMov.NumCapRH_MovF, infoMov.Num_MovF)
            If rep.RowCount > 0 Then
                rep.Alter(infoMov)
            Else
                rep.Insert(infoMov)
            End If

            ' Exclusion leaves info's movement numbers untouched, so ExcluiMovFuncVinculos can
            ' still use them to find and delete the MovFunc rows.
            If interacao <> TipoInteracao.Exclusao Then
                If tipoMov = TipoVinculoMovimentacao.Base Then
                    info.NumMovFBase_MovFVinc = infoMov.Num_MovF
                Else
                    info.NumMovFDesc_MovFVinc = infoMov.Num_MovF
                End If
            End If

            Return res
        Catch ex As Exception
            ' Any exception becomes a failed result with a message instead of propagating, so
            ' callers roll back by checking Sucesso.
            res.Sucesso = False
            res.AddMensagem("Falha ao gravar dados da movimentação mensal")
            Return res
        End Try
    End Function

    ''' <summary>
    ''' Finds the capacitação's MovFunc row for this code, month and calculation type, or builds a
    ''' new one, and sets its value to the recomputed month total.
    ''' </summary>
    Private Function ProcessaVinculoMovimentacao(ByVal infoMovVinculo As Repositorio.MovFuncVinculoInfo,
                                                 ByVal codigoProvDesc As Integer,
                                                 ByVal tipo As TipoVinculoMovimentacao,
                                                 ByVal usuario As String,
                                                 ByVal valor As Double) As Repositorio.MovFuncInfo
        Try
            Dim rep As New Repositorio.MovFunc
            Dim repMov As New GerMovFunc
            Dim infoMov As New MovFuncInfo
            Dim semanaMov As Byte = 0

            rep = repMov.ConsultarMovFuncPorProventoEData(infoMovVinculo.NumCapRH_MovFVinc, codigoProvDesc, infoMovVinculo.MesMov_MovFVinc, infoMovVinculo.TipoCalculo_MovFVinc)

            If rep.RowCount > 0 Then
                infoMov = rep.GetInfoData()
            Else
                With infoMov
                    .NumCapRH_MovF = infoMovVinculo.NumCapRH_MovFVinc
                    ' A new row takes the next movement number for this capacitação from
                    ' GerMovFunc, with week 0, quantity 0 and quantity parameter 1.
                    .Num_MovF = repMov.RetornaProximoNumero(infoMovVinculo.NumCapRH_MovFVinc)
                    .MesMov_MovF = infoMovVinculo.MesMov_MovFVinc
                    .SemanaMov_MovF = 0
                    .TipoMov_MovF = infoMovVinculo.TipoCalculo_MovFVinc
                    .CodProvDesc_MovF = codigoProvDesc
                    .Qtde_MovF = 0
                    .UsrAlt_MovF = usuario
                    .DataAlt_MovF = Now()
                    .QtdeReal_MovF = 0
                    .ParametroQtde_MovF = 1
                End With
            End If

            ' Valor_MovF is overwritten with the full total, not incremented, so it always
            ' reflects every link of the month and type.
            infoMov.Valor_MovF = Me.RetornaValoresMes(tipo, infoMov.NumCapRH_MovF, infoMov.MesMov_MovF, valor, infoMov.TipoMov_MovF)

            Return infoMov

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds the month's stored link values, across all companies, to valor. With an alteration
    ''' delta of 50 over a stored 100, plus another company's 40, the result is 50 + 100 + 40 = 190,
    ''' the new combined total. An inclusion gives new value plus existing links. An exclusion gives
    ''' -100 + 140 = 40.
    ''' </summary>
    Private Function RetornaValoresMes(ByVal tipo As TipoVinculoMovimentacao,
                                       ByVal numeroCapRH As Integer,
                                       ByVal mesReferencia As Date,
                                       ByVal valor As Double,
                                       Optional TipoMov As Integer = -1) As Double
        Try
            Dim repMov As New MovFuncVinculo

            ' Reads stored rows, so the link being saved is still counted at its old value, or not
            ' at all if it is new. The deltas above are built on that.
            repMov = CarregarMovVinculoPorFuncionarioData(numeroCapRH, mesReferencia, False, False, TipoMov)

            If repMov.RowCount > 0 Then
                While Not repMov.EOF
                    valor += IIf(tipo = TipoVinculoMovimentacao.Base, repMov.ValorMovBase_MovFVinc, repMov.ValorMovDesc_MovFVinc)
                    repMov.MoveNext()
                End While
            End If

            Return valor
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the base value, discount value and category of info onto every later-month link of
    ''' the same capacitação, company and type, saving each through GravarMovVinculo.
    ''' </summary>
    Public Function ReplicarAlteracaoMovimentacaoVinculo(ByRef info As MovFuncVinculoInfo,
                                                         ByVal empresa As Integer,
                                                         ByVal usuario As String,
                                                         Optional ByVal jaExisteTransacao As Boolean = False) As ResultadoExecucao
        Dim tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try
            Dim res As New ResultadoExecucao
            Dim repMovVinculo As New MovFuncVinculo
            Dim infoMovVinculo As New MovFuncVinculoInfo

            If Me.SeExisteVinculoPosterior(info.NumCapRH_MovFVinc, info.CodPes_MovFVinc, info.MesMov_MovFVinc, info.TipoCalculo_MovFVinc) Then

                repMovVinculo = Me.ConsultarMovimentacaoVinculoPosterior(info.NumCapRH_MovFVinc, info.CodPes_MovFVinc, info.MesMov_MovFVinc, info.TipoCalculo_MovFVinc)

                If Not jaExisteTransacao Then
                    tm.BeginTransaction()
                End If

                ' Stops at the first link that fails to save. Links already saved remain part of
                ' the transaction that is rolled back below.
                While Not repMovVinculo.EOF
                    infoMovVinculo = repMovVinculo.GetInfoData
                    With infoMovVinculo
                        .ValorMovBase_MovFVinc = info.ValorMovBase_MovFVinc
                        .ValorMovDesc_MovFVinc = info.ValorMovDesc_MovFVinc
                        .CodCTrab_MovFVinc = info.CodCTrab_MovFVinc
                    End With
                    ' Each later link keeps its own month and key. Only the three copied fields
                    ' change, and GravarMovVinculo handles it as an alteration.
                    res = Me.GravarMovVinculo(empresa, infoMovVinculo, usuario, jaExisteTransacao)

                    If Not res.Sucesso Then
                        Exit While
                    Else
                        repMovVinculo.MoveNext()
                    End If
                End While

                If res.Sucesso Then
                    If Not jaExisteTransacao Then
                        tm.CommitTransaction()
                    End If
                Else
                    If Not jaExisteTransacao Then
                        tm.RollbackTransaction()
                    End If
                    ' The message is added after any rollback, so the caller learns that the later
                    ' months still hold their old values.
                    res.AddMensagem("Falha ao replicar os dados da movimentação! Necessária alteração manual.")
                End If
            End If


            Return res
        Catch ex As Exception
            If Not jaExisteTransacao Then
                tm.RollbackTransaction()
            End If
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes a link and its notes after undoing its share of the month's base and discount
    ''' movements. This method always runs its own transaction.
    ''' </summary>
    Public Function ExcluiMovFuncVinculos(ByVal info As MovFuncVinculoInfo, ByVal empresa As Integer, ByVal usuario As String) As ResultadoExecucao
        Dim tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try
            Dim rep As New GerMovFunc
            Dim res As New ResultadoExecucao
            Dim validadePermissao As New ValidadePermissao
            Dim repMovFuncInfo As New MovFuncInfo

            res.Sucesso = True

            validadePermissao = (New GerPermissoes()).UsuarioPossuiPermissao(usuario, "FLDADOSFUNCIONARIO", EnumPermissaoUAU.Exclusao)
            If Not validadePermissao.TemPermissao Then
                res.Sucesso = False
                res.AddMensagem(validadePermissao.MensValidacao)
            ElseIf (New GerEmpresas()).VerificaSeEmMesFechado(empresa, info.MesMov_MovFVinc, False) Then
                res.Sucesso = False
                res.AddMensagem("Mês se encontra fechado. Não é permitido realizar a exclusão!")
            Else

                tm.BeginTransaction()

                ' With TipoInteracao.Exclusao the movement is recomputed without this link. If the
                ' link is 100 and another company's is 40, the total becomes -100 + 140 = 40.
                res = Me.GerarVinculoMovimentacao(info, 968, TipoVinculoMovimentacao.Base, usuario, TipoInteracao.Exclusao)

                If Not res.Sucesso Then
                    tm.RollbackTransaction()
                    Return res
                End If
                res = Me.GerarVinculoMovimentacao(info, 967, TipoVinculoMovimentacao.Descontado, usuario, TipoInteracao.Exclusao)

                If Not res.Sucesso Then
                    tm.RollbackTransaction()
                    Return res
                End If

                ' The link's notes are removed under the same key that GravandoAnexoVinculo wrote
                ' them with.
                Using repMovFuncVinculo As New MovFuncVinculo
                    repMovFuncVinculo.Delete(info)
                    Using anx As New GerAnexo
                        anx.ExcluirAnexos(ChaveAnexoVinculo(info), 0, True, Nothing)
                    End Using
                End Using

                Dim repMov As MovFuncVinculo = CarregarMovVinculoPorFuncionarioData(info.NumCapRH_MovFVinc,
                                                                                    info.MesMov_MovFVinc,
                                                                                    False,
                                                                                    False,
                                                                                    info.TipoCalculo_MovFVinc)

                ' When this was the last link of the capacitação, month and type, both MovFunc
                ' rows it referenced are deleted rather than left holding a zero total.
                If repMov.RowCount = 0 Then

                    Dim rep2 As New MovFunc

                    Using rep2
                        repMovFuncInfo = rep.ConsultarMovFuncPorChave(info.NumCapRH_MovFVinc, info.NumMovFBase_MovFVinc).GetInfoData
                        rep2.Delete(repMovFuncInfo)
                        repMovFuncInfo = rep.ConsultarMovFuncPorChave(info.NumCapRH_MovFVinc, info.NumMovFDesc_MovFVinc).GetInfoData
                        rep2.Delete(repMovFuncInfo)
                    End Using
                End If

                tm.CommitTransaction()

            End If

            Return res

        Catch ex As Exception
            ' Rolls back unconditionally because this method owns the transaction it began.
            tm.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Replicates every link of a company's active capacitações in mesReferencia into the following
    ''' month.
    ''' </summary>
    Private Sub ReplicaMovimentacaoVinculoFechamento(ByVal codigoEmpresa As Integer,
                                                     ByVal mesReferencia As Date,
                                                     ByVal usuario As String,
                                                     Optional ByVal fechamentoReintegrados As Boolean = False,
                                                     Optional ByVal jaExisteTransacao As Boolean = False)
        Try
            Dim strCapacitacao As String = String.Empty
            Dim nextMonth As Date
            Dim repMovVinculo As Repositorio.MovFuncVinculo
            Dim gerReintegracao As New GerReintegracao

            repMovVinculo = Me.ConsultarMovimentacaoVinculoPorEmpresa(codigoEmpresa, mesReferencia)

            If repMovVinculo.RowCount > 0 Then
                While Not repMovVinculo.EOF
                    Dim info As MovFuncVinculoInfo = repMovVinculo.GetInfoData

                    ' In a reintegration closing, links whose capacitação fails the absence-period
                    ' check for the following month are skipped.
                    If fechamentoReintegrados AndAlso Not gerReintegracao.ValidaPeriodoAusenciaReintegracaoPorData(info.NumCapRH_MovFVinc, DateAdd(DateInterval.Month, 1, info.MesMov_MovFVinc)) Then
                        repMovVinculo.MoveNext()
                        Continue While
                    End If

                    ' A successful replication is noted with action 3, the automatic-replication
                    ' text.
                    If Me.ReplicaMovimentacaoVinculo(info, codigoEmpresa, usuario, jaExisteTransacao) Then
                        Me.GerarAnexoRegistro(info, usuario, 3)
                    End If

                    repMovVinculo.MoveNext()
                End While
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies one link into the next month. Links of calculation type 3 are not replicated.
    ''' </summary>
    Private Function ReplicaMovimentacaoVinculo(ByVal info As MovFuncVinculoInfo,
                                                ByVal empresa As Integer,
                                                ByVal usuario As String,
                                                Optional ByVal jaExisteTransacao As Boolean = False) As Boolean
        Try
            Dim nextMonth As Date
            Dim mensagem As String
            Dim empresaBase As New Repositorio.Pessoas
            Dim gravou As Boolean = False
            Dim vaiGravar As Boolean

            ' The company's name is loaded only to compose mensagem.
            empresaBase.LoadByPrimaryKey(info.CodPes_MovFVinc)

            nextMonth = DateAdd(DateInterval.Month, 1, info.MesMov_MovFVinc)

            mensagem = String.Format("Funcionário : {0} - {1}.", info.NumCapRH_MovFVinc,
                                         (New GerCapacitacao).RetornaNomeFuncionario(info.NumCapRH_MovFVinc)) & vbCrLf

            mensagem &= String.Format("Empresa     : {0} - {1}.", info.CodPes_MovFVinc,
                                                                  empresaBase.Nome_pes)

            vaiGravar = True

            If info.TipoCalculo_MovFVinc = 3 Then
                vaiGravar = False
            End If

            If vaiGravar Then

                gravou = Me.GravandoMovFuncVinculo(info, empresa, nextMonth, usuario, mensagem, jaExisteTransacao)

                ' When the next month is month 12, a second copy is written with type 3. Only the
                ' first write decides the returned value.
                If Month(nextMonth) = 12 Then

                    info.TipoCalculo_MovFVinc = 3

                    Me.GravandoMovFuncVinculo(info, empresa, nextMonth, usuario, mensagem, jaExisteTransacao)
                End If
            End If

            Return gravou
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Moves info to novoMes and saves it there, unless a link already exists at that key and a
    ''' CalculoMes row exists for that month and capacitação.
    ''' </summary>
    Private Function GravandoMovFuncVinculo(ByVal info As MovFuncVinculoInfo,
                                            ByVal empresa As Integer,
                                            ByVal novoMes As Date,
                                            ByVal usuario As String,
                                            ByVal mensagem As String,
                                            Optional ByVal jaExisteTransacao As Boolean = False) As Boolean
        Try
            Dim gerCalculoMes As New CalculoMes
            Dim vaiGravar As Boolean = False

            info.MesMov_MovFVinc = novoMes

            ' No link at the target key means a new link is inserted.
            If Me.CarregarMovVinculoPorChave(info.CodPes_MovFVinc, novoMes, info.NumCapRH_MovFVinc, info.TipoCalculo_MovFVinc).RowCount <= 0 Then
                vaiGravar = True
            Else
                ' An existing link is overwritten only while CalculoMes holds no row for that
                ' month and capacitação.
                gerCalculoMes.LoadByPrimaryKey(novoMes, info.NumCapRH_MovFVinc)
                If gerCalculoMes.RowCount = 0 Then
                    vaiGravar = True
                End If
            End If

            If vaiGravar Then
                vaiGravar = Me.GravarMovVinculo(empresa, info, usuario, jaExisteTransacao).Sucesso
            End If

            Return vaiGravar
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Splits empresas on separador and runs the closing replication for each company code. "10;20"
    ''' with ";" processes companies 10 and 20.
    ''' </summary>
    Public Sub ReplicaMovimentacaoPorEmpresas(ByVal empresas As String,
                                              ByVal mesRefrencia As Date,
                                              ByVal usuario As String,
                                              ByVal separador As String,
                                              Optional ByVal fechamentoReintegrados As Boolean = False,
                                              Optional ByVal jaExisteTransacao As Boolean = False)
        Try
            Dim strCapacitacao As String = String.Empty
            Dim nextMonth As Date

            ' An empty separator ends the call with nothing replicated.
            If separador = String.Empty Then
                Exit Sub
            End If

            Dim arr() As String = Split(empresas, separador)

            For cont As Integer = 0 To UBound(arr)
                ' Each element is a string converted implicitly to the Integer company parameter.
                ReplicaMovimentacaoVinculoFechamento(arr(cont), mesRefrencia, usuario, fechamentoReintegrados, jaExisteTransacao)
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Composes a readable audit note for a link and stores it under the link's key. acao 1 to 4
    ''' selects the action text.
    ''' </summary>
    Private Sub GerarAnexoRegistro(ByVal Info As MovFuncVinculoInfo, ByVal Usuario As String, ByVal acao As Byte)

        Try
            Dim str As New Text.StringBuilder
            Dim acaoRealizada As String = ""
            Dim capacitacao As New CapacitacaoRH
            Dim empresaBase As New Pessoas
            Dim empresaVinculo As New Pessoas
            Dim catTrabalho As New CatTrabalho

            Select Case acao
                Case 1
                    acaoRealizada = "Inclusão de novo vínculo empregatício"
                Case 2
                    acaoRealizada = "Alteração de vínculo empregatício já existente."
                Case 3
                    acaoRealizada = "Replicação automática do vínculo empregatício."
                Case 4
                    acaoRealizada = "Exclusão do vínculo empregatício"
            End Select

            capacitacao.LoadByPrimaryKey(Info.NumCapRH_MovFVinc)
            ' The employee line shows the name of the person referenced by the capacitação, while
            ' the company line uses the link's own CodPes.
            empresaBase.LoadByPrimaryKey(capacitacao.CodPes_CapRH)
            empresaVinculo.LoadByPrimaryKey(Info.CodPes_MovFVinc)
            catTrabalho.LoadByPrimaryKey(Info.CodCTrab_MovFVinc)

            With str
                .AppendLine(String.Format("Funcionário:           {0} - {1}", capacitacao.Num_CapRH, empresaBase.Nome_pes))
                .AppendLine(String.Format("Empresa:               {0} - {1}", empresaVinculo.Cod_pes, empresaVinculo.Nome_pes))
                .AppendLine(String.Format("Categoria:             {0} - {1}", catTrabalho.Codigo_Ctrab, catTrabalho.Descricao_Ctrab))
                ' The "STANDARD" format applies the current culture's separators with two
                ' decimals, so 1234.5 appears as 1,234.50 under an English culture.
                .AppendLine(String.Format("Valor Base:            R$: {0}  ", Format(Info.ValorMovBase_MovFVinc, "STANDARD")))
                .AppendLine(String.Format("Valor Desconto:        R$: {0}  ", Format(Info.ValorMovDesc_MovFVinc, "STANDARD")))
                .AppendLine(String.Format("Usuário alteração:     {0}", Info.UsrCad_MovFVinc))
                .AppendLine(String.Format("Data alteração:        {0} ", Info.DataCad_MovFVinc))
                .AppendLine("")
                .AppendLine(String.Format("Interação do usuário:  {0} ", acaoRealizada))
            End With

            Me.GravandoAnexoVinculo(Info, str.ToString, Usuario)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ' The note key is "MOVFUNCVINCULO cap-person-date-type", for example "MOVFUNCVINCULO
    ' 15-320-<dd/MM/yyyy>-1". The "/" in the format is replaced by the current culture's
    ' date separator. Notes are written and deleted under this same key.
    Private Shared Function ChaveAnexoVinculo(ByVal info As MovFuncVinculoInfo) As String
        Return "MOVFUNCVINCULO " & String.Join("-", info.NumCapRH_MovFVinc,
                                               info.CodPes_MovFVinc,
                                               info.MesMov_MovFVinc.ToString("dd/MM/yyyy"),
                                               info.TipoCalculo_MovFVinc)
    End Function

    ''' <summary>
    ''' Stores mensagem as an internal comment under the link's key and then refreshes GerAnexo's
    ''' links for that key.
    ''' </summary>
    Private Sub GravandoAnexoVinculo(ByVal info As MovFuncVinculoInfo,
                                 ByVal mensagem As String,
                                 ByVal usuario As String)
        Dim gerAnexo As New GerAnexo
        Try
            Dim strCriteria As String
            Dim itens As List(Of String)
            gerAnexo = New GerAnexo

            strCriteria = ChaveAnexoVinculo(info)

            gerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna,
                                           strCriteria,
                                           mensagem,
                                           Now(),
                                           usuario, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

            ' Runs after the insert so the refresh includes the comment just written under
            ' strCriteria.
            gerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario,
                                       strCriteria, Nothing, True)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Selects how GerarVinculoMovimentacao derives the amount: the full value, the difference from
    ''' the stored value, or the negated value.
    ''' </summary>
    Private Enum TipoInteracao
        Inclusao
        Alteracao
        Exclusao
    End Enum

#Region "IDisposable Support"
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Neither branch releases anything. The only effect is setting disposedValue, so repeated
        ' calls change nothing further.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Lets instances be used in Using blocks. No resources are held beyond the flag.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region

End Class
