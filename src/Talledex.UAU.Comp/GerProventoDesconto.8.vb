' Validates, saves and logs company-level proventos/descontos, and copies a list of them into one
' company. CopiarProvDescParaEmpresa walks the list row by row: it validates each row with
' ValidarDadosProvDescEmp, saves it with GravarProventoDescontoEmpresa, then records the
' before/after values with GravarLogProventoDesconto. GravaProvDescEmp runs the same validation
' and save for a single record. The whole copy uses the thread's TransactionMgr. Saving reads the
' class field _inconsistenciasGeradas to build its messages. The eSocial checks and the key
' helpers below build registry keys from the company and provento/desconto codes.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio.TipoEvento
Imports System.Text

Partial Public Class GerProventoDesconto

#Region "Atributos"
#End Region

#Region "Log de eventos"
    ''' <summary>
    ''' Builds a two-column "previous | current" text from the reflected public properties of dados
    ''' and stores it as an internal comment keyed to the record. dados must not be Nothing. When
    ''' dadosAnterior is Nothing, every non-null current value is logged. Otherwise only values that
    ''' differ are logged. If no row is produced, nothing is written.
    ''' </summary>
    Public Sub GravarLogProventoDesconto(ByVal dados As ProvDescInfo, ByVal dadosAnterior As ProvDescInfo, ByVal origem As Origem, ByVal codigoFuncionario As Integer, ByVal codigoEmpresa As Integer, ByVal usrLogin As String)
        '----------------------------------------------------------------------------------------- 
        ' Rotina para gravação de log de proventos/descontos
        '----------------------------------------------------------------------------------------- 
        Dim strParametros As String = String.Empty
        Dim strPropriedadeTraduzida, strValorAtual, strValorAnterior As String
        Dim strLog, strMensagensParaComentario, strChaveLog As String
        ' lngLimiteColuna is the value width. lngLimiteColunaAnterior is the total line width.
        ' Each column is lngLimiteColuna + 26 wide, so the starting value gives "64;64". The total
        ' width only grows once (width + 26) * 2 passes 190. For example, an 80-character previous
        ' value makes each column 106 and the total 212.
        Dim lngLimiteColunaAnterior, lngLimiteColuna As Object

        strMensagensParaComentario = String.Empty
        lngLimiteColuna = 38
        lngLimiteColunaAnterior = 190

        Dim strResultado As New StringBuilder

        Try
            If dados Is Nothing Then
                Throw New ArgumentException("dados não pode ser nothing")
            End If

            ' The header uses the same "|" split as the data rows, so it lines up with the two
            ' columns.
            strParametros = "Parametrizações anteriores:|Parametrizações atuais    :"

            ' With no previous record, every logged row shows "(vazio)" as its previous value.
            ' Properties whose current value is null are skipped entirely.
            If dadosAnterior Is Nothing Then
                strValorAnterior = "(vazio)"
                For Each pInfo As Reflection.PropertyInfo In dados.GetType.GetProperties
                    strPropriedadeTraduzida = ConsultarPropriedadeProventoDesconto(pInfo.Name)

                    ' Only properties with a non-blank translated label take part in the log. The
                    ' label is cut to 26 characters and padded to 26 so the ":" separators line
                    ' up.
                    If Not String.IsNullOrEmpty(strPropriedadeTraduzida.Trim()) Then
                        If strPropriedadeTraduzida.Length > 26 Then
                            strPropriedadeTraduzida = strPropriedadeTraduzida.Substring(0, 26)
                        End If
                        If Not dados.IsColumnNull(pInfo.Name) Then
                            strValorAtual = CStr(pInfo.GetValue(dados, Nothing).ToString())
                            strValorAtual = FormatarValorPropriedadeProventoDesconto(pInfo.Name, strValorAtual)
                            ' Rows are joined by CRLF, with none before the first. Each row reads
                            ' "label:previous|label:current", for example "Descricao" padded to
                            ' 26, then ":(vazio)|", then the same padded label and ":" with the
                            ' new value.
                            strResultado.AppendFormat("{0}{1}:{2}|{1}:{3}", If(strResultado.Length = 0, String.Empty, vbCrLf), strPropriedadeTraduzida.PadRight(26, Space(1)), strValorAnterior, strValorAtual)
                            ' The value width only widens to fit a longer previous value, never a
                            ' longer current one. In this branch the previous value is always
                            ' "(vazio)", so the width stays at 38 or more.
                            lngLimiteColuna = If(strValorAnterior.Length > lngLimiteColuna, strValorAnterior.Length, lngLimiteColuna)
                            lngLimiteColunaAnterior = If((lngLimiteColuna + 26) * 2 > lngLimiteColunaAnterior, (lngLimiteColuna + 26) * 2, lngLimiteColunaAnterior)
                        End If
                    End If
                Next

                ' No loggable property means no comment is created and no key is built.
                If strResultado.Length = 0 Then
                    Exit Sub
                Else
                    strMensagensParaComentario = New GerCalculoFolha().DevolveMensagensEmColunas(FormatarCabecalhoDoLog(origem) & vbCrLf & strParametros & vbCrLf & strResultado.ToString(), String.Format("{0};{1}", lngLimiteColuna + 26, lngLimiteColuna + 26), lngLimiteColunaAnterior)
                End If
            Else
                ' Null on either side becomes "(vazio)". Both sides go through the same formatter
                ' before comparison. Equality is therefore decided on the formatted text, not on
                ' the raw values.
                For Each pInfo As Reflection.PropertyInfo In dados.GetType.GetProperties
                    strPropriedadeTraduzida = ConsultarPropriedadeProventoDesconto(pInfo.Name)

                    If Not String.IsNullOrEmpty(strPropriedadeTraduzida.Trim()) Then
                        If strPropriedadeTraduzida.Length > 26 Then
                            strPropriedadeTraduzida = strPropriedadeTraduzida.Substring(0, 26)
                        End If
                        If Not dados.IsColumnNull(pInfo.Name) Then
                            strValorAtual = CStr(pInfo.GetValue(dados, Nothing).ToString())
                            strValorAtual = FormatarValorPropriedadeProventoDesconto(pInfo.Name, strValorAtual)
                        Else
                            strValorAtual = "(vazio)"
                        End If

                        If dadosAnterior.IsColumnNull(pInfo.Name) Then
                            strValorAnterior = "(vazio)"
                        Else
                            strValorAnterior = CStr(pInfo.GetValue(dadosAnterior, Nothing).ToString())
                            strValorAnterior = FormatarValorPropriedadeProventoDesconto(pInfo.Name, strValorAnterior)

                            ' A previous value that formats as "01/01/0001" counts as empty. The
                            ' current side gets no such check, so it would show up as a change if
                            ' the current value is a real date.
                            If strValorAnterior = "01/01/0001" Then
                                strValorAnterior = "(vazio)"
                            End If
                        End If
                        If (strValorAtual <> strValorAnterior) Then
                            strResultado.AppendFormat("{0}{1}:{2}|{1}:{3}", If(strResultado.Length = 0, String.Empty, vbCrLf), strPropriedadeTraduzida.PadRight(26, Space(1)), strValorAnterior, strValorAtual)
                            lngLimiteColuna = If(strValorAnterior.Length > lngLimiteColuna, strValorAnterior.Length, lngLimiteColuna)
                            lngLimiteColunaAnterior = If((lngLimiteColuna + 26) * 2 > lngLimiteColunaAnterior, (lngLimiteColuna + 26) * 2, lngLimiteColunaAnterior)
                        End If
                    End If
                Next

                If strResultado.Length = 0 Then
                    Exit Sub
                Else
                    strMensagensParaComentario = New GerCalculoFolha().DevolveMensagensEmColunas(FormatarCabecalhoDoLog(origem) & vbCrLf & strParametros & vbCrLf & strResultado.ToString(), String.Format("{0};{1}", lngLimiteColuna + 26, lngLimiteColuna + 26), lngLimiteColunaAnterior)
                End If
            End If

            ' Example keys for CodProvDesc_PD 15: employee 42 in company 3 gives "PROVDESCFUNC2
            ' 15-42-3". Employee 0 in company 3 gives "PROVDESCEMP 15-3". Employee 0 with company
            ' 0 or less gives "PROVDESC 15".
            strChaveLog = "PROVDESC"
            strLog = dados.CodProvDesc_PD.ToString()

            If codigoFuncionario > 0 Then
                strChaveLog = "PROVDESCFUNC2"
                strLog = strLog + "-" + codigoFuncionario.ToString()
                strLog = strLog + "-" + codigoEmpresa.ToString()
            ElseIf codigoFuncionario = 0 AndAlso codigoEmpresa > 0 Then
                strChaveLog = "PROVDESCEMP"
                strLog = strLog + "-" + codigoEmpresa.ToString()
            End If

            strLog = strChaveLog & " " & strLog

            ' The comment is inserted with the current time and the user login. AtualizarVinculos
            ' is then called with the same key, so the comment and its links share one key.
            If strMensagensParaComentario.Trim <> "" Then
                Dim gerAnexoVar As New GerAnexo

                gerAnexoVar.InserirComentario(GerAnexo.TipoComentario.Interna, strLog, strMensagensParaComentario, Date.Now, usrLogin, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                gerAnexoVar.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, strLog, 0, True)
                gerAnexoVar.Dispose()
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Copiar proventos/descontos para empresas"

    ''' <summary>
    ''' Copies each row of listaProvDesc into company codigoEmpresa, starting at dataInicio. Rows
    ''' that fail validation or saving are skipped. Their messages are gathered in the returned
    ''' resultado, and processing goes on to the next row. codigosProvDesc returns the
    ''' "code-company" pairs that were actually saved.
    ''' </summary>
    Public Function CopiarProvDescParaEmpresa(ByVal listaProvDesc As ProvDesc, ByVal codigoEmpresa As Integer,
                                               ByVal usrLogin As String, ByVal sobreescrever As Boolean, ByRef codigosProvDesc As String,
                                               ByVal dataInicio As String, ByVal mesaberto As Date, Optional ByVal existeTransacao As Boolean = False) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim resultadoGlobal As New ResultadoExecucao

        resultado.Sucesso = False
        resultadoGlobal.Sucesso = True

        Dim provDescEmpInfo As New ProvDescEmpInfo
        ' When existeTransacao is True, the caller owns begin, commit and rollback. This method
        ' then only works inside the caller's transaction.
        Dim TransMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try

            ' A Nothing list returns Sucesso False with no message. An invalid company returns a
            ' message and touches no transaction.
            If listaProvDesc Is Nothing Then
                Return resultado
            End If

            If codigoEmpresa <= 0 Then
                resultado.Mensagem = "O Código " & codigoEmpresa.ToString() & "da empresa é inválido!"
                Return resultado
            End If

            If listaProvDesc.RowCount > 0 Then
                Dim provDescEmp As New ProvDescEmp
                Dim provDescInfoSobreescrever As New ProvDescInfo

                If Not existeTransacao Then
                    TransMgr.BeginTransaction()
                End If

                Try
                    codigosProvDesc = ""
                    ' The company's existing records are loaded once. The view is then filtered
                    ' for each row, instead of querying the database per row.
                    provDescEmp = ConsultarProventosDescontosEmpresas(codigoEmpresa)

                    listaProvDesc.DefaultView.MoveFirst()
                    While Not listaProvDesc.DefaultView.EOF
                        Dim provDescInfo As ProvDescInfo = CType(listaProvDesc, _ProvDesc).GetInfoData()
                        ' The attachments column is cleared on the info read from the row before
                        ' it is converted to a company record.
                        provDescInfo.SetColumnNull(provDescInfo.ColumnNames.Anexos_PD)

                        provDescEmpInfo = CType(ConverterProvDesc(provDescInfo, provDescEmpInfo.GetType), ProvDescEmpInfo)
                        provDescEmpInfo.CodEmp_PDEmp = CType(codigoEmpresa, Short)
                        ' dataInicio is a string converted by CType, so it must parse as a date in
                        ' the current culture. A bad value throws, which rolls the copy back.
                        provDescEmpInfo.InicioValidade_PDEmp = CType(dataInicio, Date)

                        ' Validation adds its messages to the shared resultado through ByRef. A
                        ' failed row is skipped without a rollback, so rows saved earlier stay in
                        ' the transaction.
                        If Not ValidarDadosProvDescEmp(provDescEmpInfo, codigoEmpresa, resultado, sobreescrever, True).Sucesso Then
                            listaProvDesc.DefaultView.MoveNext()
                            Continue While
                        End If

                        ' Checks whether the company already has this code. Example: code 15 gives
                        ' the filter "CodProvDesc_PD = 15".
                        provDescEmp.DefaultView.Filter = "CodProvDesc_PD = " & provDescInfo.CodProvDesc_PD.ToString()
                        If provDescEmp.DefaultView.RecordCount <= 0 Then
                            ' A new record is logged against an empty ProvDescInfo. This sends the
                            ' log down its comparison branch rather than the Nothing branch.
                            provDescInfoSobreescrever = Nothing
                            provDescInfoSobreescrever = New ProvDescInfo
                        Else
                            'Se não for sobreescrever os existentes apenas vai para o próximo registro
                            If Not sobreescrever Then
                                ' The filter is cleared before skipping, because the same view is
                                ' filtered again for the next row.
                                provDescEmp.DefaultView.Filter = ""
                                listaProvDesc.DefaultView.MoveNext()
                                Continue While
                            End If

                            ' When overwriting, the stored company record becomes the "previous"
                            ' side of the log.
                            provDescInfoSobreescrever = CType(provDescEmp.GetInfoDataCOM(provDescInfoSobreescrever.GetType()), ProvDescInfo)

                        End If
                        ' The shared resultado is passed as resultadoExtra, so save
                        ' inconsistencies end up in the messages returned by the copy.
                        If Not GravarProventoDescontoEmpresa(provDescEmpInfo, usrLogin, mesaberto, False, resultado, True).Sucesso Then
                            listaProvDesc.DefaultView.MoveNext()
                            Continue While
                        End If
                        ' Employee 0 with a positive company gives a "PROVDESCEMP" log key.
                        GravarLogProventoDesconto(provDescInfo, provDescInfoSobreescrever, Origem.VisaoGeral, 0, provDescEmpInfo.CodEmp_PDEmp, usrLogin)

                        ' Example: saving codes 15 and 16 into company 3 gives "15-3;16-3".
                        If String.IsNullOrEmpty(codigosProvDesc) Then
                            codigosProvDesc = provDescEmpInfo.CodProvDesc_PDEmp & "-" & provDescEmpInfo.CodEmp_PDEmp
                        Else
                            codigosProvDesc = codigosProvDesc & ";" & provDescEmpInfo.CodProvDesc_PDEmp & "-" & provDescEmpInfo.CodEmp_PDEmp
                        End If

                        provDescEmp.DefaultView.Filter = ""

                        listaProvDesc.DefaultView.MoveNext()
                    End While
                Catch
                    If Not existeTransacao Then
                        TransMgr.RollbackTransaction()
                    End If
                    Throw
                End Try

            End If

            If Not existeTransacao Then
                TransMgr.CommitTransaction()
            End If

            ' Sucesso is True even when every row was skipped. Callers must read codigosProvDesc
            ' and the messages to see what was copied.
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Gravação de Provento Desconto Empresa"

    ''' <summary>
    ''' Validates one company record and saves it only on success. Without resultadoExtra,
    ''' inconsistency text is returned only in the save's own result.
    ''' </summary>
    Public Function GravaProvDescEmp(ByVal proventoDesconto As ProvDescEmpInfo, ByVal usuarioLogado As String, ByVal mesAberto As Date, Optional ByVal blnAlteraGrid As Boolean = False, Optional ByVal blnValidacoes As Boolean = True) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        resultado.Sucesso = False

        Try
            'Realiza as validações da da tela antes de gravar as informações do desconto no banco de dados 
            resultado = ValidarDadosProvDescEmp(proventoDesconto, proventoDesconto.CodEmp_PDEmp, resultado)

            If Not resultado.Sucesso Then Return resultado

            Return GravarProventoDescontoEmpresa(proventoDesconto, usuarioLogado, mesAberto, blnAlteraGrid, Nothing, blnValidacoes)

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Normalizes empty fields to null, then updates or inserts the company record and writes its
    ''' history. When blnValidacoes is True, the consistency check runs first. On failure, it builds
    ''' a message from the class field _inconsistenciasGeradas and copies it to resultadoExtra when
    ''' one was given.
    ''' </summary>
    Private Function GravarProventoDescontoEmpresa(ByVal proventoDesconto As ProvDescEmpInfo, ByVal usuarioLogado As String, ByVal mesAbertoEmpresa As Date, Optional ByVal blnAlteraGrid As Boolean = False, Optional ByRef resultadoExtra As ResultadoExecucao = Nothing, Optional ByVal blnValidacoes As Boolean = True) As ResultadoExecucao
        Dim oProvDescEmpInfo As New ProvDescEmpInfo
        Dim oProvDescInfo As New ProvDescInfo
        Dim proventoDescontoEmp As New ProvDescEmp
        Dim resultado As New ResultadoExecucao
        Dim blnGravar As Boolean = False

        resultado.Sucesso = False

        Try
            If proventoDesconto Is Nothing Then
                Throw New ExceptionValidacaoUAU("O Objeto de proventos/desconto está nulo!")
            End If

            'Ajusta campos que vieram vazios
            If proventoDesconto.Cap_PDEmp Is Nothing OrElse proventoDesconto.Cap_PDEmp.ToString().Equals("") Then
                ' Empty strings, null columns and zero codes below are stored as database nulls
                ' rather than as blank or zero values.
                proventoDesconto.SetColumnNull("Cap_PDEmp")
            End If
            If proventoDesconto.IsColumnNull("DataAlt_PDEmp") Then
                proventoDesconto.SetColumnNull("DataAlt_PDEmp")
            ElseIf proventoDesconto.DataAlt_PDEmp.Date.Equals(New Date(1900, 1, 1)) Then
                proventoDesconto.SetColumnNull("DataAlt_PDEmp")
            End If
            ' A favoured-person code of 0 counts as "not set".
            If proventoDesconto.IsColumnNull("CodPesFav_PDEmp") OrElse proventoDesconto.CodPesFav_PDEmp.ToString().Equals("0") Then
                proventoDesconto.SetColumnNull("CodPesFav_PDEmp")
            End If
            If proventoDesconto.CodTv_PDEmp Is Nothing OrElse proventoDesconto.CodTv_PDEmp.ToString().Equals("") Then
                proventoDesconto.SetColumnNull("CodTv_PDEmp")
            End If
            If proventoDesconto.ChequeNominal_PDEmp Is Nothing OrElse proventoDesconto.ChequeNominal_PDEmp.ToString().Equals("") Then
                proventoDesconto.SetColumnNull("ChequeNominal_PDEmp")
            End If
            If proventoDesconto.UsrAlt_PDEmp Is Nothing OrElse proventoDesconto.UsrAlt_PDEmp.ToString().Equals("") Then
                proventoDesconto.SetColumnNull("UsrAlt_PDEmp")
            End If
            If proventoDesconto.CodEventoRes_PDEmp Is Nothing OrElse proventoDesconto.CodEventoRes_PDEmp.ToString().Equals("") Then
                proventoDesconto.SetColumnNull("CodEventoRes_PDEmp")
            End If
            If proventoDesconto.CodEventoPonto_PDEmp Is Nothing OrElse proventoDesconto.CodEventoPonto_PDEmp.ToString().Equals("") Then
                proventoDesconto.SetColumnNull("CodEventoPonto_PDEmp")
            End If
            If proventoDesconto.IsColumnNull("CodEntidade_PDEmp") OrElse proventoDesconto.CodEntidade_PDEmp = 0 Then
                proventoDesconto.SetColumnNull("CodEntidade_PDEmp")
            End If
            If proventoDesconto.IsColumnNull("Alocacao_PDEmp") Then
                proventoDesconto.SetColumnNull("Alocacao_PDEmp")
            End If
            If proventoDesconto.IsColumnNull("AlocacaoDiasTrabDesc_PDEmp") Then
                proventoDesconto.SetColumnNull("AlocacaoDiasTrabDesc_PDEmp")
            End If

            'Aqui verificamos se já existe o provento/desconto para esta filial/empresa
            proventoDescontoEmp = ConsultarProventosDescontosEmpresaPorChave(proventoDesconto.CodProvDesc_PDEmp, proventoDesconto.CodEmp_PDEmp)
            ' A row with the same provento/desconto and company means an update. No row means an
            ' insert.
            If proventoDescontoEmp.RowCount > 0 Then
                oProvDescEmpInfo = CType(proventoDescontoEmp, _ProvDescEmp).GetInfoData()

                blnGravar = True
                If blnValidacoes Then
                    ' Both the new values and the stored values are converted to ProvDescInfo so
                    ' the general consistency check can compare them.
                    blnGravar = ValidarConsistenciaProventoDesconto(ConverterProvDesc(proventoDesconto, oProvDescInfo.GetType()),
                                                                     ConverterProvDesc(oProvDescEmpInfo, oProvDescInfo.GetType()))
                End If
                If blnGravar Then
                    CType(proventoDescontoEmp, _ProvDescEmp).Alter(proventoDesconto)

                    ' After a successful Alter, the outcome of the history save becomes the result
                    ' of the whole method.
                    resultado = GravarHistoricoProvDescEmpresaConfigGerais(proventoDesconto, mesAbertoEmpresa, usuarioLogado)

                Else
                    resultado.Sucesso = False
                End If
            Else
                blnGravar = True
                'Realiza as validações da da tela antes de gravar as informações do desconto no banco de dados 
                If blnValidacoes Then
                    ' A new record has no stored counterpart, so the consistency check gets
                    ' Nothing as the previous values.
                    blnGravar = ValidarConsistenciaProventoDesconto(ConverterProvDesc(proventoDesconto, oProvDescInfo.GetType()), Nothing)
                End If
                If blnGravar Then
                    CType(proventoDescontoEmp, _ProvDescEmp).Insert(proventoDesconto)

                    resultado = GravarHistoricoProvDescEmpresaConfigGerais(proventoDesconto, mesAbertoEmpresa, usuarioLogado)

                Else
                    resultado.Sucesso = False
                End If
            End If

            ' Messages are added only when the save failed and _inconsistenciasGeradas is set.
            ' They start with a "Rubrica 'code - description':" header and a blank line, followed
            ' by one line per inconsistency.
            If (Not resultado.Sucesso) AndAlso _inconsistenciasGeradas IsNot Nothing Then
                resultado.AddMensagem(String.Format("Rubrica '{0} - {1}':", proventoDesconto.CodProvDesc_PDEmp, proventoDesconto.Descricao_PDEmp))
                resultado.AddMensagem("")

                For Each inconsistencia As InconsistenciasDeTelaInfo In _inconsistenciasGeradas
                    resultado.AddMensagem(inconsistencia.Mensagem_IDT)
                Next

                resultado.Sucesso = False
                If Not IsNothing(resultadoExtra) Then resultadoExtra.AddMensagem(resultado.Mensagem)
            End If

            Return resultado

        Catch
            Throw
        End Try
    End Function
