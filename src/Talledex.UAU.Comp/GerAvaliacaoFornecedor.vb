' Reads, validates, writes and deletes supplier evaluation records for a company, and builds the
' SQL text for the evaluation and pending-evaluation listings. Simple reads go through the
' AvalFornecedor repository's Where, Joins and Query.Load members. The larger listings, deletions
' and copies are composed as raw SQL and tied together by text keys such as "DADOS_PROC
' emp-obra-proc", "AVALIACAO ...", "MEDICOES ...", "AVALFOR num-forn-emp" and "QUALIFOR
' emp-pes-num". GravarDados is the write path: it finds an existing record, runs
' ValidarGravacaoDados and may copy the supplier's qualification into the company, then inserts
' with a number from GerarProximoNumero or alters the found row. The class keeps no fields, so
' every call starts from fresh repository objects.
#Region "Imports"

Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Repositorio.PesSGQ

#End Region

''' <summary>
''' ComClass exposes the public members to COM clients, which create the object through the public
''' parameterless constructor below.
''' </summary>
<ComClass()>
Public Class GerAvaliacaoFornecedor

    Public Sub New()
    End Sub

    ''' <summary>
    ''' sim is -1, the integer value VB gives True, and nao takes the default 0, so members compare
    ''' directly with Boolean values converted to integers.
    ''' </summary>
    Enum EnTestaQualificaFornecedorSGQ
        nao
        sim = -1
    End Enum

