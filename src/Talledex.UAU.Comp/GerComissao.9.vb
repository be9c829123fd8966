' Builds and runs SQL for the commission module: it validates a requested status change on a
' commission control record, checks commission-to-work links and model eligibility for the
' AssistenteAntigo queries, lists excluded parcel types, walks a broker's hierarchy downward,
' lists sale models and assembles a broker's commission statement. Most methods build SQL text
' with String.Format or a StringBuilder and hand it to a repository's LoadFromSqlRepository or
' LoadSqlRecordset. RetornaConsultaModelosValidosAssistenteAntigo instead returns its SQL text
' without running it. ConsultarExtratoComissoesPorCorretor declares @CodPessoa and joins three
' sub-queries with UNION ALL, so each sub-query must use that variable and return the same columns
' in the same order. Each method's outer handler rethrows any exception unchanged.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.DirectoryServices
Imports System.Text
Imports System

Partial Public Class GerComissao

#Region "SALVAR"
    ''' <summary>
    ''' Returns an empty string when the change is allowed, or the first failing rule's message
    ''' otherwise. The checks run in a fixed order: user, company and work, person, then the status
    ''' transition. The user and permission checks run only when a login is supplied, so a null or
    ''' empty login skips them entirely.
    ''' </summary>
    Public Function ValidaAtualizarStatusComissao(ByVal codigoEmpresa As Short, ByVal codigoObra As String, ByVal numeroVenda As Integer, ByVal codigoPessoa As Integer, ByVal numeroComissao As Integer, ByVal status As Integer, ByVal login_usuario As String) As String

        Dim gerPermissao As New Comp.GerPermissoes

        Dim gerEmpresa As New Comp.GerEmpresas
        Dim gerObras As New Comp.GerObras
        Dim gerUsuarios As New Comp.GerUsuarios
        Dim gerPessoas As New Comp.GerPessoas

        Dim repoUsuarios As New Repositorio.Usuarios
        Dim repoEmpresa As New Repositorio.Empresas
        Dim repoObras As New Repositorio.Obras
        Dim repoPessoa As New Repositorio.Pessoas
        Dim repoControleComissao As New Repositorio.ControleComissao
        Dim retorno As String = String.Empty

        Try
            If Not String.IsNullOrEmpty(login_usuario) Then
                'Valida usuário
                repoUsuarios = gerUsuarios.ConsultarUsuariosAtivos(login_usuario.Trim())
                If String.IsNullOrEmpty(repoUsuarios.Login_usr) Then
                    retorno = "O usuário [" & login_usuario & "] não está cadastrado ou não está ativo no UAU."
                    Return retorno
                End If

                'Valida permissão do usuário
                If Not gerPermissao.PossuiPermissao(login_usuario, "FICONTCOMISS", EnumPermissaoUAU.Alteracao) Then
                    retorno = "O usuário de login [" & login_usuario & "] não possui permissão no programa [FICONTCOMISS] para alteração no controle de comissão."
                    Return retorno
                End If
            End If

            If Not IsNothing(codigoEmpresa) And Not String.IsNullOrEmpty(codigoObra) Then
                'Valida empresa
                repoEmpresa = gerEmpresa.ConsultarEmpresaChave(codigoEmpresa)
                ' Any failure while loading the work is swallowed and becomes Nothing. It then
                ' produces the same "no link with the work" message as a lookup that finds no
                ' rows.
                Try
                    repoObras = gerObras.ConsultarObraPorChave(codigoEmpresa, codigoObra)
                Catch ex As Exception
                    repoObras = Nothing
                End Try

                ' The company is tested before the work, so a missing company is reported even
                ' when the work lookup also failed.
                If IsNothing(repoEmpresa) Then
                    retorno = "A empresa de código [" & codigoEmpresa.ToString() & "] não foi encontrada."
                    Return retorno
                    'Valida obra
                ElseIf IsNothing(repoObras) OrElse repoObras.RowCount = 0 Then
                    retorno = "A empresa [" & codigoEmpresa.ToString() & "] não tem vinculo com a obra [" & codigoObra & "]."
                    Return retorno
                End If
            End If

            'Valida pessoa
            If Not IsNothing(codigoPessoa) Then
                ' Only active people count. A person who exists but is inactive gets the same
                ' message as one that does not exist.
                Dim repoPessoas As Repositorio.Pessoas = gerPessoas.ConsultarPessoasAtivaPorChave(codigoPessoa)

                If repoPessoas.RowCount = 0 Then
                    retorno = "A pessoa de código [" & codigoPessoa.ToString() & "] não foi encontrada ou não está ativa."
                    Return retorno
                End If
            End If

            ' Loads the control record for this seller, company, work, sale and commission. Its
            ' current Status_ctrc selects which target statuses are allowed below.
            repoControleComissao = ConsultarControleComissaoPorVendedorEmpresaObraVendaComissao(codigoPessoa, codigoEmpresa,
                                                                                                    numeroVenda, codigoObra,
                                                                                                    numeroComissao)

            ' Status 3 (Cancelada) is refused as a target whatever the current status is. Because
            ' of this, the Case branches never need to handle a target of 3.
            If status = 3 Then
                retorno = "Não é possível alterar status da comissão para [3 - Cancelada]."
                Return retorno
            End If

            ' Transition rules by current status: from 0, any target except 2; from 1, target 2 is
            ' refused only when GerarProcesso_ctrc is 1; from 2, only 1; from 3, nothing; from 4,
            ' only 0 or 1. Example: current 4 with target 2 fails the test below and returns the
            ' Bloqueada message.
            Select Case repoControleComissao.Status_ctrc
                Case 0
                    If status.Equals(2) Then
                        retorno = "Quando status da comissão é [0 - Não liberada], só é permitido alterar para status: [1 - Liberada] e [4 - Bloqueada]."
                        Return retorno
                    End If
                Case 1
                    If repoControleComissao.GerarProcesso_ctrc = 1 AndAlso status = 2 Then
                        retorno = "Quando o controle de comissão está marcado para gerar processo de pagamento e status da comissão é [1 - Liberada], só é permitido alterar para status: [0 - Não Liberada] e [4 - Bloqueada]."
                        Return retorno
                    End If
                Case 2
                    If Not status = 1 Then
                        retorno = "Quando status da comissão é [2 - Paga], só é permitido alterar para status: [1 - Liberada]."
                        Return retorno
                    End If
                Case 3
                    ' No Return here. The message is still returned, through the final Return
                    ' after the Select.
                    retorno = "Não é permitido alterar comissão que está com status [3 - Cancelada]."
                Case 4
                    ' Not binds more tightly than And, so this reads as (status <> 0) And (status
                    ' <> 1). It rejects every target except 0 and 1.
                    If Not status = 0 And Not status = 1 Then
                        retorno = "Quando status da comissão é [4 - BLoqueada], só é permitido alterar para status: [0 - Não liberada] e [1 - Liberada]."
                        Return retorno
                    End If
                ' Any stored status outside 0 to 4 stops the change, whatever the target is.
                Case Else
                    retorno = "Status da comissão é inválido."
                    Return retorno
            End Select

            Return retorno

        Catch ex As Exception

            Throw

        End Try

    End Function


