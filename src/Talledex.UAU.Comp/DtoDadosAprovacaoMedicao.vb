' Handles approval records for contract measurements. It builds the ordered list of departments,
' and in the value-band variant also positions, that must approve a measurement, and fills each
' entry with the user already recorded for it. It also reads, inserts and deletes rows of the
' AprovacaoMedicao table. The listing methods take department rows from inherited query methods
' and call RecuperarUsuarioDaAprovacao once per row, so the DTO passed in must be a
' DtoDadosAprovacaoMedicao carrying company, contract and measurement codes. Other methods build
' SQL text or repository queries to list approver users for company/work lists, delete approvals
' of measurements with status 0, and decide whether an approval may be undone.
Imports Talledex.UAU.Repositorio

''' <summary>
''' AutoDual exposes the public members to COM clients through a generated dual interface, so
''' renaming, reordering or changing signatures of public members changes what those clients bind
''' to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class DtoDadosAprovacaoMedicao
    Inherits DtoAprovacao
    Implements IDisposable

    ''' <summary>
    ''' Dispose(Boolean) sets this flag on every call; the class holds no other resource to release.
    ''' </summary>
    Private disposedValue As Boolean

#Region "Propriedades"
    ''' <summary>
    ''' Carries the contract code: every AprovacaoMedicao filter in this class matches it against
    ''' CodCont_apmed.
    ''' </summary>
    Public Property NumeroItemDaAprovacao() As Integer
        Get
            Return Me._NumeroItemDaAprovacao
        End Get
        Set(value As Integer)
            Me._NumeroItemDaAprovacao = value
        End Set
    End Property
    Private _NumeroItemDaAprovacao As Integer

    ''' <summary>
    ''' Matched against CodMed_apmed; together with CodigoDaEmpresa and NumeroItemDaAprovacao it
    ''' identifies the measurement whose approvals are read.
    ''' </summary>
    Public Property CodMedicao() As Integer
        Get
            Return Me._CodMedicao
        End Get
        Set(value As Integer)
            Me._CodMedicao = value
        End Set
    End Property
    Private _CodMedicao As Integer

    ''' <summary>
    ''' ListarEstruturaDeAprovacaoPorFaixaValor uses this amount to select the value band and copies
    ''' it into ValorSolicitado.
    ''' </summary>
    Public Property ValorMedicao As Double
        Get
            Return Me._ValorMedicao
        End Get
        Set(value As Double)
            Me._ValorMedicao = value
        End Set
    End Property
    Private _ValorMedicao As Double

#End Region

    ''' <summary>
    ''' Returns one DtoDepartamento per department row of the company's approval configuration, in
    ''' the order the query returns them, with the user already recorded for that department on this
    ''' measurement. An empty result set gives an empty list.
    ''' </summary>
    Public Function ListarEstruturaDeAprovacao(dadosAprovacao As DtoDadosAprovacaoMedicao, EmpresaAprovacao As AprovEmpresa) As List(Of DtoDepartamento)
        Dim ListaEstruturaDePessoas As New List(Of DtoDepartamento)
        Dim AprovEmpDepartamento = Me.ConsultarDepartamentoDeAprovacao(EmpresaAprovacao.GetInfoData)
        Dim RowCount As Integer = AprovEmpDepartamento.RowCount
        Dim dtoDeparmento As DtoDepartamento = Nothing
        ' The loop reads the current row and then calls MoveNext at the end, so it runs exactly
        ' RowCount times; dropping MoveNext would copy the first row into every entry.
        For count = 1 To RowCount
            dtoDeparmento = New DtoDepartamento
            With dtoDeparmento
                .OrdemAprovacao = AprovEmpDepartamento.GetColumn("Sequencia_ApEmpDep")
                .CodigoDepartamento = AprovEmpDepartamento.GetColumn("CodDep_ApEmpDep")
                .CodigoEmpresa = AprovEmpDepartamento.GetColumn("Empresa_ApEmpDep")
                .Departamento = AprovEmpDepartamento.GetColumn("Descr_cad")
                ' EmpresaAprovacao is never advanced, so every department gets the same flag from
                ' its current row.
                .IsSequencia = EmpresaAprovacao.GetColumn("ControlarSeq_ApEmp")
                Dim UsarioDaAprovacao As String = Me.RecuperarUsuarioDaAprovacao(dadosAprovacao, .CodigoDepartamento)
                ' Compares case-insensitively against the entries built so far, so only earlier
                ' departments count.
                Dim aprovDeptos = ListaEstruturaDePessoas.Where(Function(u) UCase(u.UsuarioAprovacao) = UCase(UsarioDaAprovacao)).Select(Function(u) u).ToList
                ' Without sequence control a user is shown only on the first department he
                ' approved. Example: departments 10 and 20 both recorded with "maria" and
                ' IsSequencia False gives "maria" on 10 and an empty user on 20; with IsSequencia
                ' True both keep "maria".
                .UsuarioAprovacao = If(aprovDeptos.Count > 0 And Not .IsSequencia, String.Empty, UsarioDaAprovacao)
            End With

            ListaEstruturaDePessoas.Add(dtoDeparmento)
            AprovEmpDepartamento.MoveNext()
        Next
        Return ListaEstruturaDePessoas
    End Function

    ''' <summary>
    ''' Same construction as ListarEstruturaDeAprovacao, but the department rows come from the value
    ''' band that ValorMedicao falls into, and each entry also carries a position code used when
    ''' looking up the recorded user.
    ''' </summary>
    Public Function ListarEstruturaDeAprovacaoPorFaixaValor(dadosAprovacao As DtoDadosAprovacaoMedicao, EmpresaAprovacao As AprovEmpresa) As List(Of DtoDepartamento)
        Try
            Dim ListaEstruturaDePessoas As New List(Of DtoDepartamento)
            Dim AprovacaoDepartamento = Me.ConsultarDepartamentoDeAprovacaoPorFaixaValor(EmpresaAprovacao.GetInfoData, dadosAprovacao.ValorMedicao)
            ' Side effect on the caller's DTO: after this call ValorSolicitado equals
            ' ValorMedicao.
            dadosAprovacao.ValorSolicitado = dadosAprovacao.ValorMedicao
            Dim RowCount As Integer = AprovacaoDepartamento.RowCount
            Dim dtoDeparmento As DtoDepartamento = Nothing
            For count = 1 To RowCount
                dtoDeparmento = New DtoDepartamento
                With dtoDeparmento
                    .CodigoEmpresa = AprovacaoDepartamento.GetColumn("Empresa_ApEmp")
                    .OrdemAprovacao = AprovacaoDepartamento.GetColumn("Sequencia_fApDep")
                    .CodigoDepartamento = AprovacaoDepartamento.GetColumn("CodigoDepartamento")
                    .Departamento = AprovacaoDepartamento.GetColumn("DescDepartamento")
                    .CodigoCargo = AprovacaoDepartamento.GetColumn("CodigoCargo")
                    .DescricaoCargo = AprovacaoDepartamento.GetColumn("DescCargo")
                    .IsSequencia = EmpresaAprovacao.GetColumn("ControlarSeq_ApEmp")
                    ' Passing the position narrows the lookup to rows recorded for this department
                    ' and position together.
                    Dim UsarioDaAprovacao As String = Me.RecuperarUsuarioDaAprovacao(dadosAprovacao, .CodigoDepartamento, .CodigoCargo)
                    Dim aprovDeptos = ListaEstruturaDePessoas.Where(Function(u) UCase(u.UsuarioAprovacao) = UCase(UsarioDaAprovacao)).Select(Function(u) u).ToList
                    ' Same rule as the plain listing: a repeated user is blanked on later entries
                    ' unless sequence control is on.
                    .UsuarioAprovacao = If(aprovDeptos.Count > 0 And Not .IsSequencia, String.Empty, UsarioDaAprovacao)
                End With
                ListaEstruturaDePessoas.Add(dtoDeparmento)

                AprovacaoDepartamento.MoveNext()
            Next
            Return ListaEstruturaDePessoas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one DTO per recorded approval of the measurement identified by the argument's
    ''' company, contract and measurement codes. Each DTO carries the approver login in
    ''' UsuarioLogado, so duplicates appear when one user approved several times.
    ''' </summary>
    Public Function ListarUsuarioAprovacao(dadosAprovacao As DtoDadosAprovacaoMedicao) As List(Of DtoDadosAprovacaoMedicao)
        Dim Lista As New List(Of DtoDadosAprovacaoMedicao)
        Dim AprovacaoMedicao = New AprovacaoMedicao()
        AprovacaoMedicao.Where.Empresa_apmed.Value = dadosAprovacao.CodigoDaEmpresa
        AprovacaoMedicao.Where.CodCont_apmed.Value = dadosAprovacao.NumeroItemDaAprovacao
        AprovacaoMedicao.Where.CodMed_apmed.Value = dadosAprovacao.CodMedicao
        ' "AND" joins the three filters, so only rows matching company, contract and measurement
        ' together are loaded.
        AprovacaoMedicao.Query.Load("AND")
        Dim dtAprovMed As DataTable = AprovacaoMedicao.GetDataSet.Tables(0)
        For Each r As DataRow In dtAprovMed.Rows
            Lista.Add(New DtoDadosAprovacaoMedicao With {.CodigoDaEmpresa = r("Empresa_apmed"),
                                                     .NumeroItemDaAprovacao = r("CodCont_apmed"),
                                                     .CodMedicao = r("CodMed_apmed"),
                                                      .UsuarioLogado = CStr(r("UsrAprov_apmed"))
                                                    })
        Next
        Return Lista
    End Function

    ''' <summary>
    ''' The argument is typed as DtoAprovacao but is cast to DtoDadosAprovacaoMedicao, so passing
    ''' any other DtoAprovacao subtype throws InvalidCastException. Returns the recorded approver
    ''' for the department, or an empty string when none exists.
    ''' </summary>
    Public Function RecuperarUsuarioDaAprovacao(dadosAprovacao As DtoAprovacao, codigoDepto As String, Optional codigoDoCargo As String = "") As String
        Dim UsrAprov_apmed As String = String.Empty
        Dim AprovacaoMedicao = New AprovacaoMedicao()
        AprovacaoMedicao.Where.Empresa_apmed.Value = dadosAprovacao.CodigoDaEmpresa
        AprovacaoMedicao.Where.CodCont_apmed.Value = CType(dadosAprovacao, DtoDadosAprovacaoMedicao).NumeroItemDaAprovacao
        AprovacaoMedicao.Where.CodMed_apmed.Value = CType(dadosAprovacao, DtoDadosAprovacaoMedicao).CodMedicao
        AprovacaoMedicao.Where.CodDep_apmed.Value = codigoDepto
        ' An empty position, the default, leaves position out of the filter, so any row for the
        ' department matches.
        If codigoDoCargo <> "" Then
            AprovacaoMedicao.Where.CodCargo_apmed.Value = codigoDoCargo
        End If
        AprovacaoMedicao.Query.Load("AND")

        ' With no matching row the initial empty string is returned. Callers use that to show the
        ' department as not yet approved.
        If AprovacaoMedicao.RowCount > 0 Then
            UsrAprov_apmed = AprovacaoMedicao.UsrAprov_apmed
        End If
        AprovacaoMedicao = Nothing
        Return UsrAprov_apmed
    End Function

    ''' <summary>
    ''' Inserts one approval row through the repository, which is disposed by the Using block.
    ''' </summary>
    Public Function GravarAprovacaoMedicao(Info As AprovacaoMedicaoInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try
            resultado.Sucesso = False
            Using AprovacaoMedicao As New AprovacaoMedicao()
                AprovacaoMedicao.Insert(Info)
            End Using
            ' Reached only when Insert did not throw; failures propagate, so a returned result
            ' always has Sucesso True.
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes approvals of status-0 measurements of one company. It is limited to contracts whose
    ''' work has no type-3 AprovEmpresa configuration and no ObraAprovacoes row with
    ''' NumAprovMedicao_oa of zero or more. It reports completion on the caller's resultado object
    ''' instead of returning one.
    ''' </summary>
    Public Sub ExcluirAprovacaoNaoConcluida(codigoEmpresa As Integer, resultado As ResultadoExecucao)
        Try
            Dim dataBase As New Talledex.UAU.DAL.SqlClientEntity
            Dim command As String = String.Empty
            command += String.Format(" DECLARE @CodigoEmpresa As SmallInt ")
            ' codigoEmpresa is an Integer, so it is formatted into the script as a plain number.
            command += String.Format(" SET @CodigoEmpresa = {0} ", codigoEmpresa)
            command += String.Format(" DELETE FROM AprovacaoMedicao ")
            command += String.Format(" FROM AprovacaoMedicao ")
            command += String.Format(" INNER JOIN Medicoes ON  Empresa_med = Empresa_apmed ")
            command += String.Format("                     AND Contrato_med  = CodCont_apmed  ")
            command += String.Format("                     AND Cod_med       = CodMed_apmed  ")
            command += String.Format(" INNER JOIN Contratos ON Empresa_cont = Empresa_med  ")
            command += String.Format("                     AND Cod_cont     = Contrato_med ")
            ' These NOT EXISTS tests are part of the Contratos join condition, so a contract whose
            ' work has such a configuration drops out of the join and its approvals are kept.
            command += String.Format(" AND NOT EXISTS ( SELECT NULL FROM AprovEmpresa WHERE Empresa_ApEmp = Empresa_ApMed AND Obra_ApEmp = Obra_Cont AND Tipo_ApEmp = " & 3 & ")")
            command += String.Format(" AND NOT EXISTS ( SELECT NULL FROM ObraAprovacoes WHERE Empresa_oa = Empresa_ApMed And Obra_oa = Obra_Cont And NumAprovMedicao_oa >= 0 )")
            command += String.Format(" WHERE Empresa_med = @CodigoEmpresa  ")
            command += String.Format("       And Status_med = 0 ")
            dataBase.ExecuteSql(command, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            ' Set on the instance the caller passed in, so the caller sees the change after
            ' return.
            resultado.Sucesso = True
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every approval row of status-0 measurements for contracts of the given company and
    ''' work, with no check of approval configuration.
    ''' </summary>
    Public Function ExcluirAprovacaoNaoConcluidaPorObra(codigoEmpresa As Integer, codigoObra As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim dataBase As New Talledex.UAU.DAL.SqlClientEntity

            ' Single quotes in codigoObra are doubled so the value stays inside the '{1}' string
            ' literal.
            Dim sql As String = String.Format("DELETE FROM AprovacaoMedicao 
                    FROM AprovacaoMedicao 
                    INNER JOIN Medicoes 
                    ON  Empresa_med = Empresa_apmed 
                    AND Contrato_med  = CodCont_apmed  
                    AND Cod_med       = CodMed_apmed
                    INNER JOIN Contratos AS c 
                    ON c.Empresa_cont = Medicoes.Empresa_med 
                    AND c.Cod_cont = Medicoes.Contrato_med  
                    WHERE c.Empresa_cont = {0}
                    AND c.Obra_cont = '{1}'
                    AND Status_med = 0", codigoEmpresa, Replace(codigoObra, "'", "''"))

            dataBase.ExecuteSql(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes the approval rows of one measurement, optionally only those of one user. It then, by
    ''' default, runs the cleanup of measurement justifications.
    ''' </summary>
    Public Sub ExcluirAprovacaoMedicao(codigoEmpresa As Integer, codigoContrato As Integer, codigoMedicao As Integer, usuario As String, Optional excluirJustificativa As Boolean = True)
        Try
            Dim gerAprov As New GerAprovacao

            Using aprovMed As New Repositorio.AprovacaoMedicao()
                aprovMed.Where.Empresa_apmed.Value = codigoEmpresa
                aprovMed.Where.CodCont_apmed.Value = codigoContrato
                aprovMed.Where.CodMed_apmed.Value = codigoMedicao

                ' A null or empty usuario leaves the user filter out, so the approvals of all
                ' users on the measurement are deleted.
                If Not String.IsNullOrEmpty(usuario) Then
                    aprovMed.Where.UsrAprov_apmed.Value = usuario
                End If

                aprovMed.Query.DeleteFromQuery("AND")
            End Using

            ' The cleanup runs only after the Using block has finished the delete, so it sees the
            ' approval table without the removed rows.
            If excluirJustificativa Then
                gerAprov.ExcluirJustificativaSemVinculoComAprovacoes(EnTipoAprovacao.Medicao, -1)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Lists distinct users who recorded approvals on measurements of contracts in the given
    ''' company/work list. The optional filters narrow by contract list, contract party codes,
    ''' measurement creation date range and measurement status. Empty filter strings are skipped.
    ''' </summary>
    Public Function ConsultarUsuariosAprovacoesMedicaoPorEmpresa(empresaObra As String, Optional empresaContrato As String = "",
                                                                 Optional codPessoasContratos As String = "", Optional dataCadastroInicial As String = "",
                                                                 Optional dataCadastroFinal As String = "", Optional statusMed As String = "") As Usuarios
        Dim usuarios As New Usuarios
        Dim medicoes As New Medicoes
        Dim contratos As New Contratos
        Try
            Dim wp As WhereParameter

            With usuarios
                ' A user with approvals on many measurements would otherwise appear once per
                ' approval row.
                .Query.Distinct = True
                .Query.AddResultColumn("Login_usr")
                .Query.AddResultColumn("Nome_usr")
                .Query.AddResultColumn("Cod_cad")
                .Query.AddResultColumn("Descr_cad")

                .Joins.Add("AprovacaoMedicao", DAL.JoinParameter.enumJoinType.INNER)
                .Joins("AprovacaoMedicao").Login_usr.JoinColumn = "UsrAprov_apmed"

                .Joins.Add("Medicoes", DAL.JoinParameter.enumJoinType.INNER)
                .Joins("Medicoes").AddJoinCondition(.Joins("AprovacaoMedicao"), _AprovacaoMedicao.Parameters.Empresa_apmed, DAL.WhereParameter.Operand.Igual).JoinColumn = "Empresa_med"
                .Joins("Medicoes").AddJoinCondition(.Joins("AprovacaoMedicao"), _AprovacaoMedicao.Parameters.CodMed_apmed, DAL.WhereParameter.Operand.Igual).JoinColumn = "Cod_med"
                .Joins("Medicoes").AddJoinCondition(.Joins("AprovacaoMedicao"), _AprovacaoMedicao.Parameters.CodCont_apmed, DAL.WhereParameter.Operand.Igual).JoinColumn = "Contrato_med"

                .Joins.Add("Contratos", DAL.JoinParameter.enumJoinType.INNER)
                .Joins("Contratos").AddJoinCondition(.Joins("Medicoes"), _Medicoes.Parameters.Empresa_med, DAL.WhereParameter.Operand.Igual).JoinColumn = "Empresa_cont"
                .Joins("Contratos").AddJoinCondition(.Joins("Medicoes"), _Medicoes.Parameters.Contrato_med, DAL.WhereParameter.Operand.Igual).JoinColumn = "Cod_cont"

                ' UsrLot and Departamentos are LEFT joins, so users without a department link
                ' still appear with null Cod_cad and Descr_cad.
                .Joins.Add("UsrLot", DAL.JoinParameter.enumJoinType.LEFT)
                .Joins("UsrLot").Login_usr.JoinColumn = "User_ul"

                .Joins.Add("Departamentos", DAL.JoinParameter.enumJoinType.LEFT)
                .Joins("Departamentos").AddJoinCondition(.Joins("UsrLot"), _UsrLot.Parameters.Depto_ul, DAL.WhereParameter.Operand.Igual).JoinColumn = "Cod_cad"

                ' fn_ListEmpObr turns the comma-separated empresaObra list into rows. The inner
                ' join keeps only contracts whose company and work appear in that list.
                .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", DAL.JoinParameter.enumJoinType.INNER, True)
                .Joins("EmpObras").AddJoinCondition(.Joins("Contratos"), _Contratos.Parameters.Empresa_cont, DAL.WhereParameter.Operand.Igual).JoinColumn = "Empresa"
                .Joins("EmpObras").AddJoinCondition(.Joins("Contratos"), _Contratos.Parameters.Obra_cont, DAL.WhereParameter.Operand.Igual).JoinColumn = "Obra"

                If Trim(empresaContrato) <> "" Then
                    ' The same function is used for contract codes: its Obra column is matched
                    ' against Cod_cont.
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaContrato, "'", "''") & "',',')", "EmpContrato", DAL.JoinParameter.enumJoinType.INNER, True)
                    .Joins("EmpContrato").AddJoinCondition(.Joins("Contratos"), _Contratos.Parameters.Empresa_cont, DAL.WhereParameter.Operand.Igual).JoinColumn = "Empresa"
                    .Joins("EmpContrato").AddJoinCondition(.Joins("Contratos"), _Contratos.Parameters.Cod_cont, DAL.WhereParameter.Operand.Igual).JoinColumn = "Obra"
                End If

                If Trim(codPessoasContratos) <> "" Then
                    wp = contratos.Where.TearOff.CodPes_cont
                    ' The IN list is written into the SQL as text. ListaDeNumeros first rebuilds
                    ' it from parsed integers.
                    wp.UseParameter = False
                    wp.Operator = DAL.WhereParameter.Operand.In
                    wp.Value = ListaDeNumeros(codPessoasContratos)
                    .Query.AddWhereParemeter(wp)
                End If

                If Trim(statusMed) <> "" Then
                    wp = medicoes.Where.TearOff.Status_med
                    wp.UseParameter = False
                    wp.Operator = DAL.WhereParameter.Operand.In
                    wp.Value = ListaDeNumeros(statusMed)
                    .Query.AddWhereParemeter(wp)
                End If

                If Trim(dataCadastroInicial) <> "" Then
                    wp = medicoes.Where.TearOff.DtCriacao_med
                    wp.UseParameter = False
                    wp.Operator = DAL.WhereParameter.Operand.MaiorIgual
                    ' Dates go in as quoted literals compared with DtCriacao_med. The database
                    ' interprets the string, so the format the caller passes must be one the
                    ' server reads as a date.
                    wp.Value = "'" & Replace(Trim(dataCadastroInicial), "'", "''") & "'"
                    .Query.AddWhereParemeter(wp)
                End If

                If Trim(dataCadastroFinal) <> "" Then
                    wp = medicoes.Where.TearOff.DtCriacao_med
                    wp.UseParameter = False
                    wp.Operator = DAL.WhereParameter.Operand.MenorIgual
                    wp.Value = "'" & Replace(Trim(dataCadastroFinal), "'", "''") & "'"
                    .Query.AddWhereParemeter(wp)
                End If

                ' The generated query is wrapped so ORDER BY Nome_usr applies to the whole
                ' distinct result.
                .loadDefaultView("SELECT * FROM(" & usuarios.Query.GenerateSQL("AND") & ") AS TAB ORDER BY Nome_usr")
            End With
            Return usuarios
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Splits on commas, trims and parses each piece as Long with invariant culture, then rejoins.
    ''' For example " 12, 7" becomes "12,7". An empty or non-numeric piece such as in "1,,2" throws
    ''' FormatException, and a value beyond Long throws OverflowException.
    ''' </summary>
    Private Shared Function ListaDeNumeros(valores As String) As String
        Return String.Join(",", valores.Split(","c).Select(Function(v) Long.Parse(Trim(v), Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)))
    End Function

    ''' <summary>
    ''' Builds one SQL text as a UNION of three active-user queries, then loads it ordered by name.
    ''' The first covers users of departments in per-department type-2 configurations. The second
    ''' covers users whose department and position appear in a value-band structure. The third
    ''' covers every active user when some company/work in the list has no type-2 configuration.
    ''' UNION removes rows repeated across branches.
    ''' </summary>
    Public Function ConsultarUsuariosAprovacoesPendentesMedicao(empresaObra As String) As Usuarios
        Dim usuarios As New Usuarios
        Dim aprovEmpresa As New AprovEmpresa
        Dim wp As WhereParameter
        Dim sql As New System.Text.StringBuilder
        Try

            ' Retornar todos os usuarios aprovadores associados a uma Empresa/Obra
            ' e com Aprovação na modalidade por Obra.

            With usuarios
                .Query.Distinct = True
                .Query.AddResultColumn("Login_usr")
                .Query.AddResultColumn("Nome_usr")
                .Query.AddResultColumn("Cod_cad")
                .Query.AddResultColumn("Descr_cad")

                .Joins.Add("UsrLot", DAL.JoinParameter.enumJoinType.INNER)
                .Joins("UsrLot").Login_usr.JoinColumn = "User_ul"

                .Joins.Add("AprovEmpDepartamento", DAL.JoinParameter.enumJoinType.INNER)
                .Joins("AprovEmpDepartamento").AddJoinCondition(.Joins("UsrLot"), _UsrLot.Parameters.Depto_ul, DAL.WhereParameter.Operand.Igual).JoinColumn = "CodDep_ApEmpDep"

                .Joins.Add("Departamentos", DAL.JoinParameter.enumJoinType.INNER)
                .Joins("Departamentos").AddJoinCondition(.Joins("AprovEmpDepartamento"), _AprovEmpDepartamento.Parameters.CodDep_ApEmpDep, DAL.WhereParameter.Operand.Igual).JoinColumn = "Cod_cad"

                .Joins.Add("AprovEmpresa", DAL.JoinParameter.enumJoinType.INNER)
                .Joins("AprovEmpresa").AddJoinCondition(.Joins("AprovEmpDepartamento"), _AprovEmpDepartamento.Parameters.Num_ApEmpDep, DAL.WhereParameter.Operand.Igual).JoinColumn = "Num_ApEmp"

                .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", DAL.JoinParameter.enumJoinType.INNER, True)
                .Joins("EmpObras").AddJoinCondition(.Joins("AprovEmpresa"), _AprovEmpresa.Parameters.Empresa_ApEmp, DAL.WhereParameter.Operand.Igual).JoinColumn = "Empresa"

                ' Every branch sets this filter, so the generated SQL ends in a WHERE clause that
                ' the appended text, which starts with AND, extends.
                .Where.Status_usr.Value = 0
                .Where.Status_usr.UseParameter = False

                wp = aprovEmpresa.Where.TearOff.Tipo_ApEmp
                wp.UseParameter = False
                wp.Operator = DAL.WhereParameter.Operand.Igual
                wp.Value = 2
                .Query.AddWhereParemeter(wp)

                ' COALESCE turns a null structure number into 0, so this branch takes only
                ' configurations without a value-band structure. The appended condition then
                ' accepts a configuration for the exact work, or a company-wide one (null work)
                ' when the work has no type-2 configuration of its own.
                .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, "COALESCE(NumEstruturaAprovacao_ApEmp,0)", Data.SqlDbType.Int, DAL.WhereParameter.Operand.In, 0)
            End With

            ' Adicionando usuarios da primeira estrutura de aprovação
            sql.AppendLine(usuarios.Query.GenerateSQL("AND") & vbNewLine & " AND ((AprovEmpresa.Obra_ApEmp = EmpObras.obra)
                    OR (AprovEmpresa.Obra_ApEmp Is NULL 
                   AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = EmpObras.empresa And ap2.Obra_ApEmp = EmpObras.obra And ap2.Tipo_ApEmp = AprovEmpresa.Tipo_ApEmp)))
                 UNION 
")

            ' A fresh builder is needed because the first query has already been captured as text;
            ' reusing the old one would add the next joins to it.
            usuarios = New Usuarios

            ' Adicionando usuarios da segunda estrutura de aprovação
            With usuarios
                .Query.Distinct = True
                .Query.AddResultColumn("Login_usr")
                .Query.AddResultColumn("Nome_usr")
                .Query.AddResultColumn("Cod_cad")
                .Query.AddResultColumn("Descr_cad")

                .Joins.Add("UsrLot", DAL.JoinParameter.enumJoinType.INNER)
                .Joins("UsrLot").Login_usr.JoinColumn = "User_ul"

                .Joins.Add("FaixaAprovDepartamento", DAL.JoinParameter.enumJoinType.INNER)
                .Joins("FaixaAprovDepartamento").AddJoinCondition(.Joins("UsrLot"), _UsrLot.Parameters.Depto_ul, DAL.WhereParameter.Operand.Igual).JoinColumn = "CodCadDepartamentos_fApDep"
                ' Both department and position of the user must match the band entry, unlike the
                ' first branch, which matches department only.
                .Joins("FaixaAprovDepartamento").AddJoinCondition(.Joins("UsrLot"), _UsrLot.Parameters.Cargo_ul, DAL.WhereParameter.Operand.Igual).JoinColumn = "CodCadCargos_fApDep"

                .Joins.Add("Departamentos", DAL.JoinParameter.enumJoinType.INNER)
                .Joins("Departamentos").AddJoinCondition(.Joins("FaixaAprovDepartamento"), _FaixaAprovDepartamento.Parameters.CodCadDepartamentos_fApDep, DAL.WhereParameter.Operand.Igual).JoinColumn = "Cod_cad"

                .Joins.Add("FaixaAprovacao", DAL.JoinParameter.enumJoinType.INNER)
                .Joins("FaixaAprovacao").AddJoinCondition(.Joins("FaixaAprovDepartamento"), _FaixaAprovDepartamento.Parameters.NumEstAp_fApDep, DAL.WhereParameter.Operand.Igual).JoinColumn = "NumEstAp_faixaAp"
                .Joins("FaixaAprovacao").AddJoinCondition(.Joins("FaixaAprovDepartamento"), _FaixaAprovDepartamento.Parameters.NumFaixaAp_fApDep, DAL.WhereParameter.Operand.Igual).JoinColumn = "Num_FaixaAp"

                .Joins.Add("AprovEmpresa", DAL.JoinParameter.enumJoinType.INNER)
                .Joins("AprovEmpresa").AddJoinCondition(.Joins("FaixaAprovacao"), _FaixaAprovacao.Parameters.NumEstAp_faixaAp, DAL.WhereParameter.Operand.Igual).JoinColumn = "NumEstruturaAprovacao_ApEmp"

                .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", DAL.JoinParameter.enumJoinType.INNER, True)
                .Joins("EmpObras").AddJoinCondition(.Joins("AprovEmpresa"), _AprovEmpresa.Parameters.Empresa_ApEmp, DAL.WhereParameter.Operand.Igual).JoinColumn = "Empresa"

                .Where.Status_usr.Value = 0
                .Where.Status_usr.UseParameter = False

                wp = aprovEmpresa.Where.TearOff.Tipo_ApEmp
                wp.UseParameter = False
                wp.Operator = DAL.WhereParameter.Operand.Igual
                wp.Value = 2
                .Query.AddWhereParemeter(wp)

                ' Only configurations that point to a value-band structure, the complement of the
                ' first branch.
                wp = aprovEmpresa.Where.TearOff.NumEstruturaAprovacao_ApEmp
                wp.UseParameter = False
                wp.Operator = DAL.WhereParameter.Operand.Maior
                wp.Value = 0
                .Query.AddWhereParemeter(wp)
            End With

            ' Adicionando usuarios da segunda estrutura de aprovação por faixa de valores.
            sql.AppendLine(vbNewLine & usuarios.Query.GenerateSQL("AND") & vbNewLine & " AND ((AprovEmpresa.Obra_ApEmp = EmpObras.obra)
                    OR (AprovEmpresa.Obra_ApEmp Is NULL 
                   AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = EmpObras.empresa And ap2.Obra_ApEmp = EmpObras.obra And ap2.Tipo_ApEmp = AprovEmpresa.Tipo_ApEmp)))
                 UNION 
")

            ' New builder again for the third branch; its SQL is appended last, without a trailing
            ' UNION.
            usuarios = New Usuarios

            ' Adicionando usuarios associados a empresa.
            With usuarios
                .Query.Distinct = True
                .Query.AddResultColumn("Login_usr")
                .Query.AddResultColumn("Nome_usr")
                .Query.AddResultColumn("Cod_cad")
                .Query.AddResultColumn("Descr_cad")

                ' LEFT joins keep users that have no department link.
                .Joins.Add("UsrLot", DAL.JoinParameter.enumJoinType.LEFT)
                .Joins("UsrLot").Login_usr.JoinColumn = "User_ul"

                .Joins.Add("Departamentos", DAL.JoinParameter.enumJoinType.LEFT)
                .Joins("Departamentos").AddJoinCondition(.Joins("UsrLot"), _UsrLot.Parameters.Depto_ul, DAL.WhereParameter.Operand.Igual).JoinColumn = "Cod_cad"

                .Where.Status_usr.Value = 0
                .Where.Status_usr.UseParameter = False
            End With

            ' The count subquery is above zero when at least one company/work from the list has
            ' neither its own type-2 configuration nor a company-wide one it can fall back to. For
            ' example, with pairs 1/A configured and 1/B not, the count is 1, so all active users
            ' are added.
            sql.AppendLine(usuarios.Query.GenerateSQL("AND") & vbNewLine & " AND (SELECT COUNT(1) 
                                      FROM (SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')) AS EmpresaObra 
                                      WHERE NOT EXISTS(SELECT NULL 
                                                         FROM AprovEmpresa 
                                                         WHERE Empresa_ApEmp = EmpresaObra.empresa
                                                          AND ((AprovEmpresa.Obra_ApEmp = obra)
                                                            OR (AprovEmpresa.Obra_ApEmp IS NULL
                                                           AND NOT EXISTS(SELECT NULL
                                                          FROM AprovEmpresa AS ap2
										                 WHERE ap2.Empresa_ApEmp = empresa
											               AND ap2.Obra_ApEmp = obra
											               AND ap2.Tipo_ApEmp = 2))) 
                                                          AND Tipo_ApEmp = 2)) > 0 ")

            ' UNION lets the outer query sort the combined rows by Nome_usr once.
            usuarios.loadDefaultView("SELECT * FROM(" & sql.ToString & ") AS TAB ORDER BY Nome_usr")
            Return usuarios
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Decides whether undoing approvals of a measurement is allowed. With origemDesaprovacao 0 the
    ''' answer is just the permission check. Otherwise, under sequence control, the last approver,
    ''' if he is also usuarioGravado, gets the result back untouched, and any other user falls back
    ''' to the permission. Every other path returns resultado without setting Sucesso.
    ''' </summary>
    Public Function VerificaNecessidadeExclusaoAprovacoesMedicao(empresa As Integer, obra As String, contrato As Integer,
                                                    medicao As Integer, usuarioLogado As String, usuarioGravado As String,
                                                    origemDesaprovacao As Byte) As ResultadoExecucao

        Dim gerAprov As New GerAprovacao
        Dim medicoes As New Medicoes
        Dim resultado As New ResultadoExecucao
        Dim gerMed = New GerMedicao
        Dim aprovMedicao = New AprovacaoMedicao
        Dim possuiPermissao As Boolean

        Try
            ' The permission is computed before any branch, so every path pays for this call.
            possuiPermissao = New GerPermissoes().UsuarioPossuiPermissao(usuarioLogado, empresa, obra, "OBUSUINATMEDICAO", EnumPermissaoUAU.Alteracao).TemPermissao

            ' Origin 0 skips every measurement and sequence check.
            If origemDesaprovacao = 0 Then

                resultado.Sucesso = possuiPermissao

            ElseIf gerAprov.VerificarEmpresaControlaSequenciaEstruturaAprovacao(empresa, 2, "").Sucesso Then

                Dim mostraRemoverDesaprovacaoPeloUltimoUsuarioAprovador As Boolean
                Dim podeDesfazerDesaprovacao As Boolean

                medicoes = gerMed.ConsultarMedicaoPorChave(empresa, contrato, medicao)

                ' The measurement must exist and have a status above 0; otherwise Sucesso is left
                ' unset.
                If medicoes.RowCount > 0 AndAlso medicoes.Status_med > 0 Then

                    aprovMedicao = gerMed.ConsultaAprovacaoMedicao(empresa, contrato, medicao)


                    ' With zero or one approval row the result is returned without setting
                    ' Sucesso.
                    If aprovMedicao.RowCount > 1 Then
                        ' The code reads UsrAprov_apmed after sorting by Num_apmed descending,
                        ' treating that row as the most recent approval.
                        aprovMedicao.Sort = "Num_apmed Desc"
                        ' Both logins are compared upper-cased, so "beto" matches "BETO".
                        mostraRemoverDesaprovacaoPeloUltimoUsuarioAprovador = aprovMedicao.UsrAprov_apmed.ToString.ToUpper = usuarioLogado.ToUpper
                        podeDesfazerDesaprovacao = mostraRemoverDesaprovacaoPeloUltimoUsuarioAprovador And (usuarioLogado.ToUpper = usuarioGravado.ToUpper)

                        ' Example: approvals Num 1 by ANA and Num 2 by BETO, with logged and
                        ' recorded user both "beto", returns early without consulting the
                        ' permission.
                        If podeDesfazerDesaprovacao Then
                            Return resultado
                        Else
                            resultado.Sucesso = possuiPermissao
                        End If
                    End If
                End If
            End If

            ' Also reached when the company has no sequence control, leaving Sucesso as the new
            ' ResultadoExecucao holds it.
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' There is nothing to release, so the disposing branch is empty and the call only records that
    ''' disposal happened.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub


    Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean).
        Dispose(True)
        ' Suppresses finalization, although this class declares no finalizer.
        GC.SuppressFinalize(Me)
    End Sub

End Class