#End Region

#Region "Validação de Provento Desconto Empresa"
    ''' <summary>
    ''' Returns resultadoInterno with its own messages for ordinary failures. It returns the
    ''' caller's ByRef resultado when a rubric validator fails or the company does not send eSocial.
    ''' The incoming strDescEmpresa is replaced by a header built from the company lookup.
    ''' </summary>
    Public Function ValidarDadosProvDescEmp(info As ProvDescEmpInfo, strDescEmpresa As String, ByRef resultado As ResultadoExecucao, Optional ByVal sobreescrever As Boolean = False, Optional ByVal blnCopiar As Boolean = False) As ResultadoExecucao
        Dim resultadoInterno As New ResultadoExecucao
        Dim objProvDescAuxiliar As New Talledex.UAU.Repositorio.EventoPendente

        Dim provDescEmpInfoAnt As New ProvDescEmpInfo
        ' eSocial record key, for example "15-3" for code 15 in company 3.
        Dim strChaveEnvioEsocial As String = info.CodProvDesc_PDEmp & "-" & info.CodEmp_PDEmp

        Dim oEmpresaRH As New EmpRH
        Dim oEmpresa As New Empresas
        Dim oGerEmpresa As New GerEmpresas
        Dim sbMensagem As New Text.StringBuilder
        Dim validador As IValidacaoProvDesc
        Dim provDesc As New ProvDescInfo
        Dim resultadoGravacao As New ResultadoGravacaoProvDesc

        oEmpresa = oGerEmpresa.ConsultarEmpresaChave(CType(info.CodEmp_PDEmp, Int16))
        strDescEmpresa = "Empresa : " & oEmpresa.Codigo_emp & " - " & oEmpresa.Desc_emp & vbCrLf
        strDescEmpresa += "Provento/Desconto : " & info.CodProvDesc_PDEmp & " - " & info.Descricao_PDEmp

        ' The message is collected throughout the method and attached only when a check fails.
        ' With blnCopiar it also states that the code will not be copied.
        sbMensagem.AppendLine("Foram encontrados os seguintes erros:")
        If blnCopiar = True Then
            sbMensagem.AppendLine(String.Format("- Provento/Desconto {0} não será copiado para a empresa. ", info.CodProvDesc_PDEmp))
        End If

        Try
            resultadoInterno.Sucesso = True
            ' The company's RH settings are loaded here and read later to decide whether eSocial
            ' checks apply.
            oEmpresaRH.LoadByPrimaryKey(info.CodEmp_PDEmp)

            If info.CodEmp_PDEmp <= 0 Then
                sbMensagem.AppendLine("- O preenchimento do código da empresa e obrigatório.")
                resultadoInterno.Sucesso = False
            End If

            provDesc = CType(ConverterProvDesc(info, provDesc.GetType()), ProvDescInfo)
            ' Both validators report into the caller's resultado object, which is ByRef. A failure
            ' returns at once, without the company header and without the remaining checks.
            validador = ProvDescValidadorFactory.RetornaValidador(info.CodProvDesc_PDEmp)
            If Not IsNothing(validador) Then
                AcumularResultadoValidador(resultado, validador.ExecutarValidacao(provDesc))
                If Not resultado.Sucesso Then
                    Return resultado
                End If
            End If

            validador = New ValidarRubricaGeral
            If Not IsNothing(validador) Then
                AcumularResultadoValidador(resultado, validador.ExecutarValidacao(provDesc))
                If Not resultado.Sucesso Then
                    Return resultado
                End If
            End If

            If info.CodProvDesc_PDEmp <= 0 Then
                sbMensagem.AppendLine("- O preenchimento do código é obrigatório.")
                resultadoInterno.Sucesso = False
            End If

            ' Any control flagged by the screen-control validation marks the record invalid and
            ' adds that control's message.
            resultadoGravacao = ValidarControlesTelaProventoDesconto(provDesc, 0, 0, info.CodEmp_PDEmp)
            If resultadoGravacao.Controle <> "" Then
                sbMensagem.AppendLine(resultadoGravacao.RetornaMensagem())
                resultadoInterno.Sucesso = False
            End If

            ' eSocial checks run for new records. For existing records, they run only when a field
            ' in CamposESocial changed.
            Dim verificarInformacoesESocial As Boolean = True
            Using proventoDescontoEmp = New ProvDescEmp
                provDescEmpInfoAnt = New ProvDescEmpInfo
                proventoDescontoEmp.LoadByPrimaryKey(info.CodEmp_PDEmp, info.CodProvDesc_PDEmp)

                If proventoDescontoEmp.RowCount > 0 Then
                    provDescEmpInfoAnt = CType(proventoDescontoEmp, _ProvDescEmp).GetInfoData()
                    verificarInformacoesESocial = VerificarSeExisteAlteracaoDeCamposESocial(provDesc, ConverterProvDesc(provDescEmpInfoAnt, provDesc.GetType()))
                End If
            End Using

            If verificarInformacoesESocial Then
                ' For a company not set to send eSocial, the result goes back through the caller's
                ' resultado. Its success flag comes from the earlier checks.
                If oEmpresaRH.IsColumnNull("EnviarESocial_erh") OrElse Not oEmpresaRH.EnviarESocial_erh Then
                    If Not resultadoInterno.Sucesso Then
                        resultado.AddMensagem(strDescEmpresa)
                        resultado.AddMensagem(sbMensagem.ToString())
                    End If

                    resultado.Sucesso = resultadoInterno.Sucesso

                    Return resultado
                End If

                ' A failure here returns at once with only the eSocial validation message.
                Dim resultadoESocial As ResultadoExecucao = ValidaProvDescEmp(info)
                If Not resultadoESocial.Sucesso Then
                    resultado.Sucesso = False
                    resultado.AddMensagem(resultadoESocial.Mensagem)
                    Return resultado
                End If

                'Verificar inconsistencias com a tabela eSocial
                If ExisteIntervaloDataeSocialEmp(info.CodProvDesc_PDEmp, info.CodEmp_PDEmp, info.InicioValidade_PDEmp) Then
                    sbMensagem.AppendLine("- Não será possível alterar parametrizações da tabela, pois o período está conflitando com dados existentes no eSocial. Favor verifique!")
                    resultadoInterno.Sucesso = False
                End If

                ' Blocks the save while an S-1010 event with this key has been sent and is
                ' awaiting a response.
                If objProvDescAuxiliar.ExisteEventoEnviadoPor_Tipo_IdRegistro_Empresa(info.CodEmp_PDEmp, EnumeradorEventosEsocial.S1010.Codigo, strChaveEnvioEsocial) Then
                    sbMensagem.AppendLine(String.Format("- Não foi possível gravar o registro, pois existe evento {0} aguardando retorno!", EnumeradorEventosEsocial.S1010.Codigo))
                    resultadoInterno.Sucesso = False
                End If

                ' Blocks the save while an S-1010 deletion for this record is still pending.
                If objProvDescAuxiliar.ExisteEventoPendentePelaAcao(info.CodEmp_PDEmp, EnumeradorEventosEsocial.S1010.Codigo, 3, info.InicioValidade_PDEmp, RetornaChaveRegistroEventoS1010(info.CodEmp_PDEmp, strChaveEnvioEsocial)) Then
                    sbMensagem.AppendLine(String.Format("- Não foi possível gravar o registro, pois existe evento de exclusão {0} aguardando envio!", EnumeradorEventosEsocial.S1010.Codigo))
                    resultadoInterno.Sucesso = False
                End If

                ' This check applies only when copying with overwrite. An existing record that
                ' already has an S-1010 event is not overwritten.
                If sobreescrever AndAlso (New GerESocialEventos).ExisteEventoEnviadoOuConfirmadoVwEventosESocial(info.CodEmp_PDEmp, EnumeradorEventosEsocial.S1010.Codigo, RetornaChaveRegistroEventoS1010(info.CodEmp_PDEmp, strChaveEnvioEsocial)) Then
                    sbMensagem.AppendLine("- O Provento/Desconto: " & info.CodProvDesc_PDEmp & " não será copiado pois já existe na empresa, e já existe evento S-1010 no eSocial.")
                    resultadoInterno.Sucesso = False
                End If
            End If

            ' The company header is added before the error list, so each message says which
            ' company and code it refers to.
            If Not resultadoInterno.Sucesso Then
                resultadoInterno.AddMensagem(strDescEmpresa)
                resultadoInterno.AddMensagem(sbMensagem.ToString())
            End If

            Return resultadoInterno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Merges a validator's outcome into the caller's result. If the caller's result is Nothing, it
    ''' is replaced outright. Otherwise, a failure message is added and Sucesso is overwritten with
    ''' the validator's flag, not combined with the earlier one.
    ''' </summary>
    Private Sub AcumularResultadoValidador(ByRef resultado As ResultadoExecucao, ByVal resultadoValidador As ResultadoExecucao)
        If IsNothing(resultado) Then
            resultado = resultadoValidador
            Return
        End If
        If Not resultadoValidador.Sucesso Then resultado.AddMensagem(resultadoValidador.Mensagem)
        resultado.Sucesso = resultadoValidador.Sucesso
    End Sub
