' Manages exposure groups and the responsible persons, harmful agents and protective equipment
' (EPI) linked to them, layered over the generated data-access classes. Each public Gravar,
' Inserir or Excluir entry point first runs a matching Validar routine. That routine collects
' messages in a ResultadoExecucao and makes the caller return early on failure; otherwise the call
' writes through a short-lived data object. Alterations and most deletions also write an internal
' comment under the attachment key from RetornarChaveAnexoGrupoExposicao, built by comparing a
' before and an after info object. CopiarGrupoExposicao chains group, responsible, agent and EPI
' inserts in that order, because an EPI can only be added under an agent that already exists with
' EPI use set. Hand-built SQL receives its list arguments only after they pass through
' MontarListaNumerica or MontarListaTexto.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio
Imports System.Reflection

''' <summary>
''' Apart from the lazily built field list, instances keep no per-call state. Every query or write
''' opens its own data object inside the method, so one instance can serve any sequence of calls.
''' </summary>
<ComClass()>
Public Class GerGrupoExposicao
    Implements IDisposable

    ''' <summary>
    ''' Supplies AgentesNocivosEAtividades.Codigo, the only table type that
    ''' ValidarDadosGrupoExposicaoAgentesNoc accepts for an agent row.
    ''' </summary>
    Private enTabRef As New EnumTabelaReferencia
    ''' <summary>
    ''' Backing store for CamposQueGeramRetificacaoESocial. It stays Nothing until the property is
    ''' first read.
    ''' </summary>
    Private _CamposQueGeramRetificacaoESocial As List(Of String)

#Region " Enums "

    ''' <summary>
    ''' Values are stored as numbers in TipoAvaliacao_gExpAg. Quantitativo (1) is the only value
    ''' that makes validation require dose, unit and measurement technique. The Description texts
    ''' are what enum description helpers such as MetodosGerais.GetEnumDescription read.
    ''' </summary>
    Public Enum ECriterioAvaliacaoAgenteNocivo
        <Description("Critério quantitativo")> Quantitativo = 1
        <Description("Critério qualitativo")> Qualitativo = 2
    End Enum

    ''' <summary>
    ''' Backed by Byte to match the numeric UnidadeMedida_gExpAg column. Validation accepts only the
    ''' defined values 1 to 30, so for example 0 or 31 is reported as an invalid unit.
    ''' </summary>
    Public Enum EUnidadeMedidaAgenteNocivo As Byte
        <Description("dose diária de ruído")> DoseDiariaRuido = 1
        <Description("decibel linear (dB (linear))")> DecibelLinear = 2
        <Description("decibel (C) (dB(C))")> DecibelC = 3
        <Description("decibel (A) (dB(A))")> DecibelA = 4
        <Description("metro por segundo ao quadrado (m/s2)")> MetroQuadrado = 5
        <Description("metro por segundo elevado a 1,75 (m/s1,75)")> MetroElevado = 6
        <Description("parte de vapor ou gás por milhão de partes de ar contaminado (ppm)")> VaporOuGas = 7
        <Description("miligrama por metro cúbico de ar (mg/m3)")> ARMetroCubico3 = 8
        <Description("fibra por centímetro cúbico (f/cm3)")> FibraCentimetroCubico = 9
        <Description("grau Celsius (ºC)")> GrausCelsius = 10
        <Description("metro por segundo (m/s)")> MetroPorSegundo = 11
        <Description("porcentual")> Porcentual = 12
        <Description("lux (lx)")> Lux = 13
        <Description("unidade formadora de colônias por metro cúbico (ufc/m3)")> ColoniaMetroCubico = 14
        <Description("dose diária")> DoseDiaria = 15
        <Description("dose mensal")> DoseMensal = 16
        <Description("dose trimestral")> DoseTrimestral = 17
        <Description("dose anual")> DoseAnual = 18
        <Description("watt por metro quadrado (W/m2)")> WattMetroQuadrado = 19
        <Description("ampère por metro (A/m)")> AmpereMetroQuadrado = 20
        <Description("militesla (mT)")> Militesla = 21
        <Description("microtesla (µT)")> Microtesla = 22
        <Description("miliampère (mA)")> Miliampere = 23
        <Description("quilovolt por metro (kV/m)")> QuilovoltPorMetro = 24
        <Description("volt por metro (V/m)")> VoltPorMetro = 25
        <Description("joule por metro quadrado (J/m2)")> JoulePorMetroQuadrado = 26
        <Description("milijoule por centímetro quadrado (mJ/cm2)")> MiliJoulePorMetroQuadrado = 27
        <Description("milisievert (mSv)")> Milisievert = 28
        <Description("milhão de partículas por decímetro cúbico (mppdc)")> MilhaoParticulasDC = 29
        <Description("umidade relativa do ar (UR (%))")> UmidadeRelativaAr = 30
    End Enum

    ''' <summary>
    ''' Only Implementa (2) makes EficaciaEPC_gExpAg mandatory in agent validation. NaoSeAplica (0)
    ''' and NaoImplementa (1) leave it optional.
    ''' </summary>
    Public Enum EUtilizacaoEPC
        <Description("Não se aplica")> NaoSeAplica = 0
        <Description("Não implementa")> NaoImplementa = 1
        <Description("Implementa")> Implementa = 2
    End Enum

    ''' <summary>
    ''' Utilizado (2) is the only state that makes seven EPI detail fields mandatory and that allows
    ''' EPI rows to be linked to the agent. Any other value is rejected while EPI rows exist for the
    ''' agent.
    ''' </summary>
    Public Enum EUtilizacaoEPI
        <Description("Não se aplica")> NaoSeAplica = 0
        <Description("Não utilizado")> NaoUtilizado = 1
        <Description("Utilizado")> Utilizado = 2
    End Enum

#End Region

    ''' <summary>
    ''' These column names are passed as the list of properties to compare in
    ''' ConsultarSeInfoAlteradaDeveGerarEventoRetificacao. Each string must therefore match a column
    ''' name on the info objects exactly. Renaming a column without updating this list silently
    ''' removes that column from the comparison.
    ''' </summary>
    Friend ReadOnly Property CamposQueGeramRetificacaoESocial() As List(Of String)
        Get
            ' The list is built on the first read, and the same instance is returned on every
            ' later read.
            If IsNothing(_CamposQueGeramRetificacaoESocial) Then
                _CamposQueGeramRetificacaoESocial = New List(Of String) From {
                    "ObsCompl_gExp",
                    "CodAgenteNoc_gExpAg",
                    "TipoAvaliacao_gExpAg",
                    "IntConcDose_gExpAg",
                    "LimiteTolerancia_gExpAg",
                    "UnidadeMedida_gExpAg",
                    "TecnicaMedicao_gExpAg",
                    "UtilizaEPC_gExpAg",
                    "EficaciaEPC_gExpAg",
                    "UtilizaEPI_gExpAg",
                    "EficaciaEPI_gExpAg",
                    "MedProtecao_gExpAg",
                    "CondFuncionamento_gExpAg",
                    "UsoIninterrupto_gExpAg",
                    "PrazoValidade_gExpAg",
                    "PeriodicidadeTroca_gExpAg",
                    "Higienizacao_gExpAg"}
            End If

            Return _CamposQueGeramRetificacaoESocial
        End Get
    End Property

    ''' <summary>
    ''' There is no As clause, so the result is an Object holding a String. For example,
    ''' "UnidadeMedida_gExpAg" gives "EUnidadeMedidaAgenteNocivo", which is the simple type name and
    ''' not a full name. Any column without an associated enum, including Nothing, falls to Case
    ''' Else and gives String.Empty.
    ''' </summary>
    Public Function RetornarNomeEnumColuna(nomeColuna As String)

        Select Case nomeColuna

            Case "TipoAvaliacao_gExpAg"
                Return GetType(ECriterioAvaliacaoAgenteNocivo).Name

            Case "UnidadeMedida_gExpAg"
                Return GetType(EUnidadeMedidaAgenteNocivo).Name

            Case "UtilizaEPC_gExpAg"
                Return GetType(EUtilizacaoEPC).Name

            Case "UtilizaEPI_gExpAg"
                Return GetType(EUtilizacaoEPI).Name

            Case Else
                Return String.Empty

        End Select

    End Function

#Region "Aba Agentes nocivos "

    ' GrupoExposicaoAgentesNoc

    Public ReadOnly Property CodigoAusenciaDeAgenteNocivo() As String
        Get
            ' This agent code is handled specially. An agent with this code skips every field rule
            ' in ValidarDadosGrupoExposicaoAgentesNoc and is subject to the uniqueness rule in
            ' ValidaUnicidadeDeAusenciaAgenteNocivo. The same literal is repeated inside the SQL
            ' of ConsultarAgenteNocivoS2240, so both places must change together.
            Return "09.01.001"
        End Get
    End Property


#End Region


