' Holds the context of one approval attempt: company, obra, type, requested value, logged-in user
' and that user's department and cargo. It checks that context against the approval configuration
' tables AprovEmpresa and AprovEmpDepartamento, and against the value-range tables FaixaAprovacao
' and FaixaAprovDepartamento. The validation methods receive a DtoDepartamento list built
' elsewhere. EstruturaAprovFaixaValor chooses between matching on department alone (zero) and on
' department plus cargo (positive), and the first entry's IsSequencia chooses between "any listed
' approver" and "only the first one". An empty CodigoDepartamento makes them fall back to every
' department and cargo the user is assigned to. The maintenance region writes configuration and
' department rows, numbering new department rows after the highest existing sequence.
Imports UAU
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.Comp.Seguranca

''' <summary>
''' ComClass exposes the public members to COM clients as well as to .NET callers, so changing a
''' public signature affects both kinds of caller.
''' </summary>
<ComClass()> _
Public Class DtoAprovacao
    Public Const TipoAprovEmpConfSimulacao As String = "WConfCotacao"
    Public Const TipoAprovEmpPagamento As String = "WNAprovEmissao"

    ''' <summary>
    ''' Company code; both user-lookup query builders use it as the Empresa_ApEmp filter on the
    ''' joined AprovEmpresa table.
    ''' </summary>
    Private _CodigoDaEmpresa As Short


    Public Property CodigoDaEmpresa() As Short
        Get
            Return _CodigoDaEmpresa
        End Get
        Set(ByVal Value As Short)
            _CodigoDaEmpresa = Value
        End Set
    End Property

    Private _CodigoDaObra As String


    Public Property CodigoDaObra() As String
        Get
            Return _CodigoDaObra
        End Get
        Set(ByVal Value As String)
            _CodigoDaObra = Value
        End Set
    End Property

    Private _TipoDoProcesso As Byte


    Public Property TipoDoProcesso() As Byte
        Get
            Return _TipoDoProcesso
        End Get
        Set(ByVal Value As Byte)
            _TipoDoProcesso = Value
        End Set
    End Property

    Private _QuantidadeAprovacao As Integer


    Public Property QuantidadeAprovacao() As Integer
        Get
            Return _QuantidadeAprovacao
        End Get
        Set(ByVal Value As Integer)
            _QuantidadeAprovacao = Value
        End Set
    End Property

    Private _ValorSolicitado As Double


    Public Property ValorSolicitado() As Double
        Get
            Return _ValorSolicitado
        End Get
        Set(ByVal Value As Double)
            _ValorSolicitado = Value
        End Set
    End Property

    ''' <summary>
    ''' Login of the user performing the approval. ConsultarUsuarioLotadoNoDepartamento filters
    ''' Login_usr by it, UsuarioParticipaEstruturaAprovacao loads this user's department and cargo
    ''' assignments from it, and the rejection messages quote it.
    ''' </summary>
    Private _UsuarioLogado As String

    Public Property UsuarioLogado() As String
        Get
            Return _UsuarioLogado
        End Get
        Set(ByVal Value As String)
            _UsuarioLogado = Value
        End Set
    End Property

    Private _Acao As EnAcao

    Public Property Acao As EnAcao
        Get
            Return _Acao
        End Get
        Set(ByVal Value As EnAcao)
            _Acao = Value
        End Set
    End Property

    ''' <summary>
    ''' Approval type code; both user-lookup builders compare it with Tipo_ApEmp, so it must hold
    ''' the same numeric type that is stored on the AprovEmpresa rows.
    ''' </summary>
    Private _EstruturaAprovacao As Byte

    Public Property EstruturaAprovacao As Byte
        Get
            Return _EstruturaAprovacao
        End Get
        Set(ByVal Value As Byte)
            _EstruturaAprovacao = Value
        End Set
    End Property
    ''' <summary>
    ''' Selects the matching rule throughout the class. Zero means approvers are identified by
    ''' department only. Any positive value adds the cargo to every comparison and routes user
    ''' lookups through the value-range tables FaixaAprovacao and FaixaAprovDepartamento.
    ''' </summary>
    Private _EstruturaAprovFaixaValor As Integer

    Public Property EstruturaAprovFaixaValor As Integer
        Get
            Return _EstruturaAprovFaixaValor
        End Get
        Set(ByVal Value As Integer)
            _EstruturaAprovFaixaValor = Value
        End Set
    End Property
    ''' <summary>
    ''' Department of the approving user. An empty string makes
    ''' ConsultarSeExisteDepartamentoCargoNaEstrutura and ValidarSequenciaAprovacaoUsuario fall back
    ''' to all departments and cargos assigned to UsuarioLogado instead of comparing this value.
    ''' </summary>
    Private _CodigoDepartamento As String

    Public Property CodigoDepartamento As String
        Get
            Return _CodigoDepartamento
        End Get
        Set(ByVal Value As String)
            _CodigoDepartamento = Value
        End Set
    End Property
    ''' <summary>
    ''' Cargo of the approving user. It is only compared when EstruturaAprovFaixaValor is positive,
    ''' so it may stay empty for department-only structures.
    ''' </summary>
    Private _CodigoCargo As String

    Public Property CodigoCargo As String
        Get
            Return _CodigoCargo
        End Get
        Set(ByVal Value As String)
            _CodigoCargo = Value
        End Set
    End Property

    ''' <summary>
    ''' Lista de departamentos com findica de aprovação anteriores a sequencia do usuario logado.
    ''' (Utilizado para informar ao usuario que existe aprovação pendente abaixo da sequencia dele) 
    ''' </summary>
    Private _listaSeqPendAprovAbaixoSeqUsuarioLog As DtoDepartamento()

    ''' <summary>
    ''' Holds an array of the same shape that
    ''' RetornarSequenciaPendentesAprovacaoAbaixoSequenciaUsuario returns: the unapproved entries
    ''' whose OrdemAprovacao is lower than the user's.
    ''' </summary>
    Public Property listaSeqPendAprovAbaixoSeqUsuarioLog As DtoDepartamento()
        Get
            Return _listaSeqPendAprovAbaixoSeqUsuarioLog
        End Get
        Set(ByVal Value As DtoDepartamento())
            _listaSeqPendAprovAbaixoSeqUsuarioLog = Value
        End Set
    End Property

    ''' <summary>
    ''' Those who are trying to finish an approval process out of sequence must be turned True.
    ''' </summary>
    Private _IsAprovForaSequencia As Boolean = False
    Public Property IsAprovForaSequencia As Boolean
        Get
            Return _IsAprovForaSequencia
        End Get
        Set(ByVal Value As Boolean)
            _IsAprovForaSequencia = Value
        End Set
    End Property

    ''' <summary>
    ''' This atribute is returned after expired deadline validations.
    ''' </summary>
    Private _chaveJustificativaAprovacao As String = ""
    Public Property ChaveJustificativaAprovacao As String
        Get
            Return _chaveJustificativaAprovacao
        End Get
        Set(ByVal Value As String)
            _chaveJustificativaAprovacao = Value
        End Set
    End Property

    ''' <summary>
    ''' Loads the company's AprovEmpresa rows whose NumEstruturaAprovacao_ApEmp is not null, i.e.
    ''' the configurations that point to a value-range structure. The "AND" passed to Load joins the
    ''' company condition and the not-null condition.
    ''' </summary>
    Public Function ConsultaAprovacaoEmpresaPorEmpresaQueTenhaEstruturaPorFaixaValor(ByVal Empresa As Integer) As AprovEmpresa
        Try
            Dim aprovEmp As New AprovEmpresa()
            aprovEmp.Where.Empresa_ApEmp.Value = Empresa
            aprovEmp.Where.NumEstruturaAprovacao_ApEmp.Operator = WhereParameter.Operand.IsNotNull
            aprovEmp.Query.Load("AND")
            Return aprovEmp
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarAprovacaoDepartamento(ByVal codigoEmpresa As Short, ByVal tipo As Byte) As AprovEmpDepartamento
        Dim aprovEmpDepartamento As New AprovEmpDepartamento
        Try
            Return aprovEmpDepartamento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every department row linked to one AprovEmpresa configuration, identified by its
    ''' Num_ApEmp value. VerificarPossuiConfigAprovPedidoExtrapolado treats a non-empty result as
    ''' proof that a department-based approval exists.
    ''' </summary>
    Public Function ConsultarAprovacaoDepartamentoPorNumAprovacao(ByVal numAprov As Integer) As AprovEmpDepartamento
        Dim aprovEmpDepartamento As New AprovEmpDepartamento
        Try
            aprovEmpDepartamento.Where.Num_ApEmpDep.Value = numAprov
            aprovEmpDepartamento.Query.Load("AND")
            Return aprovEmpDepartamento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the company-wide configuration of the given type, meaning the row whose Obra_ApEmp is
    ''' null. Both placeholders are numeric, because the enum is converted to Int32 first, so no
    ''' quoted text enters this SQL.
    ''' </summary>
    Public Function ConsultarEmpresaAprovacao(ByVal codigoEmpresa As Integer, ByVal tipoAprovacao As EnTipoAprovacaoDepto) As AprovEmpresa
        Dim aprovEmp As New AprovEmpresa
        aprovEmp.loadDefaultView(String.Format(" SELECT * FROM AprovEmpresa 
                                          WHERE Empresa_ApEmp = {0} 
                                          AND Tipo_ApEmp = {1}
                                          AND Obra_ApEmp IS NULL", codigoEmpresa, Convert.ToInt32(tipoAprovacao)))
        Return aprovEmp
    End Function

    ''' <summary>
    ''' Loads the configuration of the given type for one specific obra. A Nothing obra becomes an
    ''' empty string, and single quotes are doubled before the value is placed inside the SQL
    ''' literal, so obra A'1 is sent as 'A''1'. An empty obra compares Obra_ApEmp = '' and therefore
    ''' does not return the company-wide row with a null obra; ConsultarAprovacaoEmpresa covers that
    ''' case.
    ''' </summary>
    Public Function ConsultarAprovacaoObra(ByVal codigoEmpresa As Short, ByVal codigoObra As String, ByVal tipoAprovacao As EnTipoAprovacaoDepto) As AprovEmpresa
        Dim aprovEmp As New AprovEmpresa
        Dim sql As New System.Text.StringBuilder

        Try
            sql.Append(String.Format("SELECT *
                           FROM AprovEmpresa
                          WHERE Empresa_ApEmp = {0}
                            AND AprovEmpresa.Obra_ApEmp = '{1}'
                            AND Tipo_ApEmp = {2}", codigoEmpresa, If(codigoObra, String.Empty).Replace("'", "''"), Convert.ToInt32(tipoAprovacao)))

            aprovEmp.loadDefaultView(sql.ToString)
            Return aprovEmp
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads configurations for several company/obra pairs in one query. It passes empresaObra and
    ''' a comma separator to the database function fn_ListEmpObr and joins on the empresa and obra
    ''' columns that function returns. Each pair matches both its obra-specific rows and the
    ''' company-wide row with a null Obra_ApEmp, so one pair can yield two configurations. Quotes in
    ''' empresaObra are doubled before it goes into the literal.
    ''' </summary>
    Public Function ConsultarAprovacaoListaEmpresaObra(ByVal empresaObra As String, ByVal tipoAprovacao As EnTipoAprovacaoDepto) As AprovEmpresa
        Dim aprovEmp As New AprovEmpresa
        Dim sqlConsulta As New System.Text.StringBuilder

        Try
            sqlConsulta.Append(String.Format("SELECT *
                           FROM AprovEmpresa ae
                        INNER Join(
                            SELECT *
                            FROM   fn_ListEmpObr('{0}', ',')
                        )  AS EmpObr
                        ON ae.Empresa_ApEmp = empresa
                        AND (ae.Obra_ApEmp = obra OR ae.Obra_ApEmp IS NULL)
                          WHERE Tipo_ApEmp = {1}", If(empresaObra, String.Empty).Replace("'", "''"), Convert.ToInt32(tipoAprovacao)))

            aprovEmp.loadDefaultView(sqlConsulta.ToString)
            Return aprovEmp
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads one EstruturaAprovacao by its primary key; the returned object's RowCount tells
    ''' whether the key exists.
    ''' </summary>
    Protected Function ConsultarEstruturaDeValorAprovacaoPorChave(ByVal CodigoEstruturaAprov As Integer) As EstruturaAprovacao
        Try
            Dim EstruturaDeValorAprovacao As New EstruturaAprovacao
            EstruturaDeValorAprovacao.LoadByPrimaryKey(CodigoEstruturaAprov)
            Return EstruturaDeValorAprovacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the approval departments of the configurations matching company, obra and type, as
    ''' sequence, department code and description. The filters test columns of the joined
    ''' AprovEmpresa table, so they are built on a separate AprovEmpresa object and attached with
    ''' AddWhereParemeter rather than set on AprovEmpDepartamento's own Where.
    ''' </summary>
    Public Function ConsultarAprovacaoPorDepartamento(ByVal Empresa_ApEmp As Int16, ByVal Obra_ApEmp As String, ByVal Tipo_ApEmp As Byte) As AprovEmpDepartamento
        Dim aprovEmpDepartamento As New AprovEmpDepartamento

        Try
            With aprovEmpDepartamento
                .Query.AddResultColumn(AprovEmpDepartamento.ColumnNames.Sequencia_ApEmpDep)
                .Query.AddResultColumn(Departamentos.ColumnNames.Cod_cad)
                .Query.AddResultColumn(Departamentos.ColumnNames.Descr_cad)
                ' Departamentos is joined by code to supply the description. AprovEmpresa is
                ' joined through Num_ApEmp to reach the company, obra and type columns that the
                ' filters use.
                .Joins.Add("Departamentos", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Departamentos").CodDep_ApEmpDep.JoinColumn = Departamentos.ColumnNames.Cod_cad
                .Joins.Add(AprovEmpDepartamento.Relations.AprovEmpresa, JoinParameter.enumJoinType.InnerJoin)
                .Joins(AprovEmpDepartamento.Relations.AprovEmpresa).Num_ApEmpDep.JoinColumn = AprovEmpresa.ColumnNames.Num_ApEmp
                Dim cond As New AprovEmpresa
                cond.Where.Empresa_ApEmp.Value = Empresa_ApEmp
                .Query.AddWhereParemeter(cond.Where.Empresa_ApEmp)

                If Not String.IsNullOrEmpty(Obra_ApEmp) Then
                    cond.Where.Obra_ApEmp.Value = Obra_ApEmp
                    .Query.AddWhereParemeter(cond.Where.Obra_ApEmp)
                Else
                    ' Se Obra não vier preenchida, trazer as aprovações por empresa.
                    cond.Where.Obra_ApEmp.Operator = WhereParameter.Operand.Equal_Null
                    .Query.AddWhereParemeter(cond.Where.Obra_ApEmp)
                End If

                cond.Where.Tipo_ApEmp.Value = Tipo_ApEmp
                .Query.AddWhereParemeter(cond.Where.Tipo_ApEmp)

                ' Sorting by company and type first and by Sequencia_ApEmpDep last returns the
                ' departments of each configuration in approval order.
                .Query.AddOrderBy(AprovEmpresa.ColumnNames.Empresa_ApEmp, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(AprovEmpresa.ColumnNames.Tipo_ApEmp, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(AprovEmpDepartamento.ColumnNames.Sequencia_ApEmpDep, WhereParameter.Dir.ASC)

                .Query.Load("AND")
            End With
            Return aprovEmpDepartamento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the configuration of the given type for a company, joined to Empresas to add Desc_emp.
    ''' An empty or omitted obra selects the company-wide row (Obra_ApEmp IS NULL); otherwise it
    ''' selects the obra's own row, with quotes doubled. The inner join leaves out a configuration
    ''' whose company has no Empresas row.
    ''' </summary>
    Public Function ConsultarAprovacaoEmpresa(ByVal codigoEmpresa As Short, ByVal tipoAprovacao As EnTipoAprovacaoDepto, Optional ByVal codigoObra As String = "") As AprovEmpresa
        Dim aprovEmp As New AprovEmpresa
        Dim sql As New System.Text.StringBuilder

        Try
            sql.AppendLine(String.Format(" SELECT Tipo_ApEmp,
                               ControlarSeq_ApEmp,
                               UsrAlt_ApEmp,
                               DataAlt_ApEmp,
                               Anexos_ApEmp,
                               NumEstruturaAprovacao_ApEmp,
                               Empresa_ApEmp,
                               Num_ApEmp,
                               Obra_ApEmp,
                               GerarProcUltAprovacao_ApEmp,
                               Desc_emp
                        FROM   AprovEmpresa
                               INNER JOIN Empresas AS Empresas
                                    ON  AprovEmpresa.Empresa_ApEmp = Empresas.Codigo_emp
                        WHERE  AprovEmpresa.Empresa_ApEmp = {0}
                        AND AprovEmpresa.Tipo_ApEmp = {1} ", codigoEmpresa, Convert.ToInt32(tipoAprovacao)))

            If Not String.IsNullOrEmpty(codigoObra) Then
                sql.AppendLine(String.Format(" AND AprovEmpresa.Obra_ApEmp = '{0}'", codigoObra.Replace("'", "''")))
            Else
                sql.AppendLine(" AND AprovEmpresa.Obra_ApEmp IS NULL")
            End If

            aprovEmp.loadDefaultView(sql.ToString)
            Return aprovEmp
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Answers whether any approval applies to extrapolated orders for the company and obra,
    ''' checking sources in a fixed order and returning True at the first hit. First it checks the
    ''' PedidoExtrapolado configuration of the obra, or of the company when the obra has none, if
    ''' that configuration has a value-range structure or any department rows. Next it checks the
    ''' ObraAprovacoes column NumAprovItemExtrapolado_oa. Last it checks the company setting
    ''' WAprovacaoPedidoExtrapolado. The result is False only when none of these is positive.
    ''' </summary>
    Public Function VerificarPossuiConfigAprovPedidoExtrapolado(ByVal codigoEmpresa As Integer, ByVal obra As String) As Boolean
        Dim aprovEmp As New AprovEmpresa
        Dim gerConfUau As New GerConfiguracoesUAU
        Dim cfgEmp As New ConfigEmpresas
        Dim objObrAprovacao As New ObraAprovacoes

        Try
            aprovEmp = ConsultarAprovacaoObra(codigoEmpresa, obra, EnTipoAprovacaoDepto.PedidoExtrapolado)

            ' Deve ser verificado antes, obra x empresa. Caso não exista a configuração específica
            ' Nesta obra, deve ser verificado a configuração geral para a empresa.
            If aprovEmp.RowCount = 0 Then
                aprovEmp = ConsultarAprovacaoEmpresa(codigoEmpresa, EnTipoAprovacaoDepto.PedidoExtrapolado)
            End If

            ' Only the current loaded row's columns are read. A positive structure number, or at
            ' least one department row for its Num_ApEmp, is enough to answer True.
            If aprovEmp.RowCount > 0 Then ' Verifica se Existe 
                If aprovEmp.NumEstruturaAprovacao_ApEmp > 0 Then Return True
                If ConsultarAprovacaoDepartamentoPorNumAprovacao(aprovEmp.Num_ApEmp).RowCount > 0 Then Return True
            End If

            ' Verificando Configuração de Aprovação de Itens Extrapolados X Obra
            objObrAprovacao = objObrAprovacao.ConsultarObraAprovacoesPorChave(codigoEmpresa, obra)
            ' The obra setting counts only when its row exists and the value, read through
            ' MetodosGerais.Dbl, is above zero.
            If objObrAprovacao.RowCount > 0 AndAlso MetodosGerais.Dbl(objObrAprovacao.NumAprovItemExtrapolado_oa) > 0 Then Return True

            ' The company setting is consulted only after the configuration and obra checks found
            ' nothing. When its row exists, its numeric value alone decides the answer; otherwise
            ' the method falls through to False.
            cfgEmp = gerConfUau.ConsultarConfigEmpresaPorChave(codigoEmpresa, 0, "WAprovacaoPedidoExtrapolado", 0)
            If cfgEmp.RowCount > 0 Then Return (MetodosGerais.Dbl(cfgEmp.Valor_cfg) > 0)

            Return False
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Loads the department rows of one configuration, matched through empresa.Num_ApEmp, together
    ''' with the configuration's own columns and the Departamentos columns listed below. The rows
    ''' are sorted by Sequencia_ApEmpDep, so index order equals approval order.
    ''' </summary>
    Protected Function ConsultarDepartamentoDeAprovacao(ByVal empresa As AprovEmpresaInfo) As AprovEmpDepartamento
        Dim departamentoAprov As New AprovEmpDepartamento
        departamentoAprov.Query.AddResultColumn(AprovEmpDepartamento.ColumnNames.CodDep_ApEmpDep)
        ' The AprovEmpDepartamento company and type columns are aliased Empresa_ApEmpDep and
        ' Tipo_ApEmpDep, which keeps them apart from the AprovEmpresa columns of the same names
        ' added next.
        departamentoAprov.Query.AddResultColumn(AprovEmpDepartamento.ColumnNames.Empresa_ApEmp, AprovEmpDepartamento.ColumnNames.Empresa_ApEmpDep)
        departamentoAprov.Query.AddResultColumn(AprovEmpDepartamento.ColumnNames.Sequencia_ApEmpDep)
        departamentoAprov.Query.AddResultColumn(AprovEmpDepartamento.ColumnNames.Tipo_ApEmp, AprovEmpDepartamento.ColumnNames.Tipo_ApEmpDep)
        departamentoAprov.Query.AddResultColumn(AprovEmpresa.ColumnNames.Empresa_ApEmp)
        departamentoAprov.Query.AddResultColumn(AprovEmpresa.ColumnNames.Tipo_ApEmp)
        departamentoAprov.Query.AddResultColumn(AprovEmpresa.ColumnNames.ControlarSeq_ApEmp)
        departamentoAprov.Query.AddResultColumn(AprovEmpresa.ColumnNames.Anexos_ApEmp)
        departamentoAprov.Query.AddResultColumn(AprovEmpresa.ColumnNames.DataAlt_ApEmp)
        departamentoAprov.Query.AddResultColumn(AprovEmpresa.ColumnNames.UsrAlt_ApEmp)
        departamentoAprov.Query.AddResultColumn(AprovEmpresa.ColumnNames.NumEstruturaAprovacao_ApEmp)
        departamentoAprov.Query.AddResultColumn(Departamentos.ColumnNames.Cod_cad)
        departamentoAprov.Query.AddResultColumn(Departamentos.ColumnNames.Descr_cad)
        departamentoAprov.Query.AddResultColumn(Departamentos.ColumnNames.AtInat_Cad)
        departamentoAprov.Query.AddResultColumn(Departamentos.ColumnNames.DataAlt_Cad)
        departamentoAprov.Query.AddResultColumn(Departamentos.ColumnNames.UsrAlt_Cad)
        departamentoAprov.Query.AddResultColumn(Departamentos.ColumnNames.Anexos_cad)

        departamentoAprov.Joins.Add(AprovEmpDepartamento.Relations.AprovEmpresa, JoinParameter.enumJoinType.InnerJoin)
        departamentoAprov.Joins(AprovEmpDepartamento.Relations.AprovEmpresa).Num_ApEmpDep.JoinColumn = AprovEmpresa.ColumnNames.Num_ApEmp
        departamentoAprov.Joins.Add("Departamentos", JoinParameter.enumJoinType.InnerJoin)
        departamentoAprov.Joins("Departamentos").CodDep_ApEmpDep.JoinColumn = Departamentos.ColumnNames.Cod_cad
        departamentoAprov.Where.Num_ApEmpDep.Value = empresa.Num_ApEmp
        departamentoAprov.Query.AddOrderBy(AprovEmpDepartamento.ColumnNames.Sequencia_ApEmpDep, WhereParameter.Dir.ASC)
        departamentoAprov.Query.Load("AND")
        Return departamentoAprov
    End Function

    ''' <summary>
    ''' Returns the departments and cargos of the value range that contains Valor, within the
    ''' structure referenced by the given configuration. FaixaAprovDepartamento rows are joined to
    ''' their FaixaAprovacao range on structure and range number, and to AprovEmpresa through the
    ''' structure number. Both bounds are inclusive, so with ranges 0–1000 and 1000–5000 a Valor of
    ''' 1000 returns the rows of both, while 1500 returns only the second. Rows come back sorted by
    ''' Sequencia_fApDep.
    ''' </summary>
    Protected Function ConsultarDepartamentoDeAprovacaoPorFaixaValor(ByVal empresa As AprovEmpresaInfo, Valor As Double) As FaixaAprovDepartamento
        Try
            Dim faixaAprovDetartamento As New FaixaAprovDepartamento

            With faixaAprovDetartamento
                .Query.AddResultColumn(AprovEmpresa.ColumnNames.Empresa_ApEmp)
                .Query.AddResultColumn(AprovEmpresa.ColumnNames.Obra_ApEmp)
                .Query.AddResultColumn(AprovEmpresa.ColumnNames.ControlarSeq_ApEmp)
                .Query.AddResultColumn(AprovEmpresa.ColumnNames.Anexos_ApEmp)
                .Query.AddResultColumn(AprovEmpresa.ColumnNames.DataAlt_ApEmp)
                .Query.AddResultColumn(AprovEmpresa.ColumnNames.UsrAlt_ApEmp)
                .Query.AddResultColumn(FaixaAprovDepartamento.ColumnNames.NumEstAp_fApDep)
                .Query.AddResultColumn(FaixaAprovDepartamento.ColumnNames.NumFaixaAp_fApDep)
                .Query.AddResultColumn(FaixaAprovDepartamento.ColumnNames.Sequencia_fApDep)
                ' Departamentos and Cargos both have Cod_cad and Descr_cad, so these are added as
                ' aliased expressions. Readers of the result must use the names
                ' CodigoDepartamento, DescDepartamento, CodigoCargo and DescCargo.
                .Query.AddResultExpression("Departamentos.Cod_cad AS CodigoDepartamento")
                .Query.AddResultExpression("Departamentos.Descr_cad AS DescDepartamento")
                .Query.AddResultExpression("Cargos.Cod_cad AS CodigoCargo")
                .Query.AddResultExpression("Cargos.Descr_cad AS DescCargo")

                .Joins.Add(FaixaAprovDepartamento.Relations.FaixaAprovacao, JoinParameter.enumJoinType.InnerJoin)
                .Joins(FaixaAprovDepartamento.Relations.FaixaAprovacao).NumEstAp_fApDep.JoinColumn = FaixaAprovacao.ColumnNames.NumEstAp_faixaAp
                .Joins(FaixaAprovDepartamento.Relations.FaixaAprovacao).NumFaixaAp_fApDep.JoinColumn = FaixaAprovacao.ColumnNames.Num_FaixaAp
                .Joins.Add(FaixaAprovDepartamento.Relations.AprovEmpresa, JoinParameter.enumJoinType.InnerJoin)
                .Joins(FaixaAprovDepartamento.Relations.AprovEmpresa).AddJoinCondition(.Joins(FaixaAprovDepartamento.Relations.FaixaAprovacao), FaixaAprovacao.Parameters.NumEstAp_faixaAp, WhereParameter.Operand.Equal).JoinColumn = AprovEmpresa.ColumnNames.NumEstruturaAprovacao_ApEmp
                .Joins.Add(FaixaAprovDepartamento.Relations.Departamentos, JoinParameter.enumJoinType.InnerJoin)
                .Joins(FaixaAprovDepartamento.Relations.Departamentos).CodCadDepartamentos_fApDep.JoinColumn = Departamentos.ColumnNames.Cod_cad
                .Joins.Add(FaixaAprovDepartamento.Relations.Cargos, JoinParameter.enumJoinType.InnerJoin)
                .Joins(FaixaAprovDepartamento.Relations.Cargos).CodCadCargos_fApDep.JoinColumn = Departamentos.ColumnNames.Cod_cad

                ' Restricts the result to the given configuration's Num_ApEmp, and on the
                ' FaixaAprovDepartamento side to that configuration's structure number.
                Dim cond As New AprovEmpresa
                cond.Where.Num_ApEmp.Value = empresa.Num_ApEmp
                .Query.AddWhereParemeter(cond.Where.Num_ApEmp)
                .Where.NumEstAp_fApDep.Value = empresa.NumEstruturaAprovacao_ApEmp

                ' Condição extra para buscar informaçoes dentro da faixa de aprovação

                Dim condFaixaAprovacao As New FaixaAprovacao
                ' Keeps only the range where ValorInicial_faixaAp <= Valor <= ValorFinal_faixaAp.
                ' These parameters live on a separate FaixaAprovacao object because the columns
                ' belong to the joined table.
                condFaixaAprovacao.Where.ValorInicial_faixaAp.Operator = WhereParameter.Operand.Less_Equal
                condFaixaAprovacao.Where.ValorInicial_faixaAp.Value = Valor
                .Query.AddWhereParemeter(condFaixaAprovacao.Where.ValorInicial_faixaAp)

                condFaixaAprovacao.Where.ValorFinal_faixaAp.Operator = WhereParameter.Operand.Greater_Equal
                condFaixaAprovacao.Where.ValorFinal_faixaAp.Value = Valor
                .Query.AddWhereParemeter(condFaixaAprovacao.Where.ValorFinal_faixaAp)

                .Query.AddOrderBy(FaixaAprovDepartamento.ColumnNames.Sequencia_fApDep, WhereParameter.Dir.ASC)
                .Query.Load("AND")

            End With

            Return faixaAprovDetartamento

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta uma lista de departamentos que tenham aprovação
    ''' </summary>
    Public Function ConsultarUsuarioLotadoNoDepartamento(ByVal dadosAprovacao As DtoAprovacao, ByVal listaDtoDepartamento As List(Of DtoDepartamento)) As Usuarios

        ' Returns the assignment rows of UsuarioLogado whose department matches one of the given
        ' entries, and whose cargo matches too for value-range structures, within the
        ' configuration's company and type. An empty result means the user is not an eligible
        ' approver. The list must hold at least one entry, because its first entry's IsSequencia
        ' chooses the branch.
        Dim listaCodigoDepartamento As String = String.Empty
        Dim listaCodigoCargo As String = String.Empty

        If listaDtoDepartamento.FirstOrDefault.IsSequencia = False Then
            ' Builds the IN list by prefixing each code with a comma and quotes, then dropping the
            ' leading comma. Departments 01 and 07 first give ,'01','07' and then '01','07'.
            listaCodigoDepartamento = listaDtoDepartamento.Aggregate(listaCodigoDepartamento, Function(current, departamento) current & String.Format(",'{0}'", departamento.CodigoDepartamento))
            listaCodigoDepartamento = listaCodigoDepartamento.Remove(0, 1)

            ' The cargo list is built the same way even for department-only structures, where the
            ' department-only builder ignores it.
            listaCodigoCargo = listaDtoDepartamento.Aggregate(listaCodigoCargo, Function(current, departamento) current & String.Format(",'{0}'", departamento.CodigoCargo))
            listaCodigoCargo = listaCodigoCargo.Remove(0, 1)
        Else
            ' Caso seja a matriz seqüencial, filtra só o ultimo UAUS
            listaCodigoDepartamento = String.Format("'{0}'", listaDtoDepartamento.FirstOrDefault.CodigoDepartamento)
            listaCodigoCargo = String.Format("'{0}'", listaDtoDepartamento.FirstOrDefault.CodigoCargo)
        End If

        Dim ConsultarUsuario As Usuarios
        ' Zero selects the department-only builder; a positive value selects the builder that also
        ' joins the value-range tables and filters by cargo. Both builders only prepare the query,
        ' so the login filter below must be set before Load("AND") runs it with all conditions
        ' combined.
        If dadosAprovacao.EstruturaAprovFaixaValor = 0 Then
            ConsultarUsuario = MontaConsultaUsuarioDepartamentoAprovacao(dadosAprovacao, listaCodigoDepartamento)
        Else
            ConsultarUsuario = MontaConsultaUsuarioDepartamentoAprovacaoPorFaixaValor(dadosAprovacao, listaCodigoDepartamento, listaCodigoCargo)
        End If

        With ConsultarUsuario
            .Where.Login_usr.Value = dadosAprovacao.UsuarioLogado
            .Query.Load("AND")
        End With
        Return ConsultarUsuario
    End Function

    ''' <summary>
    ''' Checks whether the approving user's department, plus cargo for value-range structures, is
    ''' among the approvers able to act, and builds a Portuguese message when it is not. With
    ''' PendentesNaEstrutura every entry is a candidate; with any other type only entries with an
    ''' empty UsuarioAprovacao count, sorted by OrdemAprovacao.
    ''' </summary>
    Public Function ConsultarSeExisteDepartamentoCargoNaEstrutura(ByVal dadosAprovacao As DtoAprovacao, ByVal listaDtoDepartamento As List(Of DtoDepartamento), Optional ByVal tipoAprovacao As Aprovacao.Enumeradores.EnTipoConsultaAprovacao = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim dadosDepartamento As New dtoDepartamento
        Dim gerDepartamento As New GerDepartamento
        Dim gerCargo As New GerCargos
        Dim mensagem As String
        Dim listaDtoDepartamentoOrdenadaSequencia As New List(Of DtoDepartamento)

        Try
            ' With no department on the user, eligibility comes from all of the user's assignments
            ' without the turn rule. The no-department message is added whatever the outcome.
            If dadosAprovacao.CodigoDepartamento = "" Then
                resultadoExecucao = UsuarioParticipaEstruturaAprovacao(dadosAprovacao, listaDtoDepartamento, False)
                resultadoExecucao.AddMensagem("O usuário que está aprovando, não possui nenhum departamento vinculado.")
                Return resultadoExecucao
            Else
                Dim exsitsDepartamento, exsitsCargo As Boolean
                ' Presence is checked in the full list, approved or not. exsitsCargo stays False
                ' for department-only structures, so there only the department decides.
                exsitsDepartamento = listaDtoDepartamento.Exists((Function(x) x.CodigoDepartamento.Equals(dadosAprovacao.CodigoDepartamento)))
                If dadosAprovacao.EstruturaAprovFaixaValor > 0 Then exsitsCargo = listaDtoDepartamento.Exists((Function(x) x.CodigoCargo.Equals(dadosAprovacao.CodigoCargo)))

                mensagem = ""
                ' When neither is found, the message names the user's department, and the cargo
                ' when ranges apply. It picks pertencem or pertence depending on whether a cargo
                ' is set, and the result fails.
                If (exsitsDepartamento = False And exsitsCargo = False) Then
                    ' Buscando informações para a mensagem
                    If dadosAprovacao.CodigoDepartamento <> "" Then
                        mensagem = String.Format("O departamento [{0} - {1}] ", dadosAprovacao.CodigoDepartamento, gerDepartamento.ConsultarDescricaoDepartamento(dadosAprovacao.CodigoDepartamento))
                    End If
                    If dadosAprovacao.CodigoCargo <> "" And dadosAprovacao.EstruturaAprovFaixaValor > 0 Then
                        mensagem = mensagem & String.Format("e o cargo [{0} - {1}], ", dadosAprovacao.CodigoCargo, gerCargo.ConsultarDescricaoCargo(dadosAprovacao.CodigoCargo), dadosAprovacao.UsuarioLogado)
                    End If
                    If mensagem <> "" Then
                        mensagem = mensagem & String.Format("do usuário [{0}], não " & If(dadosAprovacao.CodigoCargo <> "", "pertencem", "pertence") & " à estrutura de aprovação.", dadosAprovacao.UsuarioLogado) & vbCrLf & vbCrLf
                    End If
                    resultadoExecucao.Sucesso = False
                End If

                ' The candidate list decides who may act now: every entry for
                ' PendentesNaEstrutura, otherwise only entries not yet approved, in approval
                ' order.
                If tipoAprovacao = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.PendentesNaEstrutura Then
                    listaDtoDepartamentoOrdenadaSequencia = listaDtoDepartamento
                Else
                    listaDtoDepartamentoOrdenadaSequencia = listaDtoDepartamento.Where(Function(usr) usr.UsuarioAprovacao = String.Empty).OrderBy(Function(usr) usr.OrdemAprovacao).ToList
                End If

                ' A department found in the full list is checked again against the candidates; for
                ' value-range structures, department and cargo must match on the same entry. For
                ' example, if the user's department appears but its entry already has a
                ' UsuarioAprovacao, it is not a candidate and Sucesso becomes False.
                If exsitsDepartamento = True Then
                    If dadosAprovacao.EstruturaAprovFaixaValor = 0 Then
                        resultadoExecucao.Sucesso = listaDtoDepartamentoOrdenadaSequencia.Exists((Function(x) x.CodigoDepartamento.Equals(dadosAprovacao.CodigoDepartamento)))
                    Else
                        resultadoExecucao.Sucesso = listaDtoDepartamentoOrdenadaSequencia.Exists((Function(x) x.CodigoDepartamento.Equals(dadosAprovacao.CodigoDepartamento) And x.CodigoCargo.Equals(dadosAprovacao.CodigoCargo)))
                    End If
                End If

                If resultadoExecucao.Sucesso = False Then
                    ' A sequential structure names only the first candidate, since only that
                    ' approver may act now. These reads need at least one candidate in the list.
                    If listaDtoDepartamentoOrdenadaSequencia.FirstOrDefault.IsSequencia Then
                        mensagem = mensagem & String.Format("A estrutura da aprovação exige usuário(s) do departamento [{0} - {1}] ", listaDtoDepartamentoOrdenadaSequencia.FirstOrDefault.CodigoDepartamento, listaDtoDepartamentoOrdenadaSequencia.FirstOrDefault.Departamento)
                        If dadosAprovacao.EstruturaAprovFaixaValor > 0 Then
                            mensagem = mensagem & String.Format(" e cargo [{0} - {1}]", listaDtoDepartamentoOrdenadaSequencia.FirstOrDefault.CodigoCargo, listaDtoDepartamentoOrdenadaSequencia.FirstOrDefault.DescricaoCargo)
                        End If
                    Else
                        ' Otherwise every candidate is listed and separated by ", ou ". With
                        ' candidates D1 Compras and D2 Obras the department-only text ends as: [D1
                        ' - Compras] , ou [D2 - Obras] .
                        If dadosAprovacao.EstruturaAprovFaixaValor > 0 Then
                            mensagem = mensagem & "A estrutura da aprovação exige usuário(s) do "
                        Else
                            mensagem = mensagem & "A estrutura da aprovação exige usuário(s) do(s) departamento(s): "
                        End If
                        For i = 0 To listaDtoDepartamentoOrdenadaSequencia.Count - 1
                            If dadosAprovacao.EstruturaAprovFaixaValor > 0 Then
                                mensagem = mensagem & String.Format("departamento [{0} - {1}] ", listaDtoDepartamentoOrdenadaSequencia.Item(i).CodigoDepartamento, listaDtoDepartamentoOrdenadaSequencia.Item(i).Departamento)
                            Else
                                mensagem = mensagem & String.Format("[{0} - {1}] ", listaDtoDepartamentoOrdenadaSequencia.Item(i).CodigoDepartamento, listaDtoDepartamentoOrdenadaSequencia.Item(i).Departamento)
                            End If
                            If dadosAprovacao.EstruturaAprovFaixaValor > 0 Then
                                mensagem = mensagem & String.Format(" e cargo [{0} - {1}]", listaDtoDepartamentoOrdenadaSequencia.Item(i).CodigoCargo, listaDtoDepartamentoOrdenadaSequencia.Item(i).DescricaoCargo)
                            End If
                            If Not i = (listaDtoDepartamentoOrdenadaSequencia.Count - 1) Then
                                mensagem = mensagem & ", ou "
                            End If
                        Next
                    End If
                    mensagem = mensagem & "."
                    resultadoExecucao.AddMensagem(mensagem)
                End If

            End If
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Enforces turn order for sequential structures. A non-sequential list always passes;
    ''' otherwise the user must match the first entry of the list, on department plus cargo when
    ''' ranges apply. The list is used in the order given, with no UsuarioAprovacao filtering, so
    ''' the caller must place the approver whose turn it is first.
    ''' </summary>
    Public Function ValidarSequenciaAprovacaoUsuario(ByVal dadosAprovacao As DtoAprovacao, ByVal listaDtoDepartamento As List(Of DtoDepartamento)) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim dadosDepartamento As New dtoDepartamento
        ' The first entry's IsSequencia stands for the whole list, so the list must not be empty.
        Dim isSequencia As Boolean = listaDtoDepartamento.FirstOrDefault.IsSequencia
        Dim mensagem As String = CStr(0)
        resultadoExecucao.Sucesso = True

        ' Parâmetro inserido para controlar o funcionamento sequencial das aprovações definidas por faixa de valor
        ' Método que verifica se o usuário da aprovação é um usuário elegível a aprovar o documento na sua vez de aprovador de acordo
        ' com a regra de negócio da estrutura de aprovação.

        If Not isSequencia Then
            ' Caso não seja uma matriz seqüencial, retorna verdadeiro
            Return resultadoExecucao
        Else
            ' Caso seja a matriz seqüencial, necessário validar a sequencia, só o ultimo UAUS pode liberar a aprovação
            If dadosAprovacao.CodigoDepartamento = "" Then
                ' With no user department, the user's assignments are compared with the first
                ' entry only, because blnValidarSequencia is True. Unlike
                ' ConsultarSeExisteDepartamentoCargoNaEstrutura, this path adds no message.
                resultadoExecucao = UsuarioParticipaEstruturaAprovacao(dadosAprovacao, listaDtoDepartamento, True)
                Return resultadoExecucao
            Else
                If dadosAprovacao.EstruturaAprovFaixaValor = 0 Then
                    resultadoExecucao.Sucesso = listaDtoDepartamento.FirstOrDefault.CodigoDepartamento = dadosAprovacao.CodigoDepartamento
                Else
                    resultadoExecucao.Sucesso = listaDtoDepartamento.FirstOrDefault.CodigoDepartamento = dadosAprovacao.CodigoDepartamento And listaDtoDepartamento.FirstOrDefault.CodigoCargo = dadosAprovacao.CodigoCargo
                End If

                If resultadoExecucao.Sucesso = False Then
                    mensagem = String.Format("A sequência da estrutura da aprovação exige usuário(s) do departamento [{0} - {1}] ", listaDtoDepartamento.FirstOrDefault.CodigoDepartamento, listaDtoDepartamento.FirstOrDefault.Departamento)
                    If dadosAprovacao.EstruturaAprovFaixaValor > 0 Then
                        mensagem = mensagem & String.Format(" e cargo [{0} - {1}]", listaDtoDepartamento.FirstOrDefault.CodigoCargo, listaDtoDepartamento.FirstOrDefault.DescricaoCargo)
                    End If
                    mensagem = mensagem & "."
                    resultadoExecucao.AddMensagem(mensagem)
                End If
            End If
        End If

        Return resultadoExecucao
    End Function

    ''' <summary>
    ''' Returns the unapproved entries (empty UsuarioAprovacao) that come before the user's
    ''' position, in ascending OrdemAprovacao. The first entry matching the user's department, plus
    ''' cargo when ranges apply, sets the cutoff. For example, orders 1 (pending), 2 (approved) and
    ''' 3 (user) return only entry 1. At least one entry must match the user, because the first
    ''' match is indexed directly.
    ''' </summary>
    Public Function RetornarSequenciaPendentesAprovacaoAbaixoSequenciaUsuario(ByVal dadosAprovacao As DtoAprovacao, ByVal listaDtoDepartamento As List(Of DtoDepartamento)) As DtoDepartamento()
        Dim resultadoExecucao As New ResultadoExecucao
        Dim dadosDepartamento As New dtoDepartamento
        Dim isSequencia As Boolean = listaDtoDepartamento.FirstOrDefault.IsSequencia

        Dim listaSequenciaPendente As New List(Of DtoDepartamento)

        If dadosAprovacao.EstruturaAprovFaixaValor = 0 Then
            listaSequenciaPendente = listaDtoDepartamento.Where(Function(usr) usr.CodigoDepartamento = dadosAprovacao.CodigoDepartamento).ToList
        Else
            listaSequenciaPendente = listaDtoDepartamento.Where(Function(usr) usr.CodigoDepartamento = dadosAprovacao.CodigoDepartamento And usr.CodigoCargo = dadosAprovacao.CodigoCargo).ToList
        End If

        ' The first match in list order sets the cutoff, which is the user's earliest position
        ' only if the list is already sorted by OrdemAprovacao.
        listaSequenciaPendente = listaDtoDepartamento.Where(Function(usr) usr.UsuarioAprovacao = String.Empty And usr.OrdemAprovacao < listaSequenciaPendente(0).OrdemAprovacao).OrderBy(Function(usr) usr.OrdemAprovacao).ToList

        Return listaSequenciaPendente.ToArray
    End Function

    ''' <summary>
    ''' Builds, but does not load, a grouped query of logins and departments. Users are joined to
    ''' their assignments (UsrLot), their obras (ObrUsr), the companies of those obras and those
    ''' companies' approval configurations. The query is then filtered by company, type and
    ''' department list. The caller adds the login filter and calls Load.
    ''' </summary>
    Protected Function MontaConsultaUsuarioDepartamentoAprovacao(ByVal dadosAprovacao As DtoAprovacao, ByVal codigoDepartamento As String) As Usuarios

        Dim consultarUsuario As New Usuarios

        With consultarUsuario
            .Query.AddResultColumn(UsrLot.ColumnNames.Depto_ul)
            .Query.AddResultColumn(Usuarios.ColumnNames.Login_usr)
            .Joins.Add(Usuarios.Relations.UsrLot, JoinParameter.enumJoinType.InnerJoin)
            .Joins(Usuarios.Relations.UsrLot).Login_usr.JoinColumn = UsrLot.ColumnNames.User_ul
            .Joins.Add(Usuarios.Relations.ObrUsr, JoinParameter.enumJoinType.InnerJoin)
            .Joins(Usuarios.Relations.ObrUsr).Login_usr.JoinColumn = ObrUsr.ColumnNames.Usr_uo
            .Joins.Add(Usuarios.Relations.Empresas, JoinParameter.enumJoinType.InnerJoin)
            ' AddJoinCondition ties this join to a column of the earlier ObrUsr join rather than
            ' to Usuarios, which links users to companies through their obras.
            .Joins(Usuarios.Relations.Empresas).AddJoinCondition(.Joins(Usuarios.Relations.ObrUsr), ObrUsr.Parameters.Emp_uo, WhereParameter.Operand.Equal).JoinColumn = Empresas.ColumnNames.Codigo_emp
            .Joins.Add(Usuarios.Relations.AprovEmpresa, JoinParameter.enumJoinType.InnerJoin)
            .Joins(Usuarios.Relations.AprovEmpresa).AddJoinCondition(.Joins(Usuarios.Relations.Empresas), Empresas.Parameters.Codigo_emp, WhereParameter.Operand.Equal).JoinColumn = AprovEmpresa.ColumnNames.Empresa_ApEmp

            Dim condEmpresa As New AprovEmpresa
            condEmpresa.Where.Empresa_ApEmp.Value = dadosAprovacao.CodigoDaEmpresa
            .Query.AddWhereParemeter(condEmpresa.Where.Empresa_ApEmp)
            condEmpresa.Where.Tipo_ApEmp.Value = dadosAprovacao.EstruturaAprovacao
            .Query.AddWhereParemeter(condEmpresa.Where.Tipo_ApEmp)

            Dim userLot As New UsrLot
            ' The In operator receives, as its value, the whole pre-quoted comma-separated string
            ' built by ConsultarUsuarioLotadoNoDepartamento, such as '01','07'.
            userLot.Where.Depto_ul.Operator = WhereParameter.Operand.In
            userLot.Where.Depto_ul.Value = codigoDepartamento
            .Query.AddWhereParemeter(userLot.Where.Depto_ul)

            ' Grouping by login and department collapses the repeated rows produced when a user is
            ' linked to several obras or several matching configurations.
            .Query.AddGroupBy(Usuarios.ColumnNames.Login_usr)
            .Query.AddGroupBy(UsrLot.ColumnNames.Depto_ul)
        End With

        Return consultarUsuario
    End Function

    ''' <summary>
    ''' Works like the department-only builder plus the value-range tables. The configuration's
    ''' structure number leads to its FaixaAprovacao ranges and their FaixaAprovDepartamento rows,
    ''' which must match the assignment's department and cargo. No value bound is applied, so a user
    ''' qualifies through any range of the structure. It only builds the query; the caller filters
    ''' by login and loads.
    ''' </summary>
    Protected Function MontaConsultaUsuarioDepartamentoAprovacaoPorFaixaValor(ByVal dadosAprovacao As DtoAprovacao, ByVal codigoDepartamento As String, ByVal codigoCargo As String) As Usuarios
        Try
            Dim consultarUsuario As New Usuarios

            With consultarUsuario
                .Query.AddResultColumn(Usuarios.ColumnNames.Login_usr)
                .Query.AddResultColumn(UsrLot.ColumnNames.Depto_ul)
                .Query.AddResultColumn(UsrLot.ColumnNames.Cargo_ul)

                .Joins.Add(Usuarios.Relations.UsrLot, JoinParameter.enumJoinType.InnerJoin)
                .Joins(Usuarios.Relations.UsrLot).Login_usr.JoinColumn = UsrLot.ColumnNames.User_ul
                .Joins.Add(Usuarios.Relations.ObrUsr, JoinParameter.enumJoinType.InnerJoin)
                .Joins(Usuarios.Relations.ObrUsr).Login_usr.JoinColumn = ObrUsr.ColumnNames.Usr_uo
                .Joins.Add(Usuarios.Relations.Empresas, JoinParameter.enumJoinType.InnerJoin)
                .Joins(Usuarios.Relations.Empresas).AddJoinCondition(.Joins(Usuarios.Relations.ObrUsr), ObrUsr.Parameters.Emp_uo, WhereParameter.Operand.Equal).JoinColumn = Empresas.ColumnNames.Codigo_emp
                .Joins.Add(Usuarios.Relations.AprovEmpresa, JoinParameter.enumJoinType.InnerJoin)
                .Joins(Usuarios.Relations.AprovEmpresa).AddJoinCondition(.Joins(Usuarios.Relations.Empresas), Empresas.Parameters.Codigo_emp, WhereParameter.Operand.Equal).JoinColumn = AprovEmpresa.ColumnNames.Empresa_ApEmp

                .Joins.Add(Usuarios.Relations.FaixaAprovacao, JoinParameter.enumJoinType.InnerJoin)
                .Joins(Usuarios.Relations.FaixaAprovacao).AddJoinCondition(.Joins(Usuarios.Relations.AprovEmpresa), AprovEmpresa.Parameters.NumEstruturaAprovacao_ApEmp, WhereParameter.Operand.Equal).JoinColumn = FaixaAprovacao.ColumnNames.NumEstAp_faixaAp
                .Joins.Add(Usuarios.Relations.FaixaAprovDepartamento, JoinParameter.enumJoinType.InnerJoin)
                ' These four conditions tie each FaixaAprovDepartamento row to the same structure
                ' and range as the joined FaixaAprovacao, and to the department and cargo of the
                ' same UsrLot assignment.
                .Joins(Usuarios.Relations.FaixaAprovDepartamento).AddJoinCondition(.Joins(Usuarios.Relations.FaixaAprovacao), FaixaAprovacao.Parameters.NumEstAp_faixaAp, WhereParameter.Operand.Equal).JoinColumn = FaixaAprovDepartamento.ColumnNames.NumEstAp_fApDep
                .Joins(Usuarios.Relations.FaixaAprovDepartamento).AddJoinCondition(.Joins(Usuarios.Relations.FaixaAprovacao), FaixaAprovacao.Parameters.Num_FaixaAp, WhereParameter.Operand.Equal).JoinColumn = FaixaAprovDepartamento.ColumnNames.NumFaixaAp_fApDep
                .Joins(Usuarios.Relations.FaixaAprovDepartamento).AddJoinCondition(.Joins(Usuarios.Relations.UsrLot), UsrLot.Parameters.Depto_ul, WhereParameter.Operand.Equal).JoinColumn = FaixaAprovDepartamento.ColumnNames.CodCadDepartamentos_fApDep
                .Joins(Usuarios.Relations.FaixaAprovDepartamento).AddJoinCondition(.Joins(Usuarios.Relations.UsrLot), UsrLot.Parameters.Cargo_ul, WhereParameter.Operand.Equal).JoinColumn = FaixaAprovDepartamento.ColumnNames.CodCadCargos_fApDep

                Dim condEmpresa As New AprovEmpresa
                condEmpresa.Where.Empresa_ApEmp.Value = dadosAprovacao.CodigoDaEmpresa
                .Query.AddWhereParemeter(condEmpresa.Where.Empresa_ApEmp)
                condEmpresa.Where.Tipo_ApEmp.Value = dadosAprovacao.EstruturaAprovacao
                .Query.AddWhereParemeter(condEmpresa.Where.Tipo_ApEmp)

                Dim userLot As New UsrLot
                userLot.Where.Depto_ul.Operator = WhereParameter.Operand.In
                userLot.Where.Depto_ul.Value = codigoDepartamento
                .Query.AddWhereParemeter(userLot.Where.Depto_ul)
                ' Both IN filters take pre-quoted lists. The department and cargo are each tested
                ' against their own list, while the join above requires that pair to exist in the
                ' structure.
                userLot.Where.Cargo_ul.Operator = WhereParameter.Operand.In
                userLot.Where.Cargo_ul.Value = codigoCargo
                .Query.AddWhereParemeter(userLot.Where.Cargo_ul)

                .Query.AddGroupBy(Usuarios.ColumnNames.Login_usr)
                .Query.AddGroupBy(UsrLot.ColumnNames.Depto_ul)
                .Query.AddGroupBy(UsrLot.ColumnNames.Cargo_ul)
            End With
            Return consultarUsuario

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Walks the user's department and cargo assignments from
    ''' GerUsuarios.ConsultarDepartamentosECargosPorUsuario and stops at the first one that grants
    ''' permission. With blnValidarSequencia, the assignment must equal the first list entry.
    ''' Otherwise, for value-range structures the cargo and the department are each looked up
    ''' anywhere in the list, separately.
    ''' </summary>
    Private Function UsuarioParticipaEstruturaAprovacao(ByVal dadosAprovacao As DtoAprovacao, ByVal listaDtoDepartamento As List(Of DtoDepartamento), ByVal blnValidarSequencia As Boolean) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim UsrLotDepCargo As New UsrLot
        Dim GerUsuarios As New GerUsuarios
        Dim temPermissao As Boolean

        Try
            UsrLotDepCargo = GerUsuarios.ConsultarDepartamentosECargosPorUsuario(dadosAprovacao.UsuarioLogado)

            ' The loop ends at EOF or once temPermissao becomes True, so a later non-matching
            ' assignment never overwrites a match. A user with no assignments gets False.
            While Not UsrLotDepCargo.DefaultView.EOF And temPermissao = False
                If blnValidarSequencia Then
                    If dadosAprovacao.EstruturaAprovFaixaValor > 0 Then
                        ' Appending an empty string turns the recordset field value into a String
                        ' for the comparison, and a null field becomes empty.
                        temPermissao = (listaDtoDepartamento.FirstOrDefault.CodigoDepartamento = UsrLotDepCargo.DefaultView.Fields("codDepto").Value & "") And _
                        (listaDtoDepartamento.FirstOrDefault.CodigoCargo = UsrLotDepCargo.DefaultView.Fields("codCargo").Value & "")
                    Else
                        temPermissao = (listaDtoDepartamento.FirstOrDefault.CodigoDepartamento = (UsrLotDepCargo.DefaultView.Fields("codDepto").Value & ""))
                    End If
                Else
                    If dadosAprovacao.EstruturaAprovFaixaValor > 0 Then
                        temPermissao = listaDtoDepartamento.Exists(Function(x) x.CodigoCargo.Equals(UsrLotDepCargo.DefaultView.Fields("codCargo").Value & "")) And _
                        listaDtoDepartamento.Exists(Function(x) x.CodigoDepartamento.Equals(UsrLotDepCargo.DefaultView.Fields("codDepto").Value & ""))
                    Else
                        temPermissao = listaDtoDepartamento.Exists(Function(x) x.CodigoDepartamento.Equals(UsrLotDepCargo.DefaultView.Fields("codDepto").Value & ""))
                    End If
                End If

                ' MoveNext is needed on every pass; without it the loop would keep testing the
                ' same assignment.
                UsrLotDepCargo.MoveNext()
            End While

            resultadoExecucao.Sucesso = temPermissao
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Manutenção"

    ''' <summary>
    ''' The Using block disposes the entity object once Insert returns or throws.
    ''' </summary>
    Private Sub InserirAprovacao(ByVal infoAprovacao As AprovEmpresaInfo)
        Try
            Using aprovEmp As New AprovEmpresa
                aprovEmp.Insert(infoAprovacao)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub AlterarAprovacao(ByVal infoAprovacao As AprovEmpresaInfo)
        Try
            Using aprovEmp As New AprovEmpresa
                aprovEmp.Alter(infoAprovacao)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Checks only that usuarioLogado holds the OBAPROVACAODEPTO permission, for inclusion or for
    ''' alteration as selected by inclusao. On refusal it returns the permission system's message
    ''' with Sucesso False.
    ''' </summary>
    Private Function ValidarAprovacao(ByVal infoDados As AprovEmpresaInfo, ByVal usuarioLogado As String, ByVal inclusao As Boolean) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim validaPermissao As New ValidadePermissao
        Dim permissao As New GerPermissoes

        Try
            resultadoExecucao.Sucesso = False

            validaPermissao = permissao.UsuarioPossuiPermissao(usuarioLogado, "OBAPROVACAODEPTO", If(inclusao, EnumPermissaoUAU.Inclusao, EnumPermissaoUAU.Alteracao))
            If Not validaPermissao.TemPermissao Then
                resultadoExecucao.AddMensagem(validaPermissao.MensValidacao)
                resultadoExecucao.Sucesso = False

                Return resultadoExecucao
            End If
            resultadoExecucao.Sucesso = True
        Catch ex As Exception
            Throw
        End Try

        Return resultadoExecucao
    End Function

    ''' <summary>
    ''' Saves one approval configuration after the permission check, inserting when inclusao is True
    ''' and altering otherwise. A failed check returns before any write.
    ''' </summary>
    Public Function GravarAprovacao(ByVal infoAprovacao As AprovEmpresaInfo, ByVal usuarioLogado As String, ByVal inclusao As Boolean) As ResultadoExecucao
        Dim infoAnterior As New AprovEmpresaInfo
        Dim resultadoExecucao As New ResultadoExecucao

        Try
            resultadoExecucao = ValidarAprovacao(infoAprovacao, usuarioLogado, inclusao)
            If Not resultadoExecucao.Sucesso Then Return resultadoExecucao

            If inclusao Then
                InserirAprovacao(infoAprovacao)
            Else
                ' When the altered configuration references a value-range structure, the
                ' two-argument ExcluirAprovacaoDepartamento is called for its company and type
                ' before the row is altered. Its result is not inspected.
                If Not infoAprovacao.IsColumnNull(infoAprovacao.ColumnNames.NumEstruturaAprovacao_ApEmp) Then
                    ExcluirAprovacaoDepartamento(infoAprovacao.Empresa_ApEmp, infoAprovacao.Tipo_ApEmp)
                End If
                AlterarAprovacao(infoAprovacao)
            End If
            Return resultadoExecucao
        Catch err As Exception
            Throw err
        End Try
    End Function

    ''' <summary>
    ''' Refuses with a message when ConsultarAprovacaoDepartamento reports rows for the company,
    ''' with controlaSequencia passed as the type; otherwise it reports success. Sucesso starts as
    ''' False so that the early return carries the failure.
    ''' </summary>
    Public Function ExcluirAprovacao(ByVal empresa As Short, ByVal controlaSequencia As Byte) As ResultadoExecucao
        Dim empresaAprov As New AprovEmpresa
        Dim empresaAprovDepartamento As New AprovEmpDepartamento
        Dim resultadoExecucao As New ResultadoExecucao

        Try
            resultadoExecucao.Sucesso = False
            If ConsultarAprovacaoDepartamento(empresa, controlaSequencia).RowCount > 0 Then
                resultadoExecucao.AddMensagem("Não foi possível concluir a operação, pois ainda existe(m) departamento(s) vinculado(s) a esta empresa.")
                Return resultadoExecucao
            End If

            resultadoExecucao.Sucesso = True
            Return resultadoExecucao
        Catch err As Exception
            Throw err
        End Try
    End Function

    ''' <summary>
    ''' Public, so callers can insert a department row directly with whatever sequence it carries,
    ''' skipping the numbering that GravarAprovacaoDepartamento applies.
    ''' </summary>
    Public Sub InserirAprovacaoDepartamento(ByVal infoAprovacaoDepartamento As AprovEmpDepartamentoInfo)
        Try
            Using aprovEmpOrigem As New AprovEmpDepartamento
                aprovEmpOrigem.Insert(infoAprovacaoDepartamento)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub AlterarAprovacaoDepartamento(ByVal infoAprovacaoDepartamento As AprovEmpDepartamentoInfo)
        Try
            Using AprovEmpresaOrigem As New AprovEmpDepartamento
                AprovEmpresaOrigem.Alter(infoAprovacaoDepartamento)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Adds or re-sequences one department of a configuration, keyed by department code and
    ''' Num_ApEmpDep. A missing row is inserted only when NewRegistro is False, and its sequence is
    ''' replaced with the next number from GerarProximoSequenciaAprovacao. An existing row gets a
    ''' new Sequencia_ApEmpDep only when the given value is not -1, so -1 keeps the current
    ''' sequence.
    ''' </summary>
    Public Function GravarAprovacaoDepartamento(ByVal infoAprovacaoDepartamento As AprovEmpDepartamentoInfo, Optional ByVal NewRegistro As Boolean = False) As ResultadoExecucao
        Dim logAprovacaoDepartamentoDest As New AprovEmpDepartamento
        Dim aproverEmpDest As New AprovEmpDepartamento
        Dim resultadoExecucao As New ResultadoExecucao
        Try
            resultadoExecucao.Sucesso = False

            aproverEmpDest.LoadByPrimaryKey(infoAprovacaoDepartamento.CodDep_ApEmpDep, infoAprovacaoDepartamento.Num_ApEmpDep)

            If aproverEmpDest.RowCount = 0 And NewRegistro = False Then
                infoAprovacaoDepartamento.Sequencia_ApEmpDep = GerarProximoSequenciaAprovacao(infoAprovacaoDepartamento.Num_ApEmpDep)
                InserirAprovacaoDepartamento(infoAprovacaoDepartamento)
            Else
                ' With no row found there is no current sequence to move, so nothing is updated.
                If infoAprovacaoDepartamento.Sequencia_ApEmpDep <> -1 AndAlso aproverEmpDest.RowCount > 0 Then
                    ' The UPDATE also matches the old sequence. Moving department D1 from 2 to 5
                    ' produces SET Sequencia_ApEmpDep = 5 WHERE Num_ApEmpDep = n And
                    ' CodDep_ApEmpDep = 'D1' And Sequencia_ApEmpDep = 2. Quotes in the department
                    ' code are doubled, and the numbers are concatenated directly.
                    Dim sql As String = "UPDATE " & logAprovacaoDepartamentoDest.QuerySource & " Set Sequencia_ApEmpDep = " & infoAprovacaoDepartamento.Sequencia_ApEmpDep
                    sql &= " WHERE Num_ApEmpDep = " & infoAprovacaoDepartamento.Num_ApEmpDep
                    ' With an empty department code the WHERE clause does not name a department,
                    ' so it updates every row of the configuration that has the old sequence.
                    If infoAprovacaoDepartamento.CodDep_ApEmpDep <> "" Then
                        sql &= " And CodDep_ApEmpDep = '" & infoAprovacaoDepartamento.CodDep_ApEmpDep.Replace("'", "''") & "'"
                    End If
                    sql &= " And Sequencia_ApEmpDep = " & aproverEmpDest.Sequencia_ApEmpDep

                    logAprovacaoDepartamentoDest.ExecuteSql(sql)
                End If
            End If

            resultadoExecucao.Sucesso = True
            Return resultadoExecucao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ExcluirAprovacaoDepartamento(ByVal empresa As Integer, ByVal tipo As Byte, ByVal departamento As String) As ResultadoExecucao
        Dim aprovEmpresaDestino As New AprovEmpDepartamento
        Dim resultadoExecucao As New ResultadoExecucao
        Try
            resultadoExecucao.Sucesso = False

            resultadoExecucao.Sucesso = True
            Return resultadoExecucao
        Catch err As Exception
            Throw err
        End Try
    End Function

    Public Function ExcluirAprovacaoDepartamento(ByVal empresa As Integer, ByVal tipo As Byte) As ResultadoExecucao
        Dim aprovEmpresaDestino As New AprovEmpDepartamento
        Dim resultadoExecucao As New ResultadoExecucao
        Try
            resultadoExecucao.Sucesso = False

            resultadoExecucao.Sucesso = True
            Return resultadoExecucao
        Catch err As Exception
            Throw err
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Computes the next sequence for a configuration as MAX(Sequencia_ApEmpDep) + 1 over its
    ''' department rows. Existing sequences 1, 2 and 4 give 5, so gaps are not reused. A
    ''' configuration with no rows yields a null maximum, and the result is 1.
    ''' </summary>
    Private Function GerarProximoSequenciaAprovacao(ByVal numIdEmpAprov As Integer) As Integer
        Dim lAprovEmpDestino As New AprovEmpDepartamento
        Dim resultProximoCodigo As Integer = 0

        Try
            ' INICIO - PROXIMO CODIGO DA AprovEmpresaDestino
            With lAprovEmpDestino
                .Aggregate.Sequencia_ApEmpDep.Function = AggregateParameter.Func.Max
                .Aggregate.Sequencia_ApEmpDep.Alias = "ProximoCodigo"

                .Where.Num_ApEmpDep.Value = numIdEmpAprov

                .Query.Load("AND")

                ' MAX over zero rows still returns one row whose value is null, which surfaces
                ' here as DBNull rather than a number.
                If TypeOf .GetColumn("ProximoCodigo") Is DBNull Then
                    resultProximoCodigo = 1
                Else
                    resultProximoCodigo = Integer.Parse(.GetColumn("ProximoCodigo")) + 1
                End If
            End With

            Return resultProximoCodigo
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
