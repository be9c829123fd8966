' Reads person records and their related data through the Repositorio entity classes, mostly by
' setting filter values on an entity's Where object and calling Query.Load, and sometimes by
' handing raw SQL text to the same entities. Each public method builds its own entity, adds result
' columns, joins and filters, loads it and returns the entity itself, so callers read the loaded
' rows from it. No state is shared between methods, and no method depends on another having run
' first. Several joins use hand-written derived tables, and some filters are attached by borrowing
' a Where parameter from a second, throwaway entity of another type.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerPessoas
    Inherits _GerPessoas

    ''' <summary>
    ''' Loads the income and currency of a person from SalarioFunc by passing a hand-built SELECT to
    ''' LoadFromSqlRepository instead of using the Where/Query builder.
    ''' </summary>
    Public Function ConsultarRendaMoedaPessoa(codPessoa As Integer) As Repositorio.SalarioFunc
        Dim sql As New System.Text.StringBuilder
        Dim retorno As New Repositorio.SalarioFunc

        Try
            sql.AppendLine("SELECT Renda_SalF, Moeda_SalF, NumCapRH_SalF ")
            sql.AppendLine("FROM SalarioFunc")
            ' Only rows whose NumCapRH_SalF is null are read. The integer code is formatted
            ' straight into the text, so a code such as 42 yields "CodPes_SalF = 42".
            sql.AppendLine(String.Format("WHERE NumCapRH_SalF IS NULL AND CodPes_SalF = {0}", codPessoa))
            retorno.LoadFromSqlRepository(sql.ToString)

            Return retorno
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its original stack trace.
            ' Every method in this class ends with this same catch, so errors from the data layer
            ' reach callers unchanged.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the PesFis row of a person together with descriptions from six lookup sources. Every
    ''' join is a left join, so the person row is still returned when a lookup code is null or has
    ''' no match, and those lookup columns then come back null.
    ''' </summary>
    Public Function ConsultarDadosAdicionaisPessoa(codPessoa As Integer) As Repositorio.PesFis
        Dim retorno As New Repositorio.PesFis
        Try
            retorno.Joins.Add("Nacao", JoinParameter.enumJoinType.LeftJoin)
            ' The PesFis column named on the left (CodNacao_pf) is matched to Nacao.Codigo_Nacao.
            ' Each join below follows the same pattern.
            retorno.Joins("Nacao").CodNacao_pf.JoinColumn = Nacao.ColumnNames.Codigo_Nacao
            retorno.Query.AddResultExpression(Nacao.ColumnNames.Codigo_Nacao)
            retorno.Query.AddResultExpression(Nacao.ColumnNames.CodNacaoRAIS_Nacao)
            retorno.Query.AddResultExpression(Nacao.ColumnNames.Nacionalidade_Nacao)

            retorno.Joins.Add("Raca", JoinParameter.enumJoinType.LeftJoin)
            retorno.Joins("Raca").CodRaca_pf.JoinColumn = Raca.ColumnNames.Codigo_Raca
            retorno.Query.AddResultExpression(Raca.ColumnNames.Codigo_Raca)
            retorno.Query.AddResultExpression(Raca.ColumnNames.Descricao_Raca)

            retorno.Joins.Add("GrauInstrucao", JoinParameter.enumJoinType.LeftJoin)
            retorno.Joins("GrauInstrucao").CodGrau_pf.JoinColumn = GrauInstrucao.ColumnNames.Codigo_grau
            retorno.Query.AddResultExpression(GrauInstrucao.ColumnNames.Codigo_grau)
            retorno.Query.AddResultExpression(GrauInstrucao.ColumnNames.Descricao_grau)

            retorno.Joins.Add("SituacaoMilitar", JoinParameter.enumJoinType.LeftJoin)
            retorno.Joins("SituacaoMilitar").CodSMil_pf.JoinColumn = SituacaoMilitar.ColumnNames.Codigo_SitM
            retorno.Query.AddResultExpression(SituacaoMilitar.ColumnNames.Codigo_SitM)
            retorno.Query.AddResultExpression(SituacaoMilitar.ColumnNames.Descricao_SitM)

            retorno.Joins.Add("Cidades", JoinParameter.enumJoinType.LeftJoin)
            retorno.Joins("Cidades").CidadeNat_pf.JoinColumn = Cidades.ColumnNames.Num_cid
            retorno.Query.AddResultExpression(Cidades.ColumnNames.DescUF_cid)

            ' A derived table with the same filter as ConsultarRendaMoedaPessoa, so only the
            ' SalarioFunc row with a null NumCapRH_SalF can join. It is then also matched to the
            ' person through Cod_pf.
            Dim sql As String = "SELECT CodPes_SalF, NumCapRH_SalF, Renda_SalF, Moeda_SalF FROM SalarioFunc WHERE CodPes_SalF = " & codPessoa & " AND NumCapRH_SalF IS NULL"
            retorno.Joins.Add(sql, "SalarioFunc", JoinParameter.enumJoinType.LeftJoin, True)
            retorno.Joins("SalarioFunc").Cod_pf.JoinColumn = SalarioFunc.ColumnNames.CodPes_SalF
            retorno.Query.AddResultExpression(SalarioFunc.ColumnNames.Renda_SalF)
            retorno.Query.AddResultExpression(SalarioFunc.ColumnNames.Moeda_SalF)

            retorno.Joins.Add("Profissao", JoinParameter.enumJoinType.LeftJoin)
            retorno.Joins("Profissao").NumPro_pf.JoinColumn = Profissao.ColumnNames.Num_pro
            retorno.Query.AddResultExpression(Profissao.ColumnNames.Descr_pro)

            ' The person code is the only filter on the main table. All other conditions come from
            ' the join definitions above.
            retorno.Where.Cod_pf.Value = codPessoa
            retorno.Query.Load()

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns every Dependente row whose CodFunc_Dep is the given person, meaning the dependents
    ''' registered under that person.
    ''' </summary>
    Public Function ConsultarDependentesPessoa(codPessoa As Integer) As Repositorio.Dependente
        Dim retorno As New Repositorio.Dependente
        Try
            retorno.Where.CodFunc_Dep.Value = codPessoa
            retorno.Query.Load()

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarDependentesPessoaPorChave(codPessoa As Integer, codPesDependente As Integer) As Repositorio.Dependente
        Dim retorno As New Repositorio.Dependente
        Try
            retorno.Where.CodFunc_Dep.Value = codPessoa
            ' Narrows the result to the dependent whose own person code is codPesDependente.
            retorno.Where.CodDepCad_Dep.Value = codPesDependente
            retorno.Query.Load()

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists code, name and CPF of people. Each argument only adds a filter when it carries a
    ''' specific value.
    ''' </summary>
    Public Function ConsultarPessoasPorTipo(tipoPessoa As GerPessoas.EnumTipoPessoa, atInat As GerPessoas.EnumAtInatPes, Optional blnTemCPF As Boolean = False) As Repositorio.Pessoas
        Dim retorno As Repositorio.Pessoas
        Try
            retorno = New Repositorio.Pessoas()
            With retorno
                .Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Cod_pes)
                .Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Nome_pes)
                .Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Cpf_pes)

                ' Todas adds no type condition, so every type is returned.
                If Not tipoPessoa = GerPessoas.EnumTipoPessoa.Todas Then
                    .Where.Tipo_pes.Value = tipoPessoa
                End If

                ' Only Ativo and Inativo add a condition. Any other value of the enum leaves the
                ' active/inactive status unfiltered.
                Select Case atInat
                    Case GerPessoas.EnumAtInatPes.Ativo, GerPessoas.EnumAtInatPes.Inativo
                        .Where.AtInat_pes.Value = atInat
                End Select

                ' A CPF counts as present when it is neither null nor an empty string. Two
                ' conditions on the same column are needed for that.
                If blnTemCPF Then
                    .Where.Cpf_pes.Operator = WhereParameter.Operand.IsNotNull
                    .Where.Cpf_pes.Value = WhereParameter.Operand.IsNotNull
                    .Where.Cpf_pes.UseParameter = False

                    ' The Where object exposes one Cpf_pes parameter, so the second condition is
                    ' built on a separate Pessoas entity and its parameter is appended to
                    ' retorno's query with AddWhereParemeter. With UseParameter False, the value
                    ' "''" is written as an empty-string literal instead of being bound.
                    Dim wp As WhereParameter
                    Dim pessoas As New Repositorio.Pessoas
                    pessoas.Where.Cpf_pes.Operator = WhereParameter.Operand.Different
                    pessoas.Where.Cpf_pes.Value = "''"
                    pessoas.Where.Cpf_pes.UseParameter = False
                    wp = pessoas.Where.Cpf_pes
                    .Query.AddWhereParemeter(wp)
                End If
            End With
            retorno.Query.Load()

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when at least one Pessoas row has this code and Tipo_pes equal to 1. Otherwise
    ''' it returns False.
    ''' </summary>
    Public Function ExisteCodigoEmpresa(CodigoEmpresa As Int64) As Boolean
        Dim ent As New Repositorio.Pessoas
        Try
            ent.Where.Cod_pes.Value = CodigoEmpresa
            ent.Where.Tipo_pes.Value = 1
            ent.Query.Load()
            If ent.RowCount = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    Function ConsultarUf(CodigoUf As String) As Repositorio.CadastroUF
        Dim retorno As New Repositorio.CadastroUF
        Try
            ' The given string is compared with Desc_uf, not with any numeric code column.
            retorno.Where.Desc_uf.Value = CodigoUf
            retorno.Query.Load()

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarNacionalidade(nacionalidade As String) As Repositorio.Nacao
        Dim retorno As New Repositorio.Nacao
        Try
            retorno.Where.Nacionalidade_Nacao.Value = nacionalidade
            retorno.Query.Load()

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as the overload above, but restricted to nations linked to a given UF. The inner
    ''' join drops nations that have no CadastroUF row.
    ''' </summary>
    Public Function ConsultarNacionalidade(nacionalidade As String, uf As String) As Repositorio.Nacao
        Dim retorno As New Repositorio.Nacao
        Dim cadUf As New Repositorio.CadastroUF
        Try
            retorno.Joins.Add("CadastroUF", JoinParameter.enumJoinType.InnerJoin)
            retorno.Joins("CadastroUF").Codigo_Nacao.JoinColumn = CadastroUF.ColumnNames.CodNacao_uf

            retorno.Where.Nacionalidade_Nacao.Value = nacionalidade
            ' The Desc_uf filter belongs to CadastroUF, so it is set on a separate CadastroUF
            ' entity and its parameter is added to retorno's query, using the same technique as in
            ' ConsultarPessoasPorTipo.
            cadUf.Where.Desc_uf.Value = uf
            retorno.Query.AddWhereParemeter(cadUf.Where.Desc_uf)

            retorno.Query.Load()

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarCidade(cidade As String, uf As String, Optional oNacao As Repositorio.Nacao = Nothing) As Repositorio.Cidades
        Dim retorno As New Repositorio.Cidades
        Try
            retorno.Where.Desc_cid.Value = cidade
            retorno.Where.DescUF_cid.Value = uf

            ' The nation filter applies only when oNacao is given and has loaded rows. It uses the
            ' Codigo_Nacao of the entity's current row. Otherwise only city name and UF are
            ' matched.
            If Not oNacao Is Nothing Then
                If oNacao.RowCount > 0 Then
                    retorno.Where.CodNacao_cid.Value = oNacao.Codigo_Nacao
                End If
            End If

            retorno.Query.Load()

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only Tipo_pes is selected, and it is returned as a Byte.
    ''' </summary>
    Public Function ConsultarTipoPessoa(CodPessoa As Int64) As Byte
        Try
            Dim pes As New Repositorio.Pessoas
            pes.Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Tipo_pes)
            pes.Where.Cod_pes.Value = CodPessoa
            pes.Query.Load()
            Return pes.Tipo_pes
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists people registered or changed within a date range and classifies each one. The person's
    ''' data comes from Pessoas plus PesFis, and the labels come from the derived tables joined
    ''' below.
    ''' </summary>
    Public Function ConsultarClientesInseridosAlterados(dataInicio As DateTime, dataFim As DateTime) As Repositorio.Pessoas
        Try
            Dim retorno As New Repositorio.Pessoas

            retorno.Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Nome_pes)
            retorno.Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Cod_pes)
            retorno.Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Cpf_pes)
            retorno.Query.AddResultColumn(Repositorio.PesFis.ColumnNames.NumPro_pf)
            retorno.Query.AddResultColumn(Repositorio.Profissao.ColumnNames.Descr_pro)
            retorno.Query.AddResultColumn("Dtnasc_pes")
            retorno.Query.AddResultColumn(Repositorio.PesFis.ColumnNames.Sexo_pf)
            retorno.Query.AddResultColumn(Repositorio.PesFis.ColumnNames.Estciv_pf)
            retorno.Query.AddResultColumn("Login_pes")
            retorno.Query.AddResultColumn(Repositorio.PesFis.ColumnNames.CodGrau_pf)
            retorno.Query.AddResultColumn(Repositorio.GrauInstrucao.ColumnNames.Descricao_grau)
            retorno.Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Email_pes)

            'coluna que informa se a pessoa retorno é cliente, ex cliente, prospects ou conjugue
            retorno.Query.AddResultExpression("CASE WHEN Cliente_CVen IS NOT NULL THEN 1 WHEN Cliente_Vrc IS NOT NULL THEN 2 WHEN CodDepCad_Dep IS NOT NULL THEN 3 ELSE 4 END ", "idTipo")
            'coluna que informa se a pessoa retorno é cliente, ex cliente, prospects ou conjugue
            retorno.Query.AddResultExpression("CASE WHEN Cliente_CVen IS NOT NULL THEN 'CLIENTE' WHEN Cliente_Vrc IS NOT NULL THEN 'EX-CLIENTE' WHEN CodDepCad_Dep IS NOT NULL THEN 'CONJUGE' ELSE 'PROSPECT' END", "tipo")

            retorno.Query.AddResultColumn(Repositorio.Nacao.ColumnNames.Descr_Nacao)
            ' When no nation is joined, Descr_Nacao is null, NOT LIKE evaluates to unknown, and
            ' the CASE falls to ELSE 0. The person is then not flagged as foreign.
            retorno.Query.AddResultExpression("CASE WHEN Descr_Nacao NOT LIKE 'BRASIL%' THEN 1 ELSE 0 END", "clienteEstrangeiro")
            retorno.Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.AtInat_pes)
            retorno.Query.AddResultColumn(Repositorio.Dependente.ColumnNames.CodFunc_Dep)
            retorno.Query.AddResultColumn(Repositorio.Dependente.ColumnNames.Situacao_Dep)

            ' Combines both client tables and joins them to the union of Vendas and
            ' VendasRecebidas on company, project, sale number and client, leaving out sales whose
            ' status is 1. DISTINCT keeps a client with several sales from multiplying the person
            ' rows of the outer query.
            Dim sql As String = "SELECT DISTINCT Cliente_CVen FROM  (SELECT * FROM VendaClientes UNION SELECT * FROM VendaRecClientes)[VendaClientes] INNER JOIN (   SELECT Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven, Vendas.Cliente_Ven, Vendas.Status_Ven FROM Vendas   UNION    SELECT Empresa_vrec, Obra_VRec, Num_VRec, Cliente_VRec, Status_VRec FROM VendasRecebidas  )[Vendas]	ON  [VendaClientes].Empresa_cven = [Vendas].Empresa_ven	AND [VendaClientes].Obra_CVen = [Vendas].Obra_Ven	AND [VendaClientes].Num_CVen = [Vendas].Num_Ven	AND [VendaClientes].Cliente_CVen = [Vendas].Cliente_Ven	AND [Vendas].Status_Ven <> 1"
            retorno.Joins.Add(sql, "VendaClientes", JoinParameter.enumJoinType.LeftJoin, True)
            retorno.Joins("VendaClientes").Cod_pes.JoinColumn = "Cliente_CVen"

            ' DISTINCT likewise gives one row per client in VendaRecClientes. This joins
            ' Cliente_Vrc, which the CASE expressions above test.
            Dim sql3 As String = "SELECT DISTINCT Cliente_Vrc FROM   VendaRecClientes "
            retorno.Joins.Add(sql3, "VendaRecClientes", JoinParameter.enumJoinType.LeftJoin, True)
            retorno.Joins("VendaRecClientes").Cod_pes.JoinColumn = "Cliente_Vrc"

            ' PesFis must be joined before Profissao, GrauInstrucao and Nacao, because their join
            ' conditions look it up with retorno.Joins(PesFis.ClassName) and compare against its
            ' columns, not against Pessoas.
            retorno.Joins.Add(Repositorio.PesFis.ClassName, JoinParameter.enumJoinType.LeftJoin)
            retorno.Joins(Repositorio.PesFis.ClassName).Cod_pes.JoinColumn = Repositorio.PesFis.ColumnNames.Cod_pf

            retorno.Joins.Add(Repositorio.Profissao.ClassName, JoinParameter.enumJoinType.LeftJoin)
            retorno.Joins(Repositorio.Profissao.ClassName).AddJoinCondition(retorno.Joins(Repositorio.PesFis.ClassName), Repositorio.PesFis.Parameters.NumPro_pf, WhereParameter.Operand.Equal).JoinColumn = Repositorio.Profissao.ColumnNames.Num_pro

            ' Only spouse rows are kept, using the numeric value of the Conjuge enum obtained
            ' through GetHashCode. The join uses CodDepCad_Dep, so the listed person is the
            ' spouse, and CodFunc_Dep shows whose spouse they are.
            Dim sql2 As String = String.Format("SELECT CodFunc_Dep, CodDepCad_Dep, Situacao_Dep FROM   Dependente WHERE  NumGPar_Dep = {0} ", GerCapacitacao.EnTipoDependente.Conjuge.GetHashCode)
            retorno.Joins.Add(sql2, "Dependente", JoinParameter.enumJoinType.LeftJoin, True)
            retorno.Joins("Dependente").Cod_pes.JoinColumn = "CodDepCad_Dep"

            retorno.Joins.Add(Repositorio.GrauInstrucao.ClassName, JoinParameter.enumJoinType.LeftJoin)
            retorno.Joins(Repositorio.GrauInstrucao.ClassName).AddJoinCondition(retorno.Joins(Repositorio.PesFis.ClassName), Repositorio.PesFis.Parameters.CodGrau_pf, WhereParameter.Operand.Equal).JoinColumn = Repositorio.GrauInstrucao.ColumnNames.Codigo_grau

            retorno.Joins.Add(Repositorio.Nacao.ClassName, JoinParameter.enumJoinType.LeftJoin)
            retorno.Joins(Repositorio.Nacao.ClassName).AddJoinCondition(retorno.Joins(Repositorio.PesFis.ClassName), Repositorio.PesFis.Parameters.CodNacao_pf, WhereParameter.Operand.Equal).JoinColumn = Repositorio.Nacao.ColumnNames.Codigo_Nacao

            ' Produces ((Dtcad_pes BETWEEN dataInicio AND dataFim) OR (DataAlt_pes BETWEEN
            ' dataInicio AND dataFim)). A person registered before the range but altered inside it
            ' is still returned. BETWEEN includes both ends, so if dataFim has a midnight time
            ' part, changes later that day fall outside the range.
            retorno.Query.OpenParenthesis()
            retorno.Query.OpenParenthesis()
            retorno.Where.Dtcad_pes.BetweenBeginValue = dataInicio
            retorno.Where.Dtcad_pes.BetweenEndValue = dataFim
            retorno.Where.Dtcad_pes.Operator = WhereParameter.Operand.Between
            retorno.Query.CloseParenthesis()
            ' Without this Or, the two date ranges would be combined with the builder's default
            ' conjunction, and only people both registered and altered in the range would match.
            retorno.Query.AddConjunction(WhereParameter.Conj.Or)
            retorno.Query.OpenParenthesis()
            retorno.Where.DataAlt_pes.BetweenBeginValue = dataInicio
            retorno.Where.DataAlt_pes.BetweenEndValue = dataFim
            retorno.Where.DataAlt_pes.Operator = WhereParameter.Operand.Between
            retorno.Query.CloseParenthesis()
            retorno.Query.CloseParenthesis()

            retorno.Query.Load()

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
