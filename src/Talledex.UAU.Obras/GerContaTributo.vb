' Manages accounts and taxes, their yearly installments and their types by building SQL text and
' running it through repository objects, which hold the loaded rows and expose them as properties
' or columns. Writes report back through a ResultadoExecucao whose Sucesso flag and messages tell
' the caller whether the change happened. Installments are guarded before they are edited or
' replaced: GravarParcelasContaTributo finds existing installments, deletes them through
' ExcluiParcelaContaTributo, and then calls itself again to insert the new set. That delete only
' goes ahead when GerVenda reports no pending sale maintenance and no installment of that year has
' a payment process. The class keeps no fields, and each method creates its own repository
' objects.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Comp


Public Class GerContaTributo

#Region "Atualizar"

    ''' <summary>
    ''' Updates one installment only when the account already has installments for that year and
    ''' none of that year's installments has a payment process. With no installments for the year,
    ''' nothing is written and Sucesso stays False, with no message.
    ''' </summary>
    Public Function AtualizarParcelaContaTributo(item As ContaTributoParcelaInfo) As ResultadoExecucao
        Dim itemRepo As New ContaTributoParcela
        Dim strSql As String
        Dim retorno As New ResultadoExecucao
        Dim gerarProcesso As Integer
        retorno.Sucesso = False

        Try
            ' The Boolean becomes 1 or 0 because the value is written into the SQL text as a
            ' number.
            If item.GerarProc_ctp = True Then gerarProcesso = 1 Else gerarProcesso = 0

            itemRepo = ConsultaParcelasContaTributo(item.TipoCt_ctp, item.NumCt_ctp, item.AnoExercicio_ctp)
            If itemRepo.RowCount > 0 Then
                ' The check covers the whole year, so a process on any one installment blocks
                ' editing every installment of that year. On success retorno is the validator's
                ' result, which already has Sucesso True.
                retorno = ValidarProcessoGeradoParcelaContaTributo(item.TipoCt_ctp, item.NumCt_ctp, item.AnoExercicio_ctp)
                If (retorno.Sucesso = False) Then
                    retorno.AddMensagem(String.Format("A parcela da conta {0} não pode ser alterada, pois possui processo de pagamento gerado no ano de {1}.", item.NumCt_ctp, item.AnoExercicio_ctp))
                    Return retorno
                End If
                ' Str always uses a period as the decimal separator, whatever the culture, so the
                ' value is a valid SQL number. For example, 12.5 becomes " 12.5", with a leading
                ' space for positive values.
                strSql = "UPDATE ContaTributoParcela SET Valor_ctp = " & Str(item.Valor_ctp) & " "
                ' The due date is parsed with the current culture and then written month first, so
                ' the database receives it in month/day/year order no matter how the client
                ' formats dates.
                strSql &= ", Vencimento_ctp = '" & Date.Parse(item.Vencimento_ctp).ToString("MM/dd/yyyy") & "', " &
                       "Situacao_ctp = " & item.Situacao_ctp & ", " &
                       "Responsavel_ctp = " & item.Responsavel_ctp & ", " &
                       "GerarProc_ctp = " & gerarProcesso & ", Pagador_ctp=" & item.Pagador_ctp & "
                       WHERE TipoCt_ctp = " & item.TipoCt_ctp & " And NumCt_ctp = " & item.NumCt_ctp & " and AnoExercicio_ctp=" & item.AnoExercicio_ctp & " and Parcela_ctp =" & item.Parcela_ctp & " "
                ' The WHERE clause also matches Parcela_ctp, so only the installment given in item
                ' changes, even though the validation looked at the whole year.
                itemRepo.ExecuteSql(strSql)
                retorno.Sucesso = True
            End If
            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

    Public Sub AtualizarColuna(pColuna As String, item As ContaTributoInfo)
        ' The doubled braces leave a literal {0} in the interpolated text for String.Format to
        ' fill. For example, Num_ct 7 and Tipo_ct 2 give "UPDATE ContaTributo SET {0} WHERE Num_ct
        ' = 7 AND Tipo_ct = 2".
        Dim strSql As String = $"UPDATE ContaTributo SET {{0}} WHERE Num_ct = {item.Num_ct} AND Tipo_ct = {item.Tipo_ct}"
        Dim itemRepo As New ContaTributo

        Try
            ' Only the column name "Descr_ct" builds a SET clause. Single quotes are doubled so
            ' the description sits inside a SQL string literal; for example, d'agua becomes
            ' d''agua.
            If pColuna = "Descr_ct" Then strSql = String.Format(strSql, $"Descr_ct = '{Replace(item.Descr_ct, "'", "''")}'")

            itemRepo.ExecuteSql(strSql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Creates TotalParc_ctp monthly installments for an account and year. If installments already
    ''' exist, it first deletes them, with all the delete validations, and then calls itself to
    ''' create them again.
    ''' </summary>
    Public Function GravarParcelasContaTributo(Info As ContaTributoParcelaInfo) As ResultadoExecucao
        Dim itemRepoParcela As New ContaTributoParcela
        Dim resultado As New ResultadoExecucao
        Dim strSql As String
        Dim vencimento As Date
        Dim i As Object = 1

        resultado.Sucesso = False

        Try
            strSql = $"select max(Parcela_ctp) as Parcela_ctp from ContaTributoParcela 
                    WHERE ContaTributoParcela.TipoCt_ctp = '{Info.TipoCt_ctp}' And ContaTributoParcela.NumCt_ctp = '{Info.NumCt_ctp}' and AnoExercicio_ctp='{Info.AnoExercicio_ctp}' "
            ' MAX returns a single row; a Parcela_ctp read as 0 is taken to mean the account has
            ' no installments for that year yet.
            itemRepoParcela.LoadFromSqlRepository(strSql)
            If itemRepoParcela.Parcela_ctp = 0 Then
                vencimento = Info.Vencimento_ctp

                ' TotalParc_ctp is a string, parsed again on every pass. For example, "3" inserts
                ' installments 1, 2 and 3, due on the start date, one month later and two months
                ' later.
                Do While i <= Int32.Parse(Info.TotalParc_ctp)
                    ' On this branch the loaded maximum is 0, so numbering starts at 1.
                    Info.Parcela_ctp = itemRepoParcela.Parcela_ctp + i
                    ' Insert runs before the due date is advanced, so installment 1 keeps the
                    ' caller's original Vencimento_ctp.
                    itemRepoParcela.Insert(Info)
                    ' Each date is computed from the original start date, not the previous one, so
                    ' month-end clamping does not build up. A start on the 31st falls back to the
                    ' 31st in months that have one.
                    Info.Vencimento_ctp = vencimento.AddMonths(i)
                    i = i + 1
                Loop

                resultado.Sucesso = True
            Else
                ' The highest installment number is only used to find the joined account row. The
                ' delete that follows removes every installment of the year.
                resultado = ExcluiParcelaContaTributo(Info.TipoCt_ctp, Info.NumCt_ctp, Info.AnoExercicio_ctp, itemRepoParcela.Parcela_ctp)

                If resultado.Sucesso = True Then
                    ' Rows that are still there after a successful delete mean nothing was
                    ' removed, so no new installments are created and failure is returned.
                    If ConsultaParcelasContaTributo(Info.TipoCt_ctp, Info.NumCt_ctp, Info.AnoExercicio_ctp).RowCount > 0 Then
                        resultado.Sucesso = False
                        Return resultado
                    End If
                    ' The recursive call now sees a maximum of 0 and inserts the new installments.
                    ' Its own result is not used; the caller gets the delete's result, which has
                    ' Sucesso True.
                    GravarParcelasContaTributo(Info)
                End If

                ' When the delete is refused, the validation messages reach the caller unchanged.
                Return resultado
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

