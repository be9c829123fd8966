' Lookups and one update for tax codes, company minimum-withholding settings, works (Obras) and
' the fiscal service code tied to a process. Both VerificarDescontoMaiorValorMinimoRetencao
' overloads map a tax type to a company setting name and compare the discount against that
' minimum. The first overload resolves the type through ConsultarTipoImposto and reads the setting
' through GerConfiguracoesUAU, while the second reads it from a list the caller has already
' loaded. ConsultarCodDescServFiscal, ConsultarServicoFiscalVinculadoAoProcesso and
' AlterarCodServicoFiscalDadosProcParam all key DadosProcParam rows on the same empresa, obra and
' process triple. No state is shared between calls, since each method builds its own data objects.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports UAUADODB

Partial Public Class GerCodigoServicos

#Region "INTERFACES NÃO RELACIONADAS A TABELAS"

#Region "DadosOrgExterno"

    ''' <summary>
    ''' Returns True when the discount must have tax calculated: the setting is missing, zero or
    ''' non-numeric, or the discount is strictly above the minimum. For example, a minimum of "100"
    ''' with a discount of 150 gives True, a discount of 100 gives False, and a setting of "" gives
    ''' True.
    ''' </summary>
    Public Function VerificarDescontoMaiorValorMinimoRetencao(codigoEmpresa As Integer, codigoDesconto As String, valorDesconto As Double) As Boolean
        'Método responsável por verificar se ira calcular imposto do desconto a partir da config Mínimo de retenção (Empresas)
        Dim tipoImposto As Integer = -1
        Dim configAMG As String

        Try
            ' A non-numeric discount code skips the lookup, which leaves tipoImposto at -1; -1 is
            ' outside the list below, so the method returns False.
            Dim codigoDescontoNumerico As Integer = -1

            'Retorna o tipo de imposto
            If Integer.TryParse(codigoDesconto, codigoDescontoNumerico) Then
                ' The value used here is the NumImp_Cimp returned by ConsultarTipoImposto, or -1
                ' when no matching tax code row exists.
                tipoImposto = ConsultarTipoImposto(codigoDesconto)
            End If

            Dim nomeConfigEmp As String = ""

            'o tipo imposto utilizado para identificar qual a config, está dentro da lista abaixo
            If {0, 1, 2, 3, 4, 5, 6, 11}.Contains(tipoImposto) Then

                ' Each matched type picks the company setting that holds its minimum withholding
                ' value. A type in the list without a Case keeps the empty name and is looked up
                ' under that name.
                Select Case tipoImposto
                    Case 0
                        nomeConfigEmp = "WValorMinIRRF"
                    Case 2
                        nomeConfigEmp = "WValorMinPIS"
                    Case 3
                        nomeConfigEmp = "WValorMinCOFINS"
                    Case 4
                        nomeConfigEmp = "WValorMinCSLL"
                    Case 5
                        nomeConfigEmp = "WValorMinINSS"
                    Case 6
                        nomeConfigEmp = "WValorMinISS"
                    Case 11
                        nomeConfigEmp = "WValorMinCSRF"
                End Select

                Dim objCfgUau As New GerConfiguracoesUAU()
                ' The number 0 is converted to the string "0" here, and the lookup on the next
                ' line overwrites it.
                configAMG = 0

                configAMG = objCfgUau.ConsultaConfigEmpresa(codigoEmpresa, nomeConfigEmp, "")

                ' An absent, zero or non-numeric minimum means no threshold applies, so any
                ' discount counts as taxable. The IsNumeric check also keeps the numeric
                ' comparison below from failing on text.
                If configAMG = "" Or configAMG = "0" Or Not IsNumeric(configAMG) Then
                    Return True
                End If

                ' The string setting is converted to Double for the comparison, so a setting of
                ' "100.5" is compared numerically with the discount.
                If valorDesconto > configAMG Then
                    Return True
                End If
            End If

            Return False

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Does the same check as the overload above, but takes the tax type directly and searches a
    ''' preloaded list of company settings instead of querying one setting per call. This suits
    ''' callers that check many discounts for the same company. The listaCfgRet argument must not be
    ''' Nothing, because Find is called on it.
    ''' </summary>
    Public Function VerificarDescontoMaiorValorMinimoRetencao(valorDesconto As Double, tipoDesconto As Integer, listaCfgRet As List(Of ConfigEmpresasInfo)) As Boolean
        'Método responsável por verificar se ira calcular imposto do desconto a partir da config Mínimo de retenção (Empresas)

        Dim objCfgUau As New GerConfiguracoesUAU()
        Dim configAMG As String
        Dim nomeConfigEmp As String

        Try

            ' Sets False as the result for a type outside the list and for a discount at or below
            ' the minimum, because neither path reaches a Return.
            VerificarDescontoMaiorValorMinimoRetencao = False
            nomeConfigEmp = ""

            'o tipo imposto utilizado para identificar qual a config, está dentro da lista abaixo
            If {0, 1, 2, 3, 4, 5, 6, 11}.Contains(tipoDesconto) Then
                Select Case tipoDesconto
                    Case 0
                        nomeConfigEmp = "WValorMinIRRF"
                    Case 2
                        nomeConfigEmp = "WValorMinPIS"
                    Case 3
                        nomeConfigEmp = "WValorMinCOFINS"
                    Case 4
                        nomeConfigEmp = "WValorMinCSLL"
                    Case 5
                        nomeConfigEmp = "WValorMinINSS"
                    Case 6
                        nomeConfigEmp = "WValorMinISS"
                    Case 11
                        nomeConfigEmp = "WValorMinCSRF"
                End Select

                Dim objConfigEmp As New ConfigEmpresasInfo
                ' Find returns the first setting whose name matches, or Nothing when no setting
                ' matches.
                objConfigEmp = listaCfgRet.Find(Function(f) f.Configuracao_cfg = nomeConfigEmp)
                ' With no matching setting, the value stays "0", so the check below returns True
                ' and treats the discount as taxable.
                configAMG = "0"

                If Not objConfigEmp Is Nothing Then
                    configAMG = objConfigEmp.Valor_cfg
                End If

                If configAMG = "" Or configAMG = "0" Or Not IsNumeric(configAMG) Then
                    Return True
                End If

                If valorDesconto > configAMG Then
                    Return True
                End If
            End If

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Loads the tax code whose Num_Cimp equals codImposto and whose NumImp_Cimp equals numImposto,
    ''' joined to TipoImposto through Num_Imp. It returns that NumImp_Cimp as a Short, or -1 when no
    ''' row is found or the column is null.
    ''' </summary>
    Public Function ConsultarTipoImposto(numImposto As String, codImposto As String) As Short
        'Método utilizado verficar qual o tipo de imposto e recuperar o numero do imposto
        Dim objCodigoImposto As New CodigoImposto
        Try
            With objCodigoImposto
                .Query.AddResultColumn(TipoImposto.ColumnNames.TipoImposto_imp, CodigoImposto.ColumnNames.NumImp_Cimp)
                .Joins.Add("TipoImposto", JoinParameter.enumJoinType.INNER)
                ' Joins TipoImposto.Num_Imp to CodigoImposto.NumImp_Cimp, so codes with no tax
                ' type row are dropped by the inner join.
                .Joins("TipoImposto").AddJoinCondition(.Joins("CodigoImposto"), CodigoImposto.Parameters.NumImp_Cimp, WhereParameter.Operand.Equal).JoinColumn = "Num_Imp"
                .Where.Num_Cimp.Value = codImposto
                .Where.NumImp_Cimp.Value = numImposto
                ' The "AND" argument combines all Where conditions set above.
                .Query.Load("AND")
            End With

            'Verifica se retornou imposto
            If Not objCodigoImposto.DefaultView.EOF = True AndAlso Not IsDBNull(objCodigoImposto.NumImp_Cimp) Then
                Return objCodigoImposto.NumImp_Cimp
            End If

            Return -1

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as the overload above, filtered on Num_Cimp alone. The first overload of
    ''' VerificarDescontoMaiorValorMinimoRetencao calls this one.
    ''' </summary>
    Public Function ConsultarTipoImposto(CodImposto As String) As Short
        'Método utilizado verficar qual o tipo de imposto e recuperar o numero do imposto
        Dim objCodigoImposto As New CodigoImposto
        Try
            With objCodigoImposto
                .Query.AddResultColumn(TipoImposto.ColumnNames.TipoImposto_imp, CodigoImposto.ColumnNames.NumImp_Cimp)
                .Joins.Add("TipoImposto", JoinParameter.enumJoinType.INNER)
                .Joins("TipoImposto").AddJoinCondition(.Joins("CodigoImposto"), CodigoImposto.Parameters.NumImp_Cimp, WhereParameter.Operand.Equal).JoinColumn = "Num_Imp"
                .Where.Num_Cimp.Value = CodImposto
                .Query.Load("AND")
            End With

            'Verifica se retornou imposto
            If Not objCodigoImposto.DefaultView.EOF = True AndAlso Not IsDBNull(objCodigoImposto.NumImp_Cimp) Then
                Return objCodigoImposto.NumImp_Cimp
            End If

            Return -1

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs a hand-built query for the code whose Num_Cimp equals numImposto and returns the loaded
    ''' object even when no row matched. Callers must check EOF before reading its fields.
    ''' </summary>
    Public Function BuscarCodigoImposto(numImposto As Int32) As CodigoImposto
        'Método utilizado verficar qual o tipo de imposto
        Dim objCodigoImposto As New CodigoImposto
        Dim sql As New StringBuilder

        Try

            ' The integer parameter is formatted straight into the SQL text, and the inner join
            ' with TipoImposto adds TipoImposto_imp to the result.
            sql.AppendLine(String.Format("SELECT Num_Cimp, CodImposto_Cimp, NumImp_Cimp, TipoImposto_imp
                               FROM CodigoImposto
                               INNER JOIN   TipoImposto ON CodigoImposto.NumImp_Cimp = TipoImposto.Num_Imp 
                               WHERE Num_Cimp = {0}
                             ", numImposto))

            objCodigoImposto.loadDefaultView(sql.ToString())

            Return objCodigoImposto

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds and returns SQL text without running it. tipoImposto is placed inside IN (...), so it
    ''' must be a comma-separated list such as "0,2". filtro is appended as-is after the WHERE
    ''' clause, so it must start with its own keyword, such as "AND ..." or "ORDER BY ...".
    ''' </summary>
    Public Function QueryBuscarCodigoImpostoPorTipoImposto(empresa As Integer, tipoImposto As String, filtro As String) As String
        'Método utilizado verficar qual o tipo de imposto
        Dim objCodigoImposto As New CodigoImposto
        Dim sqlCodigoImposto As New StringBuilder

        Try

            ' RegTributario_Cimp is returned as a labeled text in place of its number. A value
            ' outside 0 to 4 gives NULL. EnviarDCTF_Cimp is reduced to 0 or 1.
            sqlCodigoImposto.AppendLine("SELECT CodImposto_Cimp, Descr_Cimp, Num_Cimp, NumImp_Cimp, Variacao_Cimp, Periodicidade_Cimp, DebitoSCPInc_Cimp, 
                                      CASE WHEN RegTributario_Cimp = 0 THEN '0 - Lucro real ' 
                                           WHEN RegTributario_Cimp = 1 THEN '1 - Lucro presumido '
                                           WHEN RegTributario_Cimp = 2 THEN '2 - Simples nacional '
                                           WHEN RegTributario_Cimp = 3 THEN '3 - Simples nacional - excesso de sublimite de receita bruta'
                                           WHEN RegTributario_Cimp = 4 THEN '4 - Ambos '
                                      END AS RegTributario_Cimp,
                                      CASE WHEN EnviarDCTF_Cimp = 0 THEN 0 ELSE 1 END AS EnviarDCTF_Cimp,    
                                      TipoImposto.TipoImposto_imp, EnviarDCTF_Cimp                                       
                               FROM CodigoImposto
                               INNER JOIN   TipoImposto ON CodigoImposto.NumImp_Cimp = TipoImposto.Num_Imp                                
                                          
                             ")

            '1. INNER JOIN EM EmpFiscal
            If empresa > 0 Then

                ' This join must come before the WHERE clause added next. A code matches when its
                ' regime equals the company's regime, or when it is 4, which is labeled "Ambos"
                ' above.
                sqlCodigoImposto.AppendLine("INNER JOIN EmpFiscal
                                    ON CodigoImposto.RegTributario_Cimp IN (EmpFiscal.RegTributario_efisc,  4)
                                 ")

            End If

            '2. CONDIÇÃO PADRÃO PARA BUSCAR IMPOSTOS
            sqlCodigoImposto.AppendLine(String.Format("WHERE TipoImposto_imp IN ({0})
                                    AND AtInat_Cimp = 0 
                                    AND AtInat_imp = 0 

                            ", tipoImposto))


            '3. CONDIÇÃO PARA BUSCAR IMPOSTOS APENAS PARA EMPRESA SELECIONADA
            If empresa > 0 Then

                ' Added only after the WHERE text and only when the EmpFiscal join above was
                ' added. For example, empresa 5 with tipoImposto "0,2" yields the join, the IN
                ' (0,2) filter and "AND EmpFiscal.Empresa_efisc = 5".
                sqlCodigoImposto.AppendLine(String.Format("AND EmpFiscal.Empresa_efisc = {0}", empresa))

            End If

            '4. OUTRAS CONDIÇÕES PARA BUSCA DE IMPOSTO
            If filtro <> "" Then

                sqlCodigoImposto.AppendLine(String.Format("{0}", filtro))

            End If

            Return sqlCodigoImposto.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies its arguments one to one into a new DescontoImpostoCodigoServicoFiscal, with no
    ''' checks or conversions.
    ''' </summary>
    Private Function PreencheDescontoContratoPorServicoFiscal(CodigoDesconto As String, DescricaoDesconto As String, ItemProcesso As String,
                                               DescricaoItem As String, CodFornecedor As Integer, DescricaoFornecedor As String, TipoDesconto As Integer, ChqNominal As String, VencimentoDesconto As String, Cap As String,
                                               DescricaoCAP As String, CodImposto As String, CodigoCmf As String, DescricaoCmf As String, TipoPagto As String, HistLancPago As String,
                                               HistLancPagar As String, FornProcPrincipal As Boolean, ValorImposto As Double, DataVencimento As Date, CodObraFiscal As String, DescObraFiscal As String, TipoVencimento As String, TaxaImposto As Double) As DescontoImpostoCodigoServicoFiscal
        'Método responsável por atribuir valores para criar o Dto que irá retornar as informações do desconto
        Dim objDescontoImpostoCodigoServicoFiscal As New DescontoImpostoCodigoServicoFiscal

        Try
            objDescontoImpostoCodigoServicoFiscal.CodigoDesconto = CodImposto
            objDescontoImpostoCodigoServicoFiscal.DescricaoDesconto = DescricaoDesconto
            objDescontoImpostoCodigoServicoFiscal.ItemProcesso = ItemProcesso
            objDescontoImpostoCodigoServicoFiscal.DescricaoItem = DescricaoItem
            objDescontoImpostoCodigoServicoFiscal.CodFornecedor = CodFornecedor
            objDescontoImpostoCodigoServicoFiscal.DescricaoFornecedor = DescricaoFornecedor
            objDescontoImpostoCodigoServicoFiscal.TipoDesconto = TipoDesconto
            objDescontoImpostoCodigoServicoFiscal.ChqNominal = ChqNominal
            objDescontoImpostoCodigoServicoFiscal.VencimentoDesconto = VencimentoDesconto
            objDescontoImpostoCodigoServicoFiscal.Cap = Cap
            objDescontoImpostoCodigoServicoFiscal.DescricaoCAP = DescricaoCAP
            objDescontoImpostoCodigoServicoFiscal.CodImposto = CodigoDesconto
            objDescontoImpostoCodigoServicoFiscal.CodigoCmf = CodigoCmf
            objDescontoImpostoCodigoServicoFiscal.DescricaoCmf = DescricaoCmf
            objDescontoImpostoCodigoServicoFiscal.TipoPagto = TipoPagto
            objDescontoImpostoCodigoServicoFiscal.HistLancPago = HistLancPago
            objDescontoImpostoCodigoServicoFiscal.HistLancPagar = HistLancPagar
            objDescontoImpostoCodigoServicoFiscal.FornProcPrincipal = FornProcPrincipal
            objDescontoImpostoCodigoServicoFiscal.ValorImposto = ValorImposto
            objDescontoImpostoCodigoServicoFiscal.DataVencimento = DataVencimento
            objDescontoImpostoCodigoServicoFiscal.CodObraFiscal = CodObraFiscal
            objDescontoImpostoCodigoServicoFiscal.DescObraFiscal = DescObraFiscal
            objDescontoImpostoCodigoServicoFiscal.TipoVencimento = TipoVencimento
            objDescontoImpostoCodigoServicoFiscal.TaxaImposto = TaxaImposto

            Return objDescontoImpostoCodigoServicoFiscal

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns the fiscal work code (Fisc_obr) for a work of a company, or "" when the work does
    ''' not exist. For a work of type 5 whose Fisc_obr equals its own code, it returns "". For
    ''' example, work "A01" of type 5 with Fisc_obr "A01" gives "", and with "F10" gives "F10".
    ''' </summary>
    Public Function ConsultarObraFiscal(CodigoEmpresa As Int32, CodigoObra As String) As String
        'Método resposável por buscar a obra Fiscal
        Try
            Dim objObras As New Obras
            Dim sql As New System.Text.StringBuilder
            Dim rst As New UAUADODB.Recordset

            ' Define a string de consulta para o loader de dados.
            With sql
                ' Single quotes in the work code are doubled so the value stays inside its SQL
                ' string literal.
                .Append("SELECT CASE WHEN TipoObra_obr = 5 THEN CASE WHEN Fisc_obr = '" & Replace(CodigoObra, "'", "''") & "' THEN '' ELSE Fisc_obr END ELSE Fisc_obr END Fisc_obr ")
                .Append("  FROM OBRAS WHERE cod_obr = '" & Replace(CodigoObra, "'", "''") & "' AND Empresa_obr = " & CodigoEmpresa)
            End With

            ' The empty ListDictionary passes no parameters, because every value is already in the
            ' SQL text.
            rst = objObras.LoadSqlRecordset(sql.ToString(), _
                                            New System.Collections.Specialized.ListDictionary, _
                                            CommandTypeEnum.adCmdText)

            If rst.EOF = False Then
                Return rst.Fields("Fisc_obr").Value
            Else
                Return ""
            End If


        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Returns Descr_obr of the first row matching company and work code, or "" when none matches.
    ''' </summary>
    Public Function ConsultarDescricaoObra(CodigoEmpresa As Int32, CodigoObra As String) As String
        'Método resposável por buscar a desc da Obra
        Try
            Dim objObras As New Obras

            With objObras
                .Where.Empresa_obr.Operator = WhereParameter.Operand.Equal
                .Where.Empresa_obr.Value = CodigoEmpresa
                .Where.Cod_obr.Operator = WhereParameter.Operand.Equal
                .Where.Cod_obr.Value = CodigoObra
                .Query.Load("AND")
            End With

            If objObras.DefaultView.EOF = False Then
                Return objObras.Descr_obr

            Else
                Return ""

            End If
        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Runs two lookups. It first reads the fiscal service number stored on the process, then loads
    ''' number, description and CSRF code for that service. When the process is not found, it
    ''' returns a CodigoServicoFiscal that was never loaded, so callers must check its view before
    ''' reading fields.
    ''' </summary>
    Public Function ConsultarCodDescServFiscal(Empresa As Integer, Obra As String, Processo As Integer) As CodigoServicoFiscal
        'Método resposável por buscar o servico fiscal
        Try

            'Busca o codigo do servico fiscal no processo
            Dim objDadosProcParam As New DadosProcParam()

            With objDadosProcParam
                .Query.AddResultColumn(DadosProcParam.ColumnNames.NumCsf_ProcPar)
                .Where.Empresa_ProcPar.Operator = WhereParameter.Operand.Equal
                .Where.Empresa_ProcPar.Value = Empresa
                .Where.Obra_ProcPar.Operator = WhereParameter.Operand.Equal
                .Where.Obra_ProcPar.Value = Obra
                .Where.NumProc_ProcPar.Operator = WhereParameter.Operand.Equal
                .Where.NumProc_ProcPar.Value = Processo
                .Query.Load("AND")
            End With

            'Cria instancia do bo código serviço fiscal
            Dim objCodServFiscal As New CodigoServicoFiscal()

            ' Only the first matching process row supplies the service number.
            If Not objDadosProcParam.DefaultView.EOF Then

                'Busca o cod e a desc do servico fiscal
                With objCodServFiscal
                    .Query.AddResultColumn(CodigoServicoFiscal.ColumnNames.Num_csf)
                    .Query.AddResultColumn(CodigoServicoFiscal.ColumnNames.Descr_csf)
                    .Query.AddResultColumn(CodigoServicoFiscal.ColumnNames.CodigoCsrf_csf)
                    .Where.Num_csf.Operator = WhereParameter.Operand.Equal
                    .Where.Num_csf.Value = objDadosProcParam.DefaultView.Fields(DadosProcParam.ColumnNames.NumCsf_ProcPar).Value
                    .Query.Load("AND")
                End With
            End If

            Return objCodServFiscal

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Returns True when at least one DadosProcParam row links this company, work and process to
    ''' the given fiscal service code.
    ''' </summary>
    Public Function ConsultarServicoFiscalVinculadoAoProcesso(Empresa As Integer, Obra As String, Processo As Integer, CodServFiscal As Integer) As Boolean
        'Metodo resposavel por buscar o cadastro de processos
        Try

            'Busca o codigo do servico fiscal no processo
            Dim objDadosProcParam As New DadosProcParam()

            With objDadosProcParam
                .Query.AddResultColumn(DadosProcParam.ColumnNames.NumCsf_ProcPar)
                .Where.Empresa_ProcPar.Operator = WhereParameter.Operand.Equal
                .Where.Empresa_ProcPar.Value = Empresa
                .Where.Obra_ProcPar.Operator = WhereParameter.Operand.Equal
                .Where.Obra_ProcPar.Value = Obra
                .Where.NumProc_ProcPar.Operator = WhereParameter.Operand.Equal
                .Where.NumProc_ProcPar.Value = Processo
                .Where.NumCsf_ProcPar.Operator = WhereParameter.Operand.Equal
                .Where.NumCsf_ProcPar.Value = CodServFiscal
                .Query.Load("AND")
            End With

            Return Not objDadosProcParam.DefaultView.EOF

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Returns NumCid_emp of the company, or 0 when the company code does not exist.
    ''' </summary>
    Public Function ConsultarCodigoCidadeEmpresa(CodigoEmpresa As Integer) As Integer
        'Metodo resposavel por buscar o codigo da cidade do local de execução do template
        Try

            Dim objEmpresas As New Empresas()

            With objEmpresas
                .Where.Codigo_emp.Operator = WhereParameter.Operand.Equal
                .Where.Codigo_emp.Value = CodigoEmpresa
                .Query.Load("AND")
            End With


            If Not objEmpresas.DefaultView.EOF Then
                Return objEmpresas.NumCid_emp
            Else
                Return 0
            End If

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Sets the fiscal service code on the matching DadosProcParam rows and turns
    ''' ReterImposto_ProcPar on. The UPDATE runs directly as SQL text.
    ''' </summary>
    Public Function AlterarCodServicoFiscalDadosProcParam(Empresa As Integer, Obra As String, NumProcesso As Integer, CodServicoFiscal As Integer) As ResultadoExecucao

        Dim objResultadoExecucao As New ResultadoExecucao()

        Dim sqlUpdate As New StringBuilder
        Dim objDadosProcParam As New DadosProcParam()

        Try


            ' Sucesso stays False until ExecuteSql returns without an exception.
            objResultadoExecucao.Sucesso = False

            'Monta string de update do cod servico na DadosProcParam
            With sqlUpdate

                .AppendLine(String.Format("UPDATE DadosProcParam SET NumCsf_ProcPar = {0}", CodServicoFiscal))
                ' Withholding is always switched on together with the new service code.
                .AppendLine(", ReterImposto_ProcPar = 1 ")
                ' Single quotes in the work code are doubled. Company and process are integers and
                ' are formatted directly.
                .AppendLine(String.Format(" WHERE Obra_ProcPar = '{0}'", Replace(Obra, "'", "''")))
                .AppendLine(String.Format(" AND Empresa_ProcPar = {0}", Empresa))
                .AppendLine(String.Format(" AND NumProc_ProcPar = {0}", NumProcesso))

            End With

            'Faz update do codServFiscal na DadosProcParam
            objDadosProcParam.ExecuteSql(sqlUpdate.ToString)
            ' The affected row count is not read, so an UPDATE that matched no rows still reports
            ' Sucesso = True.
            objResultadoExecucao.Sucesso = True

            Return objResultadoExecucao

        Catch ex As Exception

            ' A bare Throw rethrows the original exception with its stack trace. The caller then
            ' gets no ResultadoExecucao.
            Throw

        End Try

    End Function

#End Region

#End Region

End Class
