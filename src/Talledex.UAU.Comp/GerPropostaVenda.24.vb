' Validates shopping data on a proposal, a login's access to an empresa and obra, and the
' preconditions for issuing a payment slip on one proposal instalment. Each of these validators
' returns an empty string on success or the first failing message. The file also builds and runs
' DELETE and UPDATE statements on PropostaRecebAuto from a clause the caller supplies. It loads a
' proposal's instalments that are still unreceived, optionally also leaving out those tied to a
' slip, a pending receipt request or a given list of general instalment numbers. The slip
' validation runs its checks in a fixed order and may convert prospects into persons as its last
' step.
Imports System.Text
Imports UAUADODB

Partial Public Class GerPropostaVenda

    ''' <summary>
    ''' Checks every shopping row against its activity and location factor, then checks the
    ''' instalment categories of the sale model and of the instalment parameters. The first problem
    ''' found ends the function with its message.
    ''' </summary>
    Function ValidarDadosShoppingProposta(ByVal propShopping As Repositorio.PropostaShopping, _
                                          ByVal propModeloParc As Repositorio.PropostaModeloParc, _
                                          ByVal propParamProposta As Repositorio.PropostaLogParc, _
                                          ByVal tipoContrato As Integer) As String

        ' The result starts empty, so a Nothing propShopping returns an empty string whatever
        ' tipoContrato is.
        ValidarDadosShoppingProposta = String.Empty
        Dim cap As New Repositorio.CAP
        Dim atividadeShop As New Repositorio.AtividadeShopping
        Dim fatorLocalizacao As New Repositorio.FatorLocalizacaoCrd
        Dim gerModeloVenda As New GerModeloVenda
        Dim categParcelas As New Repositorio.Parcelas

        Try
            If IsNothing(propShopping) = False Then
                propShopping.DefaultView.MoveFirst()
                ' Shopping data is accepted only for contract type 5; any other type with a
                ' non-Nothing propShopping gets the message further down.
                If tipoContrato = 5 Then
                    While propShopping.DefaultView.EOF = False

                        ' The same repository objects are reused for every row, and only the
                        ' filter values are replaced before each Load.
                        atividadeShop.Where.Cod_atvs.Value = propShopping.DefaultView.Fields("CodAtividade_psh").Value
                        atividadeShop.Query.Load("AND")
                        If atividadeShop.DefaultView.EOF = True Then
                            ValidarDadosShoppingProposta = "O código da atividade [" & propShopping.DefaultView.Fields("CodAtividade_psh").Value & "] não está cadastrado."
                            Exit Function
                        End If

                        ' A location factor is identified by its number and its empresa together,
                        ' so both filter values are set before loading.
                        fatorLocalizacao.Where.Num_flc.Value = propShopping.DefaultView.Fields("NumLocal_psh").Value
                        fatorLocalizacao.Where.Empresa_flc.Value = propShopping.DefaultView.Fields("EmpresaFlc_psh").Value
                        fatorLocalizacao.Query.Load("AND")
                        If fatorLocalizacao.DefaultView.EOF = True Then
                            ValidarDadosShoppingProposta = "O código do falor localização Crd [" & propShopping.DefaultView.Fields("NumLocal_psh").Value & "] não está cadastrado."
                            Exit Function
                        End If

                        ' This loop and the parameter loop below rewind and run again for each
                        ' shopping row, because the ContratoCto_psh test depends on the current
                        ' shopping row.
                        If Not IsNothing(propModeloParc) Then
                            propModeloParc.DefaultView.MoveFirst()
                            While propModeloParc.DefaultView.EOF = False

                                ' An instalment type that returns no category row is skipped
                                ' without an error.
                                categParcelas = gerModeloVenda.ConsultarCategoriaParcelas(propModeloParc.DefaultView.Fields("TipoPar_pmp").Value)
                                If categParcelas.DefaultView.EOF = False Then

                                    ' Concatenating with an empty string turns a DBNull category
                                    ' into an empty string, so null and blank categories are
                                    ' rejected alike.
                                    If (categParcelas.DefaultView.Fields("CategParc_par").Value & "") = String.Empty Then
                                        ValidarDadosShoppingProposta = "O Modelo de vendas selecionado não poderá ser usado porque possui parcelas não categorizadas."
                                        Exit Function
                                    End If

                                    ' For a ContratoCto_psh of 0, categories 0, 1, 2 and 6 are
                                    ' refused. For example, category "3" passes, while "6" returns
                                    ' the message.
                                    If propShopping.DefaultView.Fields("ContratoCto_psh").Value = 0 Then

                                        Select Case categParcelas.DefaultView.Fields("CategParc_par").Value & ""

                                            Case "0",
                                                "1",
                                                "2",
                                                "6"

                                                ValidarDadosShoppingProposta = "O modelo de vendas selecionado não poderá ser usado porque possui parcelas que não podem ser usadas no tipo de contrato 0 - Normal."
                                                Exit Function
                                        End Select
                                    End If
                                End If
                                propModeloParc.MoveNext()
                            End While
                        End If

                        ' The same two category rules are applied to the proposal's instalment
                        ' parameters, with messages that name the parameters instead of the model.
                        If Not IsNothing(propParamProposta) Then
                            propParamProposta.DefaultView.MoveFirst()
                            While propParamProposta.DefaultView.EOF = False

                                categParcelas = gerModeloVenda.ConsultarCategoriaParcelas(propParamProposta.DefaultView.Fields("TipoPar_plp").Value)
                                If categParcelas.DefaultView.EOF = False Then

                                    If (categParcelas.DefaultView.Fields("CategParc_par").Value & "") = String.Empty Then
                                        ValidarDadosShoppingProposta = "O parâmetro das parcelas não poderá ser usado porque possui parcelas não categorizadas."
                                        Exit Function
                                    End If

                                    If propShopping.DefaultView.Fields("ContratoCto_psh").Value = 0 Then

                                        Select Case categParcelas.DefaultView.Fields("CategParc_par").Value & ""

                                            Case "0",
                                                "1",
                                                "2",
                                                "6"

                                                ValidarDadosShoppingProposta = "O parâmetro das parcelas não poderá ser usado porque possui parcelas que não podem ser usadas no tipo de contrato 0 - Normal."
                                                Exit Function
                                        End Select
                                    End If
                                End If
                                propParamProposta.MoveNext()
                            End While
                        End If
                        ' Rows are advanced through the repository object, while EOF is read from
                        ' its DefaultView.
                        propShopping.MoveNext()
                    End While
                Else
                    ' Reached only when shopping data is present and tipoContrato is not 5.
                    ValidarDadosShoppingProposta = "Não é possuivel informa os dados de shopping para o tipo de contrato [" & CStr(tipoContrato) & "] ."
                    Exit Function
                End If
            End If
            Return ValidarDadosShoppingProposta
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns an empty string when the login's list of empresa and obra pairs contains the
    ''' requested pair. An empty list and a list without the pair give the same message.
    ''' </summary>
    Function ValidaConsultarProposta(ByVal empresa As Short, ByVal obra As String, ByVal login As String) As String

        ValidaConsultarProposta = String.Empty
        Dim gerPermissoes As New GerPermissoes
        Dim gerObras As New GerObras
        Dim propObras As New Repositorio.Obras

        Try
            propObras = gerObras.ConsultarObrasEmpresasPorUsuario(login, 0)
            ' The filter is applied only when the list has rows, and an empty list goes straight
            ' to the else branch.
            If propObras.DefaultView.RecordCount > 0 Then
                'Consistindo se o Login possui permissão para esta empresa e obra
                propObras.DefaultView.Filter = "Empresa_obr = " & CStr(empresa) & " And Cod_obr = '" & obra & "'"
                ' After filtering, EOF means no row matched both the empresa and the obra.
                If propObras.DefaultView.EOF = True Then
                    ValidaConsultarProposta = "O usuário [" & login & "] não possui permissão na empresa [" & CStr(empresa) & "] e obra [" & obra & "]."
                    Exit Function
                End If
            Else
                ValidaConsultarProposta = "O usuário [" & login & "] não possui permissão na empresa [" & CStr(empresa) & "] e obra [" & obra & "]."
                Exit Function
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Checks run in this order: slip inclusion permission, empresa, obra, user access, whether the
    ''' proposal exists, whether the proposal matches the empresa and obra, proposal status,
    ''' calculation date, the instalment key, whether the instalment was already received, and
    ''' finally the proposal's clients. Client processing can migrate prospects before the function
    ''' returns.
    ''' </summary>
    Function ValidaGerarBoletoProposta(ByVal empresa As Short, ByVal obra As String, ByVal numProposta As Integer, ByVal numParcela As Integer, _
                                       ByVal numParcelaGer As Integer, ByVal tipoParcela As String, ByVal login As String, ByVal dataCalculo As Date) As String

        Dim gerPermissoes As New GerPermissoes
        Dim gerObras As New GerObras
        Dim propObras As New Repositorio.Obras
        Dim propPropostaParcela As New Repositorio.PropostaParcela
        Dim propPropostaVenda As New Repositorio.PropostaVenda
        Dim gerProspect As New GerProspect
        Dim propProspect As New Repositorio.Prospect
        Dim propPropostaClientes As New Repositorio.PropostaClientes
        Dim parcRecebidas As New Repositorio.PropostaParcelaRecebida
        Dim propEmpresas As New Repositorio.Empresas
        Dim chaveProspect As Integer

        ValidaGerarBoletoProposta = String.Empty
        Try
            'Consistindo se o Login possui permissão na função inclusão 
            If Not gerPermissoes.PossuiPermissao(login, "VEBOLETOAVULSO", EnumPermissaoUAU.Inclusao) Then
                ValidaGerarBoletoProposta = "O usuário de login [" & login & "] não possui permissão para gerar boleto."
                Exit Function
            End If

            'Validando Empresa
            propEmpresas.Where.Codigo_emp.Value = empresa
            ' The empresa must exist on its own before the obra is looked up under it.
            propEmpresas.Query.Load("AND")
            If propEmpresas.DefaultView.EOF Then
                ValidaGerarBoletoProposta = "O código da empresa [" & CStr(empresa) & "] não está cadastrado."
                Exit Function
            End If

            'Validando Obra
            propObras = gerObras.ConsultarObraChave(empresa, obra)
            ' The obra is looked up by its key within the given empresa.
            If propObras.DefaultView.EOF Then
                ValidaGerarBoletoProposta = "O código da obra [" & obra & "] não está cadastrado."
                Exit Function
            End If

            ' Same access check as ValidaConsultarProposta, repeated here after the existence
            ' checks.
            propObras = gerObras.ConsultarObrasEmpresasPorUsuario(login, 0)
            If propObras.DefaultView.RecordCount > 0 Then
                'Consistindo se o Login possui permissão para esta empresa e obra
                propObras.DefaultView.Filter = "Empresa_obr = " & CStr(empresa) & " And Cod_obr = '" & obra & "'"
                If propObras.DefaultView.EOF = True Then
                    ValidaGerarBoletoProposta = "O usuário [" & login & "] não possui permissão na empresa [" & CStr(empresa) & "] e obra [" & obra & "]."
                    Exit Function
                End If
            Else
                ValidaGerarBoletoProposta = "O usuário [" & login & "] não possui permissão na empresa [" & CStr(empresa) & "] e obra [" & obra & "]."
                Exit Function
            End If

            'Validando Numero Proposta
            If ConsultarPropostaParcela(numProposta, EnumOrderPropostaParcela.NumParcGer, False).DefaultView.RecordCount <= 0 Then
                ' A proposal counts as existing only if it has at least one instalment row.
                ValidaGerarBoletoProposta = "A proposta [" & CStr(numProposta) & "] não está cadastrada."
                Exit Function
            End If

            'Validando Empresa,Obra e Numero Proposta.
            propPropostaVenda.Where.NumProp_pven.Value = numProposta
            propPropostaVenda.Where.Empresa_pven.Value = empresa
            ' The first load filters by proposal and empresa only, so a wrong empresa and a wrong
            ' obra produce different messages.
            propPropostaVenda.Query.Load("AND")
            If propPropostaVenda.DefaultView.EOF Then
                ValidaGerarBoletoProposta = "O código da empresa [" & CStr(empresa) & "] não está cadastrado na proposta [" & CStr(numProposta) & "]."
                Exit Function
            End If

            propPropostaVenda.Where.NumProp_pven.Value = numProposta
            propPropostaVenda.Where.Empresa_pven.Value = empresa
            propPropostaVenda.Where.Obra_pven.Value = obra
            ' The filter values are set again and the obra is added, then the query is reloaded.
            propPropostaVenda.Query.Load("AND")
            If propPropostaVenda.DefaultView.EOF Then
                ValidaGerarBoletoProposta = "O código da obra [" & obra & "] não está cadastrado na proposta [" & CStr(numProposta) & "]."
                Exit Function
            End If

            ' Slips can only be issued when the proposal status is 2.
            If propPropostaVenda.DefaultView.Fields("Status_pven").Value <> 2 Then
                ValidaGerarBoletoProposta = "Para gerar o boleto para a proposta [" & CStr(numProposta) & "] o status da proposta deve ser: 2 - Confirmada"
                Exit Function
            End If

            'Se a data de cálculo for menor que a data da proposta
            If DateDiff(DateInterval.Day, dataCalculo.Date, propPropostaVenda.DefaultView.Fields("DataProposta_pven").Value) > 0 Then
                ' DateDiff returns the proposal date minus the calculation date in days. A
                ' calculation date two days before the proposal date gives 2, which is rejected,
                ' while the same day gives 0 and passes.
                ValidaGerarBoletoProposta = "A data de cálculo [" & dataCalculo & "] não pode ser menor que a data da proposta [" & propPropostaVenda.DefaultView.Fields("DataProposta_pven").Value & "]"
                Exit Function
            End If

            'Se a data de cálculo for menor que a data atual
            If DateDiff(DateInterval.Day, dataCalculo.Date, Now.Date) > 0 Then
                ' With the same rule, a calculation date earlier than today is rejected and today
                ' itself is accepted.
                ValidaGerarBoletoProposta = "A data de cálculo [" & dataCalculo & "] não pode ser menor que a data atual."
                Exit Function
            End If

            'Validando Numero Proposta e Parcela
            propPropostaParcela.Where.NumProp_ppar.Value = numProposta
            propPropostaParcela.Where.NumParc_ppar.Value = numParcela
            propPropostaParcela.Where.NumParcGer_ppar.Value = numParcelaGer
            propPropostaParcela.Where.NumParc_ppar.Value = numParcela
            propPropostaParcela.Where.Tipo_pPar.Value = tipoParcela
            ' The instalment is found by proposal, instalment number, general instalment number
            ' and type, and all four must match.
            propPropostaParcela.Query.Load("AND")
            If propPropostaParcela.DefaultView.EOF Then
                ValidaGerarBoletoProposta = "A parcela [" & CStr(numParcela) & "] de número geral [" & CStr(numParcelaGer) & "] do tipo [" & tipoParcela & "], não está cadastrada na proposta [" & CStr(numProposta) & "]."
                Exit Function
            End If

            'Validando se já não foi recebida
            If ConsultarParcelaPropostaRecebidaPorChave(numProposta, numParcela, numParcelaGer, tipoParcela).RowCount > 0 Then
                ' Any received row with that four-part key blocks the slip.
                ValidaGerarBoletoProposta = "[" & CStr(empresa) & "]-[" & obra & "]-[" & CStr(numProposta) & "]-[" & CStr(numParcela) & "]-[" & CStr(numParcelaGer) & "]-[" & tipoParcela & "] A parcela informada já foi recebida!"
                Exit Function
            End If

            'Validando se cliente está cadastrado
            propPropostaClientes.Where.NumProp_pcli.Value = numProposta
            propPropostaClientes.Query.Load("AND")
            ' Prospects on the proposal that have no CodPes_ppt are migrated one by one, so
            ' earlier clients may already be migrated when a later one fails.
            If Not propPropostaClientes.DefaultView.EOF Then
                propPropostaClientes.DefaultView.MoveFirst()
                While Not propPropostaClientes.DefaultView.EOF
                    If gerProspect.ConsultarProspectPorChave(CInt(propPropostaClientes.DefaultView.Fields("NumPptCliente_pcli").Value)).IsColumnNull("CodPes_ppt") Then
                        'Transforma o prospect em pessoa
                        chaveProspect = gerProspect.MigrarProspectPessoa(CInt(propPropostaClientes.DefaultView.Fields("NumPptCliente_pcli").Value), login, True, True, ValidaGerarBoletoProposta, False)
                    End If
                    ' The result variable is passed to the migration call and checked after each
                    ' row. A non-empty value ends the function, and a key of -1 gives the
                    ' duplicate document message. chaveProspect keeps its last value for rows that
                    ' need no migration.
                    If String.IsNullOrEmpty(ValidaGerarBoletoProposta) Then
                        If chaveProspect = -1 Then
                            ValidaGerarBoletoProposta = "Há cliente cadastrado com este CPF/CNPJ !"
                            Exit Function
                        End If
                    Else
                        Exit Function
                    End If
                    propPropostaClientes.MoveNext()
                End While

            End If
            ' Reaching this point after every check passes returns an empty string.
            Return ValidaGerarBoletoProposta
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes PropostaRecebAuto rows selected by whereString. quantidadeRegistrosAfetados is
    ''' forwarded to ExecuteSql.
    ''' </summary>
    Sub ExcluiRegPropostaRecebAuto(ByVal whereString As String, Optional ByRef quantidadeRegistrosAfetados As Integer = 0)

        Dim propPropostaRecebaAuto As New Repositorio.PropostaRecebAuto
        Try
            propPropostaRecebaAuto.ExecuteSql(ExcluiRegPropostaRecebAutoSql(whereString),, CommandTypeEnum.adCmdText, quantidadeRegistrosAfetados)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Sets Status_rea to 1 on the PropostaRecebAuto rows selected by whereString.
    ''' </summary>
    Sub AtualizaRegPropostaRecebAuto(ByVal whereString As String, Optional ByRef quantidadeRegistrosAfetados As Integer = 0)

        Dim propPropostaRecebaAuto As New Repositorio.PropostaRecebAuto
        Try
            propPropostaRecebaAuto.ExecuteSql(AtualizaRegPropostaRecebAutoSql(whereString),, CommandTypeEnum.adCmdText, quantidadeRegistrosAfetados)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' whereString is inserted word for word after the table name. The caller must therefore
    ''' include the WHERE keyword, and an empty string leaves the statement without a filter.
    ''' </summary>
    Function ExcluiRegPropostaRecebAutoSql(ByVal whereString As String) As String

        Return String.Format("DELETE FROM PropostaRecebAuto {0} ;", whereString)

    End Function

    ''' <summary>
    ''' Uses the same verbatim insertion as the DELETE builder, so the clause must start with WHERE.
    ''' </summary>
    Function AtualizaRegPropostaRecebAutoSql(ByVal whereString As String) As String

        Return String.Format("UPDATE PropostaRecebAuto SET Status_rea = 1 {0} ;", whereString)

    End Function

    ''' <summary>
    ''' Returns every instalment of the proposal that has no PropostaParcelaRecebida row with the
    ''' same four-part key.
    ''' </summary>
    Function ConsultarParcelasAReceberProposta(ByVal numeroProposta As Integer) As UAUADODB.Recordset
        Dim propParcela As New Repositorio.PropostaParcela
        Dim sqlScript As New StringBuilder

        Try
            sqlScript.AppendLine(" SELECT * ")
            sqlScript.AppendLine(" FROM   PropostaParcela  ")
            sqlScript.AppendLine(" WHERE  PropostaParcela.NumProp_ppar = " & numeroProposta)
            sqlScript.AppendLine(" AND NOT EXISTS ( ")
            sqlScript.AppendLine("       SELECT *  FROM  PropostaParcelaRecebida  ")
            sqlScript.AppendLine("       WHERE  PropostaParcelaRecebida.NumProp_ppr = PropostaParcela.NumProp_ppar ")
            sqlScript.AppendLine("             AND PropostaParcelaRecebida.NumParc_ppr = PropostaParcela.NumParc_ppar")
            sqlScript.AppendLine("             AND PropostaParcelaRecebida.NumParcGer_ppr = PropostaParcela.NumParcGer_ppar")
            sqlScript.AppendLine("             AND PropostaParcelaRecebida.Tipo_ppr = PropostaParcela.Tipo_pPar)")
            Return propParcela.LoadSqlRecordset(sqlScript.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Starts from the same unreceived filter and also drops instalments that have a
    ''' PropostaRecebAuto row joined to an existing Boleto by bank and SeuNum. It also drops
    ''' instalments with a PedidosRecebimento row whose Status_pr is 0, and those whose general
    ''' number is in numParcGer.
    ''' </summary>
    Function ConsultarParcelasAReceberPropostaSemBoleto(ByVal numeroProposta As Integer, ByVal numParcGer As String) As UAUADODB.Recordset
        Dim propParcela As New Repositorio.PropostaParcela
        Dim sqlScript As New StringBuilder

        Try
            sqlScript.AppendLine(" SELECT * ")
            sqlScript.AppendLine(" FROM   PropostaParcela  ")
            sqlScript.AppendLine(" WHERE  PropostaParcela.NumProp_ppar = " & numeroProposta)
            sqlScript.AppendLine(" AND NOT EXISTS ( ")
            sqlScript.AppendLine("       SELECT *  FROM  PropostaParcelaRecebida  ")
            sqlScript.AppendLine("       WHERE  PropostaParcelaRecebida.NumProp_ppr = PropostaParcela.NumProp_ppar ")
            sqlScript.AppendLine("             AND PropostaParcelaRecebida.NumParc_ppr = PropostaParcela.NumParc_ppar")
            sqlScript.AppendLine("             AND PropostaParcelaRecebida.NumParcGer_ppr = PropostaParcela.NumParcGer_ppar")
            sqlScript.AppendLine("             AND PropostaParcelaRecebida.Tipo_ppr = PropostaParcela.Tipo_pPar)")
            sqlScript.AppendLine(" AND Not EXISTS( ")
            sqlScript.AppendLine("    SELECT * ")
            sqlScript.AppendLine("    From PropostaRecebAuto ")
            sqlScript.AppendLine("           INNER Join Boleto ")
            sqlScript.AppendLine("                On  Banco_Bol = PropostaRecebAuto.Banco_rea ")
            sqlScript.AppendLine("                And Boleto.SeuNum_Bol = PropostaRecebAuto.SeuNum_rea ")
            sqlScript.AppendLine("    WHERE  NumProp_rea = PropostaParcela.NumProp_ppar ")
            sqlScript.AppendLine("           And NumParcPpar_rea = PropostaParcela.NumParc_ppar ")
            sqlScript.AppendLine("           And NumParcGerPpar_rea = PropostaParcela.NumParcGer_ppar ")
            sqlScript.AppendLine("           And TipoPpar_rea = PropostaParcela.Tipo_pPar)")
            sqlScript.AppendLine("  And Not EXISTS( ")
            sqlScript.AppendLine("   SELECT * FROM PedidosRecebimento ")
            sqlScript.AppendLine("     WHERE NumVend_pr = PropostaParcela.NumProp_ppar ")
            sqlScript.AppendLine("           And NumParc_pr  = PropostaParcela.NumParc_ppar ")
            sqlScript.AppendLine("           And NumParcGer_pr = PropostaParcela.NumParcGer_ppar ")
            sqlScript.AppendLine("           And Tipo_pr = PropostaParcela.Tipo_pPar ")
            sqlScript.AppendLine("           And Status_pr = 0 ) ")
            ' numParcGer is normalised before it is placed in the IN list. For example, " 3, 7"
            ' becomes "3,7".
            sqlScript.AppendLine(" AND NOT ( NumParcGer_ppar IN(" & FormatarListaNumParcGer(numParcGer) & "))")
            Return propParcela.LoadSqlRecordset(sqlScript.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Splits on commas, parses each trimmed item as an invariant-culture integer and joins the
    ''' results back. For example, "007,12" becomes "7,12". A non-numeric or empty item, including
    ''' an empty input string, makes Integer.Parse throw.
    ''' </summary>
    Private Function FormatarListaNumParcGer(ByVal numParcGer As String) As String
        Dim itens As String() = numParcGer.Split(","c)
        For i As Integer = 0 To itens.Length - 1
            itens(i) = Integer.Parse(itens(i).Trim(), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)
        Next
        Return String.Join(",", itens)
    End Function

End Class
