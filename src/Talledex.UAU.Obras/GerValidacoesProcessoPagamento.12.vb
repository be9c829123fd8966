' Records and edits the additions (tipo 0) and discounts (tipo 1) on payment-process parcels by
' building SQL text and running it through SqlClientEntity against AcrescDesc_Proc and
' AcresDescMedicao. Dados_AcresDesc inserts new entries, either as one row or as one row per type
' from a weighting matrix followed by a cent correction. It can then post the amount to planning
' cost through EstornaCustoPlanejamento, link child processes, and record a measurement row.
' Altera_AcresDesc first applies the cost difference and then rewrites the row.
' DistribuirAcrescDescParcela hands the distribution to GerSiAprov, and
' ObterConsultaProcessoNormal returns a query string. Text values placed in the SQL pass through
' TextoLiteralSql, ValidaDescricao or FormatarDataBD.
Imports System.Globalization
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.GerPlanejamento
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public Class GerValidacoesProcessoPagamento

#Region "Funções de Tratamento dos Acrescimos e Descontos"

     ''' <summary>
     ''' Inserts a new addition or discount and returns a ResultadoExecucao. A zero valor yields
     ''' Sucesso False and writes nothing. Otherwise it takes the next entry number and, unless
     ''' apenasMedicao is set, inserts into AcrescDesc_Proc and may post cost. When modo is 1 it
     ''' checks the linked child process. When numeroMedicao is positive and gravaMedicao is set, it
     ''' also inserts into AcresDescMedicao. If apenasMedicao is True, Sucesso is not assigned
     ''' anywhere in this method.
     ''' </summary>
     Private Function Dados_AcresDesc(ByVal codigoEmpresa As Integer _
                                    , ByVal codigoObra As String _
                                    , ByVal numeroProcesso As Integer _
                                    , ByVal numeroParcelas As Integer _
                                    , ByVal tipo As Byte _
                                    , ByVal modo As Byte _
                                    , ByVal valor As Decimal _
                                    , ByVal descricaoAcresDesc As String _
                                    , Optional ByVal cap As String = "" _
                                    , Optional ByVal processoFilho As Integer = 0 _
                                    , Optional ByVal parcelaFilho As Integer = 0 _
                                    , Optional ByVal numeroContrato As Integer = 0 _
                                    , Optional ByVal numeroMedicao As Integer = 0 _
                                    , Optional ByVal gravaMedicao As Boolean = True _
                                    , Optional ByVal historicoContab As String = "" _
                                    , Optional ByVal apenasMedicao As Boolean = False _
                                    , Optional ByVal alterarCusto As Boolean = False _
                                    , Optional ByVal tipoAcresDesc As Byte = 0 _
                                    , Optional ByVal validarNumeroAcd As Boolean = False _
                                    , Optional ByVal dataAcresDesc As String = "" _
                                    , Optional ByVal descontoCompINSS As Byte = 0 _
                                    , Optional ByVal numeroEdm As Integer = 0 _
                                    , Optional ByVal vetorDadosTipoAcres As String(,) = Nothing _
                                    , Optional ByVal calcularDesconto As Byte = 0 _
                                    , Optional ByVal usuarioLogado As String = "" _
                                    ) As Talledex.UAU.Comp.ResultadoExecucao


        Try

            Dados_AcresDesc = New Comp.ResultadoExecucao

            Dim insereClean As Boolean = False
            Dim i As Integer
            Dim _str As New StringBuilder

            Dim _ent As SqlClientEntity = New SqlClientEntity

            Dim _rst As Recordset
            Dim _campos As String
            Dim _valores As String
            Dim _numero As Integer
            Dim somatoria As Double

            Dim objGerFinanceiro As New UAU.Comp.GerFinanceiro

            Dim todosPercentuaisIguais As Boolean

            ' A zero amount is rejected before any query runs. A negative amount is not rejected
            ' here.
            If valor = 0 Then

                Dados_AcresDesc.Sucesso = False
                Exit Function

            Else

                ' CalcDesc_acd gets calcularDesconto only for discounts whose modo is 0 or 2.
                ' Every other combination stores NULL in that column.
                insereClean = ((tipo = 1) And ((modo = 0) Or (modo = 2)))

            End If

            ' The next number is scoped by company, obra, process and tipo, not by parcel, so
            ' entries on different parcels of the same process share one sequence. When there are
            ' no rows, MAX returns NULL and the number falls back to 1 below.
            _str.Append(String.Format(CultureInfo.CurrentCulture, " SELECT MAX(Numero_Acd) + 1 AS Numero FROM AcrescDesc_Proc
                                      WHERE Empresa_Acd = {0}
                                      AND Obra_Acd = '{1}'
                                      AND NumProc_Acd = {2}
                                      AND Tipo_Acd = {3}", codigoEmpresa, TextoLiteralSql(codigoObra), numeroProcesso, tipo))

            _rst = _ent.LoadSqlRecordset(_str.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            If Not _rst.EOF Then
                If IsDBNull(_rst.Fields("Numero").Value) Then
                    _numero = 1
                Else
                    _numero = CInt(MetodosGerais.Dbl(_rst.Fields("Numero").Value))
                End If
            Else
                _numero = 1
            End If

            ' When apenasMedicao is set, nothing is written to AcrescDesc_Proc and no cost is
            ' posted. The number computed above can still reach the measurement row unless
            ' validarNumeroAcd recomputes it.
            If Not apenasMedicao Then

                If String.IsNullOrEmpty(dataAcresDesc) Then
                    ' Today's date is stored as text in the current culture. CDate parses it back
                    ' with the same culture when the INSERT values are built.
                    dataAcresDesc = Date.Today
                End If

                ' cap becomes an SQL fragment here: the bare word Null, or a quoted and escaped
                ' literal. It is concatenated into _valores without further quoting.
                If String.IsNullOrEmpty(cap) Then
                    cap = "Null"
                Else
                    cap = "'" & TextoLiteralSql(cap) & "'"
                End If

                ' The column order must match the order of _valores. The last four columns
                ' (Numero_Acd, TipoAcrescDesc_acd, Valor_Acd, CalcDesc_acd) are filled by
                ' placeholders {2} to {5} in the INSERT formats, so they must stay at the end.
                _campos = "Empresa_Acd, NumProc_Acd, NumParc_Acd, Obra_Acd, Tipo_Acd, Modo_Acd, Descricao_Acd," _
                            & "  Data_Acd, Cap_Acd, ModoOrigem_Acd, UsrCAd_Acd, DAtaCad_Acd, HistLanc_acd, DescCompensacao_acd"

                ' In modo 1 the child process and parcel are stored, and ObraFilho_Acd receives
                ' the same codigoObra as the parent.
                If modo = 1 Then
                    _campos += ", NumProcFilho_Acd, NumParcFilho_Acd, ObraFilho_Acd"
                End If

                If (numeroEdm > 0) Then
                    _campos += ", NumEdm_acd"
                End If

                _campos += ", Numero_Acd, TipoAcrescDesc_acd, Valor_Acd"

                _campos += ", CalcDesc_acd"

                ' modo is written to both Modo_Acd and ModoOrigem_Acd. The description is cut to
                ' 150 characters before quote-doubling, so the escaped text can be longer. A
                ' history that is Nothing or empty becomes Null; any other history has CR and LF
                ' removed and passes through ValidaDescricao.
                _valores = codigoEmpresa & ", " _
                            & numeroProcesso & ", " _
                            & numeroParcelas & ", " _
                            & "'" & TextoLiteralSql(codigoObra) & "', " _
                            & tipo & ", " _
                            & modo & ", " _
                            & "'" & TextoLiteralSql(Mid(descricaoAcresDesc, 1, 150)) & "', " _
                            & FormatarDataBD(CDate(dataAcresDesc), False) & ", " _
                            & cap & ", " _
                            & modo & ", " _
                            & "'" & TextoLiteralSql(usuarioLogado) & "', " _
                            & FormatarDataBD(Date.Now, False) & ", " _
                            & If(If(historicoContab, "") = "", "Null", "'" & ValidaDescricao(historicoContab.Replace(vbCr, "").Replace(vbLf, "")) & "'") & ", " _
                            & descontoCompINSS

                ' These three values match the three child columns appended to _campos above, in
                ' the same order.
                If modo = 1 Then
                    _valores += ", " & processoFilho & ", " _
                                     & parcelaFilho & ", " _
                                     & "'" & TextoLiteralSql(codigoObra) & "'"
                End If

                If (numeroEdm > 0) Then
                    _valores += ", " & numeroEdm
                End If

                somatoria = 0
                'Alteração de Acrescimos e Descontos não tem vetor, portanto não entra neste condicional
                If vetorDadosTipoAcres IsNot Nothing Then
                    ' Each matrix row is a type code given by its index i. Column 0 is the weight,
                    ' column 2 the divisor, and column 1 is a flag that is read below. Rows whose
                    ' column 0 is not positive are skipped.
                    If vetorDadosTipoAcres.GetUpperBound(0) > -1 Then

                        'Diminui em 1 a numeração no processo para já deixar na posição correta para o 1º loop item inexistente ou nao diferente de 0 (zero)
                        _numero -= 1
                        ' Because of the decrement above, the first inserted row gets the number
                        ' computed from MAX+1 and each later inserted row gets the next number.
                        ' After the loop, _numero holds the number of the last inserted row.
                        For i = 0 To vetorDadosTipoAcres.GetUpperBound(0)
                            If MetodosGerais.Dbl(vetorDadosTipoAcres(i, 0)) > 0 Then
                                tipoAcresDesc = CByte(i)

                                _numero += 1

                                If CDbl(vetorDadosTipoAcres(i, 1)) = 0 Then
                                    todosPercentuaisIguais = False
                                    vetorDadosTipoAcres(i, 1) = 1
                                Else
                                    todosPercentuaisIguais = True
                                End If

                                ' Example: with valor 100, weight 1 and divisor 3, the row gets
                                ' ArredN(33.333…, 2) = 33.33, and that value is added to
                                ' somatoria. The INSERT below recomputes the same expression for
                                ' the stored value.
                                somatoria += ArredN((Convert.ToDouble(valor) / vetorDadosTipoAcres(i, 2) * vetorDadosTipoAcres(i, 0)), 2)

                                _str.Clear()
                                ' Str writes the amount with a period as the decimal separator
                                ' whatever the current culture is. The matrix index i is stored as
                                ' TipoAcrescDesc_acd.
                                _str.Append(
                            String.Format(CultureInfo.CurrentCulture, " INSERT INTO AcrescDesc_Proc ({0}) VALUES ({1} , {2}, {3}, {4} , {5})", _campos, _valores _
                                          , _numero, i, Str(ArredN((Convert.ToDouble(valor) / vetorDadosTipoAcres(i, 2) * vetorDadosTipoAcres(i, 0)), 2)), If(insereClean, calcularDesconto, "NULL")))

                                _ent.ExecuteSql(_str.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
                            End If
                        Next i
                    End If

                    ' This turns somatoria into the remainder between valor and the sum of the
                    ' rounded parts. Example: three rows of 33.33 against 100 leave 0.01. If the
                    ' rounded parts exceed valor, the remainder is negative.
                    If (somatoria > 0) And (todosPercentuaisIguais) Then
                        'Redução de centavos gerados entre o valor total do Desconto/Acresc. e o somatório dos tipos de Desc/Acres (Material, Mão de Obra, Transporte, etc)
                        somatoria = CDbl(valor) - somatoria
                    End If

                    'Se o somátório for diferente de zero, ou seja, dará diferença de centavos, é necessário fazer a redução para o tipo de desc/acres
                    If (somatoria <> 0) And (todosPercentuaisIguais) Then

                        _str.Clear()
                        ' The remainder is added to rows with type code tipoAcresDesc, which after
                        ' the loop is the index of the last inserted row. The WHERE clause filters
                        ' by parcel and type code but not by Numero_Acd, so every matching row on
                        ' that parcel receives it.
                        _str.Append(
                            String.Format(CultureInfo.CurrentCulture, " UPDATE AcrescDesc_Proc SET Valor_Acd = Valor_Acd + {0}
                                              WHERE Empresa_Acd = {1}
                                                 AND Obra_Acd = '{2}'
                                                 And NumProc_Acd = {3}
                                                 And NumParc_Acd = {4}
                                                 And Tipo_Acd = {5}
                                                 And TipoAcrescDesc_acd = {6}", Str(somatoria), codigoEmpresa, TextoLiteralSql(codigoObra) _
                                                 , numeroProcesso, numeroParcelas, tipo, tipoAcresDesc))

                        _ent.ExecuteSql(_str.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
                    End If
                Else
                    ' Without a matrix, one row is inserted with the caller's tipoAcresDesc as
                    ' type code and the full valor.
                    _str.Clear()
                    _str.Append(
                            String.Format(CultureInfo.CurrentCulture, " INSERT INTO AcrescDesc_Proc ({0}) VALUES ({1} , {2}, {3}, {4} , {5})", _campos, _valores _
                                          , _numero, tipoAcresDesc, Str(valor), If(insereClean, calcularDesconto, "NULL")))

                    _ent.ExecuteSql(_str.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

                End If

                Dados_AcresDesc.Sucesso = True

                If alterarCusto Then

                    ' Cost is posted as a new entry (alteracao False, previous value 0) using the
                    ' last assigned number. Its Boolean result replaces the Sucesso just set to
                    ' True.
                    Dados_AcresDesc.Sucesso = EstornaCustoPlanejamento(codigoEmpresa, codigoObra, numeroProcesso, numeroParcelas, usuarioLogado, _numero, tipo, False, CDbl(valor), 0)

                End If

            End If
            ' This runs even when apenasMedicao skipped the AcrescDesc_Proc insert.
            If modo = 1 Then
                objGerFinanceiro.VerificarSeProcTemVinculado(codigoEmpresa, codigoObra, numeroProcesso, numeroParcelas, processoFilho, parcelaFilho)
            End If
            If (numeroMedicao > 0) And (gravaMedicao) Then

                ' Without validarNumeroAcd, the measurement row reuses _numero from the
                ' AcrescDesc_Proc numbering. With it, the number restarts from MAX+1 over
                ' AcresDescMedicao for the same company, contract, process and tipo.
                If validarNumeroAcd = True Then
                    _str.Clear()
                    _str.Append(
                                String.Format(CultureInfo.CurrentCulture, " SELECT MAX(Num_Acd) + 1 AS Numero FROM AcresDescMedicao
                                      WHERE Empresa_Acd = {0}
                                      AND Contrato_Acd = '{1}'
                                      AND NumProc_Acd = {2}
                                      AND Tipo_Acd = {3}", codigoEmpresa, numeroContrato, numeroProcesso, tipo))

                    _rst = _ent.LoadSqlRecordset(_str.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

                    If Not _rst.EOF Then
                        If IsDBNull(_rst.Fields("Numero").Value) Then
                            _numero = 1
                        Else
                            _numero = CInt(MetodosGerais.Dbl(_rst.Fields("Numero").Value))
                        End If
                    Else
                        _numero = 1
                    End If
                End If

                ' The measurement row stores the full valor through Str. It does not store the
                ' per-type split written to AcrescDesc_Proc.
                _campos = "Empresa_Acd, Contrato_Acd, CodMed_Acd, Num_Acd, NumProc_Acd, NumParc_Acd, Tipo_Acd, Modo_Acd, Valor_Acd"

                If modo = 1 Then
                    _campos += ", NumProcFilho_Acd, NumParcFilho_Acd"
                End If

                _valores = codigoEmpresa & ", " _
                            & numeroContrato & ", " _
                            & numeroMedicao & ", " _
                            & _numero & ", " _
                            & numeroProcesso & ", " _
                            & numeroParcelas & ", " _
                            & tipo & ", " _
                            & modo & ", " _
                            & Str(valor)

                ' The child process and parcel go into the two extra columns added to _campos when
                ' modo is 1.
                If modo = 1 Then
                    _valores += ", " & processoFilho & ", " _
                                & parcelaFilho
                End If


                _str.Clear()
                _str.Append(
                            String.Format(CultureInfo.CurrentCulture, "INSERT INTO AcresDescMedicao ({0}) VALUES ({1})", _campos, _valores))

                _ent.ExecuteSql(_str.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Turns a new or changed amount into a non-negative magnitude plus a sign operator and passes
    ''' both to GerPlanejamento.AtualizarDadosEstornoPlanejamento. Additions increase cost and
    ''' discounts decrease it. A tipoAcresDesc other than 0 or 1 posts nothing, and the function
    ''' returns True whenever no exception is raised.
    ''' </summary>
    Private Function EstornaCustoPlanejamento(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroProcesso As Integer, ByVal numeroParcelas As Integer, ByVal usuarioLogado As String, ByVal numeroAcresDesc As Integer, ByVal tipoAcresDesc As Byte, ByVal alteracao As Boolean, ByVal valorNovo As Double, ByVal valorAntigo As Double) As Boolean

        Try
            Dim objGerPlanejamento As New UAU.Comp.GerPlanejamento

            Dim operador As EnumOperadorMultiplicacao
            Dim valor As Double

            Select Case tipoAcresDesc
                Case 0 'Acréscimos
                    ' A new addition posts its full amount as positive. On a change, only the
                    ' difference is posted. Example: an addition lowered from 80 to 50 gives -30,
                    ' which is sent as 30 with operador Negativo.
                    If alteracao = False Then
                        operador = EnumOperadorMultiplicacao.Positivo
                        valor = valorNovo
                    Else
                        valor = valorNovo - valorAntigo
                        If valor < 0 Then
                            operador = EnumOperadorMultiplicacao.Negativo
                            valor = valor * -1
                        Else
                            operador = EnumOperadorMultiplicacao.Positivo
                        End If

                    End If
                    ' Additions are posted with EnumTipoAltEstornoCusto.Estorno. The discount
                    ' branch below passes Alteracao instead.
                    objGerPlanejamento.AtualizarDadosEstornoPlanejamento(codigoEmpresa _
                                                                      , codigoObra _
                                                                      , numeroProcesso _
                                                                      , numeroParcelas _
                                                                      , EnumTipoAltEstornoCusto.Estorno _
                                                                      , usuarioLogado _
                                                                      , numeroAcresDesc _
                                                                      , valor _
                                                                      , operador)


                Case 1 'Descontos

                    ' Signs are mirrored for discounts. Example: a discount lowered from 50 to 30
                    ' gives -20, which is sent as 20 with operador Positivo because less discount
                    ' means more cost.
                    If alteracao = False Then
                        operador = EnumOperadorMultiplicacao.Negativo
                        valor = valorNovo
                    Else
                        valor = valorNovo - valorAntigo
                        If valor < 0 Then
                            operador = EnumOperadorMultiplicacao.Positivo
                            valor = valor * -1
                        Else
                            operador = EnumOperadorMultiplicacao.Negativo
                        End If

                    End If
                    objGerPlanejamento.AtualizarDadosEstornoPlanejamento(codigoEmpresa _
                                                                              , codigoObra _
                                                                              , numeroProcesso _
                                                                              , numeroParcelas _
                                                                              , EnumTipoAltEstornoCusto.Alteracao _
                                                                              , usuarioLogado _
                                                                              , numeroAcresDesc _
                                                                              , valor _
                                                                              , operador)
            End Select

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Changes an existing addition or discount identified by company, obra, process, parcel,
    ''' number and tipo. When alterarCusto is set, it first posts the difference between
    ''' valorAcresDesc and valorAntigo to planning cost. The UPDATE runs only if resultado.Sucesso
    ''' is True at that point, and here that flag is assigned only by the cost step.
    ''' </summary>
    Public Function Altera_AcresDesc(ByVal codigoEmpresa As Integer _
                                   , ByVal codigoObra As String _
                                   , ByVal numeroProcesso As Integer _
                                   , ByVal numeroParcelas As Integer _
                                   , ByVal usuarioLogado As String _
                                   , ByVal numeroAcresDesc As Integer _
                                   , ByVal tipo As Byte _
                                   , ByVal modo As Byte _
                                   , ByVal valorAcresDesc As Double _
                                   , ByVal valorAntigo As Double _
                                   , ByVal descricaoAcresDesc As String _
                                   , ByVal capAcresDesc As String _
                                   , ByVal historicoContab As String _
                                   , ByVal dataAcresDesc As String _
                                   , ByVal alterarCusto As Boolean _
                                   , ByVal tipoAcresDesc As Byte _
                                   , Optional ByVal numeroEdm As Integer = 0 _
                                   , Optional ByVal tipoCalculo As Integer = -1 _
                                   ) As UAU.Comp.ResultadoExecucao

        Try
            Dim resultado As New UAU.Comp.ResultadoExecucao
            Dim _str As New StringBuilder
            Dim _ent As SqlClientEntity = New SqlClientEntity

            If alterarCusto Then
                ' tipo, not tipoAcresDesc, selects the addition or discount branch of the cost
                ' posting.
                resultado.Sucesso = EstornaCustoPlanejamento(codigoEmpresa, codigoObra, numeroProcesso, numeroParcelas, usuarioLogado, numeroAcresDesc, tipo, True, valorAcresDesc, valorAntigo)
            End If

            If resultado.Sucesso Then

                ' The key columns are set to the same values the WHERE clause matches, so the row
                ' keeps its identity. Unlike the insert path, the description is not truncated and
                ' CR and LF are not removed from the history.
                _str.Append(
                            String.Format(CultureInfo.CurrentCulture, " UPDATE AcrescDesc_Proc SET 
                                     Empresa_acd = {0}
                                    , Numero_acd = {1}
                                    , NumProc_acd = {2}
                                    , NumParc_acd = {3}
                                    , Obra_acd = '{4}'
                                    , Tipo_acd = {5}
                                    , Modo_acd = {6}
                                    , Descricao_acd = '{7}'
                                    , HistLanc_acd = {8}
                                    , Cap_acd = {9}
                                    , Valor_acd = {10}
                                    , Data_acd = {11}
                                    , TipoAcrescDesc_acd = {12} ", codigoEmpresa _
                                    , numeroAcresDesc _
                                    , numeroProcesso _
                                    , numeroParcelas _
                                    , TextoLiteralSql(codigoObra) _
                                    , tipo _
                                    , modo _
                                    , TextoLiteralSql(descricaoAcresDesc) _
                                    , If(If(historicoContab, "") = "", "Null", "'" & ValidaDescricao(historicoContab) & "'") _
                                    , If(capAcresDesc = "Null", capAcresDesc, "'" & TextoLiteralSql(capAcresDesc) & "'") _
                                    , Str(valorAcresDesc) _
                                    , FormatarDataBD(CDate(dataAcresDesc), False) _
                                    , tipoAcresDesc))

                ' A numeroEdm of zero or less clears any existing NumEdm_acd on the row to NULL.
                If numeroEdm > 0 Then
                    _str.Append(String.Format(" , NumEdm_acd = {0} ", numeroEdm))
                Else
                    _str.Append(" , NumEdm_acd = NULL ")
                End If

                ' Only a tipoCalculo of 0 or 1 is stored in CalcDesc_acd. The default of -1, or
                ' any other value, writes NULL.
                _str.Append(String.Format(", CalcDesc_acd = {0}
                                    WHERE Empresa_acd = {1}
                                       And Obra_acd = '{2}'
                                       And NumProc_acd = {3}
                                       And NumParc_acd = {4}
                                       And Numero_acd = {5}
                                       And Tipo_acd = {6}", If(tipoCalculo = 0 Or tipoCalculo = 1, tipoCalculo, "NULL"), codigoEmpresa, TextoLiteralSql(codigoObra), numeroProcesso, numeroParcelas, numeroAcresDesc, tipo))

                _ent.ExecuteSql(_str.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Works out the current total for a parcel and asks GerSiAprov to distribute an addition or
    ''' discount across the process items. When numeroParcela is not positive or dataParcela is
    ''' empty, valorTotalParcela stays 0 and only the distribution call runs.
    ''' </summary>
    Public Function DistribuirAcrescDescParcela(ByVal codigoEmpresa As Integer _
                               , ByVal codigoObra As String _
                               , ByVal numeroProcesso As Integer _
                                  , ByVal moedaAtiva As String _
                               , ByVal usuario As String _
                               , Optional ByVal tipo As Integer = -1 _
                               , Optional ByVal valorAcresDesc As Double = 0 _
                               , Optional ByVal valorAnterior As Double = 0 _
                               , Optional ByVal dataParcela As String = "" _
                               , Optional ByVal numeroParcela As Integer = 0 _
                               , Optional ByVal origemAcresDesc As Boolean = False _
                               , Optional ByVal processoAtual As Integer = 0 _
                               ) As UAU.Comp.ResultadoExecucao

        Try
            Dim dadosRateio As New UAU.Comp.ResultadoExecucao
            Dim objGerSiAprov As New GerSiAprov
            Dim _objProcPagToolBox As New UAU.Comp.GerProcessoPagamento

            Dim valorTotalParcela As Double = 0

            If ((numeroParcela > 0) And (Not String.IsNullOrEmpty(dataParcela))) Then

                ' Only tipo 0 reads additions for the parcel. Any other tipo, including the
                ' default -1, takes the discount branch.
                If tipo = 0 Then

                    If processoAtual > 0 Then
                        valorTotalParcela = _objProcPagToolBox.ConsultarAcrescimoPorParcela(codigoEmpresa, codigoObra, processoAtual, numeroParcela)
                    Else
                        valorTotalParcela = _objProcPagToolBox.ConsultarAcrescimoPorParcela(codigoEmpresa, codigoObra, numeroProcesso, numeroParcela)
                    End If
                Else

                    If origemAcresDesc Then
                        ' When origemAcresDesc is set, the caller's valorAnterior is replaced by
                        ' the month-grouped normal value read for the parcel's date. That
                        ' replacement is also what the distribution call below receives.
                        valorAnterior = _objProcPagToolBox.ConsultarAcrescDescNormalAgrupadoPorMes(codigoEmpresa, codigoObra, numeroProcesso, CDate(dataParcela), numeroParcela)
                    End If

                    If processoAtual > 0 Then
                        ' processoAtual, when positive, changes only which process the parcel
                        ' totals are read from. The distribution below still uses numeroProcesso.
                        ' The sum is done in Decimal and then converted to Double.
                        valorTotalParcela = CDbl(Dec(_objProcPagToolBox.ConsultarDescontoPorParcela(codigoEmpresa, codigoObra, processoAtual, numeroParcela, 0)) + Dec(valorAnterior))
                    Else
                        valorTotalParcela = CDbl(Dec(_objProcPagToolBox.ConsultarDescontoPorParcela(codigoEmpresa, codigoObra, numeroProcesso, numeroParcela, 0)) + Dec(valorAnterior))
                    End If

                End If
            End If

            ' MoedaAtiva and Usuario are set on the GerSiAprov instance before the distribution
            ' call.
            objGerSiAprov.MoedaAtiva = moedaAtiva
            objGerSiAprov.Usuario = usuario
            dadosRateio = objGerSiAprov.DistribuirDescontoAcrescimoItemProcesso(codigoEmpresa, codigoObra, numeroProcesso, valorAnterior, valorAcresDesc, tipo, GerSiAprov.FechamentoAutomatico.fecConsultar, False, dataParcela, valorTotalParcela, GerSiAprov.ProcessoApropDataPagto.Consultar)

            Return dadosRateio
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds, without running it, a SELECT over a company's process items whose planned quantity
    ''' or total still differs from what is appropriated in ItemProcSI. Quantities are converted
    ''' with ConversaoUnid.Fator_cu, or 1 when no conversion exists. Processes of TipoProc_dproc 18
    ''' are excluded, and so are processes whose measurement has a linked advance.
    ''' </summary>
    Private Function ObterConsultaProcessoNormal(ByVal codigoEmpresa As Short _
                                              , ByVal codigoObraProc As String _
                                              , ByVal numeroProcesso As Integer _
                                              , ByVal mesPlanejamento As String _
                                                ) As String

        Dim query As New Text.StringBuilder
        ' Each appropriation's Qtde_itsi × Preco_itsi is cast to two decimals before SUM. The
        ' OUTER APPLY returns a row only when VincAdiantMedicao matches the process's contract and
        ' measurement, which the closing filter later excludes.
        query.Append(String.Format(" SELECT Empresa_item 
                                ,ObraProc_item 
                                ,NumProc_item 
                                ,CodInsProc_item 
                                ,G1G2_Ins 
                                ,QtdeProc_Item 
                                ,Total_Item 
                                ,UnidProc_Item 
                                ,CasaDecQtde_ProcPar 
                                ,SUM(TotalSI) AS TotalSI
                                ,SUM(Qtde_itsi) AS Qtde_itsi
                           FROM(SELECT Empresa_item 
                                      ,ObraProc_item 
                                      ,NumProc_item
                                      ,CodInsProc_item 
                                      ,G1G2_Ins 
                                      ,UnidProc_Item 
                                      ,Itens_Proc.QtdeProc_Item 
                                      ,Itens_Proc.Total_Item 
                                      ,DadosProcParam.CasaDecQtde_ProcPar 
                                      ,CAST((Qtde_itsi * Preco_itsi) AS NUMERIC(18 ,2)) As TotalSI 
                                      ,Qtde_itsi * COALESCE(ConversaoUnid.Fator_cu,1) AS Qtde_itsi 
                                  FROM Itens_Proc 
                                  INNER JOIN DadosProcParam 
                                     ON Empresa_ProcPar = Empresa_item 
                                     AND Obra_ProcPar = ObraProc_Item 
                                     AND NumProc_ProcPar = NumProc_Item 
                             INNER JOIN vwDadosProc AS vdp  
                                     ON Itens_Proc.Empresa_item = vdp.Empresa_dproc 
                                    AND Itens_Proc.ObraProc_Item = vdp.Obra_dproc 
                                    AND Itens_Proc.NumProc_Item = vdp.NumProc_dproc 
                                 INNER JOIN ItemProcSI
                                     ON Empresa_item = Empresa_itsi 
                                     AND ObraProc_Item = Obra_itsi 
                                     AND NumProc_Item = NumProc_itsi 
                                     AND CodInsProc_Item = InsumoProc_itsi 
                      OUTER APPLY(SELECT TOP 1 vam.Empresa_AdMed  
                                    FROM VincAdiantMedicao AS vam 
                                   WHERE vam.Empresa_AdMed = vdp.Empresa_dproc 
                                     AND vam.Contrato_AdMed = vdp.Contrato_dproc 
                                     And vam.CodMed_AdMed = vdp.CodMed_dproc) As DescAdiant 
                                 INNER JOIN Insumos 
                                      On  Empresa_ins = ItemProcSI.Empresa_itsi 
                                      And Obra_ins = ItemProcSI.Obra_itsi 
                                      And Cod_ins = ItemProcSI.InsumoPL_itsi 
                                 Left JOIN  ConversaoUnid 
                                      On UnidPL_cu = Insumos.Unid_ins   
                                      And UnidConvertida_cu = Itens_Proc.UnidProc_Item 
                                WHERE  Empresa_item = {0}
                                       And ObraProc_Item = '{1}'
                                       And vdp.TipoProc_dproc <> 18 ", codigoEmpresa, TextoLiteralSql(codigoObraProc)))


        ' A numeroProcesso of zero or less leaves the query covering every process of the obra.
        If (numeroProcesso > 0) Then
            query.Append(String.Format(CultureInfo.CurrentCulture, "  AND NumProc_Item = {0} ", numeroProcesso))
        End If

        ' The month filter keeps a process if any of its ItemProcSI rows has PLMes_itsi equal to
        ' the parsed date. It does not restrict the rows that are summed.
        If Not String.IsNullOrEmpty(mesPlanejamento) Then
            query.Append(
                    String.Format(CultureInfo.CurrentCulture, "  AND EXISTS(
                                    SELECT NULL  
                                    From ItemProcSI As IPS 
                                   Where vdp.Empresa_dproc = IPS.Empresa_itsi 
                                     And vdp.Obra_dproc = IPS.Obra_itsi 
                                     And vdp.NumProc_dproc = IPS.NumProc_itsi 
                                     And IPS.PLMes_itsi = {0}) ", FormatarDataBD(CDate(mesPlanejamento), False)))
        End If

        ' This append closes the derived table, so every optional filter must be appended before
        ' it. Example: an item with G1G2_Ins 1, QtdeProc_Item 10 and summed quantity 8 gives
        ' ABS(2) > 0 and is returned; other items compare Total_Item with the summed TotalSI.
        query.Append(" AND DescAdiant.Empresa_AdMed IS NULL) AS TABELA 
                        GROUP BY  Empresa_item 
                                ,ObraProc_item 
                                ,NumProc_item 
                                ,CodInsProc_item 
                                ,G1G2_Ins 
                                ,QtdeProc_Item 
                                ,CasaDecQtde_ProcPar 
                                ,Total_Item 
                                ,UnidProc_Item 
            HAVING ABS(CASE WHEN G1G2_Ins = 1 THEN  QtdeProc_Item - SUM(Qtde_itsi)  
                            ELSE Total_Item - SUM(TotalSI) END) > 0 ")

        Return query.ToString
    End Function

    ''' <summary>
    ''' Makes text fit inside a single-quoted SQL literal by doubling each quote, so a'b becomes
    ''' a''b. Nothing becomes an empty string, and callers add the surrounding quotes themselves.
    ''' </summary>
    Private Shared Function TextoLiteralSql(ByVal texto As String) As String
        Return If(texto, "").Replace("'", "''")
    End Function

#End Region

End Class
