' Validates payroll earning/deduction codes (proventos/descontos) in three ways. It finds codes
' that occur more than once for one employee in a given month, across grouped monthly movements
' and fixed entries. It checks every field of a code record, collecting all failures as messages
' keyed by column name in a result object instead of stopping at the first one. It decides whether
' copying codes to companies or employees needs the "FLPROVENTO" inclusion and/or change
' permission, using comma-separated key lists and a query for links that already exist. Both copy
' paths end in one shared permission check.
Imports System.Text
Imports System.Collections.Generic
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio.EnCodigoReferencia

Partial Public Class GerProventoDesconto

    ''' <summary>
    ''' Returns one line per duplicated code, each as a newline, eight spaces and "code -
    ''' description", or an empty string when no code repeats. The month bounds computed first limit
    ''' only the monthly movements; fixed entries are matched by employee alone.
    ''' </summary>
    Public Function VerificarProventoDuplo(ByVal NumCapRH As Integer, _
                                           ByVal dtDataMovimento As Date, _
                                           ByVal TipoDeMovimento As String) As String

        Dim sql As New StringBuilder
        Dim dtInicioMesMovimento As Date
        Dim dtFimMesMovimento As Date
        Dim rcProvDuplo As UAUADODB.Recordset
        Dim objPrdSrv As New Repositorio.PrdSrv
        Dim strRetorno As String

        ' Both bounds come from the same movement date and are later written into the SQL as
        ' yyyy-MM-dd literals that filter MesMov_MovF inclusively on both ends.
        dtInicioMesMovimento = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dtDataMovimento)
        dtFimMesMovimento = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, dtDataMovimento)

        Try
            With sql

                ' The outer level counts the rows of the union per resolved code and description
                ' and keeps only counts above one. For example, if code 10 appears in monthly
                ' movements for week 1 and also as a fixed entry, the union holds two rows for it,
                ' the count is 2 and it is reported.
                .AppendLine("SELECT Provento ,Descricao, COUNT(Provento) As Qtd_Prov")
                .AppendLine("FROM (")
                .AppendLine("   SELECT  CodProvDesc_PD AS Provento , Descricao_PD AS Descricao, SemanaMov_MovF, TipoMov_MovF, Qtde, Valor, Tipo")
                .AppendLine("   FROM(")
                .AppendLine("       SELECT CodProvDesc_PD, Descricao_PD, QtdeValor_PD, SemanaMov_MovF, TipoMov_MovF, Qtde, Valor, 'MovMensal' AS Tipo")
                .AppendLine("       FROM (")
                .AppendLine("            SELECT    ")
                ' Each field is resolved by precedence: the employee-level row (PDF) if present,
                ' else the company-level row (PDE), else the general row (PD). For example, a code
                ' with only a general definition takes its description from PD.
                .AppendLine("               (CASE WHEN PDF.CodProvDesc_PD IS NULL THEN (CASE WHEN PDE.CodProvDesc_PD IS NULL THEN PD.CodProvDesc_PD ELSE PDE.CodProvDesc_PD END) ELSE PDF.CodProvDesc_PD END) AS CodProvDesc_PD")
                .AppendLine("               , (CASE WHEN PDF.Descricao_PD IS NULL THEN (CASE WHEN PDE.Descricao_PD IS NULL THEN PD.Descricao_PD ELSE PDE.Descricao_PD END) ELSE PDF.Descricao_PD END) AS Descricao_PD")
                .AppendLine("               , (CASE WHEN PDF.QtdeValor_PD IS NULL THEN (CASE WHEN PDE.QtdeValor_PD IS NULL THEN PD.QtdeValor_PD ELSE PDE.QtdeValor_PD END) ELSE PDF.QtdeValor_PD END) AS QtdeValor_PD")
                .AppendLine("               , SemanaMov_MovF")
                .AppendLine("               , TipoMov_MovF")
                .AppendLine("               , SUM(Qtde_MovF) AS Qtde")
                .AppendLine("               , SUM(Valor_MovF) AS Valor")
                .AppendLine("            FROM MovFunc")
                .AppendLine("            INNER JOIN CapacitacaoRH ON Num_CapRH = NumCapRh_MovF")
                ' The three LEFT JOINs read vwProvDesc at general (company 0, employee 0), company
                ' (employee 0) and employee level. A movement matching no level keeps a NULL code,
                ' and COUNT(Provento) ignores NULLs, so such rows never count towards a duplicate.
                .AppendLine("            LEFT JOIN vwProvDesc PD ON CodProvDesc_MovF = PD.CodProvDesc_PD AND PD.CodEmp_PDEmp = 0 AND PD.NumCapRH_PDFunc = 0 ")
                .AppendLine("            LEFT JOIN vwProvDesc PDE ON CodProvDesc_MovF = PDE.CodProvDesc_PD AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0 ")
                .AppendLine("            LEFT JOIN vwProvDesc PDF ON CodProvDesc_MovF = PDF.CodProvDesc_PD AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = NumCapRh_MovF ")
                .AppendLine("            WHERE     MesMov_MovF >= '" & Format(dtInicioMesMovimento, "yyyy-MM-dd") & "'")
                .AppendLine("                      AND MesMov_MovF <= '" & Format(dtFimMesMovimento, "yyyy-MM-dd") & "'")
                ' The employee number is an Integer, and the movement types pass through
                ' MontarListaTiposMovimento, so only integer text reaches these concatenated
                ' filters.
                .AppendLine("            AND NumCapRH_MovF = " & NumCapRH & vbNewLine)
                .AppendLine("              AND TipoMov_MovF in (" & MontarListaTiposMovimento(TipoDeMovimento) & ")" & vbNewLine)
                ' SQL cannot group by the select aliases, so the same precedence expressions are
                ' repeated here. Grouping by week and movement type means one code in two weeks,
                ' or in two movement types, yields two rows and therefore counts as a duplicate.
                .AppendLine("            GROUP BY ")
                .AppendLine("               (CASE WHEN PDF.CodProvDesc_PD IS NULL THEN (CASE WHEN PDE.CodProvDesc_PD IS NULL THEN PD.CodProvDesc_PD ELSE PDE.CodProvDesc_PD END) ELSE PDF.CodProvDesc_PD END)")
                .AppendLine("               , (CASE WHEN PDF.Descricao_PD IS NULL THEN (CASE WHEN PDE.Descricao_PD IS NULL THEN PD.Descricao_PD ELSE PDE.Descricao_PD END) ELSE PDF.Descricao_PD END)")
                .AppendLine("               , (CASE WHEN PDF.QtdeValor_PD IS NULL THEN (CASE WHEN PDE.QtdeValor_PD IS NULL THEN PD.QtdeValor_PD ELSE PDE.QtdeValor_PD END) ELSE PDF.QtdeValor_PD END)")
                .AppendLine("               , SemanaMov_MovF")
                .AppendLine("               , TipoMov_MovF")
                .AppendLine("       ) MovMensal")
                .AppendLine("       Union All")
                ' Fixed entries fill the week and movement type columns with -1 so both branches
                ' share one column layout. They are not aggregated, so each FixaFunc row for the
                ' employee adds one row to the count.
                .AppendLine("       SELECT CodProvDesc_Pd, Descricao_PD, QtdeValor_PD, SemanaMov_MovF, TipoMov_MovF, Qtde, Valor, 'MovFixo' AS Tipo")
                .AppendLine("       FROM (")
                .AppendLine("            SELECT    ")
                .AppendLine("               (CASE WHEN PDF.CodProvDesc_PD IS NULL THEN (CASE WHEN PDE.CodProvDesc_PD IS NULL THEN PD.CodProvDesc_PD ELSE PDE.CodProvDesc_PD END) ELSE PDF.CodProvDesc_PD END) AS CodProvDesc_PD")
                .AppendLine("               , (CASE WHEN PDF.Descricao_PD IS NULL THEN (CASE WHEN PDE.Descricao_PD IS NULL THEN PD.Descricao_PD ELSE PDE.Descricao_PD END) ELSE PDF.Descricao_PD END) AS Descricao_PD")
                .AppendLine("               , (CASE WHEN PDF.QtdeValor_PD IS NULL THEN (CASE WHEN PDE.QtdeValor_PD IS NULL THEN PD.QtdeValor_PD ELSE PDE.QtdeValor_PD END) ELSE PDF.QtdeValor_PD END) AS QtdeValor_PD")
                .AppendLine("               , -1 As SemanaMov_MovF, -1 As TipoMov_MovF, Qtde_FF AS Qtde,  Valor_FF AS Valor")
                .AppendLine("            FROM FixaFunc ")
                .AppendLine("            INNER JOIN CapacitacaoRH on Num_CapRH = NumCapRH_FF ")
                .AppendLine("            LEFT JOIN vwProvDesc PD ON CodProvDesc_FF = PD.CodProvDesc_PD AND PD.CodEmp_PDEmp = 0 AND PD.NumCapRH_PDFunc = 0 ")
                .AppendLine("            LEFT JOIN vwProvDesc PDE ON CodProvDesc_FF = PDE.CodProvDesc_PD AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0 ")
                .AppendLine("            LEFT JOIN vwProvDesc PDF ON CodProvDesc_FF = PDF.CodProvDesc_PD AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = NumCapRH_FF ")
                .AppendLine("            WHERE NumCapRH_FF = " & NumCapRH & vbNewLine)
                .AppendLine("       ) MovFixo")
                .AppendLine("   ) Prov_Duplicado")
                .AppendLine(") Prov_Validado")
                .AppendLine("GROUP BY Provento, Descricao")
                .AppendLine("Having Count(PROVENTO) > 1")
                .AppendLine("ORDER BY Provento")

            End With

            ' The assembled text is run through the repository loader. The loop below reads the
            ' grouped rows in code order.
            rcProvDuplo = objPrdSrv.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            strRetorno = ""
            While Not rcProvDuplo.EOF()
                ' The HAVING clause already limits rows to counts above one, so every returned row
                ' is appended.
                If rcProvDuplo.Fields("QTD_PROV").Value > 1 Then
                    strRetorno = strRetorno & vbNewLine & Space(8) & rcProvDuplo("PROVENTO").Value & " - " & rcProvDuplo("DESCRICAO").Value
                End If

                rcProvDuplo.MoveNext()
            End While

            Return strRetorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Turns a comma-separated list of movement types into bare integers joined by commas. For
    ''' example, "'1', 2 ,'3'" becomes "1,2,3". Any piece that is not an integer, including the
    ''' single empty piece produced by an empty string or a trailing comma, raises ArgumentException
    ''' naming TipoDeMovimento. A Nothing list fails inside Split.
    ''' </summary>
    Private Function MontarListaTiposMovimento(ByVal lista As String) As String
        Dim itens As New List(Of String)
        For Each item As String In lista.Split(","c)
            Dim valor As Integer
            ' Trims spaces, then single quotes, then spaces again, so both quoted and unquoted
            ' entries are accepted.
            If Not Integer.TryParse(item.Trim().Trim("'"c).Trim(), valor) Then
                Throw New ArgumentException("Tipo de movimento inválido.", "TipoDeMovimento")
            End If
            ' Writes with the invariant culture so the SQL text never depends on regional
            ' settings.
            itens.Add(valor.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", itens)
    End Function

    ''' <summary>
    ''' Never throws for invalid data. Every rule adds a message to the returned result, and one
    ''' column can receive more than one message, so callers must inspect the result. Origem,
    ''' CodEmpresa and NumCapRH only choose the wording of the Natureza_PD message.
    ''' </summary>
    Public Function ValidarControlesTelaProventoDesconto(ByVal infoProvDesc As Repositorio.ProvDescInfo, _
                                                         ByVal Origem As Byte, _
                                                         ByVal NumCapRH As Integer, _
                                                         ByVal CodEmpresa As Integer) As ResultadoGravacaoProvDesc

        Dim oResultado As New ResultadoGravacaoProvDesc
        Dim NumProc As New GerCodigoReferencia
        Dim eventosCalculosEspecificos As New EnProventoDesconto

        With infoProvDesc

            ' A blank or zero code is reported as missing. Or evaluates both comparisons.
            If Trim(.CodProvDesc_PD) = "" Or .CodProvDesc_PD = 0 Then
                oResultado.AdicionaMensagem("CodProvDesc_PD", "Código do provento/desconto é de preenchimento obrigatório;")
            End If

            ' Each required column is reported under its own name when it is null or its text is
            ' empty.
            ValidarControlesNullProventoDesconto("Descricao_PD", "Descrição do provento/desconto é de preenchimento obrigatório;", infoProvDesc, oResultado)
            ValidarControlesNullProventoDesconto("Cap_PD", "CAP do provento/desconto é de preenchimento obrigatório;", infoProvDesc, oResultado)
            ValidarControlesNullProventoDesconto("Tipo_PD", "Tipo do provento/desconto é de preenchimento obrigatório;", infoProvDesc, oResultado)
            ValidarControlesNullProventoDesconto("TipoCalculo_PD", "Tipo de cálculo do provento/desconto é de preenchimento obrigatório;", infoProvDesc, oResultado)
            ValidarControlesNullProventoDesconto("AtInat_PD", "Status do provento/desconto é de preenchimento obrigatório;", infoProvDesc, oResultado)
            ValidarControlesNullProventoDesconto("BaseCalculo_PD", "Base de cálculo do provento/desconto é de preenchimento obrigatório;", infoProvDesc, oResultado)
            ValidarControlesNullProventoDesconto("HoraExtraDSR_PD", "Base DSR do provento/desconto é de preenchimento obrigatório;", infoProvDesc, oResultado)
            ValidarControlesNullProventoDesconto("CategDirf_PD", "Categoria DIRF do provento/desconto é de preenchimento obrigatório;", infoProvDesc, oResultado)
            ValidarControlesNullProventoDesconto("Fgts_PD", "Base FGTS do provento/desconto é de preenchimento obrigatório;", infoProvDesc, oResultado)
            ValidarControlesNullProventoDesconto("Irrf_PD", "Base IRRF do provento/desconto é de preenchimento obrigatório;", infoProvDesc, oResultado)
            ValidarControlesNullProventoDesconto("Inss_PD", "Base INSS do provento/desconto é de preenchimento obrigatório;", infoProvDesc, oResultado)


            ' Adds one message when more than one code type is selected at the same time.
            ValidaControlesTipoDoEvento(infoProvDesc, oResultado)

            ' Retencao_PD is compared with both 1 and True, so a numeric or a boolean flag turns
            ' on the three extra required fields.
            If Not .IsColumnNull("Retencao_PD") Then
                If .Retencao_PD = 1 Or .Retencao_PD = True Then
                    ValidarControlesNullProventoDesconto("CodTv_PD", "Tipo de vencimento do provento/desconto é de preenchimento obrigatório;", infoProvDesc, oResultado)
                    ValidarControlesNullProventoDesconto("CodPesFav_PD", "Favorecido do provento/desconto é de preenchimento obrigatório;", infoProvDesc, oResultado)
                    ValidarControlesNullProventoDesconto("ChequeNominal_PD", "Cheque nominal do provento/desconto é de preenchimento obrigatório;", infoProvDesc, oResultado)
                End If
            End If

            ' Natureza_PD is required in both branches. Only the message differs: the general view
            ' has origin, company and employee all zero, and any other view is told to fill it in
            ' the general view.
            If Origem = 0 And CodEmpresa = 0 And NumCapRH = 0 Then
                ValidarControlesNullProventoDesconto("Natureza_PD", "Natureza da rubrica é de preenchimento obrigatório;", infoProvDesc, oResultado)
            Else
                ValidarControlesNullProventoDesconto("Natureza_PD", "Natureza da rubrica deve ser informada na visão geral;", infoProvDesc, oResultado)
            End If

            ' REGRAS NOVAS DE APOIO DO ESOCIAL 
            If .IsColumnNull("CodIncINSS_PD") OrElse .CodIncINSS_PD.ToString.Equals("") Then
                ' Null and empty-text incidence codes are treated alike, as missing.
                oResultado.AdicionaMensagem("CodIncINSS_PD", "Campo de incidência do INSS no folder eSocial é de preenchimento obrigatório;")
            Else
                ' When the INSS incidence code is one of the codes returned for the INSS
                ' reference, a process number becomes required. The message shows that code's
                ' description looked up through GerCodigoReferencia. IRRF and FGTS below follow
                ' the same pattern with their own references.
                If RetornaCodigosIncidenciaSupensao(_EnumCodigoReferencia.RubricaIncidenciaINSS.Codigo).Contains(.CodIncINSS_PD) Then
                    ValidarControlesNullProventoDesconto("NumProcINSS_PD", String.Format("Para o campo do código de incidência do INSS: {0} , o preenchimento do número do processo é obrigatório;", NumProc.RetornaDescricaoCodigoReferencia(_EnumCodigoReferencia.RubricaIncidenciaINSS.Codigo, .CodIncINSS_PD, True)), infoProvDesc, oResultado)
                End If
            End If

            If .IsColumnNull("CodIncIRRF_PD") OrElse .CodIncIRRF_PD.ToString.Equals("") Then
                oResultado.AdicionaMensagem("CodIncIRRF_PD", "Campo de incidência do IRRF no folder eSocial é de preenchimento obrigatório;")
            Else
                If RetornaCodigosIncidenciaSupensao(_EnumCodigoReferencia.RubricaIncidenciaIRRF.Codigo).Contains(.CodIncIRRF_PD) Then
                    ValidarControlesNullProventoDesconto("NumProcIRRF_PD", String.Format("Para o campo do código de incidência do IRRF: {0} , o preenchimento do número do processo é obrigatório;", NumProc.RetornaDescricaoCodigoReferencia(_EnumCodigoReferencia.RubricaIncidenciaIRRF.Codigo, .CodIncIRRF_PD, True)), infoProvDesc, oResultado)
                End If
            End If

            ' VALIDAÇÃO DO PROCESSO #36004 ITEM 29
            If Not .IsColumnNull("Alocacao_PD") Then
                ' Allocation type 2 requires at least one proportionality option, so a null
                ' AlocacaoDiasTrabDesc_PD is rejected only for that type.
                If .Alocacao_PD = 2 AndAlso .IsColumnNull("AlocacaoDiasTrabDesc_PD") Then
                    oResultado.AdicionaMensagem("AlocacaoDiasTrabDesc_PD", "O campo 'Proporcionalidade da alocação' deverá estar marcado com pelo menos um tipo de proporcionalidade quando o tipo de divisão de alocação é a '2 - Dividir pela proporcionalidade'!")
                End If
            End If

            If .IsColumnNull("CodIncFGTS_PD") OrElse .CodIncFGTS_PD.ToString.Equals("") Then
                oResultado.AdicionaMensagem("CodIncFGTS_PD", "Campo de incidência do FGTS no folder eSocial é de preenchimento obrigatório;")
            Else
                If RetornaCodigosIncidenciaSupensao(_EnumCodigoReferencia.RubricaIncidenciaFGTS.Codigo).Contains(.CodIncFGTS_PD) Then
                    ValidarControlesNullProventoDesconto("NumProcFGTS_PD", String.Format("Para o campo do código de incidência do FGTS: {0}, o preenchimento do número do processo é obrigatório;", NumProc.RetornaDescricaoCodigoReferencia(_EnumCodigoReferencia.RubricaIncidenciaFGTS.Codigo, .CodIncFGTS_PD, True)), infoProvDesc, oResultado)
                End If
            End If

            ' A non-empty INSS process number makes the decision extent (ExtensaoDecisao_PD)
            ' required.
            If Not .IsColumnNull("NumProcINSS_PD") Then
                If Not .NumProcINSS_PD.ToString.Equals("") Then
                    ValidarControlesNullProventoDesconto("ExtensaoDecisao_PD", "Campo Extensão no folder eSocial, quando é informado um número de processo para a incidência do INSS é de preenchimento obrigatório;", infoProvDesc, oResultado)
                End If
            End If

            ' A start date that is null, or equal to the midnight value CDate parses from the
            ' literal, counts as not filled in. A null date also triggers the separate check
            ' further down, giving two messages under InicioValidade_PD.
            If .IsColumnNull("InicioValidade_PD") OrElse .InicioValidade_PD = CDate("#12:00:00 AM#") Then
                oResultado.AdicionaMensagem("InicioValidade_PD", "Campo data de início da rubrica no folder eSocial é de preenchimento obrigatório;")
            End If

            ' An Irrf_PD other than "N" or blank marks the code as part of the IRRF base. A Verba
            ' field equal to 0 marks that type as selected (see ValidaControlesTipoDoEvento), so
            ' selecting IRRF or IRRF PLR as well is rejected.
            If Not .IsColumnNull("Irrf_PD") Then
                If .Irrf_PD <> "N" And Not .Irrf_PD.ToString.Equals("") Then
                    If .VerbaIrrf_PD = 0 Or .VerbaIrrfPlr_PD = 0 Then
                        oResultado.AdicionaMensagem("Irrf_PD", "Se a rubrica estiver parametrizada como base de cálculo de IRRF em ''Considerar na base de cálculo de outras verbas'' ele não poderá ser parametrizado como IRRF e/ou IRRF PLR em ''Tipo de rubrica'';")
                    End If
                End If
            End If

            If Not .IsColumnNull("Inss_PD") Then
                ' Same rule for INSS: an INSS base flag together with VerbaInss_PD = 0 is
                ' rejected.
                If .Inss_PD <> "N" And Not .Inss_PD.ToString.Equals("") And .VerbaInss_PD = 0 Then
                    oResultado.AdicionaMensagem("Inss_PD", "Se a rubrica estiver parametrizada como base de cálculo de INSS em ''Considerar na base de cálculo de outras verbas'' ele não poderá ser parametrizado como INSS em ''Tipo de rubrica'';")
                End If
            End If

            If Not .IsColumnNull("CodProvDesc_PD") Then
                ' Codes with their own calculations have extra rules. The 13th-salary rescission
                ' code must use FGTS option "D". The 13th-salary advance and first-installment
                ' codes must have both Inss_PD and Irrf_PD set to "N". That second message is
                ' still keyed under Fgts_PD.
                Select Case .CodProvDesc_PD
                    Case eventosCalculosEspecificos.DecTercSalarioRescisao.Codigo
                        If .Fgts_PD <> "D" Then
                            oResultado.AdicionaMensagem("Fgts_PD", "Para o campo FGTS quando a rubrica de 13º Salário, deve ser selecionado a opção D - 13º salário;")
                        End If
                    Case eventosCalculosEspecificos.DescontoAdiantamento13Sal.Codigo, eventosCalculosEspecificos.PrimeiraParcela13Sal.Codigo,
                         eventosCalculosEspecificos.PrimeiraParcela13SalFolha.Codigo
                        If .Inss_PD <> "N" Or .Irrf_PD <> "N" Then
                            oResultado.AdicionaMensagem("Fgts_PD", "Para a rubrica " & .CodProvDesc_PD & " não deve haver incidência de INSS e/ou IRRF;")
                        End If
                End Select
            End If

            If .IsColumnNull("InicioValidade_PD") Then
                oResultado.AdicionaMensagem("InicioValidade_PD", "A data de início da rubrica não pode estar vazia;")
            End If

            ' Runs only when both dates are present. A start date later than the end date is
            ' rejected, while equal dates pass.
            If Not .IsColumnNull("InicioValidade_PD") And Not .IsColumnNull("TerminoValidade_PD") Then
                If .InicioValidade_PD > .TerminoValidade_PD Then
                    oResultado.AdicionaMensagem("InicioValidade_PD", "A data de término da rubrica não pode ser menor que a data inicial;")
                End If
            End If

            ' Requires DiasTrab_PD and HoraExtraDSR_PD to be present and the code to be filled in
            ' before ValidaSeEventoPossuiCalculoEspecifico is called.
            If (Not .IsColumnNull("DiasTrab_PD")) And (Trim(.CodProvDesc_PD) <> "" And .CodProvDesc_PD <> 0) And Not .IsColumnNull("HoraExtraDSR_PD") Then
                If ValidaSeEventoPossuiCalculoEspecifico(.CodProvDesc_PD, .HoraExtraDSR_PD, Nothing, 0) = False And .DiasTrab_PD = True Then
                    ' When the proportional-to-days-worked flag is set, at least one of the
                    ' payroll, advance or rescission proportionality columns must be non-null.
                    If .IsColumnNull("DiasTrabDescFolha_PD") And .IsColumnNull("DiasTrabDescAdiant_PD") And .IsColumnNull("DiasTrabDescRescisao_PD") Then
                        oResultado.AdicionaMensagem("DiasTrabDescFolha_PD", "O campo proporcional aos dias trabalhado está marcado, mas não existe nenhum parâmetro de desconto selecionado na aba proporcionalidade;")
                    End If
                End If
            End If

        End With

        Return oResultado

    End Function

    ''' <summary>
    ''' OrElse makes sure GetValueColumn is read only when the column is not null. The message is
    ''' added under the property name given, so that name must be a column that IsColumnNull and
    ''' GetValueColumn accept.
    ''' </summary>
    Private Sub ValidarControlesNullProventoDesconto(ByVal NomePropriedade As String, ByVal Mensagem As String, ByVal infProvDesc As Repositorio.ProvDescInfo, ByRef Resultado As ResultadoGravacaoProvDesc)

        With infProvDesc
            If .IsColumnNull(NomePropriedade) OrElse .GetValueColumn(NomePropriedade).ToString.Equals("") Then
                Resultado.AdicionaMensagem(NomePropriedade, Mensagem)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Counts how many code types are selected. The Verba fields mean selected when equal to 0,
    ''' while Salario_PD means selected when 1 or True. For example, with VerbaIrrf_PD and
    ''' VerbaInss_PD both 0, Descricao becomes ", 'IRRF', 'INSS'", Contador is 2 and Campo ends as
    ''' VerbaInss_PD.
    ''' </summary>
    Private Sub ValidaControlesTipoDoEvento(ByVal infProvDesc As Repositorio.ProvDescInfo, ByRef Resultado As ResultadoGravacaoProvDesc)

        Dim Campo As String
        Dim Descricao As String
        Dim Contador As Integer = 0
        Descricao = ""
        Campo = ""
        With infProvDesc

            ' IRRF
            If .VerbaIrrf_PD = 0 Then
                Campo = "VerbaIrrf_PD"
                Descricao = Descricao & ", 'IRRF'"
                Contador = Contador + 1
            End If

            ' INSS
            If .VerbaInss_PD = 0 Then
                Campo = "VerbaInss_PD"
                Descricao = Descricao & ", 'INSS'"
                Contador = Contador + 1
            End If

            ' SALÁRIO
            If .Salario_PD = 1 Or .Salario_PD Then
                ' Campo is overwritten by each match, so the message is keyed to the last selected
                ' type in this order of checks.
                Campo = "Salario_PD"
                Descricao = Descricao & ", 'Salário'"
                Contador = Contador + 1
            End If

            ' IRRF PLR
            If .VerbaIrrfPlr_PD = 0 Then
                Campo = "VerbaIrrfPlr_PD"
                Descricao = Descricao & ", 'IRRF PLR'"
                Contador = Contador + 1
            End If

            ' 13º SALÁRIO
            If .VerbaDec_PD = 0 Then
                Campo = "VerbaDec_PD"
                Descricao = Descricao & ", '13º Salário'"
                Contador = Contador + 1
            End If

        End With

        ' A single selected type, or none, adds no message.
        If Contador > 1 Then
            ' Mid from position 3 drops the leading ", ", turning ", 'IRRF', 'INSS'" into "'IRRF',
            ' 'INSS'".
            Descricao = Mid(Descricao, 3, Len(Descricao))
            Descricao = "Não é permitido selecionar mais de um tipo de rubrica: " & Descricao
            Resultado.AdicionaMensagem(Campo, Descricao)
        End If

    End Sub

    ''' <summary>
    ''' Decides which permissions copying the given codes to the given companies requires. Existing
    ''' links mean overwriting, which needs the change permission only when sobrescrever is True.
    ''' Fewer existing distinct codes than rows in rubricas mean new links, which need the inclusion
    ''' permission. For example, 3 codes with 2 already linked and sobrescrever True require both
    ''' permissions.
    ''' </summary>
    Public Function ValidarPermissaoCopiarEmpresa(ByVal empresas As Empresas,
                                                  ByVal rubricas As ProvDesc,
                                                  ByVal usuario As String,
                                                  ByVal sobrescrever As Boolean) As ResultadoExecucao

        Dim retorno As New ResultadoExecucao
        ' Both lists start with "0," so the IN clauses are never empty, even when no companies or
        ' codes are given.
        Dim listaEmpresas As String = "0,"
        Dim listaRubricas As String = "0,"
        Dim adicionarRubricasEmpresas As New ProvDescEmp
        Dim adicionarRubricas As Boolean = False
        Dim sobrescreverRubricas As Boolean = False

        Try

            retorno.Sucesso = True

            empresas.DefaultView.MoveFirst()
            Do While Not empresas.DefaultView.EOF
                listaEmpresas = listaEmpresas & empresas.Codigo_emp & ","
                empresas.MoveNext()
            Loop

            rubricas.DefaultView.MoveFirst()
            Do While Not rubricas.DefaultView.EOF
                listaRubricas = listaRubricas & rubricas.CodProvDesc_PD & ","
                rubricas.MoveNext()
            Loop

            ' Removes the trailing comma, for example "0,1,2," becomes "0,1,2".
            listaEmpresas = Left(listaEmpresas, Len(listaEmpresas) - 1)
            listaRubricas = Left(listaRubricas, Len(listaRubricas) - 1)

            ' Loads the distinct codes already linked to any of the target companies. A code
            ' linked to only one of several companies still counts once.
            adicionarRubricasEmpresas.loadDefaultView(String.Format("SELECT DISTINCT CodProvDesc_PDEmp FROM ProvDescEmp WHERE CodProvDesc_PDEmp IN ({0}) AND CodEmp_PDEmp IN ({1})", listaRubricas, listaEmpresas))

            If adicionarRubricasEmpresas.RowCount > 0 Then
                If sobrescrever = True Then
                    sobrescreverRubricas = True
                End If
                If rubricas.RowCount > adicionarRubricasEmpresas.RowCount Then
                    adicionarRubricas = True
                End If
            Else
                ' With no existing links at all, only the inclusion permission is checked.
                adicionarRubricas = True
            End If

            retorno = ValidarPermissaoCopiar(adicionarRubricas, sobrescreverRubricas, usuario)

            Return retorno

        Catch exc As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same decision as the company copy, but against existing links between codes and employees.
    ''' Employee numbers replace company codes in the key list.
    ''' </summary>
    Public Function ValidarPermissaoCopiarFuncionario(ByVal funcionarios As CapacitacaoRH,
                                                      ByVal rubricas As ProvDesc,
                                                      ByVal usuario As String,
                                                      ByVal sobrescrever As Boolean) As ResultadoExecucao

        Dim retorno As New ResultadoExecucao
        ' The leading "0," keeps the IN lists non-empty, and the trailing comma is cut off below.
        Dim listaFuncionarios As String = "0,"
        Dim listaRubricas As String = "0,"
        Dim adicionarRubricasFuncionarios As New ProvDescEmp
        Dim adicionarRubricas As Boolean = False
        Dim sobrescreverRubricas As Boolean = False

        Try

            retorno.Sucesso = True

            funcionarios.DefaultView.MoveFirst()
            Do While Not funcionarios.DefaultView.EOF
                listaFuncionarios = listaFuncionarios & funcionarios.Num_CapRH & ","
                funcionarios.MoveNext()
            Loop

            rubricas.DefaultView.MoveFirst()
            Do While Not rubricas.DefaultView.EOF
                listaRubricas = listaRubricas & rubricas.CodProvDesc_PD & ","
                rubricas.MoveNext()
            Loop

            listaFuncionarios = Left(listaFuncionarios, Len(listaFuncionarios) - 1)
            listaRubricas = Left(listaRubricas, Len(listaRubricas) - 1)

            ' Loads the distinct codes already linked to any of the target employees.
            adicionarRubricasFuncionarios.loadDefaultView(String.Format("SELECT DISTINCT CodProvDesc_PDFunc FROM ProvDescFunc WHERE CodProvDesc_PDFunc IN ({0}) AND NumCapRH_PDFunc IN ({1})", listaRubricas, listaFuncionarios))

            If adicionarRubricasFuncionarios.RowCount > 0 Then
                If sobrescrever = True Then
                    sobrescreverRubricas = True
                End If
                ' Inclusion is needed only when some selected codes have no employee link yet,
                ' judged by comparing row counts.
                If rubricas.RowCount > adicionarRubricasFuncionarios.RowCount Then
                    adicionarRubricas = True
                End If
            Else
                adicionarRubricas = True
            End If

            retorno = ValidarPermissaoCopiar(adicionarRubricas, sobrescreverRubricas, usuario)

            Return retorno


        Catch exc As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Checks the "FLPROVENTO" inclusion and change permissions as requested. Both checks can fail,
    ''' and each denial adds its message and clears Sucesso. With neither flag set, it returns
    ''' success without consulting permissions, which happens when every code is already linked and
    ''' overwriting was not asked for.
    ''' </summary>
    Private Function ValidarPermissaoCopiar(ByVal inclusao As Boolean,
                                            ByVal alteracao As Boolean,
                                            ByVal usuario As String) As ResultadoExecucao

        Dim retorno As New ResultadoExecucao
        Dim retornoValidacao As ValidadePermissao
        Dim permissoes As New GerPermissoes

        Try

            retorno.Sucesso = True

            If inclusao = True Then
                retornoValidacao = permissoes.UsuarioPossuiPermissao(usuario, "FLPROVENTO", EnumPermissaoUAU.Inclusao)
                If retornoValidacao.TemPermissao = False Then
                    retorno.AddMensagem(retornoValidacao.MensValidacao)
                    retorno.Sucesso = False
                End If
            End If

            If alteracao = True Then
                retornoValidacao = Nothing
                ' The change check runs even if inclusion was already denied, so the user sees
                ' every missing permission at once.
                retornoValidacao = permissoes.UsuarioPossuiPermissao(usuario, "FLPROVENTO", EnumPermissaoUAU.Alteracao)
                If retornoValidacao.TemPermissao = False Then
                    retorno.AddMensagem(retornoValidacao.MensValidacao)
                    retorno.Sucesso = False
                End If
            End If

            Return retorno

        Catch exc As Exception
            Throw
        End Try

    End Function
End Class