#Region " Grupo Exposicao - Responsável "

    ' GrupoExposicaoResp

    Public Function ConsultarGrupoExpRespPelaChave(codPes As Integer, numGrupoExposicao As Integer) As GrupoExposicaoResp

        Dim GrupoExposicaoRes As GrupoExposicaoResp

        Try

            ' Loads by the composite key (person code, group number). Callers test RowCount:
            ' ValidarDadosGrupoExposicaoResp treats any row as a duplicate responsible.
            Using grupoExp As New GrupoExposicaoResp

                grupoExp.LoadByPrimaryKey(codPes, numGrupoExposicao)
                GrupoExposicaoRes = grupoExp

            End Using

        Catch ex As Exception
            Throw ex
        End Try

        Return GrupoExposicaoRes

    End Function

    ''' <summary>
    ''' The string parameter accepts either a single group number or a comma list. For example, "4,
    ''' 9" becomes the filter IN (4,9). Pessoas is inner joined, so a responsible with no person row
    ''' is dropped. PessoasDoc is left joined on one document type only, so a person without that
    ''' document still appears, with null document columns. AtInat_pes is selected because
    ''' CopiarGrupoExposicao filters on it.
    ''' </summary>
    Public Function ConsultarGrupoExpRespPeloNumeroDoGrupoExposicao(numGrupoExposicao As String) As GrupoExposicaoResp

        Dim GrupoExposicaoRes As GrupoExposicaoResp
        Dim sSQL As New StringBuilder

        Try

            With sSQL
                .AppendLine("    SELECT GrupoExposicaoResp.CodPes_gExpResp, Pessoas.nome_pes, Pessoas.cpf_pes, PessoasDoc.TipoEntClasse_Doc, PessoasDoc.Registro_Doc, PessoasDoc.OrgaoEmissor_Doc")
                .AppendLine("          ,PessoasDoc.UF_Doc, GrupoExposicaoResp.UsrAlt_gExpResp, GrupoExposicaoResp.DataAlt_gExpResp, GrupoExposicaoResp.NumGExp_gExpResp")
                .AppendLine("          ,Pessoas.AtInat_pes")
                .AppendLine("      FROM GrupoExposicaoResp")
                .AppendLine("INNER JOIN Pessoas")
                .AppendLine("        ON Pessoas.cod_pes = GrupoExposicaoResp.CodPes_gExpResp")
                .AppendLine(" LEFT JOIN PessoasDoc")
                .AppendLine("        ON PessoasDoc.CodPes_Doc = Pessoas.cod_pes")
                ' GetHashCode on an enum yields its underlying numeric value. That value is
                ' written into the SQL as a literal.
                .AppendLine(String.Format("      AND PessoasDoc.Tipo_doc = {0}", EnumTipoDocumento.OC.GetHashCode()))
                ' MontarListaNumerica throws on any non-numeric item before the SQL is built. Only
                ' digit strings reach the IN list.
                .AppendLine(String.Format("    WHERE GrupoExposicaoResp.NumGExp_gExpResp IN ({0})", MontarListaNumerica(numGrupoExposicao)))
            End With

            Using grupoExp As New GrupoExposicaoResp

                grupoExp.LoadFromSqlRepository(sSQL.ToString, Nothing)
                GrupoExposicaoRes = grupoExp

            End Using

        Catch ex As Exception
            Throw ex
        End Try

        Return GrupoExposicaoRes

    End Function

    ''' <summary>
    ''' Builds the deletion comment by comparing a freshly constructed, blank info object with the
    ''' one being deleted, restricted to CodPes_gExpResp. The blank object supplies the "before"
    ''' side of the two columns. If the comparison yields no text, for example when the person code
    ''' equals the blank object's value, no comment is written.
    ''' </summary>
    Private Sub GravarComentarioExclusaoResponsavel(infoExclusao As GrupoExposicaoRespInfo)

        Dim objCalculoFolha As New GerCalculoFolha
        Dim objAnexo As New GerAnexo
        Dim textoComentario As String
        Dim chave As String

        Dim dicCampos As New Dictionary(Of String, String)
        Dim infoOriginal As New GrupoExposicaoRespInfo

        Try

            dicCampos.Add("CodPes_gExpResp", "Responsável")

            Dim campos = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(infoOriginal, infoExclusao, dicCampos, vbCrLf, 30, False)

            If campos = "" Then
                Exit Sub
            End If

            ' The heading and the pipe-separated column titles are combined with the comparison
            ' lines. Two 42-wide columns are requested within a 190 limit.
            textoComentario = objCalculoFolha.DevolveMensagensEmColunas(
                $"Descrição: EXCLUSÃO DE RESPONSÁVEL{vbCrLf & vbCrLf}Parametrizações anteriores:|Parametrizações atuais:" & vbCrLf & campos,
                $"42;42", 190)
            objCalculoFolha.Dispose()

            ' With group 12, for example, the comment key is "GRUPOEXPOSICAO 12".
            ' ExcluirGrupoExposicao later removes everything stored under that key.
            chave = RetornarChaveAnexoGrupoExposicao(infoExclusao.NumGExp_gExpResp)
            ' Deletion comments are attributed to the session user from ContextoSeguranca.
            ' Alteration comments instead use the UsrAlt value carried by the info object.
            Call objAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, chave, textoComentario, Now, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

            objAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chave, "", True)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Function ValidarDadosGrupoExposicaoResp(infoGrupoExposicaoResp As GrupoExposicaoRespInfo) As ResultadoExecucao

        ValidarDadosGrupoExposicaoResp = New ResultadoExecucao
        ValidarDadosGrupoExposicaoResp.Sucesso = False

        With infoGrupoExposicaoResp

            ' NumGExp_gExpResp is compared with Nothing, which for a numeric value means 0, so
            ' group 0 counts as missing. This first check assigns CampoValidado without the
            ' IsNullOrEmpty guard that later checks use.
            If .NumGExp_gExpResp = Nothing Then
                ValidarDadosGrupoExposicaoResp.Sucesso = False
                ValidarDadosGrupoExposicaoResp.AddMensagem("O campo número do grupo deve ser informado!")
                ValidarDadosGrupoExposicaoResp.CampoValidado = .ColumnNames.NumGExp_gExpResp
            End If

            If .CodPes_gExpResp = Nothing Then
                ValidarDadosGrupoExposicaoResp.AddMensagem("O campo responsável deve ser informado!")

                If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoResp.CampoValidado) Then
                    ValidarDadosGrupoExposicaoResp.CampoValidado = .ColumnNames.CodPes_gExpResp
                End If
            End If

            ' This duplicate lookup runs even when earlier checks failed. It assigns CampoValidado
            ' unconditionally, so when a duplicate is found the focus field becomes the
            ' responsible column even if the group number was also missing.
            If ConsultarGrupoExpRespPelaChave(.CodPes_gExpResp, .NumGExp_gExpResp).RowCount > 0 Then
                ValidarDadosGrupoExposicaoResp.Sucesso = False
                ValidarDadosGrupoExposicaoResp.AddMensagem("O responsável informado já existente para o grupo de exposição!")
                ValidarDadosGrupoExposicaoResp.CampoValidado = .ColumnNames.CodPes_gExpResp
            End If

        End With

        ' Sucesso becomes True only when no message was added. The False assignments above only
        ' matter before this line runs.
        ValidarDadosGrupoExposicaoResp.Sucesso = ValidarDadosGrupoExposicaoResp.QuantidadeMensagens = 0

    End Function

    ''' <summary>
    ''' On success the validation result is returned unchanged. No comment is written for an insert,
    ''' only for a deletion.
    ''' </summary>
    Public Function InserirGrupoExpResp(infoGrupoExposicaoResp As GrupoExposicaoRespInfo) As ResultadoExecucao

        Try

            Dim resultado As ResultadoExecucao = ValidarDadosGrupoExposicaoResp(infoGrupoExposicaoResp)

            If Not resultado.Sucesso Then Return resultado

            Using grupoExp As New GrupoExposicaoResp

                grupoExp.Insert(infoGrupoExposicaoResp)

            End Using

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Sub ExcluirGrupoExpResp(infoGrupoExposicaoResp As GrupoExposicaoRespInfo)

        Try

            ' The comment is written before the delete. If writing it throws, the row is not
            ' deleted. No validation runs before removing a responsible.
            GravarComentarioExclusaoResponsavel(infoGrupoExposicaoResp)

            Using grupoExp As New GrupoExposicaoResp

                grupoExp.Delete(infoGrupoExposicaoResp)

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "Grupo Exposição"

    ' GrupoExposicao
    Public Function ConsultarGrupoExposicaoPelaChave(numGrupoExposicao As Integer) As GrupoExposicao

        Dim GrupoExposicaoRes As GrupoExposicao

        Try
            ' Existence is signalled by RowCount. GravarGrupoExposicao inserts when it is 0, and
            ' ConsultarSeInfoAlteradaDeveGerarEventoRetificacao returns False when it is 0.
            Using grupoExp As New GrupoExposicao

                grupoExp.LoadByPrimaryKey(numGrupoExposicao)

                GrupoExposicaoRes = grupoExp
            End Using

        Catch ex As Exception
            Throw ex
        End Try

        Return GrupoExposicaoRes

    End Function

    Public Function ConsultarGrupoExposicaoAtivo() As GrupoExposicao

        Dim GrupoExposicaoRes As GrupoExposicao

        Try
            Using grupoExp As New GrupoExposicao
                With grupoExp
                    ' Active groups are those with AtivoInativo_gExp = 0, written as a literal
                    ' rather than a bound parameter. ConsultarGrupoExposicaoInativo uses 1, so a
                    ' row holding any other value appears in neither list.
                    .Where.AtivoInativo_gExp.Value = 0
                    .Where.AtivoInativo_gExp.UseParameter = False
                    ' Load("AND") joins every Where condition that has been set. Here there is
                    ' only the status condition.
                    .Query.Load("AND")

                End With

                GrupoExposicaoRes = grupoExp
            End Using

        Catch ex As Exception
            Throw ex
        End Try

        Return GrupoExposicaoRes

    End Function

    Public Function ConsultarGrupoExposicaoInativo() As GrupoExposicao

        Dim GrupoExposicaoRes As GrupoExposicao

        Try
            Using grupoExp As New GrupoExposicao
                With grupoExp
                    .Where.AtivoInativo_gExp.Value = 1
                    .Where.AtivoInativo_gExp.UseParameter = False
                    .Query.Load("AND")

                End With

                GrupoExposicaoRes = grupoExp
            End Using

        Catch ex As Exception
            Throw ex
        End Try

        Return GrupoExposicaoRes

    End Function

    Public Function ConsultarGrupoExposicaoTodos() As GrupoExposicao

        Dim GrupoExposicaoRes As GrupoExposicao

        Try
            Using grupoExp As New GrupoExposicao
                grupoExp.LoadAll()

                GrupoExposicaoRes = grupoExp
            End Using

        Catch ex As Exception
            Throw ex
        End Try

        Return GrupoExposicaoRes

    End Function

    Private Sub InserirGrupoExposicao(infoGrupoExposicao As GrupoExposicaoInfo, Optional ByRef novoGrupoExposicao As Integer = 0)

        Try
            Using grupoExp As New GrupoExposicao

                ' Insert returns the new group number through the ByRef argument.
                ' CopiarGrupoExposicao depends on it to attach the copied children, while
                ' GravarGrupoExposicao ignores it.
                novoGrupoExposicao = grupoExp.Insert(infoGrupoExposicao)

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub AlterarGrupoExposicao(infoGrupoExposicao As GrupoExposicaoInfo)

        Try
            Dim infoOriginal As GrupoExposicaoInfo

            Using grupoExp As New GrupoExposicao

                ' The stored row is loaded and captured with GetInfoData before Alter overwrites
                ' it, so the comment can show the old values. The comment is written only after
                ' Alter succeeds.
                grupoExp.LoadByPrimaryKey(infoGrupoExposicao.Num_gExp)
                infoOriginal = grupoExp.GetInfoData
                grupoExp.Alter(infoGrupoExposicao)

                GravarComentarioAlteracaoGrupo(infoOriginal, infoGrupoExposicao)

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Function RetornarChaveAnexoGrupoExposicao(numGrupoExposicao As Integer) As String
        Return $"GRUPOEXPOSICAO {numGrupoExposicao}"
    End Function

    ''' <summary>
    ''' These three fields are the only ones reported in group alteration comments. The labels are
    ''' also used as search markers: GravarComentarioAlteracaoGrupo looks for the "Descrição" label
    ''' in the comparison text.
    ''' </summary>
    Private Function CamposParaComentariosGrupoExposicao() As Dictionary(Of String, String)

        Dim dicCampos As New Dictionary(Of String, String)

        dicCampos.Add("Descricao_gExp", "Descrição")
        dicCampos.Add("AtivoInativo_gExp", "Status")
        dicCampos.Add("ObsCompl_gExp", "Observação")

        Return dicCampos
    End Function

    ''' <summary>
    ''' Writes a two-column before/after comment for a group alteration. Column widths grow when the
    ''' description changed and is longer than the default width allows.
    ''' </summary>
    Private Sub GravarComentarioAlteracaoGrupo(infoAnterior As GrupoExposicaoInfo, infoAtual As GrupoExposicaoInfo)

        Dim objCalculoFolha As New GerCalculoFolha
        Dim objAnexo As New GerAnexo
        Dim textoComentario As String
        Dim chave As String
        Dim dicCampos As Dictionary(Of String, String) = CamposParaComentariosGrupoExposicao()
        ' The default column widths are "38;38", formatted from Short values.
        Dim tamanhoDescricao As String = $"{CShort(38)};{CShort(38)}"
        Dim stDescricaoGrupoExpAnterior As String = String.Empty
        Dim quantidadeCaracteresTamanhoTela2 As Short = 190

        ' Despite its name, this variable holds the label "Descrição" taken from the dictionary,
        ' not an earlier description. It is used only to detect whether the description is among
        ' the changed fields.
        If dicCampos.ContainsKey("Descricao_gExp") Then
            stDescricaoGrupoExpAnterior = dicCampos.Item("Descricao_gExp")
        End If

        Try

            Dim quantCaracteres As Short
            ' The comparer receives the current info first and the previous one second. The same
            ' argument order is used by the agent alteration comment.
            Dim campos As String = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(infoAtual, infoAnterior, dicCampos, vbCrLf, 30, False)

            If campos = "" Then
                Exit Sub
            End If

            Dim ehDescricao As Boolean = Not String.IsNullOrEmpty(stDescricaoGrupoExpAnterior) AndAlso campos.Contains(stDescricaoGrupoExpAnterior)

            If ehDescricao Then
                ' When the description changed, each column is sized to 32 plus that side's
                ' description length, even for short texts. For example, lengths 3 and 4 give
                ' "35;36".
                tamanhoDescricao = $"{32 + infoAnterior.Descricao_gExp.Length};{32 + infoAtual.Descricao_gExp.Length}"
            End If

            ' The total line width grows only when at least one column exceeds 38. For example,
            ' lengths 100 and 80 give "132;112" and a total of 244, which replaces 190. Lengths 10
            ' and 20 give "42;52" and a total of 94, so the width stays at 190.
            If ehDescricao AndAlso (38 < 32 + infoAnterior.Descricao_gExp.Length OrElse 38 < 32 + infoAtual.Descricao_gExp.Length) Then
                tamanhoDescricao = $"{32 + infoAnterior.Descricao_gExp.Length};{32 + infoAtual.Descricao_gExp.Length}"
                quantCaracteres = CShort(32 + infoAnterior.Descricao_gExp.Length + 32 + infoAtual.Descricao_gExp.Length)
                If quantCaracteres > quantidadeCaracteresTamanhoTela2 Then quantidadeCaracteresTamanhoTela2 = quantCaracteres
            End If

            textoComentario = objCalculoFolha.DevolveMensagensEmColunas(
                "Descrição: ALTERAÇÃO GRUPO DE EXPOSIÇÃO" & vbCrLf & vbCrLf &
                "Parametrizações anteriores:|Parametrizações atuais:" & vbCrLf & campos,
                tamanhoDescricao, quantidadeCaracteresTamanhoTela2)
            objCalculoFolha.Dispose()

            chave = RetornarChaveAnexoGrupoExposicao(infoAnterior.Num_gExp)
            ' The comment author is taken from infoAtual.UsrAlt_gExp, not from the session user.
            Call objAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, chave, textoComentario, Now, infoAtual.UsrAlt_gExp, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

            objAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chave, "", True)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Function ValidarDadosGrupoExposicao(infoGrupo As GrupoExposicaoInfo) As ResultadoExecucao

        ValidarDadosGrupoExposicao = New ResultadoExecucao
        ValidarDadosGrupoExposicao.Sucesso = False

        With infoGrupo

            ' Only the description is required for a group. A description made only of spaces is
            ' treated as empty.
            If .Descricao_gExp.Trim = "" Then
                ValidarDadosGrupoExposicao.AddMensagem("O campo descrição do grupo de exposição deve ser informado!")
                If String.IsNullOrEmpty(ValidarDadosGrupoExposicao.CampoValidado) Then
                    ValidarDadosGrupoExposicao.CampoValidado = .ColumnNames.Descricao_gExp
                End If
            End If

        End With

        ValidarDadosGrupoExposicao.Sucesso = ValidarDadosGrupoExposicao.QuantidadeMensagens = 0

    End Function

    Public Function GravarGrupoExposicao(infoGrupoExposicao As GrupoExposicaoInfo) As ResultadoExecucao

        Try
            Dim resultado As ResultadoExecucao = ValidarDadosGrupoExposicao(infoGrupoExposicao)

            If Not resultado.Sucesso Then Return resultado

            ' Insert or alter is chosen by whether the primary key already exists. A group whose
            ' Num_gExp is not stored yet is inserted.
            If ConsultarGrupoExposicaoPelaChave(infoGrupoExposicao.Num_gExp).RowCount = 0 Then
                InserirGrupoExposicao(infoGrupoExposicao)
            Else
                AlterarGrupoExposicao(infoGrupoExposicao)
            End If

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function ExcluirGrupoExposicao(numGrupoExposicao As Integer) As ResultadoExecucao

        Try
            ' Deletion is refused while responsibles, agents or environmental conditions still
            ' reference the group. In that case nothing is deleted.
            Dim resultado As ResultadoExecucao = ValidarExclusaoGrupoExposicao(numGrupoExposicao)

            If Not resultado.Sucesso Then Return resultado

            Using grupo As New GrupoExposicao

                grupo.Delete(numGrupoExposicao)

                Using objAnexo As New GerAnexo
                    ' After the row is deleted, every attachment and comment stored under the
                    ' group's key is removed, so no deletion comment is kept for a group.
                    objAnexo.ExcluirAnexos(RetornarChaveAnexoGrupoExposicao(numGrupoExposicao), 0, True, Nothing)
                End Using

                Return resultado
            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' All three link checks run and each adds its own message, so the caller sees every blocking
    ''' link at once rather than only the first.
    ''' </summary>
    Private Function ValidarExclusaoGrupoExposicao(numGrupoExposicao As Integer) As ResultadoExecucao

        Try
            Dim resultado As New ResultadoExecucao
            resultado.Sucesso = True

            Using grupoResp As New GrupoExposicaoResp
                With grupoResp
                    .Where.NumGExp_gExpResp.Value = numGrupoExposicao
                    .Where.NumGExp_gExpResp.UseParameter = False
                    .Query.Load("AND")

                    If .RowCount > 0 Then
                        resultado.Sucesso = False
                        resultado.AddMensagem($"Existe vínculo de responsáveis ao grupo de exposição {numGrupoExposicao}.")
                    End If
                End With
            End Using

            Using grupoAgente As New GrupoExposicaoAgentesNoc
                With grupoAgente
                    .Where.NumGExp_gExpAg.Value = numGrupoExposicao
                    .Where.NumGExp_gExpAg.UseParameter = False
                    .Query.Load("AND")

                    If .RowCount > 0 Then
                        resultado.Sucesso = False
                        resultado.AddMensagem($"Existe vínculo de agentes nocivos ao grupo de exposição {numGrupoExposicao}.")
                    End If
                End With
            End Using

            Using grupoCondicao As New CondicaoAmbientalTrabalho
                With grupoCondicao
                    .Where.NumGExp_cAmbTrab.Value = numGrupoExposicao
                    .Where.NumGExp_cAmbTrab.UseParameter = False
                    .Query.Load("AND")

                    If .RowCount > 0 Then
                        resultado.Sucesso = False
                        resultado.AddMensagem($"Existe vínculo de condição ambiental de trabalho ao grupo de exposição {numGrupoExposicao}.")
                    End If
                End With
            End Using

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Creates a new group from an existing one and copies its active responsibles, all of its
    ''' agents, and the active EPIs of each agent, using the new group number returned by
    ''' InserirGrupoExposicao.
    ''' </summary>
    Public Function CopiarGrupoExposicao(numGrupoExposicao As Integer) As ResultadoExecucao
        Dim novoGrupoExposicao As Integer
        Try
            Dim resultado As ResultadoExecucao = New ResultadoExecucao()
            resultado.Sucesso = False

            Dim infoGrupoCopiado As GrupoExposicaoInfo = ConsultarGrupoExposicaoPelaChave(numGrupoExposicao).GetInfoData()
            ' The copy always starts with status 0, the value ConsultarGrupoExposicaoAtivo
            ' selects. The attachment column is cleared and the audit fields are set to the
            ' current user and time.
            infoGrupoCopiado.AtivoInativo_gExp = 0
            infoGrupoCopiado.SetColumnNull("Anexo_gExp")
            infoGrupoCopiado.UsrAlt_gExp = Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU
            infoGrupoCopiado.DataAlt_gExp = Date.Now
            InserirGrupoExposicao(infoGrupoCopiado, novoGrupoExposicao)

            Dim infoGrupoExpResp As GrupoExposicaoRespInfo = New GrupoExposicaoRespInfo()

            Dim grupoResp As GrupoExposicaoResp = ConsultarGrupoExpRespPeloNumeroDoGrupoExposicao(numGrupoExposicao)
            ' The ADO filter keeps only responsibles whose AtInat_pes is 0 before the recordset is
            ' walked.
            grupoResp.Filter = "AtInat_pes = " & 0
            ' The rows are walked by casting DefaultView to the ADO RecordsetClass, testing EOF
            ' and calling MoveNext on the wrapper. The Filter set above applies to this walk.
            While Not DirectCast(grupoResp.DefaultView, RecordsetClass).EOF

                ' A single info object is reused for every responsible. This is safe because all
                ' four fields it carries are overwritten on each pass.
                infoGrupoExpResp.NumGExp_gExpResp = novoGrupoExposicao
                infoGrupoExpResp.CodPes_gExpResp = CInt(grupoResp.GetColumn("CodPes_gExpResp"))
                infoGrupoExpResp.UsrAlt_gExpResp = Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU
                infoGrupoExpResp.DataAlt_gExpResp = Date.Now
                ' The ResultadoExecucao is not inspected. A responsible rejected by
                ' ValidarDadosGrupoExposicaoResp is simply not inserted, and the loop continues.
                InserirGrupoExpResp(infoGrupoExpResp)

                grupoResp.MoveNext()
            End While

            Dim infoGrupoExpAgenteNocivo As GrupoExposicaoAgentesNocInfo = New GrupoExposicaoAgentesNocInfo()
            ' The Integer group number is converted to the String parameter, so
            ' MontarListaNumerica sees a one-item list.
            Dim grupoAgenteNocivo As GrupoExposicaoAgentesNoc = ConsultarGrupoExposicaoAgenteNocivoPeloGrupoExposicao(numGrupoExposicao)
            While Not DirectCast(grupoAgenteNocivo.DefaultView, RecordsetClass).EOF

                With infoGrupoExpAgenteNocivo
                    .NumGExp_gExpAg = novoGrupoExposicao
                    .CodAgenteNoc_gExpAg = CStr(grupoAgenteNocivo.GetColumn("CodAgenteNoc_gExpAg"))
                    .TipoAgenteNoc_gExpAg = CShort(grupoAgenteNocivo.GetColumn("TipoAgenteNoc_gExpAg"))

                    ' Each nullable column is first reset to null and then set only when the
                    ' source row has a value. Because the info object is reused across agents,
                    ' this keeps a null in the current row from inheriting the previous agent's
                    ' value.
                    .SetColumnNull(.ColumnNames.DescrAgenteNoc_gExpAg)
                    If Not IsDBNull(grupoAgenteNocivo.GetColumn("DescrAgenteNoc_gExpAg")) Then
                        .DescrAgenteNoc_gExpAg = CStr(grupoAgenteNocivo.GetColumn("DescrAgenteNoc_gExpAg"))
                    End If

                    .SetColumnNull(.ColumnNames.TipoAvaliacao_gExpAg)
                    If Not IsDBNull(grupoAgenteNocivo.GetColumn("TipoAvaliacao_gExpAg")) Then
                        .TipoAvaliacao_gExpAg = CByte(grupoAgenteNocivo.GetColumn("TipoAvaliacao_gExpAg"))
                    End If

                    .SetColumnNull(.ColumnNames.IntConcDose_gExpAg)
                    If Not IsDBNull(grupoAgenteNocivo.GetColumn("IntConcDose_gExpAg")) Then
                        .IntConcDose_gExpAg = CDbl(grupoAgenteNocivo.GetColumn("IntConcDose_gExpAg"))
                    End If

                    .SetColumnNull(.ColumnNames.LimiteTolerancia_gExpAg)
                    If Not IsDBNull(grupoAgenteNocivo.GetColumn("LimiteTolerancia_gExpAg")) Then
                        .LimiteTolerancia_gExpAg = CDbl(grupoAgenteNocivo.GetColumn("LimiteTolerancia_gExpAg"))
                    End If

                    .SetColumnNull(.ColumnNames.UnidadeMedida_gExpAg)
                    If Not IsDBNull(grupoAgenteNocivo.GetColumn("UnidadeMedida_gExpAg")) Then
                        .UnidadeMedida_gExpAg = CByte(grupoAgenteNocivo.GetColumn("UnidadeMedida_gExpAg"))
                    End If

                    .SetColumnNull(.ColumnNames.TecnicaMedicao_gExpAg)
                    If Not IsDBNull(grupoAgenteNocivo.GetColumn("TecnicaMedicao_gExpAg")) Then
                        .TecnicaMedicao_gExpAg = CStr(grupoAgenteNocivo.GetColumn("TecnicaMedicao_gExpAg"))
                    End If

                    .SetColumnNull(.ColumnNames.UtilizaEPC_gExpAg)
                    If Not IsDBNull(grupoAgenteNocivo.GetColumn("UtilizaEPC_gExpAg")) Then
                        .UtilizaEPC_gExpAg = CByte(grupoAgenteNocivo.GetColumn("UtilizaEPC_gExpAg"))
                    End If

                    .SetColumnNull(.ColumnNames.EficaciaEPC_gExpAg)
                    If Not IsDBNull(grupoAgenteNocivo.GetColumn("EficaciaEPC_gExpAg")) Then
                        .EficaciaEPC_gExpAg = CBool(grupoAgenteNocivo.GetColumn("EficaciaEPC_gExpAg"))
                    End If

                    .SetColumnNull(.ColumnNames.UtilizaEPI_gExpAg)
                    If Not IsDBNull(grupoAgenteNocivo.GetColumn("UtilizaEPI_gExpAg")) Then
                        .UtilizaEPI_gExpAg = CByte(grupoAgenteNocivo.GetColumn("UtilizaEPI_gExpAg"))
                    End If

                    .SetColumnNull(.ColumnNames.EficaciaEPI_gExpAg)
                    If Not IsDBNull(grupoAgenteNocivo.GetColumn("EficaciaEPI_gExpAg")) Then
                        .EficaciaEPI_gExpAg = CBool(grupoAgenteNocivo.GetColumn("EficaciaEPI_gExpAg"))
                    End If

                    .SetColumnNull(.ColumnNames.MedProtecao_gExpAg)
                    If Not IsDBNull(grupoAgenteNocivo.GetColumn("MedProtecao_gExpAg")) Then
                        .MedProtecao_gExpAg = CBool(grupoAgenteNocivo.GetColumn("MedProtecao_gExpAg"))
                    End If

                    .SetColumnNull(.ColumnNames.CondFuncionamento_gExpAg)
                    If Not IsDBNull(grupoAgenteNocivo.GetColumn("CondFuncionamento_gExpAg")) Then
                        .CondFuncionamento_gExpAg = CBool(grupoAgenteNocivo.GetColumn("CondFuncionamento_gExpAg"))
                    End If

                    .SetColumnNull(.ColumnNames.UsoIninterrupto_gExpAg)
                    If Not IsDBNull(grupoAgenteNocivo.GetColumn("UsoIninterrupto_gExpAg")) Then
                        .UsoIninterrupto_gExpAg = CBool(grupoAgenteNocivo.GetColumn("UsoIninterrupto_gExpAg"))
                    End If

                    .SetColumnNull(.ColumnNames.PrazoValidade_gExpAg)
                    If Not IsDBNull(grupoAgenteNocivo.GetColumn("PrazoValidade_gExpAg")) Then
                        .PrazoValidade_gExpAg = CBool(grupoAgenteNocivo.GetColumn("PrazoValidade_gExpAg"))
                    End If

                    .SetColumnNull(.ColumnNames.PeriodicidadeTroca_gExpAg)
                    If Not IsDBNull(grupoAgenteNocivo.GetColumn("PeriodicidadeTroca_gExpAg")) Then
                        .PeriodicidadeTroca_gExpAg = CBool(grupoAgenteNocivo.GetColumn("PeriodicidadeTroca_gExpAg"))
                    End If

                    .SetColumnNull(.ColumnNames.Higienizacao_gExpAg)
                    If Not IsDBNull(grupoAgenteNocivo.GetColumn("Higienizacao_gExpAg")) Then
                        .Higienizacao_gExpAg = CBool(grupoAgenteNocivo.GetColumn("Higienizacao_gExpAg"))
                    End If

                    .UsrAlt_gExpAg = Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU
                    .DataAlt_gExpAg = Date.Now

                    ' The copied agent goes straight to InserirGrupoExposicaoAgenteNocivo, not
                    ' through GravarGrupoExposicaoAgenteNocivo, so
                    ' ValidarDadosGrupoExposicaoAgentesNoc is not applied to copies.
                    InserirGrupoExposicaoAgenteNocivo(infoGrupoExpAgenteNocivo)

                End With
                Dim chaveEPIAgenteNocivo As String

                ' The EPI key is built from the source row, so it points at the original group, in
                ' the quoted "num|code|type" form that MontarListaTexto parses. For example, group
                ' 12, code X1 and type 7 give "'12|X1|7'". Apostrophes in the code are doubled so
                ' the literal survives parsing.
                chaveEPIAgenteNocivo = $"'{grupoAgenteNocivo.GetColumn("NumGExp_gExpAg")}|{Replace(CStr(grupoAgenteNocivo.GetColumn("CodAgenteNoc_gExpAg")), "'", "''")}|{grupoAgenteNocivo.GetColumn("TipoAgenteNoc_gExpAg")}'"

                Dim grupoEPIAgenteExposicao As GrupoExposicaoEPI = ConsultarGrupoExposicaoEPIPeloGrupoAgenteExposicao(chaveEPIAgenteNocivo)
                Dim infoGrupoExpEPI As GrupoExposicaoEPIInfo = New GrupoExposicaoEPIInfo()
                ' Only EPIs whose AtivoInativo_epi is 0 are copied.
                grupoEPIAgenteExposicao.Filter = "AtivoInativo_epi = " & 0
                While Not DirectCast(grupoEPIAgenteExposicao.DefaultView, RecordsetClass).EOF
                    infoGrupoExpEPI.NumGExp_gExpEpi = novoGrupoExposicao
                    infoGrupoExpEPI.CodAgenteNoc_gExpEpi = CStr(grupoEPIAgenteExposicao.GetColumn("CodAgenteNoc_gExpEpi"))
                    infoGrupoExpEPI.TipoAgenteNoc_gExpEpi = CShort(grupoEPIAgenteExposicao.GetColumn("TipoAgenteNoc_gExpEpi"))
                    infoGrupoExpEPI.NumEpi_gExpEpi = CInt(grupoEPIAgenteExposicao.GetColumn("NumEpi_gExpEpi"))
                    infoGrupoExpEPI.UsrAlt_gExpEpi = Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU
                    infoGrupoExpEPI.DataAlt_gExpEpi = Date.Now
                    ' InserirGrupoExposicaoEPI validates each row. The agent just copied into the
                    ' new group carries the source's UtilizaEPI value, so EPIs are accepted only
                    ' when the source agent was set to Utilizado. Its result is not inspected
                    ' either.
                    InserirGrupoExposicaoEPI(infoGrupoExpEPI)
                    grupoEPIAgenteExposicao.MoveNext()
                End While

                grupoAgenteNocivo.MoveNext()
            End While

            ' Success is reported once every loop finishes without an exception. Rejected child
            ' rows do not change it.
            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "Aba Agentes Nocivos "

    ' GrupoExposicaoAgentesNoc

    Public Function ConsultarGrupoExposicaoAgenteNocivoPelaChave(codAgenteNocivo As String, numGrupoExposicao As Integer, tipoAgenteNocivo As Integer) As GrupoExposicaoAgentesNoc

        Dim GrupoExposicaoRes As GrupoExposicaoAgentesNoc

        Try
            Using grupoAgenteNocivo As New GrupoExposicaoAgentesNoc

                ' The agent type is narrowed with CShort. A value outside the Short range throws
                ' OverflowException before the lookup runs.
                grupoAgenteNocivo.LoadByPrimaryKey(codAgenteNocivo, numGrupoExposicao, CShort(tipoAgenteNocivo))
                GrupoExposicaoRes = grupoAgenteNocivo

            End Using

        Catch ex As Exception
            Throw ex
        End Try

        Return GrupoExposicaoRes

    End Function

    ''' <summary>
    ''' Returns the same row as the plain key lookup, plus Descricao_tes from TabelasESocial.
    ''' Because the join is inner, an agent whose code and type pair is missing from that table
    ''' yields no row.
    ''' </summary>
    Public Function ConsultarGrupoExposicaoAgenteNocivoPelaChaveComDescricao(codAgenteNocivo As String, numGrupoExposicao As Integer, tipoAgenteNocivo As Integer) As GrupoExposicaoAgentesNoc

        Dim GrupoExposicaoRes As GrupoExposicaoAgentesNoc
        Dim sSQL As New StringBuilder

        Try
            With sSQL
                .Append(RetornarSQLPadraoConsultaGrupoExposicaoAgenteNocivo)
                .AppendLine(" INNER JOIN TabelasESocial")
                .AppendLine("         ON TabelasESocial.Codigo_tes     = GrupoExposicaoAgentesNoc.CodAgenteNoc_gExpAg")
                .AppendLine("        AND TabelasESocial.TipoTabela_tes = GrupoExposicaoAgentesNoc.TipoAgenteNoc_gExpAg")
                .AppendLine(String.Format("     WHERE GrupoExposicaoAgentesNoc.NumGExp_gExpAg = {0}", numGrupoExposicao))
                ' Apostrophes in the agent code are doubled so the code stays inside the SQL
                ' string literal.
                .AppendLine(String.Format("       AND GrupoExposicaoAgentesNoc.CodAgenteNoc_gExpAg = '{0}'", Replace(codAgenteNocivo, "'", "''")))
                .AppendLine(String.Format("       AND GrupoExposicaoAgentesNoc.TipoAgenteNoc_gExpAg = {0}", tipoAgenteNocivo))
            End With

            Using grupoAgenteNocivo As New GrupoExposicaoAgentesNoc

                grupoAgenteNocivo.LoadFromSqlRepository(sSQL.ToString, Nothing)
                GrupoExposicaoRes = grupoAgenteNocivo

            End Using

        Catch ex As Exception
            Throw ex
        End Try

        Return GrupoExposicaoRes

    End Function

    Public Function ConsultarGrupoExposicaoAgenteNocivoPeloGrupoExposicao(numGrupoExposicao As String) As GrupoExposicaoAgentesNoc

        Dim GrupoExposicaoRes As GrupoExposicaoAgentesNoc
        Dim sSQL As New StringBuilder

        Try
            With sSQL
                .Append(RetornarSQLPadraoConsultaGrupoExposicaoAgenteNocivo)
                .AppendLine(" INNER JOIN TabelasESocial")
                .AppendLine("         ON TabelasESocial.Codigo_tes     = GrupoExposicaoAgentesNoc.CodAgenteNoc_gExpAg")
                .AppendLine("        AND TabelasESocial.TipoTabela_tes = GrupoExposicaoAgentesNoc.TipoAgenteNoc_gExpAg")
                ' This accepts the same comma-separated group list as the responsible query, for
                ' example "3,8". The inner join to TabelasESocial applies here too.
                .AppendLine(String.Format("     WHERE GrupoExposicaoAgentesNoc.NumGExp_gExpAg IN({0})", MontarListaNumerica(numGrupoExposicao)))
            End With

            Using grupoAgenteNocivo As New GrupoExposicaoAgentesNoc

                grupoAgenteNocivo.LoadFromSqlRepository(sSQL.ToString, Nothing)
                GrupoExposicaoRes = grupoAgenteNocivo

            End Using

        Catch ex As Exception
            Throw ex
        End Try

        Return GrupoExposicaoRes

    End Function

    ''' <summary>
    ''' Returns True when any group, in any state, holds an agent with this code and table type.
    ''' </summary>
    Public Function ConsultaSeAgenteNocivoEstaSendoUsado(codESocial As String, codigoTipoTabela As Short) As Boolean

        Try

            Using grupoAgenteNocivo As New GrupoExposicaoAgentesNoc
                With grupoAgenteNocivo
                    .Where.CodAgenteNoc_gExpAg.Value = codESocial
                    .Where.TipoAgenteNoc_gExpAg.Value = codigoTipoTabela
                    .Query.Load("AND")

                    Return .RowCount > 0
                End With

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns True when inserting the agent keeps the absence code unique in the group. For a
    ''' normal code, the filter is switched to the absence code, so the result is True only if the
    ''' group has no absence row of that type. For the absence code itself, no code filter is
    ''' applied, so the result is True only if the group has no agent of that type at all.
    ''' </summary>
    Public Function ValidaUnicidadeDeAusenciaAgenteNocivo(numGrupoExposicao As Integer, codAgenteNocivo As String, tipoAgenteNocivo As Integer) As Boolean

        Try

            Using grupoAgenteNocivo As New GrupoExposicaoAgentesNoc
                With grupoAgenteNocivo
                    .Where.NumGExp_gExpAg.Value = numGrupoExposicao
                    .Where.TipoAgenteNoc_gExpAg.Value = tipoAgenteNocivo
                    If codAgenteNocivo <> CodigoAusenciaDeAgenteNocivo Then
                        .Where.CodAgenteNoc_gExpAg.Value = CodigoAusenciaDeAgenteNocivo
                    End If

                    .Query.Load("AND")

                    Return .RowCount = 0

                End With
            End Using

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' These fields, and only these, appear in agent alteration comments. The code field is left
    ''' out because it is part of the key and cannot change in an alteration.
    ''' </summary>
    Private Function CamposParaComentariosAgenteNocivoAlteracao() As Dictionary(Of String, String)

        Dim dicCampos As New Dictionary(Of String, String)

        dicCampos.Add("TipoAvaliacao_gExpAg", "Tipo de avaliação")
        dicCampos.Add("IntConcDose_gExpAg", "Int./Conc./Dose de exp.")
        dicCampos.Add("LimiteTolerancia_gExpAg", "Limite de tolerância")
        dicCampos.Add("UnidadeMedida_gExpAg", "Unidade de medida")
        dicCampos.Add("TecnicaMedicao_gExpAg", "Técnica de medição")
        dicCampos.Add("UtilizaEPC_gExpAg", "Utilização de EPC")
        dicCampos.Add("EficaciaEPC_gExpAg", "EPCs são eficazes")
        dicCampos.Add("UtilizaEPI_gExpAg", "Utilização de EPI")
        dicCampos.Add("EficaciaEPI_gExpAg", "EPIs são eficazes")
        dicCampos.Add("MedProtecao_gExpAg", "Medidas de proteção")
        dicCampos.Add("CondFuncionamento_gExpAg", "Cond. de funcionamento")
        dicCampos.Add("UsoIninterrupto_gExpAg", "Uso ininterrupto")
        dicCampos.Add("PrazoValidade_gExpAg", "Prazo de validade")
        dicCampos.Add("PeriodicidadeTroca_gExpAg", "Periodicidade de troca")
        dicCampos.Add("Higienizacao_gExpAg", "Higienização")

        Return dicCampos
    End Function

    ''' <summary>
    ''' Writes a before/after comment for an agent alteration. The heading names the current agent
    ''' code, and the columns widen when the measurement technique text is long.
    ''' </summary>
    Private Sub GravarComentarioAlteracaoAgenteNocivo(infoAnterior As GrupoExposicaoAgentesNocInfo, infoAtual As GrupoExposicaoAgentesNocInfo)

        Dim objCalculoFolha As New GerCalculoFolha
        Dim objAnexo As New GerAnexo
        Dim textoComentario As String
        Dim chave As String
        Dim dicCampos As Dictionary(Of String, String) = CamposParaComentariosAgenteNocivoAlteracao()
        Dim cabecalho As String = $"Descrição: ALTERAÇÃO DO AGENTE NOCIVO {infoAtual.CodAgenteNoc_gExpAg}{vbCrLf}{vbCrLf}"
        Dim quebraColuna2 As String = $"{CShort(42)};{CShort(42)}"
        ' This variable holds the label "Técnica de medição" from the dictionary, not a previous
        ' value. It is used to detect whether the technique is among the changed fields.
        Dim stTecnicaMedicaoAnterior As String = String.Empty

        If dicCampos.ContainsKey("TecnicaMedicao_gExpAg") Then
            stTecnicaMedicaoAnterior = dicCampos.Item("TecnicaMedicao_gExpAg")
        End If

        Try

            Dim campos = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(infoAtual, infoAnterior, dicCampos, vbCrLf, 30, False)

            If campos = "" Then
                Exit Sub
            End If

            If Not String.IsNullOrEmpty(stTecnicaMedicaoAnterior) AndAlso campos.Contains(stTecnicaMedicaoAnterior) Then
                ' The columns widen only when the previous technique is longer than 10 characters,
                ' because 42 < 32 + length. For example, a previous length of 25 with a null
                ' current value gives "57;32". When the previous value is null the sum is 32, so
                ' the default "42;42" is kept.
                If 42 < 32 + (If(infoAnterior.IsColumnNull("TecnicaMedicao_gExpAg"), 0, infoAnterior.TecnicaMedicao_gExpAg.Length)) Then
                    quebraColuna2 = $"{32 + infoAnterior.TecnicaMedicao_gExpAg.Length};{32 + If(infoAtual.IsColumnNull("TecnicaMedicao_gExpAg"), 0, infoAtual.TecnicaMedicao_gExpAg.Length)}"
                End If
            End If

            textoComentario = objCalculoFolha.DevolveMensagensEmColunas(
                cabecalho & "Parametrizações anteriores:|Parametrizações atuais:" & vbCrLf & campos,
                quebraColuna2, 190)
            objCalculoFolha.Dispose()

            chave = RetornarChaveAnexoGrupoExposicao(infoAnterior.NumGExp_gExpAg)
            Call objAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, chave, textoComentario, Now, infoAtual.UsrAlt_gExpAg, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

            objAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chave, "", True)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Works like the responsible deletion comment: a blank agent info is compared with the deleted
    ''' one on the code field only, so the comment lists the removed agent code.
    ''' </summary>
    Private Sub GravarComentarioExclusaoAgenteNocivo(infoExclusao As GrupoExposicaoAgentesNocInfo)

        Dim objCalculoFolha As New GerCalculoFolha
        Dim objAnexo As New GerAnexo
        Dim textoComentario As String
        Dim chave As String

        Dim dicCampos As New Dictionary(Of String, String)
        Dim infoOriginal As New GrupoExposicaoAgentesNocInfo

        Try

            dicCampos.Add("CodAgenteNoc_gExpAg", "Agente nocivo")

            Dim campos = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(infoOriginal, infoExclusao, dicCampos, vbCrLf, 30, False)

            If campos = "" Then
                Exit Sub
            End If

            textoComentario = objCalculoFolha.DevolveMensagensEmColunas(
                $"Descrição: EXCLUSÃO DE AGENTE NOCIVO{vbCrLf & vbCrLf}Parametrizações anteriores:|Parametrizações atuais:" & vbCrLf & campos,
                $"42;42", 190)
            objCalculoFolha.Dispose()

            chave = RetornarChaveAnexoGrupoExposicao(infoExclusao.NumGExp_gExpAg)
            Call objAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, chave, textoComentario, Now, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

            objAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chave, "", True)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Validates an agent row. inclusaoReg is True only for a new key and enables the uniqueness
    ''' rule for the absence code. Field rules apply only to codes other than
    ''' CodigoAusenciaDeAgenteNocivo.
    ''' </summary>
    Private Function ValidarDadosGrupoExposicaoAgentesNoc(infoAgenteNocivo As GrupoExposicaoAgentesNocInfo, inclusaoReg As Boolean) As ResultadoExecucao

        ValidarDadosGrupoExposicaoAgentesNoc = New ResultadoExecucao
        ValidarDadosGrupoExposicaoAgentesNoc.Sucesso = False

        With infoAgenteNocivo

            ' A group number of 0 counts as missing, and this first check sets CampoValidado
            ' directly.
            If .NumGExp_gExpAg = Nothing Then
                ValidarDadosGrupoExposicaoAgentesNoc.Sucesso = False
                ValidarDadosGrupoExposicaoAgentesNoc.AddMensagem("O número do grupo deve ser informado!")
                ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado = .ColumnNames.NumGExp_gExpAg
            End If

            ' In Visual Basic, comparing a String with "" also matches Nothing, so a null code and
            ' an empty code are both reported.
            If .CodAgenteNoc_gExpAg = "" Then
                ValidarDadosGrupoExposicaoAgentesNoc.AddMensagem("O campo agente nocivo deve ser informado!")

                If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado) Then
                    ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado = .ColumnNames.CodAgenteNoc_gExpAg
                End If
            End If

            ' The type must equal the one reference table code; any other value, including 0, is
            ' rejected.
            If .TipoAgenteNoc_gExpAg <> enTabRef.AgentesNocivosEAtividades.Codigo Then
                ValidarDadosGrupoExposicaoAgentesNoc.AddMensagem("O campo tipo da tabela de agente nocivo deve ser informado!")

                If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado) Then
                    ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado = .ColumnNames.TipoAgenteNoc_gExpAg
                End If
            End If

            If inclusaoReg Then
                ' Only checked on insert. Altering an existing agent cannot create a new key, so
                ' the rule is not re-evaluated.
                If Not ValidaUnicidadeDeAusenciaAgenteNocivo(.NumGExp_gExpAg, .CodAgenteNoc_gExpAg, .TipoAgenteNoc_gExpAg) Then
                    ValidarDadosGrupoExposicaoAgentesNoc.AddMensagem("Ao incluir ausência de agente nocivo o mesmo deve ser único para o grupo de exposição!")
                    If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado) Then
                        ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado = .ColumnNames.CodAgenteNoc_gExpAg
                    End If
                End If
            End If

            ' The absence code skips every rule below, so it can be stored with no evaluation, EPC
            ' or EPI data.
            If .CodAgenteNoc_gExpAg <> CodigoAusenciaDeAgenteNocivo Then

                If .IsColumnNull(.ColumnNames.TipoAvaliacao_gExpAg) Then
                    ValidarDadosGrupoExposicaoAgentesNoc.AddMensagem("O tipo de avaliação deve ser informado!")

                    If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado) Then
                        ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado = .ColumnNames.TipoAvaliacao_gExpAg
                    End If
                End If

                If Not .IsColumnNull(.ColumnNames.TipoAvaliacao_gExpAg) Then
                    ' Dose, unit and technique are required only when the assessment type is
                    ' quantitative (1). A qualitative assessment leaves them optional.
                    If .TipoAvaliacao_gExpAg = ECriterioAvaliacaoAgenteNocivo.Quantitativo.GetHashCode Then

                        If .IsColumnNull(.ColumnNames.IntConcDose_gExpAg) Then
                            ValidarDadosGrupoExposicaoAgentesNoc.AddMensagem("A intensidade/concentração/dose de exposição deve ser informada!")

                            If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado) Then
                                ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado = .ColumnNames.IntConcDose_gExpAg
                            End If
                        End If

                        If .IsColumnNull(.ColumnNames.UnidadeMedida_gExpAg) Then
                            ValidarDadosGrupoExposicaoAgentesNoc.AddMensagem("A unidade de medida deve ser informada!")

                            If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado) Then
                                ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado = .ColumnNames.UnidadeMedida_gExpAg
                            End If
                        Else
                            ' A unit that is set must be one of the enum's defined values. For
                            ' example, 12 passes and 31 is reported as invalid.
                            If Not [Enum].IsDefined(GetType(EUnidadeMedidaAgenteNocivo), .UnidadeMedida_gExpAg) Then
                                ValidarDadosGrupoExposicaoAgentesNoc.AddMensagem($"A unidade de medida {.UnidadeMedida_gExpAg} é inválida!")
                                If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado) Then
                                    ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado = .ColumnNames.UnidadeMedida_gExpAg
                                End If
                            End If
                        End If

                        If .IsColumnNull(.ColumnNames.TecnicaMedicao_gExpAg) Then
                            ValidarDadosGrupoExposicaoAgentesNoc.AddMensagem("A técnica de medição deve ser informada!")

                            If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado) Then
                                ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado = .ColumnNames.TecnicaMedicao_gExpAg
                            End If
                        End If

                    End If
                End If

                If .IsColumnNull(.ColumnNames.UtilizaEPC_gExpAg) Then
                    ValidarDadosGrupoExposicaoAgentesNoc.AddMensagem("A utilização de EPC deve ser informada!")

                    If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado) Then
                        ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado = .ColumnNames.UtilizaEPC_gExpAg
                    End If
                End If

                ' Only when EPC use is Implementa (2) must its efficacy be given.
                If Not .IsColumnNull(.ColumnNames.UtilizaEPC_gExpAg) Then
                    If .UtilizaEPC_gExpAg = EUtilizacaoEPC.Implementa.GetHashCode Then

                        If .IsColumnNull(.ColumnNames.EficaciaEPC_gExpAg) Then
                            ValidarDadosGrupoExposicaoAgentesNoc.AddMensagem("A eficácia do EPC deve ser informada!")

                            If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado) Then
                                ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado = .ColumnNames.EficaciaEPC_gExpAg
                            End If
                        End If

                    End If
                End If

                If .IsColumnNull(.ColumnNames.UtilizaEPI_gExpAg) Then
                    ValidarDadosGrupoExposicaoAgentesNoc.AddMensagem("A utilização de EPI deve ser informada!")

                    If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado) Then
                        ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado = .ColumnNames.UtilizaEPI_gExpAg
                    End If
                End If

                ' When EPI use is Utilizado (2), all seven EPI detail flags must be set. Each
                ' missing one adds its own message.
                If Not .IsColumnNull(.ColumnNames.UtilizaEPI_gExpAg) AndAlso .UtilizaEPI_gExpAg = EUtilizacaoEPI.Utilizado.GetHashCode Then

                    If .IsColumnNull(.ColumnNames.EficaciaEPI_gExpAg) Then
                        ValidarDadosGrupoExposicaoAgentesNoc.AddMensagem("A eficácia do EPI deve ser informada!")

                        If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado) Then
                            ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado = .ColumnNames.EficaciaEPI_gExpAg
                        End If
                    End If

                    If .IsColumnNull(.ColumnNames.MedProtecao_gExpAg) Then
                        ValidarDadosGrupoExposicaoAgentesNoc.AddMensagem("A observação sobre medidas de proteção deve ser informada!")

                        If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado) Then
                            ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado = .ColumnNames.MedProtecao_gExpAg
                        End If
                    End If

                    If .IsColumnNull(.ColumnNames.CondFuncionamento_gExpAg) Then
                        ValidarDadosGrupoExposicaoAgentesNoc.AddMensagem("A observação sobre condição de funcionamento deve ser informada!")

                        If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado) Then
                            ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado = .ColumnNames.CondFuncionamento_gExpAg
                        End If
                    End If

                    If .IsColumnNull(.ColumnNames.UsoIninterrupto_gExpAg) Then
                        ValidarDadosGrupoExposicaoAgentesNoc.AddMensagem("A observação sobre uso ininterrupto deve ser informada!")

                        If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado) Then
                            ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado = .ColumnNames.UsoIninterrupto_gExpAg
                        End If
                    End If

                    If .IsColumnNull(.ColumnNames.PrazoValidade_gExpAg) Then
                        ValidarDadosGrupoExposicaoAgentesNoc.AddMensagem("A observação sobre prazo de validade deve ser informada!")

                        If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado) Then
                            ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado = .ColumnNames.PrazoValidade_gExpAg
                        End If
                    End If

                    If .IsColumnNull(.ColumnNames.PeriodicidadeTroca_gExpAg) Then
                        ValidarDadosGrupoExposicaoAgentesNoc.AddMensagem("A observação sobre periodicidade de troca deve ser informada!")

                        If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado) Then
                            ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado = .ColumnNames.PeriodicidadeTroca_gExpAg
                        End If
                    End If

                    If .IsColumnNull(.ColumnNames.Higienizacao_gExpAg) Then
                        ValidarDadosGrupoExposicaoAgentesNoc.AddMensagem("A observação sobre higienização deve ser informada!")

                        If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado) Then
                            ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado = .ColumnNames.Higienizacao_gExpAg
                        End If
                    End If

                ElseIf ConsultarGrupoExposicaoEPIPeloGrupoAgenteExposicao("'" & .NumGExp_gExpAg & "|" & Replace(.CodAgenteNoc_gExpAg, "'", "''") & "|" & CInt(.TipoAgenteNoc_gExpAg) & "'").RowCount > 0 Then
                    ' EPI use may not leave Utilizado while EPI rows are linked, because
                    ' ValidarDadosGrupoExposicaoEPI only admits EPIs under agents set to
                    ' Utilizado. The lookup key uses the same quoted "num|code|type" form, with
                    ' apostrophes doubled.
                    ValidarDadosGrupoExposicaoAgentesNoc.AddMensagem(String.Format("A utilização de EPI não pode ser definida com valor diferente de ''{0}'', pois o agente possui EPI!", MetodosGerais.GetEnumDescription(EUtilizacaoEPI.Utilizado, False)))
                    If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado) Then
                        ValidarDadosGrupoExposicaoAgentesNoc.CampoValidado = .ColumnNames.UtilizaEPI_gExpAg
                    End If
                End If

            End If

        End With

        ' Sucesso is True only if no rule added a message.
        ValidarDadosGrupoExposicaoAgentesNoc.Sucesso = ValidarDadosGrupoExposicaoAgentesNoc.QuantidadeMensagens = 0

    End Function

    Private Sub InserirGrupoExposicaoAgenteNocivo(infoGrupoExposicaoAgenteNocivo As GrupoExposicaoAgentesNocInfo)

        Try
            Using grupoAgenteNocivo As New GrupoExposicaoAgentesNoc

                'NÃO DEVE SER GRAVADO COMENTÁRIO NA INCLUSÃO DO AGENTE NOCIVO

                grupoAgenteNocivo.Insert(infoGrupoExposicaoAgenteNocivo)

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' The stored agent is loaded and captured before Alter overwrites it. The comment is written
    ''' after the Using block closes and only if Alter did not throw.
    ''' </summary>
    Private Sub AlterarGrupoExposicaoAgenteNocivo(infoGrupoExposicaoAgenteNocivo As GrupoExposicaoAgentesNocInfo)

        Try
            Dim infoOriginal As GrupoExposicaoAgentesNocInfo

            Using grupoAgenteNocivo As New GrupoExposicaoAgentesNoc
                grupoAgenteNocivo.LoadByPrimaryKey(infoGrupoExposicaoAgenteNocivo.CodAgenteNoc_gExpAg, infoGrupoExposicaoAgenteNocivo.NumGExp_gExpAg, infoGrupoExposicaoAgenteNocivo.TipoAgenteNoc_gExpAg)
                infoOriginal = grupoAgenteNocivo.GetInfoData
                grupoAgenteNocivo.Alter(infoGrupoExposicaoAgenteNocivo)
            End Using

            GravarComentarioAlteracaoAgenteNocivo(infoOriginal, infoGrupoExposicaoAgenteNocivo)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Public Function GravarGrupoExposicaoAgenteNocivo(infoGrupoExposicaoAgenteNocivo As GrupoExposicaoAgentesNocInfo) As ResultadoExecucao

        Try
            ' A single key lookup decides both whether validation runs the insert-only uniqueness
            ' rule and whether the row is inserted or altered.
            Dim grupoAgenteNocivo As GrupoExposicaoAgentesNoc = ConsultarGrupoExposicaoAgenteNocivoPelaChave(infoGrupoExposicaoAgenteNocivo.CodAgenteNoc_gExpAg, infoGrupoExposicaoAgenteNocivo.NumGExp_gExpAg, infoGrupoExposicaoAgenteNocivo.TipoAgenteNoc_gExpAg)
            Dim resultado As ResultadoExecucao = ValidarDadosGrupoExposicaoAgentesNoc(infoGrupoExposicaoAgenteNocivo, grupoAgenteNocivo.RowCount = 0)

            If Not resultado.Sucesso Then Return resultado

            If grupoAgenteNocivo.RowCount = 0 Then
                InserirGrupoExposicaoAgenteNocivo(infoGrupoExposicaoAgenteNocivo)
            Else
                AlterarGrupoExposicaoAgenteNocivo(infoGrupoExposicaoAgenteNocivo)
            End If

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function ExcluirGrupoExposicaoAgenteNocivo(infoGrupoExposicaoAgenteNocivo As GrupoExposicaoAgentesNocInfo) As ResultadoExecucao

        Try
            Dim resultado As ResultadoExecucao = ValidarExclusaoGrupoExposicaoAgenteNocivo(infoGrupoExposicaoAgenteNocivo)

            If Not resultado.Sucesso Then Return resultado

            ' The comment is written only after validation passes and before the delete, so a
            ' refused deletion leaves no comment.
            GravarComentarioExclusaoAgenteNocivo(infoGrupoExposicaoAgenteNocivo)

            Using grupoAgenteNocivo As New GrupoExposicaoAgentesNoc
                grupoAgenteNocivo.Delete(infoGrupoExposicaoAgenteNocivo)
                Return resultado
            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Blocks deleting an agent that still has EPI rows for the same group, code and type. The two
    ''' messages form a heading and a reason line.
    ''' </summary>
    Private Function ValidarExclusaoGrupoExposicaoAgenteNocivo(infoGrupoExposicaoAgenteNocivo As GrupoExposicaoAgentesNocInfo) As ResultadoExecucao

        Try
            Dim resultado As New ResultadoExecucao
            resultado.Sucesso = True

            Using grupoExpEPI As New GrupoExposicaoEPI
                With grupoExpEPI
                    .Where.NumGExp_gExpEpi.Value = infoGrupoExposicaoAgenteNocivo.NumGExp_gExpAg
                    .Where.CodAgenteNoc_gExpEpi.Value = infoGrupoExposicaoAgenteNocivo.CodAgenteNoc_gExpAg
                    .Where.TipoAgenteNoc_gExpEpi.Value = infoGrupoExposicaoAgenteNocivo.TipoAgenteNoc_gExpAg
                    .Query.Load("AND")
                    If .RowCount > 0 Then
                        resultado.Sucesso = False
                        resultado.AddMensagem("Não foi possível realizar a exclusão do agente nocivo pelo seguinte motivo:")
                        resultado.AddMensagem(" - Possui EPI vinculado ao agente nocivo.")
                    End If
                End With
            End Using

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "Aba EPI "

    ' GrupoExposicaoEPI
    Public Function ConsultarGrupoExposicaoEPIPelaChave(codAgenteNocivo As String, numEpi As Integer, numGrupoExposicao As Integer, tipoAgenteNocivo As Integer) As GrupoExposicaoEPI

        Dim GrupoExposicaoRes As GrupoExposicaoEPI

        Try
            Using grupoEpi As New GrupoExposicaoEPI

                ' The EPI key has four parts: agent code, EPI number, group number and agent type.
                ' The type is narrowed to Short.
                grupoEpi.LoadByPrimaryKey(codAgenteNocivo, numEpi, numGrupoExposicao, CShort(tipoAgenteNocivo))
                GrupoExposicaoRes = grupoEpi

            End Using

        Catch ex As Exception
            Throw ex
        End Try

        Return GrupoExposicaoRes

    End Function

    ''' <summary>
    ''' Returns True when the EPI number is linked under any group and agent. The number is written
    ''' as a literal.
    ''' </summary>
    Public Function ConsultarGrupoExposicaoEPIPeloNumeroEPI(numEPI As Integer) As Boolean

        Try
            Using grupoEpi As New GrupoExposicaoEPI
                With grupoEpi
                    .Where.NumEpi_gExpEpi.Value = numEPI
                    .Where.NumEpi_gExpEpi.UseParameter = False
                    .Query.Load("AND")
                    Return .RowCount > 0
                End With

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Fetches EPIs for one or more agents, joined to the EPI and input tables for the descriptive
    ''' columns. Because both joins are inner, an EPI missing from either table is not returned.
    ''' </summary>
    Public Function ConsultarGrupoExposicaoEPIPeloGrupoAgenteExposicao(chaveGrupoExpEPI As String) As GrupoExposicaoEPI

        Dim GrupoExposicaoRes As GrupoExposicaoEPI
        Dim sSQL As New StringBuilder

        Try

            With sSQL
                .AppendLine("    SELECT GrupoExposicaoEPI.NumEpi_gExpEpi, EquipamentoProtecaoIndividual.CodIns_epi")
                .AppendLine("          ,InsumosGeral.Descr_ins, EquipamentoProtecaoIndividual.CertifAprovDocAval_epi")
                .AppendLine("          ,GrupoExposicaoEPI.UsrAlt_gExpEpi")
                .AppendLine("          ,GrupoExposicaoEPI.DataAlt_gExpEpi, GrupoExposicaoEPI.NumGExp_gExpEpi, GrupoExposicaoEPI.CodAgenteNoc_gExpEpi")
                .AppendLine("          ,EquipamentoProtecaoIndividual.AtivoInativo_epi, GrupoExposicaoEPI.TipoAgenteNoc_gExpEpi, GrupoExposicaoEPI.NumEpi_gExpEpi")
                .AppendLine("          ,GrupoExposicaoEPI.TipoAgenteNoc_gExpEpi")
                .AppendLine("      FROM GrupoExposicaoEPI")
                .AppendLine("INNER JOIN EquipamentoProtecaoIndividual")
                .AppendLine("        ON EquipamentoProtecaoIndividual.Num_epi = GrupoExposicaoEPI.NumEpi_gExpEpi")
                .AppendLine("INNER JOIN InsumosGeral")
                .AppendLine("        ON InsumosGeral.Cod_ins = EquipamentoProtecaoIndividual.CodIns_epi")
                ' Each row's three key columns are concatenated as "num|code|type" and matched
                ' against the caller's quoted keys. For example, "'12|X1|7'" selects the EPIs of
                ' that agent in group 12.
                .AppendLine(String.Format("    WHERE CAST(NumGExp_gExpEpi AS VARCHAR) + '|' + CAST(CodAgenteNoc_gExpEpi AS VARCHAR) + '|' + CAST(TipoAgenteNoc_gExpEpi AS VARCHAR) IN({0})", MontarListaTexto(chaveGrupoExpEPI)))
            End With

            Using grupoEpi As New GrupoExposicaoEPI

                grupoEpi.LoadFromSqlRepository(sSQL.ToString, Nothing)
                GrupoExposicaoRes = grupoEpi

            End Using

        Catch ex As Exception
            Throw ex
        End Try

        Return GrupoExposicaoRes

    End Function

    ''' <summary>
    ''' The agent code and EPI number are the only fields listed in EPI deletion comments.
    ''' </summary>
    Private Function CamposParaComentariosEPI() As Dictionary(Of String, String)

        Dim dicCampos As New Dictionary(Of String, String)

        dicCampos.Add("CodAgenteNoc_gExpEpi", "Agente nocivo")
        dicCampos.Add("NumEpi_gExpEpi", "Número")

        Return dicCampos
    End Function

    ''' <summary>
    ''' Compares a blank EPI info with the deleted one, so the comment shows the removed agent code
    ''' and EPI number. Nothing is written when both fields yield no difference.
    ''' </summary>
    Private Sub GravarComentarioExclusaoEPI(infoExclusao As GrupoExposicaoEPIInfo)

        Dim objCalculoFolha As New GerCalculoFolha
        Dim objAnexo As New GerAnexo
        Dim textoComentario As String
        Dim chave As String

        Dim dicCampos As Dictionary(Of String, String) = CamposParaComentariosEPI()
        Dim infoOriginal As New GrupoExposicaoEPIInfo

        Try

            Dim campos = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(infoOriginal, infoExclusao, dicCampos, vbCrLf, 30, False)

            If campos = "" Then
                Exit Sub
            End If

            textoComentario = objCalculoFolha.DevolveMensagensEmColunas(
                $"Descrição: EXCLUSÃO DE EQUIPAMENTO DE PROTEÇÃO INDIVIDUAL{vbCrLf & vbCrLf}Parametrizações anteriores:|Parametrizações atuais:" & vbCrLf & campos,
                $"42;42", 190)
            objCalculoFolha.Dispose()

            chave = RetornarChaveAnexoGrupoExposicao(infoExclusao.NumGExp_gExpEpi)
            Call objAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, chave, textoComentario, Now, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

            objAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chave, "", True)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Function ValidarDadosGrupoExposicaoEPI(infoGrupoExposicaoEPI As GrupoExposicaoEPIInfo) As ResultadoExecucao

        ValidarDadosGrupoExposicaoEPI = New ResultadoExecucao
        ' This method uses its own EnumTabelaReferencia instance instead of the enTabRef field.
        ' Both are read the same way.
        Dim enTabelaReferencia As New EnumTabelaReferencia
        ValidarDadosGrupoExposicaoEPI.Sucesso = False

        With infoGrupoExposicaoEPI

            If .NumGExp_gExpEpi = Nothing Then
                ValidarDadosGrupoExposicaoEPI.Sucesso = False
                ValidarDadosGrupoExposicaoEPI.AddMensagem("O campo número do grupo deve ser informado!")
                ValidarDadosGrupoExposicaoEPI.CampoValidado = .ColumnNames.NumGExp_gExpEpi
            End If

            If .CodAgenteNoc_gExpEpi.Trim = "" Then
                ValidarDadosGrupoExposicaoEPI.AddMensagem("O campo agente nocivo deve ser informado!")

                If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoEPI.CampoValidado) Then
                    ValidarDadosGrupoExposicaoEPI.CampoValidado = .ColumnNames.CodAgenteNoc_gExpEpi
                End If
            End If

            If .TipoAgenteNoc_gExpEpi <> enTabelaReferencia.AgentesNocivosEAtividades.Codigo Then
                ValidarDadosGrupoExposicaoEPI.AddMensagem("O campo tipo da tabela de agente nocivo é inválido!")

                If String.IsNullOrEmpty(ValidarDadosGrupoExposicaoEPI.CampoValidado) Then
                    ValidarDadosGrupoExposicaoEPI.CampoValidado = .ColumnNames.TipoAgenteNoc_gExpEpi
                End If
            End If

            If .NumEpi_gExpEpi = Nothing Then
                ValidarDadosGrupoExposicaoEPI.Sucesso = False
                ValidarDadosGrupoExposicaoEPI.AddMensagem("O campo número do EPI deve ser informado!")
                ValidarDadosGrupoExposicaoEPI.CampoValidado = .ColumnNames.NumEpi_gExpEpi
            End If

            ' A full four-part key match means the EPI is already linked to this agent. The focus
            ' field is set unconditionally.
            If ConsultarGrupoExposicaoEPIPelaChave(.CodAgenteNoc_gExpEpi, .NumEpi_gExpEpi, .NumGExp_gExpEpi, .TipoAgenteNoc_gExpEpi).RowCount > 0 Then
                ValidarDadosGrupoExposicaoEPI.Sucesso = False
                ValidarDadosGrupoExposicaoEPI.AddMensagem("O EPI informado já existente para o agente nocivo!")
                ValidarDadosGrupoExposicaoEPI.CampoValidado = .ColumnNames.NumEpi_gExpEpi
            End If

            Dim agenteNocivo As GrupoExposicaoAgentesNoc = ConsultarGrupoExposicaoAgenteNocivoPelaChave(.CodAgenteNoc_gExpEpi, .NumGExp_gExpEpi, .TipoAgenteNoc_gExpEpi)

            ' The EPI-use rule applies only when the agent row exists. If no agent row is found,
            ' no message is added here.
            If agenteNocivo.RowCount > 0 Then
                Dim infoGrupoExposicaoAgenteNocivo As GrupoExposicaoAgentesNocInfo = agenteNocivo.GetInfoData

                ' A null UtilizaEPI or any value other than Utilizado (2) rejects the EPI. This is
                ' the counterpart of the rule in agent validation.
                If infoGrupoExposicaoAgenteNocivo.IsColumnNull(infoGrupoExposicaoAgenteNocivo.ColumnNames.UtilizaEPI_gExpAg) OrElse
                    infoGrupoExposicaoAgenteNocivo.UtilizaEPI_gExpAg <> EUtilizacaoEPI.Utilizado.GetHashCode Then
                    ValidarDadosGrupoExposicaoEPI.Sucesso = False
                    ValidarDadosGrupoExposicaoEPI.AddMensagem("Para inclusão de EPI o agente nocivo deve ser configurado com utilização de EPI!")
                    ValidarDadosGrupoExposicaoEPI.CampoValidado = .ColumnNames.NumEpi_gExpEpi
                End If
            End If

        End With

        ValidarDadosGrupoExposicaoEPI.Sucesso = ValidarDadosGrupoExposicaoEPI.QuantidadeMensagens = 0

    End Function

    ''' <summary>
    ''' No comment is written when an EPI is included; only EPI deletions leave a comment.
    ''' </summary>
    Public Function InserirGrupoExposicaoEPI(infoGrupoExposicaoEPI As GrupoExposicaoEPIInfo) As ResultadoExecucao

        Try
            Dim resultado As ResultadoExecucao = ValidarDadosGrupoExposicaoEPI(infoGrupoExposicaoEPI)

            If Not resultado.Sucesso Then Return resultado

            'O SISTEMA NÃO GRAVA COMENTÁRIO EM CASO DE INCLUSÃO DE EPI
            Using grupoEpi As New GrupoExposicaoEPI
                grupoEpi.Insert(infoGrupoExposicaoEPI)
            End Using

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Sub ExcluirGrupoExposicaoEPI(infoGrupoExposicaoEPI As GrupoExposicaoEPIInfo)

        Try

            ' The comment is written before the delete, with no validation.
            GravarComentarioExclusaoEPI(infoGrupoExposicaoEPI)

            Using grupoEpi As New GrupoExposicaoEPI
                grupoEpi.Delete(infoGrupoExposicaoEPI)
            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "eSocial"

    ''' <summary>
    ''' Decides whether an edited group or agent differs from its stored row in any field listed in
    ''' CamposQueGeramRetificacaoESocial. A null input, a record not yet stored, or any other info
    ''' type returns False.
    ''' </summary>
    Public Function ConsultarSeInfoAlteradaDeveGerarEventoRetificacao(infoAlterada As Info) As Boolean

        If infoAlterada Is Nothing Then
            Return False
        End If

        ' The branch is chosen by the exact runtime type name, so only GrupoExposicaoInfo and
        ' GrupoExposicaoAgentesNocInfo instances are compared.
        Select Case infoAlterada.GetType().Name

            Case GetType(GrupoExposicaoInfo).Name

                Dim grupoExpoAnterior As GrupoExposicao = ConsultarGrupoExposicaoPelaChave(CInt(infoAlterada.GetValueColumn("Num_gExp")))
                If grupoExpoAnterior.RowCount = 0 Then Return False

                ' Returns True when the comparer returns any text, meaning at least one listed
                ' field differs from the stored row.
                Return Not String.IsNullOrEmpty(ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosComListaAComparar(infoAlterada, grupoExpoAnterior.GetInfoData, CamposQueGeramRetificacaoESocial))

            Case GetType(GrupoExposicaoAgentesNocInfo).Name

                ' The agent key is rebuilt from the info's own column values, converted with CStr
                ' and CInt, to fetch the stored version.
                Dim grupoExpoAgentesAnterior As GrupoExposicaoAgentesNoc = ConsultarGrupoExposicaoAgenteNocivoPelaChave(CStr(infoAlterada.GetValueColumn("CodAgenteNoc_gExpAg")), CInt(infoAlterada.GetValueColumn("NumGExp_gExpAg")), CInt(infoAlterada.GetValueColumn("TipoAgenteNoc_gExpAg")))
                If grupoExpoAgentesAnterior.RowCount = 0 Then Return False

                Return Not String.IsNullOrEmpty(ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosComListaAComparar(infoAlterada, grupoExpoAgentesAnterior.GetInfoData, CamposQueGeramRetificacaoESocial))

        End Select

        Return False

    End Function

    ''' <summary>
    ''' Lists every agent of the group linked to the given environmental condition, with the fields
    ''' needed for that event. The rows are loaded into a GrupoExposicaoEPI object through
    ''' LoadFromSqlRepository.
    ''' </summary>
    Public Function ConsultarAgenteNocivoS2240(codigoCondicaoAmbiental As Integer) As GrupoExposicaoEPI

        Dim GrupoExposicaoRes As GrupoExposicaoEPI

        Try

            GrupoExposicaoRes = New GrupoExposicaoEPI
            Dim sSQL As New StringBuilder

            With sSQL
                .AppendLine("SELECT NumGExp_gExpAg, CodAgenteNoc_gExpAg,TipoAvaliacao_gExpAg, IntConcDose_gExpAg, LimiteTolerancia_gExpAg, UnidadeMedida_gExpAg,")
                .AppendLine("       TecnicaMedicao_gExpAg, UtilizaEPC_gExpAg, EficaciaEPC_gExpAg, UtilizaEPI_gExpAg, EficaciaEPI_gExpAg, MedProtecao_gExpAg, CondFuncionamento_gExpAg,")
                .AppendLine("       UsoIninterrupto_gExpAg, PrazoValidade_gExpAg, PeriodicidadeTroca_gExpAg, Higienizacao_gExpAg, DataInicio_cAmbTrab, ")
                ' ChaveEPIAgenteNocivo uses the same "num|code|type" form that
                ' ConsultarGrupoExposicaoEPIPeloGrupoAgenteExposicao matches, so callers can quote
                ' it and fetch the agent's EPIs.
                .AppendLine("       CAST(NumGExp_gExpAg AS VARCHAR) + '|' + CAST(CodAgenteNoc_gExpAg AS VARCHAR) + '|' + CAST(TipoAgenteNoc_gExpAg AS VARCHAR) AS ChaveEPIAgenteNocivo,")
                .AppendLine("       CASE ")
                ' The agent description is returned as NULL only for the absence code on
                ' conditions starting on or after the fixed cut-off date. All other rows keep
                ' their stored description.
                .AppendLine(String.Format("           WHEN CodAgenteNoc_gExpAg = '{0}' AND (DataInicio_cAmbTrab >= '{1}') THEN NULL ", "09.01.001", "2024-04-22"))
                .AppendLine("           ELSE DescrAgenteNoc_gExpAg")
                .AppendLine("       END AS DescrAgenteNoc_gExpAg")
                .AppendLine("  FROM CondicaoAmbientalTrabalho ")
                .AppendLine("  INNER JOIN GrupoExposicaoAgentesNoc ON CondicaoAmbientalTrabalho.NumGExp_cAmbTrab = GrupoExposicaoAgentesNoc.NumGExp_gExpAg ")
                ' Only the one condition number is selected, written as an integer literal.
                .AppendLine($" WHERE Num_cAmbTrab = {codigoCondicaoAmbiental}")
            End With

            GrupoExposicaoRes.LoadFromSqlRepository(sSQL.ToString, Nothing)

            Return GrupoExposicaoRes


        Catch ex As Exception

            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Lists the responsibles of one group with a CPF, registration, state and body code, for use
    ''' in the same event.
    ''' </summary>
    Public Function ConsultarReponsavelGrupoExposicaoS2240(numGrupoExposicao As Integer) As GrupoExposicaoResp

        Dim GrupoExposicaoRes As GrupoExposicaoResp
        Dim objPessoas As New GerPessoas

        Try

            GrupoExposicaoRes = New GrupoExposicaoResp
            Dim sSQL As New StringBuilder

            With sSQL
                .AppendLine("SELECT cpf_pes, PessoasDoc.Registro_Doc AS nrOC, PessoasDoc.UF_Doc AS ufOC, ")
                ' ideOC is chosen in order. TipoEntClasse_Doc 9 gives the code of
                ' objPessoas.OrgaoClasseCREA, and 13 gives that of OrgaoClasseCRM. When no
                ' document was joined, Tipo_Doc is null and the result is NULL. Any other document
                ' gives OrgaoClasseOutros.
                .AppendLine($"     CASE WHEN PessoasDoc.TipoEntClasse_Doc = {CShort(9)}")
                .AppendLine($"          THEN {objPessoas.OrgaoClasseCREA.Codigo}")
                .AppendLine($"     ELSE CASE WHEN PessoasDoc.TipoEntClasse_Doc = {CShort(13)}")
                .AppendLine($"          THEN {objPessoas.OrgaoClasseCRM.Codigo}")
                .AppendLine("           ELSE CASE WHEN PessoasDoc.Tipo_Doc IS NULL")
                .AppendLine("                THEN NULL")
                .AppendLine($"               ELSE {objPessoas.OrgaoClasseOutros.Codigo} END")
                .AppendLine("           END")
                .AppendLine("       END AS ideOC,")
                ' The body name dscOC is returned only for bodies other than types 9 and 13, and
                ' only when a document exists. For those two types it is NULL.
                .AppendLine($"     CASE WHEN PessoasDoc.TipoEntClasse_Doc IN ({CShort(9)},{CShort(13)})")
                .AppendLine("           THEN NULL ")
                .AppendLine("      ELSE PessoasDoc.OrgaoEmissor_Doc END AS dscOC")
                .AppendLine(" FROM Pessoas")
                .AppendLine(" INNER JOIN GrupoExposicaoResp ON GrupoExposicaoResp.CodPes_gExpResp = Pessoas.cod_pes")
                .AppendLine($"                             AND GrupoExposicaoResp.NumGExp_gExpResp = {numGrupoExposicao}")
                .AppendLine(" LEFT JOIN PessoasDoc ON Pessoas.cod_pes = pessoasdoc.CodPes_Doc")
                ' The left join takes only documents of type 3, so a responsible without one still
                ' appears, with null document fields.
                .AppendLine($"                    AND Tipo_Doc = {CShort(3)}")
            End With

            GrupoExposicaoRes.LoadFromSqlRepository(sSQL.ToString, Nothing)

            Return GrupoExposicaoRes

        Catch ex As Exception

            Throw ex

        End Try

    End Function

