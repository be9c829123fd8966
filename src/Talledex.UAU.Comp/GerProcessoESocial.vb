' Manages eSocial process records (ProcessoESocial) and their suspensions (ProcessoSuspensao): it
' builds code/description texts and SQL for screens and event generation, validates and saves or
' deletes records, and writes change history as attachment comments. A save starts in
' MontaInfoProcessoESocial or MontaInfoSuspensao, which turn screen values into info objects with
' NULL for blank inputs. It then goes to GravarProcessoESocial or GravarSuspensaoProcesso, which
' validate and then insert or update depending on whether the key already exists. Updates read the
' stored row first so the GravarComentario* methods can compare old and new values, and deletions
' first pass eSocial checks (closed months, pending or in-flight S-1070 events) and the link
' search in BuscaVinculosComProcesso. Several methods only return SQL text and leave running it to
' the caller.
Imports System.Text
Imports Talledex.UAU
Imports System.ComponentModel
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers.Sistema.UAUInfra
Imports UAUADODB

''' <summary>
''' ComClass makes the public members callable through COM. Apart from the disposal flag the class
''' declares no fields, so each method works only from its arguments and the database, and nothing
''' carries over between calls.
''' </summary>
<ComClass()>
Public Class GerProcessoESocial
    Implements IDisposable

    ''' <summary>
    ''' Process type codes stored in TipoProc_proce. For these Integer-backed members GetHashCode
    ''' returns the numeric value, which is how the methods below compare them with plain integers.
    ''' MontaConsultaTiposDeProcessoAtivos offers only 1, 2 and 4 as choices, and
    ''' ConsultarProcessoPorEmpresa limits provento/desconto use to 1 and 2.
    ''' </summary>
    Enum EnTipoProcesso
        <Description("Administrativo")> Administrativo = 1
        <Description("Judicial")> Judicial = 2
        <Description("Número de Benefício (NB) do INSS")> NumBeneficio = 3
        <Description("Processo FAP de exercício anterior a 2019")> ProcessoFAP = 4
    End Enum

    ''' <summary>
    ''' Subject codes stored in IndMateriaProc_proce; the values jump from 8 to 99 for Outros.
    ''' Tributaria (1) is the only subject accepted for a process that has suspensions
    ''' (ValidaMateriaProcessoSuspensao), and it is also the only subject for which
    ''' MontaQueryProcJudicGeracaoEventoESocial looks up a suspension. FGTS (7) is combined with 1
    ''' in the bytIndicativo 3 filter of ConsultarProcessoPorEmpresa.
    ''' </summary>
    Enum EnMateriaProcesso
        <Description("Exclusivamente tributária ou tributária e FGTS")> Tributaria = 1
        <Description("Autorização de trabalho de menor")> TrabalhoMenor = 2
        <Description("Dispensa, ainda que parcial, de contratação de pessoa com deficiência (PCD)")> DispensaPCD = 3
        <Description("Dispensa, ainda que parcial, de contratação de aprendiz")> DispensaAprendiz = 4
        <Description("Segurança e Saúde no Trabalho")> SST = 5
        <Description("Conversão de Licença Saúde em Acidente de Trabalho")> LicSaudeAcidTrabalho = 6
        <Description("Exclusivamente FGTS e/ou Contribuição Social Rescisória (Lei Complementar 110/2001)")> FGTS = 7
        <Description("Contribuição sindical")> ContSindical = 8
        <Description("Outros assuntos")> Outros = 99

    End Enum

    ''' <summary>
    ''' Authorship codes stored in IndAutoria_proce. MontaInfoProcessoESocial stores NULL instead
    ''' when the caller passes zero or a negative value, so only 1 or 2 ever reach the column
    ''' through that path.
    ''' </summary>
    Enum EnAutoria
        <Description("Próprio contribuinte é o autor da ação")> ProprioAutorAcao = 1
        <Description("Outra entidade, empresa ou empregado seja a autora da ação")> OutroAutorAcao = 2
    End Enum

    ''' <summary>
    ''' Semicolon list read as label/column pairs: each visible heading is followed by the
    ''' ProcessoESocial column it shows, eight pairs in all, with a trailing semicolon. The column
    ''' names must match those selected by ConsultarProcessoPorEmpresa and
    ''' ConsultarProcessosESocial, and the number of pairs must stay in step with the values in
    ''' TAM_CAMPOS_POP_UP_PROCESSOS.
    ''' </summary>
    Public ReadOnly Property CAMPOS_POP_UP_PROCESSOS() As String
        Get
            Return "Cód;" &
                "Numero_proce;Tipo do processo;TipoProc_proce;Número do processo;NumProc_proce;Matéria do processo;IndMateriaProc_proce;" &
                "Descrição do processo;Descricao_proce;Autoria;IndAutoria_proce;Data início;DataIniValidade_proce;Data término;DataFimValidade_proce;"
        End Get
    End Property

    Public ReadOnly Property TITULO_POP_UP_PROCESSOS() As String
        Get
            Return "Processos administrativos/judiciais"
        End Get
    End Property

    ''' <summary>
    ''' Eight semicolon-separated numbers, one per label/column pair of CAMPOS_POP_UP_PROCESSOS and
    ''' in the same order. Adding or removing a column there means adding or removing a value here
    ''' at the same position.
    ''' </summary>
    Public ReadOnly Property TAM_CAMPOS_POP_UP_PROCESSOS() As String
        Get
            Return "500;1500;2000;1800;1800;1800;900;900;"
        End Get
    End Property

    ''' <summary>
    ''' Builds a fresh key/description list of suspension indicators on every call. Keys are
    ''' two-character strings, not numbers, and the sequence has gaps (no 06 or 07, and it jumps
    ''' from 14 to 90 and 92). RetornarNomeEnumColuna points IndSuspensao_susp at this method by its
    ''' name, so renaming it breaks the generic lookup that builds SQL CASE texts for that column.
    ''' </summary>
    Function EnumIndSusp() As ListObjectVb6
        Dim lst As New ListObjectVb6
        lst.AddValorComChave("01", "Liminar em mandado de segurança")
        lst.AddValorComChave("02", "Depósito judicial do montante integral")
        lst.AddValorComChave("03", "Depósito administrativo do montante integral")
        lst.AddValorComChave("04", "Antecipação de tutela")
        lst.AddValorComChave("05", "Liminar em medida cautelar")
        lst.AddValorComChave("08", "Sentença em mandado de segurança favorável ao contribuinte")
        lst.AddValorComChave("09", "Sentença em ação ordinária favorável ao contribuinte e confirmada pelo TRF")
        lst.AddValorComChave("10", "Acórdão do TRF favorável ao contribuinte")
        lst.AddValorComChave("11", "Acórdão do STJ em recurso especial favorável ao contribuinte")
        lst.AddValorComChave("12", "Acórdão do STF em recurso extraordinário favorável ao contribuinte")
        lst.AddValorComChave("13", "Sentença 1ª instância não transitada em julgado com efeito suspensivo")
        lst.AddValorComChave("14", "Contestação administrativa FAP")
        lst.AddValorComChave("90", "Decisão definitiva a favor do contribuinte")
        lst.AddValorComChave("92", "Sem suspensão da exigibilidade")
        Return lst
    End Function

    ''' <summary>
    ''' Looks the code up in a newly built EnumIndSusp list. For key "04" the result is "04 - "
    ''' followed by the stored text, or the text alone when concatenarCodigo is False. An unknown
    ''' key gives an empty description, and the method returns it without the code prefix. No As
    ''' clause is declared, so the return type is Object.
    ''' </summary>
    Public Function RetornarDescricaoIndicativoSuspensao(codigoIndicativoSusp As String, Optional concatenarCodigo As Boolean = True)
        Dim descricao As String = String.Empty
        descricao = EnumIndSusp.RetornaValorPorChave(codigoIndicativoSusp)
        If String.IsNullOrEmpty(descricao) Then Return descricao
        Return If(concatenarCodigo, String.Format("{0} - {1}", codigoIndicativoSusp, descricao), descricao)
    End Function

    ''' <summary>
    ''' Maps a database column to the name of the list that describes its codes.
    ''' MontaSqlCaseDescricaoColunasProcessoESocial hands that name to
    ''' RetornaValueItem.GetValoresItem. Any column not listed here returns an empty string.
    ''' </summary>
    Public Function RetornarNomeEnumColuna(nomeColuna As String) As String
        Select Case nomeColuna
            Case "IndSuspensao_susp"
                ' Builds "GerProcessoESocial.EnumIndSusp" from the runtime type name, so the
                ' result names this class plus its EnumIndSusp method rather than an enum.
                ' String.Concat over a one-element array returns that element unchanged.
                Return String.Concat(New String() {Me.GetType.Name + ".EnumIndSusp"})
            Case "TipoProc_proce"
                Return "EnTipoProcesso"
            Case "IndMateriaProc_proce"
                Return "EnMateriaProcesso"
            Case "IndAutoria_proce"
                Return "EnAutoria"
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Compares the integer with the numeric value of each EnTipoProcesso member and takes the
    ''' description GetEnumDescription gives for the match. Code 2 yields "2 - " followed by the
    ''' Judicial description, or the description alone without concatenarCodigo. A code with no
    ''' member, such as 0 or 5, leaves descricao empty and returns the empty string. The return type
    ''' is Object because no As clause is declared.
    ''' </summary>
    Public Function RetornarDescricaoTipoProcesso(codigoTipoProcesso As Integer, Optional concatenarCodigo As Boolean = True)
        Dim descricao As String = String.Empty
        Select Case codigoTipoProcesso
            Case EnTipoProcesso.Administrativo.GetHashCode
                descricao = GetEnumDescription(EnTipoProcesso.Administrativo)
            Case EnTipoProcesso.Judicial.GetHashCode
                descricao = GetEnumDescription(EnTipoProcesso.Judicial)
            Case EnTipoProcesso.NumBeneficio.GetHashCode
                descricao = GetEnumDescription(EnTipoProcesso.NumBeneficio)
            Case EnTipoProcesso.ProcessoFAP.GetHashCode
                descricao = GetEnumDescription(EnTipoProcesso.ProcessoFAP)
        End Select

        If String.IsNullOrEmpty(descricao) Then Return descricao
        Return If(concatenarCodigo, String.Format("{0} - {1}", codigoTipoProcesso, descricao), descricao)
    End Function

    ''' <summary>
    ''' Same scheme as RetornarDescricaoTipoProcesso, applied to EnMateriaProcesso. Code 99 maps to
    ''' Outros, while codes 9 to 98 match no member and return an empty string instead of a "code -
    ''' text" pair.
    ''' </summary>
    Public Function RetornarDescricaoMateriaProcesso(codigoMateriaProcesso As Integer, Optional concatenarCodigo As Boolean = True)
        Dim descricao As String = String.Empty

        Select Case codigoMateriaProcesso
            Case EnMateriaProcesso.Tributaria.GetHashCode
                descricao = GetEnumDescription(EnMateriaProcesso.Tributaria)
            Case EnMateriaProcesso.TrabalhoMenor.GetHashCode
                descricao = GetEnumDescription(EnMateriaProcesso.TrabalhoMenor)
            Case EnMateriaProcesso.DispensaPCD.GetHashCode
                descricao = GetEnumDescription(EnMateriaProcesso.DispensaPCD)
            Case EnMateriaProcesso.DispensaAprendiz.GetHashCode
                descricao = GetEnumDescription(EnMateriaProcesso.DispensaAprendiz)
            Case EnMateriaProcesso.SST.GetHashCode
                descricao = GetEnumDescription(EnMateriaProcesso.SST)
            Case EnMateriaProcesso.LicSaudeAcidTrabalho.GetHashCode
                descricao = GetEnumDescription(EnMateriaProcesso.LicSaudeAcidTrabalho)
            Case EnMateriaProcesso.FGTS.GetHashCode
                descricao = GetEnumDescription(EnMateriaProcesso.FGTS)
            Case EnMateriaProcesso.ContSindical.GetHashCode
                descricao = GetEnumDescription(EnMateriaProcesso.ContSindical)
            Case EnMateriaProcesso.Outros.GetHashCode
                descricao = GetEnumDescription(EnMateriaProcesso.Outros)
        End Select

        If String.IsNullOrEmpty(descricao) Then Return descricao
        Return If(concatenarCodigo, String.Format("{0} - {1}", codigoMateriaProcesso, descricao), descricao)
    End Function
    ''' <summary>
    ''' Loads every process of one company, ordered by Numero_proce, with the company name and code
    ''' plus the city and country descriptions. status goes into an IN filter on AtInat_proce, so it
    ''' is a comma-separated list such as "1" or "0,1".
    ''' </summary>
    Public Function ConsultarProcessosESocial(empresa As Integer, status As String, Optional isVazio As Boolean = False) As ProcessoESocial
        Try
            Dim retorno As New ProcessoESocial
            ' An empty or Nothing status becomes "0,1", selecting active and inactive processes
            ' alike.
            If String.IsNullOrEmpty(status) Then status = "0,1"

            With retorno
                .Query.AddResultExpression("ProcessoESocial.*")
                ' The second argument gives the alias, so Cidades.Desc_cid and Nacao.Descr_Nacao
                ' come back under DescCidVara_proce and DescNacaoVara_proce. These are the same
                ' aliases RetornaBaseConsutaProcessosESocial uses, so both loading paths fill the
                ' same entity columns.
                .Query.AddResultColumn("Desc_cid", ProcessoESocial.ColumnNames.DescCidVara_proce)
                .Query.AddResultColumn("Descr_Nacao", ProcessoESocial.ColumnNames.DescNacaoVara_proce)
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("Codigo_emp")

                ' Empresas is an inner join, so a process whose CodEmp_proce has no company row is
                ' not returned. Nacao and Cidades are left joins, so missing court location data
                ' only leaves those descriptions NULL.
                .Joins.Add("Empresas", JoinParameter.enumJoinType.INNER)
                .Joins("Empresas").CodEmp_proce.JoinColumn = "Codigo_emp"
                .Joins.Add("Nacao", JoinParameter.enumJoinType.LEFT)
                .Joins("Nacao").NacaoVara_proce.JoinColumn = "Codigo_Nacao"
                .Joins.Add("Cidades", JoinParameter.enumJoinType.LEFT)
                .Joins("Cidades").NumCidVara_proce.JoinColumn = "Num_cid"

                .Where.CodEmp_proce.Value = empresa

                .Where.AtInat_proce.Operator = WhereParameter.Operand.IN
                .Where.AtInat_proce.Value = status

                ' isVazio adds an Equal comparison between the literals "0" and "1", the same
                ' never-true filter that ConsultarProcessosPorAtivoInativoEmpresa writes as 0=1.
                ' The load then returns the column layout without rows.
                If (isVazio) Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.UseDefault, "0", SqlDbType.VarChar, WhereParameter.Operand.Equal, "1")
                End If

                .Query.AddOrderBy(ProcessoESocial.ColumnNames.Numero_proce, WhereParameter.Dir.ASC)
                .Query.Load()
            End With
            Return retorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Uses the base query in its validity-date form (flag False) and appends a WHERE on the
    ''' primary key, with the integer formatted straight into the text. The columns therefore follow
    ''' the False branch of RetornaBaseConsutaProcessosESocial, not the management-screen set.
    ''' </summary>
    Public Function ConsultarProcessosPorCodigo(codigoProcesso As Integer) As ProcessoESocial
        Dim sql As New StringBuilder
        Dim retorno As New ProcessoESocial
        Try
            With sql
                .Append(RetornaBaseConsutaProcessosESocial(False))
                .AppendLine(String.Format("WHERE Numero_proce = {0}", codigoProcesso))
            End With
            retorno.LoadFromSqlRepository(sql.ToString)
            Return retorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads one company's processes for selection lists. Type, subject and authorship come back as
    ''' "code - description" text through CASE expressions aliased to the original column names.
    ''' Distinct is on because the optional inner join to ProcessoSuspensao gives one row per
    ''' suspension; with filtrarSuspensoes set, only processes that have at least one suspension
    ''' remain.
    ''' </summary>
    Public Function ConsultarProcessoPorEmpresa(codigoEmpresa As Integer, Optional filtrarSuspensoes As Boolean = False, Optional paraProventoDesconto As Boolean = False, Optional bytIndicativo As Byte = 0) As ProcessoESocial
        Try
            Dim oData As New ProcessoESocial
            With oData
                .Query.Distinct = True

                .Query.AddResultColumn(ProcessoESocial.ColumnNames.Numero_proce)
                ' The alias equals the source column, so the CASE text takes the place of the
                ' numeric code under the same column name that CAMPOS_POP_UP_PROCESSOS refers to.
                .Query.AddResultExpression(MontaSqlCaseDescricaoColunasProcessoESocial(ProcessoESocial.ColumnNames.TipoProc_proce, ProcessoESocial.ColumnNames.TipoProc_proce))
                .Query.AddResultColumn(ProcessoESocial.ColumnNames.NumProc_proce)
                .Query.AddResultExpression(MontaSqlCaseDescricaoColunasProcessoESocial(ProcessoESocial.ColumnNames.IndMateriaProc_proce, ProcessoESocial.ColumnNames.IndMateriaProc_proce))
                .Query.AddResultColumn(ProcessoESocial.ColumnNames.Descricao_proce)
                .Query.AddResultExpression(MontaSqlCaseDescricaoColunasProcessoESocial(ProcessoESocial.ColumnNames.IndAutoria_proce, ProcessoESocial.ColumnNames.IndAutoria_proce))
                .Query.AddResultColumn(ProcessoESocial.ColumnNames.DataIniValidade_proce)
                .Query.AddResultColumn(ProcessoESocial.ColumnNames.DataFimValidade_proce)
                .Query.AddResultColumn("Desc_cid", ProcessoESocial.ColumnNames.DescCidVara_proce)
                .Query.AddResultColumn("Descr_Nacao", ProcessoESocial.ColumnNames.DescNacaoVara_proce)
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("Codigo_emp")

                .Joins.Add("Empresas", JoinParameter.enumJoinType.INNER)
                .Joins("Empresas").CodEmp_proce.JoinColumn = "Codigo_emp"
                If filtrarSuspensoes Then
                    .Joins.Add("ProcessoSuspensao", JoinParameter.enumJoinType.INNER)
                    .Joins("ProcessoSuspensao").Numero_proce.JoinColumn = "NumProcesso_susp"
                End If
                .Joins.Add("Nacao", JoinParameter.enumJoinType.LEFT)
                .Joins("Nacao").NacaoVara_proce.JoinColumn = "Codigo_Nacao"
                .Joins.Add("Cidades", JoinParameter.enumJoinType.LEFT)
                .Joins("Cidades").NumCidVara_proce.JoinColumn = "Num_cid"

                .Where.CodEmp_proce.Value = codigoEmpresa
                ' A bytIndicativo of 0 (the default), or any value outside 1 to 4, adds no subject
                ' filter. 1 and 2 keep subject 1, 3 keeps subjects 7 or 1, and 4 keeps subject 8
                ' (ContSindical).
                Select Case bytIndicativo
                    Case 1, 2
                        ' Melhoria 1608 - Na aba de PIS separar os valores nas rubricas de verbas de remuneração ou empresa para FGTS com a matéria = 1
                        .Where.IndMateriaProc_proce.Value = EnMateriaProcesso.Tributaria.GetHashCode
                    Case 3
                        ' Melhoria 1615 - Para Rubricas que referenciam o processo deve listar os processos com Matéria igual 1 e 7 para FGTS e Igual 1 para FGTS Retidos
                        ' Correção bug 1298 - Ao cadastrar os processos para FGTS com a matéria '7' está gerando um erro no Painel Fiscal, pois é obrigatório alimentar os dados quando o processo utilizado seja para FGTS, independentemente de qual matéria foi escolhida.

                        .Query.AddConjunction(WhereParameter.Conj.AND_)
                        Dim oWhereTemp As New ProcessoESocial
                        ' The AND conjunction and the parentheses wrap the two subject comparisons
                        ' so the OR stays grouped. Without the grouping, the OR would let
                        ' subject-1 processes of other companies through the company filter.
                        .Query.OpenParenthesis()
                        .Where.IndMateriaProc_proce.Value = EnMateriaProcesso.FGTS.GetHashCode
                        ' The entity's Where has one parameter per column, and the one for this
                        ' column already holds subject 7. A second parameter for the same column
                        ' is therefore torn off a throwaway ProcessoESocial, marked OR, given
                        ' value 1 and added inside the parentheses, giving AND
                        ' (IndMateriaProc_proce = 7 OR IndMateriaProc_proce = 1).
                        Dim oWhereMateria As WhereParameter = oWhereTemp.Where.TearOff.IndMateriaProc_proce
                        oWhereMateria.Conjuction = WhereParameter.Conj.OR_
                        oWhereMateria.Value = 1
                        .Query.AddWhereParemeter(oWhereMateria)
                        .Query.CloseParenthesis()

                    Case 4
                        .Where.IndMateriaProc_proce.Value = EnMateriaProcesso.ContSindical.GetHashCode
                End Select
                ' Limits the types to Administrativo and Judicial through an IN on TipoProc_proce
                ' with "1,2", so benefit-number and FAP processes are left out of
                ' provento/desconto choices.
                If (paraProventoDesconto) Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, ProcessoESocial.ColumnNames.TipoProc_proce, SqlDbType.VarChar, WhereParameter.Operand.IN,
                                             String.Format("{0},{1}", EnTipoProcesso.Administrativo.GetHashCode, EnTipoProcesso.Judicial.GetHashCode))
                End If

                .Query.Load()
            End With
            Return oData
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads by the primary key Numero_proce. Callers decide whether a record exists from RowCount,
    ''' which is 0 when no row has that number. Several validators call this again instead of
    ''' sharing one loaded copy, so each of them sees the stored state.
    ''' </summary>
    Public Function ConsultarProcessosPorChave(numero As Integer) As ProcessoESocial
        Dim oProcesso As New ProcessoESocial
        Try
            oProcesso.LoadByPrimaryKey(numero)
            Return oProcesso
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns rows only when the process has an active confirmed S-1070 event. EventoConfirmado
    ''' keeps the record key as text, so Numero_proce is cast to NVARCHAR to match IdRegistro_evtc,
    ''' the same identity mapping that RetornaChaveRegistroS1070 applies. ValidaProcesso uses a
    ''' non-empty result to refuse changes to the process number or type.
    ''' </summary>
    Public Function ConsultarProcessoESocialEventoConfirmado(numeroProcesso As Integer) As ProcessoESocial
        Try

            Dim retorno As New ProcessoESocial
            Dim sql As New StringBuilder

            With sql
                .AppendLine("SELECT ProcessoESocial.Numero_proce " &
                                    " FROM ProcessoESocial")
                .AppendLine("INNER JOIN EventoConfirmado ON EventoConfirmado.IdRegistro_evtc = CAST(ProcessoESocial.Numero_proce AS NVARCHAR)")
                .AppendLine(String.Format("WHERE Numero_proce = {0}", numeroProcesso))
                ' CodTipo_evtc is compared as text, so the S1070 code is wrapped in quotes, while
                ' AtInat_evtc is compared as the number 0.
                .AppendLine(String.Format("AND EventoConfirmado.CodTipo_evtc = '{0}'", TipoEvento.EnumeradorEventosEsocial.S1070.Codigo))
                .AppendLine(String.Format("AND EventoConfirmado.AtInat_evtc = {0}", 0))
            End With

            retorno.LoadFromSqlRepository(sql.ToString)

            Return retorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the shared SELECT ... FROM text with the company inner join and the country and city
    ''' left joins, but without WHERE or ORDER BY; callers append both. Cidades.Desc_cid and
    ''' Nacao.Descr_Nacao are aliased to the entity's description columns so that
    ''' LoadFromSqlRepository fills them.
    ''' </summary>
    Private Function RetornaBaseConsutaProcessosESocial(CamposTelaGerenciamentoOuManutencao As Boolean) As String
        Dim sql As New StringBuilder

        Try
            With sql
                .AppendLine("SELECT AtInat_proce, CodEmp_proce, NumCidVara_proce, Descricao_proce, IdVara_proce, IndAutoria_proce, IndMateriaProc_proce")
                .AppendLine(", NumProc_proce, Obs_proce, TipoProc_proce, UfVara_proce")
                ' True selects the management-screen columns (attachments, key, country code, last
                ' change user and date). False selects the two validity dates instead and leaves
                ' all of those out.
                If CamposTelaGerenciamentoOuManutencao Then
                    .AppendLine(", Anexos_proce, Numero_proce, NacaoVara_proce")
                    .AppendLine(", DataAlt_proce, UsrAlt_proce")
                Else
                    .AppendLine(", DataFimValidade_proce, DataIniValidade_proce")
                End If
                .AppendLine("       ,Cidades.Desc_cid AS DescCidVara_proce")
                .AppendLine("       ,Nacao.Descr_Nacao AS DescNacaoVara_proce")
                .AppendLine("       ,Empresas.Codigo_emp")
                .AppendLine("       ,Empresas.Desc_emp")
                .AppendLine("       FROM ProcessoESocial")
                .AppendLine(" INNER JOIN Empresas")
                .AppendLine(vbTab & vbTab & "  ON Empresas.Codigo_emp = ProcessoESocial.CodEmp_proce")
                .AppendLine("  LEFT JOIN Nacao")
                .AppendLine(vbTab & vbTab & "  ON Nacao.Codigo_Nacao = ProcessoESocial.NacaoVara_proce")
                .AppendLine("  LEFT JOIN Cidades")
                .AppendLine(vbTab & vbTab & "  ON Cidades.Num_cid = ProcessoESocial.NumCidVara_proce")
            End With

            Return sql.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Filters are collected in sqlWhere so that the first one present starts with WHERE and each
    ''' later one with AND. A StatusProcesso of 0 or 1 filters AtInat_proce, and any other value,
    ''' such as -1, keeps both states. Example: status 1, CodEmpresas "3, '5'" and CarregarVazio
    ''' False give WHERE AtInat_proce = 1, then AND CodEmp_proce IN (3,5), then ORDER BY
    ''' Numero_proce.
    ''' </summary>
    Public Function ConsultarProcessosPorAtivoInativoEmpresa(StatusProcesso As Integer, CodEmpresas As String, CarregarVazio As Boolean) As ProcessoESocial
        Dim sql As New StringBuilder
        Dim sqlWhere As New StringBuilder
        Dim retorno As New ProcessoESocial

        Try

            With sql
                .Append(RetornaBaseConsutaProcessosESocial(True))

                If StatusProcesso = 0 OrElse StatusProcesso = 1 Then
                    sqlWhere.AppendLine(String.Format("WHERE AtInat_proce = {0}", StatusProcesso))
                End If

                If Not String.IsNullOrEmpty(CodEmpresas) Then
                    sqlWhere.Append(If(String.IsNullOrEmpty(sqlWhere.ToString), "WHERE ", vbTab & "  AND "))
                    ' MontarListaInteiros parses every item as an integer before it enters the IN
                    ' list, so a non-numeric company code throws a FormatException instead of
                    ' reaching the SQL.
                    sqlWhere.AppendLine(String.Format("CodEmp_proce IN ({0})", MontarListaInteiros(CodEmpresas)))
                End If

                ' 0=1 is never true, so the query returns the column layout with no rows while the
                ' other clauses still apply.
                If CarregarVazio Then
                    sqlWhere.Append(If(String.IsNullOrEmpty(sqlWhere.ToString), "WHERE ", vbTab & "  AND "))
                    sqlWhere.AppendLine("0=1")
                End If

                .AppendLine(sqlWhere.ToString)
                .AppendLine("ORDER BY Numero_proce")

            End With
            retorno.LoadFromSqlRepository(sql.ToString)

            Return retorno

        Catch ex As Exception
            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Returns SQL text, not data, for a code/description list of three literal rows:
    ''' Administrativo, Judicial and ProcessoFAP, leaving out NumBeneficio. UNION also removes
    ''' duplicate rows, and no ORDER BY is written, so the row order is left to the database.
    ''' </summary>
    Public Function MontaConsultaTiposDeProcessoAtivos() As String
        Dim sql As New StringBuilder

        Try
            With sql
                .AppendLine(String.Format("SELECT {0} AS codigo, '{1}' AS descricao", EnTipoProcesso.Administrativo.GetHashCode, GetEnumDescription(EnTipoProcesso.Administrativo)))
                .AppendLine("UNION")
                .AppendLine(String.Format("SELECT {0} AS codigo, '{1}' AS descricao", EnTipoProcesso.Judicial.GetHashCode, GetEnumDescription(EnTipoProcesso.Judicial)))
                .AppendLine("UNION")
                .AppendLine(String.Format("SELECT {0} AS codigo, '{1}' AS descricao", EnTipoProcesso.ProcessoFAP.GetHashCode, GetEnumDescription(EnTipoProcesso.ProcessoFAP)))
            End With
            Return sql.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The same literal-row SQL for subjects, offering only Tributaria (1) and FGTS (7) out of the
    ''' nine EnMateriaProcesso members.
    ''' </summary>
    Public Function MontaConsultasMateriasDoProcessoAtivas() As String
        Dim sql As New StringBuilder

        Try
            With sql
                .AppendLine(String.Format("SELECT {0} AS codigo, '{1}' AS descricao", EnMateriaProcesso.Tributaria.GetHashCode, GetEnumDescription(EnMateriaProcesso.Tributaria)))
                .AppendLine("UNION")
                .AppendLine(String.Format("SELECT {0} AS codigo, '{1}' AS descricao", EnMateriaProcesso.FGTS.GetHashCode, GetEnumDescription(EnMateriaProcesso.FGTS)))
            End With
            Return sql.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Turns a code column into a SQL CASE that shows "code - description". The items come from
    ''' RetornaValueItem.GetValoresItem for the name RetornarNomeEnumColuna returns, and each item
    ''' adds one WHEN line. No ELSE is written, so a code matching no item gives NULL.
    ''' </summary>
    Public Function MontaSqlCaseDescricaoColunasProcessoESocial(NomeColuna As String, Optional AliasColuna As String = "") As String
        Dim enumProcesso As New RetornaValueItem
        Try
            Dim lstItensCombo As ListObjectVb6 = enumProcesso.GetValoresItem(RetornarNomeEnumColuna(NomeColuna))
            Dim chave As Object
            Dim chaveSql As String
            Dim sql As New StringBuilder
            With sql
                .AppendLine("CASE")
                For i = 0 To lstItensCombo.Quantidade - 1
                    chave = lstItensCombo.RetornaChavePorIndex(i)
                    ' String keys are quoted in the comparison and other keys are not, while the
                    ' THEN text always carries the raw key. For IndSuspensao_susp, whose
                    ' EnumIndSusp keys are strings, key "01" gives WHEN IndSuspensao_susp = '01'
                    ' THEN '01 - ' followed by its text. A numeric key 2 on TipoProc_proce gives
                    ' WHEN TipoProc_proce = 2 THEN '2 - ...'.
                    chaveSql = If(chave.GetType.Name = "String", String.Format("'{0}'", chave), String.Format("{0}", chave))
                    .AppendLine(String.Format("          WHEN {0} = {1} THEN '{2} - {3}'", NomeColuna, chaveSql, chave, lstItensCombo.RetornaValorPorChave(chave)))
                Next
                .Append("END")
                ' When the caller passes the source column as the alias, as
                ' ConsultarProcessoPorEmpresa does, the text replaces the code under the same
                ' column name.
                If Not String.IsNullOrEmpty(AliasColuna) Then
                    .Append(String.Format(" AS {0}", AliasColuna))
                End If
                .AppendLine()
            End With

            Return sql.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the SQL that lists, for one numCapRh, each process referenced by the INSS or IRRF
    ''' process columns of rubrics with a positive value, together with the tax kind and the latest
    ''' suspension. filtroTipoCalculo is inserted verbatim after the Valor condition, so it is
    ''' either empty or a clause that begins with a connector such as AND.
    ''' </summary>
    Public Function MontaQueryProcJudicGeracaoEventoESocial(filtroTipoCalculo As String, numCapRh As Integer) As String

        Dim sqlRetorno As New StringBuilder
        Try
            With sqlRetorno
                .AppendLine(" SELECT NumCapRh ,MesFolha, DataFolha, DataSefip ,NumRes ,Tipo ,Processo")
                .AppendLine("      ,CASE ")
                ' After UNPIVOT, Tipo holds the source column name. The CASE turns NumProcIRRF_PD
                ' into the IRRF value and NumProcINSS_PD into the CONTRIB_SOCIAIS value of
                ' GerProventoDesconto.EnTpTribProcJudRubrica.
                .AppendLine(String.Format("            WHEN Tipo = 'NumProcIRRF_PD' THEN {0}", GerProventoDesconto.EnTpTribProcJudRubrica.IRRF.GetHashCode))
                .AppendLine(String.Format("            WHEN Tipo = 'NumProcINSS_PD' THEN {0}", GerProventoDesconto.EnTpTribProcJudRubrica.CONTRIB_SOCIAIS.GetHashCode))
                .AppendLine("       END  tpTrib")
                .AppendLine("      ,NumProc_proce as nrProcJud ,Numero_susp as codSusp ")
                .AppendLine("      ,TipoProc_proce ,Descricao_proce ,DataDecisao_susp ,IndDeposito_susp ")
                .AppendLine(" FROM   (")
                ' DISTINCT collapses rubric rows that repeat the same calculation, payroll, date
                ' and process columns, so each process appears once per combination before
                ' UNPIVOT.
                .AppendLine("         SELECT DISTINCT TipoCalculo, NumCapRh, MesFolha, DataFolha , DataSefip, NumRes ")
                .AppendLine("                       , NumProcIRRF_PD, ProcessoIRRF, NumProcINSS_PD, ProcessoINSS ")
                .AppendLine(String.Format("         FROM   fn_RubricasFuncionario({0}) AS fnRubricas", numCapRh))
                .AppendLine(String.Format("        WHERE {0}", New GerProventoDesconto().RetornaFiltroExcetoPorFora))
                .AppendLine("          AND fnRubricas.Valor > 0 ")
                .AppendLine(filtroTipoCalculo)
                .AppendLine("        ) TabPIVOT")
                ' UNPIVOT turns the two process columns into rows, with the column name in Tipo
                ' and the number in Processo. It skips NULL values, so a rubric with only an IRRF
                ' process yields one row and a rubric with neither yields none.
                .AppendLine("          UNPIVOT(Processo FOR Tipo IN (NumProcINSS_PD, NumProcIRRF_PD) ")
                .AppendLine("        ) AS TabUNPIVOT")
                .AppendLine(" INNER JOIN ProcessoESocial ON Numero_proce = TabUNPIVOT.Processo      ")
                ' OUTER APPLY keeps the process row even when no suspension qualifies. TOP 1 with
                ' ORDER BY Numero_susp DESC picks the highest-numbered suspension. The subject
                ' condition returns nothing unless the process subject is Tributaria, which leaves
                ' codSusp and the other suspension columns NULL for all other subjects.
                .AppendLine(" OUTER APPLY (")
                .AppendLine("    SELECT TOP 1 NumProcesso_susp ,IndSuspensao_susp ,DataDecisao_susp ,IndDeposito_susp ,Numero_susp")
                .AppendLine("      FROM ProcessoSuspensao")
                .AppendLine("     WHERE NumProcesso_susp = ProcessoESocial.Numero_proce")
                .AppendLine(String.Format("      AND ProcessoESocial.IndMateriaProc_proce = {0}", EnMateriaProcesso.Tributaria.GetHashCode))
                .AppendLine("  ORDER BY ProcessoSuspensao.Numero_susp DESC")
                .AppendLine(" ) TabSusp")
            End With

            Return sqlRetorno.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Stamps the user and current time on the info, then saves only when ValidaProcesso succeeds.
    ''' On failure the returned result carries the messages and nothing is written. Insert or update
    ''' is chosen by whether a row with the same Numero_proce exists.
    ''' </summary>
    Public Function GravarProcessoESocial(infoProcesso As ProcessoESocialInfo, Usuario As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            infoProcesso.UsrAlt_proce = Usuario
            infoProcesso.DataAlt_proce = Now
            resultado = ValidaProcesso(infoProcesso)
            If resultado.Sucesso Then
                If ConsultarProcessosPorChave(infoProcesso.Numero_proce).RowCount = 0 Then
                    InserirProcesso(infoProcesso)
                Else
                    AlterarProcesso(infoProcesso)
                End If
            End If
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Writes through a short-lived ProcessoESocial data object. Unlike AlterarProcesso, it records
    ''' no history comment.
    ''' </summary>
    Private Sub InserirProcesso(infoProcesso As ProcessoESocialInfo)
        Try
            Using data As New ProcessoESocial()
                data.Insert(infoProcesso)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Reads the stored row before Alter so the history comment can show old against new values.
    ''' Reading it after Alter would compare the new values with themselves, and no comment would be
    ''' written.
    ''' </summary>
    Private Sub AlterarProcesso(infoProcesso As ProcessoESocialInfo)
        Try
            Dim infoBanco As New ProcessoESocialInfo
            infoBanco = ConsultarProcessosPorChave(infoProcesso.Numero_proce).GetInfoData()
            Using data As New ProcessoESocial()
                data.Alter(infoProcesso)
                GravarComentarioAlteracaoProcesso(infoProcesso, infoBanco)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Suspension counterpart of InserirProcesso: a plain insert with no history comment.
    ''' </summary>
    Private Sub InserirSuspensao(info As ProcessoSuspensaoInfo)
        Try
            Using data As New ProcessoSuspensao()
                data.Insert(info)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The stored suspension is located by process number and suspension number together, and it is
    ''' read before Alter for the same reason as in AlterarProcesso.
    ''' </summary>
    Private Sub AlterarSuspensao(info As ProcessoSuspensaoInfo)
        Try
            Dim infoBanco As New ProcessoSuspensaoInfo
            infoBanco = ConsultaSuspensaoPorNumero(info.NumProcesso_susp, info.Numero_susp).GetInfoData()
            Using data As New ProcessoSuspensao()
                data.Alter(info)
                GravarComentarioAlteracaoSuspensao(info, infoBanco)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Writes an internal group comment that lists the changed fields, keyed to the process
    ''' attachment key so it appears in the process history. Only the columns in
    ''' CamposParaComentariosProcesso are compared, shown with their labels. When none differ,
    ''' alteracoes is empty and no comment is written. If either argument is Nothing, the method
    ''' returns without writing.
    ''' </summary>
    Private Sub GravarComentarioAlteracaoProcesso(infoAtual As ProcessoESocialInfo, infoAnterior As ProcessoESocialInfo)
        If IsNothing(infoAtual) OrElse IsNothing(infoAnterior) Then Return
        Dim oCalculo As New GerCalculoFolha
        Dim msgAntes As String = "Parametrizações anteriores:|Parametrizações atuais:"
        Dim dicCampos As Dictionary(Of String, String) = CamposParaComentariosProcesso()
        Dim alteracoes As Object = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(infoAtual, infoAnterior, dicCampos, vbCrLf, 26)
        If Not String.IsNullOrEmpty(alteracoes) Then
            ' The header has two parts separated by "|", paired with the two-entry "38;38" layout
            ' argument passed to DevolveMensagensEmColunas. The three comment writers pass the
            ' same formatting values, so their comments share one layout.
            Dim comentario As String = oCalculo.DevolveMensagensEmColunas(String.Concat("**** Alterações no processo ****", vbCrLf, msgAntes, vbCrLf, alteracoes), "38;38", 190)
            Dim oGerAnexo As New GerAnexo
            Dim chaveRegistro As Object = RetornarChaveAnexoProcessoESocial(infoAtual.Numero_proce)
            ' The author comes from ContextoSeguranca.UsuarioUAU, not from the Usuario argument
            ' that GravarProcessoESocial stamps on the record. AtualizarVinculos then runs for the
            ' same key after the comment is inserted.
            oGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, chaveRegistro, comentario, Date.Now, ContextoSeguranca.UsuarioUAU, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo)
            oGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chaveRegistro, 0)
            oGerAnexo.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Maps ProcessoESocial column names to the labels shown in the change comment; a column not
    ''' listed here is not reported even when it changes. Anexos_proce and the change user and date
    ''' columns are not listed, so the stamp GravarProcessoESocial puts on every save does not by
    ''' itself produce a comment.
    ''' </summary>
    Private Function CamposParaComentariosProcesso() As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {
            {ProcessoESocial.ColumnNames.TipoProc_proce, "Tipo de processo"},
            {ProcessoESocial.ColumnNames.NumProc_proce, "Número do processo"},
            {ProcessoESocial.ColumnNames.Descricao_proce, "Descrição processo"},
            {ProcessoESocial.ColumnNames.Obs_proce, "Observação"},
            {ProcessoESocial.ColumnNames.DataIniValidade_proce, "Data início"},
            {ProcessoESocial.ColumnNames.DataFimValidade_proce, "Data término"},
            {ProcessoESocial.ColumnNames.NacaoVara_proce, "Nação"},
            {ProcessoESocial.ColumnNames.UfVara_proce, "UF Vara"},
            {ProcessoESocial.ColumnNames.NumCidVara_proce, "Cidade"},
            {ProcessoESocial.ColumnNames.IdVara_proce, "Identificação Vara"},
            {ProcessoESocial.ColumnNames.IndAutoria_proce, "Autoria"},
            {ProcessoESocial.ColumnNames.AtInat_proce, "Status"},
            {ProcessoESocial.ColumnNames.IndMateriaProc_proce, "Matéria do processo"},
            {ProcessoESocial.ColumnNames.CodEmp_proce, "Empresa"}
        }
    End Function


    ''' <summary>
    ''' Same flow as GravarComentarioAlteracaoProcesso, over the three suspension fields of
    ''' CamposParaComentariosSuspensao.
    ''' </summary>
    Private Sub GravarComentarioAlteracaoSuspensao(infoAtual As ProcessoSuspensaoInfo, infoAnterior As ProcessoSuspensaoInfo)
        If IsNothing(infoAtual) OrElse IsNothing(infoAnterior) Then Return
        Dim oCalculo As New GerCalculoFolha
        Dim msgAntes As String = "Parametrizações anteriores:|Parametrizações atuais:"
        Dim dicCampos As Dictionary(Of String, String) = CamposParaComentariosSuspensao()
        Dim alteracoes As Object = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(infoAtual, infoAnterior, dicCampos, vbCrLf, 26)
        If Not String.IsNullOrEmpty(alteracoes) Then
            Dim comentario As String = oCalculo.DevolveMensagensEmColunas(String.Concat("**** Alterações na suspensão do processo ****", vbCrLf, msgAntes, vbCrLf, alteracoes), "38;38", 190)
            Dim oGerAnexo As New GerAnexo
            ' The key is built from NumProcesso_susp, so suspension changes are recorded in the
            ' parent process history rather than under a key of their own.
            Dim chaveRegistro As Object = RetornarChaveAnexoProcessoESocial(infoAtual.NumProcesso_susp)
            oGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, chaveRegistro, comentario, Date.Now, ContextoSeguranca.UsuarioUAU, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo)
            oGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chaveRegistro, 0)
            oGerAnexo.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Records a deleted suspension's values in the parent process history. Once the row is deleted
    ''' there is no stored counterpart, so a new, empty ProcessoSuspensaoInfo stands for the other
    ''' side of the comparison. This method does not check its argument for Nothing.
    ''' </summary>
    Private Sub GravarComentarioExclusaoSuspensao(infoAtual As ProcessoSuspensaoInfo)
        Dim infoAnterior As New ProcessoSuspensaoInfo
        Dim oCalculo As New GerCalculoFolha
        Dim msgAntes As String = "Parametrizações anteriores:|Parametrizações atuais:"
        Dim dicCampos As Dictionary(Of String, String) = CamposParaComentariosSuspensao()
        ' The arguments are in the opposite order to the alteration path. The empty info sits
        ' where the current values normally go and the deleted record where the previous ones go,
        ' so the deleted values appear under the previous-settings header and blanks under the
        ' current one.
        Dim alteracoes As Object = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(infoAnterior, infoAtual, dicCampos, vbCrLf, 26)
        If Not String.IsNullOrEmpty(alteracoes) Then
            Dim comentario As String = oCalculo.DevolveMensagensEmColunas(String.Concat("**** Exclusão da suspensão do processo ****", vbCrLf, msgAntes, vbCrLf, alteracoes), "38;38", 190)
            Dim oGerAnexo As New GerAnexo
            Dim chaveRegistro As Object = RetornarChaveAnexoProcessoESocial(infoAtual.NumProcesso_susp)
            oGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, chaveRegistro, comentario, Date.Now, ContextoSeguranca.UsuarioUAU, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo)
            oGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chaveRegistro, 0)
            oGerAnexo.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Only the decision date, deposit indicator and suspension indicator are compared for
    ''' suspension comments; the audit columns are left out.
    ''' </summary>
    Private Function CamposParaComentariosSuspensao() As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {
            {ProcessoSuspensao.ColumnNames.DataDecisao_susp, "Data da descisão"},
            {ProcessoSuspensao.ColumnNames.IndDeposito_susp, "Indicativo de depósito"},
            {ProcessoSuspensao.ColumnNames.IndSuspensao_susp, "Indicativo de decisão"}
        }
    End Function

    ''' <summary>
    ''' Process 12 gets the key "ProcessoESocial 12". Process and suspension comments and the
    ''' attachment removal in ExcluirProcessoESocial all use this text, so changing its format would
    ''' leave existing history and attachments under keys that are no longer looked up.
    ''' </summary>
    Private Function RetornarChaveAnexoProcessoESocial(numero As Integer) As String
        Return String.Format("ProcessoESocial {0}", numero)
    End Function

    ''' <summary>
    ''' Turns screen values into a ProcessoESocialInfo, writing NULL instead of blank values.
    ''' CodProcesso 0 marks a new record and leaves Numero_proce unset. A non-zero code sets the key
    ''' and copies the stored Anexos_proce value, or its NULL, because no parameter carries it.
    ''' </summary>
    Public Function MontaInfoProcessoESocial(CodProcesso As Integer,
                                              CodEmpresa As Integer,
                                              TipoProcesso As Integer,
                                              NumeroDoProcesso As String,
                                              DataInicio As Date,
                                              DataFim As Date,
                                              Nacao As String,
                                              UF As String,
                                              NumCidadeVara As String,
                                              IdVara As String,
                                              IndAutoria As Integer,
                                              IndMateria As Integer,
                                              Descricao As String,
                                              Observacao As String,
                                              AtInat As Boolean
                                             ) As ProcessoESocialInfo
        Dim retorno As New ProcessoESocialInfo
        Dim infoBanco As New ProcessoESocialInfo
        Try

            With retorno

                ' This extra key lookup runs before any validation, so a non-zero code that
                ' matches no row still sets Numero_proce, and GravarProcessoESocial then inserts
                ' the record.
                If CodProcesso <> 0 Then
                    .Numero_proce = CodProcesso
                    infoBanco = ConsultarProcessosPorChave(CodProcesso).GetInfoData
                    If infoBanco.IsColumnNull(infoBanco.ColumnNames.Anexos_proce) Then
                        .SetColumnNull(.ColumnNames.Anexos_proce)
                    Else
                        .Anexos_proce = infoBanco.Anexos_proce
                    End If
                End If

                .CodEmp_proce = CodEmpresa
                .TipoProc_proce = TipoProcesso
                .NumProc_proce = NumeroDoProcesso
                .DataIniValidade_proce = DataInicio
                ' The date parsed from this literal marks "no end date": passing it stores NULL in
                ' DataFimValidade_proce. MontaInfoSuspensao uses the same literal for the decision
                ' date.
                If DataFim <> CDate("01/01/1900") Then
                    .DataFimValidade_proce = DataFim
                Else
                    .SetColumnNull(.ColumnNames.DataFimValidade_proce)
                End If

                If Not String.IsNullOrEmpty(Nacao) Then
                    .NacaoVara_proce = Nacao
                Else
                    .SetColumnNull(.ColumnNames.NacaoVara_proce)
                End If

                If Not String.IsNullOrEmpty(UF) Then
                    .UfVara_proce = UF
                Else
                    .SetColumnNull(.ColumnNames.UfVara_proce)
                End If

                If Not String.IsNullOrEmpty(NumCidadeVara) Then
                    ' Integer.Parse throws a FormatException for a non-numeric city number, so
                    ' callers pass digits or an empty string.
                    .NumCidVara_proce = Integer.Parse(NumCidadeVara)
                Else
                    .SetColumnNull(.ColumnNames.NumCidVara_proce)
                End If
                If Not String.IsNullOrEmpty(IdVara) Then
                    .IdVara_proce = IdVara
                Else
                    .SetColumnNull(.ColumnNames.IdVara_proce)
                End If

                ' Zero or negative values mean "not chosen" and store NULL for authorship and, in
                ' the next block, for the subject.
                If IndAutoria > 0 Then
                    .IndAutoria_proce = IndAutoria
                Else
                    .SetColumnNull(.ColumnNames.IndAutoria_proce)
                End If

                If IndMateria > 0 Then
                    .IndMateriaProc_proce = IndMateria
                Else
                    .SetColumnNull(.ColumnNames.IndMateriaProc_proce)
                End If

                If Not String.IsNullOrEmpty(Descricao) Then
                    .Descricao_proce = Descricao
                Else
                    .SetColumnNull(.ColumnNames.Descricao_proce)
                End If

                If Not String.IsNullOrEmpty(Observacao) Then
                    .Obs_proce = Observacao
                Else
                    .SetColumnNull(.ColumnNames.Obs_proce)
                End If

                ' AtInat_proce is always assigned, so a save from this builder always writes the
                ' status the screen sends.
                .AtInat_proce = AtInat

            End With
            Return retorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds a ProcessoSuspensaoInfo with NULL for blank inputs. The process number is always set,
    ''' because GravarSuspensaoProcesso loads the parent process from it.
    ''' </summary>
    Public Function MontaInfoSuspensao(NumProcessoSusp As Integer,
                                       NumeroDaSuspensao As Integer,
                                       IndSuspensao As String,
                                       DataSuspensao As Date,
                                       IndDeposito As Integer) As ProcessoSuspensaoInfo
        Dim retorno As New ProcessoSuspensaoInfo
        Try
            With retorno
                .NumProcesso_susp = NumProcessoSusp

                ' NumeroDaSuspensao 0 leaves Numero_susp unset. GravarSuspensaoProcesso treats
                ' that as an insert and assigns the number from RetornaProximoIDValido.
                If NumeroDaSuspensao <> 0 Then
                    .Numero_susp = NumeroDaSuspensao
                End If

                If Not String.IsNullOrEmpty(IndSuspensao) Then
                    .IndSuspensao_susp = IndSuspensao
                Else
                    .SetColumnNull(.ColumnNames.IndSuspensao_susp)
                End If

                If DataSuspensao <> CDate("01/01/1900") Then
                    .DataDecisao_susp = DataSuspensao
                Else
                    .SetColumnNull(.ColumnNames.DataDecisao_susp)
                End If

                ' IndDeposito uses -1 for NULL, 0 for False and any other value for True, so 1 and
                ' 5 both store True.
                If IndDeposito <> -1 Then
                    .IndDeposito_susp = If(IndDeposito = 0, False, True)
                Else
                    .SetColumnNull(.ColumnNames.IndDeposito_susp)
                End If

            End With
            Return retorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes a process only when it exists and passes two checks in order.
    ''' ValidaExclusaoNoESocial (closed months and S-1070 events) runs first, and its failure
    ''' returns at once; ValidaExclusaoProcessoESocial (links and suspensions) runs second. A
    ''' missing process returns a failed result with a not-found message.
    ''' </summary>
    Public Function ExcluirProcessoESocial(NumeroProcesso As Integer) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim oDadosProcesso As New ProcessoESocial
            Dim infoProcesso As New ProcessoESocialInfo

            oDadosProcesso = ConsultarProcessosPorChave(NumeroProcesso)

            If oDadosProcesso.RowCount > 0 Then

                ' The eSocial check comes first so that a closed month or a pending event is
                ' reported on its own, before any link or suspension messages.
                resultado = ValidaExclusaoNoESocial(NumeroProcesso) 'Inserido em razão do S-1070
                If Not resultado.Sucesso Then Return resultado

                resultado = ValidaExclusaoProcessoESocial(NumeroProcesso)

                If (resultado.Sucesso) Then
                    infoProcesso = oDadosProcesso.GetInfoData()
                    Using data As New ProcessoESocial()
                        data.Delete(infoProcesso)

                        ' After the row is deleted, every attachment and comment stored under the
                        ' process key is removed too, using the same key text that
                        ' RetornarChaveAnexoProcessoESocial gives the comment writers.
                        Using oAnexos As New GerAnexo
                            oAnexos.ExcluirAnexos(RetornarChaveAnexoProcessoESocial(NumeroProcesso), 0, True)
                        End Using
                    End Using
                End If
            Else
                resultado.Sucesso = False
                resultado.AddMensagem("Registro não encontrado!")
            End If
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the first failure found, in this order: a closed month at the end date, a closed
    ''' month at the start date, a pending S-1070 event for action code 3 with the process key at
    ''' the start date, then an S-1070 event for the process already sent and awaiting return.
    ''' Messages are set through Mensagem, not AddMensagem, so each failure carries only its own
    ''' text.
    ''' </summary>
    Private Function ValidaExclusaoNoESocial(NumeroProcesso As Integer) As ResultadoExecucao
        Try
            Dim oEmpresa As New GerEmpresas
            Dim resultado As New ResultadoExecucao
            Dim oDadosEventoPendente As New EventoPendente
            Dim oDadosProcesso As New ProcessoESocial
            Dim infoProcesso As New ProcessoESocialInfo

            oDadosProcesso = ConsultarProcessosPorChave(NumeroProcesso)
            If oDadosProcesso.RowCount = 0 Then
                resultado.Mensagem = "Processo não encontrado."
                resultado.Sucesso = False
                Return resultado
            End If

            infoProcesso = oDadosProcesso.GetInfoData()
            ' The end date is checked only when it is set, since a NULL end date means the process
            ' has no end.
            If Not infoProcesso.IsColumnNull(infoProcesso.ColumnNames.DataFimValidade_proce) Then
                If oEmpresa.VerificaSeEmMesFechado(infoProcesso.CodEmp_proce, infoProcesso.DataFimValidade_proce) Then
                    resultado.Mensagem = "O mês está fechado para o período de término."
                    resultado.Sucesso = False
                    Return resultado
                End If
            End If

            If oEmpresa.VerificaSeEmMesFechado(infoProcesso.CodEmp_proce, infoProcesso.DataIniValidade_proce) Then
                resultado.Mensagem = "O mês está fechado para o período de início."
                resultado.Sucesso = False
                Return resultado
            End If

            'Começar aqui as validações
            If oDadosEventoPendente.ExisteEventoPendentePelaAcao(infoProcesso.CodEmp_proce, TipoEvento.EnumeradorEventosEsocial.S1070.Codigo, 3, infoProcesso.DataIniValidade_proce,
                                                                 RetornaChaveRegistroS1070(infoProcesso.Numero_proce)) Then
                resultado.Mensagem = "Não foi possivel gravar o registro, pois existe evento de exclusão aguardando envio."
                resultado.Sucesso = False
                Return resultado
            End If

            'VERIFICAR EVENTO em lote SENDO TRANSMITIDO
            If oDadosEventoPendente.ExisteEventoEnviadoPor_Tipo_IdRegistro_Empresa(infoProcesso.CodEmp_proce, TipoEvento.EnumeradorEventosEsocial.S1070.Codigo, infoProcesso.Numero_proce) Then
                resultado.Mensagem = "Não foi possivel gravar o registro, pois existe evento aguardando retorno Empresa."
                resultado.Sucesso = False
                Return resultado
            End If

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Gathers two reasons into one message. The first is any row from BuscaVinculosComProcesso,
    ''' where company 0 means no company filter; the second, only when ValidaSuspensao is True, is
    ''' any suspension of the process. The result is rebuilt from the gathered text, so success
    ''' depends only on whether any message was collected.
    ''' </summary>
    Private Function ValidaExclusaoProcessoESocial(NumeroProcesso As Integer, Optional ValidaSuspensao As Boolean = True) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim infoEmpRH As New EmpRH
            Dim sMsgAux As String = String.Empty

            resultado.Sucesso = True

            If Not BuscaVinculosComProcesso(0, NumeroProcesso, "").EOF Then
                resultado.Sucesso = False
                sMsgAux &= vbCrLf & "Não foi possível excluir a suspensão do processo porque está vinculada a outro cadastro." & vbCrLf &
                    "Acesse a aba 'Vínculos' da tela principal para consultar os vínculos."
            End If

            ' ValidaExclusaoSuspensaoProcesso passes False here; otherwise the suspension being
            ' deleted would count against itself and block its own removal.
            If ValidaSuspensao AndAlso ConsultaSuspensoesPorProcesso(NumeroProcesso).RowCount > 0 Then
                sMsgAux &= " Existe suspensão cadastrada para este processo! Para excluir este processo é necessário excluir primeiramente todas as suspensões vinculadas a este processo."
            End If

            resultado = New ResultadoExecucao()
            resultado.Sucesso = True
            If Not String.IsNullOrWhiteSpace(sMsgAux) Then
                resultado.Sucesso = False
                resultado.AddMensagem(sMsgAux)
            End If

            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The S-1070 record key is the process code itself. Callers pass the integer Numero_proce,
    ''' which VB converts to its decimal text, the same form the SQL in
    ''' ConsultarProcessoESocialEventoConfirmado produces by casting Numero_proce to NVARCHAR.
    ''' </summary>
    Public Function RetornaChaveRegistroS1070(codigoProcesso As String) As String
        Return codigoProcesso
    End Function

    ''' <summary>
    ''' -1 in either number means no filter on that number. A non-empty NumeroDeVariosProcessos
    ''' replaces both with an IN filter on the process. Rows are sorted by process, then suspension
    ''' number, both ascending, and RetornaProximoIDValido relies on that order.
    ''' </summary>
    Private Function ConsultaSuspensoes(Optional NumeroProcesso As Integer = -1, Optional NumeroSuspensao As Integer = -1, Optional NumeroDeVariosProcessos As String = "") As ProcessoSuspensao
        Try
            Dim retorno As New ProcessoSuspensao

            With retorno
                .Query.AddResultColumn(ProcessoSuspensao.ColumnNames.NumProcesso_susp)
                .Query.AddResultColumn(ProcessoSuspensao.ColumnNames.Numero_susp)
                .Query.AddResultColumn(ProcessoSuspensao.ColumnNames.IndSuspensao_susp)
                .Query.AddResultColumn(ProcessoSuspensao.ColumnNames.DataDecisao_susp)
                .Query.AddResultColumn(ProcessoSuspensao.ColumnNames.IndDeposito_susp)
                .Query.AddResultColumn(ProcessoSuspensao.ColumnNames.UsrAlt_susp)
                .Query.AddResultColumn(ProcessoSuspensao.ColumnNames.DataAlt_susp)

                ' The two single filters combine: process 12 with suspension 3 loads only that
                ' suspension, while process 12 with suspension -1 loads all of its suspensions.
                If String.IsNullOrEmpty(NumeroDeVariosProcessos) Then
                    If NumeroProcesso <> -1 Then
                        .Where.NumProcesso_susp.Value = NumeroProcesso
                    End If

                    If NumeroSuspensao <> -1 Then
                        .Where.Numero_susp.Value = NumeroSuspensao
                    End If
                Else
                    .Where.NumProcesso_susp.Operator = WhereParameter.Operand.IN
                    .Where.NumProcesso_susp.Value = NumeroDeVariosProcessos
                End If
                .Query.AddOrderBy(ProcessoSuspensao.ColumnNames.NumProcesso_susp, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(ProcessoSuspensao.ColumnNames.Numero_susp, WhereParameter.Dir.ASC)
                .Query.Load()
            End With
            Return retorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns SQL for one process's fields under the aliases the caller reads (ufVara, codMunic,
    ''' iniValid, fimValid, observacao). The city is a left join, so a process without a court city
    ''' gives a NULL codMunic, which comes from Cidades.CodIBGE_cid.
    ''' </summary>
    Public Function ConsultarProcessoParaGeracaoEvento(NumProc As Integer) As String
        Try
            Dim sql As New StringBuilder
            With sql
                .AppendLine("SELECT UfVara_proce AS ufVara")
                .AppendLine("      ,Cidades.CodIBGE_cid AS codMunic")
                .AppendLine("      ,IdVara_proce")
                .AppendLine("      ,IndAutoria_proce")
                .AppendLine("      ,IndMateriaProc_proce")
                .AppendLine(vbTab & "   ,DataIniValidade_proce AS iniValid")
                .AppendLine(vbTab & "   ,DataFimValidade_proce AS fimValid")
                .AppendLine(vbTab & "   ,Obs_proce AS observacao")
                .AppendLine("  FROM ProcessoESocial")
                .AppendLine("  LEFT JOIN Cidades")
                .AppendLine("         ON Cidades.Num_cid = ProcessoESocial.NumCidVara_proce")
                .AppendLine(String.Format("WHERE Numero_proce = {0}", NumProc))
            End With
            Return sql.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' SQL for every suspension of one process. No ORDER BY is written, unlike ConsultaSuspensoes.
    ''' </summary>
    Public Function ConsultarSuspensaoProcessoParaGeracaoEvento(NumProc As Integer) As String
        Try
            Dim sql As New StringBuilder
            With sql
                .AppendLine("SELECT Numero_susp, IndSuspensao_susp, DataDecisao_susp, IndDeposito_susp ")
                .AppendLine("  FROM ProcessoSuspensao")
                .AppendLine(String.Format("WHERE NumProcesso_susp = {0}", NumProc))

            End With
            Return sql.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds a one-row SELECT with the type and process number as literals, followed by the date
    ''' columns from the DtoDatasValidadeEvento that GerESocialEventos derives from the pending
    ''' event and company.
    ''' </summary>
    Public Function ConsultarIdeProcessoGeracaoS1070(infoEventoPendente As EventoPendenteInfo, codigoEmpresa As Integer, tipoProcesso As Byte,
                                                     numeroProcesso As String) As ProcessoESocial
        Try
            Dim oEvento As New GerESocialEventos
            Dim sql As New StringBuilder

            Dim dados As DtoDatasValidadeEvento = oEvento.RetornarDatasDeValidadeEvento(infoEventoPendente, codigoEmpresa)

            With sql
                ' Single quotes in the process number are doubled, so a number such as 12'3 stays
                ' one SQL string literal. The line ends in a comma, so DatasParaConsulta must
                ' continue the column list.
                .AppendLine(String.Format("SELECT {0} AS tpProc, '{1}' AS NumeroProcesso,", tipoProcesso, Replace(numeroProcesso, "'", "''")))
                .AppendLine(dados.DatasParaConsulta())
            End With

            Using oData As New ProcessoESocial
                oData.LoadFromSqlRepository(sql.ToString)
                Return oData
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Lists every place that references a process, as an ADODB Recordset that callers test with
    ''' EOF. Six UNION ALL branches cover establishments, company eSocial settings, third-party
    ''' information, employee licences, proventos/descontos and active confirmed events, and each
    ''' branch fits its source into the same column positions. A UNION takes its column names from
    ''' the first branch.
    ''' </summary>
    Public Function BuscaVinculosComProcesso(Empresa As Integer,
                                             Codigo As Integer, Optional CodigoVariosRegistros As String = "") As Recordset
        Try
            Dim sqlSobre As New StringBuilder
            Dim oData As New ProcessoESocial

            With sqlSobre
                .AppendLine(" SELECT Tipo, CodEmpresa, Empresa, Obra, Pessoa, DescTipo, NumProc, Numero_proce, TipoProc_proce, NumProc_proce, CodEmp_proce, Processo FROM (")
                .AppendLine("-- ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''")
                .AppendLine(" SELECT DISTINCT 'Estabelecimento' as Tipo, CodEmp_Est as CodEmpresa")
                .AppendLine(" , CONVERT(VARCHAR,CodEmp_Est) + ' - ' + Desc_emp AS Empresa")
                .AppendLine(" , CodObr_Est + ' - ' + descr_obr AS Obra")
                .AppendLine(" , NULL AS Pessoa, NULL as DescTipo")
                .AppendLine(" , NumProc, Numero_proce, TipoProc_proce, NumProc_proce, CodEmp_proce, NumProc_proce + ' - ' + Descricao_proce as Processo")
                .AppendLine(" FROM (")
                ' The inner UNION ALL turns the four process columns of Estabelecimento into one
                ' NumProc column, one row per filled column; the outer DISTINCT then removes
                ' repeated rows.
                .AppendLine("   SELECT Num_Est, CodEmp_Est, CodObr_Est, NumProcRat_Est as NumProc ")
                .AppendLine("   FROM Estabelecimento WHERE NumProcRat_Est IS NOT NULL")
                .AppendLine("   UNION ALL")
                .AppendLine("   SELECT Num_Est, CodEmp_Est, CodObr_Est, NumProcFap_Est   ")
                .AppendLine("   FROM Estabelecimento WHERE NumProcFap_Est IS NOT NULL")
                .AppendLine("   UNION ALL")
                .AppendLine("   SELECT Num_Est, CodEmp_Est, CodObr_Est, NumProcAprendiz_Est  ")
                .AppendLine("   FROM Estabelecimento WHERE NumProcAprendiz_Est IS NOT NULL")
                .AppendLine("   UNION ALL")
                .AppendLine("   SELECT Num_Est, CodEmp_Est, CodObr_Est, NumProcPCD_Est   ")
                .AppendLine("   FROM Estabelecimento WHERE NumProcPCD_Est IS NOT NULL")
                .AppendLine(" ) TABEstabelecimento")
                .AppendLine(" INNER JOIN Empresas ON Codigo_emp = CodEmp_Est")
                .AppendLine(" INNER JOIN ProcessoESocial ON Numero_proce = NumProc")
                .AppendLine(" LEFT JOIN Obras ON Empresa_obr = CodEmp_Est AND Cod_Obr = CodObr_Est")
                .AppendLine(" -- ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''")
                .AppendLine(" UNION ALL")
                .AppendLine(" SELECT DISTINCT 'Empresa ESocial' as Tipo, Empresa_empes, CONVERT(VARCHAR,Empresa_empes) + ' - ' + Desc_emp as Empresa, NULL AS Obra, NULL AS Pessoa, NULL as DescTipo")
                .AppendLine(" , NumProc, Numero_proce, TipoProc_proce, NumProc_proce, CodEmp_proce, NumProc_proce + ' - ' + Descricao_proce as Processo")
                .AppendLine(" FROM (")
                ' Same unpivoting for the three process columns of EmpresaESocial. This branch has
                ' no establishment or person, so Obra, Pessoa and DescTipo are NULL.
                .AppendLine("   SELECT Empresa_empes, ProcMenorAprendiz_empes  AS NumProc   ")
                .AppendLine("   FROM EmpresaESocial WHERE ProcMenorAprendiz_empes IS NOT NULL")
                .AppendLine("   UNION ALL")
                .AppendLine("   SELECT Empresa_empes, ProcJudTerceiro_empes     ")
                .AppendLine("   FROM EmpresaESocial WHERE ProcJudTerceiro_empes IS NOT NULL")
                .AppendLine("   UNION ALL")
                .AppendLine("   SELECT Empresa_empes, NumProcDeficiencia_empes  ")
                .AppendLine("   FROM EmpresaESocial WHERE NumProcDeficiencia_empes IS NOT NULL")
                .AppendLine(" ) AS TABEmpresaESocial")
                .AppendLine(" INNER JOIN Empresas ON Codigo_emp = Empresa_empes")
                .AppendLine(" INNER JOIN ProcessoESocial ON Numero_proce = NumProc")
                .AppendLine(" -- ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''")
                .AppendLine(" UNION ALL")
                .AppendLine(" SELECT DISTINCT 'Informação Terceiro' as Tipo, EmpObr_LotTrib")
                .AppendLine(" , CONVERT(VARCHAR,EmpObr_LotTrib) + ' - ' + Desc_emp as Empresa")
                .AppendLine(" , CodObr_LotTrib + ' - ' + descr_obr as Obra")
                .AppendLine(" , NULL AS Pessoa")
                ' Because column names come from the first branch, the third-party, licence and
                ' provento/desconto descriptions that these branches alias as Terceiro, Licenca
                ' and ProvDesc all come back in DescTipo.
                .AppendLine(" , CodTerc_InfoTer + ' - ' + Desc_InfoTer as Terceiro")
                .AppendLine(" , NumProce_InfoTer, Numero_proce, TipoProc_proce, NumProc_proce, CodEmp_proce , NumProc_proce + ' - ' + Descricao_proce as Processo")
                .AppendLine(" FROM InformacaoTerceiro")
                .AppendLine(" LEFT JOIN LotacaoTributaria ON Num_LotTrib = NumLotTrib_InfoTer")
                .AppendLine(" LEFT JOIN Empresas ON Codigo_emp = EmpObr_LotTrib")
                .AppendLine(" LEFT JOIN Obras ON Empresa_obr = EmpObr_LotTrib AND Cod_Obr = CodObr_LotTrib")
                .AppendLine(" INNER JOIN ProcessoESocial ON Numero_proce = NumProce_InfoTer")
                .AppendLine(" Where NumProce_InfoTer Is Not Null")
                .AppendLine(" -- ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''")
                .AppendLine(" UNION ALL")
                .AppendLine(" SELECT DISTINCT 'Licença Funcionário' as Tipo, Codigo_emp")
                .AppendLine(" , CONVERT(VARCHAR,Codigo_emp) + ' - ' + Desc_emp as Empresa")
                .AppendLine(" , Cod_Obr + ' - ' + descr_obr as Obra")
                .AppendLine(" , CONVERT(VARCHAR,Cod_Pes) + ' - ' + Nome_Pes AS Pessoa")
                .AppendLine(" , CONVERT(VARCHAR,NumMot_LF) + ' - ' + Descricao_MotL as Licenca")
                .AppendLine(" , NumProcesso_LF, Numero_proce, TipoProc_proce, NumProc_proce, CodEmp_proce, NumProc_proce + ' - ' + Descricao_proce as Processo")
                .AppendLine(" FROM LicFunc")
                .AppendLine(" INNER JOIN ProcessoESocial ON Numero_proce = NumProcesso_LF")
                .AppendLine(" INNER JOIN CapacitacaoRH ON Num_CapRH = NumCapRH_LF")
                .AppendLine(" LEFT JOIN Empresas ON Codigo_emp = Empresa_CapRH")
                .AppendLine(" LEFT JOIN Obras ON Empresa_obr = Empresa_CapRH AND Cod_Obr = Obra_CapRH")
                .AppendLine(" LEFT JOIN Pessoas ON Cod_Pes = CodPes_CapRH")
                .AppendLine(" LEFT JOIN MotivoLic ON NumMot_MotL = NumMot_LF")
                .AppendLine(" WHERE NumProcesso_LF Is Not Null")
                .AppendLine(" -- ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''")
                .AppendLine(" UNION ALL")
                .AppendLine(" SELECT DISTINCT 'Provento/Desconto' as Tipo, CodEmp_PDEmp")
                .AppendLine(" , CONVERT(VARCHAR,CodEmp_PDEmp) + ' - ' + Desc_emp as Empresa")
                .AppendLine(" , NULL AS Obra")
                .AppendLine(" , CONVERT(VARCHAR,Cod_Pes) + ' - ' + Nome_Pes AS Pessoa")
                .AppendLine(" , CONVERT(VARCHAR,CodProvDesc_PD) + ' - ' + Descricao_PD AS ProvDesc")
                .AppendLine(" , NumProc, Numero_proce, TipoProc_proce, NumProc_proce, CodEmp_proce, NumProc_proce + ' - ' + Descricao_proce as Processo")
                .AppendLine(" FROM (")
                .AppendLine("   SELECT CodEmp_PDEmp, NumCapRH_PDFunc, CodProvDesc_PD, Descricao_PD, NumProcINSS_PD as NumProc   ")
                .AppendLine("   FROM VwProvDesc WHERE NumProcINSS_PD IS NOT NULL")
                .AppendLine("   UNION ALL")
                .AppendLine("   SELECT CodEmp_PDEmp, NumCapRH_PDFunc, CodProvDesc_PD, Descricao_PD, NumProcIRRF_PD  ")
                .AppendLine("   FROM VwProvDesc WHERE NumProcIRRF_PD IS NOT NULL")
                .AppendLine("   UNION ALL")
                .AppendLine("   SELECT CodEmp_PDEmp, NumCapRH_PDFunc, CodProvDesc_PD, Descricao_PD, NumProcFGTS_PD  ")
                .AppendLine("   FROM VwProvDesc WHERE NumProcFGTS_PD IS NOT NULL")
                .AppendLine(" ) AS TABProvDesc")
                .AppendLine(" INNER JOIN ProcessoESocial ON Numero_proce = NumProc")
                .AppendLine(" LEFT JOIN Empresas ON Codigo_emp = CodEmp_PDEmp")
                .AppendLine(" LEFT JOIN CapacitacaoRH ON Num_CapRH = NumCapRH_PDFunc")
                .AppendLine(" LEFT JOIN Pessoas ON Cod_Pes = CodPes_CapRH")
                .AppendLine(" -- ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''")
                .AppendLine(" UNION ALL")
                ' A process with an active EventoConfirmado row is reported as a link to itself,
                ' so ValidaExclusaoProcessoESocial refuses to delete it. This branch has no
                ' event-type filter, so any active confirmed event whose IdRegistro_evtc equals
                ' the process number as text counts. NumProc is NULL here.
                .AppendLine(" SELECT DISTINCT 'Evento confirmado' as Tipo, ProcessoESocial.CodEmp_proce")
                .AppendLine(" , CONVERT(VARCHAR,CodEmp_proce) + ' - ' + Desc_emp as Empresa")
                .AppendLine(" , NULL AS Obra")
                .AppendLine(" , NULL AS Pessoa")
                .AppendLine(" , NULL AS ProvDesc")
                .AppendLine(" , NULL AS NumProc, Numero_proce, TipoProc_proce, NumProc_proce, CodEmp_proce, NumProc_proce + ' - ' + Descricao_proce as Processo")
                .AppendLine(" FROM ProcessoESocial")
                .AppendLine(" INNER JOIN Empresas ON Empresas.Codigo_emp = ProcessoESocial.CodEmp_proce")
                .AppendLine(" INNER JOIN EventoConfirmado ON CAST(ProcessoESocial.Numero_proce AS NVARCHAR) = EventoConfirmado.IdRegistro_evtc")
                .AppendLine(String.Format(" WHERE EventoConfirmado.AtInat_evtc = {0}", 0))
                .AppendLine(" ) AS TABProcesso")

                ' Single mode filters on Codigo and adds the company only when Empresa > 0. List
                ' mode matches "process-company" pairs: "12-3, '15-3'" becomes IN ('12-3','15-3')
                ' and is compared with Numero_proce and CodEmpresa joined by a hyphen.
                If (String.IsNullOrEmpty(CodigoVariosRegistros)) = True Then
                    .AppendLine(" WHERE Numero_proce = " & Codigo)
                    If Empresa > 0 Then
                        .AppendLine(" And CodEmpresa = " & Empresa)
                    End If
                Else
                    .Append(String.Format("WHERE CONVERT(VARCHAR, Numero_proce) + '-' + CONVERT(VARCHAR, CodEmpresa) IN ({0})", MontarListaProcessoEmpresa(CodigoVariosRegistros)))
                End If

            End With

            Return oData.LoadSqlRecordset(sqlSobre.ToString)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ConsultaSuspensoesPorProcesso(NumeroProcesso As Integer) As ProcessoSuspensao
        Return ConsultaSuspensoes(NumeroProcesso)
    End Function

    ''' <summary>
    ''' Splits on commas, trims spaces and single quotes, skips empty items and reparses each one as
    ''' an integer. " '007', 12, ," becomes "7,12", and a non-numeric item throws a FormatException.
    ''' </summary>
    Private Function MontarListaInteiros(lista As String) As String
        Dim itens As New List(Of String)
        For Each item As String In lista.Split(","c)
            Dim valor As String = item.Trim().Trim("'"c).Trim()
            If valor = String.Empty Then Continue For
            itens.Add(Integer.Parse(valor).ToString())
        Next
        Return String.Join(",", itens)
    End Function

    ''' <summary>
    ''' Each item must be two integers joined by a hyphen. " '012-03'" becomes "'12-3'", which
    ''' matches the CONVERT output in BuscaVinculosComProcesso because leading zeros are dropped. An
    ''' item with a different number of parts throws an ArgumentException.
    ''' </summary>
    Private Function MontarListaProcessoEmpresa(lista As String) As String
        Dim itens As New List(Of String)
        For Each item As String In lista.Split(","c)
            Dim valor As String = item.Trim().Trim("'"c).Trim()
            If valor = String.Empty Then Continue For
            Dim partes As String() = valor.Split("-"c)
            If partes.Length <> 2 Then Throw New ArgumentException("Lista de registros inválida.")
            itens.Add(String.Format("'{0}-{1}'", Integer.Parse(partes(0).Trim()), Integer.Parse(partes(1).Trim())))
        Next
        Return String.Join(",", itens)
    End Function

    ''' <summary>
    ''' The list goes into an IN filter on NumProcesso_susp and overrides the single-number filters
    ''' of ConsultaSuspensoes.
    ''' </summary>
    Public Function ConsultarVariasSuspensoesPorNumeroProcessos(NumerosDosProcessos As String) As ProcessoSuspensao
        Return ConsultaSuspensoes(, , NumerosDosProcessos)
    End Function

    Public Function ConsultaSuspensaoPorNumero(NumeroProcesso As Integer, NumeroSuspensao As Integer) As ProcessoSuspensao
        Return ConsultaSuspensoes(NumeroProcesso, NumeroSuspensao)
    End Function

    Public Function RetornaInfoSuspensao(NumeroProcesso As Integer, NumeroSuspensao As Integer) As ProcessoSuspensaoInfo
        Return ConsultaSuspensoes(NumeroProcesso, NumeroSuspensao).GetInfoData()
    End Function

    ''' <summary>
    ''' Validates only the parent process subject, which must be Tributaria. The record is an insert
    ''' when Numero_susp is NULL or when no suspension of the process has that number. An insert
    ''' always receives the next number, so an info that arrives with number 7 for a process whose
    ''' highest suspension is 3 is saved as 4.
    ''' </summary>
    Public Function GravarSuspensaoProcesso(Info As ProcessoSuspensaoInfo, Usuario As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Info.UsrAlt_susp = Usuario
            Info.DataAlt_susp = Now
            resultado = ValidaMateriaProcessoSuspensao(ConsultarProcessosPorChave(Info.NumProcesso_susp).GetInfoData)
            If resultado.Sucesso Then
                Dim ehInsercao As Boolean
                ' IsColumnNull separates an unset number, as MontaInfoSuspensao leaves for 0, from
                ' a real one before GetValueColumn reads it.
                If Not Info.IsColumnNull("Numero_susp") Then
                    ehInsercao = ConsultaSuspensaoPorNumero(Info.NumProcesso_susp, CInt(Info.GetValueColumn("Numero_susp"))).RowCount = 0
                Else
                    ehInsercao = True
                End If

                If ehInsercao Then
                    Info.Numero_susp = RetornaProximoIDValido(Info.NumProcesso_susp)
                    InserirSuspensao(Info)
                Else
                    AlterarSuspensao(Info)
                End If
            End If
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns 1 for a process with no suspensions; otherwise it returns the highest Numero_susp
    ''' plus one, so existing numbers 1, 2 and 5 give 6. Gaps below the highest number are not
    ''' reused.
    ''' </summary>
    Private Function RetornaProximoIDValido(NumeroProcesso As Object) As Integer
        Try
            Dim NumSuspensao As Integer = 0
            Dim oDadosSuspensoes As New ProcessoSuspensao
            oDadosSuspensoes = ConsultaSuspensoesPorProcesso(NumeroProcesso)
            If oDadosSuspensoes.RowCount = 0 Then
                NumSuspensao = 1
            Else
                ' Moves to the last row of the ascending result, so Numero_susp reads the highest
                ' number.
                oDadosSuspensoes.DefaultView.MoveLast()
                NumSuspensao = oDadosSuspensoes.Numero_susp + 1
            End If
            Return NumSuspensao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads the suspension, checks that its parent process has no links, deletes it, and then
    ''' writes the deletion comment from the values loaded before the delete. A missing suspension
    ''' returns a failed result with a not-found message.
    ''' </summary>
    Public Function ExcluirSuspensaoProcesso(NumeroProcesso As Integer, NumeroSuspensao As Integer) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim oDadosSuspensao As New ProcessoSuspensao
            Dim infoSuspensao As New ProcessoSuspensaoInfo

            oDadosSuspensao = ConsultaSuspensaoPorNumero(NumeroProcesso, NumeroSuspensao)

            If oDadosSuspensao.RowCount > 0 Then
                infoSuspensao = oDadosSuspensao.GetInfoData()
                resultado = ValidaExclusaoSuspensaoProcesso(infoSuspensao)
                If resultado.Sucesso Then
                    Using data As New ProcessoSuspensao()
                        data.Delete(infoSuspensao)
                        GravarComentarioExclusaoSuspensao(infoSuspensao)
                    End Using
                End If
            Else
                resultado.Sucesso = False
                resultado.AddMensagem("Registro não encotrado!")
            End If
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Refuses the delete when the parent process is referenced anywhere BuscaVinculosComProcesso
    ''' looks. The suspension count check is turned off by passing False.
    ''' </summary>
    Private Function ValidaExclusaoSuspensaoProcesso(Info As ProcessoSuspensaoInfo) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim sMsgAux As String = String.Empty

            resultado.Sucesso = True

            If Not ValidaExclusaoProcessoESocial(Info.NumProcesso_susp, False).Sucesso Then
                resultado.Sucesso = False
                sMsgAux &= "Suspensão pertencente a um processo que está sendo utilizado no sistema!" & vbCrLf & "Utilize a aba 'Vínculos' para consultar os locais que usam o processo."
            End If

            If Trim(sMsgAux) <> String.Empty Then
                resultado.Sucesso = False
                resultado.AddMensagem("Exclusão não permitida: " & vbCrLf & sMsgAux)
            End If

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Runs every check and gathers all messages instead of stopping at the first: required type
    ''' and number; no change of number or type while an active confirmed S-1070 event exists; the
    ''' validity-period and pending-event rules; no duplicate number and type within the same CNPJ
    ''' root; and subject Tributaria when the process already has suspensions.
    ''' </summary>
    Private Function ValidaProcesso(infoProcesso As ProcessoESocialInfo) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim resultadoValidacaoData As New ResultadoExecucao
            Dim sMsg As New StringBuilder
            resultado.Sucesso = True

            With infoProcesso
                If infoProcesso.IsColumnNull(ProcessoESocial.ColumnNames.TipoProc_proce) Then
                    sMsg.AppendLine("Tipo de processo é campo obrigatório")
                    resultado.Sucesso = False
                End If

                If .IsColumnNull(ProcessoESocial.ColumnNames.NumProc_proce) Then
                    sMsg.AppendLine("Número do processo é campo obrigatório")
                    resultado.Sucesso = False
                End If

                ' The confirmed-event query below uses the same key, so for a process not yet
                ' stored it finds nothing and this check cannot fail.
                Dim infoBanco = ConsultarProcessosPorChave(infoProcesso.Numero_proce).GetInfoData()

                If infoBanco.NumProc_proce <> infoProcesso.NumProc_proce OrElse infoBanco.TipoProc_proce <> infoProcesso.TipoProc_proce Then
                    If ConsultarProcessoESocialEventoConfirmado(infoProcesso.Numero_proce).RowCount > 0 Then
                        resultado.Sucesso = False
                        resultado.AddMensagem("Não será possível alterar o registro, pois há evento confirmado ativo.")
                    End If
                End If

                '#Permite que evento seja pendente ou confirmado somente caso tenha mandado e apenas confirmados e de cargas mandados via arquivo
                resultadoValidacaoData = ValidaProcessoPeriodo(infoProcesso)
                If Not resultadoValidacaoData.Sucesso Then
                    resultado.Sucesso = False
                    resultado.AddMensagem(resultadoValidacaoData.Mensagem)
                End If

                'Verificar se processo já existe cadastrado para a mesma empresa, tipo processo e raiz de CNPJ
                resultadoValidacaoData = ValidarProcessoPorNumeroERaizCNPJ(infoProcesso.NumProc_proce, infoProcesso.TipoProc_proce, infoProcesso.CodEmp_proce,
                                                                            infoProcesso.Numero_proce)

                If Not resultadoValidacaoData.Sucesso Then
                    resultado.Sucesso = False
                    resultado.AddMensagem(resultadoValidacaoData.Mensagem)
                End If

                If Not infoProcesso.IsColumnNull("Numero_proce") Then
                    ' Applies only when suspensions already exist and a subject is set, so a
                    ' process that has suspensions cannot be moved to a subject other than 1.
                    If CBool(ConsultaSuspensoesPorProcesso(infoProcesso.Numero_proce).RowCount > 0 AndAlso infoProcesso.IndMateriaProc_proce > 0) Then
                        Dim resultadoMateria As ResultadoExecucao = ValidaMateriaProcessoSuspensao(infoProcesso)
                        If Not resultadoMateria.Sucesso Then
                            resultado.Sucesso = False
                            resultado.AddMensagem(resultadoMateria.Mensagem)
                        End If
                    End If
                End If

                ' The required-field texts in sMsg are added only when something failed, and they
                ' come after the other messages.
                If Not resultado.Sucesso Then
                    resultado.AddMensagem(sMsg.ToString)
                End If
            End With

            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Validates the validity period and the S-1070 event state for a save. The period check runs
    ''' only when the start date is set and an eSocial-relevant field differs from the stored row.
    ''' The event checks then run only for companies set to send eSocial, and the first failure
    ''' returns.
    ''' </summary>
    Private Function ValidaProcessoPeriodo(info As ProcessoESocialInfo) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim resultadoValidacaoData As New ResultadoExecucao
            Dim oDataEventoPendente As New EventoPendente
            Dim oDadosProcesso As New ProcessoESocialInfo
            Dim oEmpRH As New EmpRH
            Dim infoValidacao As New DTOValidacaoTabelasESocial

            oEmpRH.LoadByPrimaryKey(info.CodEmp_proce)

            resultadoValidacaoData.Sucesso = True

            With info
                If Not .IsColumnNull(ProcessoESocial.ColumnNames.DataIniValidade_proce) Then
                    oDadosProcesso = New ProcessoESocialInfo
                    If info.Numero_proce > 0 Then
                        oDadosProcesso = ConsultarProcessosPorChave(info.Numero_proce).GetInfoData
                    End If

                    If Not .IsColumnNull(ProcessoESocial.ColumnNames.DataIniValidade_proce) Then
                        infoValidacao.DataInicio = .DataIniValidade_proce
                    End If

                    If Not .IsColumnNull(ProcessoESocial.ColumnNames.DataFimValidade_proce) Then
                        infoValidacao.DataFim = .DataFimValidade_proce
                    End If

                    infoValidacao.Empresa = .CodEmp_proce

                    ' A new process is compared against an empty info, so it is validated whenever
                    ' it has a process number. When the start date is unchanged, validation starts
                    ' from the company's open month instead, so editing other fields of an old
                    ' process is checked from the current open month, not from its original start.
                    If VerificarSeExisteAlteracaoDeCamposESocial(info, oDadosProcesso) Then

                        If oDadosProcesso.DataIniValidade_proce = info.DataIniValidade_proce Then
                            infoValidacao.DataInicio = New GerEmpresas().RetornaMesAberto(infoValidacao.Empresa)
                        End If

                        'Para Processo
                        resultado = New GerESocialEventos().PeriodoValidade(infoValidacao, info.Numero_proce, TipoEvento.EnumeradorEventosEsocial.S1070.Codigo)
                        If Not resultado.Sucesso Then
                            resultadoValidacaoData.Sucesso = False
                            resultadoValidacaoData.AddMensagem(resultado.Mensagem)
                            Return resultadoValidacaoData
                        End If
                    End If
                End If
            End With

            ' Companies whose EnviarESocial_erh is NULL or False stop here with success and skip
            ' the pending-event checks. These are the same two checks ValidaExclusaoNoESocial runs
            ' for deletion.
            If oEmpRH.IsColumnNull(oEmpRH.ColumnNames.EnviarESocial_erh) OrElse Not oEmpRH.EnviarESocial_erh Then Return resultadoValidacaoData

            'Começar aqui as validações
            'Verificação de exclusão só será tentada se a parametrização estiver e caso tenha um Processo reconhecido
            If oDataEventoPendente.ExisteEventoPendentePelaAcao(info.CodEmp_proce, TipoEvento.EnumeradorEventosEsocial.S1070.Codigo, 3, info.DataIniValidade_proce,
                                                                 RetornaChaveRegistroS1070(info.Numero_proce)) Then
                resultadoValidacaoData.Mensagem = "Não foi possivel gravar o registro, pois existe evento de exclusão aguardando envio."
                resultadoValidacaoData.Sucesso = False
                Return resultadoValidacaoData
            End If

            'VERIFICAR EVENTO em lote SENDO TRANSMITIDO
            If oDataEventoPendente.ExisteEventoEnviadoPor_Tipo_IdRegistro_Empresa(info.CodEmp_proce, TipoEvento.EnumeradorEventosEsocial.S1070.Codigo, info.Numero_proce) Then
                resultadoValidacaoData.Mensagem = "Não foi possivel gravar o registro, pois existe evento aguardando retorno Empresa."
                resultadoValidacaoData.Sucesso = False
                Return resultadoValidacaoData
            End If

            Return resultadoValidacaoData
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Succeeds only when the subject is Tributaria. A NULL subject also fails, and the message
    ''' names the Tributaria description with the code option of GetEnumDescription.
    ''' </summary>
    Private Function ValidaMateriaProcessoSuspensao(info As ProcessoESocialInfo) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            resultado.Sucesso = True
            If info.IsColumnNull(info.ColumnNames.IndMateriaProc_proce) OrElse
                info.IndMateriaProc_proce <> EnMateriaProcesso.Tributaria Then
                resultado.AddMensagem(String.Format("Processos com suspensão só são permitidos com indicativo de matéria '{0}'.", GetEnumDescription(EnMateriaProcesso.Tributaria, True)))
                resultado.Sucesso = False
            End If
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Checks by the primary key Numero_proce, not by the NumProc_proce text. The Boolean result is
    ''' returned as Object because no As clause is declared.
    ''' </summary>
    Public Function VerificaSeProcessoExistePorNumProcesso(NumeroDoProcesso As Integer)
        Return ConsultarProcessosPorChave(NumeroDoProcesso).RowCount > 0
    End Function

    ''' <summary>
    ''' Verificação para não permitir que o cadastre o mesmo processo (considerando o Numero, tipo e raiz de CNPJ da empresa)
    ''' </summary>
    Public Function ValidarProcessoPorNumeroERaizCNPJ(numeroProcesso As String, tipoProcesso As Byte,
                                                      empresa As Integer, codigoProcesso As Integer) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim oData As New ProcessoESocial
            Dim sql As New StringBuilder
            Dim tipoProcessoDescricao As String = String.Empty

            ' The CNPJ root is the first eight characters of CGC_emp for the given company. A
            ' process of any company whose CGC_emp starts with the same eight characters,
            ' including the same company, counts as a duplicate. Numero_proce <> codigoProcesso
            ' leaves out the record being saved, so editing a process does not find itself.
            sql.AppendLine("  SELECT Empresas.Codigo_emp FROM ProcessoESocial")
            sql.AppendLine("  INNER JOIN Empresas ON Empresas.Codigo_emp = ProcessoESocial.CodEmp_proce")
            sql.AppendLine("  INNER JOIN (")
            sql.AppendLine(String.Format("    SELECT LEFT(Empresas.CGC_emp,8) AS RaizCNPJ FROM Empresas WHERE Codigo_emp = {0}", empresa))
            sql.AppendLine("  ) RAIZ ON RAIZ.RaizCNPJ = LEFT(Empresas.CGC_emp,8)")
            sql.AppendLine(String.Format(" WHERE NumProc_proce = '{0}'", Replace(numeroProcesso, "'", "''")))
            sql.AppendLine(String.Format(" AND TipoProc_proce = {0}", tipoProcesso))
            sql.AppendLine(String.Format(" AND Numero_proce <> {0}", codigoProcesso))

            oData.loadDefaultView(sql.ToString())
            If oData.RowCount > 0 Then
                Select Case tipoProcesso
                    Case EnTipoProcesso.Administrativo.GetHashCode
                        tipoProcessoDescricao = GetEnumDescription(EnTipoProcesso.Administrativo)
                    Case EnTipoProcesso.Judicial.GetHashCode
                        tipoProcessoDescricao = GetEnumDescription(EnTipoProcesso.Judicial)
                    Case EnTipoProcesso.NumBeneficio.GetHashCode
                        tipoProcessoDescricao = GetEnumDescription(EnTipoProcesso.NumBeneficio)
                    Case EnTipoProcesso.ProcessoFAP.GetHashCode
                        tipoProcessoDescricao = GetEnumDescription(EnTipoProcesso.ProcessoFAP)
                End Select
                sql.Clear()
                ' Only the first matching row's company code goes into the message, and the sql
                ' builder is cleared and reused to write that text.
                sql.AppendLine(String.Format("Foi encontrado um processo com o número '{0}' e tipo '{1}' cadastrado para a empresa '{2}'.", numeroProcesso, tipoProcessoDescricao, oData.GetColumn("Codigo_emp")))
                sql.AppendLine("Não é permitido cadastrar o mesmo processo para raiz de CNPJ iguais.")
                resultado.Sucesso = False
                resultado.AddMensagem(sql.ToString())
            Else
                resultado.Sucesso = True
            End If
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Formats "key - type code - process number", for example "12 - 2 - ABC123", showing the
    ''' numeric type, not its description. An unknown key gives an empty string.
    ''' </summary>
    Public Function FormatarExibicaoDoProcesso(codigoProcesso As Integer) As String
        Try
            Dim oProcesso As New GerProcessoESocial
            Dim oData As New ProcessoESocial
            Dim info As New ProcessoESocialInfo

            oData = oProcesso.ConsultarProcessosPorChave(codigoProcesso)
            If oData.RowCount > 0 Then
                info = oData.GetInfoData()
                Return String.Format("{0} - {1} - {2}", info.Numero_proce, info.TipoProc_proce, info.NumProc_proce)
            Else
                Return ""
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    'Para o Processo
    Private Function VerificarSeExisteAlteracaoDeCamposESocial(infoAtual As ProcessoESocialInfo, infoBD As ProcessoESocialInfo) As Boolean
        ' Compares twelve fields: key, number, type, court id, state and city, authorship,
        ' subject, both dates, observation and company. In VB And binds tighter than Or, so each
        ' first test is true when exactly one side is NULL; the ElseIf compares values only when
        ' both are set, and two NULLs count as unchanged. Descricao_proce, NacaoVara_proce and
        ' AtInat_proce are not compared, so changing only those skips the period and event
        ' validation.
        Try
            If infoAtual.IsColumnNull(infoAtual.ColumnNames.Numero_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.Numero_proce) Or
                Not infoAtual.IsColumnNull(infoAtual.ColumnNames.Numero_proce) And infoBD.IsColumnNull(infoBD.ColumnNames.Numero_proce) Then
                Return True
            ElseIf (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.Numero_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.Numero_proce)) AndAlso
                               infoAtual.Numero_proce <> infoBD.Numero_proce Then
                Return True
            End If

            If infoAtual.IsColumnNull(infoAtual.ColumnNames.NumProc_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.NumProc_proce) Or
                Not infoAtual.IsColumnNull(infoAtual.ColumnNames.NumProc_proce) And infoBD.IsColumnNull(infoBD.ColumnNames.NumProc_proce) Then
                Return True
            ElseIf (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.NumProc_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.NumProc_proce)) AndAlso
                               infoAtual.NumProc_proce <> infoBD.NumProc_proce Then
                Return True
            End If

            If infoAtual.IsColumnNull(infoAtual.ColumnNames.TipoProc_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.TipoProc_proce) Or
                Not infoAtual.IsColumnNull(infoAtual.ColumnNames.TipoProc_proce) And infoBD.IsColumnNull(infoBD.ColumnNames.TipoProc_proce) Then
                Return True
            ElseIf (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.TipoProc_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.TipoProc_proce)) AndAlso
                             infoAtual.TipoProc_proce <> infoBD.TipoProc_proce Then
                Return True
            End If

            If infoAtual.IsColumnNull(infoAtual.ColumnNames.IdVara_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.IdVara_proce) Or
                Not infoAtual.IsColumnNull(infoAtual.ColumnNames.IdVara_proce) And infoBD.IsColumnNull(infoBD.ColumnNames.IdVara_proce) Then
                Return True
            ElseIf (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.IdVara_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.IdVara_proce)) AndAlso
                                 infoAtual.IdVara_proce <> infoBD.IdVara_proce Then
                Return True
            End If

            If infoAtual.IsColumnNull(infoAtual.ColumnNames.UfVara_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.UfVara_proce) Or
                Not infoAtual.IsColumnNull(infoAtual.ColumnNames.UfVara_proce) And infoBD.IsColumnNull(infoBD.ColumnNames.UfVara_proce) Then
                Return True
            ElseIf (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.UfVara_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.UfVara_proce)) AndAlso
                                 infoAtual.UfVara_proce <> infoBD.UfVara_proce Then
                Return True
            End If

            If infoAtual.IsColumnNull(infoAtual.ColumnNames.NumCidVara_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.NumCidVara_proce) Or
                Not infoAtual.IsColumnNull(infoAtual.ColumnNames.NumCidVara_proce) And infoBD.IsColumnNull(infoBD.ColumnNames.NumCidVara_proce) Then
                Return True
            ElseIf (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.NumCidVara_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.NumCidVara_proce)) AndAlso
                                 infoAtual.NumCidVara_proce <> infoBD.NumCidVara_proce Then
                Return True
            End If

            If infoAtual.IsColumnNull(infoAtual.ColumnNames.IndAutoria_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.IndAutoria_proce) Or
                Not infoAtual.IsColumnNull(infoAtual.ColumnNames.IndAutoria_proce) And infoBD.IsColumnNull(infoBD.ColumnNames.IndAutoria_proce) Then
                Return True
            ElseIf (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.IndAutoria_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.IndAutoria_proce)) AndAlso
                                 infoAtual.IndAutoria_proce <> infoBD.IndAutoria_proce Then
                Return True
            End If

            If infoAtual.IsColumnNull(infoAtual.ColumnNames.IndMateriaProc_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.IndMateriaProc_proce) Or
                Not infoAtual.IsColumnNull(infoAtual.ColumnNames.IndMateriaProc_proce) And infoBD.IsColumnNull(infoBD.ColumnNames.IndMateriaProc_proce) Then
                Return True
            ElseIf (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.IndMateriaProc_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.IndMateriaProc_proce)) AndAlso
                                 infoAtual.IndMateriaProc_proce <> infoBD.IndMateriaProc_proce Then
                Return True
            End If

            If infoAtual.IsColumnNull(infoAtual.ColumnNames.DataIniValidade_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.DataIniValidade_proce) Or
                Not infoAtual.IsColumnNull(infoAtual.ColumnNames.DataIniValidade_proce) And infoBD.IsColumnNull(infoBD.ColumnNames.DataIniValidade_proce) Then
                Return True
            ElseIf (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.DataIniValidade_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.DataIniValidade_proce)) AndAlso
                                 infoAtual.DataIniValidade_proce <> infoBD.DataIniValidade_proce Then
                Return True
            End If

            If infoAtual.IsColumnNull(infoAtual.ColumnNames.DataFimValidade_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.DataFimValidade_proce) Or
                Not infoAtual.IsColumnNull(infoAtual.ColumnNames.DataFimValidade_proce) And infoBD.IsColumnNull(infoBD.ColumnNames.DataFimValidade_proce) Then
                Return True
            ElseIf (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.DataFimValidade_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.DataFimValidade_proce)) AndAlso
                                 infoAtual.DataFimValidade_proce <> infoBD.DataFimValidade_proce Then
                Return True
            End If

            If infoAtual.IsColumnNull(infoAtual.ColumnNames.Obs_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.Obs_proce) Or
                Not infoAtual.IsColumnNull(infoAtual.ColumnNames.Obs_proce) And infoBD.IsColumnNull(infoBD.ColumnNames.Obs_proce) Then
                Return True
            ElseIf (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.Obs_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.Obs_proce)) AndAlso
                                 infoAtual.Obs_proce <> infoBD.Obs_proce Then
                Return True
            End If

            If infoAtual.IsColumnNull(infoAtual.ColumnNames.CodEmp_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.CodEmp_proce) Or
                Not infoAtual.IsColumnNull(infoAtual.ColumnNames.CodEmp_proce) And infoBD.IsColumnNull(infoBD.ColumnNames.CodEmp_proce) Then
                Return True
            ElseIf (Not infoAtual.IsColumnNull(infoAtual.ColumnNames.CodEmp_proce) And Not infoBD.IsColumnNull(infoBD.ColumnNames.CodEmp_proce)) AndAlso
                                 infoAtual.CodEmp_proce <> infoBD.CodEmp_proce Then
                Return True
            End If


            Return False

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region "IDisposable Support"
    ''' <summary>
    ''' Records that Dispose has run. The class owns no resources, so Dispose only sets this flag
    ''' and suppresses finalization.
    ''' </summary>
    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