#End Region


    ''' <summary>
    ''' Verifica se o vinculo existe
    ''' </summary>
    ''' <param name="numComissao">Modelo de comissão</param>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <returns>True se o objeto existir</returns>
    ''' <remarks></remarks>
    Public Function VerificarVinculoComissaoObra(ByVal numComissao As Integer, ByVal empresa As Integer, ByVal obra As String)
        ' The function declares no return type, so callers receive the Boolean result as Object.
        Try
            Dim repoComissaoObra As New Repositorio.ComissaoObra

            ' All three filters are set on the same Where object. Query.Load("AND") then loads
            ' only the rows matching commission, work and company together.
            repoComissaoObra.Where.NumCom_cob.Value = numComissao
            repoComissaoObra.Where.Obra_cob.Value = obra
            repoComissaoObra.Where.Empresa_cob.Value = empresa
            repoComissaoObra.Query.Load("AND")

            'Caso possua algum vinculo criado para a comissão informada
            Return repoComissaoObra.RowCount > 0

        Catch ex As Exception

            Throw

        End Try

    End Function


    ''' <summary>
    ''' Lists the parcel types marked to be disregarded in the calculation form of the given
    ''' commission, with each type's description and active flag. The path is commission, then form,
    ''' then parcel rows, then the distribution hierarchy.
    ''' </summary>
    Public Function ConsultaParcelasADeduzirComissao(ByVal numComissao As Integer) As Repositorio.ComissaoParcelasDesconsiderar
        Try

            Dim repoComissaoParcelasDesconsiderar As New Repositorio.ComissaoParcelasDesconsiderar
            ' The joins run from Comissao through ComissaoFormasCalculo to
            ' ComissaoParcelasDesconsiderar, plus Parcelas by type. The join to
            ' ComissaoDistribuicao adds CodHrq_cob, so each excluded type appears once for each
            ' distinct distribution hierarchy. DISTINCT removes the duplicates the joins would
            ' otherwise produce.
            Dim sql As String = _
            String.Format("SELECT DISTINCT cpd.Num_cpd, cpd.NumCfc_cpd, cpd.TipoPar_cpd, cpd.UsrCad_cpd, cpd.DataCad_cpd," & vbNewLine _
                                      & vbTab _
                                      & vbTab & "p.AtInat_par, p.Descricao_par" & ", cd.CodHrq_cob" & vbNewLine _
                    & "FROM   ComissaoParcelasDesconsiderar     AS cpd" & vbNewLine _
                    & vbTab _
                    & vbTab & "INNER JOIN Parcelas AS p" & vbNewLine _
                                      & vbTab _
                                      & vbTab & "ON  p.Tipo_par = cpd.TipoPar_cpd" & vbNewLine _
                              & "       INNER JOIN ComissaoFormasCalculo  AS cfc" & vbNewLine _
                              & "            ON  cfc.Num_cfc = cpd.NumCfc_cpd" & vbNewLine _
                              & "       INNER JOIN Comissao               AS c" & vbNewLine _
                              & "            ON  c.NumCfc_com = cfc.Num_cfc" & vbNewLine _
                              & "       INNER JOIN ComissaoDistribuicao AS cd" & vbNewLine _
                              & "       ON cd.NumCom_cob = c.Num_com       " & vbNewLine _
                    & "WHERE  c.Num_com =  {0} ",
                               numComissao)

            ' Nothing is passed as the parameter argument because the commission number is already
            ' written into the SQL text.
            repoComissaoParcelasDesconsiderar.LoadFromSqlRepository(sql, Nothing)

            Return repoComissaoParcelasDesconsiderar

        Catch ex As Exception

            Throw

        End Try

    End Function


    ''' <summary>
    ''' Returns True when the query finds no row that disqualifies the model. A row disqualifies it
    ''' when its form type is not 0, when a parcel's release form is outside 0 and 1, when it has no
    ''' ComissaoObra link, or, with the flag set, when the hierarchy is not multi-level.
    ''' Parcelamento and Hierarquia are inner joins, so a model with no rows in them also yields no
    ''' rows and is reported valid.
    ''' </summary>
    Public Function ModeloComissaoEhValidoAssistenteAntigo(ByVal numComissao As Integer, Optional ByVal NaoConsiderarMultinivelNao As Boolean? = True) As Boolean

        Try


            Dim repoComissao As New Repositorio.Comissao

            ' The WHERE clause is left with an open parenthesis around the OR group. It must be
            ' closed by one of the two branches below.
            Dim sql As String = String.Format("SELECT * FROM Comissao AS c" & vbNewLine _
                & vbTab & "INNER JOIN ComissaoFormasCalculo AS cfc" & vbNewLine _
                    & vbTab & vbTab & "ON cfc.Num_cfc = c.NumCfc_com" & vbNewLine _
                & vbTab & "INNER JOIN ComissaoParcelamento AS cp" & vbNewLine _
                    & vbTab & vbTab & "ON c.Num_com = cp.NumCom_cop" & vbNewLine _
                & vbTab & "INNER JOIN Hierarquia AS h" & vbNewLine _
                    & vbTab & vbTab & "ON h.Cod_hrq = cp.CodHrq_cop" & vbNewLine _
                & vbTab & "LEFT JOIN ComissaoObra" & vbNewLine _
                     & vbTab & vbTab & "ON  ComissaoObra.NumCom_cob = c.Num_com" & vbNewLine _
              & "WHERE c.Num_com = {0} " & vbNewLine _
                    & vbTab & "AND (cfc.Tipo_cfc <> 0 " & vbNewLine _
                    & vbTab & vbTab & "OR cp.FormaLiberacao_cop NOT IN (0,1) " & vbNewLine _
                    & vbTab & vbTab & "OR ComissaoObra.NumCom_cob IS NULL", numComissao)

            ' A nullable Boolean that is Nothing counts as False in an If, so passing Nothing
            ' drops the multi-level condition, just as False does.
            If NaoConsiderarMultinivelNao Then
                sql &= " OR h.MultiNiveis_hrq = 0)"
            Else
                sql &= ")"
            End If

            repoComissao.LoadFromSqlRepository(sql, Nothing)

            Return repoComissao.RowCount = 0

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Builds the query text for the models a seller may use on a company and work, optionally
    ''' restricted by sale date, and returns it without running it. The caller executes it. The
    ''' result has one row for each commission and hierarchy pair.
    ''' </summary>
    Public Function RetornaConsultaModelosValidosAssistenteAntigo(ByVal empresa As Short, ByVal obra As String, ByVal vendedor As Integer, ByVal dataVenda As String, Optional ByVal blnNaoConsiderarMultinivelNao As Boolean? = True) As String

        Try


            ' The derived table keeps, for each commission and hierarchy, only parcel plans whose
            ' highest FormaLiberacao_cop is below 2. Joining HierarquiaIntegrante on that
            ' hierarchy and filtering CodPes_hqi limits the result to hierarchies where the seller
            ' is a member. The work code has its quotes doubled before it goes into the literal,
            ' while company and seller are numeric.
            Dim sql As String = String.Format("SELECT Comissao.Num_com, Comissao.Descr_com, CodHrq_hqi" & vbNewLine _
                      & vbTab & "FROM   Comissao" & vbNewLine _
                      & vbTab & vbTab & "INNER JOIN ComissaoFormasCalculo  AS cfc" & vbNewLine _
                              & "            ON  cfc.Num_cfc = Comissao.NumCfc_com" & vbNewLine _
                              & "       INNER JOIN ComissaoObra" & vbNewLine _
                              & "            ON  ComissaoObra.NumCom_cob = Comissao.Num_com" & vbNewLine _
                      & vbTab & vbTab & "INNER JOIN (SELECT cp.NumCom_cop, cp.CodHrq_cop, Max(cp.FormaLiberacao_cop) FormaLiberacao_cop" & vbNewLine _
                    & vbTab & vbTab & "             FROM ComissaoParcelamento AS cp" & vbNewLine _
                    & vbTab & vbTab & "           GROUP by cp.NumCom_cop, CodHrq_cop HAVING Max(cp.FormaLiberacao_cop) < 2 ) as ComissaoParcelas" & vbNewLine _
                    & vbTab & vbTab & "           ON ComissaoParcelas.NumCom_cop = comissao.Num_com" & vbNewLine _
                      & vbTab & vbTab & "INNER JOIN HierarquiaIntegrante" & vbNewLine _
                              & "            ON  HierarquiaIntegrante.CodHrq_hqi = ComissaoParcelas.CodHrq_cop" & vbNewLine _
                      & vbTab & vbTab & "INNER JOIN Hierarquia AS h" & vbNewLine _
                    & vbTab & vbTab & "             ON h.Cod_hrq = ComissaoParcelas.CodHrq_cop" & vbNewLine _
              & "WHERE  (ComissaoObra.Empresa_cob = {0} AND ComissaoObra.Obra_cob = '{1}')" & vbTab & vbTab & vbTab & vbTab & vbNewLine _
                     & vbTab & vbTab & vbTab & vbTab & "AND (HierarquiaIntegrante.CodPes_hqi = {2})" & vbNewLine _
                      & vbTab & vbTab & "AND cfc.Tipo_cfc = 0 and Comissao.AtInat_com = 0", empresa, Replace(obra, "'", "''"), vendedor)
            'Não apresentar controle de comissão assistente CX 

            If blnNaoConsiderarMultinivelNao Then
                ' With the flag True, or by default, only multi-level hierarchies remain. When the
                ' flag is False or Nothing, this filter is not added.
                sql &= " and h.Multiniveis_hrq = 1"
            End If

            ' CDate parses the sale date text, so text that is not a valid date raises an
            ' exception here. A model matches when the date falls within its inclusive start and
            ' end range, or when it has neither date set.
            If Not String.IsNullOrEmpty(dataVenda) Then
                sql &= String.Format(" AND (({0} BETWEEN DataInicio_com AND DataTermino_com) ", MetodosGerais.FormatarDataBD(CDate(dataVenda), False))
                sql &= " OR (Datainicio_com IS NULL AND DataTermino_com IS NULL)) "
            End If

            ' GROUP BY has to be the last clause appended, after every optional filter. It also
            ' collapses duplicates the joins can produce, for example several ComissaoParcelamento
            ' rows for one pair.
            sql &= " GROUP BY Comissao.Num_com, Comissao.Descr_com, CodHrq_hqi "

            Return sql

        Catch ex As Exception

            Throw

        End Try

    End Function


    ''' <summary>
    ''' Consulta hierarquias do integrante corretor para baixo
    ''' </summary>
    ''' <param name="codigoCorretor"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultaHierarquiaAbaixoCorretor(ByVal codigoCorretor As Integer) As Recordset

        ' Uses a recursive CTE. The anchor takes the broker's own membership row in every
        ' hierarchy they belong to. Each recursive step then adds the members whose superior is a
        ' person already found within the same hierarchy.
        Dim builder As New System.Text.StringBuilder
        Dim repoControleComissao As New Repositorio.ControleComissao

        Try

            builder.AppendLine(" With HierarquiasCTE As ")
            builder.AppendLine("( ")
            builder.AppendLine("Select Pessoas.Cod_pes,")
            builder.AppendLine("Pessoas.Nome_pes,")
            builder.AppendLine("hi.CodHrq_hqi,")
            builder.AppendLine("NULL                     CodPesSuper_hqi")
            builder.AppendLine("From HierarquiaIntegrante As hi")
            builder.AppendLine("INNER Join Pessoas")
            builder.AppendLine("On  cod_pes = hi.CodPes_hqi")
            builder.AppendLine(String.Format(" WHERE  CodPes_hqi = {0} ", codigoCorretor))
            builder.AppendLine("UNION")
            builder.AppendLine("ALL")
            builder.AppendLine("Select Pessoas.Cod_pes,")
            builder.AppendLine("Pessoas.Nome_pes,")
            builder.AppendLine("hi.CodHrq_hqi,")
            builder.AppendLine("hi.CodPesSuper_hqi")
            builder.AppendLine("From HierarquiaIntegrante As hi")
            builder.AppendLine("INNER Join Pessoas")
            builder.AppendLine("On  cod_pes = hi.CodPes_hqi")
            builder.AppendLine("INNER Join HierarquiasCTE h")
            builder.AppendLine("On  hi.CodPesSuper_hqi = h.cod_pes")
            ' Matching on CodHrq_hqi as well keeps the walk inside one hierarchy. A person's
            ' subordinates in a different hierarchy are not pulled in through them.
            builder.AppendLine(" And hi.CodHrq_hqi = h.CodHrq_hqi")
            builder.AppendLine(" ) ")

            ' The broker appears in the result too. DISTINCT leaves one row per person, even when
            ' someone sits under the broker in several hierarchies.
            builder.AppendLine("Select DISTINCT cod_pes,")
            builder.AppendLine("      nome_pes")
            ' MAXRECURSION 0 lifts SQL Server's default limit of 100 recursion levels, so deep
            ' hierarchies are walked completely.
            builder.AppendLine(" From HierarquiasCTE Option(MAXRECURSION 0)  ")

            Return repoControleComissao.LoadSqlRecordset(builder.ToString(), Nothing, CommandTypeEnum.adCmdText)

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Consulta dados de modelos de venda
    ''' </summary>
    ''' <param name="empresaObra">Codigo de empresa e obra formatado no padrão "Empresa.Obra, Empresa.Obra"</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultaModeloVenda(ByVal empresaObra As String) As Recordset

        Dim builder As New System.Text.StringBuilder
        Dim repoControleComissao As New Repositorio.ControleComissao

        Try

            ' DISTINCT is needed because a sale model linked to several works would otherwise be
            ' returned once for each ModVenObr row.
            builder.AppendLine("SELECT Distinct ModeloVenda.* ")
            builder.AppendLine("From ModeloVenda")
            builder.AppendLine("     INNER Join ModVenObr ON ModeloVenda.Num_Mven = ModVenObr.NumMven_MvObr")
            ' When empresaObra is Nothing, no company or work filter is added, and every model
            ' with at least one work link is returned. Otherwise Fn_ListEmpObr turns the
            ' comma-separated list into Empresa and Obra columns, and the join keeps only the
            ' matching links. Quotes in the list are doubled first.
            If Not IsNothing(empresaObra) Then
                builder.AppendLine(String.Format("INNER Join Fn_ListEmpObr('{0}', ',') ON Empresa = ModVenObr.Empresa_MvObr", empresaObra.Replace("'", "''")))
                builder.AppendLine("                                                And Obra = ModVenObr.Obra_MvObr")
            End If
            builder.AppendLine("ORDER BY [Num_Mven] ASC")

            Return repoControleComissao.LoadSqlRecordset(builder.ToString(), Nothing, CommandTypeEnum.adCmdText)

        Catch ex As Exception

            Throw

        End Try

    End Function


    Public Function ConsultarExtratoComissoesPorCorretor(ByVal codigoCorretor As Integer, ByVal dataInicio As Nullable(Of Date), ByVal dataFim As Nullable(Of Date), Optional saldo As Nullable(Of Boolean) = False) As Recordset

        Dim builder As New System.Text.StringBuilder
        Dim repoControleComissao As New Repositorio.ControleComissao

        Try

            ' Append is used here rather than AppendLine. The DECLARE and SET end with a
            ' semicolon, so "Select * FROM (" can follow on the same line.
            builder.Append(String.Format("Declare @CodPessoa INT; Set @CodPessoa = {0};", codigoCorretor))
            builder.AppendLine("Select * FROM ( ")
            builder.AppendLine(ConsultarAdiantamentosCorretor(dataInicio, dataFim, saldo))

            builder.AppendLine("UNION ALL")
            builder.AppendLine(ConsultarComissoesCoretor(dataInicio, dataFim, saldo))

            builder.AppendLine("UNION ALL")
            builder.AppendLine(ConsultarAbatimentosCorretor(dataInicio, dataFim, saldo))
            builder.AppendLine(") As Extrato ")
            ' The CASE yields one of two constant strings, and 'Extrato.DataPrevista ASC' sorts
            ' before 'Extrato.DataPrevista DESC'. As a result, rows with a DataPrevista come
            ' first, ordered by date and then Tipo. Rows without one come last, and this includes
            ' every advance, because the advance query returns NULL there.
            builder.AppendLine("ORDER BY CASE WHEN Extrato.DataPrevista IS NULL THEN 'Extrato.DataPrevista DESC' ELSE 'Extrato.DataPrevista ASC' END, Extrato.DataPrevista, Extrato.Tipo  ")

            Return repoControleComissao.LoadSqlRecordset(builder.ToString(), Nothing, CommandTypeEnum.adCmdText)

        Catch ex As Exception

            Throw

        End Try


    End Function

    ''' <summary>
    ''' Consulta adiantamentos realizados para o corretor informado dentro do periodo solicitado
    ''' </summary>
    ''' <param name="dataInicio">data de inicio do periodo</param>
    ''' <param name="dataFim">data de fim do periodo</param>
    ''' <param name="saldo">Se true considera somente documentos do periodo base + saldo anterior, se false considera somente registros do periodo informado</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ConsultarAdiantamentosCorretor(ByVal dataInicio As Nullable(Of Date), ByVal dataFim As Nullable(Of Date), Optional saldo As Nullable(Of Boolean) = False) As String
        ' Returns a sub-query, not a complete statement. It relies on @CodPessoa being declared by
        ' the caller, and its 18 output columns must line up with the other parts of the UNION
        ' ALL.
        Dim builder As New System.Text.StringBuilder
        Try

            builder.AppendLine("Select Adiantamentos.Codigo, Adiantamentos.Nome, Adiantamentos.Tipo, Adiantamentos.Origem, Adiantamentos.Valor, ")
            ' The outer select replaces DataPrevista and DataPagamento with NULL, even though the
            ' inner select computes both from Data_adc.
            builder.AppendLine("    Adiantamentos.Saldo, NULL DataPrevista, NULL DataPagamento, Adiantamentos.Identificador, ")
            builder.AppendLine("    Adiantamentos.CodigoCliente, Adiantamentos.MotivoCancelamento, Adiantamentos.Empresa, Adiantamentos.Obra, ")
            builder.AppendLine("    Adiantamentos.Venda, Adiantamentos.TipoLancamento, Adiantamentos.NomeCliente, Adiantamentos.DescricaoEmpresa, Adiantamentos.DescricaoObra ")
            builder.AppendLine("FROM ( ")
            builder.AppendLine("    Select EmpresaProcPar_adc As Empresa, ObraProcParc_adc As Obra, NumVen_adc As Venda, NumProcPar_adc, CodPes_adc As Codigo, ")
            ' Valor is the advance minus the total already linked to it. Example: an advance of
            ' 1000 with links of 600 and 300 gives 100, while links of 600 and 400 give 0, and
            ' that advance is later dropped by the outer WHERE.
            builder.AppendLine("        Pessoas.nome_pes As Nome, (Valor_adc - ISNULL(ValorVinculado_vac, 0)) As Valor, ClienteVenda.nome_pes As NomeCliente, ClienteVenda.cod_pes As CodigoCliente, ")
            builder.AppendLine("        AdiantamentoComissao.Data_adc As DataPrevista, AdiantamentoComissao.Data_adc As DataPagamento, 'DÉBITO' AS Tipo, ")
            builder.AppendLine("        'ADIANTAMENTO' AS Origem, 0.0 AS Saldo, NULL AS MotivoCancelamento, 2 AS TipoLancamento, Empresas.Desc_emp AS DescricaoEmpresa, Obras.descr_obr" & vbTab & "AS DescricaoObra, ")
            ' Concatenates the identifiers of the sale's units as " | A | B" using FOR XML PATH.
            ' STUFF then deletes the one character at position 2, the first pipe, which gives "  A
            ' | B". UNION, rather than UNION ALL, merges items found in both ItensVenda and
            ' ItensRecebidas.
            builder.AppendLine("        Identificador = STUFF( ( ")
            builder.AppendLine("            SELECT ' | ' + Identificador_unid FROM UnidadePer AS UP ")
            builder.AppendLine("            INNER JOIN ( ")
            builder.AppendLine("                SELECT Empresa_itv, NumVend_Itv, Obra_Itv, Produto_Itv, CodPerson_Itv ")
            builder.AppendLine("                FROM   ItensVenda  ")
            builder.AppendLine("                UNION ")
            builder.AppendLine("                SELECT Empresa_itr, NumVend_Itr, Obra_Itr, Produto_Itr, CodPerson_Itr ")
            builder.AppendLine("                FROM   ItensRecebidas ")
            builder.AppendLine("            ) AS IV ")
            builder.AppendLine("            ON  IV.Empresa_itv = UP.Empresa_unid ")
            builder.AppendLine("            AND IV.Produto_Itv = UP.Prod_unid ")
            builder.AppendLine("            AND IV.CodPerson_Itv = UP.NumPer_unid ")
            builder.AppendLine("            WHERE  IV.Empresa_itv = VendasRecebidas.Empresa_vrec ")
            builder.AppendLine("            AND IV.NumVend_Itv = VendasRecebidas.Num_VRec ")
            builder.AppendLine("            AND IV.Obra_Itv = VendasRecebidas.Obra_VRec ")
            builder.AppendLine("        FOR XML PATH('')), 2, 1, '')")
            builder.AppendLine("    FROM AdiantamentoComissao ")
            builder.AppendLine("    INNER JOIN Pessoas ")
            builder.AppendLine("        ON  AdiantamentoComissao.CodPes_adc = Pessoas.cod_pes ")
            ' The sale and its client are left joins, so an advance without a matching sale still
            ' appears, with a null client and identifier. Company and work are inner joins, so an
            ' advance whose company or work has no match is left out.
            builder.AppendLine("    LEFT JOIN VendasRecebidas ")
            builder.AppendLine("        ON  VendasRecebidas.Empresa_Vrec = AdiantamentoComissao.EmpresaProcPar_adc ")
            builder.AppendLine("        AND VendasRecebidas.Obra_Vrec = AdiantamentoComissao.ObraProcParc_adc ")
            builder.AppendLine("        AND VendasRecebidas.Num_Vrec = AdiantamentoComissao.NumVen_adc ")
            builder.AppendLine("    LEFT JOIN Pessoas AS ClienteVenda ")
            builder.AppendLine("        ON  ClienteVenda.cod_pes = VendasRecebidas.Cliente_Vrec ")
            builder.AppendLine("    INNER JOIN Empresas ")
            builder.AppendLine("        ON Empresas.Codigo_emp = AdiantamentoComissao.EmpresaProcPar_adc ")
            builder.AppendLine("    INNER JOIN Obras ")
            builder.AppendLine("        ON Obras.cod_obr = AdiantamentoComissao.ObraProcParc_adc ")
            builder.AppendLine("        AND Obras.Empresa_obr = AdiantamentoComissao.EmpresaProcPar_adc ")
            ' The links are summed per advance before the join, which keeps one row per advance
            ' instead of one row per link.
            builder.AppendLine("    LEFT JOIN (SELECT NumAdc_vac,  SUM(ValorVinculado_vac) ValorVinculado_vac ")
            builder.AppendLine("        FROM VinculoAdiantamentoComissao GROUP BY NumAdc_vac) AS " & vbTab & "VinculoAdiantamentoComissao" & vbTab & " ")
            builder.AppendLine("        ON   VinculoAdiantamentoComissao.NumAdc_vac = AdiantamentoComissao.Num_adc ")
            builder.AppendLine("    WHERE  CodPes_adc = @CodPessoa ")

            ' Date filters. With saldo set, the filter keeps advances dated before the start, or
            ' undated, as the earlier balance, and the end date is ignored. Without saldo, both
            ' dates give an inclusive BETWEEN, a start alone gives dates strictly after it, and an
            ' end alone gives dates strictly before it. With no dates, there is no filter. A saldo
            ' of Nothing takes the non-saldo path.
            If Not IsNothing(dataInicio) AndAlso Not IsNothing(dataFim) Then
                If saldo Then
                    builder.AppendLine(String.Format("    AND ( AdiantamentoComissao.Data_adc < {0} OR AdiantamentoComissao.Data_adc IS NULL) ", MetodosGerais.FormatarDataBD(dataInicio.Value, False)))
                Else
                    builder.AppendLine(String.Format("    AND ( AdiantamentoComissao.Data_adc BETWEEN {0} AND {1} ) ", MetodosGerais.FormatarDataBD(dataInicio.Value, False), MetodosGerais.FormatarDataBD(dataFim.Value, False)))
                End If
            ElseIf Not IsNothing(dataInicio) Then
                If saldo Then
                    builder.AppendLine(String.Format("    AND ( AdiantamentoComissao.Data_adc < {0} OR AdiantamentoComissao.Data_adc IS NULL) ", MetodosGerais.FormatarDataBD(dataInicio.Value, False)))
                Else
                    builder.AppendLine(String.Format("    AND ( AdiantamentoComissao.Data_adc > {0} ) ", MetodosGerais.FormatarDataBD(dataInicio.Value, False)))
                End If
            ElseIf Not IsNothing(dataFim) Then
                If saldo Then
                    ' With only an end date, the earlier balance is measured up to that end date
                    ' rather than up to a start date.
                    builder.AppendLine(String.Format("    AND ( AdiantamentoComissao.Data_adc < {0} OR AdiantamentoComissao.Data_adc IS NULL) ", MetodosGerais.FormatarDataBD(dataFim.Value, False)))
                Else
                    builder.AppendLine(String.Format("    AND ( AdiantamentoComissao.Data_adc < {0} ) ", MetodosGerais.FormatarDataBD(dataFim.Value, False)))
                End If
            End If

            builder.AppendLine(") AS Adiantamentos ")
            ' Applied outside the derived table, where Valor is already net of linked amounts.
            ' Only advances with an unlinked remainder above zero reach the statement.
            builder.AppendLine(" WHERE valor > 0  ")
            Return builder.ToString()

        Catch ex As Exception

            Throw

        End Try

    End Function


End Class
