' Manages the approval data behind a panel for planning approval requests. It deletes approval
' rows of requests still at status 0, builds the ordered list of approval departments (or
' department and cargo pairs chosen by value band) along with the user already recorded for each,
' and lists the users tied to those approvals. Both listing methods call
' RecuperarUsuarioDaAprovacao, which reads NumeroDaSolicitacao from the object passed in, so that
' property must be set before listing. Both user queries first call
' MontaStringComEmpresaObraSolicitacaoPLUsuario to get a comma-separated empresa|obra list, then
' join it through fn_ListEmpObr to keep only those pairs.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Text

''' <summary>
''' AutoDual makes the runtime generate a dual class interface, so COM clients can bind to this
''' class early or late.
''' </summary>
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class DtoDadosAprovacaoPainel
    Inherits DtoAprovacao
    Implements IDisposable

    ''' <summary>
    ''' ListarEstruturaDeAprovacaoPorFaixaValor uses this value to pick the value band and also
    ''' copies it into ValorSolicitado.
    ''' </summary>
    Private _ValorImpactoSolicitacaoPlanejamento As Double
    ''' <summary>
    ''' RecuperarUsuarioDaAprovacao uses this as the only mandatory filter, matching it against
    ''' NumSap_ApPlan.
    ''' </summary>
    Private _NumeroDaSolicitacao As Integer
    Public Property ValorImpactoSolicitacaoPlanejamento As Double
        Get
            Return _ValorImpactoSolicitacaoPlanejamento
        End Get
        Set(value As Double)
            _ValorImpactoSolicitacaoPlanejamento = value
        End Set
    End Property
    Public Property NumeroDaSolicitacao As Integer
        Get
            Return _NumeroDaSolicitacao
        End Get
        Set(value As Integer)
            _NumeroDaSolicitacao = value
        End Set
    End Property

    ''' <summary>
    ''' Reports through the caller's resultado rather than returning one. Sucesso is set only after
    ''' ExecuteSql returns, so on an exception it keeps whatever value the caller gave it.
    ''' </summary>
    Public Sub ExcluirAprovacaoNaoConcluida(codigoEmpresa As Integer, resultado As ResultadoExecucao)
        Try
            Dim sqlEntity As New DAL.SqlClientEntity
            Dim sql As String = String.Empty
            sql &= String.Format("DECLARE @codigoEmpresa AS SMALLINT ")
            ' codigoEmpresa is written as a literal into a SMALLINT variable, so the server
            ' rejects values outside -32768 to 32767.
            sql &= String.Format("SET @codigoEmpresa = {0}", codigoEmpresa)
            sql &= String.Format(" DELETE FROM AprovacaoPlanejamento ")
            sql &= String.Format(" FROM AprovacaoPlanejamento ")
            sql &= String.Format(" INNER JOIN SolicitacaoAprovacaoPlanejamento ")
            sql &= String.Format("     ON  SolicitacaoAprovacaoPlanejamento.Num_sap = aprovacaoplanejamento.NumSap_ApPlan")
            ' These NOT EXISTS tests sit in the ON clause. A request joins only when its
            ' empresa/obra pair has no AprovEmpresa row of tipo 5 and no ObraAprovacoes row with a
            ' number of 0 or more. Rows of requests that fail these tests are not deleted.
            sql &= String.Format(" AND NOT EXISTS ( SELECT NULL FROM AprovEmpresa WHERE Empresa_ApEmp = Empresa_sap AND Obra_ApEmp = Obra_sap AND Tipo_ApEmp = " & 5 & ")")
            sql &= String.Format(" AND NOT EXISTS ( SELECT NULL FROM ObraAprovacoes WHERE Empresa_oa = Empresa_sap AND Obra_oa = Obra_sap AND NumAprovSolicitacaoPlan_oa >= 0 )")
            ' Only rows of this company whose request is at status 0 are removed. Rows of requests
            ' with any other status stay.
            sql &= String.Format(" WHERE Empresa_sap = @codigoEmpresa ")
            sql &= String.Format(" AND StatusAprovacao_sap = 0 ")
            sqlEntity.ExecuteSql(sql)
            resultado.Sucesso = True
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Per-obra variant without the AprovEmpresa and ObraAprovacoes exclusions. It deletes every
    ''' approval row of status-0 requests for the given empresa and obra, and returns a new
    ''' ResultadoExecucao.
    ''' </summary>
    Public Function ExcluirAprovacaoNaoConcluidaPorObra(codigoEmpresa As Integer, codigoObra As String) As ResultadoExecucao
        Try
            Dim resultado = New ResultadoExecucao()
            Dim sqlEntity = New DAL.SqlClientEntity()
            Dim sql As String = String.Empty
            sql = String.Format("DELETE FROM AprovacaoPlanejamento 
                    FROM AprovacaoPlanejamento 
                    INNER JOIN SolicitacaoAprovacaoPlanejamento 
                    ON  SolicitacaoAprovacaoPlanejamento.Num_sap = aprovacaoplanejamento.NumSap_ApPlan
                    WHERE Empresa_sap = {0}
                    AND Obra_sap = '{1}'
                    AND StatusAprovacao_sap = 0", codigoEmpresa, Replace(codigoObra, "'", "''"))
            sqlEntity.ExecuteSql(sql)
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds one DtoDepartamento per department row of the company's approval setup. Each entry
    ''' gets the user already stored for that department on the request in dadosAprovacao.
    ''' </summary>
    Public Function ListarEstruturaDeAprovacao(dadosAprovacao As DtoDadosAprovacaoPainel, EmpresaAprovacao As AprovEmpresa) As List(Of DtoDepartamento)
        Dim result As New List(Of DtoDepartamento)

        'Consulta o departamento de aprovação
        Dim DAprovacao As AprovEmpDepartamento = ConsultarDepartamentoDeAprovacao(EmpresaAprovacao.GetInfoData)

        ' Reads the current row and then calls MoveNext, so this relies on the cursor starting on
        ' the first row. When RowCount is 0 the loop is skipped and an empty list is returned.
        For i As Integer = 1 To DAprovacao.RowCount
            Dim dto As New DtoDepartamento
            With dto
                .OrdemAprovacao = DAprovacao.GetColumn("Sequencia_ApEmpDep")
                .CodigoDepartamento = DAprovacao.GetColumn("CodDep_ApEmpDep")
                .Departamento = DAprovacao.GetColumn("Descr_cad")
                .IsSequencia = EmpresaAprovacao.GetColumn("ControlarSeq_ApEmp")
                .CodigoEmpresa = DAprovacao.GetColumn("Empresa_ApEmpDep") 'SMALLINT
                Dim dma = RecuperarUsuarioDaAprovacao(dadosAprovacao, .CodigoDepartamento)
                ' Compares case-insensitively against users already assigned to earlier
                ' departments in this list.
                Dim ja = result.Where(Function(u) UCase(u.UsuarioAprovacao) = UCase(dma)).Select(Function(u) u).ToList()
                ' When sequence control is off, a user already assigned to an earlier department
                ' is blanked here. For example, if departments A and B both resolve to "joao", A
                ' keeps "joao" and B gets an empty string. With IsSequencia true, both keep the
                ' name.
                .UsuarioAprovacao = If(ja.Count > 0 And Not .IsSequencia, String.Empty, dma)
            End With
            result.Add(dto)
            DAprovacao.MoveNext()
        Next
        Return result
    End Function

    ''' <summary>
    ''' Returns UsrAprov_ApPlan from the row the recordset is on after loading, or an empty string
    ''' when no approval row matches. Empty department or cargo codes drop that filter, so the
    ''' search widens to any department or cargo of the request.
    ''' </summary>
    Public Function RecuperarUsuarioDaAprovacao(dadosAprovacao As DtoAprovacao, codigoDepto As String, Optional codigoDoCargo As String = "") As String

        Dim usuario As String = String.Empty
        Dim rs As New AprovacaoPlanejamento
        ' The cast throws InvalidCastException if dadosAprovacao is some other DtoAprovacao type,
        ' so callers must pass a DtoDadosAprovacaoPainel.
        rs.Where.NumSap_ApPlan.Value = CType(dadosAprovacao, DtoDadosAprovacaoPainel).NumeroDaSolicitacao

        If codigoDepto <> "" Then
            rs.Where.CodDep_ApPlan.Value = codigoDepto
        End If

        If codigoDoCargo <> "" Then
            rs.Where.CodCargo_ApPlan.Value = codigoDoCargo
        End If

        rs.Query.Load()

        If rs.RowCount > 0 Then
            usuario = rs.s_UsrAprov_ApPlan
        End If
        rs = Nothing
        Return usuario
    End Function

    ''' <summary>
    ''' Works like ListarEstruturaDeAprovacao, but takes department and cargo pairs from the value
    ''' band that matches ValorImpactoSolicitacaoPlanejamento. Each user lookup is narrowed by both
    ''' codes.
    ''' </summary>
    Public Function ListarEstruturaDeAprovacaoPorFaixaValor(dadosAprovacao As DtoDadosAprovacaoPainel, EmpresaAprovacao As AprovEmpresa) As List(Of DtoDepartamento)
        Try
            Dim result As New List(Of DtoDepartamento)
            'Consulta o departamento de aprovação
            Dim FaixaAprovacao As FaixaAprovDepartamento = ConsultarDepartamentoDeAprovacaoPorFaixaValor(EmpresaAprovacao.GetInfoData, dadosAprovacao.ValorImpactoSolicitacaoPlanejamento)
            ' Side effect on the caller's object: ValorSolicitado is overwritten with the impact
            ' value.
            dadosAprovacao.ValorSolicitado = dadosAprovacao.ValorImpactoSolicitacaoPlanejamento
            For i As Integer = 1 To FaixaAprovacao.RowCount
                Dim dto As New DtoDepartamento
                With dto
                    .CodigoEmpresa = FaixaAprovacao.GetColumn("Empresa_ApEmp")
                    .OrdemAprovacao = FaixaAprovacao.GetColumn("Sequencia_fApDep")
                    .CodigoDepartamento = FaixaAprovacao.GetColumn("CodigoDepartamento")
                    .Departamento = FaixaAprovacao.GetColumn("DescDepartamento")
                    .CodigoCargo = FaixaAprovacao.GetColumn("CodigoCargo")
                    .DescricaoCargo = FaixaAprovacao.GetColumn("DescCargo")
                    .IsSequencia = EmpresaAprovacao.GetColumn("ControlarSeq_ApEmp")
                    Dim dma = RecuperarUsuarioDaAprovacao(dadosAprovacao, .CodigoDepartamento, .CodigoCargo)
                    Dim ja = result.Where(Function(u) UCase(u.UsuarioAprovacao) = UCase(dma)).Select(Function(u) u).ToList()
                    ' The same duplicate-user blanking as in ListarEstruturaDeAprovacao, now
                    ' across department and cargo entries.
                    .UsuarioAprovacao = If(ja.Count > 0 And Not .IsSequencia, String.Empty, dma)
                End With
                result.Add(dto)
                FaixaAprovacao.MoveNext()
            Next
            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads rows for the given login only, since Login_usr is filtered to usuario. The rows are
    ''' its approvals on status-0 requests whose empresa/obra is linked to the user in ObrUsr and
    ''' also appears in the list from MontaStringComEmpresaObraSolicitacaoPLUsuario. Results are
    ''' distinct per department and status and sorted by name.
    ''' </summary>
    Public Function ConsultarUsuariosAprovacoesPainel(usuario As String) As Usuarios
        Dim uRep As New Usuarios
        Dim Solic As New SolicitacaoAprovacaoPlanejamento()
        Dim WhereParamStatus As WhereParameter
        Dim sbSQL As New StringBuilder
        Try
            Dim sEmpObras As String
            sEmpObras = MontaStringComEmpresaObraSolicitacaoPLUsuario(usuario)

            With uRep
                .Query.Distinct = True
                .Query.AddResultColumn("Login_usr")
                .Query.AddResultColumn("Nome_usr")
                .Query.AddResultColumn("Cod_cad")
                .Query.AddResultColumn("Descr_cad")
                .Query.AddResultColumn("StatusAprovacao_sap")
                .Joins.Add("AprovacaoPlanejamento", DAL.JoinParameter.enumJoinType.InnerJoin)
                ' Links users to the approval rows where they are the approver, through
                ' UsrAprov_ApPlan.
                .Joins("AprovacaoPlanejamento").Login_usr.JoinColumn = "UsrAprov_ApPlan"

                .Joins.Add("SolicitacaoAprovacaoPlanejamento", DAL.JoinParameter.enumJoinType.InnerJoin)
                ' Joins each approval row to its request by request number, which gives access to
                ' the request's status, empresa and obra.
                .Joins("SolicitacaoAprovacaoPlanejamento").AddJoinCondition(.Joins("AprovacaoPlanejamento"), AprovacaoPlanejamento.Parameters.NumSap_ApPlan).JoinColumn = SolicitacaoAprovacaoPlanejamento.Parameters.Num_sap.ColumnName

                .Joins.Add("ObrUsr", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("ObrUsr").AddJoinCondition(.Joins("SolicitacaoAprovacaoPlanejamento"), SolicitacaoAprovacaoPlanejamento.Parameters.Empresa_sap).JoinColumn = ObrUsr.Parameters.Emp_uo.ColumnName
                .Joins("ObrUsr").AddJoinCondition(.Joins("SolicitacaoAprovacaoPlanejamento"), SolicitacaoAprovacaoPlanejamento.Parameters.Obra_sap).JoinColumn = ObrUsr.Parameters.Obr_uo.ColumnName
                .Where.Login_usr.Value = usuario

                ' Adiciona-se o status de aprovação para trazer apenas as solicitações pendentes de aprovação.
                WhereParamStatus = Solic.Where().TearOff.StatusAprovacao_sap
                WhereParamStatus.UseParameter = False
                WhereParamStatus.Operator = WhereParameter.Operand.Equal
                WhereParamStatus.Value = 0 'Valor de status pendente de aprovação
                .Query.AddWhereParemeter(WhereParamStatus)

                'Também filtrando apenas pela Empresa e Obra do ObrUsr.
                .Joins.Add("Departamentos", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("Departamentos").AddJoinCondition(.Joins("AprovacaoPlanejamento"), Talledex.UAU.Repositorio.AprovacaoPlanejamento.Parameters.CodDep_ApPlan).JoinColumn = Global.Talledex.UAU.Repositorio.Departamentos.Parameters.Cod_cad.ColumnName
                ' fn_ListEmpObr is given the comma-separated empresa|obra string, with quotes
                ' doubled, and its rows are matched to the request's empresa and obra.
                .Joins.Add(String.Format("SELECT * FROM fn_ListEmpObr('{0}',',')", Replace(sEmpObras, "'", "''")), "EmpObras", DAL.JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("EmpObras").AddJoinCondition(.Joins("SolicitacaoAprovacaoPlanejamento"), SolicitacaoAprovacaoPlanejamento.Parameters.Empresa_sap).JoinColumn = "Empresa"
                .Joins("EmpObras").AddJoinCondition(.Joins("SolicitacaoAprovacaoPlanejamento"), SolicitacaoAprovacaoPlanejamento.Parameters.Obra_sap).JoinColumn = "Obra"


                .Query.AddOrderBy(Global.Talledex.UAU.Repositorio.Usuarios.Parameters.Nome_usr, WhereParameter.Dir.ASC)
                .Query.Load()

            End With
            Return uRep
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Unions three text queries of active users (Status_usr 0) and loads them sorted by name. The
    ''' first takes users whose department belongs to a tipo 4 company setup without a value-band
    ''' structure. The second takes users whose department and cargo belong to a value band of a
    ''' tipo 4 setup with a structure number. The third takes every active user, but only when some
    ''' listed empresa/obra pair has no applicable tipo 4 setup.
    ''' </summary>
    Public Function ConsultarUsuariosAprovacoesPendentesPainel(usuario As String) As Usuarios
        Dim uRep As New Talledex.UAU.Repositorio.Usuarios
        Dim aprovEmpresa As New AprovEmpresa
        Dim param As WhereParameter

        Dim sbSQL As New System.Text.StringBuilder
        Dim sSQLSolicitantes As String

        Try
            Dim sEmpObras As String
            sEmpObras = MontaStringComEmpresaObraSolicitacaoPLUsuario(usuario)

            With uRep
                .Query.Distinct = True
                .Query.AddResultColumn("Login_usr")
                .Query.AddResultColumn("Nome_usr")
                .Query.AddResultColumn("Cod_cad")
                .Query.AddResultColumn("Descr_cad")
                .Joins.Add("UsrLot", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("UsrLot").Login_usr.JoinColumn = "User_ul"

                .Joins.Add("AprovEmpDepartamento", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("AprovEmpDepartamento").AddJoinCondition(.Joins("UsrLot"), UsrLot.Parameters.Depto_ul).JoinColumn = global.Talledex.UAU.Repositorio.AprovEmpDepartamento.Parameters.CodDep_ApEmpDep.ColumnName

                .Joins.Add("Departamentos", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Departamentos").AddJoinCondition(.Joins("AprovEmpDepartamento"), global.Talledex.UAU.Repositorio.AprovEmpDepartamento.Parameters.CodDep_ApEmpDep).JoinColumn = Global.Talledex.UAU.Repositorio.Departamentos.Parameters.Cod_cad.ColumnName

                .Joins.Add("AprovEmpresa", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("AprovEmpresa").AddJoinCondition(.Joins("AprovEmpDepartamento"), global.Talledex.UAU.Repositorio.AprovEmpDepartamento.Parameters.Num_ApEmpDep).JoinColumn = global.Talledex.UAU.Repositorio.AprovEmpresa.Parameters.Num_ApEmp.ColumnName

                .Joins.Add(String.Format("SELECT * FROM fn_ListEmpObr('{0}',',')", Replace(sEmpObras, "'", "''")), "EmpObras", DAL.JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("EmpObras").AddJoinCondition(.Joins("AprovEmpresa"), global.Talledex.UAU.Repositorio.AprovEmpresa.Parameters.Empresa_ApEmp).JoinColumn = "Empresa"

                .Joins.Add("ObrUsr", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("ObrUsr").AddJoinCondition(.Joins("AprovEmpresa"), global.Talledex.UAU.Repositorio.AprovEmpresa.Parameters.Empresa_ApEmp).JoinColumn = Global.Talledex.UAU.Repositorio.ObrUsr.Parameters.Emp_uo.ColumnName


                .Where.Status_usr.Value = 0
                .Where.Status_usr.UseParameter = False

                param = aprovEmpresa.Where.TearOff.Tipo_ApEmp

                param.UseParameter = False
                param.Operator = WhereParameter.Operand.Equal
                param.Value = 4

                .Query.AddWhereParemeter(param)
                ' COALESCE makes a null structure number count as 0, so this branch and the second
                ' branch's greater-than-0 test split the setups without overlap.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "COALESCE(NumEstruturaAprovacao_ApEmp,0)", System.Data.SqlDbType.Int, WhereParameter.Operand.Equal, 0)
            End With

            ' The text is appended to generated SQL that must end in a WHERE clause, so the
            ' leading AND extends it. An obra-specific AprovEmpresa row wins over a company-wide
            ' one (Obra null) of the same type. For empresa 1 with a company-wide row and a row
            ' for obra A, pair 1|A uses the obra row and pair 1|B uses the company-wide row. The
            ' trailing UNION joins this piece to the next appended select.
            sbSQL.AppendLine(uRep.Query.GenerateSQL() & vbCrLf & " AND ((AprovEmpresa.Obra_ApEmp = EmpObras.obra)
                              OR (AprovEmpresa.Obra_ApEmp Is NULL 
                             AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = EmpObras.empresa And ap2.Obra_ApEmp = EmpObras.obra And ap2.Tipo_ApEmp = AprovEmpresa.Tipo_ApEmp)))
                           UNION 
")


            ' A fresh Usuarios instance is needed so the joins and filters of the previous query
            ' do not carry into the next one.
            uRep = New Usuarios

            With uRep
                .Query.Distinct = True
                .Query.AddResultColumn("Login_usr")
                .Query.AddResultColumn("Nome_usr")
                .Query.AddResultColumn("Cod_cad")
                .Query.AddResultColumn("Descr_cad")

                .Joins.Add("UsrLot", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("UsrLot").Login_usr.JoinColumn = "User_ul"

                .Joins.Add("FaixaAprovDepartamento", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("FaixaAprovDepartamento").AddJoinCondition(.Joins("UsrLot"), UsrLot.Parameters.Depto_ul).JoinColumn = FaixaAprovDepartamento.Parameters.CodCadDepartamentos_fApDep.ColumnName
                ' Matches both department and cargo from UsrLot, so a user qualifies only for
                ' value bands set up for the exact department and cargo pair.
                .Joins("FaixaAprovDepartamento").AddJoinCondition(.Joins("UsrLot"), UsrLot.Parameters.Cargo_ul).JoinColumn = FaixaAprovDepartamento.Parameters.CodCadCargos_fApDep.ColumnName


                .Joins.Add("Departamentos", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Departamentos").AddJoinCondition(.Joins("FaixaAprovDepartamento"), FaixaAprovDepartamento.Parameters.CodCadDepartamentos_fApDep).JoinColumn = Global.Talledex.UAU.Repositorio.Departamentos.Parameters.Cod_cad.ColumnName

                .Joins.Add("FaixaAprovacao", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("FaixaAprovacao").AddJoinCondition(.Joins("FaixaAprovDepartamento"), FaixaAprovDepartamento.Parameters.NumEstAp_fApDep).JoinColumn = FaixaAprovacao.Parameters.NumEstAp_faixaAp.ColumnName
                .Joins("FaixaAprovacao").AddJoinCondition(.Joins("FaixaAprovDepartamento"), FaixaAprovDepartamento.Parameters.NumFaixaAp_fApDep).JoinColumn = FaixaAprovacao.Parameters.Num_FaixaAp.ColumnName

                .Joins.Add("AprovEmpresa", DAL.JoinParameter.enumJoinType.InnerJoin)
                ' Links each value band to the company setup through the structure number.
                .Joins("AprovEmpresa").AddJoinCondition(.Joins("FaixaAprovacao"), FaixaAprovacao.Parameters.NumEstAp_faixaAp).JoinColumn = AprovEmpresa.Parameters.NumEstruturaAprovacao_ApEmp.ColumnName

                .Joins.Add(String.Format("SELECT * FROM fn_ListEmpObr('{0}',',')", Replace(sEmpObras, "'", "''")), "EmpObras", DAL.JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("EmpObras").AddJoinCondition(.Joins("AprovEmpresa"), global.Talledex.UAU.Repositorio.AprovEmpresa.Parameters.Empresa_ApEmp).JoinColumn = "Empresa"

                .Joins.Add("ObrUsr", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("ObrUsr").AddJoinCondition(.Joins("AprovEmpresa"), global.Talledex.UAU.Repositorio.AprovEmpresa.Parameters.Empresa_ApEmp).JoinColumn = Global.Talledex.UAU.Repositorio.ObrUsr.Parameters.Emp_uo.ColumnName

                .Where.Status_usr.Value = 0
                .Where.Status_usr.UseParameter = False

                param = aprovEmpresa.Where.TearOff.Tipo_ApEmp

                param.UseParameter = False
                param.Operator = WhereParameter.Operand.Equal
                param.Value = 4

                .Query.AddWhereParemeter(param)

                param = aprovEmpresa.Where.TearOff.NumEstruturaAprovacao_ApEmp

                param.UseParameter = False
                param.Operator = WhereParameter.Operand.GreaterThan
                param.Value = 0

                .Query.AddWhereParemeter(param)

            End With

            sbSQL.AppendLine(vbCrLf & uRep.Query.GenerateSQL() & vbCrLf & " AND ((AprovEmpresa.Obra_ApEmp = EmpObras.obra)
                              OR (AprovEmpresa.Obra_ApEmp Is NULL 
                             AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = EmpObras.empresa And ap2.Obra_ApEmp = EmpObras.obra And ap2.Tipo_ApEmp = AprovEmpresa.Tipo_ApEmp)))
                           UNION 
")

            uRep = New Usuarios()
            With uRep
                .Query.Distinct = True
                .Query.AddResultColumn("Login_usr")
                .Query.AddResultColumn("Nome_usr")
                .Query.AddResultColumn("Cod_cad")
                .Query.AddResultColumn("Descr_cad")

                ' Left joins keep users that have no UsrLot or department row, so they still
                ' appear with empty department columns.
                .Joins.Add("UsrLot", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("UsrLot").Login_usr.JoinColumn = "User_ul"

                .Joins.Add("Departamentos", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("Departamentos").AddJoinCondition(.Joins("UsrLot"), UsrLot.Parameters.Depto_ul).JoinColumn = Global.Talledex.UAU.Repositorio.Departamentos.Parameters.Cod_cad.ColumnName

                .Where.Status_usr.Value = 0
                .Where.Status_usr.UseParameter = False
            End With

            ' This piece ends without UNION, so it closes the combined statement. The COUNT counts
            ' listed pairs with no tipo 4 setup, either obra-specific or company-wide. For pairs
            ' 1|A and 2|B, where empresa 2 has neither kind of setup, the count is 1 and all
            ' active users are included.
            sbSQL.AppendLine(uRep.Query.GenerateSQL() & vbCrLf _
                             & " AND (SELECT COUNT(1) 
                                      FROM (SELECT * FROM fn_ListEmpObr('" & Replace(sEmpObras, "'", "''") & "',',')) AS EmpresaObra 
                                      WHERE NOT EXISTS(SELECT NULL 
                                                         FROM AprovEmpresa 
                                                        WHERE Empresa_ApEmp = EmpresaObra.empresa
                                                          AND ((AprovEmpresa.Obra_ApEmp = obra)
                                                            OR (AprovEmpresa.Obra_ApEmp IS NULL
                                                           AND NOT EXISTS(SELECT NULL
                                                          FROM AprovEmpresa AS ap2
										                 WHERE ap2.Empresa_ApEmp = empresa
											               AND ap2.Obra_ApEmp = obra
											               AND ap2.Tipo_ApEmp = 4))) 
                                                          AND Tipo_ApEmp = 4)) > 0 ")

            ' Wrapping the union in a derived table lets ORDER BY Nome_usr apply to the combined
            ' result and not only to the last select.
            uRep.loadDefaultView("SELECT * FROM(" & sbSQL.ToString() & ") AS TAB ORDER BY Nome_usr")
            Return uRep
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the distinct empresa and obra pairs of the user's ObrUsr rows that have a status-0
    ''' request. TipoConsulta 0 gives entries like "1|A, 1|B, 2|C". Any other value gives company
    ''' codes only, like "1, 2", by skipping a code equal to the previous row's.
    ''' </summary>
    Public Function MontaStringComEmpresaObraSolicitacaoPLUsuario(usuario As String, Optional TipoConsulta As Byte = 0) As String
        Dim rs As New ObrUsr
        Dim Solic As New SolicitacaoAprovacaoPlanejamento()
        Dim I As Long
        Dim sSql As String
        Dim EmpAnt As Long
        Dim WhereParamStatus As WhereParameter

        With rs
            .Query.Distinct = True
            .Query.AddResultColumn("Emp_uo")
            .Query.AddResultColumn("Obr_uo")

            .Joins.Add("SolicitacaoAprovacaoPlanejamento", DAL.JoinParameter.enumJoinType.InnerJoin)
            .Joins("SolicitacaoAprovacaoPlanejamento").AddJoinCondition(.Joins("ObrUsr"), ObrUsr.Parameters.Emp_uo).JoinColumn = SolicitacaoAprovacaoPlanejamento.Parameters.Empresa_sap.ColumnName
            .Joins("SolicitacaoAprovacaoPlanejamento").AddJoinCondition(.Joins("ObrUsr"), ObrUsr.Parameters.Obr_uo).JoinColumn = SolicitacaoAprovacaoPlanejamento.Parameters.Obra_sap.ColumnName
            ' Filters on the user's ObrUsr rows, so only the empresa and obra pairs the user is
            ' linked to are considered.
            .Where.Usr_uo.Value = usuario

            ' Adiciona-se o status de aprovação para trazer apenas as solicitações pendentes de aprovação.
            WhereParamStatus = Solic.Where().TearOff.StatusAprovacao_sap
            WhereParamStatus.UseParameter = False
            WhereParamStatus.Operator = WhereParameter.Operand.Equal
            WhereParamStatus.Value = 0 'Valor de status pendente de aprovação
            .Query.AddWhereParemeter(WhereParamStatus)

            .Query.Load()

            sSql = ""
            ' With no rows the method returns an empty string and skips the trimming below.
            If Not .DefaultView.EOF Then

                For I = 0 To .RowCount - 1

                    If TipoConsulta = 0 Then
                        sSql &= .GetColumn("Emp_uo") & "|" & .GetColumn("Obr_uo") & ", "
                    Else
                        ' Only consecutive repeats are skipped, so the company list depends on the
                        ' row order returned by the query.
                        If EmpAnt <> .GetColumn("Emp_uo") Then
                            sSql &= CStr(.GetColumn("Emp_uo")) & ", "
                            EmpAnt = CLng(.GetColumn("Emp_uo"))
                        End If

                    End If

                    .MoveNext()
                Next
                ' Removes the final ", " left by the loop.
                sSql = Mid(sSql, 1, Len(sSql) - 2)
            End If


            Return sSql

        End With
    End Function


#Region "IDisposable Support"
    ''' <summary>
    ''' Dispose(disposing) releases nothing and only sets this flag, so repeated calls have no
    ''' further effect.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If

        End If
        Me.disposedValue = True
    End Sub


    ' Esta nova implementação do Visual Basic é adicionada para implementar o padrão IDisposable corretamente.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não Alterar este código neste lugar. Insira o código de limpeza em Dispose(disposing As Boolean).
        Me.Dispose(True)
        ' Tells the garbage collector not to run a finalizer for this instance, since disposal
        ' already happened.
        GC.SuppressFinalize(Me)

    End Sub
#End Region

End Class