#End Region

#Region " Funções Auxiliares "

    ''' <summary>
    ''' The shared SELECT and FROM used by both agent queries. Callers append the TabelasESocial
    ''' join that supplies Descricao_tes, and their WHERE clause, after it.
    ''' </summary>
    Private Function RetornarSQLPadraoConsultaGrupoExposicaoAgenteNocivo() As String

        Dim sql As New System.Text.StringBuilder

        sql.AppendLine("    SELECT GrupoExposicaoAgentesNoc.CodAgenteNoc_gExpAg, TabelasESocial.Descricao_tes")
        sql.AppendLine("          ,GrupoExposicaoAgentesNoc.DescrAgenteNoc_gExpAg, GrupoExposicaoAgentesNoc.TipoAvaliacao_gExpAg")
        sql.AppendLine("          ,GrupoExposicaoAgentesNoc.IntConcDose_gExpAg, GrupoExposicaoAgentesNoc.LimiteTolerancia_gExpAg")
        sql.AppendLine("          ,GrupoExposicaoAgentesNoc.UnidadeMedida_gExpAg, GrupoExposicaoAgentesNoc.TecnicaMedicao_gExpAg")
        sql.AppendLine("          ,GrupoExposicaoAgentesNoc.UtilizaEPC_gExpAg, GrupoExposicaoAgentesNoc.EficaciaEPC_gExpAg")
        sql.AppendLine("          ,GrupoExposicaoAgentesNoc.UtilizaEPI_gExpAg, GrupoExposicaoAgentesNoc.EficaciaEPI_gExpAg")
        sql.AppendLine("          ,GrupoExposicaoAgentesNoc.MedProtecao_gExpAg, GrupoExposicaoAgentesNoc.CondFuncionamento_gExpAg")
        sql.AppendLine("          ,GrupoExposicaoAgentesNoc.UsoIninterrupto_gExpAg, GrupoExposicaoAgentesNoc.PrazoValidade_gExpAg")
        sql.AppendLine("          ,GrupoExposicaoAgentesNoc.PeriodicidadeTroca_gExpAg, GrupoExposicaoAgentesNoc.Higienizacao_gExpAg")
        sql.AppendLine("          ,GrupoExposicaoAgentesNoc.UsrAlt_gExpAg, GrupoExposicaoAgentesNoc.DataAlt_gExpAg, GrupoExposicaoAgentesNoc.NumGExp_gExpAg")
        sql.AppendLine("          ,GrupoExposicaoAgentesNoc.TipoAgenteNoc_gExpAg")
        sql.AppendLine("      FROM GrupoExposicaoAgentesNoc")

        Return sql.ToString()

    End Function

    ''' <summary>
    ''' Splits a comma list, parses each trimmed item as a Long with invariant culture, and rejoins
    ''' the results. For example, " 3, 7 ,12" gives "3,7,12". An empty string or an item such as
    ''' "7a" throws FormatException, and a value beyond the Long range throws OverflowException.
    ''' </summary>
    Private Function MontarListaNumerica(lista As String) As String

        Dim numeros As New List(Of String)

        For Each item As String In lista.Split(","c)
            numeros.Add(Long.Parse(item.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture))
        Next

        Return String.Join(",", numeros)

    End Function

    ''' <summary>
    ''' Parses a comma list of single-quoted literals where '' stands for one apostrophe, then
    ''' rebuilds each literal with apostrophes doubled again. For example, "'5|A''B|3' , 'x'" is
    ''' read as 5|A'B|3 and x and is returned as '5|A''B|3','x'.
    ''' </summary>
    Private Function MontarListaTexto(lista As String) As String

        Dim valores As New List(Of String)
        Dim texto As String = lista.Trim()
        Dim posicao As Integer = 0

        Do
            ' Every item must open with a quote. This also rejects empty input, and a trailing
            ' comma, because after the comma and any spaces nothing is left.
            If posicao >= texto.Length OrElse texto(posicao) <> "'"c Then
                Throw New ArgumentException("Lista de valores inválida.")
            End If

            Dim valor As New StringBuilder
            posicao += 1

            Do
                If posicao >= texto.Length Then
                    Throw New ArgumentException("Lista de valores inválida.")
                End If

                ' A doubled quote adds one apostrophe and skips both characters. A single quote
                ' ends the literal. Reaching the end before a closing quote throws.
                If texto(posicao) = "'"c Then
                    If posicao + 1 < texto.Length AndAlso texto(posicao + 1) = "'"c Then
                        valor.Append("'"c)
                        posicao += 2
                    Else
                        posicao += 1
                        Exit Do
                    End If
                Else
                    valor.Append(texto(posicao))
                    posicao += 1
                End If
            Loop

            ' The stored value holds raw apostrophes, so they are doubled again on output. This
            ' keeps the rebuilt literal equivalent to the input.
            valores.Add("'" & valor.ToString().Replace("'", "''") & "'")

            While posicao < texto.Length AndAlso Char.IsWhiteSpace(texto(posicao))
                posicao += 1
            End While

            ' The loop ends cleanly only when the text is fully consumed right after a literal and
            ' any trailing whitespace.
            If posicao >= texto.Length Then Exit Do

            ' Anything other than a comma after a literal throws. For example, "'a' 'b'" is
            ' rejected.
            If texto(posicao) <> ","c Then
                Throw New ArgumentException("Lista de valores inválida.")
            End If

            posicao += 1

            While posicao < texto.Length AndAlso Char.IsWhiteSpace(texto(posicao))
                posicao += 1
            End While
        Loop

        Return String.Join(",", valores)

    End Function

#End Region

    ''' <summary>
    ''' Only suppresses finalization. The class holds no unmanaged resources, and the data objects
    ''' it creates are disposed inside each method.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class