#Region "AvalFornecedor"

    ''' <summary>
    ''' Returns the evaluations of one supplier in one company whose Origem_AvalFor begins with the
    ''' given text, each row carrying the company description and the person name. GravarDados calls
    ''' this with a full "AVALIACAO ..." key, so any stored origin that merely starts with that key
    ''' also matches. For example, "AVALIACAO 1-OB01-7" would also return a row stored as "AVALIACAO
    ''' 1-OB01-7-42".
    ''' </summary>
    Public Function ConsultarDados(codigoFornecedor As Integer, codigoEmpresa As String, origem As String, Optional numeroAvaliacao As Long = -1) As Repositorio.AvalFornecedor
        Dim minhaColecao As New AvalFornecedor
        Try
            With minhaColecao
                .Query.AddResultColumn(.ColumnNames.Num_AvalFor)
                .Query.AddResultColumn(.ColumnNames.CodPes_AvalFor)
                .Query.AddResultColumn(.ColumnNames.DtFornec_AvalFor)
                .Query.AddResultColumn(.ColumnNames.Doc_AvalFor)
                .Query.AddResultColumn(.ColumnNames.Obs_AvalFor)
                .Query.AddResultColumn(.ColumnNames.Resp_AvalFor)
                .Query.AddResultColumn(.ColumnNames.NOtaMedia_AvalFor)
                .Query.AddResultColumn(.ColumnNames.UsrCad_AvalFor)
                .Query.AddResultColumn(.ColumnNames.DtCad_AvalFor)
                .Query.AddResultColumn(.ColumnNames.CodResp_AvalFor)
                .Query.AddResultColumn(.ColumnNames.Emp_AvalFor)
                .Query.AddResultColumn(.ColumnNames.Anexos_AvalFor)
                .Query.AddResultColumn(.ColumnNames.Origem_AvalFor)
                .Query.AddResultColumn(.ColumnNames.Entregue_AvalFor)
                .Query.AddResultColumn(.ColumnNames.Parcela_AvalFor)

                ' These two columns come from the joined tables, not from AvalFornecedor; they
                ' only resolve because of the joins declared next.
                .Query.AddResultColumn(Empresas.ColumnNames.Desc_emp)
                .Query.AddResultColumn(Pessoas.ColumnNames.Nome_pes)

                ' Left joins keep evaluations whose company or person row is missing; those rows
                ' come back with Desc_emp or Nome_pes as null instead of being dropped.
                .Joins.Add(AvalFornecedor.Joins_Enum.Empresas, JoinParameter.enumJoinType.LeftJoin)
                .Joins(AvalFornecedor.Joins_Enum.Empresas).Emp_AvalFor.JoinColumn = Empresas.ColumnNames.Codigo_emp

                .Joins.Add(AvalFornecedor.Joins_Enum.Pessoas, JoinParameter.enumJoinType.LeftJoin)
                .Joins(AvalFornecedor.Joins_Enum.Pessoas).CodPes_AvalFor.JoinColumn = Pessoas.ColumnNames.Cod_pes

                ' -1 is the "no number" default, so any value of 0 or more narrows the result to
                ' that single evaluation.
                If numeroAvaliacao > -1 Then
                    .Where.Num_AvalFor.Value = numeroAvaliacao
                End If
                .Where.Emp_AvalFor.Value = codigoEmpresa
                .Where.CodPes_AvalFor.Value = codigoFornecedor
                ' The origin filter uses LIKE with a trailing %, which turns it into a prefix
                ' match. Any % or _ already inside origem also acts as a wildcard.
                .Where.Origem_AvalFor.Operator = WhereParameter.Operand.Like
                .Where.Origem_AvalFor.Value = origem & "%"

                .Query.Load()
            End With
        Catch ex As Exception
            Throw
        End Try
        Return minhaColecao
    End Function

    ''' <summary>
    ''' Selects by supplier and origin only, with no company filter, so rows from every company can
    ''' come back. The LIKE operator gets no wildcard appended, so the match is exact unless the
    ''' caller puts % or _ into origem.
    ''' </summary>
    Public Function ConsultarAvalFornecedorPorOrigem(codigoFornecedor As Integer, origem As String) As AvalFornecedor
        Dim minhaColecao As New AvalFornecedor
        Try
            With minhaColecao
                .Where.CodPes_AvalFor.Value = codigoFornecedor
                .Where.Origem_AvalFor.Operator = WhereParameter.Operand.Like
                .Where.Origem_AvalFor.Value = origem

                .Query.Load()
            End With
        Catch ex As Exception
            Throw
        End Try
        Return minhaColecao
    End Function

    ''' <summary>
    ''' Builds and runs a query listing the supplier's processes in one company and obra that have
    ''' open parcels or payments and no evaluation yet. Each row carries a readable type label and
    ''' the two origin keys the evaluation screens use. When both dates are given, the list is also
    ''' limited by process date. Results are grouped, so one row remains per distinct process and
    ''' invoice.
    ''' </summary>
    Public Function ConsultarProcessosAvalFornecedor(codEmpresa As Long, codObra As String, codFornecedor As Integer, ByVal Optional dataInicial As String = "", ByVal Optional dataFinal As String = "") As Dados_Proc
        Dim minhaColecao As New Dados_Proc
        Dim strSql As New StringBuilder
        Try

            ' The inner query joins vwDadosProc to a union of Parc_Proc parcels (status other than
            ' 2) and grouped ContasPagas rows. Its Origem matches the key built by
            ' MontarChaveAvalFornProc, and Avaliacao adds the supplier code to that key. For
            ' company 1, obra OB01, process 7 and supplier 42, these are "DADOS_PROC 1-OB01-7" and
            ' "AVALIACAO 1-OB01-7-42". The outer NOT EXISTS drops a process as soon as any
            ' AvalFornecedor row has the same company, obra and process, whatever its supplier.
            ' The placeholders are {0} newline, {1} company, {2} obra with single quotes doubled
            ' so it stays inside its literal, and {3} supplier.
            strSql.AppendFormat(" SELECT TabProcessoAval.* {0}" &
                "        ,CASE CAST(TipoProc AS VARCHAR) {0}" &
                "              WHEN '0' THEN '0 - Cotação' {0}" &
                "              WHEN '1' THEN '1 - Processo de Pagamento' {0}" &
                "              WHEN '2' THEN '2 - Compra Rápida' {0}" &
                "              WHEN '3' THEN '3 - Processo Vinculado' {0}" &
                "              WHEN '4' THEN '4 - Processo Transporte' {0}" &
                "              WHEN '5' THEN '5 - Processo Interno' {0}" &
                "              WHEN '6' THEN '6 - Folha' {0}" &
                "              WHEN '7' THEN '7 - Medição' {0}" &
                "              WHEN '8' THEN '8 - Cotação sem Estoque' {0}" &
                "              WHEN '9' THEN '9 - Inicialização de Estoque' {0}" &
                "              WHEN '10' THEN '10 - Acomp. Entr. s/ Estoque' {0}" &
                "              WHEN '11' THEN '11 - Compra de Patrimônio' {0}" &
                "              WHEN '12' THEN '12 - Manutenção de Patrimônio' {0}" &
                "              WHEN '13' THEN '13 - Adiantamento de Caixa de Obra' {0}" &
                "              WHEN '14' THEN '14 - Repasse de Aluguel' {0}" &
                "              WHEN '15' THEN '15 - Comissão' {0}" &
                "              WHEN '16' THEN '16 - Retenção Contratual' {0}" &
                "              WHEN '17' THEN '17 - Distrato de Venda' {0}" &
                "              WHEN '18' THEN '18 - Módulo Folha de Pagamento' {0}" &
                "         END AS Tipo {0}" &
                "  FROM   ( {0}" &
                "             SELECT NumProc_dproc [Num_Processo] ,Empresa_dproc [Num_Empresa] ,Obra_dproc [Num_Obra] ,  CONVERT(VARCHAR(10), DataProc_dproc, 103) [Data], DataProc_dproc ,TipoProc_dproc [TipoProc] {0}" &
                "                   ,'DADOS_PROC ' + CAST(vwDadosProc.Empresa_dproc AS VARCHAR) + '-' + vwDadosProc.Obra_dproc + '-' + CAST(vwDadosProc.NumProc_dproc AS VARCHAR) AS Origem {0}" &
                "                   ,'AVALIACAO ' + CAST(vwDadosProc.Empresa_dproc AS VARCHAR) + '-' + vwDadosProc.Obra_dproc + '-' + CAST(vwDadosProc.NumProc_dproc AS VARCHAR) + '-' + CAST(vwDadosProc.CodForn_dproc AS VARCHAR) AS Avaliacao{0}" &
                "                   , NotaFiscal {0}" &
                "               FROM   vwDadosProc {0}" &
                "              INNER JOIN (  {0}" &
                "                             SELECT Empresa_proc AS Empresa ,Obra_Proc AS Obra ,Num_Proc AS Processo ,NumParc_Proc AS Parcela ,DocFiscal_Proc AS NotaFiscal {0}" &
                "                               FROM Parc_Proc  {0}" &
                "                              WHERE StatusParc_proc <> 2 {0}" &
                "                              UNION   {0}" &
                "                             SELECT Empresa_pag AS Empresa ,ObraProc_Pag AS Obra ,NumProc_Pag AS Processo ,NumParc_Pag AS Parcela ,NumFiscal_Pag AS NotaFiscal {0}" &
                "                               FROM ContasPagas {0}" &
                "                              GROUP BY Empresa_pag ,ObraProc_Pag ,NumProc_Pag ,NumParc_Pag ,NumFiscal_Pag {0}" &
                "                         ) AS Parcelas  {0}" &
                "                   ON  Parcelas.Empresa   = vwDadosProc.Empresa_dproc {0}" &
                "                 AND Parcelas.Obra        = vwDadosProc.Obra_dproc {0}" &
                "                 AND Parcelas.Processo    = vwDadosProc.NumProc_dproc {0}" &
                "     WHERE  vwDadosProc.Empresa_dproc     =  {1}  {0}" &
                "             AND vwDadosProc.Obra_dproc    = '{2}' {0}" &
                "             AND vwDadosProc.CodForn_dproc =  {3}  {0}" &
                "  ) AS TabProcessoAval {0}" &
                "  WHERE NOT EXISTS (SELECT 1 FROM AvalFornecedor {0}" &
                "                     WHERE Emp_AvalFor = TabProcessoAval.Num_Empresa {0}" &
                "                           AND CodObr_AvalFor = TabProcessoAval.Num_Obra {0}" &
                "                           AND ProcCont_AvalFor = TabProcessoAval.Num_Processo) {0} ", Environment.NewLine, codEmpresa, Replace(codObra, "'", "''"), codFornecedor)
            ' The filter applies only when both dates are non-empty. Each value is parsed with
            ' CDate under the current culture and rewritten month-first, so the SQL literal does
            ' not depend on the day/month order of the input.
            If dataInicial <> "" And dataFinal <> "" Then
                dataInicial = Format(CDate(dataInicial), "MM/dd/yyyy")
                dataFinal = Format(CDate(dataFinal), "MM/dd/yyyy")

                ' This text follows the NOT EXISTS clause, so it adds a condition to the outer
                ' WHERE. It compares the raw DataProc_dproc column, and BETWEEN includes both
                ' ends.
                strSql.AppendFormat("   AND TabProcessoAval.DataProc_dproc BETWEEN '{1}' AND '{2}' {0} ", Environment.NewLine, dataInicial, dataFinal)
            End If

            ' Grouping on every derived column collapses duplicate rows. The derived table does
            ' not select the parcel number, so several parcels of one process that share an
            ' invoice become a single row. Rows from the union that coincide also merge here.
            strSql.AppendFormat(" GROUP BY " & _
                    " Num_Processo " & _
                    ",Num_Empresa " & _
                    ",Num_Obra" & _
                    ", Data" & _
                    ", TipoProc" & _
                    ", Origem" & _
                    ", Avaliacao" & _
                    ", NotaFiscal " & _
                    ",DataProc_dproc")
            ' loadDefaultView executes the composed text; nothing is sent to the database before
            ' this call.
            minhaColecao.loadDefaultView(strSql.ToString())
        Catch ex As Exception
            Throw ex
        End Try

        Return minhaColecao
    End Function

    '*********************************************************************************
    'Função: ConsultarDadosGeraisAvalFornecedor
    'Data:  13/07/2015
    'Objetivo: Função destinada a retornar os dados da avaliação do fornecedor do pagamento
    '*********************************************************************************
    Public Function ConsultarDadosGeraisAvalFornecedor(pessoa As Integer, empresa As Short, chaveCont As String, modulo As String, verificaPessoa As Boolean, numAvalForn As Integer, Optional assistentePgto As Boolean = False) As String
        ' Only builds and returns SQL text; the caller runs it. The text selects the supplier's
        ' evaluations in one company whose origin equals chaveCont, and COALESCE makes a null
        ' origin equal an empty key.
        Dim strSql As New StringBuilder()
        Dim repDadosAvalFornecedor As New AvalFornecedor
        Try
            strSql.AppendFormat(String.Format("SELECT * FROM AvalFornecedor WHERE CodPes_AvalFor = {0} AND Emp_AvalFor = {1} AND COALESCE(Origem_AvalFor, '') = '{2}' ", pessoa, empresa, Replace(chaveCont, "'", "''")))
            ' Outside the SGQ module, only evaluations with Entregue_AvalFor = 0 are listed.
            If modulo <> "SGQ" Then
                strSql.AppendFormat("AND Entregue_AvalFor = 0")
            End If
            ' The evaluation number is added as a filter when verificaPessoa is set, when the key
            ' is empty, or when the call comes from the payment assistant. With an empty key, the
            ' origin test alone would match every evaluation without an origin.
            If verificaPessoa = True Or Len(chaveCont) = 0 Or assistentePgto Then
                strSql.AppendFormat(String.Format("AND Num_AvalFor = {0}", numAvalForn))
            End If
            strSql.AppendFormat(" ORDER BY Num_AvalFor")

            Return strSql.ToString()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the highest evaluation number for this company and supplier, or 0 when none exists.
    ''' This differs from GerarProximoNumero, which takes the maximum across the whole company.
    ''' </summary>
    Public Function ConsultarUltimoNumeroAvalForn(codEmp As String, fornecedor As Integer) As Integer
        Dim repDados As New AvalFornecedor
        Try
            With repDados
                .Aggregate.Num_AvalFor.Function = AggregateParameter.Func.Max
                .Aggregate.Num_AvalFor.Alias = "UltimaSequencia"

                .Where.Emp_AvalFor.Value = codEmp
                .Where.CodPes_AvalFor.Value = fornecedor

                .Query.Load()
                Dim ultimaSequencia As Integer = 0
                ' MAX over no rows yields NULL, which comes back as DBNull. The check keeps
                ' Integer.Parse from running on it, leaving the result at 0.
                If Not TypeOf .GetColumn("UltimaSequencia") Is DBNull Then
                    ultimaSequencia = Integer.Parse(.GetColumn("UltimaSequencia"))
                End If

                Return ultimaSequencia
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up by company, supplier and exact origin. It returns the loaded collection's
    ''' GetInfoData when any row matched; otherwise it returns the freshly created, unfilled
    ''' AvalFornecedorInfo, so callers must tell "found" from "empty" by its contents.
    ''' </summary>
    Public Function ConsultarAvalFornPorChave(empresa As Short, pessoa As Integer, chave As String) As AvalFornecedorInfo
        Dim minhaInfo As New AvalFornecedorInfo
        Dim minhaColecao As New AvalFornecedor

        Try
            With minhaColecao
                .Where.CodPes_AvalFor.Value = pessoa
                .Where.Emp_AvalFor.Value = empresa
                .Where.Origem_AvalFor.Value = chave
                .Query.Load()

                If minhaColecao.RowCount > 0 Then
                    minhaInfo = minhaColecao.GetInfoData
                End If
            End With
            Return minhaInfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The Using block disposes the repository right after the single insert, including when Insert
    ''' throws.
    ''' </summary>
    Private Sub InserirDados(infoDados As AvalFornecedorInfo)
        Try
            Using minhaColecao As New AvalFornecedor
                minhaColecao.Insert(infoDados)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as InserirDados, but calls Alter to update the existing row described by
    ''' infoDados.
    ''' </summary>
    Private Sub AlterarDados(infoDados As AvalFornecedorInfo)
        Try
            Using minhaColecao As New AvalFornecedor
                minhaColecao.Alter(infoDados)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Marks as delivered the undelivered evaluation found for this supplier and exact origin. No
    ''' company filter is passed, so the lookup spans every company. When nothing matches, the
    ''' method returns without changes.
    ''' </summary>
    Public Sub AlterarAvalFornMaterialEntregue(codFornecedor As Integer, origem As String)
        Dim repDadosAvalForn As New AvalFornecedorInfo
        Dim repDadosAvalFornColecao As New AvalFornecedor
        Try
            repDadosAvalFornColecao = ConsultarAvalFornMaterialNaoEntregue(codFornecedor, origem)
            'existe somente uma avaliação de processo do fornecedor
            If repDadosAvalFornColecao.RowCount > 0 Then
                repDadosAvalForn = repDadosAvalFornColecao.GetInfoData()
                ' Once this flag is true, the evaluation no longer satisfies
                ' ConsultarAvalFornMaterialNaoEntregue. It also stops counting in
                ' ConsultarAvalFornPorProcesso for advance-payment processes.
                repDadosAvalForn.Entregue_AvalFor = True

                ' Alter is called on the same collection that loaded the row, with the modified
                ' info object.
                repDadosAvalFornColecao.Alter(repDadosAvalForn)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns evaluations for the supplier and exact origin that still have Entregue_AvalFor = 0.
    ''' A company filter is added only when codEmpresa is 0 or more, since -1 is the default.
    ''' </summary>
    Public Function ConsultarAvalFornMaterialNaoEntregue(codFornecedor As Integer, origem As String, Optional codEmpresa As Integer = -1) As AvalFornecedor
        Dim minhaColecao As New AvalFornecedor
        Try
            With minhaColecao
                .Where.CodPes_AvalFor.Value = codFornecedor
                .Where.Origem_AvalFor.Value = origem
                .Where.Entregue_AvalFor.Value = 0

                If codEmpresa > -1 Then
                    .Where.Emp_AvalFor.Value = codEmpresa
                End If

                .Query.Load()
            End With
        Catch ex As Exception
            Throw
        End Try
        Return minhaColecao
    End Function

    ''' <summary>
    ''' Checks permission and business rules before a save, and normalizes infoDados in place, which
    ''' is why it is passed ByRef. Sucesso starts false and becomes true only after every check
    ''' passes. Each failure returns at once with its message.
    ''' </summary>
    Private Function ValidarGravacaoDados(ByRef infoDados As Repositorio.AvalFornecedorInfo, usuarioLogado As String, inclusao As Boolean,
                               repDadosPesq As AvalFornecedor) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim retornoValidacao As New ValidadePermissao
        Dim repDadosPerm As New GerPermissoes
        Try
            retorno.Sucesso = False

            'Valida se o usuário possui permissão para incluir/alterar este objeto
            retornoValidacao = repDadosPerm.UsuarioPossuiPermissao(usuarioLogado, "SQAVALIACFORNEC", IIf(inclusao, enumPermissaoUAU.Inclusao, enumPermissaoUAU.Alteracao))
            If retornoValidacao.TemPermissao = True Then
                'Validações que desejar efetuar
                If repDadosPesq.RowCount > 0 Then
                    ' Parcela_AvalFor on repDadosPesq reads the stored record. A record saved per
                    ' parcel cannot be resaved as a per-process evaluation; its existing
                    ' evaluations must be removed first.
                    If repDadosPesq.Parcela_AvalFor = True And infoDados.Parcela_AvalFor = False Then
                        retorno.AddMensagem("Para alterar a avaliação de parcela para processo, exclua as avaliações já gravadas!")
                        Return retorno
                    End If
                End If

                ' A per-parcel evaluation identifies its parcel by invoice, so an empty
                ' Doc_AvalFor is refused.
                If infoDados.Parcela_AvalFor = True Then
                    If String.IsNullOrEmpty(infoDados.Doc_AvalFor) Then
                        retorno.AddMensagem("O campo nota fiscal não pode ficar em branco!")
                        Return retorno
                    End If
                End If
            Else
                retorno.AddMensagem(retornoValidacao.MensValidacao)
                retorno.Sucesso = False
                Return retorno
            End If

            ' An empty obra code is stored as NULL rather than an empty string.
            If String.IsNullOrEmpty(infoDados.CodObr_AvalFor) Then
                infoDados.SetColumnNull(infoDados.ColumnNames.CodObr_AvalFor)
            End If

            ' Each of these three columns uses -1 to mean "not set" and is written as NULL. The
            ' IsNothing test skips columns that were never assigned, so their properties are not
            ' read when empty.
            If Not IsNothing(infoDados.GetValueColumn(infoDados.ColumnNames.ProcCont_AvalFor)) Then
                If infoDados.ProcCont_AvalFor = -1 Then infoDados.SetColumnNull(infoDados.ColumnNames.ProcCont_AvalFor)
            End If

            If Not IsNothing(infoDados.GetValueColumn(infoDados.ColumnNames.ParcMed_AvalFor)) Then
                If infoDados.ParcMed_AvalFor = -1 Then infoDados.SetColumnNull(infoDados.ColumnNames.ParcMed_AvalFor)
            End If

            If Not IsNothing(infoDados.GetValueColumn(infoDados.ColumnNames.Anexos_AvalFor)) Then
                If infoDados.Anexos_AvalFor = -1 Then infoDados.SetColumnNull(infoDados.ColumnNames.Anexos_AvalFor)
            End If

            retorno.Sucesso = True

            Return retorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Saves one evaluation. An origin starting with "AVALIACAO" is matched by prefix through
    ''' ConsultarDados; any other origin is matched by primary key (supplier, company, number). If
    ''' nothing is found, a new row is inserted; otherwise the found row is altered. The returned
    ''' result is the last check that ran: validation, then qualification duplication.
    ''' </summary>
    Public Function GravarDados(infoDados As Repositorio.AvalFornecedorInfo, usuarioLogado As String, inclusao As Boolean) As ResultadoExecucao
        Dim repDados As New AvalFornecedor
        Dim repDadosAvaliacao As New AvalFornecedor
        Try
            ' Mid is 1-based, so this reads the first 9 characters. "AVALIACAO 1-OB01-7-42" gives
            ' "AVALIACAO" and takes the prefix search.
            If Mid(infoDados.Origem_AvalFor, 1, 9) = "AVALIACAO" Then
                repDadosAvaliacao = ConsultarDados(infoDados.CodPes_AvalFor, infoDados.Emp_AvalFor, infoDados.Origem_AvalFor)
            Else
                repDadosAvaliacao.LoadByPrimaryKey(infoDados.CodPes_AvalFor, infoDados.Emp_AvalFor, infoDados.Num_AvalFor)
            End If

            'métodos/procedimentos que validam os dados que serão gravados. Caso não haja impedimentos, seguir com a gravação
            Dim retornoValidacao = ValidarGravacaoDados(infoDados, usuarioLogado, inclusao, repDadosAvaliacao)
            ' The duplication check runs only after validation succeeds. If duplication fails, its
            ' result is returned and nothing is written.
            If retornoValidacao.Sucesso Then
                retornoValidacao = VerificarNecessidadeDuplicarQualificacaoQuestionarioDeFornecedorPorEmpresa(infoDados.Emp_AvalFor, infoDados.CodPes_AvalFor)

                If retornoValidacao.Sucesso Then
                    ' For a new row, the creator and creation date (today, with the time part
                    ' dropped) are set here. The number comes from GerarProximoNumero, which
                    ' counts across the whole company and not per supplier.
                    If repDadosAvaliacao.RowCount = 0 Then
                        infoDados.UsrCad_AvalFor = usuarioLogado
                        infoDados.DtCad_AvalFor = Date.Now.Date
                        infoDados.Num_AvalFor = GerarProximoNumero(infoDados.Emp_AvalFor)
                        'Função que insere o registro no banco de dados
                        InserirDados(infoDados)
                    Else
                        ' On update, the number and creation fields are copied from the stored
                        ' row, so values sent by the caller for those fields are replaced. Only
                        ' the alteration user and date are taken from this call.
                        infoDados.DtAltAvalFor = Date.Now.Date
                        infoDados.UsrAltAvalFor = usuarioLogado

                        infoDados.Num_AvalFor = repDadosAvaliacao.Num_AvalFor
                        infoDados.UsrCad_AvalFor = repDadosAvaliacao.UsrCad_AvalFor
                        infoDados.DtCad_AvalFor = repDadosAvaliacao.DtCad_AvalFor

                        'Função que altera os dados da avaliação no banco de dados
                        AlterarDados(infoDados)
                    End If
                End If
            End If
            Return retornoValidacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes the questionnaire answers, then the questionnaire, then the evaluation, all keyed by
    ''' "AVALFOR num-forn-emp". Number 3, supplier 42 and company 1 give "AVALFOR 3-42-1". AndAlso
    ''' stops at the first failed step, so later parts are kept. Because retorno starts
    ''' unsuccessful, any failure adds the support message.
    ''' </summary>
    Public Function ExcluirAvaliacaoFornecedorEDependencias(codEmpresa As Integer, codFornecedor As Integer, numAvalFor As Integer) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim repQuest As New GerQuestionario
        Try
            retorno.Sucesso = False
            Dim identQuest As String = String.Format("AVALFOR {0}-{1}-{2}", numAvalFor, codFornecedor, codEmpresa)
            If repQuest.ExcluirRespostasPorIdentificador(identQuest).Sucesso AndAlso repQuest.ExcluirQuestionarioPorIdentificador(identQuest).Sucesso Then
                retorno = ExcluirDados(codFornecedor, codEmpresa, numAvalFor)
            End If
            If Not retorno.Sucesso Then
                retorno.AddMensagem("Ocorreu uma falha na exclusão da avaliação desse fornecedor. Tente novamente e caso persista, entre em contato com o suporte.")
            End If
            Return retorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Parameters follow the primary key order (person, company, number) also used by
    ''' LoadByPrimaryKey in GravarDados. An exception from Delete propagates, so Sucesso is true
    ''' only when Delete returns normally.
    ''' </summary>
    Public Function ExcluirDados(Pessoa As Integer, Empresa As Short, Numero As Integer) As ResultadoExecucao
        Dim repDados As New AvalFornecedor
        Dim retorno As New ResultadoExecucao
        Try
            retorno.Sucesso = False

            'Função que deleta a avaliação do fornecedor no banco de dados
            repDados.Delete(Pessoa, Empresa, Numero)

            retorno.Sucesso = True

            Return retorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '----------------------------------------------------------------------------------------
    '  Data:   17/01/2010
    '  Módulo: SGQ – Pessoas
    '  Função que monta a consulta da lista que aparece na tela de 
    '   Avaliação de fornecedores não avaliados.
    '----------------------------------------------------------------------------------------
    Public Function MontaConsultaPendenteAvaliacaoFornecedor(ListaEmpresa As String, SistemaVinc As Boolean, FornecedorQualificado As Boolean, Optional SemCategoria As Boolean = False, Optional ListaCategoria As String = "", Optional DataInicial As String = "", Optional DataFinal As String = "") As String
        Try
            Dim fconsulta = String.Empty
            ' The date filter is used only when both values are non-empty and neither is the
            ' literal text NULL. The values are later inserted unquoted, so the caller must pass
            ' ready SQL date literals.
            Dim consultarPorData As Boolean = IIf(DataInicial.Trim() <> "" And DataInicial.Trim() <> "NULL" And DataFinal.Trim() <> "" And DataFinal.Trim() <> "NULL", True, False)

            ' The outer query lists active persons per company from PesSGQ and Pessoas, with the
            ' company description. DISTINCT plus the constant ITEM column returns one row per
            ' company and person, however many pending invoices match.
            fconsulta = " SELECT DISTINCT" &
                        " Emp_pes,Desc_Emp," &
                        " Pessoas.cod_pes, nome_pes, QualiFor_pes, Anexos_pes, " &
                        "'A' AS ITEM" &
                        " FROM   PesSGQ" &
                        " INNER JOIN Pessoas ON  PesSGQ.CodPessoas_pes = Pessoas.cod_pes" &
                        " LEFT JOIN Empresas ON  PesSGQ.Emp_pes = Empresas.Codigo_Emp"

            'junções para filtro de categorias
            If ListaCategoria <> "" Then
                ' The RIGHT JOIN to PesCateg is added only when filtering by category. It works
                ' together with the CodCat_cp condition appended near the end.
                fconsulta &= " RIGHT JOIN PesCateg ON Pessoas.cod_pes = PesCateg.CodPes_cp"
            End If

            'join com tabela temporária, que contém somente fornecedores que possuem processos de 
            'materiais (insumos/composições) controlados pelo SGQ
            fconsulta &= " INNER JOIN ( " &
                        "SELECT DISTINCT " &
                        "VwProcessos.Empresa_proc, " &
                        "VwProcessos.Obra_Proc, " &
                        "VwProcessos.Num_Proc, " &
                        "VwProcessos.NumParc_Proc, " &
                        "VwProcessos.StatusParc_proc, COALESCE(Dados_Proc.CodForn_Proc, ContasPagas.CodForn_Pag) AS CodForn"

            fconsulta = fconsulta & " ,COALESCE(Parc_proc.DocFiscal_Proc, ContasPagas.NumFiscal_Pag) AS NotaFiscal"


            fconsulta = fconsulta & " FROM   VwProcessos"
            fconsulta = fconsulta & " LEFT JOIN Dados_Proc ON  " & _
                                    "Dados_Proc.Empresa_proc = VwProcessos.Empresa_proc AND " & _
                                    "Dados_Proc.Obra_Proc = VwProcessos.Obra_Proc AND " & _
                                    "Dados_Proc.Num_Proc =  VwProcessos.Num_Proc"
            fconsulta = fconsulta & " LEFT JOIN ContasPagas " & _
                                    " ON  Empresa_pag = VwProcessos.Empresa_proc AND " & _
                                    "ObraProc_Pag = VwProcessos.Obra_Proc AND " & _
                                    "VwProcessos.Num_Proc =  NumProc_Pag"

            fconsulta = fconsulta & " LEFT JOIN Parc_Proc ON " & _
            "Parc_Proc.Empresa_proc = VwProcessos.Empresa_proc AND " &
            "Parc_Proc.Obra_Proc = VwProcessos.Obra_Proc AND " & _
            "Parc_Proc.Num_Proc = VwProcessos.Num_Proc AND " & _
            "Parc_Proc.StatusParc_proc <> 2"

            ' This left join on company, supplier and invoice number acts with the IS NULL
            ' condition below as an anti-join. It keeps only invoices that have no evaluation.
            fconsulta = fconsulta & " LEFT JOIN AvalFornecedor ON " & _
                    " VwProcessos.Empresa_proc = AvalFornecedor.Emp_AvalFor AND " & _
                    "COALESCE(Dados_Proc.CodForn_Proc, ContasPagas.CodForn_Pag) = AvalFornecedor.CodPes_AvalFor AND " & _
                    "COALESCE(Parc_proc.DocFiscal_Proc, ContasPagas.NumFiscal_Pag) = AvalFornecedor.doc_avalfor"

            'join na tabela de composições e insumos para voltar somente 
            'processos com itens que são controlados pelo SGQ
            fconsulta = fconsulta & " LEFT JOIN ComposicoesSGQ ON  CodItem_Proc = ComposicoesSGQ.codComp_comp AND ComposicoesSGQ.Controlar_Comp = 1"
            fconsulta = fconsulta & " LEFT JOIN InsumosSGQ ON  CodItem_Proc = InsumosSGQ.codInsumo_ins AND InsumosSGQ.Controlar_ins = 1"

            ' ListaEmpresa is pasted into IN (...) as given, so it must be a comma-separated list
            ' such as 1,2. It is used again below for Codigo_emp and Emp_pes.
            fconsulta = fconsulta & String.Format(" WHERE VwProcessos.Empresa_proc in ({0})" & _
                                    " AND AvalFornecedor.Num_AvalFor IS NULL " & _
                                    " AND COALESCE(InsumosSGQ.Controlar_ins, ComposicoesSGQ.Controlar_Comp) = 1 ", ListaEmpresa)


            fconsulta = fconsulta & " ) AS Pendencias ON Emp_pes = pendencias.Empresa_proc AND Pessoas.cod_pes = CodForn"

            'Filtra por data
            If consultarPorData Then
                ' With dates, a pending invoice must also exist in NotasFiscaisEnt for the same
                ' company, person and invoice number, with its entry date inside the range.
                fconsulta = fconsulta & String.Format(" INNER JOIN NotasFiscaisEnt nfe ON nfe.Empresa_nfe = PesSGQ.Emp_pes " &
                                                                "AND nfe.CodPes_nfe = Pessoas.cod_pes AND nfe.NumNfAux_nfe = Pendencias.NotaFiscal AND nfe.DataSaiEnt_nfe BETWEEN {0} AND {1}", DataInicial, DataFinal)
            End If

            ' atInat_pes = 0 keeps only active persons, and companies are limited to the same list
            ' used inside Pendencias.
            fconsulta = fconsulta & " " & _
                                    " WHERE  atInat_pes = 0" & _
                                    String.Format(" AND  Codigo_emp IN ({0})", ListaEmpresa)


            'Se se trata de empresa que utiliza sistema de gestão vinculado, 
            '	mostrar somente fornecedores da obra/empresa logada
            '	(fornecedores de sede estão cadastrados como empresa 0, 
            '		portanto este filtro é aplicado por empresa, não por obra)
            If SistemaVinc Then
                ' With a linked management system, only PesSGQ rows flagged as suppliers in the
                ' listed companies remain. When FornecedorQualificado is set, Audi_pes = 1 is also
                ' required.
                fconsulta = fconsulta & String.Format("  AND PesSGQ.Emp_pes IN ({0}) " &
                                                      "AND PesSGQ.Fornecedor_pes = 1", ListaEmpresa)

                If FornecedorQualificado Then
                    fconsulta = fconsulta & " AND PesSGQ.Audi_pes = 1"
                End If

            End If

            'Filtrar por categoria
            If SemCategoria Then
                ' SemCategoria keeps only persons with no PesCateg row at all. Combined with
                ' ListaCategoria, it would exclude every person the category join keeps.
                fconsulta = fconsulta & " AND Pessoas.cod_pes NOT IN (SELECT CodPes_cp FROM PesCateg)"
            End If
            If ListaCategoria <> "" Then
                fconsulta = fconsulta & String.Format(" AND PesCateg.CodCat_cp IN ({0}) AND PesSGQ.Fornecedor_pes = 1", ListaCategoria)
            End If

            ' Assigning to the function name sets the return value.
            fconsulta = fconsulta & " ORDER BY cod_pes, Emp_pes"

            MontaConsultaPendenteAvaliacaoFornecedor = fconsulta
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the company's highest Num_AvalFor plus 1, across all suppliers, or 1 when the
    ''' company has none. A company whose maximum is 41 gets 42.
    ''' </summary>
    Public Function GerarProximoNumero(codigo As String) As Integer
        Dim col As New AvalFornecedor
        GerarProximoNumero = 0
        Try
            With col
                .Aggregate.Num_AvalFor.Function = AggregateParameter.Func.Max
                .Aggregate.Num_AvalFor.Alias = "UltimoNumero"
                .Where.Emp_AvalFor.Value = codigo
                .Query.Load()
                GerarProximoNumero = 1
                ' MAX over an empty set arrives as DBNull, which leaves the starting value of 1 in
                ' place.
                If Not TypeOf .GetColumn("UltimoNumero") Is DBNull Then
                    GerarProximoNumero = Integer.Parse(.GetColumn("UltimoNumero")) + 1
                End If
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes questionnaire answers and questionnaires whose identifier names this supplier but
    ''' whose "AVALFOR num-forn-emp" key matches no AvalFornecedor row. Answers are deleted first,
    ''' then questionnaires. The two statements run separately and outside a transaction.
    ''' </summary>
    Public Function ExcluirQuestionarioSemAvalForn(fornecedor As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim repQuestionario As New Questionario
        Dim repRespostas As New RespostasQuest
        Dim sql As New StringBuilder

        Try
            ' The pattern 'AVALFOR%-42-%' for supplier 42 matches "AVALFOR 3-42-1" but not
            ' "AVALFOR 3-142-1", because a dash must come right before the supplier code.
            sql.Append(String.Format("DELETE RespostasQuest FROM RespostasQuest 
                            LEFT JOIN Questionario ON questionario.Identificador_Quest = RespostasQuest.IdentQuest_Resp
                            LEFT JOIN AvalFornecedor ON questionario.Identificador_Quest = 'AVALFOR ' + CAST(Num_AvalFor AS VARCHAR) + '-' + CAST(CodPes_AvalFor AS VARCHAR) + '-' +  CAST(Emp_AvalFor AS VARCHAR) 
                           WHERE IdentQuest_Resp LIKE ('AVALFOR%-{0}-%')
                             AND AvalFornecedor.Num_AvalFor IS NULL", fornecedor))

            repRespostas.ExecuteSql(sql.ToString())
            sql.Clear()

            sql.Append(String.Format("DELETE Questionario FROM Questionario
                            LEFT JOIN AvalFornecedor ON Questionario.Identificador_Quest = 'AVALFOR ' + CAST(Num_AvalFor AS VARCHAR) + '-' + CAST(CodPes_AvalFor AS VARCHAR) + '-' +  CAST(Emp_AvalFor AS VARCHAR) 
                           WHERE Identificador_Quest LIKE ('AVALFOR%-{0}-%')
                             AND AvalFornecedor.Num_AvalFor IS NULL", fornecedor))

            repQuestionario.ExecuteSql(sql.ToString())

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Success unless duplication runs and fails. Duplication happens only when the general setting
    ''' wvincdupquestqualiforn equals "Sim" exactly, case included, and the supplier has no
    ''' supplier-flagged PesSGQ row in this company. The Audi_pes test is switched off for that
    ''' lookup.
    ''' </summary>
    Public Function VerificarNecessidadeDuplicarQualificacaoQuestionarioDeFornecedorPorEmpresa(empresa As Integer, fornecedor As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim repConfig As New GerConfiguracoesUAU

        Try
            resultado.Sucesso = True

            If repConfig.ConsultarConfigGerais("ConfGeral", "wvincdupquestqualiforn", "-1").Equals("Sim") _
                AndAlso Not FornecedorParametrizadoParaSolicitarAvaliacao(empresa, fornecedor, False) Then
                resultado = DuplicarQualificacaoQuestionarioDeFornecedorPorEmpresa(empresa, fornecedor)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the supplier's most recent qualification from another company into the target company
    ''' inside one thread transaction. The copy covers PesSGQ, both qualification tables,
    ''' references, the questionnaire and its answers. Qualification numbers are kept, and only the
    ''' company part changes. If the lookup returns no row, nothing is written and the method still
    ''' reports success.
    ''' </summary>
    Public Function DuplicarQualificacaoQuestionarioDeFornecedorPorEmpresa(empresa As Integer, fornecedor As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim repQuestionario As New Questionario
        Dim sql As New StringBuilder
        Dim transaction As TransactionMgr = Nothing

        transaction = TransactionMgr.ThreadTransactionMgr()

        Try
            '1. Buscar última sequência de qualificação da pessoa/fornecedor
            sql.Append(String.Format("SELECT Emp_pes, CodPessoas_pes, COALESCE(MAX(NumQuali), 0) As Num_Quali
                          FROM(SELECT Emp_pes, MAX(Num_Quali) As NumQuali, PesSGQ.CodPessoas_pes 
                               FROM PesSGQ
                               LEFT JOIN QualificaFornecedor ON Emp_Quali = Emp_pes And CodPes_Quali = CodPessoas_pes
                               LEFT JOIN Questionario ON Identificador_Quest = 'QUALIFOR ' + CAST(Emp_pes AS varchar) + '-' + CAST(CodPessoas_pes AS varchar) + '-' + CAST(Num_Quali AS varchar)
                               LEFT JOIN RespostasQuest ON IdentQuest_Resp  = 'QUALIFOR ' + CAST(Emp_pes AS varchar) + '-' + CAST(CodPessoas_pes AS varchar) + '-' + CAST(Num_Quali AS varchar)
                               WHERE CodPessoas_pes = {0}
                               AND Fornecedor_pes = 1 
                               GROUP BY Emp_pes, CodPessoas_pes) AS TabAux
                          LEFT JOIN QualificaFornecedor AS QualiFor ON QualiFor.Emp_Quali = TabAux.Emp_pes AND QualiFor.CodPes_Quali = TabAux.CodPessoas_pes
                          AND QualiFor.Num_Quali = TabAux.NumQuali
                          LEFT JOIN Questionario ON Identificador_Quest = 'QUALIFOR ' + CAST(Emp_pes AS varchar) + '-' + CAST(CodPessoas_pes AS varchar) + '-' + CAST(Num_Quali AS varchar)
                          GROUP BY Emp_pes, CodPessoas_pes, NumQuali, QualiFor.DataQuali_Quali, Questionario.DataCad_Quest 
                          ORDER BY ISNULL(QualiFor.DataQuali_Quali, Questionario.DataCad_Quest) DESC, DataCad_Quest DESC, CodPessoas_pes DESC, NumQuali DESC", fornecedor))

            repQuestionario.CarregarConsulta(sql.ToString())


            If Not repQuestionario.DefaultView.EOF Then

                Dim repPesSgq As New PesSGQ
                Dim repQuaforrere As New QualiForReferencia
                Dim repQuali As New QualificaFornecedor
                Dim repQualiFor As New QualificacaoFornecedor
                Dim repQuest As New Questionario
                Dim repRespostas As New RespostasQuest

                transaction.BeginTransaction()



                '1 - PesSGQ.(Insert)
                sql.Clear()
                ' Each insert copies rows from the source company (Emp_pes of the lookup) into the
                ' target company. If the source number is 0, this PesSGQ insert still adds a row,
                ' while the qualification inserts select nothing.
                sql.Append(String.Format("INSERT INTO PesSGQ (CodPessoas_pes, QualiFor_pes, Audi_pes, Emp_pes, Funcionario_Pes, Cliente_pes, Fornecedor_pes)
                              SELECT CodPessoas_pes, QualiFor_pes, Audi_pes, {0}, Funcionario_Pes, Cliente_pes, Fornecedor_pes
                              FROM   PesSGQ
                              WHERE  Emp_pes = {1}
                              AND    CodPessoas_pes = {2} ", empresa, repQuestionario.GetColumn("Emp_pes"), fornecedor))

                repPesSgq.ExecuteSql(sql.ToString())
                sql.Clear()


                '2 – QUALIFICAFORNECEDOR
                sql.Append(String.Format("INSERT INTO QualificaFornecedor (Num_Quali, CodPes_Quali, Emp_Quali, NumQuest_Quali, Status_Quali, DataQuali_Quali, UsrQuali_Quali, DataDesQuali_Quali, UsrDesQuali_Quali, Anexos_Quali)
                              SELECT TOP 1 Num_Quali, CodPes_Quali, {0}, NumQuest_Quali, Status_Quali, DataQuali_Quali, UsrQuali_Quali, DataDesQuali_Quali, UsrDesQuali_Quali, Anexos_Quali
                              FROM   QualificaFornecedor
                              WHERE  Emp_quali = {1}
                              AND    CodPes_quali = {2}
                              AND    Num_quali = {3} 
                              ORDER BY Num_quali DESC ", empresa, repQuestionario.GetColumn("Emp_pes"), fornecedor, repQuestionario.GetColumn("Num_Quali")))

                repQuali.ExecuteSql(sql.ToString())
                sql.Clear()

                '3 – QUALIFICACAOFORNECEDOR
                sql.Append(String.Format("INSERT INTO QualificacaoFornecedor (Num_Quali, CodPes_Quali, Quali_Quali, DtQuali_Quali, Resultado_Quali, ComResal_Quali, SisQuali_Quali, Visita_Quali, NotaVisita_Quali, Verificar_Quali, NotaVerificar_Quali, Entrevista_Quali, NotaEntrevista_Quali, Outros_Quali, NotaOutros_Quali, UsrCad_Quali, DtCad_Quali, UsrAlt_Quali, DtAlt_Quali, Emp_Quali)
                              SELECT Num_Quali, CodPes_Quali, Quali_Quali, DtQuali_Quali, Resultado_Quali, ComResal_Quali, SisQuali_Quali, Visita_Quali, NotaVisita_Quali, Verificar_Quali, NotaVerificar_Quali, Entrevista_Quali, NotaEntrevista_Quali, Outros_Quali, NotaOutros_Quali, UsrCad_Quali, DtCad_Quali, UsrAlt_Quali, DtAlt_Quali, {0}
                              FROM   QualificacaoFornecedor
                              WHERE  Emp_quali = {1}
                              AND    CodPes_quali = {2}
                              AND    Num_quali = {3} ", empresa, repQuestionario.GetColumn("Emp_pes"), fornecedor, repQuestionario.GetColumn("Num_Quali")))

                repQualiFor.ExecuteSql(sql.ToString())
                sql.Clear()

                '4 – QUALIFORREFERENCIA
                sql.Append(String.Format("INSERT INTO QualiForReferencia (CodPes_QualiRef, CodQuali_QualiRef, RazaoSocial_QualiRef, Contatos_QualiRef, Fones_QualiRef, Obs_QualiRef, Consultados_QualiRef, Aprovados_QualiRef, UsrCad_QualiRef, DtCad_QualiRef, UsrAlt_QualiRef, DtAlt_QualiRef, Emp_QualiRef, Anexos_QualiREf)
                              SELECT CodPes_QualiRef, CodQuali_QualiRef, RazaoSocial_QualiRef, Contatos_QualiRef, Fones_QualiRef, Obs_QualiRef, Consultados_QualiRef, Aprovados_QualiRef, UsrCad_QualiRef, DtCad_QualiRef, UsrAlt_QualiRef, DtAlt_QualiRef, {0}, Anexos_QualiREf
                              FROM   QualiForReferencia
                              WHERE  Emp_QualiRef = {1}
                              AND    CodPes_QualiRef = {2}
                              AND    CodQuali_QualiRef = {3} ", empresa, repQuestionario.GetColumn("Emp_pes"), fornecedor, repQuestionario.GetColumn("Num_Quali")))

                repQuaforrere.ExecuteSql(sql.ToString())
                sql.Clear()

                '5 – QUESTIONARIO
                sql.Append(String.Format("INSERT INTO Questionario (NumForm_Quest, DataCad_Quest, UsrCad_Quest, Identificador_Quest, DataAplica_Quest)
                              SELECT NumForm_Quest, DataCad_Quest, UsrCad_Quest, REPLACE(Identificador_Quest, 'QUALIFOR {0}-', 'QUALIFOR {1}-'), DataAplica_Quest
                              FROM   Questionario
                              WHERE  Identificador_Quest LIKE 'QUALIFOR {2}-{3}-{4}' ",
                                         repQuestionario.GetColumn("Emp_pes"), empresa, repQuestionario.GetColumn("Emp_pes"), repQuestionario.GetColumn("CodPessoas_pes"), repQuestionario.GetColumn("Num_Quali")))

                repQuest.ExecuteSql(sql.ToString())
                sql.Clear()

                '6 - RESPOSTASQUEST.
                sql.Append(String.Format("INSERT INTO RespostasQuest (NumPergForm_Resp, NumForm_Resp, Observ_Resp, IdentQuest_Resp, NumValResp_Resp, UsrCad_Resp, DataCad_Resp, Num_Resp, Peso_Resp)
                              SELECT NumPergForm_Resp, NumForm_Resp, Observ_Resp, REPLACE(IdentQuest_Resp, 'QUALIFOR {0}-', 'QUALIFOR {1}-'), NumValResp_Resp, UsrCad_Resp, DataCad_Resp, Num_Resp, Peso_Resp
                              FROM   RespostasQuest
                              WHERE  IdentQuest_Resp LIKE 'QUALIFOR {2}-{3}-{4}' ",
                                         repQuestionario.GetColumn("Emp_pes"), empresa, repQuestionario.GetColumn("Emp_pes"), repQuestionario.GetColumn("CodPessoas_pes"), repQuestionario.GetColumn("Num_Quali")))

                repRespostas.ExecuteSql(sql.ToString())
                sql.Clear()

                ' Commit happens only after all six inserts succeed. Any exception goes to the
                ' rollback in the Catch and is rethrown.
                transaction.CommitTransaction()
            End If


            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            transaction.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Success unless the company requires supplier evaluation, the supplier is flagged with
    ''' Audi_pes in that company, and no evaluation exists with the process key "DADOS_PROC
    ''' emp-obra-proc". In that case the message asks for an evaluation before delivery follow-up is
    ''' confirmed.
    ''' </summary>
    Public Function ExigirAvaliacaoFonecedor(codEmpresa As Integer, codObra As String, codFornecedor As Integer, numProcesso As Long, procAntecipado As Boolean) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try
            resultado.Sucesso = True
            'Verifica se a empresa emitente do processo utiliza a obrigação de avaliar o fornecedor e se o fornecedor tem qualificação do processo na pessoa do fornecedor
            If RetornarConfigEmpresaAvalFornecedor(codEmpresa) = "SIM" AndAlso FornecedorParametrizadoParaSolicitarAvaliacao(codEmpresa, codFornecedor) Then
                'Consulta no banco de dados se já existe uma avaliação do fornecedor de material para o processo
                If ConsultarAvalFornPorProcesso(codEmpresa, codObra, codFornecedor, numProcesso, procAntecipado).RowCount = 0 Then
                    resultado.Sucesso = False
                    resultado.Mensagem = String.Format("Antes de confirmar um acompanhamento de entrega é necessário realizar uma avaliação do fornecedor! {0} {0}", vbNewLine)
                End If
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The company setting WGerAvalFor defaults to an empty string and is upper-cased, so callers
    ''' comparing with "SIM" accept any capitalization.
    ''' </summary>
    Public Function RetornarConfigEmpresaAvalFornecedor(codEmpresa As Short) As String
        Dim repConfig As New GerConfiguracoesUAU
        Try
            Return repConfig.ConsultaConfigEmpresa(codEmpresa, "WGerAvalFor", "").ToUpper
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when PesSGQ holds a row flagging this person as a supplier in the company, with
    ''' Audi_pes = 1 also required unless testaQualificaForn is false. When no row exists, the
    ''' function leaves the With block without a Return and yields the Boolean default, False.
    ''' </summary>
    Public Function FornecedorParametrizadoParaSolicitarAvaliacao(codEmpresa As Integer, codFornecedor As Integer, Optional testaQualificaForn As Boolean = True) As Boolean
        Dim repFornecedor As New PesSGQ
        Try

            With repFornecedor
                .Where.Emp_pes.Value = codEmpresa
                .Where.CodPessoas_pes.Value = codFornecedor
                .Where.Fornecedor_pes.Value = 1
                If testaQualificaForn Then
                    .Where.Audi_pes.Value = 1
                End If

                .Query.Load()

                If CType(.DefaultView, UAUADODB.RecordsetClass).RecordCount > 0 Then
                    Return True
                End If
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Company 1, obra OB01 and process 7 give "DADOS_PROC 1-OB01-7", the same text
    ''' ConsultarProcessosAvalFornecedor returns as Origem.
    ''' </summary>
    Public Function MontarChaveAvalFornProc(codEmpresa As Short, codObra As String, numProcesso As Long) As String
        Dim repConfig As New GerConfiguracoesUAU
        Try
            Return String.Format("DADOS_PROC {0}-{1}-{2}", codEmpresa, codObra, numProcesso)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exact match on company, supplier and the process key. For an advance payment, only
    ''' evaluations not yet marked delivered count, so a row flagged by
    ''' AlterarAvalFornMaterialEntregue no longer satisfies ExigirAvaliacaoFonecedor.
    ''' </summary>
    Public Function ConsultarAvalFornPorProcesso(codEmpresa As Integer, codObra As String, codFornecedor As Integer, numProcesso As Long, procAntecipado As Boolean) As AvalFornecedor
        Dim repAvalFor As New AvalFornecedor
        Try
            With repAvalFor
                .Where.Emp_AvalFor.Value = codEmpresa
                .Where.CodPes_AvalFor.Value = codFornecedor
                .Where.Origem_AvalFor.Value = MontarChaveAvalFornProc(codEmpresa, codObra, numProcesso)
                'se for pagamento antecipado
                If procAntecipado Then
                    .Where.Entregue_AvalFor.Value = 0
                End If

                .Query.Load()
            End With
            Return repAvalFor
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when the form built for this form code and questionnaire identifier has at least one
    ''' row with Respondido = 1. The filter is applied to the loaded ADO recordset, so RecordCount
    ''' afterwards counts only answered rows.
    ''' </summary>
    Public Function AvaliacaoComQuestionarioVinculado(codigoForm As String, identQuest As String) As Boolean
        Dim repQuestionario As New GerQuestionario
        Dim repRelatorio As New Formulario

        Try
            repRelatorio = repQuestionario.MontarObjetoFormularioPesquisa(codigoForm, identQuest)
            With repRelatorio
                .Query.Load()
                If repRelatorio.RowCount > 0 Then
                    CType(.DefaultView, UAUADODB.RecordsetClass).Filter = "Respondido = 1"
                    If CType(.DefaultView, UAUADODB.RecordsetClass).RecordCount > 0 Then
                        Return True
                    End If
                End If
                Return False
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Measurement version of ExigirAvaliacaoFonecedor. It applies the same configuration and
    ''' supplier checks, but looks up the "MEDICOES" key. On failure, the message names the company
    ''' with its description, the contract and the measurement.
    ''' </summary>
    Public Function ExigirAvaliacaoFonecedorMedicao(empresa As Short, fornecedor As Integer, contrato As Integer, medicao As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim repEmpresas As New GerEmpresas
        Try
            resultado.Sucesso = True

            'Verifica se a empresa utiliza a obrigação de avaliar o fornecedor e se o fornecedor tem qualificação do processo na pessoa do fornecedor
            If RetornarConfigEmpresaAvalFornecedor(empresa) = "SIM" AndAlso FornecedorParametrizadoParaSolicitarAvaliacao(empresa, fornecedor) Then
                'Consulta no banco de dados se já existe uma avaliação do fornecedor para a medição
                If ConsultarAvalFornPorMedicao(empresa, fornecedor, contrato, medicao).RowCount = 0 Then
                    resultado.Sucesso = False
                    resultado.Mensagem = "Para prosseguir com a geração do processo, é necessário que exista uma Avaliação de Fornecedor para esta medição. Abra o formulário Controle de Medição de Contrato clique no botão [Aval. Forn] para que uma Avaliação seja feita. " & vbNewLine & vbNewLine &
                        "Empresa: " & empresa & " - " & repEmpresas.ConsultarDescricaoEmpresa(empresa) & vbNewLine &
                        "Contrato: " & contrato & vbNewLine &
                        "Medição: " & medicao
                End If
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ConsultarAvalFornPorMedicao(empresa As Integer, codFornecedor As Integer, contrato As Integer, medicao As Integer) As AvalFornecedor
        Dim repAvalFor As New AvalFornecedor
        Try
            With repAvalFor
                .Where.Emp_AvalFor.Value = empresa
                .Where.CodPes_AvalFor.Value = codFornecedor
                ' The key puts the measurement before the contract, unlike the parameter order.
                ' Company 1, contract 10 and measurement 3 give "MEDICOES 1-3-10".
                .Where.Origem_AvalFor.Value = "MEDICOES " & empresa & "-" & medicao & "-" & contrato

                .Query.Load()
            End With
            Return repAvalFor
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
