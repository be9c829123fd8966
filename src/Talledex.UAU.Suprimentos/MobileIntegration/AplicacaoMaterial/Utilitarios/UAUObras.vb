' Creates and adjusts planning (PL) records for a works: SI item appropriation through GerSiAprov,
' insumos in the works, in a planning month and in a service composition (CompIns), services in
' PlanTotal and PlanServ, in-memory ADO recordsets of service dates and durations, removal of
' zero-value process items, and moves of advance-request amounts between months. Almost every step
' builds SQL text by concatenation and runs it through LoadSqlRecordset or ExecuteSql on a data
' object created inside the method, so calls share no state. CriarInsumoNoServicoPL drives the
' main chain: CriarInsumoNaObra, then CriarInsumoNoMes, then CriarServicoPL, which in turn may
' call ValidarDatasServicoPL, PreencheRsPlanTotal with PreencheDuracao, or PreencheRsPlanServ.
' AlteraSIAdiantMedicao writes nothing itself; it appends statements to a list that the caller
' must run in the order given.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Obras.MobileIntegration.AplicacaoMaterial.Utilitarios
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Suprimentos.MobileIntegration.AplicacaoMaterial.DTOs
Imports UAUADODB
Imports ObrasUtilitarios = Talledex.UAU.Obras.MobileIntegration.Utilitarios.UAUObras
Imports ConsultasAplicacaoMaterial = Talledex.UAU.Suprimentos.MobileIntegration.AplicacaoMaterial.Queries.AplicacaoMaterial