#Region "Tratamento"

#Region "Pesquisas"

    ''' <summary>
    ''' Returns the account row joined to one of its installments and to its unit, which supplies
    ''' Obra_unid. Because all the joins are inner joins, there is no row when the installment or
    ''' the unit is missing.
    ''' </summary>
    Private Function BuscarContaTributoComParcela(tipo As Integer, numeroConta As Integer, ano As Integer, parcela As Integer) As ContaTributo
        Dim itemRepo As New ContaTributo

        Try
            itemRepo.loadDefaultView($" SELECT ContaTributo.*, ContaTributoParcela.*, UnidadePer.Obra_unid FROM ContaTributo 
                                            INNER JOIN ContaTributoParcela 
                                            ON ContaTributoParcela.TipoCt_ctp = ContaTributo.Tipo_ct AND ContaTributoParcela.NumCt_ctp = ContaTributo.Num_ct
                                            INNER JOIN UnidadePer 
                                            ON UnidadePer.Empresa_unid = ContaTributo.Empresa_ct 
                                            AND UnidadePer.Prod_unid = ContaTributo.ProdUnid_ct 
                                            AND UnidadePer.NumPer_unid = ContaTributo.NumPerUnid_ct
                                            WHERE TipoCt_ctp = {tipo}
                                            AND NumCt_ctp = {numeroConta}
                                            AND AnoExercicio_ctp = {ano}
                                            AND Parcela_ctp = {parcela} ")
            Return itemRepo
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reads the PodeParcelar_tct flag of one account type and returns it as a Boolean.
    ''' </summary>
    Public Function VerificarSePodeGerarParcela(tipo As Integer) As Boolean
        Dim itemRepo As New TipoContaTributo
        Dim strSql As String

        Try
            strSql = "select PodeParcelar_tct as PodeParcelar_tct from tipocontatributo where tipo_tct =" & tipo
            itemRepo.LoadFromSqlRepository(strSql)

            If itemRepo.PodeParcelar_tct Then Return True Else Return False

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The new account number and the null markers are set on Info before Insert, so the inserted
    ''' row carries the generated Num_ct. Any insert error is rethrown rather than turned into
    ''' Sucesso False.
    ''' </summary>
    Public Function InserirContaTributo(Info As ContaTributoInfo) As ResultadoExecucao
        Dim ItemRepo As New ContaTributo
        Dim retorno As New ResultadoExecucao
        Dim controle As New GerNumControl

        Try
            'busca o próximo Num_ct
            Info = PreencherCamposNulosContaTributoInfo(Info)
            ItemRepo.Insert(Info)
            retorno.Sucesso = True
            Return retorno
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns True when no account has the same inscription, type and number, so True means the
    ''' data is not a duplicate.
    ''' </summary>
    Public Function ValidaContaTributo(Info As ContaTributoInfo) As Boolean
        Dim itemRepo As New ContaTributo
        Dim strSql As String

        Try
            ' The inscription is quoted with its single quotes doubled; type and number go in as
            ' plain numbers.
            strSql = "SELECT * From ContaTributo WHERE Inscricao_ct = '" & Replace(Info.Inscricao_ct, "'", "''") & "' AND Tipo_ct = " & Info.Tipo_ct & " AND Num_ct = " & Info.Num_ct
            itemRepo.LoadFromSqlRepository(strSql)

            If itemRepo.RowCount = 0 Then
                Return True
            End If

            Return False

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Always replaces Num_ct with a new number, so a number supplied by the caller is overwritten.
    ''' </summary>
    Private Function PreencherCamposNulosContaTributoInfo(Info As ContaTributoInfo) As ContaTributoInfo
        Info.Num_ct = NumControlContaTributo()

        If IsNothing(Info.NomeTitular_ct) Then
            Info.SetColumnNull("NomeTitular_ct")
        End If

        If IsNothing(Info.ContaBanco_ct) Then
            Info.SetColumnNull("ContaBanco_ct")
        End If

        ' Both Nothing and 0 count as "no bank number". For example, NumeroBanco_ct = 0 is stored
        ' as NULL instead of 0.
        If IsNothing(Info.NumeroBanco_ct) Then
            Info.SetColumnNull("NumeroBanco_ct")
        ElseIf (Info.NumeroBanco_ct = 0) Then
            Info.SetColumnNull("NumeroBanco_ct")
        End If

        ' Anexos_ct follows the same rule, so a zero count of attachments is stored as NULL.
        If IsNothing(Info.Anexos_ct) Then
            Info.SetColumnNull("Anexos_ct")
        ElseIf (Info.Anexos_ct = 0) Then
            Info.SetColumnNull("Anexos_ct")
        End If

        Return Info
    End Function

    ''' <summary>
    ''' Returns the next account number as the current maximum plus one; -1 stays only if the query
    ''' returned no row.
    ''' </summary>
    Private Function NumControlContaTributo() As Integer
        Dim query As New StringBuilder
        Dim itemRepo As New ContaTributo
        Dim maximo As Integer = -1

        Try
            ' COALESCE covers the empty table: MAX is NULL there, so the first number is 1. With a
            ' highest Num_ct of 41, the result is 42.
            query.AppendLine(" SELECT COALESCE((MAX(Num_ct) + 1 ), 1) AS Maximo FROM ContaTributo ")
            itemRepo.loadDefaultView(query.ToString())

            If itemRepo.RowCount > 0 Then
                maximo = itemRepo.GetColumn("Maximo")
            End If

            Return maximo

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Delegates to the repository's Alter. It returns True when that call does not throw, and
    ''' rethrows any exception.
    ''' </summary>
    Public Function AlterarContaTributo(Info As ContaTributoInfo) As Boolean
        Dim itemRepo As New ContaTributo

        Try
            itemRepo.Alter(Info)
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists distinct active products (AtInat_psc = 0) that have units in the company and
    ''' construction pairs produced by fn_listEmpObr from the comma-separated empresaObra text.
    ''' </summary>
    Public Function BuscarProduto(empresaObra As String) As UnidadePer
        Dim itemRepo As New UnidadePer
        Dim strSql As String

        Try
            ' Prod_unid is aliased to NumProd_psc so the result fits the PrdSrv column names that
            ' the UnidadePer repository is loaded with.
            strSql = $"SELECT DISTINCT Prod_unid AS NumProd_psc, Descricao_psc FROM UnidadePer 
            INNER JOIN PrdSrv ON PrdSrv.NumProd_psc = UnidadePer.Prod_unid
            INNER JOIN fn_listEmpObr('{Replace(empresaObra, "'", "''")}',',') ON Obra = Obra_unid
            AND Empresa = Empresa_unid WHERE PrdSrv.AtInat_psc = 0"

            itemRepo.LoadFromSqlRepository(strSql)

            Return itemRepo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns every product with no filter, whether active or not.
    ''' </summary>
    Public Function BuscarProdutosGerais() As PrdSrv
        Dim itemRepo As New PrdSrv
        Dim strSql As String

        Try
            strSql = "SELECT NumProd_psc, Descricao_psc FROM PrdSrv"

            itemRepo.LoadFromSqlRepository(strSql)

            Return itemRepo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters at three levels. Type only when numeroConta and ano are both 0; type and account
    ''' when only ano is 0; type, account and year otherwise. Results are always ordered by year,
    ''' then installment.
    ''' </summary>
    Public Function ConsultaParcelasContaTributo(tipoConta As Integer, Optional numeroConta As Integer = 0, Optional ano As Integer = 0) As ContaTributoParcela
        Try
            Dim itemRepo As New ContaTributoParcela
            Dim strSql As String

            ' The year is tested first, so ano non-zero with numeroConta 0 filters NumCt_ctp = '0'
            ' and does not fall back to the type-only query.
            If ano = 0 Then
                If numeroConta = 0 Then
                    strSql = $"SELECT ContaTributoParcela.* FROM ContaTributoParcela 
                    WHERE ContaTributoParcela.TipoCt_ctp = '{tipoConta}' " &
                     " ORDER BY ContaTributoParcela.AnoExercicio_ctp, ContaTributoParcela.Parcela_ctp"
                Else
                    strSql = $"SELECT ContaTributoParcela.* FROM ContaTributoParcela 
                    WHERE ContaTributoParcela.TipoCt_ctp = '{tipoConta}' And ContaTributoParcela.NumCt_ctp = '{numeroConta}'" &
                      " ORDER BY ContaTributoParcela.AnoExercicio_ctp, ContaTributoParcela.Parcela_ctp"
                End If
                itemRepo.LoadFromSqlRepository(strSql)
                Return itemRepo
            End If

            strSql = $"SELECT ContaTributoParcela.* FROM ContaTributoParcela 
                    WHERE ContaTributoParcela.TipoCt_ctp = '{tipoConta}' And ContaTributoParcela.NumCt_ctp = '{numeroConta}' And ContaTributoParcela.AnoExercicio_ctp = '{ano}'" &
                     " ORDER BY ContaTributoParcela.AnoExercicio_ctp, ContaTributoParcela.Parcela_ctp"
            itemRepo.LoadFromSqlRepository(strSql)
            Return itemRepo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the installments of one account and year that already have a payment process number.
    ''' An empty result means the year is free to change.
    ''' </summary>
    Public Function ConsultaParcelasContaTributoProcessoGerado(tipoConta As Integer, numeroConta As Integer, ano As Integer) As ContaTributoParcela
        Dim itemRepo As New ContaTributoParcela
        Dim query As New StringBuilder

        Try
            query.AppendLine(String.Format(" Select * FROM ContaTributoParcela 
                              WHERE TipoCt_ctp = {0}
                              And NumCt_ctp = {1}
                              And AnoExercicio_ctp = {2}
                              And NumProc_ctp Is Not NULL ", tipoConta, numeroConta, ano))
            itemRepo.LoadFromSqlRepository(query.ToString)

            Return itemRepo
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes all installments of an account's year after validating them. It looks up the row for
    ''' the given installment; when that row is not found, nothing is validated or deleted and
    ''' Sucesso True is returned.
    ''' </summary>
    Public Function ExcluiParcelaContaTributo(tipoConta As Integer, numeroConta As Integer, ano As Integer, parcela As Integer) As ResultadoExecucao
        Dim query As New StringBuilder
        Dim itemRepo As New ContaTributo
        Dim retorno As New ResultadoExecucao

        Try
            retorno.Sucesso = True
            itemRepo = BuscarContaTributoComParcela(tipoConta, numeroConta, ano, parcela)
            If (itemRepo.RowCount > 0) Then

                ' Company, construction, product and personalization come from the joined row,
                ' because the pending-sale check works at the unit level.
                retorno = ValidarExclusaoParcelaContaTributo(itemRepo.Empresa_ct, itemRepo.GetColumn("Obra_unid"), itemRepo.ProdUnid_ct, itemRepo.NumPerUnid_ct, tipoConta, numeroConta, ano)
                If retorno.Sucesso Then
                    ' Calls the three-argument overload, which deletes every installment of the
                    ' year, not only the one looked up.
                    ExcluiParcelaContaTributo(tipoConta, numeroConta, ano)
                End If

            End If

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes all installments of an account, limited to one year only when ano is above zero. A
    ''' value of 0 or -1 removes every year.
    ''' </summary>
    Public Sub ExcluiParcelaContaTributo(tipoConta As Integer, numeroConta As Integer, ano As Integer)
        Dim itemRepo As New ContaTributoParcela
        Dim query As New StringBuilder

        Try
            query.AppendLine($" DELETE ContaTributoParcela WHERE TipoCt_ctp = {tipoConta} AND NumCt_ctp = {numeroConta} ")
            If ano > 0 Then query.AppendLine($" AND AnoExercicio_ctp = {ano}")

            itemRepo.ExecuteSql(query.ToString)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Runs two checks in order and returns at the first failure. The pending-sale check supplies
    ''' its own messages; the payment-process check gets its message added here.
    ''' </summary>
    Public Function ValidarExclusaoParcelaContaTributo(empresa As Short, obra As String, produto As Integer, personalizacao As Integer,
                                                       tipoConta As Integer, numeroConta As Integer, ano As Integer) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao

        Try
            retorno.Sucesso = True

            retorno = ValidarVendaHistPendente(empresa, obra, produto, personalizacao)

            If retorno.Sucesso = False Then
                Return retorno
            End If

            retorno = ValidarProcessoGeradoParcelaContaTributo(tipoConta, numeroConta, ano)
            If (retorno.Sucesso = False) Then
                retorno.AddMensagem(String.Format("As parcelas da conta {0} não poderão ser excluídas, pois possuem processo de pagamento gerado no ano de {1}.", numeroConta, ano))
                Return retorno
            End If

            Return retorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Asks GerVenda whether the unit was used in a sale with pending maintenance, using the
    ''' validation kind for adding or updating account installments. When it was, two messages are
    ''' added and Sucesso is False.
    ''' </summary>
    Private Function ValidarVendaHistPendente(empresa As Short, obra As String, produto As Integer, personalizacao As Integer) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim gerenciadorVenda As New GerVenda
        Dim vendaPendente As New GerVenda.VendaPendente
        Dim parms As New DTOParmsVendaHistPendente


        Try
            retorno.Sucesso = True

            parms.Empresa = empresa
            parms.Obra = obra
            parms.CodigoProduto = produto
            parms.Personalizacao = personalizacao
            parms.TipoValidacao = EnTipoValidacao.IncluirOuAtualizarParcelasContaTributo
            vendaPendente = gerenciadorVenda.VendaHistPendente(parms)

            If vendaPendente.Pendente = True Then
                retorno.Sucesso = False
                retorno.AddMensagem("Atenção !")
                retorno.AddMensagem($"Não será possível excluir parcelas de contas/tributos para essa personalização: {personalizacao}, empresa: {empresa}, obra: {obra} e produto: {produto}. Pois ela foi usada em uma venda que está com manutenção pendente.")
            End If

            Return retorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Fails when any installment of the year has NumProc_ctp set. No message is added, so each
    ''' caller writes text that fits its own action.
    ''' </summary>
    Private Function ValidarProcessoGeradoParcelaContaTributo(tipoConta As Integer, numeroConta As Integer, ano As Integer) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao

        Try
            retorno.Sucesso = True

            If ConsultaParcelasContaTributoProcessoGerado(tipoConta, numeroConta, ano).RowCount > 0 Then
                retorno.Sucesso = False
            End If

            Return retorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The Mensagem set before the insert is kept on success, so the returned result has Sucesso
    ''' True and that same Mensagem.
    ''' </summary>
    Public Function GravarTipoContaTributo(Info As TipoContaTributoInfo) As ResultadoExecucao
        Dim itemRepo As New TipoContaTributo
        Dim retorno As New ResultadoExecucao

        retorno.Sucesso = False
        retorno.Mensagem = "400"
        Try
            itemRepo.Insert(Info)
            retorno.Sucesso = True
            Return retorno
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns Sucesso True once Alter finishes; any error is rethrown.
    ''' </summary>
    Public Function AlterarTipoContaTributo(Info As TipoContaTributoInfo) As ResultadoExecucao
        Dim itemRepo As New TipoContaTributo
        Dim retorno As New ResultadoExecucao

        Try
            itemRepo.Alter(Info)
            retorno.Sucesso = True
            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Consultar"
    ''' <summary>
    ''' Lists the accounts in the chosen construction sites that the login is linked to through
    ''' ObrUsr. Only sites whose status is below 1 or equal to 3 are included, ordered by company,
    ''' product and personalization.
    ''' </summary>
    Public Function BuscarContasTributo(ObrasEscolhidas As String, Login As String, Optional tipo As String = "", Optional Produto As String = "") As ContaTributo
        Dim itemRepo As New ContaTributo
        Dim strSql As String

        Try
            strSql = String.Format(" Select ContaTributo.*, UnidadePer.Identificador_unid, Desc_emp, Descr_obr,
            Descricao_psc, UnidadePer.Obra_unid 
            From ContaTributo
            INNER JOIN UnidadePer ON ContaTributo.Empresa_ct = UnidadePer.Empresa_unid 
                AND ContaTributo.ProdUnid_ct = UnidadePer.Prod_unid 
                AND ContaTributo.NumPerUnid_ct = UnidadePer.NumPer_unid
            INNER JOIN Empresas ON ContaTributo.Empresa_ct = Empresas.Codigo_emp 
            LEFT JOIN Obras ON UnidadePer.Empresa_unid = Obras.Empresa_obr And UnidadePer.Obra_unid = Obras.Cod_obr 
            INNER JOIN ObrUsr ON obr_uo = cod_obr AND Emp_uo = Empresa_obr
            INNER JOIN PrdSrv ON UnidadePer.Prod_unid = PrdSrv.NumProd_psc 
            INNER JOIN fn_ListEmpObr ('{0}',',') AS EmpObr ON UnidadePer.Empresa_unid = EmpObr.Empresa
                AND UnidadePer.Obra_unid = EmpObr.obra 
            WHERE ObrUsr.Usr_uo = ('{1}')
                AND (Obras.status_obr < 1 OR Obras.status_obr = 3)", Replace(ObrasEscolhidas, "'", "''"), Replace(Trim(Login), "'", "''"))

            If tipo <> "" Then
                ' The whole tipo text becomes one quoted literal inside IN. For example, "2" gives
                ' IN('2'), while "2,3" gives IN('2,3'), a single value.
                strSql = strSql & $"  AND ContaTributo.Tipo_ct IN('{Replace(tipo, "'", "''")}')"
            End If

            If Produto <> "" Then
                ' Product follows the same single-literal pattern as tipo.
                strSql = strSql & $"  AND ContaTributo.ProdUnid_ct IN ('{Replace(Produto, "'", "''")}')"
            End If

            strSql = strSql & " ORDER BY ContaTributo.Empresa_ct, ContaTributo.ProdUnid_ct, ContaTributo.NumPerUnid_ct "
            itemRepo.LoadFromSqlRepository(strSql)
            Return itemRepo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists one unit's accounts of a given type, together with their bank account description,
    ''' bank name and the bank's company. LEFT JOINs keep accounts that have no bank data, with
    ''' those columns empty.
    ''' </summary>
    Public Function BuscarCodigoContaTributo(empresa As String, personalizacao As Integer, Optional tipo As String = "", Optional Produto As String = "") As ContaTributo
        Dim itemRepo As New ContaTributo
        Dim strSql As String

        Try
            strSql = $"SELECT ContaTributo.*, CCorrente.Descri_banco, Bancos.Nome_Banco, Empresas.Desc_Emp 
            FROM ContaTributo INNER JOIN UnidadePer  
            ON ContaTributo.Empresa_ct = UnidadePer.Empresa_unid 
            AND ContaTributo.ProdUnid_ct = UnidadePer.Prod_unid  
            AND ContaTributo.NumPerUnid_ct = UnidadePer.NumPer_unid LEFT JOIN CCorrente  
	        ON  CCorrente.Empresa_Banco = ContaTributo.EmpresaBanco_ct  
	        AND CCorrente.Numero_Banco = ContaTributo.NumeroBanco_ct  
	        AND CCorrente.Conta_Banco = ContaTributo.ContaBanco_ct LEFT JOIN Bancos  
		    ON Bancos.Numero_banco = CCorrente.Numero_banco LEFT JOIN Empresas 
		    ON Empresas.Codigo_emp = CCorrente.Empresa_Banco 
		    WHERE ContaTributo.Empresa_ct = '{Replace(empresa, "'", "''")}' AND ContaTributo.ProdUnid_ct = '{Replace(Produto, "'", "''")}' 
		    AND ContaTributo.NumPerUnid_ct =  '{personalizacao}'  AND ContaTributo.Tipo_ct = '{Replace(tipo, "'", "''")}' 
			ORDER BY ContaTributo.Tipo_ct, ContaTributo.Num_ct"

            itemRepo.LoadFromSqlRepository(strSql)

            Return itemRepo

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A Status of 2 means no filter and returns every type; any other value keeps only types whose
    ''' AtInat_tct equals it.
    ''' </summary>
    Public Function BuscarTipoContaTributoPorStatus(Status As Integer) As TipoContaTributo
        Dim itemRepo As New TipoContaTributo
        Dim strSql As String

        Try
            strSql = "SELECT Tipo_tct, Descr_tct, AtInat_tct, DataCad_tct, UsrCad_tct, PodeParcelar_tct, IPTU_tct FROM TipoContaTributo"

            If Status <> 2 Then
                strSql = strSql & String.Format(" WHERE AtInat_tct = ('{0}')", Status)
            End If
            itemRepo.LoadFromSqlRepository(strSql)
            Return itemRepo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when a type already carries the IPTU flag and the current row's Tipo_tct is not
    ''' the given type. Only the repository's current row is compared.
    ''' </summary>
    Public Function BuscarTipoContaTributosPorIptu(tipo As Integer) As Boolean
        Dim itemRepo As New TipoContaTributo
        Dim strSql As String

        Try
            strSql = "SELECT * FROM TipoContaTributo where IPTU_tct = 1"
            itemRepo.LoadFromSqlRepository(strSql)

            If itemRepo.RowCount > 0 Then
                If itemRepo.Tipo_tct <> tipo Then
                    Return True
                Else : Return False
                End If
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Clears the IPTU flag on every type that has it, so afterwards no type holds the flag.
    ''' </summary>
    Public Function AlterarIPTUTipoContaTributos() As Boolean
        Dim itemRepo As New TipoContaTributo
        Dim strSql As String

        Try
            strSql = "UPDATE TipoContaTributo SET IPTU_tct = 0 WHERE IPTU_tct = 1"
            itemRepo.ExecuteSql(strSql)
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes an account in a fixed order. First the pending-sale check, then a check for payment
    ''' processes in any year, then deletion of all installments, then deletion of the account row.
    ''' Each of the first two checks returns early with messages.
    ''' </summary>
    Public Function EliminaContaTributo(info As ContaTributoInfo, obra As String) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim vendaPendente As New GerVenda.VendaPendente
        Dim gerenciadorVenda As New GerVenda
        Dim itemRepoParc As New ContaTributoParcela

        Try
            retorno.Sucesso = True

            retorno = ValidarVendaHistPendente(info.Empresa_ct, obra, info.ProdUnid_ct, info.NumPerUnid_ct)
            If retorno.Sucesso = False Then
                Return retorno
            End If

            ' This check looks at every year of the account and uses EmpresaProc_ctp, while the
            ' per-year validation uses NumProc_ctp.
            If VerificaProcessoGerado(info.Tipo_ct, info.Num_ct).RowCount > 0 Then
                retorno.AddMensagem($"Existe processo(s) de pagamento gerado(s) para alguma parcela da conta/tributo {info.Num_ct}.")
                retorno.AddMensagem("Não será possível excluir a conta/tributo.")
                retorno.AddMensagem("Exclua o(s) processo(s) antes de excluir a conta/tributo.")
                retorno.Sucesso = False
                Return retorno
            End If

            ' -1 skips the year filter, so every installment of the account is removed before the
            ' account itself.
            ExcluiParcelaContaTributo(info.Tipo_ct, info.Num_ct, -1)
            ' The result of deleting the account becomes the method's result.
            retorno = ApagaContaTributo(info.Tipo_ct, info.Num_ct)

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the installments of an account, across all years, that have EmpresaProc_ctp set.
    ''' </summary>
    Public Function VerificaProcessoGerado(tipo As Integer, numeroConta As Integer) As ContaTributoParcela
        Dim itemRepo As New ContaTributoParcela
        Dim strSql As String

        Try
            strSql = "SELECT * FROM ContaTributoParcela WHERE TipoCt_ctp = " & tipo & "  AND NumCt_ctp = " & numeroConta & "  AND EmpresaProc_ctp IS NOT NULL"
            itemRepo.LoadFromSqlRepository(strSql)
            Return itemRepo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Any exception from the DELETE becomes Sucesso False with no message and is not rethrown.
    ''' </summary>
    Public Function ApagaContaTributo(tipoConta As Integer, numeroConta As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim itemRepo As New ContaTributo
        Dim strSql As String

        Try
            strSql = "DELETE ContaTributo "
            strSql = strSql & "WHERE Tipo_ct = " & tipoConta
            strSql = strSql & "  AND Num_ct = " & numeroConta
            itemRepo.ExecuteSql(strSql)
            resultado.Sucesso = True
        Catch
            resultado.Sucesso = False
        End Try

        Return resultado
    End Function

    ''' <summary>
    ''' Returns False on any exception instead of rethrowing, so the caller only learns that the
    ''' delete did not succeed.
    ''' </summary>
    Public Function ExcluirTipoContaTributo(tipo As Integer) As Boolean
        Dim itemRepo As New TipoContaTributo
        Dim strSql As String

        Try
            strSql = $"DELETE TipoContaTributo WHERE Tipo_tct = {tipo}"
            itemRepo.ExecuteSql(strSql)

            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lists the units of one product in construction sites that the user is linked to and whose
    ''' status is below 1 or equal to 3.
    ''' </summary>
    Public Function BuscaPersonalizacaoPorProduto(usuario As String, tipoProduto As String) As UnidadePer
        Dim itemRepo As New UnidadePer
        Dim strSql As String

        Try
            strSql = "SELECT Empresa_unid, Desc_emp, NumPer_unid, Obra_unid, Descr_obr, Vendido_unid, Codigo_unid, Identificador_unid FROM UnidadePer LEFT JOIN Obras ON Cod_obr = Obra_unid AND Empresa_obr = Empresa_unid INNER JOIN ObrUsr ON obr_uo = cod_obr AND Emp_uo = Empresa_obr INNER JOIN Empresas ON Codigo_emp = Empresa_unid"
            strSql = strSql & String.Format(" WHERE Prod_unid = '{0}'", Replace(tipoProduto, "'", "''"))
            strSql = strSql & String.Format(" AND ObrUsr.usr_uo = '{0}'", Replace(usuario, "'", "''"))
            strSql = strSql & "AND (Obras.status_obr < 1 OR Obras.status_obr = 3)"
            itemRepo.LoadFromSqlRepository(strSql)
            Return itemRepo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True means no installment uses the type; the method returns False as soon as any installment
    ''' references it.
    ''' </summary>
    Public Function ValidarSeTipoTemParcelas(tipo As Integer) As Boolean
        Dim itemRepo As New ContaTributoParcela
        Dim strSql As String

        Try
            strSql = $"SELECT * FROM ContaTributoParcela WHERE TipoCt_ctp =('{tipo}')"
            itemRepo.LoadFromSqlRepository(strSql)

            If itemRepo.RowCount > 0 Then
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when a type with this code exists.
    ''' </summary>
    Public Function BuscarTipoContaTributoPorTipo(tipo As Integer) As Boolean
        Dim itemRepo As New TipoContaTributo
        Dim strSql As String

        Try
            strSql = $"SELECT * FROM TipoContaTributo WHERE Tipo_tct =('{tipo}')"
            itemRepo.LoadFromSqlRepository(strSql)

            If itemRepo.RowCount > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the companies the user is linked to in ObrUsr, with each company's bank accounts.
    ''' Company codes of 0 or less and bank number -1 are left out.
    ''' </summary>
    Public Function CarregaEmpresasPagamento(usuarioLogado As String) As Empresas
        Dim itemRepo As New Empresas
        Dim strSql As String

        Try
            ' ObrUsr has one row per construction site, so a company repeats once per site. The
            ' GROUP BY over every selected column collapses those repeats into one row per bank
            ' account.
            strSql = "SELECT ObrUsr.emp_uo, Codigo_emp, Desc_emp, Bancos.Numero_banco, bancos.Nome_banco, CCorrente.Conta_banco, CCorrente.Descri_banco " &
                     " FROM ObrUsr INNER JOIN Empresas ON ObrUsr.emp_uo = Empresas.Codigo_emp " &
                     " INNER JOIN CCorrente  " &
                     " On  CCorrente.Empresa_banco = Empresas.Codigo_emp " &
                     " INNER JOIN bancos " &
                     String.Format("  ON  bancos.Numero_banco = CCorrente.Numero_banco " &
                                   " WHERE (ObrUsr.usr_uo = '{0}') ", Replace(usuarioLogado, "'", "''")) &
                           "AND (Empresas.Codigo_emp > 0 ) " &
                           "  AND Bancos.Numero_Banco <> -1 " &
                     " GROUP BY ObrUsr.emp_uo,Codigo_emp, Desc_emp, Bancos.Numero_Banco, bancos.Nome_banco, CCorrente.Conta_banco, CCorrente.Descri_banco " &
                     " ORDER BY Desc_emp, Bancos.Numero_banco"

            itemRepo.LoadFromSqlRepository(strSql)
            Return itemRepo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns every account type with all columns and no filter.
    ''' </summary>
    Public Function BuscaTodosTipoContaTributo() As TipoContaTributo
        Dim itemRepo As New TipoContaTributo
        Dim strSql As String

        Try
            strSql = "SELECT * FROM TipoContaTributo"
            itemRepo.LoadFromSqlRepository(strSql)
            Return itemRepo
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

End Class
