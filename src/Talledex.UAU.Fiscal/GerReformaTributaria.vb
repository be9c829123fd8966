' Reads CBS and IBS rates and tax-classification data from the database, builds the SQL and column
' layout for a classification picker, and computes a tax base with CBS and IBS amounts. The three
' rate lookups share one pattern: take the latest row whose start date is not after the invoice
' date, and return 0 when there is none. A classification record (ClassificacaoTributaria) points
' through NumST_ct to a situation record (SituacaoTributaria). The situation record decides
' whether tax applies at all. CalcularBaseEImpostosReformaTributaria ties these together: it
' builds the base from the DTO amounts, looks up the classification and situation, then fills
' effective and regular rates and values through the two private helpers.
Imports System.Text

Imports Talledex.UAU.Comp

<ComClass()>
Partial Public Class GerReformaTributaria


#Region "Métodos públicos"
    ''' <summary>
    ''' Returns the CBS rate in force on DataNF. Example: rows start on days A and B, A is earlier,
    ''' and DataNF falls between them; only A satisfies the date condition, so A's rate is returned.
    ''' If no row starts on or before DataNF, the result is 0.
    ''' </summary>
    Public Function RetornaAliquotaCBSPorDataNF(DataNF As String) As Double
        Dim oNotasFiscais As New Repositorio.NotasFiscais()
        Dim SQL As String

        Try
            ' The date text from FormatarDataBD goes straight into the WHERE clause. TOP 1 with a
            ' descending start date picks the most recent rate already in effect, not the earliest
            ' one.
            SQL = "SELECT TOP 1 Aliquota_tcbs FROM TabCBS " & String.Format("WHERE {0} >= DataInicio_tcbs ", Comp.MetodosGerais.FormatarDataBD(DataNF)) & "ORDER BY DataInicio_tcbs DESC"

            With oNotasFiscais.ExecuteSql(SQL)
                If Not .EOF Then
                    Return CDbl(.Fields("Aliquota_tcbs").Value)
                Else
                    Return 0
                End If
            End With

        Catch ex As Exception
            ' Any failure, including a bad date or a non-numeric field, is rethrown with a
            ' CBS-specific prefix and keeps the original as the inner exception.
            Throw New Exception("Erro ao buscar alíquota CBS: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Same date rule as the CBS lookup, but also filtered by state. An empty or null state returns
    ''' 0 without touching the database, so callers cannot tell "no state" from "no rate".
    ''' </summary>
    Public Function RetornaAliquotaIBSEstadualPorDataNF(DataNF As String, UFEmpresaEscrituracao As String) As Double
        Dim oNotasFiscais As New Repositorio.NotasFiscais()
        Dim SQL As String

        If String.IsNullOrEmpty(UFEmpresaEscrituracao) Then
            Return 0
        End If

        Try
            ' Single quotes in the state are doubled so the value stays inside its SQL string
            ' literal.
            SQL = "SELECT TOP 1 Aliquota_tibse FROM TabIBSEstadual " & String.Format("WHERE {0} >= DataInicio_tibse", Comp.MetodosGerais.FormatarDataBD(DataNF)) & String.Format("    AND DescUF_tibse = '{0}' ", UFEmpresaEscrituracao.Replace("'", "''")) & "ORDER BY DataInicio_tibse DESC"

            With oNotasFiscais.ExecuteSql(SQL)
                If Not .EOF Then
                    Return CDbl(.Fields("Aliquota_tibse").Value)
                Else
                    Return 0
                End If
            End With

        Catch ex As Exception
            Throw New Exception("Erro ao buscar alíquota do IBS Estadual: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Municipal variant keyed by the city code compared as text. An empty code returns 0 before
    ''' any query runs.
    ''' </summary>
    Public Function RetornaAliquotaIBSMunicipalPorDataNF(DataNF As String, CodCidadeEmpresaEscrituracao As String) As Double
        Dim oNotasFiscais As New Repositorio.NotasFiscais()
        Dim SQL As String

        If String.IsNullOrEmpty(CodCidadeEmpresaEscrituracao) Then
            Return 0
        End If

        Try
            ' The city code is quoted and its apostrophes doubled, like the state filter in the
            ' state-level lookup.
            SQL = "SELECT TOP 1 Aliquota_tibsm FROM TabIBSMunicipal " & String.Format("WHERE {0} >= DataInicio_tibsm ", Comp.MetodosGerais.FormatarDataBD(DataNF)) & String.Format("    AND NumCid_tibsm = '{0}' ", CodCidadeEmpresaEscrituracao.Replace("'", "''")) & "ORDER BY DataInicio_tibsm DESC"

            With oNotasFiscais.ExecuteSql(SQL)
                If Not .EOF Then
                    Return CDbl(.Fields("Aliquota_tibsm").Value)
                Else
                    Return 0
                End If
            End With

        Catch ex As Exception
            Throw New Exception("Erro ao buscar alíquota do IBS Municipal: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Loads a classification by its code through the repository's query builder. It maps the first
    ''' matching row into a DTO and returns Nothing when no row matches, so callers must test for
    ''' Nothing.
    ''' </summary>
    Public Function RetornaClassificacaoTributariaDTO(codigoClassificacaoTributaria As String) As ClassificacaoTributariaDTO
        Dim oClassificacaoTributaria As New Repositorio.ClassificacaoTributaria()

        Try
            oClassificacaoTributaria.Query.AddResultColumn("Codigo_ct")
            oClassificacaoTributaria.Query.AddResultColumn("Num_ct")
            oClassificacaoTributaria.Query.AddResultColumn("Descricao_ct")
            oClassificacaoTributaria.Query.AddResultColumn("Codigo_st")
            oClassificacaoTributaria.Query.AddResultColumn("Num_st")
            oClassificacaoTributaria.Query.AddResultColumn("Descricao_st")

            ' A left join keeps a classification that has no matching situation. In that case the
            ' ST fields of the DTO come back empty from the row.
            oClassificacaoTributaria.Joins.Add("SituacaoTributaria", DAL.JoinParameter.enumJoinType.enumLeftJoin)
            oClassificacaoTributaria.Joins("SituacaoTributaria").NumST_ct.JoinColumn = "Num_st"

            oClassificacaoTributaria.Where.Codigo_ct.Value = codigoClassificacaoTributaria

            ' "AND" combines every Where condition that was set; only Codigo_ct is set here.
            oClassificacaoTributaria.Query.Load("AND")

            ' Only the first row is read, even if several share the code.
            If (Not oClassificacaoTributaria.DefaultView.EOF) Then
                Return New ClassificacaoTributariaDTO() With {
                    .CodigoCT = oClassificacaoTributaria.DefaultView.Fields("Codigo_ct").Value,
                    .NumCT = oClassificacaoTributaria.DefaultView.Fields("Num_ct").Value,
                    .DescricaoCT = oClassificacaoTributaria.DefaultView.Fields("Descricao_ct").Value,
                    .CodigoST = oClassificacaoTributaria.DefaultView.Fields("Codigo_st").Value,
                    .NumST = oClassificacaoTributaria.DefaultView.Fields("Num_st").Value,
                    .DescricaoST = oClassificacaoTributaria.DefaultView.Fields("Descricao_st").Value
                }
            End If

            Return Nothing
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Identical to the lookup by code except that the filter is on Num_ct, the classification
    ''' number.
    ''' </summary>
    Public Function RetornaClassificacaoTributariaDTOPorNumero(numeroClassificacaoTributaria As String) As ClassificacaoTributariaDTO
        Dim oClassificacaoTributaria As New Repositorio.ClassificacaoTributaria()

        Try
            oClassificacaoTributaria.Query.AddResultColumn("Codigo_ct")
            oClassificacaoTributaria.Query.AddResultColumn("Num_ct")
            oClassificacaoTributaria.Query.AddResultColumn("Descricao_ct")
            oClassificacaoTributaria.Query.AddResultColumn("Codigo_st")
            oClassificacaoTributaria.Query.AddResultColumn("Num_st")
            oClassificacaoTributaria.Query.AddResultColumn("Descricao_st")

            oClassificacaoTributaria.Joins.Add("SituacaoTributaria", DAL.JoinParameter.enumJoinType.enumLeftJoin)
            oClassificacaoTributaria.Joins("SituacaoTributaria").NumST_ct.JoinColumn = "Num_st"

            oClassificacaoTributaria.Where.Num_ct.Value = numeroClassificacaoTributaria

            oClassificacaoTributaria.Query.Load("AND")

            If (Not oClassificacaoTributaria.DefaultView.EOF) Then
                Return New ClassificacaoTributariaDTO() With {
                    .CodigoCT = oClassificacaoTributaria.DefaultView.Fields("Codigo_ct").Value,
                    .NumCT = oClassificacaoTributaria.DefaultView.Fields("Num_ct").Value,
                    .DescricaoCT = oClassificacaoTributaria.DefaultView.Fields("Descricao_ct").Value,
                    .CodigoST = oClassificacaoTributaria.DefaultView.Fields("Codigo_st").Value,
                    .NumST = oClassificacaoTributaria.DefaultView.Fields("Num_st").Value,
                    .DescricaoST = oClassificacaoTributaria.DefaultView.Fields("Descricao_st").Value
                }
            End If

            Return Nothing
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Packages the picker SQL with its column captions and widths. An empty code is passed, so no
    ''' code filter is applied. The optional flag is forwarded and hides classifications marked as
    ''' regular taxation.
    ''' </summary>
    Public Function MontaDadosPopUpClassificaoEhSituacaoTributaria(Optional ByVal filtrarDiferenteDeTributacaoRegular As Boolean = False) As DadosPopUpClassificaoEhSituacaoTributaria
        Dim dadosMontaPopUp As New DadosPopUpClassificaoEhSituacaoTributaria

        Try
            dadosMontaPopUp.ConsultaSQl = MontaConsultaClassificacaoTributaria(String.Empty, filtrarDiferenteDeTributacaoRegular)

            ' Alternates caption and column name, separated by semicolons, giving ten pairs. Each
            ' column name must match an alias produced by MontaConsultaClassificacaoTributaria, or
            ' the picker cannot find the column.
            dadosMontaPopUp.FieldsColunas = "Class. trib.;Codigo_ct;Descrição class. trib.;Descricao_ct;ST IBS/CBS;Codigo_st;Descrição ST IBS/CBS;Descricao_st;Núm. class. trib.;Num_ct;Núm. ST IBS/CBS;Num_st;% de redução CBS;PorcentReducaoCBS_ct;% de redução IBS;PorcentReducaoIBS_ct;Tributação Regular;TributacaoRegular_ct;Exige tributação;ExigeTributacao_st;"
            ' Ten widths, one per caption/column pair and in the same order; adding a column needs
            ' a width here too.
            dadosMontaPopUp.LarguraColunas = "1000;4000;1000;4000;1300;1200;1700;1500;1500;1500"

            Return dadosMontaPopUp
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Loads one classification by primary key. The repository is returned even when nothing is
    ''' found, so callers check RowCount. No active/inactive filter is applied here.
    ''' </summary>
    Public Function ConsultarClassificacaoTributariaPorChave(numeroClassTrib As Integer) As Repositorio.ClassificacaoTributaria
        Try
            Dim classificacaoTributaria As New Repositorio.ClassificacaoTributaria()

            classificacaoTributaria.LoadByPrimaryKey(numeroClassTrib)

            Return classificacaoTributaria
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Zero or negative numbers return False. A number with no classification row returns True.
    ''' Otherwise the answer comes from the linked situation. Any exception also yields True, so
    ''' errors lean toward requiring tax.
    ''' </summary>
    Public Function ConsultarExigeTributacaoPorClassTrib(numClassTrib As Integer) As Boolean
        Try
            If (numClassTrib <= 0) Then
                Return False
            End If

            Dim classificacaoTributaria As New Repositorio.ClassificacaoTributaria()
            classificacaoTributaria.LoadByPrimaryKey(numClassTrib)

            If (classificacaoTributaria.RowCount = 0) Then
                Return True
            End If

            ' The situation number is read as text (s_NumST_ct) and converted with CInt. Empty
            ' text makes CInt throw, which the Catch turns into True.
            Return ConsultarExigeTributacaoPorST(CInt(classificacaoTributaria.s_NumST_ct))
        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Same convention as the classification check: a non-positive number gives False, a missing
    ''' row or any exception gives True, and a found row returns its ExigeTributacao_st flag.
    ''' </summary>
    Public Function ConsultarExigeTributacaoPorST(numST As Integer) As Boolean
        Try
            If (numST <= 0) Then
                Return False
            End If

            Dim situacaoTributaria As New Repositorio.SituacaoTributaria()
            situacaoTributaria.LoadByPrimaryKey(numST)

            If (situacaoTributaria.RowCount > 0) Then
                Return situacaoTributaria.ExigeTributacao_st
            Else
                Return True
            End If
        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Loads every classification row, with no active or regular-taxation filter.
    ''' </summary>
    Public Function ConsultarClassificacaoTributaria() As Repositorio.ClassificacaoTributaria
        Try
            Dim classificacaoTributaria As New Repositorio.ClassificacaoTributaria()

            classificacaoTributaria.LoadAll()

            Return classificacaoTributaria
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the picker SQL as text. It keeps only rows where both the classification and the
    ''' situation have AtInat = 0. The inner join drops classifications without a situation, unlike
    ''' the left join in the DTO lookups.
    ''' </summary>
    Public Function MontaConsultaClassificacaoTributaria(codigoClassificacaoTributaria As String, filtrarDiferenteDeTributacaoRegular As Boolean) As String
        Dim sqlConsulta As New StringBuilder

        sqlConsulta.AppendLine("SELECT Codigo_ct, Descricao_ct, Codigo_st, Descricao_st, Num_ct, Num_st, NumST_ct, ")
        ' STR with length 18 and 2 decimals right-aligns the number, and LTRIM strips the padding.
        ' Example: 12.5 becomes "12.50", and a NULL percentage becomes "0.00" through COALESCE.
        sqlConsulta.AppendLine("    LTRIM(STR(COALESCE(PorcentReducaoCBS_ct, 0), 18, 2)) AS PorcentReducaoCBS_ct, ")
        sqlConsulta.AppendLine("    LTRIM(STR(COALESCE(PorcentReducaoIBS_ct, 0), 18, 2)) AS PorcentReducaoIBS_ct,")
        ' Flags are turned into display text, so any value other than 1, including NULL, shows as
        ' "0 - Não".
        sqlConsulta.AppendLine("    CASE WHEN TributacaoRegular_ct = 1 THEN '1 - Sim' ELSE '0 - Não' END AS TributacaoRegular_ct, ")
        sqlConsulta.AppendLine("    CASE WHEN ExigeTributacao_st = 1 THEN '1 - Sim' ELSE '0 - Não' END AS ExigeTributacao_st ")
        sqlConsulta.AppendLine("FROM ClassificacaoTributaria ")
        sqlConsulta.AppendLine("INNER JOIN SituacaoTributaria ON NumST_ct = Num_st ")
        sqlConsulta.AppendLine("WHERE AtInat_ct = 0 ")
        sqlConsulta.AppendLine("    AND AtInat_st = 0 ")

        If (Not String.IsNullOrEmpty(codigoClassificacaoTributaria)) Then
            ' The code filter is added only for a non-empty code; apostrophes are doubled to keep
            ' the literal intact.
            sqlConsulta.AppendLine(String.Format("    AND Codigo_ct = '{0}'", codigoClassificacaoTributaria.Replace("'", "''")))
        End If

        If (filtrarDiferenteDeTributacaoRegular) Then
            sqlConsulta.AppendLine("    AND TributacaoRegular_ct = 0 ")
        End If

        ' Sorting by length first orders codes by size. Example: "9" comes before "10", whereas a
        ' plain text sort would put "10" first.
        sqlConsulta.AppendLine("ORDER BY LEN(Codigo_ct), Codigo_ct, LEN(Codigo_st), Codigo_st ")

        Return sqlConsulta.ToString()
    End Function

    ''' <summary>
    ''' Validates that a classification may be chosen as regular taxation. Sucesso starts True and
    ''' is set to False on the first failed check. The record is loaded by numeroClassTrib.
    ''' codigoClassTrib is used only for the emptiness check and the messages.
    ''' </summary>
    Public Function PermiteSelecionarClassTribRegular(codigoClassTrib As String, numeroClassTrib As Integer) As Comp.ResultadoExecucao
        Dim resultadoValidacao As New ResultadoExecucao()
        Dim oClassTrib As New Repositorio.ClassificacaoTributaria()

        Try
            resultadoValidacao.Sucesso = True

            If (String.IsNullOrEmpty(codigoClassTrib)) Then
                resultadoValidacao.Sucesso = False
                resultadoValidacao.Mensagem = "A Classificação tributária não esta preenchida."

                Return resultadoValidacao
            End If

            oClassTrib = ConsultarClassificacaoTributariaPorChave(numeroClassTrib)

            ' The primary-key load does not filter inactive rows, so this branch is reached only
            ' when the number does not exist.
            If (oClassTrib.RowCount = 0) Then
                resultadoValidacao.Sucesso = False
                resultadoValidacao.Mensagem = "Dados Classificação tributária [" & codigoClassTrib & "] não encontrado ou esta inatívo."

                Return resultadoValidacao
            ElseIf (Not oClassTrib.TributacaoRegular_ct) Then
                resultadoValidacao.Sucesso = False
                resultadoValidacao.Mensagem = "A Classificação tributária [" & codigoClassTrib & "] não esta configurada como tributação regular."

                Return resultadoValidacao
            End If

            Return resultadoValidacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Base = products + services + freight + insurance + accessory expenses − discount − PIS −
    ''' COFINS − ICMS − ICMS DIFAL. Example: 1000 products, 50 freight, 30 discount, 6.5 PIS, 30
    ''' COFINS, 120 ICMS give 863.5. The rates come from the DTO, not from the rate lookups in this
    ''' class.
    ''' </summary>
    Public Function CalcularBaseEImpostosReformaTributaria(dados As DadosCalculoReformaTributariaDTO) As ResultadoCalculoReformaTributariaDTO
        Dim resultadoCalculo As New ResultadoCalculoReformaTributariaDTO()
        Dim classificacaoTributaria As New Repositorio.ClassificacaoTributaria()

        Try
            ' Each input below zero counts as zero. A negative discount therefore never raises the
            ' base.
            Dim totProdutos As Double = If(dados.TotalProdutos < 0, 0, dados.TotalProdutos)
            Dim totServices As Double = If(dados.TotalServicos < 0, 0, dados.TotalServicos)
            Dim valFrete As Double = If(dados.ValorFrete < 0, 0, dados.ValorFrete)
            Dim valSeguro As Double = If(dados.ValorSeguro < 0, 0, dados.ValorSeguro)
            Dim despesasAcessorias As Double = If(dados.DespesasAcessorias < 0, 0, dados.DespesasAcessorias)
            Dim valDesconto As Double = If(dados.ValorDesconto < 0, 0, dados.ValorDesconto)
            Dim valPIS As Double = If(dados.ValorPIS < 0, 0, dados.ValorPIS)
            Dim valCOFINS As Double = If(dados.ValorCOFINS < 0, 0, dados.ValorCOFINS)
            Dim valICMS As Double = If(dados.ValorICMS < 0, 0, dados.ValorICMS)
            Dim valICMSDifal As Double = If(dados.ValorICMSDifal < 0, 0, dados.ValorICMSDifal)
            Dim valISS As Double = If(dados.ValorISS < 0, 0, dados.ValorISS)
            Dim baseCalculo As Double = 0

            baseCalculo += totProdutos
            baseCalculo += totServices
            baseCalculo += valFrete
            baseCalculo += valSeguro
            baseCalculo += despesasAcessorias
            baseCalculo -= valDesconto
            baseCalculo -= valPIS
            baseCalculo -= valCOFINS
            baseCalculo -= valICMS
            baseCalculo -= valICMSDifal
            baseCalculo -= valISS

            ' A negative total becomes 0; otherwise it passes through ArredN with 2.
            resultadoCalculo.BaseCalculo = If(baseCalculo < 0, 0, Comp.MetodosGerais.ArredN(baseCalculo, 2))

            classificacaoTributaria = ConsultarClassificacaoTributariaPorChave(dados.NumClassTrib)

            ' An unknown classification skips to the Else branch. There the effective values are
            ' zeroed, the base keeps its value and the regular fields are not assigned.
            If (classificacaoTributaria.RowCount > 0) Then
                ' A situation that does not require tax zeroes everything, including the base, and
                ' returns at once, skipping the checks below.
                If (Not ConsultarExigeTributacaoPorST(CInt(classificacaoTributaria.s_NumST_ct))) Then
                    resultadoCalculo.BaseCalculo = 0
                    resultadoCalculo.AliquotaCBSEfetiva = 0
                    resultadoCalculo.AliquotaIBSUFEfetiva = 0
                    resultadoCalculo.AliquotaIBSMunicipioEfetiva = 0
                    resultadoCalculo.ValorCBS = 0
                    resultadoCalculo.ValorIBSUF = 0
                    resultadoCalculo.ValorIBSMunicipio = 0
                    resultadoCalculo.ValorIBSTotal = 0

                    resultadoCalculo.AliquotaCBSRegular = 0
                    resultadoCalculo.AliquotaIBSUFRegular = 0
                    resultadoCalculo.AliquotaIBSMunicipioRegular = 0
                    resultadoCalculo.ValorCBSRegular = 0
                    resultadoCalculo.ValorIBSUFRegular = 0
                    resultadoCalculo.ValorIBSMunicipioRegular = 0

                    Return resultadoCalculo
                End If

                ' Only whether NumClassTribRegular is positive matters here; that classification
                ' is never loaded.
                Dim utilizaClassTribRegular As Boolean = (dados.NumClassTribRegular > 0)

                ' Rates and values are set only for rate types 1 through 5. Any other type leaves
                ' the effective fields as the new result object holds them. The IBS reduction
                ' applies to both the state and the municipal rate. Example: a CBS rate of 0.9
                ' with a 60% reduction gives 0.36, and 863.5 × 0.36 / 100 = 3.1086 before ArredN.
                Select Case classificacaoTributaria.TipoAliquota_ct
                    Case 1 To 5
                        resultadoCalculo.AliquotaCBSEfetiva = CalculaAliquotaEfetiva(dados.PercentualReducaoCBS, dados.AliquotaCBS)
                        resultadoCalculo.AliquotaIBSUFEfetiva = CalculaAliquotaEfetiva(dados.PercentualReducaoIBS, dados.AliquotaIBSUF)
                        resultadoCalculo.AliquotaIBSMunicipioEfetiva = CalculaAliquotaEfetiva(dados.PercentualReducaoIBS, dados.AliquotaIBSMunicipio)

                        resultadoCalculo.ValorCBS = CalculaValorImposto(resultadoCalculo.AliquotaCBSEfetiva, resultadoCalculo.BaseCalculo)
                        resultadoCalculo.ValorIBSUF = CalculaValorImposto(resultadoCalculo.AliquotaIBSUFEfetiva, resultadoCalculo.BaseCalculo)
                        resultadoCalculo.ValorIBSMunicipio = CalculaValorImposto(resultadoCalculo.AliquotaIBSMunicipioEfetiva, resultadoCalculo.BaseCalculo)
                        ' The IBS total is the sum of the state and municipal values, each already
                        ' passed through ArredN, then passed through ArredN again.
                        resultadoCalculo.ValorIBSTotal = Comp.MetodosGerais.ArredN(resultadoCalculo.ValorIBSUF + resultadoCalculo.ValorIBSMunicipio, 2)
                End Select

                ' The regular figures copy the effective rates before the situation-code check
                ' below. Zeroing for code "550" therefore leaves the regular figures intact.
                If (utilizaClassTribRegular) Then
                    resultadoCalculo.AliquotaCBSRegular = resultadoCalculo.AliquotaCBSEfetiva
                    resultadoCalculo.AliquotaIBSUFRegular = resultadoCalculo.AliquotaIBSUFEfetiva
                    resultadoCalculo.AliquotaIBSMunicipioRegular = resultadoCalculo.AliquotaIBSMunicipioEfetiva
                    resultadoCalculo.ValorCBSRegular = CalculaValorImposto(resultadoCalculo.AliquotaCBSEfetiva, resultadoCalculo.BaseCalculo)
                    resultadoCalculo.ValorIBSUFRegular = CalculaValorImposto(resultadoCalculo.AliquotaIBSUFEfetiva, resultadoCalculo.BaseCalculo)
                    resultadoCalculo.ValorIBSMunicipioRegular = CalculaValorImposto(resultadoCalculo.AliquotaIBSMunicipioEfetiva, resultadoCalculo.BaseCalculo)
                Else
                    resultadoCalculo.AliquotaCBSRegular = 0
                    resultadoCalculo.AliquotaIBSUFRegular = 0
                    resultadoCalculo.AliquotaIBSMunicipioRegular = 0
                    resultadoCalculo.ValorCBSRegular = 0
                    resultadoCalculo.ValorIBSUFRegular = 0
                    resultadoCalculo.ValorIBSMunicipioRegular = 0
                End If

                ' The situation is loaded again, this time to read its code; a missing row skips
                ' the code check.
                Dim situacaoTributaria As New Repositorio.SituacaoTributaria()
                situacaoTributaria.LoadByPrimaryKey(CInt(classificacaoTributaria.s_NumST_ct))

                If (situacaoTributaria.RowCount > 0) Then
                    ' For situation code "550", effective rates and values go to zero while the
                    ' base and the regular figures stay as already set.
                    If (situacaoTributaria.s_Codigo_st = "550") Then
                        resultadoCalculo.AliquotaCBSEfetiva = 0
                        resultadoCalculo.AliquotaIBSUFEfetiva = 0
                        resultadoCalculo.AliquotaIBSMunicipioEfetiva = 0
                        resultadoCalculo.ValorCBS = 0
                        resultadoCalculo.ValorIBSUF = 0
                        resultadoCalculo.ValorIBSMunicipio = 0
                        resultadoCalculo.ValorIBSTotal = 0
                    End If
                End If
            Else
                resultadoCalculo.AliquotaCBSEfetiva = 0
                resultadoCalculo.AliquotaIBSUFEfetiva = 0
                resultadoCalculo.AliquotaIBSMunicipioEfetiva = 0
                resultadoCalculo.ValorCBS = 0
                resultadoCalculo.ValorIBSUF = 0
                resultadoCalculo.ValorIBSMunicipio = 0
                resultadoCalculo.ValorIBSTotal = 0
            End If

            Return resultadoCalculo
        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

#Region "Métodos privados"

    ''' <summary>
    ''' The reduction is a percentage taken off the rate: rate × (1 − reduction/100). Example: 0.9
    ''' with 60 gives 0.36, and a reduction of 100 gives 0. The result goes through ArredN with 2.
    ''' </summary>
    Private Function CalculaAliquotaEfetiva(aliquotaReducaoIbsCbs As Double, aliquotaImposto As Double) As Double
        Return Comp.MetodosGerais.ArredN((aliquotaImposto * (1 - (aliquotaReducaoIbsCbs / 100))), 2)
    End Function

    ''' <summary>
    ''' The rate is a percentage of the base: base × rate/100, passed through ArredN with 2.
    ''' Example: 863.5 at 0.36 gives 3.1086 before ArredN.
    ''' </summary>
    Private Function CalculaValorImposto(aliquotaEfetiva As Double, baseCalculo As Double) As Double
        Return Comp.MetodosGerais.ArredN((baseCalculo * (aliquotaEfetiva / 100)), 2)
    End Function

#End Region

End Class
