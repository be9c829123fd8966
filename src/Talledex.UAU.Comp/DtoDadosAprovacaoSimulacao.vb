' Drives approval of purchase simulations. It reads and writes approval rows per company,
' quotation and simulation, and counts them against the number required, taken from a value range
' or from the company setting WAprovacaoSimulacao. Once that count is reached it marks the
' simulation approved, recreates its payment installments and, where company or site settings
' allow, confirms it automatically. AprovarSimulacaoCompra is the entry point: it calls
' AtualizaAprovacaoSimulacaoCompra to record the user's approval, then AprovarSimulacao,
' RecriarParcelasComNovoValor and ConfirmacaoAutomaticaCotacao. MontarListaParcelasSimulacao
' stores an installment list in the instance, and the grouping and lookup methods read it
' afterwards. Other methods list the approval structure per department or value range and the
' users with recorded or pending approvals, through the entities' query builders or raw SQL text.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.Seguranca


''' <summary>
''' AutoDual makes the class expose a dual COM interface generated from its public members, so COM
''' clients can call them with early or late binding. The class extends DtoAprovacao and uses
''' inherited members such as CodigoDaEmpresa, UsuarioLogado and ValorSolicitado.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DtoDadosAprovacaoSimulacao
    Inherits DtoAprovacao
    Implements IDisposable
    Private _NumeroSimulacao As Integer
    Private _NumeroCotacao As Integer
    Private _ValorSimulacaoCompra As Double
    ''' <summary>
    ''' Installment cache for one simulation. MontarListaParcelasSimulacao fills it. The grouping
    ''' methods ListarParcelasSimulacaoAgrupadas and ListarParcelasSimulacaoAgrupadasFornecedor and
    ''' the lookups ObterValorParcelaSimulacaoFornecedor and ObterNomeFornecedorParcelaSimulacao
    ''' only read it, so they return empty results or defaults until it has been filled.
    ''' </summary>
    Private _listaParcelasSimulacao As List(Of ParcCotSimulacao)
    ''' <summary>
    ''' Set only inside PossuiObraConfCotacaoAutomaticaConsiderandoDemaisValidacoes, so
    ''' UltimaAprovacaoNecessaria reports False until that method has run on this instance.
    ''' </summary>
    Private _ultimaAprovacaoNecessaria As Boolean

    Public Sub New()
        MyBase.New()
        ' Both lists start empty so the readers below can enumerate them without a Nothing check.
        ' A caller can still replace the installment list through the ListaParcelasSimulacao
        ' setter.
        _listaParcelasSimulacao = New List(Of ParcCotSimulacao)
        _listaSimulacoesInfo = New List(Of SimulacoesInfo)
    End Sub

    Public Property NumeroSimulacao() As Integer
        Get
            Return _NumeroSimulacao
        End Get
        Set(value As Integer)
            _NumeroSimulacao = value
        End Set
    End Property

    Public Property NumeroCotacao() As Integer
        Get
            Return _NumeroCotacao
        End Get
        Set(value As Integer)
            _NumeroCotacao = value
        End Set
    End Property

    Public Property ValorSimulacaoCompra() As Double
        Get
            Return _ValorSimulacaoCompra
        End Get
        Set(value As Double)
            _ValorSimulacaoCompra = value
        End Set
    End Property

    Public Property ListaParcelasSimulacao() As List(Of ParcCotSimulacao)
        Get
            Return _listaParcelasSimulacao
        End Get
        Set(value As List(Of ParcCotSimulacao))
            _listaParcelasSimulacao = value
        End Set
    End Property

    Public ReadOnly Property UltimaAprovacaoNecessaria() As Boolean
        Get
            Return _ultimaAprovacaoNecessaria
        End Get
    End Property

    ''' <summary>
    ''' Simulations approved during the last AprovarSimulacaoCompra call. It is cleared when that
    ''' call starts and appended by AprovarSimulacao when the quotation type gets installments and
    ''' confCotServico is not 2.
    ''' </summary>
    Private Property _listaSimulacoesInfo As List(Of SimulacoesInfo)

    ''' <summary>
    ''' ToArray hands out a new array, so callers can read the approved simulations, but adding or
    ''' removing entries in it does not alter the internal list.
    ''' </summary>
    Public ReadOnly Property GetListaSimualacoesInfo() As SimulacoesInfo()
        Get
            Return _listaSimulacoesInfo.ToArray()
        End Get
    End Property

    ''' <summary>
    ''' Values accepted as the Confirmacao argument of AprovarSimulacaoCompra and
    ''' AtualizaAprovacaoSimulacaoCompra. The code compares Confirmacao both with
    ''' AprovacaoPraContrato and with the literals 0, 1 and 2.
    ''' </summary>
    Public Enum EStatusAprovacaoCotacao As Integer
        Aprovada = 0
        Confirmada = 1
        AprovacaoPraContrato = 2
    End Enum

    ''' <summary>
    ''' Pairs one installment row (ParcCotConfInfo) with the supplier name shown for it. The name
    ''' travels alongside because ListarParcelasSimulacaoAgrupadas uses it as part of its grouping
    ''' key.
    ''' </summary>
    Public Class ParcCotSimulacao
        Public _ParcCotConfInfo As ParcCotConfInfo
        Public nome_forn As String
    End Class

    ''' <summary>
    ''' Membership test against a fixed set of quotation type codes. AprovarSimulacao and
    ''' AprovarSimulacaoCompra use it to choose between the *Serv/Servico routines and the item
    ''' routines, and to decide whether automatic confirmation runs.
    ''' </summary>
    Private Function EhCotacaoServico(tipoCotacao As Byte) As Boolean
        Return (New Byte() {2, 9, 10, 11, 12, 13}).Contains(tipoCotacao)
    End Function


    ''' <summary>
    ''' Builds the departmental approval chain for the company configuration: one DtoDepartamento
    ''' per AprovEmpDepartamento row, in the order the query returns them. Each step is filled with
    ''' the user who already recorded an approval for that department. OrdemAprovacao comes from
    ''' Sequencia_ApEmpDep, not from the position in the list.
    ''' </summary>
    Public Function ListarEstruturaDeAprovacao(dadosAprovacao As DtoDadosAprovacaoSimulacao, EmpresaAprovacao As AprovEmpresa) As List(Of DtoDepartamento)

        Dim _helper As New List(Of DtoDepartamento)
        Dim _aprovEmpDep As AprovEmpDepartamento
        Dim _qtdeResgitros As Integer
        _aprovEmpDep = ConsultarDepartamentoDeAprovacao(EmpresaAprovacao.GetInfoData)
        _qtdeResgitros = _aprovEmpDep.RowCount
        Dim iCont As Integer
        ' The record set is walked with a counter and MoveNext, so RowCount must match the rows
        ' loaded. With zero rows the loop body never runs and an empty list is returned.
        For iCont = 1 To _qtdeResgitros
            Dim dtoDepartamento As New DtoDepartamento
            With dtoDepartamento
                .OrdemAprovacao = _aprovEmpDep.GetColumn("Sequencia_ApEmpDep")
                .CodigoDepartamento = _aprovEmpDep.GetColumn("CodDep_ApEmpDep")
                .CodigoEmpresa = _aprovEmpDep.GetColumn("Empresa_ApEmpDep")
                .Departamento = _aprovEmpDep.GetColumn("Descr_cad")
                ' ControlarSeq_ApEmp is read from the company row, not from the department row, so
                ' every step in the list carries the same sequencing flag.
                .IsSequencia = EmpresaAprovacao.GetColumn("ControlarSeq_ApEmp")
                Dim usuarioDaAprovacao As String = RecuperarUsuarioDaAprovacao(dadosAprovacao, .CodigoDepartamento)
                ' Case-insensitive search among the steps already added for the same user name.
                ' Empty names also match each other, which leaves a later empty name empty.
                Dim usuariosRepetidos As List(Of DtoDepartamento) = (From u In _helper Where UCase(u.UsuarioAprovacao) = UCase(usuarioDaAprovacao) Select u).ToList()
                ' With sequence control off, a user who already appears at an earlier step is
                ' shown only once. For example, steps FIN then DIR both approved by 'ana' give
                ' FIN='ana' and DIR=''. With sequence control on, the name is repeated at each
                ' step.
                .UsuarioAprovacao = If(usuariosRepetidos.Count > 0 And Not .IsSequencia, String.Empty, usuarioDaAprovacao)
            End With
            _helper.Add(dtoDepartamento)
            _aprovEmpDep.MoveNext()
        Next
        Return _helper
    End Function

    ''' <summary>
    ''' Returns the approval rows the logged-in user recorded for this company, quotation and
    ''' simulation. Each row is copied into a new DTO that carries only the four key fields. An
    ''' empty list means this user has no approval row yet.
    ''' </summary>
    Public Function ListarUsuarioAprovacao(dadosAprovacao As DtoDadosAprovacaoSimulacao) As List(Of DtoDadosAprovacaoSimulacao)
        Dim _retorno As New List(Of DtoDadosAprovacaoSimulacao)
        Dim aprovacoesSimulacao As New AprovacaoSimulacao
        With aprovacoesSimulacao
            .Where.Empresa_apsim.Value = dadosAprovacao.CodigoDaEmpresa
            .Where.NumSim_apsim.Value = dadosAprovacao.NumeroSimulacao
            .Where.NumCot_apsim.Value = dadosAprovacao.NumeroCotacao
            .Where.UsrAprov_apsim.Value = dadosAprovacao.UsuarioLogado
            .Query.Load("AND")

            Dim _tabela As DataTable = .GetDataSet.Tables(0)

            For Each _linha As DataRow In _tabela.Rows
                _retorno.Add(New DtoDadosAprovacaoSimulacao With {
                             .CodigoDaEmpresa = _linha("Empresa_apsim"),
                             .NumeroSimulacao = _linha("NumSim_apsim"),
                             .NumeroCotacao = _linha("NumCot_apsim"),
                             .UsuarioLogado = _linha("UsrAprov_apsim")
                         })
            Next
        End With
        Return _retorno
    End Function

    ''' <summary>
    ''' Looks up who recorded an approval for the simulation in dadosAprovacao, optionally narrowed
    ''' to a department and a cargo; an empty code adds no filter. Returns the user of the loaded
    ''' entity's current row, or String.Empty when nothing matches.
    ''' </summary>
    Public Function RecuperarUsuarioDaAprovacao(dadosAprovacao As DtoAprovacao, codigoDepto As String, Optional codigoDoCargo As String = "") As String
        Dim _Retorno As String = String.Empty
        Dim _aprovSimulacao As New AprovacaoSimulacao
        With _aprovSimulacao
            .Where.Empresa_apsim.Value = dadosAprovacao.CodigoDaEmpresa
            ' dadosAprovacao is typed as the base DtoAprovacao, but CType requires the runtime
            ' object to be a DtoDadosAprovacaoSimulacao. Any other DtoAprovacao makes this cast
            ' throw InvalidCastException.
            .Where.NumSim_apsim.Value = CType(dadosAprovacao, DtoDadosAprovacaoSimulacao).NumeroSimulacao
            .Where.NumCot_apsim.Value = CType(dadosAprovacao, DtoDadosAprovacaoSimulacao).NumeroCotacao
            If codigoDepto <> "" Then
                .Where.CodDep_apsim.Value = codigoDepto
            End If
            If codigoDoCargo <> "" Then
                .Where.CodCargo_apsim.Value = codigoDoCargo
            End If
            .Query.Load("AND")
            ' The RowCount test means a simulation with no matching approval yields String.Empty.
            If .RowCount > 0 Then _Retorno = .s_UsrAprov_apsim
        End With
        Return _Retorno
    End Function

    ''' <summary>
    ''' Deletes every AprovacaoSimulacao row of one company whose simulation is still not approved
    ''' (Aprovada_sml = 0), whatever the quotation or user. resultado.Sucesso is set only after the
    ''' statement ran. On error the exception propagates and resultado keeps whatever state the
    ''' caller gave it.
    ''' </summary>
    Public Sub ExcluirAprovacaoNaoConcluida(codigoEmpresa As Integer, resultado As ResultadoExecucao)
        Try
            'excluindo somente os registros de uma empresa
            'pois a aprovação da simulação por celular 
            'utiliza-se das duas tabelas ItensSimulados e ItensSimuladosConf
            'os registros da tabela ItensSimulados só são excluídos
            'após a simulação estiver aprovada
            'a manutencão de the chama essa rotina para excluir
            'apenas as aprovações realizadas na tela pela funcionalidade
            'de Simulação de Compras pois as informações que ficam
            'gravadas na tabela ItensSumuladosTmpConf são controladas por
            'um serviço que roda toda a noite
            Dim objeto As New SqlClientEntity
            Dim sqlExecutado As String = String.Empty
            sqlExecutado += String.Format(" DECLARE @CodigoEmpresa As SmallInt ")
            sqlExecutado += String.Format(" SET @CodigoEmpresa = {0} ", codigoEmpresa)
            ' DELETE ... FROM ... INNER JOIN is the SQL Server form that removes only approval
            ' rows that have a matching simulation. The join on company, number and quotation ties
            ' each approval to its own simulation.
            sqlExecutado += String.Format(" DELETE FROM AprovacaoSimulacao ")
            sqlExecutado += String.Format(" FROM AprovacaoSimulacao ")
            sqlExecutado += String.Format(" INNER JOIN Simulacoes ON  Empresa_sml = Empresa_apsim ")
            sqlExecutado += String.Format("                       AND Numero_sml = NumSim_apsim  ")
            sqlExecutado += String.Format("                       AND NumCot_sml = NumCot_apsim  ")
            sqlExecutado += String.Format(" WHERE Empresa_sml = @CodigoEmpresa  ")
            sqlExecutado += String.Format("       AND Aprovada_sml = 0 ")
            objeto.ExecuteSql(sqlExecutado, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            resultado.Sucesso = True
        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Removes the approval that one user recorded for one simulation. Sucesso becomes True once
    ''' DeleteFromQuery returns, including when no row matched. Failures surface as exceptions, so a
    ''' returned result never has Sucesso False.
    ''' </summary>
    Public Function ExcluirAprovacaoSimulacaoPorUsuario(empresa As Integer, numCot As Integer, numSim As Integer, usuario As String) As ResultadoExecucao
        Try
            Dim _aprovSimulacao As New AprovacaoSimulacao
            Dim resultado As New ResultadoExecucao With {.Sucesso = False}
            With _aprovSimulacao
                .Where.Empresa_apsim.Value = empresa
                .Where.NumCot_apsim.Value = numCot
                .Where.NumSim_apsim.Value = numSim
                .Where.UsrAprov_apsim.Value = usuario
                .Query.DeleteFromQuery("AND")
                resultado.Sucesso = True
            End With
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Value-range variant of ListarEstruturaDeAprovacao. Steps come from the
    ''' FaixaAprovDepartamento rows selected for ValorSimulacaoCompra, each step carries a
    ''' department and a cargo, and the approving user is looked up by both.
    ''' </summary>
    Public Function ListarEstruturaDeAprovacaoPorFaixaValor(dadosAprovacao As DtoDadosAprovacaoSimulacao, EmpresaAprovacao As AprovEmpresa) As List(Of DtoDepartamento)
        Try
            Dim _helper As New List(Of DtoDepartamento)
            Dim _faixaAprovDepto As FaixaAprovDepartamento
            Dim _qtdeResgitros As Integer
            _faixaAprovDepto = ConsultarDepartamentoDeAprovacaoPorFaixaValor(EmpresaAprovacao.GetInfoData, dadosAprovacao.ValorSimulacaoCompra)
            ' Copies the simulation value into the inherited ValorSolicitado of dadosAprovacao, so
            ' the caller's object is changed by this call.
            dadosAprovacao.ValorSolicitado = dadosAprovacao.ValorSimulacaoCompra
            _qtdeResgitros = _faixaAprovDepto.RowCount
            Dim iCont As Integer
            For iCont = 1 To _qtdeResgitros
                Dim dtoDepartamento As New DtoDepartamento
                With dtoDepartamento
                    .CodigoEmpresa = _faixaAprovDepto.GetColumn("Empresa_ApEmp")
                    .OrdemAprovacao = _faixaAprovDepto.GetColumn("Sequencia_fApDep")
                    .CodigoDepartamento = _faixaAprovDepto.GetColumn("CodigoDepartamento")
                    .Departamento = _faixaAprovDepto.GetColumn("DescDepartamento")
                    .CodigoCargo = _faixaAprovDepto.GetColumn("CodigoCargo")
                    .DescricaoCargo = _faixaAprovDepto.GetColumn("DescCargo")
                    .IsSequencia = EmpresaAprovacao.GetColumn("ControlarSeq_ApEmp")
                    ' Passing the cargo narrows the lookup to approvals recorded for that exact
                    ' department and cargo pair. An empty cargo code leaves only the department
                    ' filter.
                    Dim usuarioDaAprovacao As String = RecuperarUsuarioDaAprovacao(dadosAprovacao, .CodigoDepartamento, .CodigoCargo)
                    Dim usuariosRepetidos As List(Of DtoDepartamento) = (From u In _helper Where UCase(u.UsuarioAprovacao) = UCase(usuarioDaAprovacao) Select u).ToList()
                    ' Same duplicate rule as in ListarEstruturaDeAprovacao: without sequence
                    ' control, a user already listed at an earlier step is blanked here.
                    .UsuarioAprovacao = If(usuariosRepetidos.Count > 0 And Not .IsSequencia, String.Empty, usuarioDaAprovacao)
                End With
                _helper.Add(dtoDepartamento)
                _faixaAprovDepto.MoveNext()
            Next
            Return _helper
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists distinct users who have recorded simulation approvals, limited to the companies and
    ''' sites that fn_ListEmpObr expands from empresaObra with ',' as separator. empresaCotacao
    ''' optionally limits the list to specific company and quotation pairs. codCotacaoGeral excludes
    ''' simulations whose general quotation is in that list.
    ''' </summary>
    Public Function ConsultarUsuariosAprovacoesSimulacaoPorEmpresa(empresaObra As String, Optional empresaCotacao As String = "", Optional codCotacaoGeral As String = "") As Usuarios
        Dim usuarios As New Usuarios
        Dim simulacao As New Simulacoes
        Dim whereParam As Talledex.UAU.DAL.WhereParameter
        Try
            With usuarios
                .Query.Distinct = True
                .Query.AddResultColumn("Login_usr")
                .Query.AddResultColumn("Nome_usr")
                .Query.AddResultColumn("Cod_cad")
                .Query.AddResultColumn("Descr_cad")
                ' AprovacaoSimulacao is joined on the approving user's login, so users without
                ' approval rows drop out of the INNER join.
                .Joins.Add("AprovacaoSimulacao", JoinParameter.enumJoinType.INNER)
                .Joins("AprovacaoSimulacao").Login_usr.JoinColumn = "UsrAprov_apsim"
                .Joins.Add("Simulacoes", JoinParameter.enumJoinType.INNER)
                ' Each approval row is joined to its simulation on company, quotation and
                ' simulation number. The three AddJoinCondition calls build that composite key.
                .Joins("Simulacoes").AddJoinCondition(.Joins("AprovacaoSimulacao"), AprovacaoSimulacao.Parameters.Empresa_apsim, WhereParameter.Operand.Equal).JoinColumn = "Empresa_sml"
                .Joins("Simulacoes").AddJoinCondition(.Joins("AprovacaoSimulacao"), AprovacaoSimulacao.Parameters.NumCot_apsim, WhereParameter.Operand.Equal).JoinColumn = "NumCot_sml"
                .Joins("Simulacoes").AddJoinCondition(.Joins("AprovacaoSimulacao"), AprovacaoSimulacao.Parameters.NumSim_apsim, WhereParameter.Operand.Equal).JoinColumn = "Numero_Sml"
                ' The LEFT join keeps approvals without a department; for those rows Cod_cad and
                ' Descr_cad come back NULL.
                .Joins.Add("Departamentos", JoinParameter.enumJoinType.LEFT)
                .Joins("Departamentos").AddJoinCondition(.Joins("AprovacaoSimulacao"), AprovacaoSimulacao.Parameters.CodDep_apsim, WhereParameter.Operand.Equal).JoinColumn = "Cod_cad"
                ' Single quotes in empresaObra are doubled so the text stays one SQL string
                ' literal inside the function call.
                .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.INNER, True)
                .Joins("EmpObras").AddJoinCondition(.Joins("Simulacoes"), Simulacoes.Parameters.Empresa_sml, WhereParameter.Operand.Equal).JoinColumn = "Empresa"

                ' A blank or whitespace-only empresaCotacao skips this join. Otherwise each
                ' simulation's company and quotation number must appear among the fn_ListEmpObrNum
                ' rows.
                If Trim(empresaCotacao) <> "" Then
                    .Joins.Add("SELECT * FROM fn_ListEmpObrNum('" & Replace(empresaCotacao, "'", "''") & "',',')", "EmpObrNum", JoinParameter.enumJoinType.INNER, True)
                    .Joins("EmpObrNum").AddJoinCondition(.Joins("Simulacoes"), Simulacoes.Parameters.Empresa_sml, WhereParameter.Operand.Equal).JoinColumn = "Empresa"
                    .Joins("EmpObrNum").AddJoinCondition(.Joins("Simulacoes"), Simulacoes.Parameters.NumCot_sml, WhereParameter.Operand.Equal).JoinColumn = "Numero"
                End If
                ' The Simulacoes instance is used only to obtain a where parameter for
                ' NumCotG_sml. The NotIn operator excludes simulations whose general quotation is
                ' in codCotacaoGeral, and UseParameter is turned off for this value.
                If Trim(codCotacaoGeral) <> "" Then
                    With simulacao
                        whereParam = .Where.TearOff.NumCotG_sml
                        With whereParam
                            .UseParameter = False
                            .Operator = WhereParameter.Operand.NotIn
                            .Value = codCotacaoGeral
                        End With
                    End With
                    .Query.AddWhereParemeter(whereParam)
                End If
                ' The generated query is wrapped in a derived table so ORDER BY Nome_usr can be
                ' applied to the DISTINCT result.
                .loadDefaultView("SELECT * FROM(" & .Query.GenerateSQL("AND") & ") AS TAB ORDER BY Nome_usr")
            End With
            Return usuarios
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every approval row for a simulation key, or only the given user's rows when Usuario is
    ''' not empty. AtualizaAprovacaoSimulacaoCompra and VerificarUltimaAprovacaoNecessariaSimulacao
    ''' count these rows to know how many approvals exist.
    ''' </summary>
    Public Function ConsultarAprovacaoSimulacoes(Empresa As Integer,
                                             Cotacao As Integer,
                                             Simulacao As Integer,
                                             Optional Usuario As String = "") As AprovacaoSimulacao
        Try
            Dim _aprovacoesSimulacao As New AprovacaoSimulacao
            With _aprovacoesSimulacao
                .Where.Empresa_apsim.Value = Empresa
                .Where.NumSim_apsim.Value = Simulacao
                .Where.NumCot_apsim.Value = Cotacao
                If Usuario <> "" Then
                    .Where.UsrAprov_apsim.Value = Usuario
                End If
                .Query.Load("AND")
            End With
            Return _aprovacoesSimulacao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Lists active users who may still approve simulations for the companies in empresaObra, as
    ''' the UNION of three queries built with separate Usuarios instances. The parts are
    ''' departmental approvers, value-range approvers and, when some listed company has no type-3
    ''' approval configuration, all active users. UNION also removes duplicates across the parts
    ''' before the final ORDER BY.
    ''' </summary>
    Public Function ConsultarUsuariosAprovacoesPendentesSimulacao(empresaObra As String) As Usuarios
        Dim _retorno As New Usuarios
        Dim _aprovacaoEmp As New AprovEmpresa
        Dim _wPar As DAL.WhereParameter
        Dim _sb As New Text.StringBuilder
        Try
            With _retorno
                .Query.Distinct = True
                .Query.AddResultColumn("Login_usr")
                .Query.AddResultColumn("Nome_usr")
                .Query.AddResultColumn("Cod_cad")
                .Query.AddResultColumn("Descr_cad")

                ' First part: users whose UsrLot department appears in the departmental structure
                ' (AprovEmpDepartamento) of a type-3 AprovEmpresa for one of the listed companies.
                .Joins.Add("UsrLot", JoinParameter.enumJoinType.INNER)
                .Joins("UsrLot").Login_usr.JoinColumn = "User_ul"
                .Joins.Add("AprovEmpDepartamento", JoinParameter.enumJoinType.INNER)
                .Joins("AprovEmpDepartamento").AddJoinCondition(.Joins("UsrLot"), UsrLot.Parameters.Depto_ul, WhereParameter.Operand.Equal).JoinColumn = "CodDep_ApEmpDep"
                .Joins.Add("Departamentos", JoinParameter.enumJoinType.INNER)
                .Joins("Departamentos").AddJoinCondition(.Joins("AprovEmpDepartamento"), AprovEmpDepartamento.Parameters.CodDep_ApEmpDep, WhereParameter.Operand.Equal).JoinColumn = "Cod_cad"
                .Joins.Add("AprovEmpresa", JoinParameter.enumJoinType.INNER)
                .Joins("AprovEmpresa").AddJoinCondition(.Joins("AprovEmpDepartamento"), AprovEmpDepartamento.Parameters.Num_ApEmpDep, WhereParameter.Operand.Equal).JoinColumn = "Num_ApEmp"
                .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.INNER, True)
                .Joins("EmpObras").AddJoinCondition(.Joins("AprovEmpresa"), AprovEmpresa.Parameters.Empresa_ApEmp, WhereParameter.Operand.Equal).JoinColumn = "Empresa"
                'condicao para nao permitir usuario com status excluido
                .Where.Status_usr.Value = 0
                .Where.Status_usr.UseParameter = False

                ' _aprovacaoEmp serves only as a source of where-parameter objects through
                ' TearOff; its own query is never run in this method.
                _wPar = _aprovacaoEmp.Where.TearOff.Tipo_ApEmp
                With _wPar
                    .UseParameter = False
                    .Operator = WhereParameter.Operand.Equal
                    .Value = 3
                End With
                .Query.AddWhereParemeter(_wPar)
                ' COALESCE treats a NULL structure number as 0, so this part covers only companies
                ' without a value-range structure. Companies with NumEstruturaAprovacao_ApEmp
                ' above zero are handled by the second part.
                .Query.AddWhereParemeter(WhereParameter.Conj.[AND], "COALESCE(NumEstruturaAprovacao_ApEmp,0)", SqlDbType.Int, WhereParameter.Operand.Equal, 0)
            End With
            ' The first SELECT is kept as text with a trailing UNION and the entity is replaced,
            ' because each part needs its own joins and where clauses.
            _sb.AppendLine(_retorno.Query.GenerateSQL("AND") + vbCrLf + " UNION " + vbCrLf)
            _retorno = New Usuarios
            With _retorno
                .Query.Distinct = True
                .Query.AddResultColumn("Login_usr")
                .Query.AddResultColumn("Nome_usr")
                .Query.AddResultColumn("Cod_cad")
                .Query.AddResultColumn("Descr_cad")

                .Joins.Add("UsrLot", JoinParameter.enumJoinType.INNER)
                .Joins("UsrLot").Login_usr.JoinColumn = "User_ul"
                ' Value-range approvers must match both the department and the cargo of their
                ' UsrLot row to the FaixaAprovDepartamento entry.
                .Joins.Add("FaixaAprovDepartamento", JoinParameter.enumJoinType.INNER)
                .Joins("FaixaAprovDepartamento").AddJoinCondition(.Joins("UsrLot"), UsrLot.Parameters.Depto_ul, WhereParameter.Operand.Equal).JoinColumn = "CodCadDepartamentos_fApDep"
                .Joins("FaixaAprovDepartamento").AddJoinCondition(.Joins("UsrLot"), UsrLot.Parameters.Cargo_ul, WhereParameter.Operand.Equal).JoinColumn = "CodCadCargos_fApDep"
                .Joins.Add("Departamentos", JoinParameter.enumJoinType.INNER)
                .Joins("Departamentos").AddJoinCondition(.Joins("FaixaAprovDepartamento"), FaixaAprovDepartamento.Parameters.CodCadDepartamentos_fApDep, WhereParameter.Operand.Equal).JoinColumn = "Cod_cad"
                .Joins.Add("FaixaAprovacao", JoinParameter.enumJoinType.INNER)
                .Joins("FaixaAprovacao").AddJoinCondition(.Joins("FaixaAprovDepartamento"), FaixaAprovDepartamento.Parameters.NumEstAp_fApDep, WhereParameter.Operand.Equal).JoinColumn = "NumEstAp_faixaAp"
                .Joins("FaixaAprovacao").AddJoinCondition(.Joins("FaixaAprovDepartamento"), FaixaAprovDepartamento.Parameters.NumFaixaAp_fApDep, WhereParameter.Operand.Equal).JoinColumn = "Num_FaixaAp"
                .Joins.Add("AprovEmpresa", JoinParameter.enumJoinType.INNER)
                .Joins("AprovEmpresa").AddJoinCondition(.Joins("FaixaAprovacao"), FaixaAprovacao.Parameters.NumEstAp_faixaAp, WhereParameter.Operand.Equal).JoinColumn = "NumEstruturaAprovacao_ApEmp"
                .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.INNER, True)
                .Joins("EmpObras").AddJoinCondition(.Joins("AprovEmpresa"), AprovEmpresa.Parameters.Empresa_ApEmp, WhereParameter.Operand.Equal).JoinColumn = "Empresa"
                'condicao para nao permitir usuario com status excluido
                .Where.Status_usr.Value = 0
                .Where.Status_usr.UseParameter = False

                _wPar = _aprovacaoEmp.Where.TearOff.Tipo_ApEmp
                With _wPar
                    .UseParameter = False
                    .Operator = WhereParameter.Operand.Equal
                    .Value = 3
                End With
                .Query.AddWhereParemeter(_wPar)
                ' A second parameter requires NumEstruturaAprovacao_ApEmp > 0, the counterpart of
                ' the COALESCE(...,0) = 0 condition of the first part.
                _wPar = _aprovacaoEmp.Where.TearOff.NumEstruturaAprovacao_ApEmp
                With _wPar
                    .UseParameter = False
                    .Operator = WhereParameter.Operand.GreaterThan
                    .Value = 0
                End With
                .Query.AddWhereParemeter(_wPar)
            End With
            _sb.AppendLine(vbCrLf + _retorno.Query.GenerateSQL("AND") + vbCrLf + " UNION " + vbCrLf)

            _retorno = New Usuarios
            With _retorno
                .Query.Distinct = True
                .Query.AddResultColumn("Login_usr")
                .Query.AddResultColumn("Nome_usr")
                .Query.AddResultColumn("Cod_cad")
                .Query.AddResultColumn("Descr_cad")
                ' Third part: every active user. The LEFT joins to UsrLot and Departamentos keep
                ' users without a UsrLot row, with NULL department columns.
                .Joins.Add("UsrLot", JoinParameter.enumJoinType.LEFT)
                .Joins("UsrLot").Login_usr.JoinColumn = "User_ul"
                .Joins.Add("Departamentos", JoinParameter.enumJoinType.LEFT)
                .Joins("Departamentos").AddJoinCondition(.Joins("UsrLot"), UsrLot.Parameters.Depto_ul, WhereParameter.Operand.Equal).JoinColumn = "Cod_cad"
                'condicao para nao permitir usuario com status excluido
                .Where.Status_usr.Value = 0
                .Where.Status_usr.UseParameter = False
                ' The appended condition is true only when at least one company from empresaObra
                ' has no AprovEmpresa row of type 3; in that case every active user joins the
                ' result. It is concatenated after the generated SQL, which ends in its WHERE
                ' clause with the Status_usr condition, so the extra AND attaches to that clause.
                _sb.AppendLine(.Query.GenerateSQL("AND") + vbCrLf + " AND (SELECT COUNT(1) " + vbCrLf +
                               "        FROM (SELECT * FROM fn_ListEmpObr('" + Replace(empresaObra, "'", "''") + "',',')) AS EmpresaObra " + vbCrLf +
                               "        WHERE NOT EXISTS(SELECT NULL " + vbCrLf +
                               "                           FROM AprovEmpresa " + vbCrLf +
                               "                          WHERE Empresa_ApEmp = Empresa " + vbCrLf +
                               "                            AND Tipo_ApEmp = 3)) > 0")
            End With
            ' The three parts run as one statement, wrapped in a derived table and sorted by
            ' Nome_usr. The returned entity is the third Usuarios instance, which is loaded with
            ' the combined result.
            _retorno.loadDefaultView("SELECT * FROM(" & _sb.ToString & ") AS TAB ORDER BY Nome_usr")
            Return _retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Entry point for approving one simulation, or every simulation not yet approved under a
    ''' general simulation. For each one it totals value plus transport minus discount and records
    ''' the user's approval. When the required count is reached it approves items, installments and
    ''' confirmation, optionally reuses order balances and, for quotation type 6, updates
    ''' maintenance prices. The first failing step ends the call with that step's result.
    ''' </summary>
    Public Function AprovarSimulacaoCompra(infoSimulacoes As SimulacoesInfo,
                                       Confirmacao As Integer,
                                       UsrAprov As String,
                                       TipoCotacao As Integer,
                                       bytTipoAprovacao As Byte,
                                       UsrLogado As String,
                                       Optional codCargo As String = "",
                                       Optional codDepartamento As String = "",
                                       Optional InfoAprovacoesForaSequencia As Object = Nothing,
                                       Optional confCotServico As Integer = 0) As ResultadoExecucao

        Try
            'Declaração das Objetos
            Dim Retorno As New ResultadoExecucao
            Dim ResultadoReaproveiPedidoServico As New ResultadoExecucao
            Dim GerSimulacao As New GerSimulacao
            Dim Simulacao As Simulacoes
            Dim InfoSimulacao As New SimulacoesInfo
            Dim GerCotacao As New GerCotacao
            Dim Cotacao As Cotacao
            Dim GerItensSimuladosConf As New GerItensSimuladosConf
            Dim blnReaprovSaldoPedido As Boolean = False
            Dim GerManutencaoPat As New GerManutencaoPat
            Dim dblVlrTransporte As Double = 0
            Dim dblTotalSimulacao As Double = 0
            Dim blnFlagSimulacaoAprovada As Boolean = False
            Dim GerConfig As New GerConfiguracoesUAU
            Dim sbMensagemTrim As String = ""


            Retorno.Sucesso = False
            blnFlagSimulacaoAprovada = False
            ' Clearing the list here makes GetListaSimualacoesInfo reflect only the approvals made
            ' in this call.
            _listaSimulacoesInfo.Clear()

            ' The TipoCotacao argument is replaced by the quotation's stored type whenever the
            ' quotation exists. The value passed in is used only when no row is found.
            Cotacao = GerCotacao.ConsultarCotacaoPorChave(infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml)
            If Cotacao.RowCount > 0 Then
                TipoCotacao = Cotacao.Tipo_cot
            End If
            ' Sets the inherited UsuarioLogado and stamps it on the incoming info. Every
            ' per-simulation InfoSimulacao below copies it as Usr_Sml, which
            ' AtualizaAprovacaoSimulacaoCompra uses for the permission check and as the approver
            ' it writes.
            UsuarioLogado = UsrLogado
            infoSimulacoes.Usr_Sml = UsuarioLogado
            ' With a general simulation number and bytTipoAprovacao 0, all pending simulations
            ' linked to that general simulation are approved together; otherwise only the
            ' simulation given by company, quotation and number. In both branches an empty result
            ' means nothing is left to approve, and a 'not approved' message result is returned.
            If infoSimulacoes.NumSmlG_sml > 0 And bytTipoAprovacao = 0 Then
                'Consultar as simulações que estão associadas a simulação geral
                Simulacao = GerSimulacao.ConsultarSimulacoesComStatusNaoAprovadaPorSimGeral(infoSimulacoes.NumSmlG_sml, infoSimulacoes.NumCotG_sml, infoSimulacoes.Numero_Sml)
                'Como as simulações aqui, já foram aprovadas ou confirmadas quando aprovou a simulação geral, não precisa aprovar as simulações individualmente
                If Simulacao.RowCount = 0 Then Return GerSimulacao.RetornaMensagemSimulacaoNaoAprovada(infoSimulacoes, True, "As cotações que pertencem a simulação geral <" & infoSimulacoes.NumSmlG_sml & "> já encontram-se aprovadas ou confirmadas.", "", "aprovar")
            Else
                Simulacao = GerSimulacao.ConsultarSimulacoesComStatusNaoAprovada(infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml)
                If Simulacao.RowCount = 0 Then Return GerSimulacao.RetornaMensagemSimulacaoNaoAprovada(infoSimulacoes, False, "A simulação já encontra-se aprovada.", "", "aprovar")
            End If


            'verifica se vai fazer o reaproveitamento do saldo de pedidos
            If UCase(Trim(UCase(GerConfig.ConsultarConfigGerais("ConfGeral", "WReaproveitarSaldoPedidos", "-1")) & "")) = "SIM" Then
                ' Order-balance reuse runs only when the general setting WReaproveitarSaldoPedidos
                ' reads 'SIM' after trimming, compared case-insensitively.
                blnReaprovSaldoPedido = True
            End If

            ' Each pass builds a fresh SimulacoesInfo holding only the key fields, the user and
            ' the computed total of the current row.
            While Not Simulacao.DefaultView.EOF
                InfoSimulacao = New SimulacoesInfo
                InfoSimulacao.Empresa_sml = Simulacao.Empresa_sml
                InfoSimulacao.NumCot_sml = Simulacao.NumCot_sml
                InfoSimulacao.Numero_Sml = Simulacao.Numero_Sml
                InfoSimulacao.Usr_Sml = UsuarioLogado.ToString

                'CONSULTAR VALOR DO TRANSPORTE
                'alterado para que pegue a soma de todos os transportes e 
                'que não considere o parametro de obra que vem vindo errado
                dblVlrTransporte = RetornarValorTransporte(
                                    Simulacao.Empresa_sml,
                                    Simulacao.NumCot_sml,
                                    Simulacao.Numero_Sml
                                    )
                ' This total drives both the approval range and the confirmation. For example,
                ' ValorTot_Sml 1,000.00 plus transport 50.00 minus Desconto_Sml 20.00 gives
                ' 1,030.00.
                dblTotalSimulacao = Simulacao.ValorTot_Sml + dblVlrTransporte - Simulacao.Desconto_Sml
                InfoSimulacao.ValorTot_Sml = dblTotalSimulacao

                ' Records this user's approval and sets blnFlagSimulacaoAprovada ByRef when the
                ' recorded approvals reach the required number. A failed result, including the one
                ' for Confirmacao 2, ends the whole call.
                Retorno = AtualizaAprovacaoSimulacaoCompra(InfoSimulacao, Confirmacao, blnFlagSimulacaoAprovada, UsrAprov,
                                                           codDepartamento, codCargo, InfoAprovacoesForaSequencia)
                If Not Retorno.Sucesso Then Return Retorno

                'Aprovar todos os itens da simulação
                Retorno = New ResultadoExecucao
                ' Only the approval that completes the required count triggers item approval,
                ' installments and confirmation. Earlier approvals in the chain just leave their
                ' row.
                If blnFlagSimulacaoAprovada Then
                    'Passando o parametro sobre Geral
                    Retorno = AprovarSimulacao(TipoCotacao, InfoSimulacao, dblTotalSimulacao, (infoSimulacoes.NumCotG_sml > 0), confCotServico)
                    If Not Retorno.Sucesso Then Return Retorno
                    If (blnReaprovSaldoPedido) Then
                        ' Chooses the service or item reuse routine by the same type codes that
                        ' AprovarSimulacao uses.
                        Dim cotacaoEhServico As Boolean = EhCotacaoServico(TipoCotacao)
                        If cotacaoEhServico = True Then
                            ResultadoReaproveiPedidoServico = GerItensSimuladosConf.ReaproveitarQuantidadePedidoDeServicoNaoCotada(Simulacao.Empresa_sml, "", Simulacao.NumCot_sml,
                                                                                                   Simulacao.Numero_Sml, 0,
                                                                                                   UsrLogado,
                                                                                                   0,
                                                                                                   blnReaprovSaldoPedido)
                        Else
                            ResultadoReaproveiPedidoServico = GerItensSimuladosConf.ReaproveitarQuantidadePedidoNaoCotada(Simulacao.Empresa_sml, "", Simulacao.NumCot_sml,
                                                                                                   Simulacao.Numero_Sml, 0, 0,
                                                                                                   UsrLogado,
                                                                                                   0)
                        End If

                        ' A failed reuse ends the call with the reuse result. By then
                        ' AprovarSimulacao has already marked the simulation approved.
                        If Not ResultadoReaproveiPedidoServico.Sucesso Then Return ResultadoReaproveiPedidoServico
                        ' Messages from each simulation's reuse are collected, separated by blank
                        ' lines, and attached to the final result instead of stopping the loop.
                        If Not String.IsNullOrEmpty(ResultadoReaproveiPedidoServico.Mensagem) Then sbMensagemTrim = sbMensagemTrim & ResultadoReaproveiPedidoServico.Mensagem & vbCrLf & vbCrLf
                    End If

                    ' For type 6 the unit prices of maintenance items are updated first. The
                    ' proportional discount is written and the negative-balance check runs only if
                    ' that update succeeded, and any failure returns at once.
                    If TipoCotacao = 6 Then
                        Retorno = New ResultadoExecucao
                        Retorno = GerSimulacao.AtualizarPrecoUnitItensManutencao(InfoSimulacao, False)
                        If Retorno.Sucesso Then
                            GerManutencaoPat.GravarDescProporcManutencao(Simulacao.Empresa_sml, Simulacao.NumCot_sml, Simulacao.Numero_Sml, False, -1)
                            Retorno = New ResultadoExecucao
                            Retorno = GerManutencaoPat.VerificarManutencaoVincSimulacaoConfComSaldoNegativo(Simulacao.Empresa_sml, Simulacao.NumCot_sml, Simulacao.Numero_Sml, -1)
                        End If
                        If Not Retorno.Sucesso Then Return Retorno
                    End If
                End If
                Simulacao.DefaultView.MoveNext()
            End While

            ' At this point Retorno is the last simulation's result or a fresh one, so the
            ' collected messages are added to it before Sucesso is forced to True.
            If Not String.IsNullOrEmpty(sbMensagemTrim) Then Retorno.AddMensagem(sbMensagemTrim)

            Retorno.Sucesso = True
            Return Retorno
        Catch exc As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums the transport charges of a simulation's suppliers. The query returns one row per
    ''' supplier and input, with the transport sum found through that supplier's simulated items.
    ''' Because the transport join does not involve the input, only the first row of each supplier
    ''' is added, so the supplier's transport is not added once per input.
    ''' </summary>
    Public Function RetornarValorTransporte(Empresa As Integer, Cotacao As Integer,
                                            Simulacao As Integer) As Double
        Dim Transporte As New UAUADODB.Recordset
        Dim strSQL As New System.Text.StringBuilder
        Dim dblTransporteValor As Double = 0
        Dim entidadeNegocio As New Transporte
        Dim fornecedor As Integer = 0
        Try
            ' -1 marks that no supplier has been seen yet, so the first row counts. ORDER BY
            ' supplier keeps each supplier's rows together for the change test. For example, rows
            ' (10, A, 50), (10, B, 50) and (12, C, 30) give 50 + 30 = 80.
            fornecedor = -1
            dblTransporteValor = 0
            strSQL.AppendLine(" SELECT Sum(Transporte.Valor_trans) AS SomaDeValor_trans")
            strSQL.AppendLine("        , ItensSimulados.CodForn_Sim, ItensSimulados.CodIns_Sim")

            strSQL.AppendLine(" FROM Transporte ")
            strSQL.AppendLine(" INNER JOIN ItensSimulados")
            strSQL.AppendLine("        ON Transporte.Empresa_trans = ItensSimulados.Empresa_Sim")
            strSQL.AppendLine("        AND Transporte.NumCot_trans = ItensSimulados.Cotacao_Sim")
            strSQL.AppendLine("        AND Transporte.CondPag_trans = ItensSimulados.Condicao_Sim")
            strSQL.AppendLine("        AND Transporte.CodForn_trans = ItensSimulados.CodForn_Sim")

            strSQL.AppendLine(" WHERE ItensSimulados.Empresa_Sim =  " & Empresa)
            strSQL.AppendLine("        AND ItensSimulados.Cotacao_Sim  =  " & Cotacao)

            strSQL.AppendLine("        AND ItensSimulados.NumSimu_Sim  = " & Simulacao)

            strSQL.AppendLine(" GROUP BY ItensSimulados.CodForn_Sim, ItensSimulados.CodIns_Sim")
            strSQL.AppendLine(" ORDER BY ItensSimulados.CodForn_Sim, ItensSimulados.CodIns_Sim")
            Transporte = entidadeNegocio.LoadSqlRecordset(strSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

            While Not Transporte.EOF
                If fornecedor <> Transporte.Fields("CodForn_Sim").Value Then
                    fornecedor = Transporte.Fields("CodForn_Sim").Value
                    dblTransporteValor += Transporte.Fields("SomaDeValor_trans").Value
                End If
                Transporte.MoveNext()
            End While
            Return dblTransporteValor
        Catch exc As Exception
            Throw exc
        End Try
    End Function

    ''' <summary>
    ''' Wraps GerPermissoes.UsuarioPossuiPermissao as a ResultadoExecucao. The result succeeds
    ''' unless the user lacks the permission; then the validation message is added and Sucesso
    ''' becomes False.
    ''' </summary>
    Private Function ValidarPermissao(LoginUsuario As String, ProgramaPermissao As String, Permissao As EnumPermissaoUAU) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim validacao As Seguranca.ValidadePermissao
        Dim gerPermissao As New GerPermissoes
        Try
            resultado.Sucesso = True
            validacao = gerPermissao.UsuarioPossuiPermissao(LoginUsuario, ProgramaPermissao, Permissao)
            If validacao.TemPermissao = False Then resultado.AddMensagem(validacao.MensValidacao) : resultado.Sucesso = False
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only quotation types 5 and 9 are checked. For them the user needs the Autorizacao_Aprovacao
    ''' right on ALCOTEMERGENCIAL, otherwise a failure with a message is returned. Every other type
    ''' passes.
    ''' </summary>
    Public Function ValidaCotacaoEmergencial(infoSimulacoes As SimulacoesInfo, Usuario As String, ByRef bytTipoAprovacao As Byte, TipoCotacao As Byte) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerPermissao As New GerPermissoes
        Dim validacao As New Seguranca.ValidadePermissao
        Try
            resultado.Sucesso = True
            If TipoCotacao = 5 Or TipoCotacao = 9 Then
                If gerPermissao.UsuarioPossuiPermissao(Usuario, "ALCOTEMERGENCIAL", EnumPermissaoUAU.Autorizacao_Aprovacao).TemPermissao = False Then
                    resultado = New ResultadoExecucao
                    resultado.AddMensagem("Usuário não possui permissão para aprovação de cotações emergenciais")
                    resultado.Sucesso = False
                    Return resultado
                End If
            End If
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when at least one purchase requisition's freight order number
    ''' (NumPedFrete_ReqComp) matches a service line of the given quotation in ItensCotServ_temp for
    ''' the same company and site.
    ''' </summary>
    Public Function VerificarSeSimulacaoDePedidoDeFreteAcordoCorp(empresa As Integer, cotacao As Integer) As Boolean
        Dim objeto As New SqlClientEntity
        Dim sql As String = String.Empty
        Try
            ' Placeholder {0} takes the quotation and {1} the company, matching the order of the
            ' format arguments.
            sql = String.Format("SELECT NULL 
                    FROM RequisicaoCompra rc 
                    INNER JOIN ItensCotServ_temp  
                    ON ItensCotServ_temp.Cotacao_ServTemp =  {0}
                    AND ItensCotServ_temp.Empresa_ServTemp =  {1}
                    WHERE rc.Empresa_ReqComp = ItensCotServ_temp.Empresa_ServTemp 
                    AND rc.Obra_ReqComp = ItensCotServ_temp.Obra_ServTemp 
                    AND rc.NumPedFrete_ReqComp = ItensCotServ_temp.NumPedido_ServTemp", cotacao, empresa)

            Dim existePedidoFrete As Boolean = Not objeto.LoadSqlRecordset(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc).EOF
            Return existePedidoFrete

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the ConfigEmpresas rows for one company and setting name. Callers check RowCount
    ''' before they read Valor_cfg.
    ''' </summary>
    Public Function ConsultarConfigEmpresaPorConfiguracao(infoConfig As ConfigEmpresasInfo) As ConfigEmpresas
        'Declaração das Objetos
        Dim ConfigEmpresas As New ConfigEmpresas

        Try
            With ConfigEmpresas
                .Where.CodEmp_cfg.Value = infoConfig.CodEmp_cfg
                .Where.Configuracao_cfg.Value = infoConfig.Configuracao_cfg
                .Query.Load("AND")
            End With
            Return ConfigEmpresas
        Catch exc As Exception
            Throw
        End Try
    End Function

    '############################################################
    '### VERIFICA E RETORNA SE A CONFIGURAÇÃO DE APROVAÇÃO DA ###
    '### EMPRESA ESTÁ CORRETAMENTE CONFIGURADA NO CADASTRO DE ###
    '### EMPRESA											     ###
    '############################################################
    Public Function ValidarConfigEmpresaPorConfiguracao(infoConfig As ConfigEmpresasInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim configEmpresa As ConfigEmpresas
        Try
            configEmpresa = ConsultarConfigEmpresaPorConfiguracao(infoConfig)
            ' The check fails when the company has no row for the requested setting, or when its
            ' value is zero or negative. For example, Valor_cfg 0 gives Sucesso False with a
            ' message, while Valor_cfg 2 gives Sucesso True.
            If configEmpresa.RowCount = 0 OrElse configEmpresa.Valor_cfg <= 0 Then
                resultado.Mensagem = String.Format("A empresa [{0}] não tem configuração de aprovação para a simulação de compra.", infoConfig.CodEmp_cfg)
                resultado.Mensagem = "Favor entre no cadastro de empresas e grave a configuração para aprovar a simulação na aba 'Config. Suprimentos'"
                resultado.Mensagem = ""
                resultado.Mensagem = "Obs : Informação obrigatória mesmo para empresas que utilizam faixa de aprovação por valor"
            End If
            resultado.Sucesso = resultado.Mensagem.Trim = ""
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Records one approval step and reports through blnFlagSimAprovada whether the simulation now
    ''' has as many approval rows as required. The requirement comes from the value range for
    ''' ValorTot_Sml, or from the company's WAprovacaoSimulacao setting when no range matches.
    ''' Confirmacao 1 inserts the user's approval after the ALMAPCOT permission check. Confirmacao 0
    ''' updates the existing row of strUsuarioGravado to status 1 and removes its justifications.
    ''' </summary>
    Public Function AtualizaAprovacaoSimulacaoCompra(infoSimulacoes As SimulacoesInfo,
                                                     Confirmacao As Integer,
                                                     ByRef blnFlagSimAprovada As Boolean,
                                                     Optional strUsuarioGravado As String = "",
                                                     Optional codDepartamento As String = "",
                                                     Optional codCargo As String = "",
                                                     Optional InfoAprovacoesForaSequencia As Object = Nothing) As ResultadoExecucao

        Try

            'Declaração das Objetos
            Dim intQtdeAprovNecesssarias As Integer = 0
            Dim intQtdeAprovRealizadas As Integer = 0
            Dim GerenCot As New GerCotacao
            Dim intQtdeAprovPorFaixaValor As Integer = 0
            Dim GerenSimul As New GerSimulacao
            Dim GerenAprov As New GerAprovacao
            Dim Aprovacoes As New AprovacaoSimulacao
            Dim InfoAprovacoes As New AprovacaoSimulacaoInfo
            Dim Retorno As New ResultadoExecucao
            Dim configSimulacao As New ConfigEmpresas
            Dim infoConfigSimulacao As New ConfigEmpresasInfo

            'Inicialiazação das Variáveis
            Retorno.Sucesso = False
            ' When no approver name is given, the simulation's own user is taken, so for
            ' Confirmacao 0 the row of Usr_Sml is the one updated.
            If strUsuarioGravado = "" Then strUsuarioGravado = infoSimulacoes.Usr_Sml

            'A princípio a simulação ainda não foi aprovada.
            blnFlagSimAprovada = False

            ' Returning here leaves Sucesso False, so AprovarSimulacaoCompra stops with this
            ' result and nothing is recorded.
            If Confirmacao = EStatusAprovacaoCotacao.AprovacaoPraContrato Then
                Return Retorno
            End If
            'Recupera o número de aprovações necessárias para uma simulação.
            intQtdeAprovPorFaixaValor = GerenAprov.ConsultarNumeroDeAprovacaoPorFaixaDeValor(infoSimulacoes.Empresa_sml, infoSimulacoes.ValorTot_Sml, 3)
            'Não encontrou aprovação por valor que casa com a simulação
            If intQtdeAprovPorFaixaValor = 0 Then
                ' No range matched, so the required count falls back to the company setting
                ' WAprovacaoSimulacao. If that row is missing the count stays 0.
                infoConfigSimulacao.CodEmp_cfg = infoSimulacoes.Empresa_sml
                infoConfigSimulacao.Configuracao_cfg = "WAprovacaoSimulacao"
                configSimulacao = ConsultarConfigEmpresaPorConfiguracao(infoConfigSimulacao)
                If configSimulacao.RowCount > 0 Then
                    intQtdeAprovNecesssarias = configSimulacao.Valor_cfg
                End If
            Else
                intQtdeAprovNecesssarias = intQtdeAprovPorFaixaValor
            End If

            '##################################################
            '#### Verifica se o usuario logado tem         ###
            '#### permissão para efetuar a aprovação.      ###
            '##################################################

            If Confirmacao = 1 Then
                ' Only Confirmacao 1 requires the approval right, and it is checked for Usr_Sml,
                ' the user whose approval will be written.
                Retorno = ValidarPermissao(infoSimulacoes.Usr_Sml, "ALMAPCOT", EnumPermissaoUAU.Autorizacao_Aprovacao)
                If Not Retorno.Sucesso Then
                    Return Retorno
                End If
            End If

            '###################################
            '### Verifica o parametro de chegada      ###
            '###################################

            If Confirmacao <> 0 And Confirmacao <> 1 And Confirmacao <> 2 Then
                ' Values other than 0, 1 and 2 are rejected here. Value 2 has already returned
                ' above, so only 0 and 1 get past this point.
                Return GerenSimul.RetornaMensagemSimulacaoNaoAprovada(infoSimulacoes, False, "A informação de confirmação não é correta. Onde a informação de confirmação foi digitada superior a 2.", "", "aprovar")
            End If

            If blnFlagSimAprovada = True And Confirmacao = 1 Then
                Return GerenSimul.RetornaMensagemSimulacaoNaoAprovada(infoSimulacoes, False, "A simulação selecionada já foi aprovada.", "", "aprovar")
            End If
            '############################################################
            '### Conta as aprovações existentes para essa simulação   ###
            '### e verifica se já foi gravada aprovação para esse     ###
            '### usuário e essa simulação.                            ###
            '############################################################
            Aprovacoes = ConsultarAprovacaoSimulacoes(
                                                     infoSimulacoes.Empresa_sml,
                                                     infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml, "")

            ' First count of all approval rows for the simulation, across users. The
            ' out-of-sequence approvals below are added to this count.
            intQtdeAprovRealizadas = 0
            While Not Aprovacoes.DefaultView.EOF
                intQtdeAprovRealizadas = intQtdeAprovRealizadas + 1
                Aprovacoes.DefaultView.MoveNext()
            End While

            ' The second query checks whether the approving user already has a row: Usr_Sml for
            ' Confirmacao 1, strUsuarioGravado otherwise.
            Aprovacoes = ConsultarAprovacaoSimulacoes(
                                                     infoSimulacoes.Empresa_sml,
                                                     infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml,
                                                     If(Confirmacao = 1, Trim(infoSimulacoes.Usr_Sml), Trim(strUsuarioGravado)))
            ' One approval per user: an existing row for that user blocks Confirmacao 1 with a
            ' message instead of writing a second row.
            If (Confirmacao = 1 Or Confirmacao = 2) And Aprovacoes.DefaultView.EOF = False And blnFlagSimAprovada = False Then
                Return GerenSimul.RetornaMensagemSimulacaoNaoAprovada(infoSimulacoes, False, "Já existe uma aprovação do usuário " & strUsuarioGravado & ". Só é possível uma aprovação por usuário", "", "aprovar")
            Else
                GerenCot = New GerCotacao
                If Confirmacao = 1 And Aprovacoes.DefaultView.EOF = True Then
                    Dim iAux As Integer
                    'Considerar primeiro as aprovações fora da sequência.
                    If Not IsNothing(InfoAprovacoesForaSequencia) Then
                        ' InfoAprovacoesForaSequencia is late-bound. It must be an array whose
                        ' elements expose Empresa_apsim, CodDep_apsim, CodCargo_apsim and
                        ' NumJusAprov_apsim. Each entry for this company writes an approval with
                        ' that department, cargo and justification number, and counts as one more
                        ' approval.
                        For iAux = 0 To InfoAprovacoesForaSequencia.GetUpperBound(0)
                            If InfoAprovacoesForaSequencia(iAux).Empresa_apsim = infoSimulacoes.Empresa_sml Then
                                'Atualizar o informação de aprovação com o departamento e cargo 
                                'da aprovação não encontrados na sequência.
                                GerenCot.AtualizarAprovacaoSimulacaoCot(infoSimulacoes.Empresa_sml,
                                                                            infoSimulacoes.Numero_Sml,
                                                                            infoSimulacoes.NumCot_sml,
                                                                            infoSimulacoes.Usr_Sml, 0,
                                                                            InfoAprovacoesForaSequencia(iAux).CodDep_apsim,
                                                                            InfoAprovacoesForaSequencia(iAux).CodCargo_apsim,
                                                                            InfoAprovacoesForaSequencia(iAux).NumJusAprov_apsim)
                                intQtdeAprovRealizadas = intQtdeAprovRealizadas + 1
                                ' Stops once the count reaches the requirement. For example, with
                                ' a requirement of 2 and 1 existing row, the first matching entry
                                ' brings the count to 2 and the rest are ignored.
                                If intQtdeAprovRealizadas = intQtdeAprovNecesssarias Then Exit For
                            End If
                        Next
                    End If

                    ' The user's own approval is written only if the out-of-sequence entries have
                    ' not already filled the requirement. It carries the department and cargo
                    ' passed in and justification 0.
                    If intQtdeAprovRealizadas < intQtdeAprovNecesssarias Then
                        GerenCot.AtualizarAprovacaoSimulacaoCot(infoSimulacoes.Empresa_sml,
                                                                    infoSimulacoes.Numero_Sml,
                                                                    infoSimulacoes.NumCot_sml,
                                                                    infoSimulacoes.Usr_Sml, 0, codDepartamento, codCargo, 0)
                    End If
                ElseIf Confirmacao = 0 And Aprovacoes.DefaultView.EOF = False Then
                    'Atualizar tabela de aprovacao para Status=1 (Confirmado) e Continuar buscando próxima aprovação.
                    'Atualizar aprovação da Simulação, porém não efetuou a aprovação.
                    GerenCot.AtualizarAprovacaoSimulacaoCot(infoSimulacoes.Empresa_sml, infoSimulacoes.Numero_Sml,
                                                                  infoSimulacoes.NumCot_sml,
                                                                  strUsuarioGravado, 1, codDepartamento, codCargo, 0)
                    'Excluir justificativa da APROVAÇÃO POR DEPARTAMENTO, se existir.
                    'Confere se há alguma justificativa e a exclui.

                    While Not Aprovacoes.DefaultView.EOF
                        ' Confirmacao 0 path: after the user's row is updated to status 1, every
                        ' positive justification number on the loaded rows is passed to
                        ' ExcluirJustificativaSemVinculoComAprovacoes.
                        If Aprovacoes.NumJusAprov_apsim > 0 Then
                            GerenAprov.ExcluirJustificativaSemVinculoComAprovacoes(EnTipoAprovacao.Simulacao, Aprovacoes.NumJusAprov_apsim)
                        End If
                        Aprovacoes.DefaultView.MoveNext()
                    End While
                End If
            End If

            ' Recount after the writes above, so the decision includes the rows just inserted.
            Aprovacoes = ConsultarAprovacaoSimulacoes(
                                                    infoSimulacoes.Empresa_sml,
                                                    infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml, "")

            intQtdeAprovRealizadas = 0
            While Not Aprovacoes.DefaultView.EOF
                intQtdeAprovRealizadas = intQtdeAprovRealizadas + 1
                Aprovacoes.DefaultView.MoveNext()
            End While
            ' blnFlagSimAprovada was reset to False at the top, so the flag becomes True exactly
            ' when the recount equals the requirement. For example, with a requirement of 2 and
            ' one earlier approval, a Confirmacao 1 by this user gives a recount of 2 and the flag
            ' is set. With a requirement of 0 and no rows the counts also match, so the flag is
            ' set without any approval row.
            If ((blnFlagSimAprovada = False And intQtdeAprovRealizadas = intQtdeAprovNecesssarias) Or (blnFlagSimAprovada = True And intQtdeAprovRealizadas <> intQtdeAprovNecesssarias)) Then
                'e o caso de uma simulação que já foi recusada, em que agora s gravadas novas aprovações
                '(pois ela estava desaprovada por alteração)
                blnFlagSimAprovada = True
            End If

            strUsuarioGravado = ""
            Retorno.Sucesso = True
            Return Retorno
        Catch exc As Exception
            Throw exc
        End Try
    End Function

    ''' <summary>
    ''' Runs once the approval count is complete: it approves the simulated items, recreates
    ''' installments, auto-confirms where the type allows, and then marks the simulation and its
    ''' items approved. Any failing step returns its result before Aprovada_Sml is set.
    ''' </summary>
    Private Function AprovarSimulacao(ByVal bytTipoCot As Byte,
                                      infoSimulacoes As SimulacoesInfo,
                                      dblTotalSimulacao As Double, Optional blnCotGeral As Boolean = False, Optional confCotServico As Integer = 0) As ResultadoExecucao
        '############################################################
        '### Declaração de Objetos e Variáveis                     ###
        '############################################################
        Try
            Dim Retorno As New ResultadoExecucao
            Dim GerSimulacao As New GerSimulacao
            Retorno.Sucesso = False
            '############################################################
            '### Aprova os itens das simulações de compra.             ###
            '############################################################
            Dim cotacaoEhServico As Boolean = EhCotacaoServico(bytTipoCot)
            If cotacaoEhServico = True Then
                ' The comparison confCotServico = 2 is passed to the service item approval as a
                ' Boolean.
                Retorno = GerSimulacao.AprovarItensSimuladosServ(infoSimulacoes, confCotServico = 2)
                If Not Retorno.Sucesso Then Return Retorno
            Else
                Retorno = GerSimulacao.AprovarItensSimulados(infoSimulacoes)
                If Not Retorno.Sucesso Then Return Retorno
            End If
            ' Quotation types 4 and 13 skip installment recreation, automatic confirmation and the
            ' approved-list entry, but they are still marked approved below.
            If Not (New Byte() {4, 13}).Contains(bytTipoCot) Then
                Retorno = RecriarParcelasComNovoValor(infoSimulacoes, bytTipoCot)
                If Not Retorno.Sucesso Then Return Retorno
                ' Automatic confirmation runs for every non-service type, and for service types
                ' only when confCotServico is 1.
                If (Not EhCotacaoServico(bytTipoCot)) OrElse (EhCotacaoServico(bytTipoCot) And confCotServico.Equals(1)) Then
                    Retorno = ConfirmacaoAutomaticaCotacao(infoSimulacoes, dblTotalSimulacao)
                    If Not Retorno.Sucesso Then Return Retorno
                End If

                ' With confCotServico 2 the simulation stays out of GetListaSimualacoesInfo even
                ' though its installments were recreated.
                If Not confCotServico.Equals(2) Then _listaSimulacoesInfo.Add(infoSimulacoes)
            End If

            ' The flag is set on the info object that AprovarSimulacaoCompra built and then
            ' persisted by company and quotation. The item-level flag goes to the service or the
            ' item table according to the type.
            infoSimulacoes.Aprovada_Sml = 1
            GerSimulacao.AlteraAprovaSimulacoesPorEmpresaCotacao(infoSimulacoes)
            If Not EhCotacaoServico(bytTipoCot) Then
                'Adequação ao cálculo da rateio em cotações geral de simulação individual x cotação geral individual e geral x geral
                'funciona apartir de defaultValue da tabela ItensSimulados
                GerSimulacao.AlteraAprovaItensSimuladosPorEmpresaCotacao(infoSimulacoes)
            Else
                GerSimulacao.AlteraAprovaItensSimuladosPorEmpresaCotacaoServico(infoSimulacoes)
            End If

            Retorno.Sucesso = True
            Return Retorno
        Catch exc As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds installments from the confirmed simulated items and saves them in one batch. When
    ''' that list is empty and gerCot.CotacaoServico accepts the type, the service builder is used
    ''' instead.
    ''' </summary>
    Private Function RecriarParcelasComNovoValor(infoSimulacoes As SimulacoesInfo, tipoCotacao As Byte) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim parcelaCot As New ParcCotConf
            Dim listaParcelasSimulacao As New List(Of ParcCotSimulacao)

            resultado.Sucesso = False
            listaParcelasSimulacao = MontarListaParcelasSimulacaoFornecedor(infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml, True)
            If listaParcelasSimulacao.Count = 0 Then
                Dim gerCot = New GerCotacao
                If gerCot.CotacaoServico(tipoCotacao) Then
                    listaParcelasSimulacao = MontarListaParcelaSimulacaoFornecedorServico(infoSimulacoes, "")
                Else
                    listaParcelasSimulacao = MontarListaParcelasSimulacaoFornecedor(infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml, True)
                End If
            End If
            For Each info As ParcCotSimulacao In listaParcelasSimulacao
                parcelaCot.AddNew(info._ParcCotConfInfo)
            Next
            ' A single Save writes every row added with AddNew; with an empty list nothing is
            ' added.
            parcelaCot.Save(False)

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Service-only variant that callers outside this class can use. It builds the installments
    ''' from the given keys, optionally for one site, and saves them without trying the item-based
    ''' builder first.
    ''' </summary>
    Public Function RecriarParcelasCotacaoServico(empresa As Integer, cotacao As Integer, simulacao As Integer, usuario As String, Optional obra As String = "") As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim parcelaCot As New ParcCotConf
            Dim listaParcelasSimulacao As New List(Of ParcCotSimulacao)

            resultado.Sucesso = False
            listaParcelasSimulacao = MontarListaParcelaSimulacaoFornecedorServico(New SimulacoesInfo With {.Empresa_sml = empresa,
                                                                                                           .NumCot_sml = cotacao,
                                                                                                           .Numero_Sml = simulacao,
                                                                                                           .Usr_Sml = usuario}, obra)

            For Each info As ParcCotSimulacao In listaParcelasSimulacao
                parcelaCot.AddNew(info._ParcCotConfInfo)
            Next
            parcelaCot.Save(False)

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Creates one installment per row returned by ConsultarItensSimuladosServico, with number 1
    ''' and delivery 1. The value comes from the row's Total, and the due date from
    ''' RetornarDataVencimentoProcServico for that site and the simulation's user. With no rows an
    ''' empty list is returned.
    ''' </summary>
    Public Function MontarListaParcelaSimulacaoFornecedorServico(infoSimulacoes As SimulacoesInfo, Optional obra As String = "") As List(Of ParcCotSimulacao)
        ''##################################################################
        ''#### Carrega Object que será utilizado para Montar as      ###
        ''#### Parcelas das Simulações de Compra.                       ###
        ''##################################################################
        Dim infoParc As New ParcCotConfInfo
        Dim _dtoParcCotSimulacao As New ParcCotSimulacao
        Dim _parcCotSimulacao As New List(Of ParcCotSimulacao)
        Dim Simulacao As New SimulacoesConf
        Dim GerSimulacao As New GerSimulacao
        Try
            'Retornar o total por Fornecedor.
            Simulacao = GerSimulacao.ConsultarItensSimuladosServico(infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml, obra)
            If Simulacao.RowCount > 0 Then
                While Not Simulacao.DefaultView.EOF
                    _dtoParcCotSimulacao = New ParcCotSimulacao With {
                        ._ParcCotConfInfo = New ParcCotConfInfo With {
                           .Empresa_parc = infoSimulacoes.Empresa_sml,
                           .NumSimu_parc = infoSimulacoes.Numero_Sml,
                           .NumCot_parc = infoSimulacoes.NumCot_sml,
                           .ObraCot_parc = Simulacao.GetColumn("ObraCot_smlc"),
                           .CodForn_parc = Simulacao.GetColumn("CodForn_SimcServ"),
                           .Dtvenc_parc = GerSimulacao.RetornarDataVencimentoProcServico(infoSimulacoes.Empresa_sml, Simulacao.GetColumn("ObraCot_smlc"), infoSimulacoes.Usr_Sml),
                           .ValorVenc_parc = Dbl(Simulacao.GetColumn("Total")),
                           .Parcela_parc = 1,
                           .NumEnt_parc = 1
                           },
                        .nome_forn = Simulacao.GetColumn("nome_pes")
                    }
                    _parcCotSimulacao.Add(_dtoParcCotSimulacao)
                    Simulacao.DefaultView.MoveNext()
                End While
            End If
            Return _parcCotSimulacao
        Catch exc As Exception
            Throw exc
        Finally
            ' Setting this local to Nothing clears only the variable; the last ParcCotSimulacao
            ' stays in the returned list.
            _dtoParcCotSimulacao = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds one installment for a single supplier from
    ''' ConsultarItensSimuladosServicoSemCondicaoPagamento, using Obra_ServTemp as the site and the
    ''' security-context user for the due date. The loop replaces the object on every row, so the
    ''' result describes the last row. With no rows, an object whose _ParcCotConfInfo is Nothing
    ''' comes back.
    ''' </summary>
    Public Function MontarListaParcelaSimulacaoFornecedorServicoSemCondicaoPagamento(infoSimulacoes As SimulacoesInfo, fornecedor As Integer) As ParcCotSimulacao
        'Carrega Object que será utilizado para Montar as
        'Parcelas das Simulações de Compra.
        Dim _dtoParcCotSimulacao As New ParcCotSimulacao
        Dim Simulacao As New Simulacoes
        Dim GerSimulacao As New GerSimulacao
        Try
            'Retornar o total por Fornecedor.
            Simulacao = GerSimulacao.ConsultarItensSimuladosServicoSemCondicaoPagamento(infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml, fornecedor)
            If Simulacao.RowCount > 0 Then
                While Not Simulacao.DefaultView.EOF
                    _dtoParcCotSimulacao = New ParcCotSimulacao With {
                       ._ParcCotConfInfo = New ParcCotConfInfo With {
                               .Empresa_parc = infoSimulacoes.Empresa_sml,
                               .NumSimu_parc = infoSimulacoes.Numero_Sml,
                               .NumCot_parc = infoSimulacoes.NumCot_sml,
                               .ObraCot_parc = Simulacao.GetColumn("Obra_ServTemp"),
                               .CodForn_parc = Simulacao.GetColumn("CodForn_SimServ"),
                               .Dtvenc_parc = GerSimulacao.RetornarDataVencimentoProcServico(infoSimulacoes.Empresa_sml,
                                                                Simulacao.GetColumn("Obra_ServTemp"),
                                                                Talledex.UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU),
                               .ValorVenc_parc = Dbl(Simulacao.GetColumn("Total")),
                               .Parcela_parc = 1,
                               .NumEnt_parc = 1
                           },
                                .nome_forn = Simulacao.GetColumn("nome_pes")
                            }
                    Simulacao.DefaultView.MoveNext()
                End While
            End If
            ' The return value is fixed before Finally runs, so clearing the local there does not
            ' change what the caller receives.
            Return _dtoParcCotSimulacao
        Catch exc As Exception
            Throw exc
        Finally
            _dtoParcCotSimulacao = Nothing
        End Try
    End Function

    ''' <summary>
    ''' For each site of the confirmed simulation, decides whether confirmation is automatic. The
    ''' company setting read through TipoAprovEmpConfSimulacao is the default, and a non-null
    ''' NumAprovSimulacao_oa of the site overrides it. Only a value of "0" confirms the simulation
    ''' for that site, records an AprovacaoSimulacaoConf row and runs the automatic closing
    ''' confirmation; other sites are left unconfirmed here.
    ''' </summary>
    Public Function ConfirmacaoAutomaticaCotacao(infoSimulacoes As SimulacoesInfo, dblTotalSimulacao As Double) As ResultadoExecucao
        Try
            Dim Retorno As New ResultadoExecucao
            Dim GerConfigEmpresas As New GerConfiguracoesUAU
            Dim ObraSim As UAUADODB.Recordset
            Dim GerSimulacao As New GerSimulacao
            Dim infoAprovacaoSimConf As New AprovacaoSimulacaoConfInfo
            Dim dtoAprovacaoSimConf As New DtoDadosAprovacaoSimulacaoConf
            Dim gerUsuarios As New GerUsuarios
            Dim infoUsrLot As New UsrLot
            Dim GerAprov As New GerAprovacao
            Dim strTipoAprovEmp As String
            Dim strAprovSimObr As Object = String.Empty
            Dim ObraAprov As New ObraAprovacoes
            Dim dtoAprovacaoFechComp As New DtoDadosAprovacaoFechamentoCompra

            Retorno.Sucesso = False
            strTipoAprovEmp = Trim(UCase(GerConfigEmpresas.ConsultaConfigEmpresa(infoSimulacoes.Empresa_sml,
                                                                                 TipoAprovEmpConfSimulacao, "")) & "")

            ' One row per site in the confirmed simulation. With no confirmed rows the loop ends
            ' at once and success is returned.
            ObraSim = GerSimulacao.ConsultarObraDeSimulacoesConfPorEmpresaCotacaoSimulacao(infoSimulacoes.Empresa_sml,
                                                                                           infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml).DefaultView
            While Not ObraSim.EOF
                ' Reset to the company default for every site, so an override from the previous
                ' site does not carry over.
                strAprovSimObr = strTipoAprovEmp
                ObraAprov = New ObraAprovacoes
                ObraAprov = ObraAprov.ConsultarObraAprovacoesPorChave(infoSimulacoes.Empresa_sml, ObraSim.Fields("ObraCot_Smlc").Value)
                If ObraAprov.RowCount > 0 Then
                    ' IsDBNull tells a site without its own setting apart from a site whose
                    ' setting is 0.
                    If Not (IsDBNull(ObraAprov.GetColumn("NumAprovSimulacao_oa"))) Then
                        strAprovSimObr = ObraAprov.NumAprovSimulacao_oa
                    End If
                End If

                ' Trim lets a padded " 0" count as well. Any other value, such as "1" or an empty
                ' string, leaves the site unconfirmed here.
                If Trim(strAprovSimObr) = "0" Then
                    'Passando o total da simulação
                    Retorno = GerSimulacao.ConfirmaSimulacoes(infoSimulacoes, ObraSim.Fields("ObraCot_Smlc").Value, dblTotalSimulacao)
                    If Not Retorno.Sucesso Then
                        Return GerSimulacao.RetornaMensagemSimulacaoNaoAprovada(infoSimulacoes, False, Retorno.Mensagem.ToString, "", "aprovar")
                    End If

                    infoAprovacaoSimConf = New AprovacaoSimulacaoConfInfo
                    With infoAprovacaoSimConf
                        .Empresa_apSC = infoSimulacoes.Empresa_sml
                        .Obra_apSC = ObraSim.Fields("ObraCot_Smlc").Value
                        .NumeroSim_apSC = infoSimulacoes.Numero_Sml
                        .NumCot_apSC = infoSimulacoes.NumCot_sml
                        .UsrAprov_apSC = infoSimulacoes.Usr_Sml
                        .DataAprov_apSC = Date.Now
                        ' The approver's department and cargo come from the latest UsrLot record
                        ' of Usr_Sml. The cargo is set only when it is not blank, and neither is
                        ' set when the user has no such record.
                        infoUsrLot = gerUsuarios.ConsultarUltimaLotacaoCadastroUsuario(infoSimulacoes.Usr_Sml)
                        If infoUsrLot.RowCount > 0 Then
                            .CodDep_ApSC = infoUsrLot.Depto_ul
                            If Trim(infoUsrLot.Cargo_ul) <> "" Then
                                .CodCargo_ApSC = infoUsrLot.Cargo_ul
                            End If
                        End If
                    End With
                    'faz confirmação da aprovação
                    dtoAprovacaoSimConf.GravarAprovacaoSimulacaoConf(infoAprovacaoSimConf)

                    ' Runs after the simulation confirmation row is written, for the same company,
                    ' site, simulation and quotation.
                    dtoAprovacaoFechComp.ConfirmacaoAutomaticaFechamentoCompra(infoSimulacoes.Empresa_sml,
                                          ObraSim.Fields("ObraCot_Smlc").Value,
                                          infoSimulacoes.Numero_Sml,
                                          infoSimulacoes.NumCot_sml,
                                          infoSimulacoes.Usr_Sml)

                End If

                ObraSim.MoveNext()
            End While
            Retorno.Sucesso = True
            Return Retorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Overload for callers that hold only the keys: it loads the simulation's info with
    ''' ConsultarSimulacoes and delegates with the given total.
    ''' </summary>
    Public Function ConfirmacaoAutomaticaCotacao(Empresa As Integer,
                           Cotacao As Integer,
                           Simulacao As Integer, totalSimulacao As Double) As ResultadoExecucao

        Try
            Dim Retorno As ResultadoExecucao
            Dim infoSimulacoes As New SimulacoesInfo
            Dim gerSimulacao As New GerSimulacao

            'Chama método com parametros necessários.
            infoSimulacoes = gerSimulacao.ConsultarSimulacoes(Empresa, Cotacao, Simulacao).GetInfoData()
            Retorno = ConfirmacaoAutomaticaCotacao(infoSimulacoes, totalSimulacao)
            Return Retorno
        Catch exc As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the distinct item keys (company, simulation, payment condition, quotation, supplier,
    ''' input) of a simulation that is not yet approved, grouped and ordered by company, supplier
    ''' and input.
    ''' </summary>
    Private Function BuscaDadosSimulacoes(bytTipoAprovacao As Byte, infoSimulacoes As SimulacoesInfo) As ItensSimulados
        'Carrega Object que será utilizado para buscar os dados das Simulações de Compra.
        Dim Simulacao As New Simulacoes
        Dim ItensSimulados As New ItensSimulados
        Try
            With ItensSimulados
                .Query.Distinct = True
                .Query.AddResultColumn("Empresa_sim")
                .Query.AddResultColumn("NumSimu_sim")
                .Query.AddResultColumn("Condicao_Sim")
                .Query.AddResultColumn("Cotacao_sim")
                .Query.AddResultColumn("CodForn_Sim")
                .Query.AddResultColumn("CodIns_Sim")
                .Joins.Add("Simulacoes", JoinParameter.enumJoinType.INNER)
                .Joins("Simulacoes").Empresa_sim.JoinColumn = "Empresa_sml"
                .Joins("Simulacoes").NumSimu_sim.JoinColumn = "Numero_Sml"
                .Joins("Simulacoes").Cotacao_sim.JoinColumn = "NumCot_sml"
                ' Same selection rule as AprovarSimulacaoCompra. With a general simulation and
                ' bytTipoAprovacao 0 the filter is by general simulation and general quotation,
                ' otherwise by company and quotation. The simulation-number filter applies in both
                ' cases.
                If infoSimulacoes.NumSmlG_sml > 0 And bytTipoAprovacao = 0 Then
                    Simulacao.Where.NumSmlG_sml.Operator = WhereParameter.Operand.Equal
                    Simulacao.Where.NumSmlG_sml.Value = infoSimulacoes.NumSmlG_sml
                    .Query.AddWhereParemeter(Simulacao.Where.NumSmlG_sml)
                    Simulacao.Where.NumCotG_sml.Operator = WhereParameter.Operand.Equal
                    Simulacao.Where.NumCotG_sml.Value = infoSimulacoes.NumCotG_sml
                    .Query.AddWhereParemeter(Simulacao.Where.NumCotG_sml)
                Else
                    Simulacao.Where.Empresa_sml.Operator = WhereParameter.Operand.Equal
                    Simulacao.Where.Empresa_sml.Value = infoSimulacoes.Empresa_sml
                    .Query.AddWhereParemeter(Simulacao.Where.Empresa_sml)
                    Simulacao.Where.NumCot_sml.Operator = WhereParameter.Operand.Equal
                    Simulacao.Where.NumCot_sml.Value = infoSimulacoes.NumCot_sml
                    .Query.AddWhereParemeter(Simulacao.Where.NumCot_sml)
                End If
                Simulacao.Where.Numero_Sml.Operator = WhereParameter.Operand.Equal
                Simulacao.Where.Numero_Sml.Value = infoSimulacoes.Numero_Sml
                .Query.AddWhereParemeter(Simulacao.Where.Numero_Sml)
                Simulacao.Where.Aprovada_Sml.Operator = WhereParameter.Operand.Equal
                Simulacao.Where.Aprovada_Sml.Value = 0
                .Query.AddWhereParemeter(Simulacao.Where.Aprovada_Sml)
                .Query.AddGroupBy("Empresa_sim")
                .Query.AddGroupBy("NumSimu_sim")
                .Query.AddGroupBy("Condicao_Sim")
                .Query.AddGroupBy("Cotacao_sim")
                .Query.AddGroupBy("CodForn_Sim")
                .Query.AddGroupBy("CodIns_Sim")
                .Query.AddOrderBy("Empresa_sim", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("CodForn_Sim", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("CodIns_Sim", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return ItensSimulados
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the supplier of the latest purchase order for an input in the company's type-5
    ''' quotations, or -1 when there is none.
    ''' </summary>
    Private Function RetornaUltimoFornecedorEmergencial(Empresa As Integer, CodInsumo As String) As Integer
        Dim rsConn As DAL.UAUrecordset
        Dim strSql As New System.Text.StringBuilder
        Dim Simulacao As New Simulacoes
        Try
            With strSql
                .AppendLine("SELECT TOP 1 CodForn_ocp")
                .AppendLine("   FROM OrdemCompra")
                .AppendLine("       INNER JOIN Cotacao ON Empresa_ocp = Empresa_cot " &
                            " AND NumCot_ocp = Num_cot")
                .AppendLine("       INNER JOIN ItensOrdemCompra ON Empresa_ocp = " &
                "Empresa_ioc")
                .AppendLine("                                       AND Obra_ocp = Obra_ioc")
                .AppendLine("                                       AND NumeroOC_ocp = " &
                            "NumeroOc_ioc")
                .AppendLine("WHERE Empresa_ioc = " & Empresa)
                .AppendLine("    AND CodInsumo_ioc = '" & Replace(CodInsumo, "'", "''") & "'")
                .AppendLine("    AND Tipo_cot = 5")
                ' The inner MAX picks the newest generation date. If several orders share that
                ' date, ORDER BY NumeroOc_ocp DESC with TOP 1 picks the highest order number.
                .AppendLine("    AND DataGer_ocp IN( ")
                .AppendLine("                     SELECT MAX(DataGer_ocp)")
                .AppendLine("                     FROM OrdemCompra")
                .AppendLine("                          INNER JOIN Cotacao ON Empresa_ocp " &
                            "= Empresa_cot AND NumCot_ocp = Num_cot")
                .AppendLine("                          INNER JOIN ItensOrdemCompra")
                .AppendLine("                             ON Empresa_ocp = Empresa_ioc AND " &
                            "Obra_ocp = Obra_ioc AND NumeroOC_ocp = NumeroOc_ioc")
                .AppendLine("                     WHERE Empresa_ioc = " & Empresa)
                .AppendLine("                       AND CodInsumo_ioc = '" & Replace(CodInsumo, "'", "''") & "'")
                .AppendLine("                       AND Tipo_cot = 5)")
                .AppendLine("ORDER BY NumeroOc_ocp DESC")
            End With

            rsConn = Simulacao.LoadSqlRecordset(strSql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            If Not rsConn.EOF Then
                Return rsConn.Fields("CodForn_ocp").Value
            Else
                Return -1
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks for a comment not marked deleted whose NumDoc_com is built as 'ITENSSIMULADOS
    ''' sim-cot-supplier-input'. For example, simulation 3, quotation 12, supplier 45 and input A1
    ''' give 'ITENSSIMULADOS 3-12-45-A1'. Returns True when at least one such comment exists.
    ''' </summary>
    Private Function ExisteJustificativaParaInsumo(NumeroSimulacao As Integer, NumeroCotacao As Integer, CodigoFornecedor As Integer,
                                                   CodInsumo As String) As Boolean
        Dim strSql As New System.Text.StringBuilder
        Dim ItensSimulados As New ItensSimulados
        Dim rsResultado As DAL.UAUrecordset
        Try
            With strSql
                .AppendLine("SELECT Comentario_com ")
                .AppendLine("  from Comentario")
                .AppendLine("WHERE NumDoc_com = 'ITENSSIMULADOS " & NumeroSimulacao & "-" & NumeroCotacao & "-" & CodigoFornecedor & "-" & Replace(CodInsumo, "'", "''") & "'")
                .AppendLine(" AND Excluido_Com = 0")
            End With

            rsResultado = ItensSimulados.LoadSqlRecordset(strSql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            If rsResultado.EOF Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Generic single-value lookup: SELECT TOP 1 of one column from a table, with WHERE text
    ''' supplied by the caller. Returns "" when the table or the condition is empty or no row
    ''' matches. Concatenating "" also turns a NULL column into "".
    ''' </summary>
    Public Function RetornaCampo(strTabela As String, strSQLConsulta As String, strCampoDeRetorno As String, Optional strVlrRetorno As String = "") As String
        Dim strSql As New System.Text.StringBuilder
        Dim Simulacao As New Simulacoes

        Try
            'Recuperando o valor do campo que se deseja retornar

            RetornaCampo = ""
            ' Assigning to the function name sets the return value, so Exit Function here returns
            ' the empty string.
            If strTabela = "" Or strSQLConsulta = "" Then Exit Function

            ' The pieces are inserted verbatim. For example, table Obras, condition Cod_obr = 'X'
            ' and field Descr_obr produce SELECT TOP 1 Descr_obr FROM Obras WHERE Cod_obr = 'X'.
            strSql.AppendLine("SELECT TOP 1 " & strCampoDeRetorno & " FROM " & strTabela)
            strSql.AppendLine("WHERE " & strSQLConsulta)

            Simulacao.loadDefaultView(strSql.ToString)

            If Simulacao.RowCount > 0 Then
                RetornaCampo = Simulacao.DefaultView.Fields(strCampoDeRetorno).Value & ""
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Lists each confirmed-simulation row (SimulacoesConf) with its company and site descriptions
    ''' for the general quotation number in infoSimulacoes. The Simulacoes instance only supplies
    ''' the NumCotG_sml where parameter.
    ''' </summary>
    Public Function Consulta(infoSimulacoes As SimulacoesInfo) As SimulacoesConf
        Dim simulacoesConsulta As New SimulacoesConf
        Dim GerSimulacao As New Simulacoes
        Try
            With simulacoesConsulta
                .Query.AddResultColumn("Empresa_Smlc")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("ObraCot_Smlc")
                .Query.AddResultColumn("Descr_obr")
                .Query.AddResultColumn("Numcot_Smlc")
                .Query.AddResultColumn("Numero_Smlc")
                .Joins.Add("Simulacoes", JoinParameter.enumJoinType.INNER)
                .Joins("Simulacoes").Empresa_Smlc.JoinColumn = "Empresa_sml"
                .Joins("Simulacoes").Numero_Smlc.JoinColumn = "Numero_Sml"
                .Joins("Simulacoes").Numcot_Smlc.JoinColumn = "NumCot_sml"
                .Joins.Add("Empresas", JoinParameter.enumJoinType.INNER)
                .Joins("Empresas").Empresa_Smlc.JoinColumn = "Codigo_emp"
                .Joins.Add("Obras", JoinParameter.enumJoinType.INNER)
                .Joins("Obras").Empresa_Smlc.JoinColumn = "Empresa_obr"
                .Joins("Obras").ObraCot_Smlc.JoinColumn = "Cod_obr"
                GerSimulacao.Where.NumCotG_sml.Operator = WhereParameter.Operand.Equal
                GerSimulacao.Where.NumCotG_sml.Value = infoSimulacoes.NumCotG_sml
                .Query.AddWhereParemeter(GerSimulacao.Where.NumCotG_sml)
                .Query.Load("AND")
            End With
            Return simulacoesConsulta
        Catch exc As Exception
            Throw exc
        End Try
    End Function

    ''' <summary>
    ''' Builds the installments for each supplier and payment condition of a simulation, from the
    ''' confirmed items when simConfirmada is True and from the simulated items otherwise. Rows with
    ''' a ComentFornCot entry get the quotation's installment plan (Parcela_cot) applied
    ''' proportionally. Rows without one get a single installment from the service builder.
    ''' </summary>
    Private Function MontarListaParcelasSimulacaoFornecedor(empresa As Integer, cotacao As Integer, numSimulacao As Integer, simConfirmada As Boolean) As List(Of ParcCotSimulacao)
        Try
            Dim resultado As New ResultadoExecucao
            Dim gerSimulacao As New GerSimulacao
            Dim gerParcela_cot As New GerParcela_cot
            Dim parcela_cot As New Parcela_cot
            Dim Info_Parcela_Cot As New Parcela_cotInfo
            Dim infoParc As New ParcCotConfInfo
            Dim _iDtoParcCotSimulacao As New ParcCotSimulacao
            Dim _itensSimuladosConf As New ItensSimuladosConf
            Dim Itens As UAUADODB.Recordset
            Dim iLinhaParcela As Integer = 0
            Dim dblSomaItem As Double = 0
            Dim dblValorParcela As Double = 0
            Dim iQtdeParcela As Integer = 0
            Dim dblPercentualValor As Double = 0
            Dim dblValorAjustado As Double = 0
            Dim dblTotalParcial As Double = 0
            Dim dblValorPedido As Double = 0
            Dim InfoSimulacao As New SimulacoesInfo
            Dim _listaParcCot As New List(Of ParcCotSimulacao)
            Dim _gerComentFornCot As New GerComentFornCot
            Dim _comentFornCot As New ComentFornCot

            '############################################################
            '### Consultando as simulações conforme a cotação        ###
            '############################################################
            InfoSimulacao.Empresa_sml = empresa
            InfoSimulacao.NumCot_sml = cotacao
            InfoSimulacao.Numero_Sml = numSimulacao
            resultado.Sucesso = False

            If simConfirmada Then
                Itens = gerSimulacao.ConsultarValorDeItensSimuladosConf(InfoSimulacao)
            Else
                Itens = gerSimulacao.ConsultarValorDeItensSimulados(InfoSimulacao)
            End If
            dblTotalParcial = 0
            While Not Itens.EOF
                If Not _gerComentFornCot.ConsultarComentarioFornPorChave(InfoSimulacao.Empresa_sml, InfoSimulacao.NumCot_sml,
                                             Itens.Fields("CodForn_Simc").Value, Itens.Fields("Condicao_Simc").Value, 0).DefaultView.EOF Then

                    dblValorParcela = Itens.Fields("Valor").Value

                    ' Multi-delivery rows: values of earlier deliveries are accumulated, and the
                    ' last delivery absorbs the rounding difference so the deliveries add up to
                    ' TotalEntregas. For example, 100.00 in three deliveries of 33.33 leaves a
                    ' partial of 66.66 after two; at the third it becomes 99.99 and the value is
                    ' 33.33 + 0.01 = 33.34.
                    If Itens.Fields("EntregaMaior").Value > 1 Then
                        If Itens.Fields("EntregaMaior").Value = Itens.Fields("NumEnt_ItensEnt").Value Then
                            dblTotalParcial += dblValorParcela
                            dblValorParcela = FormatNumber(dblValorParcela + (Itens.Fields("TotalEntregas").Value - dblTotalParcial), 2)
                            dblTotalParcial = 0
                        Else
                            dblTotalParcial += dblValorParcela
                        End If
                    End If

                    '##############################################################################
                    '### Consultar a soma das entregas de uma determinada condição de pagamento ###
                    '### por fornecedor     													 ###
                    '### Consultar a quantidade de parcelas por Condição e Forneceodr       		 ###
                    '##############################################################################
                    Info_Parcela_Cot = New Parcela_cotInfo
                    With Info_Parcela_Cot
                        .NumCot_parc = InfoSimulacao.NumCot_sml
                        .CondPag_parc = Itens.Fields("Condicao_Simc").Value
                        .CodForn_parc = Itens.Fields("CodForn_Simc").Value
                        .NumEnt_parc = Itens.Fields("NumEnt_ItensEnt").Value
                        .Empresa_parc = InfoSimulacao.Empresa_sml
                    End With
                    ' dblSomaItem is the sum of the quotation's installments for this supplier,
                    ' condition and delivery. Each installment's share of that sum is then applied
                    ' to this delivery's value.
                    dblSomaItem = gerParcela_cot.RetornaSomaValorParcelaCot(Info_Parcela_Cot)
                    parcela_cot = gerParcela_cot.ConsultarParcelaCot(Info_Parcela_Cot, True, False)
                    iQtdeParcela = parcela_cot.RowCount
                    dblValorAjustado = 0
                    iLinhaParcela = 0
                    While Not parcela_cot.DefaultView.EOF
                        'Nova Regra para aplicar o percentagem
                        iLinhaParcela += 1
                        ' Proportional split with the rounding carried to the last installment.
                        ' For example, 100.00 over three equal installments gives a share of 1/3
                        ' and 33.33 each. The unrounded remainder of 0.00333... per installment
                        ' adds up to 0.01, so the third becomes 33.34 and the total stays 100.00.
                        dblPercentualValor = parcela_cot.Valorvenc_parc / dblSomaItem

                        'Valor do Pedido para cada parcela
                        dblValorPedido = FormatNumber(dblValorParcela * dblPercentualValor, 2)

                        'criação da variável para poder controlar a última parcela
                        'para que a mesma seja ajustada e o valor da soma das parcelas
                        'fique igual ao valor total do pedido...
                        dblValorAjustado += (dblValorParcela * dblPercentualValor) - dblValorPedido

                        ' iQtdeParcela is taken from RowCount before the loop, so the correction
                        ' lands on the last row read.
                        If iLinhaParcela = iQtdeParcela Then
                            dblValorPedido = FormatNumber(dblValorPedido + dblValorAjustado, 2)
                        End If

                        _iDtoParcCotSimulacao = New ParcCotSimulacao
                        _iDtoParcCotSimulacao._ParcCotConfInfo = New ParcCotConfInfo
                        With _iDtoParcCotSimulacao._ParcCotConfInfo
                            .Empresa_parc = InfoSimulacao.Empresa_sml
                            .NumSimu_parc = InfoSimulacao.Numero_Sml
                            .NumCot_parc = InfoSimulacao.NumCot_sml
                            .ObraCot_parc = Itens.Fields("Obra_Simc").Value
                            .CodForn_parc = Itens.Fields("CodForn_Simc").Value
                            .Parcela_parc = parcela_cot.Parcela_parc
                            .Dtvenc_parc = parcela_cot.Dtvenc_parc
                            .ValorVenc_parc = dblValorPedido
                            .NumEnt_parc = Itens.Fields("NumEnt_ItensEnt").Value
                        End With
                        _iDtoParcCotSimulacao.nome_forn = Itens.Fields("Nome_forn").Value
                        _listaParcCot.Add(_iDtoParcCotSimulacao)
                        parcela_cot.DefaultView.MoveNext()
                    End While
                Else
                    ' No ComentFornCot entry for this supplier and condition, so a single
                    ' service-style installment is taken from
                    ' MontarListaParcelaSimulacaoFornecedorServicoSemCondicaoPagamento.
                    _iDtoParcCotSimulacao = New ParcCotSimulacao
                    _iDtoParcCotSimulacao = MontarListaParcelaSimulacaoFornecedorServicoSemCondicaoPagamento(InfoSimulacao, Itens.Fields("CodForn_Simc").Value)
                    _listaParcCot.Add(_iDtoParcCotSimulacao)
                End If
                Itens.MoveNext()
            End While
            Return _listaParcCot
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Fills the instance installment cache from the simulated, not the confirmed, items. Call it
    ''' before the grouping and lookup methods, which read only that cache.
    ''' </summary>
    Public Function MontarListaParcelasSimulacao(empresa As Integer, numCotacao As Integer, numSimulacao As Integer) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao

            ListaParcelasSimulacao = MontarListaParcelasSimulacaoFornecedor(empresa, numCotacao, numSimulacao, False)
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Turns the grouped installments into a ParcCotConf batch numbered 1, 2, 3... in grouped
    ''' order, the same numbers ListarParcelasSimulacaoAgrupadas already assigned. Rows are only
    ''' added with AddNew; nothing is saved here.
    ''' </summary>
    Public Function ListarParcelasSimulacaoAgrupadasVenc() As ParcCotConf
        Try
            Dim _Retorno As New ParcCotConf
            Dim _listaParcelasSimulacaoAgrupadas As New List(Of ParcCotSimulacao)
            Dim contadorParcela As Integer = 0
            _listaParcelasSimulacaoAgrupadas = ListarParcelasSimulacaoAgrupadas()

            For Each info As ParcCotSimulacao In _listaParcelasSimulacaoAgrupadas
                contadorParcela = contadorParcela + 1
                info._ParcCotConfInfo.Parcela_parc = contadorParcela
                _Retorno.AddNew(info._ParcCotConfInfo)
            Next

            Return _Retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Merges cached installments that share supplier name, company, quotation, supplier,
    ''' simulation, due date and site, summing their values. For example, 60.00 and 40.00 from two
    ''' deliveries of supplier 7 due on the same date become one installment of 100.00. NumEnt_parc
    ''' is not set on the merged rows.
    ''' </summary>
    Public Function ListarParcelasSimulacaoAgrupadas() As List(Of ParcCotSimulacao)
        Try
            Dim _Retorno As New List(Of ParcCotSimulacao)
            Dim contadorParcela As Integer = 0
            If _listaParcelasSimulacao.Count > 0 Then
                _Retorno =
                    (From parc In _listaParcelasSimulacao
                     Group parc By keys = New With {Key parc.nome_forn, Key parc._ParcCotConfInfo.Empresa_parc, Key parc._ParcCotConfInfo.NumCot_parc,
                                                    Key parc._ParcCotConfInfo.CodForn_parc, Key parc._ParcCotConfInfo.NumSimu_parc,
                                                    Key parc._ParcCotConfInfo.Dtvenc_parc, Key parc._ParcCotConfInfo.ObraCot_parc} Into Group
                     Select New ParcCotSimulacao With {
                        .nome_forn = keys.nome_forn,
                        ._ParcCotConfInfo = New ParcCotConfInfo With {
                            .Empresa_parc = keys.Empresa_parc,
                            .NumCot_parc = keys.NumCot_parc,
                            .CodForn_parc = keys.CodForn_parc,
                            .NumSimu_parc = keys.NumSimu_parc,
                            .Dtvenc_parc = keys.Dtvenc_parc,
                            .ObraCot_parc = keys.ObraCot_parc,
                            .ValorVenc_parc = Aggregate x In Group Into Sum(x._ParcCotConfInfo.ValorVenc_parc)
                        }
                    }).ToList()

                _Retorno = (From o In _Retorno Order By o._ParcCotConfInfo.Dtvenc_parc, o._ParcCotConfInfo.CodForn_parc).ToList()

                ' Renumbering after the sort gives Parcela_parc values 1..n in due-date and
                ' supplier order.
                For Each info As ParcCotSimulacao In _Retorno
                    contadorParcela = contadorParcela + 1
                    info._ParcCotConfInfo.Parcela_parc = contadorParcela
                Next
            End If
            Return _Retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same as ListarParcelasSimulacaoAgrupadasVenc but for one supplier, keeping the numbers that
    ''' ListarParcelasSimulacaoAgrupadasFornecedor assigned.
    ''' </summary>
    Public Function ListarParcelasSimulacaoAgrupadasForn(fornecedor As Integer) As ParcCotConf
        Try
            Dim _Retorno As New ParcCotConf
            Dim _listaParcelasSimulacaoAgrupadas As New List(Of ParcCotSimulacao)
            _listaParcelasSimulacaoAgrupadas = ListarParcelasSimulacaoAgrupadasFornecedor(fornecedor)
            _listaParcelasSimulacaoAgrupadas.ForEach(Sub(info)
                                                         _Retorno.AddNew(info._ParcCotConfInfo)
                                                     End Sub)
            Return _Retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters the cache to one supplier, then merges rows with equal due date and equal other key
    ''' fields, and numbers them from 1 in due-date order. The supplier name is not part of the key
    ''' and is not copied to the result.
    ''' </summary>
    Public Function ListarParcelasSimulacaoAgrupadasFornecedor(fornecedor As Integer) As List(Of ParcCotSimulacao)
        Try
            Dim _Retorno As New List(Of ParcCotSimulacao)
            Dim contadorParcela As Integer = 0
            _Retorno = (From parc In _listaParcelasSimulacao Where parc._ParcCotConfInfo.CodForn_parc = fornecedor).ToList()
            If _Retorno.Count > 0 Then
                _Retorno =
                    (From parc In _Retorno
                     Group parc By keys = New With {Key parc._ParcCotConfInfo.Empresa_parc, Key parc._ParcCotConfInfo.NumCot_parc,
                                                    Key parc._ParcCotConfInfo.NumSimu_parc, Key parc._ParcCotConfInfo.Dtvenc_parc,
                                                    Key parc._ParcCotConfInfo.CodForn_parc, Key parc._ParcCotConfInfo.ObraCot_parc} Into Group
                     Select New ParcCotSimulacao With {
                         ._ParcCotConfInfo = New ParcCotConfInfo With {
                            .Empresa_parc = keys.Empresa_parc,
                            .NumCot_parc = keys.NumCot_parc,
                            .NumSimu_parc = keys.NumSimu_parc,
                            .Dtvenc_parc = keys.Dtvenc_parc,
                            .CodForn_parc = keys.CodForn_parc,
                            .ObraCot_parc = keys.ObraCot_parc,
                            .ValorVenc_parc = Aggregate x In Group Into Sum(x._ParcCotConfInfo.ValorVenc_parc)
                         }
                     }).ToList

                _Retorno = (From o In _Retorno Order By o._ParcCotConfInfo.Dtvenc_parc).ToList
                For Each info As ParcCotSimulacao In _Retorno
                    contadorParcela = contadorParcela + 1
                    info._ParcCotConfInfo.Parcela_parc = contadorParcela
                Next
            End If
            Return _Retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the value of the first cached installment that matches all six keys, or 0, the
    ''' Double default, when none matches.
    ''' </summary>
    Public Function ObterValorParcelaSimulacaoFornecedor(empresa As Integer, numCotacao As Integer, numSimulacao As Integer, fornecedor As Integer,
                                                         numParcela As Integer, numEntrega As Integer) As Double
        Try
            Dim _retorno As Double
            Dim Indice As Integer
            Indice = _listaParcelasSimulacao.FindIndex(Function(x) ((x._ParcCotConfInfo.Empresa_parc = empresa And x._ParcCotConfInfo.NumCot_parc = numCotacao) And
                                                                    x._ParcCotConfInfo.NumSimu_parc = numSimulacao And
                                                                    x._ParcCotConfInfo.CodForn_parc = fornecedor And
                                                                    x._ParcCotConfInfo.Parcela_parc = numParcela And
                                                                    x._ParcCotConfInfo.NumEnt_parc = numEntrega))
            If Indice > -1 Then
                _retorno = _listaParcelasSimulacao(Indice)._ParcCotConfInfo.ValorVenc_parc
            End If
            Return _retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the name from the first cached installment of the supplier, or an empty string when
    ''' there is none.
    ''' </summary>
    Public Function ObterNomeFornecedorParcelaSimulacao(fornecedor As Integer) As String
        Try
            Dim _retorno As String = String.Empty
            Dim Indice As Integer
            Indice = _listaParcelasSimulacao.FindIndex(Function(x) x._ParcCotConfInfo.CodForn_parc = fornecedor)
            If Indice > -1 Then
                _retorno = _listaParcelasSimulacao(Indice).nome_forn
            End If
            Return _retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Tells whether the approvals about to be made (qtdeAprovSerRealizada) plus those already
    ''' recorded reach the required count, which is computed as in AtualizaAprovacaoSimulacaoCompra.
    ''' For example, a requirement of 3 with two rows recorded and one pending gives 1 + 2 = 3, so
    ''' the result is True. A missing setting means a requirement of 0, so the result is True.
    ''' </summary>
    Public Function VerificarUltimaAprovacaoNecessariaSimulacao(empresa As Short, cotacao As Integer, simulacao As Integer, valorCotacao As Double, qtdeAprovSerRealizada As Integer) As Boolean
        Dim _gerenciadorAprov As New GerAprovacao
        Dim qtdeAprovPorFaixaValor As Integer
        Dim qtdeAprovNecessarias As Integer
        Dim configEmp As New ConfigEmpresas
        Dim infoConfigSimulacao As ConfigEmpresasInfo
        Try
            'Recupera o número de aprovações necessárias para uma simulação.
            qtdeAprovPorFaixaValor = _gerenciadorAprov.ConsultarNumeroDeAprovacaoPorFaixaDeValor(empresa, valorCotacao, 3)
            'Não encontrou aprovação por valor que casa com a simulação
            If qtdeAprovPorFaixaValor = 0 Then
                infoConfigSimulacao = New ConfigEmpresasInfo With {
                    .CodEmp_cfg = empresa,
                    .Configuracao_cfg = "WAprovacaoSimulacao"
                }
                configEmp = ConsultarConfigEmpresaPorConfiguracao(infoConfigSimulacao)
                If configEmp.RowCount > 0 Then
                    qtdeAprovNecessarias = configEmp.Valor_cfg
                End If
            Else
                qtdeAprovNecessarias = qtdeAprovPorFaixaValor
            End If
            qtdeAprovSerRealizada = qtdeAprovSerRealizada + ConsultarAprovacaoSimulacoes(empresa, cotacao, simulacao, "").RowCount
            ' Uses >= rather than =, so pending approvals beyond the requirement still count as
            ' completing it.
            Return (qtdeAprovSerRealizada >= qtdeAprovNecessarias)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when at least one site of the service simulation confirms automatically: its
    ''' NumAprovSimulacao_oa is 0, or the site has no non-negative value and the company's
    ''' WConfCotacao setting is 0. OUTER APPLY keeps sites that lack either row, with NULL columns.
    ''' </summary>
    Public Function PossuiObraConfCotacaoAutomatica(empresa As Short, cotacao As Integer, simulacao As Integer) As Boolean
        Dim retorno As Boolean
        Dim _cotConsulta As New Cotacao
        Try
            _cotConsulta.loadDefaultView($"SELECT DISTINCT Empresa_ServTemp, Cotacao_ServTemp , Obra_ServTemp
                                    FROM ItensCotServ_temp
                              INNER JOIN ItensSimuladosServ AS iss
                                      ON ItensCotServ_temp.Empresa_ServTemp = iss.Empresa_SimServ
                                     AND ItensCotServ_temp.Cotacao_ServTemp = iss.Cotacao_SimServ
                                     AND ItensCotServ_temp.Serv_ServTemp = iss.Serv_SimServ
                            OUTER APPLY(SELECT oa.NumAprovSimulacao_oa
                                          FROM ObraAprovacoes AS oa
                                         WHERE oa.Empresa_oa = Empresa_ServTemp
                                           AND oa.Obra_oa = Obra_ServTemp
                                           AND oa.NumAprovSimulacao_oa >= 0) ObraAprov
                            OUTER APPLY(SELECT ce.Valor_cfg
                                          FROM ConfigEmpresas AS ce
                                         WHERE ce.CodEmp_cfg = Empresa_ServTemp
                                          AND ce.Configuracao_cfg = 'WConfCotacao'
                                          AND ce.Valor_cfg >= 0) ConfigEmp               
                                   WHERE Empresa_ServTemp = {empresa}
                                     AND Cotacao_ServTemp = {cotacao}
                                     AND iss.NumSimu_SimServ = {simulacao}
                                     AND (ObraAprov.NumAprovSimulacao_oa = 0 OR (ConfigEmp.Valor_cfg = 0 AND ObraAprov.NumAprovSimulacao_oa IS NULL))")
            retorno = (_cotConsulta.RowCount > 0)
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Combines three checks: the pending approvals must complete the requirement, the quotation
    ''' must have no process already generated by the simulation, and some site must confirm
    ''' automatically. It also stores the first check's result in _ultimaAprovacaoNecessaria, which
    ''' UltimaAprovacaoNecessaria exposes.
    ''' </summary>
    Public Function PossuiObraConfCotacaoAutomaticaConsiderandoDemaisValidacoes(empresa As Short, cotacao As Integer, simulacao As Integer,
                                                totalSimulacao As Double, qtdeAprovacaoUsuario As Integer) As Boolean

        Dim _cotConsulta As New Cotacao
        Dim gerSimulacao As New GerSimulacao
        Try
            _ultimaAprovacaoNecessaria = VerificarUltimaAprovacaoNecessariaSimulacao(empresa,
                                                                             cotacao,
                                                                             simulacao,
                                                                             totalSimulacao,
                                                                             qtdeAprovacaoUsuario)

            If _ultimaAprovacaoNecessaria Then
                ' A quotation that already has a generated process gives False whatever the site
                ' settings are.
                If Not gerSimulacao.ConsultarSeCotacaoPossuiProcessoGeradoPelaSimulacao(empresa, cotacao) Then
                    Return PossuiObraConfCotacaoAutomatica(empresa, cotacao, simulacao)
                End If
            End If
            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "IDISPOSABLE SUPPORT "
    ' To detect redundant calls
    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Only the disposedValue flag is updated; no resources are released here.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' Tells the garbage collector that no finalizer needs to run for this instance.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