Namespace MobileIntegration.AplicacaoMaterial.Utilitarios
    ''' <summary>
    ''' The class has no fields, and every member except PreencheRecordSet is Shared, so callers use
    ''' it without an instance.
    ''' </summary>
    Public Class UAUObras

        ''' <summary>
        ''' Fills an ItemProcSIInfo with the item key, sets user and active currency on a new
        ''' GerSiAprov, and lets GerSiAprov.AnteciparSiPend move valor from mesOrigem. Failure is
        ''' reported through blnGerouErro, set to the negation of the result's Sucesso, rather than
        ''' by an exception; only exceptions raised inside the call propagate to the caller.
        ''' </summary>
        Public Shared Sub AnteciparSiPend(empresa As Integer, obra As String, insumo As String, composicao As String, item As String, contrato As Integer, produto As Integer, mesOrigem As String, mesDestino As String, valor As Double, bytG1G2 As Byte,
                                           usuario As String, Optional ByRef blnGerouErro As Boolean = False, Optional naoGeSiOrig As Boolean = False, Optional naoGeSiDest As Boolean = False, Optional Ini As Integer = 0, Optional Fim As Integer = 1)
            Try

                Dim Si As ItemProcSIInfo = New ItemProcSIInfo
                Dim gerSi As GerSiAprov = New GerSiAprov

                With Si
                    .Empresa_itsi = empresa
                    .Obra_itsi = obra
                    .InsumoPL_itsi = insumo
                    .Comp_itsi = composicao
                    .Item_itsi = item
                    .Contrato_itsi = contrato
                    .Prod_itsi = produto
                    ' With an empty mesDestino, PLMes_itsi is not assigned and keeps the value a
                    ' new ItemProcSIInfo starts with.
                    If mesDestino <> "" Then
                        .PLMes_itsi = mesDestino
                    End If
                End With

                gerSi.Usuario = usuario
                ' The active currency is looked up for this user through GerConfiguracoesUAU on
                ' every call; nothing is cached between calls.
                gerSi.MoedaAtiva = GetMoedaAtiva(usuario)

                ' The last three arguments are fixed literals; of the returned result only Sucesso
                ' is read, so any message it carries does not reach the caller.
                blnGerouErro = Not gerSi.AnteciparSiPend(Si, valor, mesOrigem, bytG1G2, naoGeSiOrig, naoGeSiDest, Ini, Fim, False, 0, False).Sucesso


            Catch ex As Exception
                ' Throw without an argument keeps the original stack trace; the Try block adds no
                ' handling of its own, and the same holds for the other methods here.
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Prepares a GerSiAprov with the user and the active currency and returns its
        ''' AtualizaPorcentItemProcSi result for one process unchanged. The currency is read once
        ''' and used both for the property and as an argument, so the two always agree.
        ''' </summary>
        Public Shared Function AtualizaPorcentItemProcSI(empresa As Integer, obra As String, numeroProc As Integer, usuario As String) As ResultadoExecucao
            Try
                Dim gerSi As GerSiAprov = New GerSiAprov
                Dim resultado As New ResultadoExecucao
                Dim moedaAtiva As String = GetMoedaAtiva(usuario)
                gerSi.Usuario = usuario
                gerSi.MoedaAtiva = moedaAtiva

                ' The closing mode is always fecConsultar and the remaining flags are fixed;
                ' callers cannot change them through this wrapper.
                resultado = gerSi.AtualizaPorcentItemProcSi(empresa, obra, numeroProc, moedaAtiva, usuario, False, False, True, 0, GerSiAprov.FechamentoAutomatico.fecConsultar, False, False)
                Return resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reads the decimal places for quantity and price, and the department code, of one process
        ''' from DadosProcParam. The returned DTO has Loaded False when no row matches, so callers
        ''' must check Loaded before trusting Preco, Quantidade or Departamento.
        ''' </summary>
        Public Shared Function RetornaQtdeCasasDecProcesso(empresa As Integer, obra As String, processo As Integer) As CasaDecimalProcessoDTO

            Dim retorno As New CasaDecimalProcessoDTO() With {.Loaded = False}

            Dim ItemProc As New ItemProcSI()
            Try
                Dim query As String

                ' Apostrophes in obra are doubled so the code stays inside its quoted literal;
                ' empresa and processo are integers and go in unquoted.
                query = String.Format("SELECT CasaDecQtde_ProcPar, CasaDecPreco_ProcPar, CodDepartamento_procPar 
                             FROM DadosProcParam 
                             WHERE Empresa_ProcPar = {0}
                                   AND Obra_ProcPar = '{1}'
                                   AND NumProc_ProcPar = {2}", empresa, Replace(obra, "'", "''"), processo)

                ItemProc.loadDefaultView(query)

                If ItemProc.RowCount = 0 Then
                    Return retorno
                End If

                With retorno
                    ' Each count passes through Dbl and then CInt, and CInt rounds half to even,
                    ' so a stored 2.5 would become 2.
                    .Preco = CInt(Dbl(ItemProc.GetColumn("CasaDecPreco_ProcPar")))
                    .Quantidade = CInt(Dbl(ItemProc.GetColumn("CasaDecQtde_ProcPar")))

                    ' A null department leaves Departamento at the DTO's default instead of
                    ' failing the CStr conversion.
                    If Not IsDBNull(ItemProc.GetColumn("CodDepartamento_procPar")) Then
                        .Departamento = CStr(ItemProc.GetColumn("CodDepartamento_procPar"))
                    End If

                    .Loaded = True

                End With

                Return retorno


            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds a mask of grouped integer digits, a decimal point and intCasasDec zeros, then
        ''' formats with it. Example: valor 1234.5 with 2 decimals yields a mask ending in 0.00 and
        ''' the text 1,234.50 with en-US separators; the actual separators follow the current
        ''' culture. A negative intCasasDec makes PadRight throw.
        ''' </summary>
        Public Shared Function FormatarQtdeValor(valor As Double, intCasasDec As Integer) As String
            Return Format(valor, "###,###,###,###,##0." & "".PadRight(intCasasDec, "0"c))
        End Function

        ''' <summary>
        ''' Asks GerVolta whether the closing for mes was done for the works, passing bytOpcao and
        ''' comParcial through. empresa arrives as text and is converted with CShort, so it must be
        ''' a whole number within the Int16 range or the call throws.
        ''' </summary>
        Public Shared Function RealizouFechamento(mes As Date,
                                                  obra As String,
                                                  empresa As String,
                                                  Optional bytOpcao As Byte = 0,
                                                  Optional comParcial As Boolean = True) As Boolean

            Dim obrVo As New GerVolta
            If Not IsDate(mes) Then
                Return True
            End If

            Return obrVo.RealizouFechamento(bytOpcao, CShort(empresa), obra, mes, comParcial)
        End Function

        ''' <summary>
        ''' Adds an insumo to a service composition (CompIns) for one planning month, item, product
        ''' and contract, unless it is already there. For a new entry it first makes sure the insumo
        ''' exists in the works, then in the month, then that the service exists in PlanServ for
        ''' that month, and finally inserts the CompIns row with a coefficient, an original
        ''' coefficient and a price chosen from the composition record, other months, the catalog or
        ''' the arguments. blnInsumoExiste returns True only when the row already existed and
        ''' nothing was written.
        ''' </summary>
        Public Shared Sub CriarInsumoNoServicoPL(empresa As Integer, obra As String, contrato As Integer, produto As Integer, item As String, servico As String, mes As String, insumo As String, usuario As String, Optional operacao As Byte = 0, Optional rsInsumos As Recordset = Nothing, Optional rsCInsOrca As Recordset = Nothing, Optional blnVoltaInsVerba As Boolean = False, Optional decCoeficiente As Decimal = 0, Optional decPreco As Decimal = 0, Optional decCoefAux As Decimal = 1, Optional blnUsarInsObra As Boolean = False, Optional strEmpresaObraIns As String = "", Optional ByRef blnInsumoExiste As Boolean = False, Optional strValParamContComposicao As String = "", Optional blnNaoGravaPreco As Boolean = False)
            Try
                Dim Si As ItemProcSI = New ItemProcSI
                Dim strSql As String
                Dim dblPreco As Decimal
                Dim rsConsulta As Recordset

                decCoeficiente = Dec(decCoeficiente)
                decPreco = Dec(decPreco)
                decCoefAux = Dec(decCoefAux)
                Dim strMesTemp As String = mes
                ' strMesTemp keeps the date exactly as given, while mes is rebuilt as day 01 of
                ' the same month and year; the CompIns and InsumoMes rows use this first-day
                ' value, and the original day survives only as the start date of a new PlanServ
                ' row.
                mes = "01/" & Date.Parse(mes).ToString("MM/yyyy")

                'Consulta se o insumo existe nesse mes de planejamento e depois realiza as inclusões
                strSql = ObrasUtilitarios.ConsultarInsumosPL(ENUM_TABINSUMOPL.EnumCompIns, empresa, obra, insumo, mes, item, servico, produto, contrato, "COUNT(Empresa_cins)", "", "", "", False, False, False, False, EnumJoinType.INNER, "", False, False, False, False, "", "")
                rsConsulta = Si.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

                ' The first column of the count query is the number of matching CompIns rows;
                ' anything other than zero skips all writes and only sets blnInsumoExiste.
                If rsConsulta(0).Value = 0 Then

                    Dim strFields As String

                    ' Without a composition record, CriarInsumoNaObra derives type, encargo and
                    ' unit from its source record. With one, type comes from Tipo_cio, encargo is
                    ' 1 only when Tipo_cio is 1 or 2 and Encargo_cio is 1, and the unit comes from
                    ' the lookup below.
                    If rsCInsOrca Is Nothing Then
                        CriarInsumoNaObra(empresa, obra, insumo, , , , blnUsarInsObra, strEmpresaObraIns, strValParamContComposicao, servico)
                    Else
                        Dim strMat As String

                        ' Unit lookup order: CodUn_InsO of the composition record, then the
                        ' default unit (Padrao_UnIns = 1) in UnidInsumoGeral, then Unid_ins of
                        ' InsumosGeral; the first non-empty value wins. Concatenating with an
                        ' empty string turns a null field into empty text instead of failing.
                        strMat = rsCInsOrca!CodUn_InsO.Value & ""

                        If strMat = "" Then
                            Dim gin As New UnidInsumoGeral
                            gin.Where.CodIns_UnIns.Value = insumo
                            gin.Where.Padrao_UnIns.Value = 1
                            gin.Query.Load("AND")

                            If gin.RowCount > 0 Then
                                strMat = gin.CodUn_UnIns
                            End If
                        End If

                        If strMat = "" Then
                            Dim inss As New InsumosGeral
                            inss.LoadByPrimaryKey(insumo)
                            If inss.RowCount > 0 Then
                                strMat = inss.Unid_ins
                            End If
                        End If

                        ' A unit stored as two apostrophes is treated as empty, which makes
                        ' CriarInsumoNaObra fall back to the unit of its source record.
                        If strMat = "''" Then
                            strMat = ""
                        End If

                        CriarInsumoNaObra(empresa, obra, insumo, CInt(Dbl(rsCInsOrca!Tipo_cio.Value)), IIf((Dbl(rsCInsOrca!Tipo_cio.Value) = 1 Or Dbl(rsCInsOrca!Tipo_cio.Value) = 2) And Dbl(rsCInsOrca!Encargo_cio.Value) = 1, 1, 0), strMat, blnUsarInsObra, strEmpresaObraIns, strValParamContComposicao, servico)

                    End If

                    ' Operation 3 is passed on as 1, so CriarInsumoNoMes copies the month settings
                    ' from the nearest other month exactly as for operation 1.
                    CriarInsumoNoMes(empresa, obra, mes, insumo, usuario, IIf(operacao = 3, 1, operacao), rsInsumos)

                    ' The first-day month goes in as strMes, which selects the PlanServ branch; 0
                    ' and -1 fill the description and unit slots, which that branch does not read;
                    ' strMesTemp becomes the start date, and the end date defaults to the last day
                    ' of the month.
                    CriarServicoPL(empresa, obra, servico, item, produto, contrato, CDate(mes), 0, -1, strMesTemp)

                    ' Chooses the price source: operation 0 without a caller recordset reads
                    ' Preco_ins from the catalog; operations 1, 2 and 3 read Preco_cins of this
                    ' insumo in the same service key from the closest earlier month with a
                    ' positive coefficient. Any other case keeps the recordset the caller passed.
                    If operacao = 0 And rsInsumos Is Nothing Then
                        strSql = " SELECT Preco_ins FROM InsumosGeral WHERE Cod_ins = '" & insumo & "'"
                        rsInsumos = Si.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)
                    ElseIf operacao = 1 Or operacao = 2 Or operacao = 3 Then
                        'Recupera preço do mês anterior
                        strFields = "Preco_cins as Preco_ins"
                        strSql = ObrasUtilitarios.ConsultarInsumosPL(ENUM_TABINSUMOPL.EnumCompIns, empresa, obra, insumo, "", item, servico, produto, contrato, strFields, "", "", "", False, False, False, False, EnumJoinType.INNER, "", False, False, False, False, "", "")
                        ' Descending order puts the latest earlier month first; when none exists,
                        ' the ascending query below takes the earliest later month instead, still
                        ' requiring a positive coefficient.
                        rsInsumos = Si.LoadSqlRecordset(strSql & " AND Mes_cins < " & FormatarDataBD(CDate(mes), False) & " AND coef_Cins > 0 ORDER BY Mes_cins DESC", Nothing, CommandTypeEnum.adCmdStoredProc)

                        If rsInsumos.RecordCount = 0 Then
                            rsInsumos = Si.LoadSqlRecordset(strSql & " AND Mes_cins > " & FormatarDataBD(CDate(mes), False) & " AND coef_Cins > 0 ORDER BY Mes_cins", Nothing, CommandTypeEnum.adCmdStoredProc)
                        End If
                    End If

                    ' Slots 0 to 7 hold the key columns in the order of the INSERT below; slot 8
                    ' is Coef_cins, 9 CoefOri_cins and 10 the price. Numbers are kept as text and
                    ' written into the statement through Str.
                    Dim vet(11) As String
                    vet(0) = empresa
                    vet(1) = obra
                    vet(2) = FormatarDataBD(CDate(mes), False)
                    vet(3) = servico
                    vet(4) = insumo
                    vet(5) = produto
                    vet(6) = contrato
                    vet(7) = item

                    ' With a price source row and no composition record, the coefficient is
                    ' decCoeficiente and the price comes from CompInsGeral when the composition
                    ' parameter is "Sim" or from the source row otherwise; blnVoltaInsVerba
                    ' instead forces coefficient 1 and price 0.
                    If Not rsInsumos.EOF Then
                        If rsCInsOrca Is Nothing Then
                            'Insere coeficiente zerado para o insumo no mês
                            If Not blnVoltaInsVerba Then
                                vet(8) = Dec(decCoeficiente)
                                vet(9) = Dec(decCoeficiente)

                                If strValParamContComposicao = "Sim" Then
                                    Dim compIns As New CompInsGeral
                                    compIns.LoadByPrimaryKey(servico, insumo)
                                    vet(10) = Dbl(compIns.Preco_cins)
                                Else
                                    vet(10) = Dec(rsInsumos!Preco_ins.Value)
                                End If

                            Else
                                vet(8) = 1
                                vet(9) = 1
                                vet(10) = 0
                            End If
                        Else
                            ' From a composition record, Coef_cins is Coef_cio alone when
                            ' Encargo_cio is "1", otherwise Coef_cio times decCoefAux, and CoefOri
                            ' is always the product. dblPreco keeps the total cost: Coef_cio 2,
                            ' decCoefAux 1.5 and Preco_cio 10 give coefficient 3 (2 for an
                            ' encargo), original 3 and total 30.
                            vet(8) = IIf(rsCInsOrca!Encargo_cio.Value = "1", Dec(rsCInsOrca!Coef_cio.Value), Dec(rsCInsOrca!Coef_cio.Value) * decCoefAux)
                            vet(9) = Dec(rsCInsOrca!Coef_cio.Value) * decCoefAux
                            vet(10) = Dec(rsCInsOrca!Preco_cio.Value)
                            dblPreco = (Dec(rsCInsOrca!Coef_cio.Value) * decCoefAux) * Dec(rsCInsOrca!Preco_cio.Value)
                        End If
                    Else
                        ' Without any price source row the values are zero, unless a composition
                        ' record supplies them, computed the same way as above.
                        If rsCInsOrca Is Nothing Then
                            vet(8) = 0
                            vet(9) = 0
                            vet(10) = 0
                        Else
                            vet(8) = IIf(rsCInsOrca!Encargo_cio.Value = "1", Dec(rsCInsOrca!Coef_cio.Value), Dec(rsCInsOrca!Coef_cio.Value) * decCoefAux)
                            vet(9) = Dec(rsCInsOrca!Coef_cio.Value) * decCoefAux
                            vet(10) = Dec(rsCInsOrca!Preco_cio.Value)
                            dblPreco = (Dec(rsCInsOrca!Coef_cio.Value) * decCoefAux) * Dec(rsCInsOrca!Preco_cio.Value)
                        End If
                    End If

                    ' Looks for the insumo in this month's compositions under any item and
                    ' service, restricted by the extra condition to insumos of type 1 or 2 without
                    ' encargo; a match supplies the price the month already uses.
                    strSql = " AND (Tipo_ins = 1 OR Tipo_ins = 2) AND Encargo_ins = 0"
                    strSql = ObrasUtilitarios.ConsultarInsumosPL(ENUM_TABINSUMOPL.EnumCompIns, empresa, obra, insumo, mes, "", "", 0, 0, "DISTINCT *", strSql, "", "", False, False, True, False, EnumJoinType.INNER, "", False, False, False, False, "", "")
                    Dim rsInsumoMes As Recordset = Si.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

                    ' A composition record plus a priced month row rescales the coefficient so the
                    ' total cost stays dblPreco at the month's price: a total of 30 over a month
                    ' price of 12 gives coefficient 2.5 and price 12. A month price of zero keeps
                    ' the composition price and recomputes the coefficients; no month row sets
                    ' both coefficients to the plain product.
                    If Not rsCInsOrca Is Nothing Then
                        If Not rsInsumoMes.EOF Then

                            If Dec(rsInsumoMes!Preco_cins.Value) > 0 Then
                                vet(8) = dblPreco / Dec(rsInsumoMes!Preco_cins.Value)
                                vet(9) = dblPreco / Dec(rsInsumoMes!Preco_cins.Value)
                                vet(10) = Dec(rsInsumoMes!Preco_cins.Value)
                            Else
                                vet(8) = IIf(rsCInsOrca!Encargo_cio.Value = "1", Dec(rsCInsOrca!Coef_cio.Value), Dec(rsCInsOrca!Coef_cio.Value) * decCoefAux)
                                vet(9) = Dec(rsCInsOrca!Coef_cio.Value) * decCoefAux
                            End If
                        Else
                            vet(8) = Dec(rsCInsOrca!Coef_cio.Value) * decCoefAux
                            vet(9) = Dec(rsCInsOrca!Coef_cio.Value) * decCoefAux
                        End If
                    ElseIf decCoeficiente > 0 Or decPreco > 0 Then
                        vet(8) = Dec(decCoeficiente)
                        vet(9) = Dec(decCoeficiente)
                        If Not rsInsumoMes.EOF Then
                            vet(10) = Dec(rsInsumoMes!Preco_cins.Value)
                        ElseIf operacao = 2 Or operacao = 3 Then
                            vet(10) = Dec(decPreco)
                        End If
                    ElseIf Not rsInsumoMes.EOF Then
                        vet(10) = Dec(rsInsumoMes!Preco_cins.Value)
                    End If

                    ' Str writes numbers with a period as decimal separator whatever the current
                    ' culture, which the SQL numeric literal needs.
                    strSql = " INSERT INTO CompIns(Empresa_cins, Obra_cins, Mes_cins, Comp_cins, Ins_cins, Prod_cins, Contrato_cins, Item_cins, Coef_cins, CoefOri_cins, Preco_cins, PrecoRealizado_Cins) " &
                                 "VALUES(" & vet(0) & ",'" & vet(1) & "'," & vet(2) & ",'" & vet(3) & "','" & vet(4) & "'," & vet(5) & "," & vet(6) & ",'" & vet(7) & "'," & Str(vet(8)) & "," & Str(vet(9))

                    ' blnNaoGravaPreco writes zero as Preco_cins, but PrecoRealizado_Cins below
                    ' always receives the chosen price.
                    If Not blnNaoGravaPreco Then
                        strSql &= "," & Str(vet(10))
                    Else
                        strSql &= "," & Str(0)
                    End If

                    strSql &= "," & Str(vet(10)) & ")"

                    Si.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)

                    ' Reset here as well, because the ByRef flag may arrive True from the caller.
                    blnInsumoExiste = False
                Else
                    blnInsumoExiste = True
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Makes sure the insumo has a row in the works' Insumos table, copying it from a source
        ''' record: Insumos rows of the works chosen by MontaWhereEmpresaEObras when blnUsarInsObra
        ''' is set, the catalog joined to the composition's unit when strValParamContComposicao is
        ''' "Sim", or the catalog with its default unit otherwise. Nothing happens when the source
        ''' record is missing. Before inserting, leftovers of an insumo that has month rows but no
        ''' composition rows are deleted.
        ''' </summary>
        Public Shared Sub CriarInsumoNaObra(intEmpresa As Integer, strObra As String, strInsumo As String, Optional intTipoInsumo As Integer = -1, Optional intEncargo As Integer = -1, Optional strCodUnid As String = "", Optional blnUsarInsObra As Boolean = False, Optional strEmpresaObraIns As String = "", Optional strValParamContComposicao As String = "", Optional strCodComposicao As String = "")
            Try
                Dim gc As GerObras = New GerObras
                Dim Si As ItemProcSI = New ItemProcSI
                Dim rsInsumos, rsExiste As Recordset, strSql As String, blnInsumoObra As Boolean

                ' The aliases make the works-table columns read under the catalog names used by
                ' the INSERT, so one insert serves every source.
                If blnUsarInsObra Then
                    strSql = "SELECT Empresa_ins,Obra_ins,Cod_ins,Descr_ins,Unid_ins AS CodUn_UnIns,CatIns_ins AS Categ_ins,Anexos_ins,IntExt_ins, DataCot_ins AS DtCot_ins, Estoque_ins AS Est_ins,G1G2_ins,VincReceita_ins,Tipo_ins,Encargo_ins,PgtoEntPed_ins AS DtVenc_ins,EmpTransF_ins,ObraTransF_ins,ProdTransF_ins, ContratoTransF_ins,ItemTransF_ins, PgtoEnc_ins,VincDespesa_ins" &
                        " From Insumos Where Cod_ins =  '" & strInsumo & "' AND  (" & gc.MontaWhereEmpresaEObras("Empresa_ins", "Obra_ins", strEmpresaObraIns) & ")"
                ElseIf strValParamContComposicao = "Sim" Then
                    strSql = " SELECT Cod_ins, Descr_ins, Categ_ins, dtcot_ins, " &
                        "        Est_ins , G1G2_ins, Tipo_ins, Encargo_ins, DtVenc_ins, CompInsGeral.Unid_cins AS CodUn_UnIns " &
                        "  From InsumosGeral " &
                        "     INNER JOIN CompInsGeral" &
                        "        ON CompInsGeral.Comp_cins = '" & strCodComposicao & "'" &
                        "        AND CompInsGeral.Ins_cins = InsumosGeral.Cod_ins" &
                        "  WHERE InsumosGeral.Cod_ins = '" & strInsumo & "'"
                Else
                    strSql = " SELECT *" &
                                " FROM InsumosGeral" &
                           "  INNER JOIN UnidInsumoGeral ON Cod_Ins = CodIns_UnIns AND Padrao_UnIns = 1" &
                               " WHERE Cod_ins = '" & strInsumo & "'"
                End If

                rsInsumos = Si.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

                ' When the composition holds no row for this insumo, the join returns nothing and
                ' the lookup falls back to the plain catalog query with the default unit.
                If strValParamContComposicao = "Sim" AndAlso rsInsumos.EOF Then
                    strSql = " SELECT * FROM InsumosGeral" &
                       "  INNER JOIN UnidInsumoGeral ON Cod_Ins = CodIns_UnIns AND Padrao_UnIns = 1" &
                           " WHERE Cod_ins = '" & strInsumo & "'"
                    rsInsumos = Si.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)
                End If

                ' Decision: no InsumoMes row means the insumo is inserted; InsumoMes rows together
                ' with CompIns rows mean it is already in use and nothing is written; InsumoMes
                ' rows without CompIns rows are leftovers, deleted before deciding further.
                If Not rsInsumos.EOF Then
                    'Consulta se o insumo existe em um mês de planejamento
                    strSql = ObrasUtilitarios.ConsultarInsumosPL(ENUM_TABINSUMOPL.EnumInsumoMes, intEmpresa, strObra, rsInsumos!Cod_ins.Value, "", "", "", 0, 0, "*", "", "", "", False, False, False, False, EnumJoinType.INNER, "", False, False, False, False, "", "")
                    rsExiste = Si.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

                    If Not rsExiste.EOF Then
                        ' Insumo já existe em algum mês de plan. carrega o verdadeiro registro. 
                        strSql = ObrasUtilitarios.ConsultarInsumosPL(ENUM_TABINSUMOPL.EnumCompIns, intEmpresa, strObra, strInsumo, "", "", "", 0, 0, "*", "", "", "", False, False, False, False, EnumJoinType.INNER, "", False, False, False, False, "", "")
                        rsExiste = Si.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

                        ' Month encargos, month rows and both link tables are deleted for the
                        ' insumo, so no month data remains for it.
                        If rsExiste.EOF Then
                            'Não existe
                            strSql = "DELETE FROM InsumoMesDesc " &
                                    " WHERE Empresa_Idesc = " & intEmpresa & " AND Obra_Idesc = '" & strObra & "' AND InsumoPl_Idesc = '" & strInsumo & "'"
                            Si.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)

                            strSql = "DELETE FROM InsumoMes WHERE Empresa_insm = " & intEmpresa & " AND Obra_insm = '" & strObra & "' AND CodIns_insm = '" & strInsumo & "'"
                            Si.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)
                            strSql = "DELETE FROM InsVinculo WHERE Empresa_Iv = " & intEmpresa & " AND Obra_Iv = '" & strObra & "' AND CodIns_Iv = '" & strInsumo & "'"
                            Si.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)
                            strSql = "DELETE FROM InsVincDesp " &
                                 " WHERE Empresa_Ivd = " & intEmpresa & " AND Obra_Ivd = '" & strObra & "' AND CodIns_Ivd = '" & strInsumo & "'"
                            Si.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)

                            ' Only when CompInsMatriz still references the insumo are its change
                            ' history and works row deleted and a fresh row inserted; otherwise
                            ' the method stops after the deletes without inserting.
                            strSql = "SELECT * from CompInsMatriz " &
                                    " WHERE Empresa_cinsM = " & intEmpresa & " AND Obra_cinsM = '" & strObra & "' AND Ins_CinsM = '" & strInsumo & "'"
                            rsExiste = Si.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

                            ' Verifica se o insumo foi criado na versao anterior e excluí caso exista ************
                            If Not rsExiste.EOF Then
                                strSql = " DELETE FROM HistoricoAlteracaoSI " &
                                        " WHERE Empresa_hsi = " & intEmpresa & " AND Obra_hsi = '" & strObra & "' AND Ins_hsi = '" & strInsumo & "'"
                                Si.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)

                                strSql = "DELETE FROM Insumos WHERE Empresa_ins = " & intEmpresa _
                                         & "    AND Obra_ins = '" & strObra & "'" _
                                         & "    AND Cod_ins = '" & strInsumo & "'"
                                Si.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)
                            Else
                                Exit Sub
                            End If
                            '**************************************************************************************

                            blnInsumoObra = False
                        Else
                            blnInsumoObra = True
                        End If
                    Else
                        blnInsumoObra = False
                    End If

                    If Not blnInsumoObra Then
                        ' A missing type takes the source type, with type 0 mapped to 3.
                        If intTipoInsumo = -1 Then
                            'Tira o sentido do insumo para servico tambem
                            intTipoInsumo = IIf(Dbl(rsInsumos!Tipo_ins.Value) = 0, 3, Dbl(rsInsumos!Tipo_ins.Value))
                        End If

                        If intEncargo = -1 Then
                            ' The source encargo flag counts only for types 1 and 2; any other
                            ' type gets 0.
                            intEncargo = IIf((Dbl(rsInsumos!Tipo_ins.Value) = 1 Or Dbl(rsInsumos!Tipo_ins.Value) = 2) And Dbl(rsInsumos!Encargo_ins.Value) = 1, 1, 0)
                        End If

                        strSql = "INSERT INTO Insumos(Empresa_ins, Obra_ins, Cod_ins, Descr_Ins, Unid_ins, CatIns_ins, Anexos_ins, IntExt_ins, DataCot_ins, Estoque_ins, G1G2_ins, VincReceita_ins, Tipo_ins, Encargo_ins, PgtoEntPed_ins, EmpTransF_ins, ObraTransF_ins, ProdTransF_ins, ContratoTransF_ins, ItemTransF_ins, PgtoEnc_ins, VincDespesa_ins)"
                        strSql &= " VALUES ("
                        strSql &= intEmpresa
                        strSql &= ",'" & strObra
                        strSql &= "','" & rsInsumos!Cod_ins.Value
                        ' Apostrophes in the description become backticks so the text cannot end
                        ' the quoted literal early.
                        strSql &= "','" & Replace(rsInsumos!Descr_ins.Value, "'", "`")
                        'Se o sistema possuir a variavel CodUnid, deve passar essa variável (I/E)
                        If strCodUnid <> "" And blnUsarInsObra = False Then
                            strSql &= "','" & strCodUnid
                        Else
                            strSql &= "','" & rsInsumos!CodUn_UnIns.Value
                        End If
                        ' A missing category is written as Null; Anexos_ins is always Null and
                        ' IntExt_ins always 'E'.
                        strSql &= "'," & IIf(rsInsumos!Categ_ins.Value & "" = "", "Null", "'" & rsInsumos!Categ_ins.Value & "'")
                        strSql &= ", Null, 'E'"
                        ' An empty quotation date is replaced by a fixed fallback date so CDate
                        ' does not fail.
                        strSql &= "," & FormatarDataBD(CDate(IIf(rsInsumos!DtCot_ins.Value & "" = "", "01/01/1901", rsInsumos!DtCot_ins.Value)), False)
                        strSql &= "," & Dbl(rsInsumos!Est_ins.Value)
                        ' Type 1 always gets G1G2 1; other types keep the source G1G2, with 0
                        ' mapped to 2. Example: type 2 with G1G2 0 is written as 2.
                        strSql &= "," & IIf(intTipoInsumo = 1, 1, IIf(Dbl(rsInsumos!G1G2_ins.Value) = 0, 2, Dbl(rsInsumos!G1G2_ins.Value)))
                        strSql &= ", 0"
                        strSql &= "," & intTipoInsumo
                        strSql &= "," & intEncargo
                        ' A zero due term is stored as Null; the transfer columns are always Null
                        ' and PgtoEnc_ins and VincDespesa_ins always 0.
                        strSql &= "," & IIf(Dbl(rsInsumos!DtVenc_ins.Value) = 0, "Null", Dbl(rsInsumos!DtVenc_ins.Value))
                        strSql &= ", Null, Null, Null, Null, Null, 0, 0)"

                        Si.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)
                    End If
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Adds the insumo to one planning month in InsumoMes, with its encargos in InsumoMesDesc,
        ''' unless the month already has it. bytOperacao picks the source of the payment and
        ''' purchase settings: 0 takes the catalog and catalog encargos, 1 and 2 copy the nearest
        ''' earlier month or else the nearest later month, and 2 can fall back to re-running the
        ''' query of the caller's recordset. A recordset passed with operation 0 is used as given,
        ''' without encargos; a missing source yields zero settings.
        ''' </summary>
        Public Shared Sub CriarInsumoNoMes(intEmpresa As Integer, strObra As String, strMes As String, strInsumo As String, usuario As String, Optional bytOperacao As Byte = 0, Optional rsInsumos As Recordset = Nothing)
            Try
                Dim Si As ItemProcSI = New ItemProcSI
                Dim rsEncargos As Recordset = Nothing
                Dim vetInsMes() As String
                Dim strSql As String, strFields As String, strSqlInsumos As String
                Dim strInsert As String = ""

                'Consulta se o insumo existe no mês
                strSql = ObrasUtilitarios.ConsultarInsumosPL(ENUM_TABINSUMOPL.EnumInsumoMes, intEmpresa, strObra, strInsumo, strMes, "", "", 0, 0, "COUNT(Empresa_insM)", "", "", "", False, False, False, False, EnumJoinType.INNER, "", False, False, False, False, "", "")

                ' The first column of the count decides; any existing row ends the method without
                ' writes.
                If Si.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)(0).Value = 0 Then
                    'Busca o insumo no cadastro de insumos
                    If bytOperacao = 0 And rsInsumos Is Nothing Then
                        ' Catalog columns are read under their own names, which are the names the
                        ' vetInsMes assignments below expect.
                        strSql = "SELECT InsumosGeral.* FROM InsumosGeral " &
                                 " WHERE Cod_ins = '" & strInsumo & "'"
                        rsInsumos = Si.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

                        'Seleciona os encargos do insumo
                        strSql = "SELECT CodInsDesc_InsD as Insumo_InsD, Porc_InsD, Tvenc_InsD, DataCad_InsD, UsrCad_InsD" &
                               " FROM InsumoDesc" &
                              " WHERE CodIns_InsD = '" & strInsumo & "'"
                        rsEncargos = Si.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)
                    ElseIf bytOperacao = 1 Or bytOperacao = 2 Then
                        'Pesquisa o registro do insumo no mês anterior
                        If bytOperacao = 2 And Not rsInsumos Is Nothing Then
                            ' The caller's SQL text is kept before rsInsumos is overwritten, so it
                            ' can be re-run later.
                            strInsert = rsInsumos.Source
                        End If

                        ' Aliases give the InsumoMes columns the catalog names, so the same
                        ' assignments below read either source.
                        strFields = "Tvenc_insM As Tvenc_ins, Compra_insM As Compra_ins, AntCompra_insM As Antec_ins, Util_insM As Util_ins, NCompra_insM As nCompra_ins, TPagto_insM As TPagto_ins, TCompra_insM As TCompra_ins, NumPgto_insM As NTVenc_ins, Mes_insM as Mes_ins"
                        strSqlInsumos = ObrasUtilitarios.ConsultarInsumosPL(ENUM_TABINSUMOPL.EnumInsumoMes, intEmpresa, strObra, strInsumo, "", "", "", 0, 0, strFields, "", "", "", False, False, False, False, EnumJoinType.INNER, "", False, False, False, False, "", "")

                        rsInsumos = Si.LoadSqlRecordset(strSqlInsumos & " AND Mes_insM < " & FormatarDataBD(CDate(strMes), False) & " ORDER BY Mes_insM DESC", Nothing, CommandTypeEnum.adCmdStoredProc)

                        'Caso ele não tenha encontrado um registro com o mês maior que o primeiro
                        If rsInsumos.RecordCount = 0 Then
                            rsInsumos = Si.LoadSqlRecordset(strSqlInsumos & " AND Mes_insM > " & FormatarDataBD(CDate(strMes), False) & " ORDER BY Mes_insM", Nothing, CommandTypeEnum.adCmdStoredProc)
                        End If

                        ' When operation 2 finds no other month, the asterisk in the caller's
                        ' query text is replaced by the key columns plus the aliased columns and
                        ' the query is re-run.
                        If bytOperacao = 2 And rsInsumos.EOF Then
                            'Efetua a inserção usando o primeiro insumo do mês seguinte com o Apr aprovado = 0, sem importar o
                            'valor contido no registro.
                            rsInsumos = Si.LoadSqlRecordset(Replace(strInsert, "*", "Empresa_insm, Obra_insm, CodIns_insm, Mes_insm, " & strFields), Nothing, CommandTypeEnum.adCmdStoredProc)
                            'Resgata na tabela de encargos em InsumoMesDesc as informações dos encargos e tem que usar o mês do primeiro
                            'registro que foi retornado na tabelas InsumoMes.
                            If Not rsInsumos.EOF Then
                                strFields = "InsumoDesc_IDesc as Insumo_insD, Porc_IDesc as Porc_insD, TVenc_IDesc as TVenc_InsD, DataCad_IDesc as DataCad_InsD, UsrCad_IDesc as UsrCad_InsD"
                                ' The encargos are then read from InsumoMesDesc using the empresa,
                                ' obra, insumo and month of the row that was found, not the
                                ' arguments.
                                strSqlInsumos = ObrasUtilitarios.ConsultarInsumosPL(ENUM_TABINSUMOPL.EnumInsumoMesDesc, CInt(Dbl(rsInsumos!Empresa_insm)), CStr(rsInsumos!Obra_insm.Value), CStr(rsInsumos!CodIns_Insm.Value), CStr(rsInsumos!Mes_insm.Value), "", "", 0, 0, strFields, "", "", "", False, False, False, False, EnumJoinType.INNER, "", False, False, False, False, "", "")
                                rsEncargos = Si.LoadSqlRecordset(strSqlInsumos, Nothing, CommandTypeEnum.adCmdStoredProc)
                            End If
                        ElseIf bytOperacao = 1 And Not rsInsumos.EOF Then
                            strFields = "InsumoDesc_IDesc as Insumo_insD, Porc_IDesc as Porc_insD, TVenc_IDesc as TVenc_InsD, DataCad_IDesc as DataCad_InsD, UsrCad_IDesc as UsrCad_InsD"
                            ' Operation 1 takes the encargos of the month the settings were copied
                            ' from.
                            strSqlInsumos = ObrasUtilitarios.ConsultarInsumosPL(ENUM_TABINSUMOPL.EnumInsumoMesDesc, intEmpresa, strObra, strInsumo, rsInsumos!Mes_ins.Value, "", "", 0, 0, strFields, "", "", "", False, False, False, False, EnumJoinType.INNER, "", False, False, False, False, "", "")
                            rsEncargos = Si.LoadSqlRecordset(strSqlInsumos, Nothing, CommandTypeEnum.adCmdStoredProc)
                        End If
                    End If

                    ' The settings always go into the target month given in strMes; FezFolha_insm
                    ' starts at 0 in both branches.
                    If Not rsInsumos.EOF Then
                        ReDim vetInsMes(12)
                        vetInsMes(0) = intEmpresa
                        vetInsMes(1) = strObra
                        vetInsMes(2) = strInsumo
                        vetInsMes(3) = FormatarDataBD(CDate(strMes), False)
                        vetInsMes(4) = Dbl(rsInsumos!TPagto_ins.Value)
                        vetInsMes(5) = Dbl(rsInsumos!NCompra_ins.Value)
                        vetInsMes(6) = Dbl(rsInsumos!NTVenc_ins.Value)
                        vetInsMes(7) = Dbl(rsInsumos!Compra_ins.Value)
                        vetInsMes(8) = Dbl(rsInsumos!Antec_ins.Value)
                        vetInsMes(9) = Dbl(rsInsumos!Util_ins.Value)
                        vetInsMes(10) = rsInsumos!TVenc_ins.Value & ""
                        vetInsMes(11) = rsInsumos!TCompra_ins.Value & ""
                        vetInsMes(12) = 0
                    Else
                        ReDim vetInsMes(12)
                        vetInsMes(0) = intEmpresa
                        vetInsMes(1) = strObra
                        vetInsMes(2) = strInsumo
                        vetInsMes(3) = FormatarDataBD(CDate(strMes), False)
                        vetInsMes(4) = 0
                        vetInsMes(5) = 0
                        vetInsMes(6) = 0
                        vetInsMes(7) = 0
                        vetInsMes(8) = 0
                        vetInsMes(9) = 0
                        vetInsMes(10) = ""
                        vetInsMes(11) = ""
                        vetInsMes(12) = 0
                    End If

                    'Insere o insumo no mês de planejamento
                    strSqlInsumos = "INSERT INTO InsumoMes(Empresa_insm, Obra_insm, CodIns_insm, Mes_insm, Tpagto_insm, Ncompra_insm, NumPgto_insm, Compra_insm, AntCompra_insm, Util_insm, Tvenc_insm, Tcompra_insm, FezFolha_insm)" &
                                       " VALUES(" & vetInsMes(0) & ",'" & vetInsMes(1) & "','" & vetInsMes(2) & "'," & vetInsMes(3) & "," & vetInsMes(4) & "," & vetInsMes(5) & "," & vetInsMes(6) & "," & vetInsMes(7) & "," & vetInsMes(8) & "," & vetInsMes(9) & "," & IIf(vetInsMes(10) = "", "Null", "'" & vetInsMes(10) & "'") & "," & IIf(vetInsMes(11) = "", "Null", "'" & vetInsMes(11) & "'") & "," & vetInsMes(12) & ")"
                    ' Empty payment and purchase type texts are written as Null; the other
                    ' settings are numbers taken through Dbl.
                    Si.ExecuteSql(strSqlInsumos, Nothing, CommandTypeEnum.adCmdText, 0)

                    'Insere os encargos no mês
                    If Not rsEncargos Is Nothing Then
                        If Not rsEncargos.EOF Then
                            strSql = ""
                            ' All encargo inserts are joined into one batch separated by
                            ' semicolons, and the trailing semicolon is dropped before the single
                            ' ExecuteSql. Each copied encargo is stamped with the current date and
                            ' this user, not its original creation data.
                            While Not rsEncargos.EOF
                                strSql += "INSERT INTO InsumoMesDesc (Empresa_Idesc, Obra_IDesc, InsumoPl_IDesc, PlMes_IDesc,  InsumoDesc_IDesc, Porc_IDesc, TVenc_IDesc, DataCad_IDesc, UsrCad_IDesc) VALUES(" & intEmpresa & ",'" & strObra & "','" & strInsumo & "'," & FormatarDataBD(CDate(strMes), False) & ",'" & rsEncargos!Insumo_InsD.Value & "'," & Str(rsEncargos!Porc_InsD.Value) & ",'" & rsEncargos!Tvenc_InsD.Value & "'," & FormatarDataBD(Date.Now, False) & ",'" & usuario & "');"
                                rsEncargos.MoveNext()
                            End While
                            If Trim(strSql) <> "" Then
                                strSql = Left(strSql, Len(strSql) - 1)
                                Si.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Creates a service either in PlanTotal, when strMes is blank, or in PlanServ for that
        ''' month, doing nothing when the row already exists. New PlanTotal rows get the next Id for
        ''' the works and, except for service -1, dates kept inside the works period and description
        ''' and unit copied from an existing row of the same service; new PlanServ rows default to
        ''' the whole month. When the matching ByRef recordset is supplied, the new row is also
        ''' added to it.
        ''' </summary>
        Public Shared Sub CriarServicoPL(intEmpresa As Integer, strObra As String, strServico As String, strItem As String, intProduto As Integer, intContrato As Integer, Optional strMes As String = "", Optional strDescricao As String = "", Optional strUnidade As String = "", Optional strDataIni As String = "", Optional strDataFim As String = "",
                                         Optional decQtde As Decimal = 0, Optional decProdEq As Decimal = 1, Optional strCodGrupo As String = "", Optional intG1G2 As Integer = 1, Optional strCusto As String = "", Optional intAnexos As Integer = -1, Optional ByRef rsPlanTotal As Recordset = Nothing, Optional ByRef rsPlanServ As Recordset = Nothing, Optional blnRateavelCRD As Boolean = False, Optional intValidaCusto As Integer = -1)
            Dim Si As ItemProcSI = New ItemProcSI
            Dim rs As Recordset, rsDescricao As Recordset, strSql As String, lngID As Integer

            decQtde = Dec(decQtde)
            decProdEq = Dec(decProdEq)

            'Verifica se o serviço já foi criado no Máximo 
            If Trim(strMes) = "" Then 'Serviço Pl
                strSql = ConsultasAplicacaoMaterial.ConsultarServicosPL(intEmpresa, strObra, strItem, strServico, intProduto, intContrato, "", "COUNT(Empresa_plt) as Existe", "", "", "", "", False, "")
                rs = Si.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

                If rs("Existe").Value = 0 Then
                    ' The Id is the largest Id_plt of the works plus one, or 1 when the works has
                    ' none; Ids 1, 2 and 5 give 6.
                    strSql = " SELECT (COALESCE(MAX(Id_plt),0)+1) AS Id FROM PlanTotal WHERE Empresa_plt = " & intEmpresa & " AND Obra_plt = '" & strObra & "'"
                    rs = Si.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

                    ' Service code -1 skips the date check and the description lookup, so its
                    ' parameters are inserted as given.
                    If Trim(strServico) <> "-1" Then
                        ' The dates are passed ByRef, so this call can rewrite them: a start
                        ' before the works start becomes the works start in MM/yyyy form, and an
                        ' end becomes the last day of its month, capped at the works end month.
                        ValidarDatasServicoPL(intEmpresa, strObra, strDataIni, strDataFim)
                        'Recupera Descricao e Unidade do Serviço 
                        strSql = ConsultasAplicacaoMaterial.ConsultarServicosPL(intEmpresa, strObra, "", strServico, intProduto, intContrato, "", " Distinct Descr_plt, Unid_plt ", "", "", "", "", False, "")
                        rsDescricao = Si.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

                        ' A found row replaces the passed description and unit, even with empty
                        ' values, which are then written as NULL.
                        If Not rsDescricao.BOF Then
                            strDescricao = rsDescricao("Descr_plt").Value & ""
                            strUnidade = rsDescricao("Unid_plt").Value & ""
                        End If
                    End If

                    ' Blank texts become NULL, G1G2 0 becomes 1, Anexos -1 becomes NULL,
                    ' ValidarCusto -1 becomes 0, and TipoControle_plt is always 0.
                    strSql = " INSERT INTO PlanTotal(Empresa_plt, Obra_plt, Item_plt, Serv_plt, Prod_plt, Contrato_plt, Id_plt, Descr_plt, Unid_plt, CodGrupo_plt, g1g2_plt, DataIni_plt, DataFim_plt, Qtde_plt, ProdEq_plt, Custo_plt, Anexos_plt, RateioCRD_plt, ValidarCusto_plt, TipoControle_plt) VALUES (" & intEmpresa & ",'" & strObra & "','" & strItem & "','" & strServico & "'," & intProduto & "," & intContrato & "," & rs("Id").Value & "," & IIf(Trim(strDescricao) = "", "NULL", "'" & Trim(strDescricao) & "'") & "," & IIf(Trim(strUnidade) = "", "NULL", "'" & Trim(strUnidade) & "'") & "," &
                                                      IIf(Trim(strCodGrupo) = "", "NULL", "'" & Trim(strCodGrupo) & "'") & "," & IIf(intG1G2 = 0, 1, intG1G2) & "," & IIf(Trim(strDataIni) = "", "NULL", FormatarDataBD(CDate(strDataIni), False)) & "," & IIf(Trim(strDataFim) = "", "NULL", FormatarDataBD(CDate(strDataFim), False)) & "," & Str(decQtde) & "," & Str(decProdEq) & "," & IIf(Trim(strCusto) = "", "NULL", "'" & Trim(strCusto) & "'") & "," & IIf(intAnexos = -1, "NULL", intAnexos) & "," & IIf(blnRateavelCRD, 1, 0) & "," & IIf(intValidaCusto = -1, 0, intValidaCusto) & ", 0)"
                    Si.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)

                    'Preenche o RecordSet do Plan. Servico
                    If Not rsPlanTotal Is Nothing Then
                        PreencheRsPlanTotal(intEmpresa, strObra, intContrato, intProduto, strItem, strServico, rsPlanTotal, False)
                    End If
                End If
            Else 'Serviço Plan Servico
                ' The count is filtered by month, so the same service can hold one PlanServ row
                ' per month.
                strSql = ConsultasAplicacaoMaterial.ConsultarServicosPL(intEmpresa, strObra, strItem, strServico, intProduto, intContrato, strMes, "COUNT(Empresa_pls) as Existe", "", "", "", "", False, "")
                rs = Si.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

                If rs("Existe").Value = 0 Then
                    strSql = " INSERT INTO PlanServ (Empresa_pls, Obra_pls, Item_pls, Mes_pls, Serv_pls, Prod_pls, Contrato_pls, Qdade_pls , Dini_pls, Dfim_pls, Anexos_pls) VALUES(" & intEmpresa & ", '" & strObra & "', '" & strItem & "'," & FormatarDataBD(CDate(strMes), False) & ", '" & strServico & "'," & intProduto & "," & intContrato & "," & Str(decQtde)

                    If Trim(strDataIni) <> "" Then
                        strSql &= "," & FormatarDataBD(CDate(strDataIni), False)
                    Else
                        strSql &= "," & FormatarDataBD(CDate(strMes), False)
                    End If

                    If Trim(strDataFim) <> "" Then
                        strSql &= "," & FormatarDataBD(CDate(strDataFim), False)
                    Else
                        ' The default end is one month after strMes minus one day: day 1 of a
                        ' 30-day month gives day 30, but a mid-month strMes such as day 15 gives
                        ' day 14 of the next month, so callers pass the first day.
                        strSql &= "," & FormatarDataBD((CDate(strMes).AddMonths(1)).AddDays(-1), False)
                    End If

                    strSql &= "," & IIf(intAnexos = -1, "Null", intAnexos) & ")"

                    Si.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)

                    'Preenche o RecordSet do Plan. Servico
                    If Not rsPlanServ Is Nothing Then
                        ' The PlanServ recordset needs the parent Id_plt, so the PlanTotal row for
                        ' this service must exist before a PlanServ row is added with a recordset.
                        strSql = ConsultasAplicacaoMaterial.ConsultarServicosPL(intEmpresa, strObra, strItem, strServico, intProduto, intContrato, "", "Id_plt", "", "", "", "", False, "")
                        rs = Si.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

                        lngID = CInt(rs("Id_plt").Value)
                        PreencheRsPlanServ(lngID, intEmpresa, strObra, intContrato, intProduto, strItem, strServico, rsPlanServ, strMes, IIf(Trim(strDataIni) <> "", strDataIni, strMes), IIf(Trim(strDataFim) <> "", strDataFim, (CDate(strMes).AddMonths(1)).AddDays(-1)), decQtde)
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Builds one UPDATE for the chosen planning table from the values actually supplied and
        ''' returns its text, running it only when blnExecSQL is True. Each value has a not-given
        ''' marker: blank text, -1 for the quantity, annexes and flags, 0 for ProdEq and G1G2.
        ''' Columns are written with the PlanTotal suffix _plt and renamed afterwards for the other
        ''' tables. At least one value must be given, otherwise trimming the trailing comma throws.
        ''' </summary>
        Public Shared Function AtualizarServicoPL(intEmpresa As Integer, Optional eTabAtualizar As ENUM_TABSERVICOPL = ENUM_TABSERVICOPL.PlanTotal, Optional strObra As String = "", Optional strItem As String = "", Optional strServico As String = "", Optional intProduto As Integer = 0, Optional intContrato As Integer = 0, Optional strMes As String = "",
                                                      Optional strNovaDescr As String = "", Optional strNovaUnid As String = "", Optional strNovaDataIni As String = "", Optional strNovaDataFim As String = "", Optional decNovaQtde As Double = -1, Optional decNovaProdEq As Double = 0,
                                                      Optional strNovoCodGrupo As String = "", Optional intNovoG1G2 As Integer = 0, Optional strNovoCusto As String = "", Optional intNovoAnexos As Integer = -1, Optional strCompWhere As String = "",
                                                      Optional blnExecSQL As Boolean = True, Optional intRateavelCRD As Integer = -1, Optional intValidaCusto As Integer = -1, Optional intServicoIntegrado As Integer = -1, Optional intTransfVerbaEntreInsumos As Integer = -1) As String

            Dim strSQL As String = "", WherePadrao As String, Setpadrao As String

            Dim PlanServ As PlanServ = New PlanServ

            ' The Decimal conversion is stored back into the Double parameters, so the values stay
            ' Double.
            decNovaQtde = CDec(decNovaQtde)
            decNovaProdEq = CDec(decNovaProdEq)

            Select Case eTabAtualizar
                Case ENUM_TABSERVICOPL.PlanTotal
                    strSQL = "UPDATE PlanTotal SET"
                Case ENUM_TABSERVICOPL.PlanServ
                    strSQL = "UPDATE PlanServ SET"
                Case ENUM_TABSERVICOPL.PlanTotalExe
                    strSQL = "UPDATE PlanTotalExe SET"
                Case ENUM_TABSERVICOPL.PlanServExe
                    strSQL = "UPDATE PlanServExe SET"
                Case ENUM_TABSERVICOPL.PlanTotalGe
                    strSQL = "UPDATE PlanTotalGe SET"
                Case ENUM_TABSERVICOPL.PlanServGe
                    strSQL = "UPDATE PlanServGe SET"
            End Select

            Setpadrao = ""

            ' Description and unit go through ValidaDescricao so quotes cannot end the literal.
            If Trim(strNovaDescr) <> "" Then
                Setpadrao &= " Descr_plt = '" & ValidaDescricao(strNovaDescr) & "',"
            End If

            If Trim(strNovaUnid) <> "" Then
                Setpadrao &= " Unid_plt = '" & ValidaDescricao(strNovaUnid) & "',"
            End If


            ' Only the PlanTotal tables are checked against the works period; strNovaDataIni is
            ' passed ByRef and may be rewritten before it is formatted as MM/dd/yyyy.
            If Trim(strNovaDataIni) <> "" Then
                If eTabAtualizar = ENUM_TABSERVICOPL.PlanTotal Or eTabAtualizar = ENUM_TABSERVICOPL.PlanTotalExe Or eTabAtualizar = ENUM_TABSERVICOPL.PlanTotalGe Then
                    ValidarDatasServicoPL(intEmpresa, strObra, strNovaDataIni, "")
                End If
                Setpadrao &= " DataIni_plt = '" & Format$(CDate(strNovaDataIni), "MM/dd/yyyy") & "',"
            End If

            If Trim(strNovaDataFim) <> "" Then
                If eTabAtualizar = ENUM_TABSERVICOPL.PlanTotal Or eTabAtualizar = ENUM_TABSERVICOPL.PlanTotalExe Or eTabAtualizar = ENUM_TABSERVICOPL.PlanTotalGe Then
                    ValidarDatasServicoPL(intEmpresa, strObra, "", strNovaDataFim)
                End If
                Setpadrao &= " DataFim_plt = '" & Format$(CDate(strNovaDataFim), "MM/dd/yyyy") & "',"
            End If

            ' The quantity marker is -1, so 0 is a valid new quantity; ProdEq is written only when
            ' positive.
            If decNovaQtde > -1 Then
                Setpadrao &= " Qtde_plt = " & Str(decNovaQtde) & ","
            End If

            If decNovaProdEq > 0 Then
                Setpadrao &= " ProdEq_plt = " & Str(decNovaProdEq) & ","
            End If

            ' Only the exact uppercase text NULL clears the group code; other casings of null
            ' match neither branch and leave the column unchanged. The same holds for the cost
            ' below.
            If Trim(strNovoCodGrupo) <> "" And UCase(Trim(strNovoCodGrupo)) <> "NULL" Then
                Setpadrao &= " CodGrupo_plt = '" & strNovoCodGrupo & "',"
            ElseIf Trim(strNovoCodGrupo) = "NULL" Then
                Setpadrao &= " CodGrupo_plt = Null,"
            End If

            If intNovoG1G2 > 0 Then
                Setpadrao &= " G1G2_plt = " & intNovoG1G2 & ","
            End If

            If Trim(strNovoCusto) <> "" And UCase(Trim(strNovoCusto)) <> "NULL" Then
                Setpadrao &= " Custo_plt = '" & strNovoCusto & "',"
            ElseIf Trim(strNovoCusto) = "NULL" Then
                Setpadrao &= " Custo_plt = Null,"
            End If

            If intNovoAnexos > -1 Then
                Setpadrao &= " Anexos_plt = " & intNovoAnexos & ","
            End If

            ' RateioCRD_plt is written only for PlanTotal, and only the values 0 or 1.
            If eTabAtualizar = ENUM_TABSERVICOPL.PlanTotal And (intRateavelCRD = 0 Or intRateavelCRD = 1) Then
                Setpadrao &= " RateioCRD_plt = " & intRateavelCRD & ","
            End If

            If intValidaCusto > -1 Then
                Setpadrao &= " ValidarCusto_plt = " & intValidaCusto & ","
            End If

            If intServicoIntegrado > -1 Then
                Setpadrao &= " Integrado_plt = " & intServicoIntegrado & ","
            End If

            If intTransfVerbaEntreInsumos > -1 Then
                Setpadrao &= " TransfEntreInsumos_plt = " & intTransfVerbaEntreInsumos & ","
            End If

            ' Drops the trailing comma of the last assignment; with no assignment the length
            ' becomes -1 and Mid throws.
            Setpadrao = Mid(Setpadrao, 1, Len(Setpadrao) - 1)

            WherePadrao = " WHERE Empresa_plt  = " & intEmpresa

            If Trim(strObra) <> "" Then
                WherePadrao &= " AND Obra_plt = '" & strObra & "'"
            End If

            If Trim(strItem) <> "" Then
                WherePadrao &= " AND Item_plt = '" & strItem & "'"
            End If

            If Trim(strServico) <> "" Then
                WherePadrao &= " AND Serv_plt = '" & strServico & "'"
            End If

            If intProduto <> 0 Then
                WherePadrao &= " AND Prod_plt = " & intProduto
            End If

            If intContrato <> 0 Then
                WherePadrao &= " AND Contrato_plt = " & intContrato
            End If

            ' The month condition is written with the PlanServ name Mes_pls directly and is not
            ' touched by the renaming below.
            If Trim(strMes) <> "" Then
                WherePadrao &= " AND Mes_pls = '" & strMes & "'"
            End If

            strSQL &= Setpadrao & WherePadrao

            ' The extra condition is appended as given, and the renaming below applies to it too,
            ' so it must use the _plt names.
            If Trim(strCompWhere) <> "" Then
                strSQL &= strCompWhere
            End If

            'Para os casos de outras tabelas de Planejamento, trocamos o final do campo, que sempre é o mesmo.
            Select Case eTabAtualizar
                ' Replace is case-sensitive, so only the lowercase _plt suffix is renamed; then
                ' three PlanServ columns with different names are mapped: DataIni_plt becomes
                ' DIni_pls, DataFim_plt becomes DFim_pls, and Qtde_plt becomes Qtde_pls and then
                ' Qdade_pls.
                Case ENUM_TABSERVICOPL.PlanServ, ENUM_TABSERVICOPL.PlanServExe, ENUM_TABSERVICOPL.PlanServGe
                    'Trocamos o Final do nome dos campos _plt por _pls
                    strSQL = Replace(strSQL, "_plt", "_pls")
                    'Corrigindo nomes de campos com erro.
                    strSQL = Replace(strSQL, "DataIni_pls", "DIni_pls")
                    strSQL = Replace(strSQL, "DataFim_pls", "DFim_pls")
                    'Corrigindo nomes de campos com erro.
                    strSQL = Replace(strSQL, "Qtde_pls", "Qdade_pls")
                ' Every _plt in the statement, including those in strCompWhere, becomes _plte.
                Case ENUM_TABSERVICOPL.PlanTotalExe
                    'Trocamos o Final do nome dos campos _plt por _plte
                    strSQL = Replace(strSQL, "_plt", "_plte")
                Case ENUM_TABSERVICOPL.PlanTotalGe
                    'Trocamos o Final do nome dos campos _plt por _pltg
                    strSQL = Replace(strSQL, "_plt", "_pltg")
            End Select

            ' With blnExecSQL False the caller gets the statement text to run itself.
            If blnExecSQL Then
                PlanServ.ExecuteSql(strSQL, Nothing, CommandTypeEnum.adCmdText, 0)
            End If

            Return strSQL

        End Function

        ''' <summary>
        ''' Replaces both kinds of quote with a backtick and the pipe and Chr(144) with a space, so
        ''' the text fits in a quoted SQL literal.
        ''' </summary>
        Private Shared Function ValidaDescricao(strDescr As String) As String

            strDescr = Replace(strDescr, "'", "`")
            strDescr = Replace(strDescr, """", "`")
            strDescr = Replace(strDescr, "|", " ")
            strDescr = Replace(strDescr, Chr(144), " ")

            Return strDescr
        End Function


        ''' <summary>
        ''' Keeps a service period inside the works period read from Obras: a start before the works
        ''' start, or a blank or NULL start, becomes the works start when the works has one; an end
        ''' after the works end, or a blank or NULL end, becomes the last day of the works' final
        ''' month. Any valid start is then written as MM/yyyy and any valid end as the last day of
        ''' its month. Without a works row both values stay unchanged.
        ''' </summary>
        Public Shared Sub ValidarDatasServicoPL(intEmpresa As Integer, strObra As String, ByRef strDataIni As String, ByRef strDataFim As String)
            Try
                Dim Si As ItemProcSI = New ItemProcSI
                Dim rs As Recordset, strSql As String

                strSql = "SELECT DtIni_obr, DtFim_obr FROM Obras WHERE Empresa_obr = " & intEmpresa & " AND Cod_obr = '" & strObra & "'"
                rs = Si.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)
                If Not rs.EOF Then
                    'Trata a data inicial
                    If rs!DtIni_obr.Value & "" <> "" And (Trim(strDataIni) <> "") Then
                        ' Dates are compared as values, not text; CDate reads strDataIni under the
                        ' current culture.
                        If CDate(rs!DtIni_obr.Value) > CDate(strDataIni) Then
                            strDataIni = Format(rs!DtIni_obr.Value, "MM/yyyy")
                        End If
                    ElseIf rs!DtIni_obr.Value & "" <> "" And (Trim(strDataIni) = "" Or Trim(strDataIni) = "NULL") Then
                        strDataIni = Format(rs!DtIni_obr.Value, "MM/yyyy")
                    End If
                    ' The start is reduced to month and year, so a start later than the works
                    ' start also loses its day.
                    If IsDate(strDataIni) Then strDataIni = Format$(CDate(strDataIni), "MM/yyyy")
                    'Trata a data final
                    If rs!DtFim_obr.Value & "" <> "" And (Trim(strDataFim) <> "") Then
                        If CDate(rs!DtFim_obr.Value) < CDate(strDataFim) Then
                            ' The works end is moved to the last day of its month before it
                            ' replaces the requested end; assigning the Date to the string uses
                            ' the current culture's format.
                            strDataFim = CDate("01/" & Format(rs!DtFim_obr.Value, "MM/yyyy")).AddMonths(1).AddDays(-1)
                        End If
                    ElseIf rs!DtFim_obr.Value & "" <> "" And (Trim(strDataFim) = "" Or Trim(strDataFim) = "NULL") Then
                        strDataFim = CDate("01/" & Format(rs!DtFim_obr.Value, "MM/yyyy")).AddMonths(1).AddDays(-1)

                    End If
                    'Preenche com o último dia do mês
                    If IsDate(strDataFim) Then strDataFim = CDate("01/" & Format$(CDate(strDataFim), "MM/yyyy")).AddMonths(1).AddDays(-1)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Copies the PlanTotal rows of one service, one per predecessor from PredPlanServ, into
        ''' the caller's in-memory recordset, skipping rows already present with the same ID and
        ''' predecessor. Each new row then gets its service start, end and duration from
        ''' PreencheDuracao. rsDados must contain the field names listed below; at the end it is
        ''' moved to its first row, with the last filter still applied.
        ''' </summary>
        Public Shared Sub PreencheRsPlanTotal(lngEmpresa As Long, strObra As String, intContrato As Integer, intProduto As Integer, strItem As String, strServico As String, ByRef rsDados As Recordset, blnDiaUtil As Boolean, Optional blnQtdeZero As Boolean = False)
            Dim Si As ItemProcSI = New ItemProcSI
            Dim rs As Recordset, strSql As String
            ' Column 0 of each row holds a recordset field name and column 1 the value to write
            ' into it.
            Dim vetDadosTotal(16, 2) As String

            vetDadosTotal(0, 0) = "ID"
            vetDadosTotal(1, 0) = "IdPred"
            vetDadosTotal(2, 0) = "Empresa"
            vetDadosTotal(3, 0) = "Obra"
            vetDadosTotal(4, 0) = "Produto"
            vetDadosTotal(5, 0) = "Contrato"
            vetDadosTotal(6, 0) = "Item"
            vetDadosTotal(7, 0) = "Serviço"
            vetDadosTotal(8, 0) = "G1G2"
            vetDadosTotal(9, 0) = "DtIni"
            vetDadosTotal(10, 0) = "DtFim"
            vetDadosTotal(11, 0) = "QtdeTotal"
            vetDadosTotal(12, 0) = "TipoPred"
            vetDadosTotal(13, 0) = "Latencia"
            vetDadosTotal(14, 0) = "DIniServ"
            vetDadosTotal(15, 0) = "DFimServ"
            vetDadosTotal(16, 0) = "Duração"

            strSql = " SELECT Id_plt, IdPred_pps, Empresa_plt, Obra_plt, Prod_plt, Contrato_plt, Item_plt, Serv_plt, " &
                        "   G1G2_plt , DataIni_plt, DataFim_plt, Qtde_plt, Tipo_pps, Latencia_pps " &
                         " FROM PlanTotal " &
                         " LEFT JOIN PredPlanServ ON Empresa_pps = Empresa_plt AND Obra_pps = Obra_plt AND Id_pps = Id_plt " &
                         " WHERE Empresa_plt = " & lngEmpresa & " AND Obra_plt = '" & strObra & "' " &
                         " AND Contrato_plt = " & intContrato & " AND Prod_plt = " & intProduto & " AND Item_plt = '" & strItem & "' " &
                         " AND Serv_plt = '" & strServico & "' " &
                         " GROUP BY Id_plt, IdPred_pps, Empresa_plt, Obra_plt, Prod_plt, Contrato_plt, Item_plt, Serv_plt, " &
                         "   G1G2_plt , DataIni_plt, DataFim_plt, Qtde_plt, Tipo_pps, Latencia_pps "
            rs = Si.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

            Dim i As Integer

            While Not rs.EOF
                vetDadosTotal(0, 1) = rs!Id_plt.Value
                vetDadosTotal(1, 1) = rs!IdPred_pps.Value
                vetDadosTotal(2, 1) = lngEmpresa
                vetDadosTotal(3, 1) = strObra
                vetDadosTotal(4, 1) = intProduto
                vetDadosTotal(5, 1) = intContrato
                vetDadosTotal(6, 1) = strItem
                vetDadosTotal(7, 1) = strServico
                ' G1G2 0 is shown as 1, the same default used when inserting into PlanTotal.
                If Dbl(rs!G1G2_plt.Value) = 0 Then
                    vetDadosTotal(8, 1) = 1
                Else
                    vetDadosTotal(8, 1) = rs!G1G2_plt.Value
                End If
                vetDadosTotal(9, 1) = rs!DataIni_plt.Value
                vetDadosTotal(10, 1) = rs!DataFim_plt.Value
                vetDadosTotal(11, 1) = rs!Qtde_plt.Value
                vetDadosTotal(12, 1) = rs!Tipo_pps.Value
                vetDadosTotal(13, 1) = rs!Latencia_pps.Value
                ' The service dates and duration are left empty here and computed by
                ' PreencheDuracao.
                vetDadosTotal(14, 1) = Nothing
                vetDadosTotal(15, 1) = Nothing
                vetDadosTotal(16, 1) = Nothing

                ' A zero IdPred is matched against a null IDPred in the recordset, the value a row
                ' without predecessor carries.
                If Dbl(rs!IdPred_pps.Value) = 0 Then
                    'Sem Predecessora
                    FiltrarRecordSet(rsDados, "ID = " & rs!Id_plt.Value & " AND IDPred = NULL ")
                Else
                    'Com Predecessora
                    FiltrarRecordSet(rsDados, "ID = " & rs!Id_plt.Value & " AND IDPred = " & Dbl(rs!IdPred_pps.Value))
                End If

                If rsDados.EOF Then
                    rsDados.AddNew()

                    ' Only fields 0 to 15 are written; Duração is filled afterwards by
                    ' PreencheDuracao.
                    For i = 0 To 15
                        rsDados.Fields(vetDadosTotal(i, 0)).Value = vetDadosTotal(i, 1)
                    Next
                    rsDados.Update()

                    'Preenche os campos de datas Início e Fim do serviço e a duração
                    PreencheDuracao(CInt(rs!Id_plt.Value), rsDados, , blnDiaUtil, blnQtdeZero)
                End If

                rs.MoveNext()
            End While

            If Not rsDados.EOF Then
                rsDados.MoveFirst()
            End If
        End Sub

        ''' <summary>
        ''' Adds PlanServ month rows of one service to the caller's recordset under the given ID.
        ''' With strMes it adds that month with the given dates and total, or overwrites the total
        ''' of the month already present; without strMes it copies every PlanServ month of the
        ''' service from the database that is not yet in the recordset. The filter is cleared at the
        ''' end only when the recordset is not at EOF.
        ''' </summary>
        Public Shared Sub PreencheRsPlanServ(intID As Integer, lngEmpresa As Long, strObra As String, intContrato As Integer, intProduto As Integer, strItem As String, strServico As String, ByRef rsDados As Recordset, Optional strMes As String = "",
                                             Optional strDtIni As String = "", Optional strDtFim As String = "", Optional decQtdeTotal As Decimal = 0)
            Dim Si As ItemProcSI = New ItemProcSI
            Dim rs As Recordset, strSql As String

            If Trim(strMes) <> "" Then
                If Not rsDados.EOF Then
                    ' The month is compared as a #MM/dd/yyyy# date literal, the form ADO filters
                    ' expect.
                    FiltrarRecordSet(rsDados, "ID = " & intID & " AND MesPl = #" & Format$(CDate(strMes), "MM/dd/yyyy") & "#")
                End If

                ' When the recordset was at EOF the lookup is skipped and a row is added directly.
                If rsDados.EOF Then
                    rsDados.AddNew()
                    rsDados.Fields("Id").Value = intID
                    rsDados.Fields("Empresa").Value = lngEmpresa
                    rsDados.Fields("Obra").Value = strObra
                    rsDados.Fields("Produto").Value = intProduto
                    rsDados.Fields("Contrato").Value = intContrato
                    rsDados.Fields("Item").Value = strItem
                    rsDados.Fields("Serviço").Value = strServico
                    rsDados.Fields("MesPl").Value = strMes
                    rsDados.Fields("DtIni").Value = strDtIni
                    rsDados.Fields("DtFim").Value = strDtFim
                    rsDados.Fields("QtdeTotal").Value = decQtdeTotal
                    rsDados.Update()
                Else
                    'Caso haja algum rateio, todos os meses recebem o mesmo valor total
                    'como se fosse total real
                    rsDados.Fields("QtdeTotal").Value = decQtdeTotal
                End If
            Else
                strSql = ConsultasAplicacaoMaterial.ConsultarServicosPL(CInt(lngEmpresa), strObra, strItem, strServico, intProduto, intContrato, "", "Mes_pls, Dini_pls, Dfim_pls, Qdade_pls", "", "", "Contrato_pls, Prod_pls, Item_pls", "", False, "")
                rs = Si.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

                While Not rs.EOF
                    If Not rsDados.EOF Then
                        FiltrarRecordSet(rsDados, "ID = " & intID & " AND MesPl = #" & Format$(rs!Mes_pls.Value, "MM/dd/yyyy") & "#")
                    End If

                    If rsDados.EOF Then
                        rsDados.AddNew()
                        rsDados.Fields("Id").Value = intID
                        rsDados.Fields("Empresa").Value = lngEmpresa
                        rsDados.Fields("Obra").Value = strObra
                        rsDados.Fields("Produto").Value = intProduto
                        rsDados.Fields("Contrato").Value = intContrato
                        rsDados.Fields("Item").Value = strItem
                        rsDados.Fields("Serviço").Value = strServico
                        rsDados.Fields("MesPl").Value = rs!Mes_pls.Value
                        rsDados.Fields("DtIni").Value = rs!Dini_pls.Value
                        rsDados.Fields("DtFim").Value = rs!Dfim_pls.Value
                        rsDados.Fields("QtdeTotal").Value = Dec(rs!Qdade_pls.Value)
                        rsDados.Update()
                    End If
                    rs.MoveNext()
                End While

            End If
            If Not rsDados.EOF Then
                rsDados.MoveFirst()
                rsDados.Filter = ""
            End If
        End Sub

        ''' <summary>
        ''' Deletes the EstoqueTemp rows of one works for the month in strMesVo, which must be text
        ''' CDate can read.
        ''' </summary>
        Public Shared Sub ExcluirMesEstoqueTemp(intEmpresa As Integer, strObra As String, strMesVo As String)
            Dim f As New FEstoque
            Dim strSql As String

            strSql = "DELETE FROM EstoqueTemp WHERE Empresa_tmp = " & intEmpresa & " AND Obra_tmp = '" & strObra & "' AND Mes_tmp = " & FormatarDataBD(CDate(strMesVo), False)
            f.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)
        End Sub

        ''' <summary>
        ''' Fills DIniServ, DFimServ and Duração on every row of rsPlanTotal with the given ID. The
        ''' dates come from the earliest start and latest end of the service's PlanServ months, read
        ''' from the database or from rsPlanServ when supplied; without months both dates are the
        ''' service's DtIni. Duração counts both ends: a start and end nine days apart give 10.
        ''' </summary>
        Private Shared Sub PreencheDuracao(intID As Integer, ByRef rsPlanTotal As Recordset, Optional ByRef rsPlanServ As Recordset = Nothing,
                                            Optional blnDiaUtil As Boolean = False, Optional blnQtdeZero As Boolean = False)

            Dim Si As ItemProcSI = New ItemProcSI
            Dim rsDados As Recordset, strSql As String
            Dim strWhereQtdeZero As String = ""

            ' After this filter rsPlanTotal holds only the rows of this ID, one per predecessor,
            ' and the loops below walk just those.
            FiltrarRecordSet(rsPlanTotal, "ID = " & intID)

            If Not rsPlanTotal.EOF Then

                If rsPlanServ Is Nothing Then
                    If blnQtdeZero = False Then
                        strWhereQtdeZero = " AND Qdade_pls <> 0"
                    End If
                    ' The key fields come from the first filtered row; blnQtdeZero False adds the
                    ' condition that leaves zero-quantity months out of MIN and MAX.
                    strSql = ConsultasAplicacaoMaterial.ConsultarServicosPL(rsPlanTotal!Empresa.Value, rsPlanTotal!Obra.Value, rsPlanTotal!Item.Value, rsPlanTotal!Serviço.Value, rsPlanTotal!Produto.Value, rsPlanTotal!Contrato.Value, "", "MIN(PlanServ.dini_pls) DiniServ, MAX(PlanServ.dfim_pls) DfimServ", strWhereQtdeZero, "", "", "", False, "")
                    rsDados = Si.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

                    While Not rsPlanTotal.EOF
                        'Verifica se não há qualquer informação de serviço para pegar as datas inicial e final da tabela PlanTotal
                        'Quando a tabela PlanTotal existe, mas não há nenhum acompanhado no período, a tabela PlanServ está vazia
                        'Quando existe serviço no plt e inserimos um novo acompanhamento, as datas inicial e final ficam iguais
                        '  consequentemente a duração é 1
                        'Obs.: Outros valores que não existem na tabela plt3 obrigatóriamente, tem valor 0 no serviço.

                        If rsDados!DiniServ.Value & "" = "" Then
                            ' A null minimum means no PlanServ month qualified, so both dates fall
                            ' back to DtIni and the duration becomes 1.
                            rsPlanTotal!DIniServ.Value = rsPlanTotal!DtIni.Value
                            rsPlanTotal!DFimServ.Value = rsPlanTotal!DtIni.Value
                        Else
                            rsPlanTotal!DIniServ.Value = rsDados!DiniServ.Value
                            rsPlanTotal!DFimServ.Value = rsDados!DfimServ.Value
                        End If

                        rsPlanTotal.MoveNext()
                    End While
                Else
                    ' In the in-memory branch zero-quantity months are always left out, whatever
                    ' blnQtdeZero says.
                    FiltrarRecordSet(rsPlanServ, "ID = " & intID & " AND QtdeTotal <> 0")

                    Dim strIni, strFim As String
                    If Not rsPlanServ.EOF Then
                        ' Sorting by DtIni reads the earliest start; re-sorting by DtFim
                        ' descending reads the latest end from the same filtered rows.
                        rsPlanServ.Sort = "DtIni"
                        strIni = rsPlanServ!DtIni.Value
                        rsPlanServ.Sort = "DtFim Desc"
                        strFim = rsPlanServ!DtFim.Value
                    Else
                        strIni = rsPlanTotal!DtIni.Value
                        strFim = rsPlanTotal!DtIni.Value
                    End If

                    While Not rsPlanTotal.EOF
                        rsPlanTotal!DIniServ.Value = strIni
                        rsPlanTotal!DFimServ.Value = strFim

                        rsPlanTotal.MoveNext()
                    End While
                End If

                ' Back to the first filtered row to compute the duration for each of them.
                rsPlanTotal.MoveFirst()
                While Not rsPlanTotal.EOF
                    ' DateDiff in days plus 1 includes both the first and the last day.
                    rsPlanTotal!Duração.Value = DateDiff("d", CDate(rsPlanTotal!DIniServ.Value), CDate(rsPlanTotal!DFimServ.Value)) + 1
                    rsPlanTotal.MoveNext()
                End While

            End If
        End Sub

        ''' <summary>
        ''' Reads the active currency for the user from GerConfiguracoesUAU.
        ''' </summary>
        Private Shared Function GetMoedaAtiva(usuario As String) As String
            Dim conf As New GerConfiguracoesUAU
            Return conf.GetMoedaAtiva(usuario)
        End Function

        ''' <summary>
        ''' Clears any previous filter and moves to the first row before applying the new one, so
        ''' filters replace each other instead of combining; afterwards EOF means nothing matched.
        ''' </summary>
        Private Shared Sub FiltrarRecordSet(ByRef rs As Recordset, strFiltro As String)
            rs.Filter = ""

            If rs.RecordCount > 0 Then
                rs.MoveFirst()
            End If

            rs.Filter = strFiltro
        End Sub

        ''' <summary>
        ''' Instance method: adds one record and writes each name and value pair of VetDados, from
        ''' row 0 up to the upper bound of its first dimension, then saves it.
        ''' </summary>
        Public Sub PreencheRecordSet(ByRef rsDados As Recordset, VetDados(,) As String)
            Dim i As Integer

            rsDados.AddNew()

            For i = 0 To UBound(VetDados)
                rsDados.Fields(VetDados(i, 0)).Value = VetDados(i, 1)
            Next
            rsDados.Update()
        End Sub

        ''' <summary>
        ''' Works out the current process's surcharge or discount for one parcel and passes it, with
        ''' the previous value and the linked surcharge, to
        ''' GerSiAprov.DistribuirDescontoAcrescimoItemProcesso. The parcel lookup runs only when
        ''' both a parcel number and a parcel date are given; otherwise the current amount stays 0.
        ''' </summary>
        Public Shared Function DistribuirAcrescDesc(lngEmpresa As Long, strObra As String, lngNumProc As Long, usuario As String, moedaAtiva As String, Optional bitTipoAcresDesc As Integer = -1, Optional dblAcrescVinc As Double = 0,
                                     Optional dblValAnt As Double = 0, Optional strDataParcela As String = "", Optional lngNumParc As Long = 0, Optional blnOrigemAcDesc As Boolean = False, Optional lngNumProcAtual As Long = 0) As ResultadoExecucao
            Dim resultado As New ResultadoExecucao
            Dim gerSi As New GerSiAprov
            Dim processoPagamento As GerProcessoPagamento
            Dim dblAcrescProcAtual As Double = 0

            If lngNumParc > 0 And Trim(strDataParcela) <> "" Then
                processoPagamento = New GerProcessoPagamento()
                ' Type 0 reads the parcel's surcharge; any other type, including the default -1,
                ' reads its discount and adds dblValAnt. A positive lngNumProcAtual replaces
                ' lngNumProc for these lookups.
                If bitTipoAcresDesc = 0 Then
                    If lngNumProcAtual > 0 Then
                        dblAcrescProcAtual = processoPagamento.ConsultarAcrescimoPorParcela(lngEmpresa, strObra, lngNumProcAtual, lngNumParc)
                    Else
                        dblAcrescProcAtual = processoPagamento.ConsultarAcrescimoPorParcela(lngEmpresa, strObra, lngNumProc, lngNumParc)
                    End If
                Else
                    ' With blnOrigemAcDesc the passed dblValAnt is replaced by the process's
                    ' normal surcharge or discount grouped by month, and that value is also what
                    ' the distribution call receives.
                    If blnOrigemAcDesc Then
                        dblValAnt = processoPagamento.ConsultarAcrescDescNormalAgrupadoPorMes(lngEmpresa, strObra, lngNumProc, CDate(strDataParcela), lngNumParc)
                    End If

                    If lngNumProcAtual > 0 Then
                        dblAcrescProcAtual = Dec(processoPagamento.ConsultarDescontoPorParcela(lngEmpresa, strObra, lngNumProcAtual, lngNumParc, 0)) + Dec(dblValAnt)
                    Else
                        dblAcrescProcAtual = Dec(processoPagamento.ConsultarDescontoPorParcela(lngEmpresa, strObra, lngNumProc, lngNumParc, 0)) + Dec(dblValAnt)
                    End If
                End If
            End If

            gerSi.MoedaAtiva = moedaAtiva
            gerSi.Usuario = usuario

            ' The closing and payment-date modes are fixed to their Consultar values.
            resultado = gerSi.DistribuirDescontoAcrescimoItemProcesso(lngEmpresa, strObra, lngNumProc, dblValAnt, dblAcrescVinc, bitTipoAcresDesc, GerSiAprov.FechamentoAutomatico.fecConsultar, False, strDataParcela, dblAcrescProcAtual, GerSiAprov.ProcessoApropDataPagto.Consultar)

            Return resultado
        End Function

        ''' <summary>
        ''' Deletes the items of one process that meet the chosen condition, together with their
        ''' dependent rows. Option 0 removes items whose quantity times price is zero, 1 items with
        ''' zero percentage, 2 items matching the caller's condition, and any other value every item
        ''' of the process. The condition is built once and reused on every statement.
        ''' </summary>
        Public Shared Sub EliminarItemProcSIZero(intEmpresa As Integer, strObra As String, lngNumProc As Long, Optional bytOpcaoWhere As Byte = 0, Optional blnConsiderarFormatado As Boolean = False, Optional strWhereComp As String = "")
            Dim f As New FEstoque
            Dim strSql As String
            Dim strWhere As String

            strWhere = " WHERE Empresa_itsi = " & intEmpresa & vbCrLf &
                       "   AND Obra_itsi = '" & strObra & "'" & vbCrLf &
                       "   AND NumProc_itsi = " & lngNumProc & vbCrLf


            ' strWhereComp must start with AND, since it is appended after the fixed conditions.
            Select Case bytOpcaoWhere
                Case 0
                    ' With blnConsiderarFormatado the product is cast to two decimals first:
                    ' quantity 0.001 at price 3 gives 0.003, which becomes 0.00 and is deleted
                    ' only in this mode.
                    If blnConsiderarFormatado = True Then
                        strWhere &= "   AND CAST(Qtde_itsi * Preco_itsi AS NUMERIC(18,2)) = 0 "
                    Else
                        strWhere &= "   AND Qtde_itsi * Preco_itsi = 0 "
                    End If
                Case 1
                    strWhere &= "   AND Porc_itsi = 0 "
                Case 2
                    strWhere &= strWhereComp
            End Select

            ' AdContSIMed, AdContSI, ProcVinc and SiSaida are deleted first, each through a join
            ' back to ItemProcSI, so the items must still exist while these rows are removed;
            ' ItemProcSI goes last.
            strSql = " DELETE FROM AdContSIMed" & vbCrLf &
                     "    FROM AdContSIMed INNER JOIN AdContSi ON Num_AdSi = NumAdContSi_AdSiMed " & vbCrLf &
                     Relacionamentos.RetornarJOIN(ENUM_TABJOINS.AdContSi_Com_ItemProcSi, EnumJoinType.INNER, "", "", "") & vbCrLf &
                     strWhere

            f.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)



            strSql = " DELETE FROM AdContSI" & vbCrLf &
                     "    FROM AdContSI" & vbCrLf &
                     Relacionamentos.RetornarJOIN(ENUM_TABJOINS.AdContSi_Com_ItemProcSi, EnumJoinType.INNER, "", "", "") & vbCrLf &
                     strWhere

            f.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)

            strSql = " DELETE FROM ProcVinc" & vbCrLf &
                     "    FROM ProcVinc" & vbCrLf &
                     Relacionamentos.RetornarJOIN(ENUM_TABJOINS.ProcVinc_Com_ItemProcSI, EnumJoinType.INNER, "", "", "") & vbCrLf &
                     strWhere

            f.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)

            strSql = " DELETE FROM SiSaida" & vbCrLf &
                     "    FROM Sisaida" & vbCrLf &
                     Relacionamentos.RetornarJOIN(ENUM_TABJOINS.SiSaida_Com_ItemProcSi, EnumJoinType.INNER, "", "", "") & vbCrLf &
                     strWhere

            f.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)

            strSql = " DELETE FROM ItemProcSI" & vbCrLf &
                     strWhere

            f.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)

        End Sub

        ''' <summary>
        ''' Lists the distinct contracts whose advances are linked to the process, optionally only
        ''' those also present in ContratoPL. The codes are appended to contratosVinc as
        ''' comma-separated text and, when a list is passed, added to it; the result is True when
        ''' rows were found. Example: contracts 4 and 7 give "4, 7".
        ''' </summary>
        Public Shared Function VerificaProcAdContrato(empresa As Integer, obra As String, numeroProc As Integer, Optional seRelacionarContratoPl As Boolean = False, Optional ByRef contratosVinc As String = "", Optional ByRef listaContratosVinc As ArrayList = Nothing) As Boolean
            Try
                Dim f As New FEstoque

                Dim strSql As String = "SELECT Empresa_AdCont, Obra_AdCont, Contrato_AdCont 
                        FROM AdiantamentoContrato "


                If seRelacionarContratoPl Then
                    strSql &= " INNER JOIN ContratoPL 
                                ON Empresa_contPL = Empresa_AdCont 
                                AND CodCont_contPL = Contrato_AdCont"
                End If

                strSql &= String.Format(" WHERE Empresa_AdCont = {0}
                            AND Obra_AdCont = '{1}'
                            AND NumProc_AdCont = {2}
                      GROUP BY Empresa_AdCont, Obra_AdCont, Contrato_AdCont", empresa, obra, numeroProc)

                Dim rs As Recordset = f.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

                While Not rs.EOF

                    If listaContratosVinc IsNot Nothing Then
                        listaContratosVinc.Add(rs("Contrato_Adcont").Value)
                    End If
                    contratosVinc &= rs("Contrato_Adcont").Value & ", "
                    rs.MoveNext()
                End While

                ' Removes the trailing comma and space left by the loop.
                If Len(contratosVinc) - 2 > 0 Then contratosVinc = Left(contratosVinc, Len(contratosVinc) - 2)

                Return rs.RecordCount > 0

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns in rsDados the sum of Preco_AdSi for one full advance-item key; COALESCE makes
        ''' it a single row with 0 when nothing matches. strPlMes is converted with CDate, so it
        ''' must be given even though it is optional.
        ''' </summary>
        Public Shared Sub BuscaDadosContratoAdiant(lngEmpresa As Long, strObra As String, lngProc As Long, ByRef rsDados As Recordset, Optional strInsumoPL As String = "", Optional strItemPl As String = "", Optional lngProd As Long = 0, Optional lngContrato As Long = 0, Optional strCompPl As String = "", Optional strPlMes As String = "", Optional strInsumoProc As String = "", Optional lngItemCont As Long = 0, Optional lngNumContrato As Long = 0)
            Try
                Dim fin As New FEstoque
                Dim strSql As String

                strSql =
                    " SELECT coalesce(sum(Preco_AdSi),0) Preco_AdSi " &
                    " FROM AdContSi acs " &
                    " WHERE acs.Empresa_AdSi = " & lngEmpresa &
                    "   AND acs.Obra_AdSi = '" & strObra & "'" &
                    "   AND acs.NumProc_AdSi = " & lngProc &
                    "   AND acs.InsumoProc_AdSi = '" & strInsumoProc & "'" &
                    "   AND Item_AdSi = '" & strItemPl & "'" &
                    "   AND Prod_AdSi = " & lngProd &
                    "   AND Contrato_AdSi = " & lngContrato &
                    "   AND Comp_AdSi = '" & strCompPl & "'" &
                    "   AND InsumoPL_AdSi = '" & strInsumoPL & "'" &
                    "   AND PLMes_AdSi = " & FormatarDataBD(CDate(strPlMes), False)

                ' The contract item and contract number narrow the sum only when positive.
                If lngItemCont > 0 Then
                    strSql &= "   AND ItemCont_AdSi = " & lngItemCont
                End If

                If lngNumContrato > 0 Then
                    strSql &= "   AND NumContrato_AdSi = " & lngNumContrato
                End If

                rsDados = fin.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Moves dblVlrTransf of an advance request (AdContSi) and its measurements (AdContSiMed)
        ''' from the origin PL month to the destination month. No write runs here: each INSERT or
        ''' UPDATE is appended to vetAd, and the caller must execute them in that order, since later
        ''' statements look up the destination request created or changed by earlier ones.
        ''' dblVlrAbatido returns the amount counted as moved. The WHERE fragments and INSERT
        ''' prefixes come ready-made from the caller.
        ''' </summary>
        Public Shared Sub AlteraSIAdiantMedicao(strWhereAd As String, strWhereAdMed As String,
            strWhereAdDest As String, strWhereAdMedDest As String, strInsertAdContSi As String,
            strInsertAdContSiMed As String, strItemTabSiPend As String, strProdTabSiPend As String,
            lngContPlTabSiPend As Long, strServTabSiPend As String, strInsuTabSiPend As String,
            strMesPend As String, dblVlrTransf As Double, lngContrato As Long, lngNumAd As Long,
            intItemCont As Integer, ByRef vetAd As ArrayList, usuario As String,
            Optional lngNumMed As Long = 0, Optional ByRef dblVlrAbatido As Double = 0,
            Optional blnAlteraMed As Boolean = True, Optional strMesPLOrigem As String = "",
            Optional strInsumoProcAdSi As String = "")

            Dim strSql As String
            Dim rsAd, rsAdMed, rsMed As New Recordset
            Dim dblValor As Double
            Dim strPendencias As String = ""
            Dim fin As New FEstoque
            Dim strcommand As New StringBuilder

            'Verifica Existência da solicitação no Mês Destino
            strSql = "SELECT Num_Adsi FROM AdContSi " & strWhereAdDest
            ' strWhereAdDest carries the WHERE clause that selects the destination request; it is
            ' reused inside every subquery below.
            rsAd = fin.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

            If rsAd.EOF Then
                'Não existe a Solicitação no Mês Destino
                'No caso da transferência de insumos, podemos ter novos insumos para a mesma solicitação.
                '----
                'Os itens pendentes da transferência, são representados por mês, empresa, obra, item
                'produto, contrato plan., serviço e insumo. Somando a solicitação, temos a pendência mais precisa.
                'para não analisarmos o insumo, então fazemos uma pendência por item mês. 
                'A princípio, falamos que serviço, contrato e item, são desnecessário considerarmos no caso da 
                'solicitação, pois a serviço integrado, um, e os itens são da mesma obra, então está coberto.
                If InStr(strPendencias, strItemTabSiPend & "-" & strProdTabSiPend & "-" & lngContPlTabSiPend & "-" & strServTabSiPend & "-" & strInsuTabSiPend & "-" & strMesPend & "-" & lngContrato & "-" & lngNumAd & "-" & intItemCont & "-" & strInsumoProcAdSi) = 0 Then
                    'Não existe Pendência no Mês da Solicitação para o Serviço/Insumo/Mês 
                    strSql = strInsertAdContSi & ",'" & strItemTabSiPend & "'," & strProdTabSiPend & "," & lngContPlTabSiPend & ",'" & strServTabSiPend & "','" & strInsuTabSiPend & "'," & FormatarDataBD(CDate(strMesPend), False) & "," & Str(dblVlrTransf) & "," & lngContrato & "," & lngNumAd & "," & IIf(intItemCont = 0, "null", intItemCont) & ")"
                    ' The destination row is built from the caller's INSERT prefix plus item,
                    ' product, PL contract, service, insumo, month, amount, contract, advance
                    ' number and contract item, with contract item 0 written as null.
                    vetAd.Add(strSql)
                    strPendencias &= "|" & strItemTabSiPend & "-" & strProdTabSiPend & "-" & lngContPlTabSiPend & "-" & strServTabSiPend & "-" & strInsuTabSiPend & "-" & strMesPend & "-" & lngContrato & "-" & lngNumAd & "-" & intItemCont & "-" & strInsumoProcAdSi
                Else
                    'Já existe Pendência no Mês da Solicitação para o Serviço/Insumo/Mês
                    strSql = "UPDATE AdContSi SET Preco_AdSi = Preco_AdSi + " & Str(dblVlrTransf) & strWhereAdDest
                    vetAd.Add(strSql)
                End If

                '**Adicionando Medição na Solicitação do Mês Destino
                If blnAlteraMed Then
                    ' Selects the origin measurements of this advance in the origin PL month and
                    ' process insumo; strWhereAdMed is appended right after the join condition,
                    ' and a positive lngNumMed narrows it to one measurement.
                    strSql = "SELECT * FROM AdContSiMed INNER JOIN AdContSi acs " _
                           & " ON acs.Num_AdSi = AdContSiMed.NumAdContSi_AdSiMed " & strWhereAdMed _
                           & " AND acs.PLMes_AdSi = " & FormatarDataBD(CDate(strMesPLOrigem), False) _
                           & " AND acs.numad_adsi = " & lngNumAd _
                           & " AND InsumoProc_AdSi = '" & strInsumoProcAdSi & "'"

                    If lngNumMed > 0 Then
                        strSql &= " and CodMed_AdSiMed = " & lngNumMed
                    End If

                    rsAdMed = fin.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

                    'Como iremos produzir um insert de um select. Então as demais colunas não selecionadas virão do Insert, onde retiramos do texto
                    'Retirando tudo de values, e deixando os demais campos .

                    strInsertAdContSiMed = Replace(strInsertAdContSiMed, Right(strInsertAdContSiMed, Len(strInsertAdContSiMed) - InStr(UCase(strInsertAdContSiMed), "VALUE") + 1), "")

                    ' The prefix was cut from its VALUE keyword onward, so an INSERT INTO with
                    ' columns and VALUES keeps only the INSERT INTO with columns, ready for an
                    ' INSERT ... SELECT. In this branch the full amount counts as moved from the
                    ' start.
                    dblVlrAbatido = dblVlrTransf

                    While Not rsAdMed.EOF
                        ' Each measurement takes the smaller of the remaining amount and its own
                        ' value, rounded to two places away from zero: 150 over measurements of
                        ' 100 and 80 moves 100 and then 50.
                        If dblVlrTransf < rsAdMed!Valor_AdSiMed.Value Then
                            dblValor = Round(dblVlrTransf, 2, MidpointRounding.AwayFromZero)
                        Else
                            dblValor = Round(rsAdMed!Valor_AdSiMed.Value, 2, MidpointRounding.AwayFromZero)
                        End If

                        '*************************************************
                        'Atualiza a medição da solicitação no mês destino ou efetua um insert de select, caso não exista
                        'a solicitação
                        strcommand.Clear()
                        ' One batch per measurement: IF EXISTS finds the destination measurement
                        ' under the new PL keys and the destination request and adds the amount to
                        ' it; ELSE copies the origin measurement with those keys, the amount, this
                        ' user and the current date.
                        strcommand.AppendLine("IF EXISTS(SELECT NULL ")
                        strcommand.AppendLine("            FROM AdContSiMed ")
                        strcommand.AppendLine("           WHERE Empresa_AdSiMed        = " & rsAdMed!Empresa_AdSiMed.Value)
                        strcommand.AppendLine("             AND  Obra_AdSiMed          = '" & rsAdMed!Obra_AdSiMed.Value & "'")
                        strcommand.AppendLine("             AND  Contrato_AdSiMed      = " & rsAdMed!Contrato_AdSiMed.Value)
                        strcommand.AppendLine("             AND  CodMed_AdSiMed        = " & rsAdMed!CodMed_AdSiMed.Value)
                        strcommand.AppendLine("             AND  InsMed__AdSiMed       = '" & rsAdMed!InsMed__AdSiMed.Value & "'")
                        strcommand.AppendLine("             AND  Prod_AdSiMed          = " & strProdTabSiPend)
                        strcommand.AppendLine("             AND  ContratoPl_AdSiMed    = " & lngContPlTabSiPend)
                        strcommand.AppendLine("             AND  ItemPl_AdSiMed        = '" & strItemTabSiPend & "'")
                        strcommand.AppendLine("             AND  Comp_AdSiMed          = '" & strServTabSiPend & "'")
                        strcommand.AppendLine("             AND  InsumoPl_AdSiMed      = '" & strInsuTabSiPend & "'")
                        strcommand.AppendLine("             AND  ItemContrato_AdSiMed  = " & rsAdMed!ItemContrato_AdSiMed.Value)
                        strcommand.AppendLine("             AND  NumAdContSi_AdSiMed   = (SELECT Num_Adsi FROM AdContSi " & strWhereAdDest & " )")
                        strcommand.AppendLine("             AND  NumAdiantVinc_AdSiMed = " & rsAdMed!NumAdiantVinc_AdSiMed.Value & ")")

                        strcommand.AppendLine("   UPDATE AdContSiMed ")
                        strcommand.AppendLine("      SET Valor_AdSiMed   = Valor_AdSiMed + " & Str(dblValor))
                        strcommand.AppendLine("         ,UsrAlt_AdSiMed  = '" & usuario & "'")
                        strcommand.AppendLine("         ,DataAlt_AdSiMed = " & FormatarDataBD(Date.Now, False))
                        strcommand.AppendLine("    WHERE Empresa_AdSiMed        = " & rsAdMed!Empresa_AdSiMed.Value)
                        strcommand.AppendLine("      AND Obra_AdSiMed          = '" & rsAdMed!Obra_AdSiMed.Value & "'")
                        strcommand.AppendLine("      AND Contrato_AdSiMed      = " & rsAdMed!Contrato_AdSiMed.Value)
                        strcommand.AppendLine("      AND CodMed_AdSiMed        = " & rsAdMed!CodMed_AdSiMed.Value)
                        strcommand.AppendLine("      AND InsMed__AdSiMed       = '" & rsAdMed!InsMed__AdSiMed.Value & "'")
                        strcommand.AppendLine("      AND Prod_AdSiMed          = " & strProdTabSiPend)
                        strcommand.AppendLine("      AND ContratoPl_AdSiMed    = " & lngContPlTabSiPend)
                        strcommand.AppendLine("      AND ItemPl_AdSiMed        = '" & strItemTabSiPend & "'")
                        strcommand.AppendLine("      AND Comp_AdSiMed          = '" & strServTabSiPend & "'")
                        strcommand.AppendLine("      AND InsumoPl_AdSiMed      = '" & strInsuTabSiPend & "'")
                        strcommand.AppendLine("      AND ItemContrato_AdSiMed  = " & rsAdMed!ItemContrato_AdSiMed.Value)
                        strcommand.AppendLine("      AND NumAdContSi_AdSiMed   = (SELECT Num_Adsi FROM AdContSi " & strWhereAdDest & " )")
                        strcommand.AppendLine("      AND NumAdiantVinc_AdSiMed = " & rsAdMed!NumAdiantVinc_AdSiMed.Value)

                        strcommand.AppendLine(" ELSE ")

                        strSql = strcommand.ToString

                        'Insert as select
                        strSql &= strInsertAdContSiMed & " ( SELECT Empresa_AdSiMed, Obra_AdSiMed, Contrato_AdSiMed, CodMed_AdSiMed, " &
                              " InsMed__AdSiMed, " & strProdTabSiPend & "," & lngContPlTabSiPend & ", '" & strItemTabSiPend & "', '" & strServTabSiPend & "', '" & strInsuTabSiPend & "' , ItemContrato_AdSiMed, " & Str(dblValor) & ", '" & usuario & "'," & FormatarDataBD(Date.Now, False) & ", (SELECT Num_Adsi FROM AdContSi " & strWhereAdDest & " ), NumAdiantVinc_AdSiMed FROM AdContSiMed " &
                              " Where       Empresa_AdSiMed = " & rsAdMed!Empresa_AdSiMed.Value &
                              " AND  Obra_AdSiMed = '" & rsAdMed!Obra_AdSiMed.Value & "'" &
                              " AND  Contrato_AdSiMed = " & rsAdMed!Contrato_AdSiMed.Value &
                              " AND  CodMed_AdSiMed = " & rsAdMed!CodMed_AdSiMed.Value &
                              " AND  InsMed__AdSiMed = '" & rsAdMed!InsMed__AdSiMed.Value & "'" &
                              " AND  Prod_AdSiMed = " & rsAdMed!Prod_AdSiMed.Value &
                              " AND  ContratoPl_AdSiMed = " & rsAdMed!ContratoPl_AdSiMed.Value &
                              " AND  ItemPl_AdSiMed = '" & rsAdMed!ItemPl_AdSiMed.Value & "'" &
                              " AND  Comp_AdSiMed = '" & rsAdMed!Comp_AdSiMed.Value & "'" &
                              " AND  InsumoPl_AdSiMed = '" & rsAdMed!InsumoPl_AdSiMed.Value & "'" &
                              " AND  ItemContrato_AdSiMed = " & rsAdMed!ItemContrato_AdSiMed.Value &
                              " AND  NumAdContSi_AdSiMed = " & rsAdMed!NumAdContSi_AdSiMed.Value &
                              " AND  NumAdiantVinc_AdSiMed = " & rsAdMed!NumAdiantVinc_AdSiMed.Value & ")"

                        '*************************************************
                        vetAd.Add(strSql)

                        'Abatimento na Medição da Solicitação no Mês Origem
                        dblVlrTransf = dblVlrTransf - dblValor

                        rsAdMed.MoveNext()
                    End While
                End If
            Else
                'Existe a solicitação Mês Destino

                If strWhereAdMed = "" Then
                    ' An empty origin filter becomes a condition that is never true, so no origin
                    ' measurement is read and dblVlrAbatido ends at 0.
                    strWhereAdMed = " and 0 = 1"
                End If
                strSql = "SELECT * FROM AdContSiMed INNER JOIN AdContSi acs " _
                & " ON acs.Num_AdSi = AdContSiMed.NumAdContSi_AdSiMed " _
                & strWhereAdMed _
                & " AND acs.PLMes_AdSi = " & FormatarDataBD(CDate(strMesPLOrigem), False) _
                & " AND InsumoProc_AdSi = '" & strInsumoProcAdSi & "'"


                If lngNumMed > 0 Then
                    strSql &= " and CodMed_AdSiMed = " & lngNumMed
                End If

                rsAdMed = fin.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

                If Not rsAdMed.EOF Then
                    'Analisando as medições da Solicitação do Mês de Origem
                    While Not rsAdMed.EOF

                        'Procurando a Medição da Solicitação no Mês Destino
                        strSql = "SELECT AdContSiMed.* FROM AdContSiMed " _
                               & " INNER JOIN AdContSi ON AdContSiMed.NumAdContSi_AdSiMed = AdContSi.Num_AdSi " _
                               & strWhereAdMedDest _
                               & " AND AdContSi.PLMes_AdSi = " & FormatarDataBD(CDate(strMesPend), False) _
                               & " AND CodMed_AdSiMed = " & rsAdMed!CodMed_AdSiMed.Value _
                               & " AND Num_AdSi in " & " (SELECT Num_Adsi FROM AdContSi " & strWhereAdDest & ")"

                        ' Looks for the destination measurement with the same measurement code in
                        ' the pendency month, inside the destination request.
                        rsMed = fin.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

                        'Analisando a Medição da Solicitação no Mês Destino
                        If rsMed.EOF Then
                            ' With no destination measurement and blnAlteraMed set, the request
                            ' gets the whole remaining amount, dblVlrAbatido is set to it, and a
                            ' new measurement copies the origin one for the smaller of the
                            ' remaining amount and its value; that value is also added to
                            ' dblVlrAbatido and taken off the remainder.
                            If blnAlteraMed Then
                                'Atualiza a Solicitação de Material no mês Destino
                                strSql = "UPDATE AdContSi SET Preco_AdSi = Preco_AdSi + " & Str(dblVlrTransf) & strWhereAdDest & " AND Num_Adsi = " & rsAd!Num_Adsi.Value
                                vetAd.Add(strSql)

                                dblVlrAbatido = dblVlrTransf

                                'O valor da Medição no Mês Destino é zero, nada para baixar
                                If dblVlrTransf < rsAdMed!Valor_AdSiMed.Value Then
                                    dblValor = dblVlrTransf
                                Else
                                    dblValor = rsAdMed!Valor_AdSiMed.Value
                                End If

                                'Adiciona a Medição da Solicitação no Mês Destino
                                strSql = strInsertAdContSiMed & ", " & rsAdMed!CodMed_AdSiMed.Value & ", '" & rsAdMed!InsMed__AdSiMed.Value & "'" & ", " & strProdTabSiPend & ", " & lngContPlTabSiPend & ", '" & strItemTabSiPend & "'" & ", '" & strServTabSiPend & "'" & ", '" & strInsuTabSiPend & "', " & intItemCont & ", " & Str(dblValor) & ", '" & usuario & "'" & ", " & FormatarDataBD(Date.Now, False) & ", " & rsAd!Num_Adsi.Value & ", " & rsAdMed!NumAdiantVinc_AdSiMed.Value & " )"

                                ' Here strInsertAdContSiMed is used whole, as the start of a
                                ' VALUES list the caller opened, and the measurement values follow
                                ' it.
                                vetAd.Add(strSql)

                                'Abate da Medição Origem
                                dblVlrAbatido = dblVlrAbatido + dblValor

                                'Abate todo o valor da Pendência
                                dblVlrTransf = dblVlrTransf - dblValor

                                ' Once the remainder reaches zero the method returns, leaving
                                ' later measurements untouched.
                                If dblVlrTransf <= 0 Then
                                    Exit Sub
                                End If

                            Else
                                ' Without blnAlteraMed nothing is queued for this measurement, the
                                ' remaining amount is unchanged and dblVlrAbatido is reset to 0.
                                dblVlrAbatido = 0
                            End If
                        Else
                            'Existe a Medição 
                            'Alterando o valor da medição da Solicitação no Mês Destino
                            If dblVlrTransf < rsAdMed!Valor_AdSiMed.Value Then
                                dblValor = dblVlrTransf
                            Else
                                dblValor = rsAdMed!Valor_AdSiMed.Value
                            End If

                            dblVlrTransf = dblVlrTransf - dblValor

                            ' The destination measurement is increased only when blnAlteraMed is
                            ' set; the destination request below is always increased.
                            If blnAlteraMed Then
                                'Medição da Solicitação no Mês Destino
                                strSql = " UPDATE AdContSiMed set Valor_AdSiMed = Valor_AdSiMed + " & Str(dblValor) _
                              & " WHERE Empresa_AdSiMed = " & rsMed!Empresa_AdSiMed.Value _
                              & " AND Obra_AdSiMed = '" & rsMed!Obra_AdSiMed.Value & "'" _
                              & " AND Contrato_AdSiMed = " & rsMed!Contrato_AdSiMed.Value _
                              & " AND CodMed_AdSiMed = " & rsMed!CodMed_AdSiMed.Value _
                              & " AND InsMed__AdSiMed = '" & rsMed!InsMed__AdSiMed.Value & "'" _
                              & " AND Prod_AdSiMed = " & rsMed!Prod_AdSiMed.Value _
                              & " AND ContratoPl_AdSiMed = " & rsMed!ContratoPl_AdSiMed.Value _
                              & " AND ItemPl_AdSiMed = '" & rsMed!ItemPl_AdSiMed.Value & "'" _
                              & " AND Comp_AdSiMed = '" & rsMed!Comp_AdSiMed.Value & "'" _
                              & " AND InsumoPl_AdSiMed = '" & rsMed!InsumoPl_AdSiMed.Value & "'" _
                              & " AND ItemContrato_AdSiMed = " & rsMed!ItemContrato_AdSiMed.Value _
                              & " AND NumAdContSi_AdSiMed = " & rsMed!NumAdContSi_AdSiMed.Value _
                              & " AND NumAdiantVinc_AdSiMed = " & rsMed!NumAdiantVinc_AdSiMed.Value

                                vetAd.Add(strSql)
                            End If

                            'Solicitação no Mês Destino
                            strSql = "UPDATE AdContSi SET Preco_AdSi = Preco_AdSi + " & Str(dblValor) & strWhereAdDest & " AND Num_Adsi = " & rsMed!NumAdContSi_AdSiMed.Value
                            ' The request is matched through the request number held by the
                            ' destination measurement.
                            vetAd.Add(strSql)

                            'Preço (valor apropriado) do item que já estava apropriado para a S.I., no mês destino
                            'caso já exista um item para de adiant e vinculo de d.o para o mesmo mês de origem da PL
                            'coloca-se o valor da medição abatida para não possibilitar a exceção do fechamento caso
                            'o valor seja maior que o valor da D.O. do item.
                            dblVlrAbatido = dblVlrAbatido + dblValor

                            If dblVlrTransf <= 0 Then
                                Exit Sub
                            End If
                        End If
                        rsAdMed.MoveNext()
                    End While
                Else
                    ' No origin measurement means nothing is queued and dblVlrAbatido returns 0.
                    dblVlrAbatido = 0
                End If
            End If
        End Sub
    End Class
End Namespace
