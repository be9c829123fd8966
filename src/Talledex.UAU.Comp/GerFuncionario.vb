' Builds and runs read-only queries that list employee records (CapacitacaoRH) joined to people,
' companies, works, departments, employee situations and the user-to-work table. Every method
' follows the same pattern: create a fresh CapacitacaoRH object, add result columns, joins and
' where conditions, set Distinct and ordering, call Load, and return the loaded object to the
' caller. The methods share no state, so they can be called in any order. Dispose only records
' that it was called.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports System.Security
Imports System.Data.SqlClient
''' <summary>
''' ComClass makes Visual Basic generate COM interfaces for the public members, so these queries can
''' also be called from COM clients through the implicit parameterless constructor.
''' </summary>
<ComClass()>
Public Class GerFuncionario
    Implements IDisposable
#Region "C O N S U L T A R"
    ''' <summary>
    ''' Filters employee records by company and work code. Every join is inner, so a record whose
    ''' person, company or work has no match is dropped. Rows are ordered by company code, work code
    ''' and company description, all descending.
    ''' </summary>
    Public Function ConsultaFuncionariosEmpresaObra(ByVal codigoEmpresa As Integer, ByVal codigoObra As String) As CapacitacaoRH
        Try
            Dim _ts As New CapacitacaoRH
            ' Only two columns come back, the record number and the person name, so callers must
            ' not read other fields from the result.
            _ts.Query.AddResultColumn(CapacitacaoRH.ColumnNames.Num_CapRH)
            _ts.Query.AddResultColumn(CapacitacaoRH.ColumnNames.Nome_pes)
            _ts.Joins.Add(CapacitacaoRH.Parameters.Pessoas, JoinParameter.enumJoinType.InnerJoin)
            _ts.Joins("Pessoas").CodPes_CapRH.JoinColumn = Pessoas.ColumnNames.Cod_pes
            _ts.Joins.Add(CapacitacaoRH.Parameters.Empresas, JoinParameter.enumJoinType.InnerJoin)
            _ts.Joins("Empresas").Empresa_CapRH.JoinColumn = Empresas.ColumnNames.Codigo_emp
            _ts.Joins.Add(CapacitacaoRH.Parameters.Obras, JoinParameter.enumJoinType.InnerJoin)
            _ts.Joins("Obras").Obra_CapRH.JoinColumn = Obras.ColumnNames.Cod_obr
            _ts.Where.Empresa_CapRH.Value = codigoEmpresa
            _ts.Where.Obra_CapRH.Value = codigoObra
            _ts.Query.Distinct = True
            _ts.Query.AddOrderBy(Empresas.ColumnNames.Codigo_emp, WhereParameter.Dir.DESC)
            _ts.Query.AddOrderBy(Obras.ColumnNames.Cod_obr, WhereParameter.Dir.DESC)
            _ts.Query.AddOrderBy(Empresas.ColumnNames.Desc_emp, WhereParameter.Dir.DESC)
            ' Load sends the assembled query and fills _ts with the rows. The same object is
            ' returned, so the caller reads the results from it.
            _ts.Query.Load()
            Return _ts
        Catch ex As Exception
            ' Any failure while building or loading the query reaches the caller. Nothing is
            ' logged or swallowed here.
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Lists every employee record with no filter. Distinct collapses rows that the Pessoas join
    ''' makes identical, and names are sorted ascending.
    ''' </summary>
    Public Function ConsultarTodosFuncionarios() As CapacitacaoRH
        Try
            Dim _ts As New CapacitacaoRH
            _ts.Query.AddResultColumn(CapacitacaoRH.ColumnNames.Num_CapRH)
            _ts.Query.AddResultColumn(CapacitacaoRH.ColumnNames.Nome_pes)
            _ts.Joins.Add(CapacitacaoRH.Parameters.Pessoas, JoinParameter.enumJoinType.InnerJoin)
            _ts.Joins("Pessoas").CodPes_CapRH.JoinColumn = Pessoas.ColumnNames.Cod_pes

            _ts.Query.Distinct = True
            _ts.Query.AddOrderBy(CapacitacaoRH.ColumnNames.Nome_pes, WhereParameter.Dir.ASC)
            _ts.Query.Load()
            Return _ts
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Consulta todos os funcionários lotados na empresa informada
    ''' </summary>
    ''' <param name="codigoEmpresa"> Codigo da empresa a ser feita a consulta</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 06/11/2013 Criação
    ''' </remarks>
    Public Function ConsultarFuncionariosEmpresa(ByVal codigoEmpresa As Integer) As CapacitacaoRH
        Try
            Dim _ts As New CapacitacaoRH
            _ts.Query.AddResultColumn(CapacitacaoRH.ColumnNames.Num_CapRH)
            ' The person code is returned along with the name, so callers get the key for each
            ' person as well as the label.
            _ts.Query.AddResultColumn(CapacitacaoRH.ColumnNames.CodPes_CapRH)
            _ts.Query.AddResultColumn(Pessoas.ColumnNames.Nome_pes)
            _ts.Joins.Add(CapacitacaoRH.Parameters.Pessoas, JoinParameter.enumJoinType.InnerJoin)
            _ts.Joins("Pessoas").CodPes_CapRH.JoinColumn = Pessoas.ColumnNames.Cod_pes
            _ts.Joins.Add(CapacitacaoRH.Parameters.Empresas, JoinParameter.enumJoinType.InnerJoin)
            _ts.Joins("Empresas").Empresa_CapRH.JoinColumn = Empresas.ColumnNames.Codigo_emp
            _ts.Query.Distinct = True

            ' The company filter is applied to CapacitacaoRH's own company column. The Empresas
            ' inner join only drops records whose company code has no row in Empresas.
            _ts.Where.Empresa_CapRH.Value = codigoEmpresa
            _ts.Query.AddOrderBy(Pessoas.ColumnNames.Nome_pes, WhereParameter.Dir.ASC)
            _ts.Query.Load()
            Return _ts
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Unlike the other queries, this one returns only Pessoas columns, through the Pessoas.*
    ''' expression. No CapacitacaoRH field is in the result, even though the filter uses its record
    ''' number.
    ''' </summary>
    Public Function ConsultarFuncionarioPorChave(ByVal numCapRh As Integer) As CapacitacaoRH
        Try
            Dim _ts As New CapacitacaoRH
            _ts.Query.AddResultExpression("Pessoas.*")
            _ts.Joins.Add(CapacitacaoRH.Parameters.Pessoas, JoinParameter.enumJoinType.InnerJoin)
            _ts.Joins("Pessoas").CodPes_CapRH.JoinColumn = Pessoas.ColumnNames.Cod_pes
            _ts.Where.Num_CapRH.Value = numCapRh
            _ts.Query.Distinct = True
            _ts.Query.AddOrderBy(Pessoas.ColumnNames.Nome_pes, WhereParameter.Dir.ASC)
            _ts.Query.GenerateSQL()
            _ts.Query.Load()
            Return _ts
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Consulta todos os funcionários com empresa e obra informadas
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' 06/11/2013 Criação
    ''' </remarks>
    Public Function ConsultarTodosFuncionariosComEmpresaObra() As CapacitacaoRH
        ' Takes no filter. The Departamentos join is a left join, so an employee with no
        ' department is kept and Descr_cad comes back empty. The SituacaoFunc join is inner, so a
        ' record without a matching situation is left out.
        Try
            Dim _ts As New CapacitacaoRH
            _ts.Query.AddResultColumn(CapacitacaoRH.ColumnNames.Num_CapRH)
            _ts.Query.AddResultColumn(CapacitacaoRH.ColumnNames.Empresa_CapRH)
            _ts.Query.AddResultColumn(CapacitacaoRH.ColumnNames.Obra_CapRH)
            _ts.Query.AddResultColumn(CapacitacaoRH.ColumnNames.Nome_pes)
            _ts.Query.AddResultColumn(CapacitacaoRH.ColumnNames.Cod_pes)
            _ts.Query.AddResultColumn(CapacitacaoRH.ColumnNames.Descr_cad)
            _ts.Query.AddResultColumn(CapacitacaoRH.ColumnNames.Descricao_SitF)

            _ts.Joins.Add(CapacitacaoRH.Parameters.Pessoas, JoinParameter.enumJoinType.InnerJoin)
            _ts.Joins("Pessoas").CodPes_CapRH.JoinColumn = Pessoas.ColumnNames.Cod_pes
            _ts.Joins.Add(CapacitacaoRH.Parameters.Departamentos, JoinParameter.enumJoinType.LeftJoin)
            _ts.Joins("Departamentos").CodDep_CapRh.JoinColumn = Departamentos.ColumnNames.Cod_cad

            _ts.Joins.Add(CapacitacaoRH.Parameters.SituacaoFunc, JoinParameter.enumJoinType.InnerJoin)
            _ts.Joins(CapacitacaoRH.Parameters.SituacaoFunc).CodSitF_CapRH.JoinColumn = SituacaoFunc.ColumnNames.Codigo_SitF
            _ts.Query.Distinct = True
            _ts.Query.AddOrderBy(CapacitacaoRH.ColumnNames.Nome_pes, WhereParameter.Dir.ASC)
            _ts.Query.Load()
            Return _ts
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Consultar CapacitacaoRH por Empresa e Obras
    ''' </summary>
    ''' <remarks>
    ''' Criação 08/10/2014
    ''' </remarks>
    Public Function ConsultarCapacitacaoRHPorEmpObras(ByVal empObra As String, ByVal usuarioLogado As String) As CapacitacaoRH
        ' _tsPessoas, _tsObras and _tsObrUsr are never loaded. They only supply where parameters
        ' for columns of their tables, which are then added to the _ts query.
        Dim _ger As New GerObras
        Dim _gerPes As New GerPessoas
        Dim _ts As New CapacitacaoRH
        Dim _tsPessoas As New Pessoas
        Dim _tsObras As New Obras
        Dim _tsObrUsr As New ObrUsr
        Try
            With _ts
                .Query.Distinct = True
                .Query.AddResultColumn(Pessoas.ColumnNames.Cod_pes)
                .Query.AddResultColumn(Pessoas.ColumnNames.Nome_pes)
                .Query.AddResultColumn(Pessoas.ColumnNames.Cpf_pes)
                .Query.AddResultColumn(CapacitacaoRH.ColumnNames.PisPasep_CapRh)
                .Query.AddResultColumn(CapacitacaoRH.ColumnNames.Num_CapRH)
                .Query.AddResultColumn(CapacitacaoRH.ColumnNames.CodSitF_CapRH)
                .Query.AddResultColumn(CapacitacaoRH.ColumnNames.Descricao_SitF)
                .Joins.Add(CapacitacaoRH.Parameters.Pessoas, JoinParameter.enumJoinType.InnerJoin)
                .Joins(CapacitacaoRH.Parameters.Pessoas).CodPes_CapRH.JoinColumn = Pessoas.ColumnNames.Cod_pes

                .Joins.Add(CapacitacaoRH.Parameters.Obras, JoinParameter.enumJoinType.InnerJoin)
                ' Obras is joined on both company and work code, because a work code alone may
                ' repeat across companies.
                .Joins.Item(CapacitacaoRH.Parameters.Obras).Empresa_CapRH.JoinColumn = Obras.ColumnNames.Empresa_obr
                .Joins.Item(CapacitacaoRH.Parameters.Obras).Obra_CapRH.JoinColumn = Obras.ColumnNames.Cod_obr

                .Joins.Add(CapacitacaoRH.Parameters.Empresas, JoinParameter.enumJoinType.InnerJoin)
                ' Empresas is reached through the Obras company column instead of directly from
                ' CapacitacaoRH, so the company row always belongs to the joined work.
                .Joins.Item(CapacitacaoRH.Parameters.Empresas).AddJoinCondition(_ts.Joins.Item(CapacitacaoRH.Parameters.Obras), Obras.Parameters.Empresa_obr, WhereParameter.Operand.Equal).JoinColumn = Empresas.ColumnNames.Codigo_emp

                .Joins.Add(CapacitacaoRH.Parameters.ObrUsr, JoinParameter.enumJoinType.InnerJoin)
                ' ObrUsr is matched on the work's company and work code. Together with the Usr_uo
                ' filter below, this keeps only works linked to the given user.
                .Joins.Item(CapacitacaoRH.Parameters.ObrUsr).AddJoinCondition(_ts.Joins.Item(CapacitacaoRH.Parameters.Obras), Obras.Parameters.Empresa_obr, WhereParameter.Operand.Equal).JoinColumn = ObrUsr.ColumnNames.Emp_uo
                .Joins.Item(CapacitacaoRH.Parameters.ObrUsr).AddJoinCondition(_ts.Joins.Item(CapacitacaoRH.Parameters.Obras), Obras.Parameters.Cod_obr, WhereParameter.Operand.Equal).JoinColumn = ObrUsr.ColumnNames.Obr_uo

                .Joins.Add(CapacitacaoRH.Parameters.SituacaoFunc, JoinParameter.enumJoinType.InnerJoin)
                .Joins(CapacitacaoRH.Parameters.SituacaoFunc).CodSitF_CapRH.JoinColumn = SituacaoFunc.ColumnNames.Codigo_SitF
                ' When empObra is null or empty, no company/work list filter is added, and the
                ' result is limited only by the other conditions.
                If Not String.IsNullOrEmpty(empObra) Then
                    ' The list is inserted into SQL text. Single quotes are doubled so that a
                    ' quote in the input stays inside the string literal. fn_ListEmpObr is called
                    ' with a comma separator, and its Empresa and Obra columns restrict the
                    ' result, through an inner join, to the listed pairs.
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & empObra.Replace("'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.InnerJoin, True)
                    .Joins.Item("EmpObras").Empresa_CapRH.JoinColumn = "Empresa"
                    .Joins.Item("EmpObras").Obra_CapRH.JoinColumn = "Obra"
                End If
                ' Only records flagged as employees (Funcionario_CapRH = 1) are kept, and the next
                ' condition keeps only natural persons (Fisica).
                .Where.Funcionario_CapRH.Value = 1
                _tsPessoas.Where.Tipo_pes.Value = GerPessoas.EnumTipoPessoa.Fisica
                .Query.AddWhereParemeter(_tsPessoas.Where.Tipo_pes)

                ' Builds "AND (Status_obr <> Paralizada OR Status_obr = TerminoFinanceiro)". The
                ' parentheses keep the OR from escaping the group. Without them, a work in
                ' TerminoFinanceiro would match regardless of the other ANDed conditions.
                .Query.AddConjunction(WhereParameter.Conj.And)
                .Query.OpenParenthesis()
                _tsObras.Where.Status_obr.Operator = WhereParameter.Operand.NotEqual
                _tsObras.Where.Status_obr.Value = GerObras.EnumStatusObra.Paralizada
                .Query.AddWhereParemeter(_tsObras.Where.Status_obr)
                ' TearOff gives a second, separate parameter on the same column. Setting its
                ' conjunction and value therefore leaves the NotEqual parameter that was already
                ' added unchanged.
                Dim _statusObr As WhereParameter = _tsObras.Where.TearOff.Status_obr
                With _statusObr
                    .Conjuction = WhereParameter.Conj.Or
                    .Value = GerObras.EnumStatusObra.TerminoFinanceiro
                End With
                .Query.AddWhereParemeter(_statusObr)
                .Query.CloseParenthesis()

                ' usuarioLogado is compared with ObrUsr's user column, so only works the user has
                ' in ObrUsr appear.
                _tsObrUsr.Where.Usr_uo.Value = usuarioLogado
                .Query.AddWhereParemeter(_tsObrUsr.Where.Usr_uo)

                .Query.Load()
            End With
            Return _ts
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Consulta todos os funcionários com empresa e obra informadas filtrado por usuário logado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' 21/03/2014 Criado
    ''' </remarks>
    Public Function ConsultarTodosFuncionariosComEmpresaObraComUsuario(ByVal loginUsuario As String) As CapacitacaoRH
        ' Like ConsultarTodosFuncionariosComEmpresaObra, but inner-joined to ObrUsr on company and
        ' work, and filtered by login. Employees outside the user's works, or with company code 0,
        ' are excluded.
        Try
            Dim _ts As New CapacitacaoRH
            With _ts
                .Query.AddResultColumn(CapacitacaoRH.ColumnNames.Num_CapRH)
                .Query.AddResultColumn(CapacitacaoRH.ColumnNames.Empresa_CapRH)
                .Query.AddResultColumn(CapacitacaoRH.ColumnNames.Obra_CapRH)
                .Query.AddResultColumn(CapacitacaoRH.ColumnNames.Nome_pes)
                .Query.AddResultColumn(CapacitacaoRH.ColumnNames.Cod_pes)
                .Query.AddResultColumn(CapacitacaoRH.ColumnNames.Descr_cad)
                .Query.AddResultColumn(CapacitacaoRH.ColumnNames.Descricao_SitF)
                .Joins.Add(CapacitacaoRH.Parameters.Pessoas, JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pessoas").CodPes_CapRH.JoinColumn = Pessoas.ColumnNames.Cod_pes
                .Joins.Add(CapacitacaoRH.Parameters.Departamentos, JoinParameter.enumJoinType.LeftJoin)
                .Joins("Departamentos").CodDep_CapRh.JoinColumn = Departamentos.ColumnNames.Cod_cad
                .Joins.Add(CapacitacaoRH.Parameters.SituacaoFunc, JoinParameter.enumJoinType.InnerJoin)
                .Joins(CapacitacaoRH.Parameters.SituacaoFunc).CodSitF_CapRH.JoinColumn = SituacaoFunc.ColumnNames.Codigo_SitF
                .Joins.Add("obrUsr", JoinParameter.enumJoinType.InnerJoin)
                .Joins.Item("obrUsr").Empresa_CapRH.JoinColumn = ObrUsr.ColumnNames.Emp_uo
                .Joins.Item("obrUsr").Obra_CapRH.JoinColumn = ObrUsr.ColumnNames.Obr_uo
                ' Different with value 0 keeps only records whose company code is not zero.
                .Where.Empresa_CapRH.Operator = WhereParameter.Operand.Different
                .Where.Empresa_CapRH.Value = 0
                ' The ObrUsr object is only used to obtain the Usr_uo where parameter, which is
                ' added to _ts's query before the object is disposed.
                Using _tsObrUsr As New ObrUsr

                    _tsObrUsr.Where.Usr_uo.Value = loginUsuario
                    .Query.AddWhereParemeter(_tsObrUsr.Where.Usr_uo)
                End Using
                .Query.Distinct = True
                .Query.AddOrderBy(CapacitacaoRH.ColumnNames.Nome_pes, WhereParameter.Dir.ASC)
                .Query.Load()
            End With
            Return _ts
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "Estrutura para o Dispose"
    ''' <summary>
    ''' Set by Dispose(Boolean) so that a repeat call can be told apart from the first one.
    ''' </summary>
    Private disposedValue As Boolean = False        ' Para detectar chamadas redundantes

    ''' <summary>
    ''' Follows the standard IDisposable pattern. The public Dispose runs the disposing path, then
    ''' tells the garbage collector not to run finalization for this instance.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' The block is empty, so no resources are released. The only effect of any call is to set
        ' disposedValue to True.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

#End Region

End Class