#End Region

#Region "Funções para os eventos do Governo"
    ''' <summary>
    ''' Example: company "3" and code "15" give "3|15-3".
    ''' </summary>
    Public Function RetornaChaveRegistroProvDescEmp(ByVal CodigoEmpresa As String, ByVal CodigoProvDesc As String) As String
        Return CodigoEmpresa & "|" & CodigoProvDesc & "-" & CodigoEmpresa
    End Function

    ''' <summary>
    ''' Example: company "3", code "15" and NumCapRH "7" give "3|15-3-7".
    ''' </summary>
    Public Function RetornaChaveRegistroProvDescFunc(ByVal CodigoEmpresa As String, ByVal CodigoProvDesc As String, ByVal NumCapRH As String) As String
        Return CodigoEmpresa & "|" & CodigoProvDesc & "-" & CodigoEmpresa & "-" & NumCapRH
    End Function

    ''' <summary>
    ''' Returns True when the comparison reports at least one changed property among those in
    ''' CamposESocial.
    ''' </summary>
    Private Function VerificarSeExisteAlteracaoDeCamposESocial(ByVal infoAtual As ProvDescInfo, ByVal infoBD As ProvDescInfo) As Boolean
        Try
            Return Not String.IsNullOrEmpty(ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosComListaAComparar(infoAtual, infoBD, CamposESocial))
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

End Class
