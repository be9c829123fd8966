' Deletes service-tracking structure rows and related task and service rows, reads tracking codes
' and quantity totals, zeroes unmeasured quantities, and loads filtered tracking records for
' contract execution. The public ExcluirAcServicoEstrutura first checks the user's exclusion
' permission and only then calls the private ExcluirAcServEstrutura. That method builds one DELETE
' text with AcServicoEstrut names and reuses it for the other tables by text replacement. The
' query and sum methods set Where values on an AcompExecContrato entity, combine them with
' Query.Load("AND"), and read the result through DefaultView. Each method creates its own entity,
' so calls share no state and can run in any order.
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.Repositorio
Imports System.Transactions

Partial Public Class GerAcompExecContrato

    ''' <summary>
    ''' Builds a filter from the tracking key and deletes matching rows from AcServicoEstrut, then
    ''' from AcServico, and also from TarefaAcServicoFunc when excluirApontUnid is set. Company and
    ''' site always filter the delete. Each other key filters only when it is set (not zero, not
    ''' empty, or for Mes, not one of the placeholder dates), so a mostly empty key deletes broadly
    ''' across the site.
    ''' </summary>
    Private Sub ExcluirAcServEstrutura(ByVal acompServ As AcompContrato.AcompanhamentoServico,
                                       ByVal excluindoAcompApontamento As Boolean,
                                       Optional ByVal excluirApontUnid As Boolean = False)
        ' Parameters for the final DELETE on AcServico, kept in step with lisDict but keyed by the
        ' _AcServico parameter objects.
        Dim lisDictUpdate As New ListDictionary() 'AcServico
        Dim lisDict As New ListDictionary()
        ' Parameters for the TarefaAcServicoFunc DELETE, used only on the excluirApontUnid path.
        Dim lisDictTarefaAcompServ As New ListDictionary()
        Dim sSQL As New Text.StringBuilder
        Dim whereAcompApontamento As String = String.Empty

        Try
            With lisDict
                .Add(_AcServicoEstrut.Parameters.Empresa_acest, acompServ.Empresa)
                .Add(_AcServicoEstrut.Parameters.Obra_acest, acompServ.Obra)
            End With

            With lisDictUpdate
                .Add(_AcServico.Parameters.Empresa_acs, acompServ.Empresa)
                .Add(_AcServico.Parameters.Obra_acs, acompServ.Obra)
            End With

            With lisDictTarefaAcompServ
                .Add(_TarefaAcServicoFunc.Parameters.Empresa_tac, acompServ.Empresa)
                .Add(_TarefaAcServicoFunc.Parameters.Obra_tac, acompServ.Obra)
            End With

            ' The text is written once with AcServicoEstrut table, column and parameter names and
            ' later rewritten by plain string replacement, so every name must contain "acest" to
            ' map onto the other tables, e.g. Obra_acest becomes Obra_tac and then Obra_acs.
            sSQL.Append("DELETE FROM AcServicoEstrut WHERE ")
            sSQL.AppendFormat("{0} = {1} AND ", _AcServicoEstrut.ColumnNames.Empresa_acest, _AcServicoEstrut.Parameters.Empresa_acest.Name)
            sSQL.AppendFormat("{0} = {1} ", _AcServicoEstrut.ColumnNames.Obra_acest, _AcServicoEstrut.Parameters.Obra_acest.Name)

            ' Mes filters only when it differs from Date.MinValue, the midnight-only value and 30
            ' Dec 1899, which are treated here as "no month given".
            If (acompServ.Mes <> Date.MinValue AndAlso acompServ.Mes <> "#12:00:00 AM#" AndAlso acompServ.Mes <> #12/30/1899#) Then
                lisDict.Add(_AcServicoEstrut.Parameters.Mes_acest, acompServ.Mes)
                lisDictUpdate.Add(_AcServico.Parameters.Mes_acs, acompServ.Mes)
                lisDictTarefaAcompServ.Add(_TarefaAcServicoFunc.Parameters.Mes_tac, acompServ.Mes)
                sSQL.AppendFormat(" AND {0} = {1} ", _AcServicoEstrut.ColumnNames.Mes_acest, _AcServicoEstrut.Parameters.Mes_acest.Name)
            End If
            ' Each optional key below is added to the SQL text and to the parameter lists in the
            ' same block, so a parameter exists exactly when its clause does.
            If acompServ.Produto <> 0 Then
                lisDict.Add(_AcServicoEstrut.Parameters.Prod_acest, acompServ.Produto)
                lisDictUpdate.Add(_AcServico.Parameters.Prod_acs, acompServ.Produto)
                lisDictTarefaAcompServ.Add(_TarefaAcServicoFunc.Parameters.Prod_tac, acompServ.Produto)
                sSQL.AppendFormat(" AND {0} = {1} ", _AcServicoEstrut.ColumnNames.Prod_acest, _AcServicoEstrut.Parameters.Prod_acest.Name)
            End If

            If acompServ.Contrato <> 0 Then
                lisDict.Add(_AcServicoEstrut.Parameters.Contrato_acest, acompServ.Contrato)
                lisDictUpdate.Add(_AcServico.Parameters.Contrato_acs, acompServ.Contrato)
                lisDictTarefaAcompServ.Add(_TarefaAcServicoFunc.Parameters.Contrato_tac, acompServ.Contrato)
                sSQL.AppendFormat(" AND {0} = {1} ", _AcServicoEstrut.ColumnNames.Contrato_acest, _AcServicoEstrut.Parameters.Contrato_acest.Name)
            End If
            If Not String.IsNullOrEmpty(acompServ.Item) Then
                lisDict.Add(_AcServicoEstrut.Parameters.Item_acest, acompServ.Item)
                lisDictUpdate.Add(_AcServico.Parameters.Item_acs, acompServ.Item)
                lisDictTarefaAcompServ.Add(_TarefaAcServicoFunc.Parameters.Item_tac, acompServ.Item)
                sSQL.AppendFormat(" AND {0} = {1} ", _AcServicoEstrut.ColumnNames.Item_acest, _AcServicoEstrut.Parameters.Item_acest.Name)
            End If
            If Not String.IsNullOrEmpty(acompServ.Servico) Then
                lisDict.Add(_AcServicoEstrut.Parameters.Serv_acest, acompServ.Servico)
                lisDictUpdate.Add(_AcServico.Parameters.Serv_acs, acompServ.Servico)
                lisDictTarefaAcompServ.Add(_TarefaAcServicoFunc.Parameters.Serv_tac, acompServ.Servico)
                sSQL.AppendFormat(" AND {0} = {1} ", _AcServicoEstrut.ColumnNames.Serv_acest, _AcServicoEstrut.Parameters.Serv_acest.Name)
            End If
            If acompServ.NumAcompServ <> 0 Then
                lisDict.Add(_AcServicoEstrut.Parameters.NumAcs_acest, acompServ.NumAcompServ)
                lisDictUpdate.Add(_AcServico.Parameters.Num_acs, acompServ.NumAcompServ)
                lisDictTarefaAcompServ.Add(_TarefaAcServicoFunc.Parameters.NumAcs_tac, acompServ.NumAcompServ)
                sSQL.AppendFormat(" AND {0} = {1} ", _AcServicoEstrut.ColumnNames.NumAcs_acest, _AcServicoEstrut.Parameters.NumAcs_acest.Name)
            End If
            ' This key goes only into lisDict and lisDictUpdate; the task parameter list does not
            ' receive it.
            If acompServ.ContratoServ <> 0 Then
                lisDict.Add(_AcServicoEstrut.Parameters.ContratoServ_acest, acompServ.ContratoServ)
                lisDictUpdate.Add(_AcServico.Parameters.ContratoServ_acs, acompServ.ContratoServ)
                'Não tem coluna de contrato serv na tarefa
                sSQL.AppendFormat(" AND {0} = {1} ", _AcServicoEstrut.ColumnNames.ContratoServ_acest, _AcServicoEstrut.Parameters.ContratoServ_acest.Name)
            End If
            ' As with ContratoServ, only the structure and service parameter lists get this value.
            If acompServ.CodAcompExeContrato <> 0 Then
                lisDict.Add(_AcServicoEstrut.Parameters.CodAcExeCont_acest, acompServ.CodAcompExeContrato)
                lisDictUpdate.Add(_AcServico.Parameters.CodAcExeCont_acs, acompServ.CodAcompExeContrato)
                'Não tem coluna de Codigo AcExecContrato na tarefa
                sSQL.AppendFormat(" AND {0} = {1} ", _AcServicoEstrut.ColumnNames.CodAcExeCont_acest, _AcServicoEstrut.Parameters.CodAcExeCont_acest.Name)
            End If

            ' In the appointment-deletion case the delete is narrowed to one task function number
            ' (when given) and to rows whose NumTar_acest is not null.
            If excluindoAcompApontamento Then
                If acompServ.NumTarFunc <> 0 Then
                    lisDict.Add(_AcServicoEstrut.Parameters.NumTarFunc_AcEst, acompServ.NumTarFunc)

                    ' With excluirApontUnid, the task list gets NumAcs_tac only when NumAcompServ
                    ' is zero, since a non-zero value was already added above; otherwise the task
                    ' list is keyed by NumTarFunc_tac.
                    If excluirApontUnid Then
                        If acompServ.NumAcompServ = 0 Then lisDictTarefaAcompServ.Add(_TarefaAcServicoFunc.Parameters.NumAcs_tac, acompServ.NumAcompServ)
                    Else
                        lisDictTarefaAcompServ.Add(_TarefaAcServicoFunc.Parameters.NumTarFunc_tac, acompServ.NumTarFunc)

                    End If
                    sSQL.AppendFormat(" AND {0} = {1} ", _AcServicoEstrut.ColumnNames.NumTarFunc_AcEst, _AcServicoEstrut.Parameters.NumTarFunc_AcEst.Name)
                End If

                ' Kept outside sSQL so the NOT NULL condition applies only to the AcServicoEstrut
                ' delete and is not carried into the rewritten statements.
                whereAcompApontamento = String.Format(" AND {0} IS NOT NULL ", _AcServicoEstrut.ColumnNames.NumTar_acest)

            End If

            ' All statements run through the same entity's ExecuteSql with no transaction opened
            ' in this method, in the order structure rows, then task rows, then service rows; a
            ' failure midway leaves the earlier deletes in effect.
            Using oAcompEst As New AcServicoEstrut()
                oAcompEst.ExecuteSql(sSQL.ToString + whereAcompApontamento, lisDict)

                ' The rewrites work on the already-altered buffer, so the order of the Replace
                ' calls matters.
                If excluirApontUnid Then
                    ' AcServicoEstrut to TarefaAcServicoFunc, and every "acest" fragment to "tac",
                    ' e.g. Empresa_acest becomes Empresa_tac.
                    sSQL.Replace("AcServicoEstrut", "TarefaAcServicoFunc")
                    sSQL.Replace("acest", "tac")
                    oAcompEst.ExecuteSql(sSQL.ToString, lisDictTarefaAcompServ)

                    ' The second step starts from the task text: the "tac" names become "acs", and
                    ' NumAcs_acs is then shortened to Num_acs to match the AcServico column.
                    sSQL.Replace("TarefaAcServicoFunc", "AcServico")
                    sSQL.Replace("tac", "acs")
                    sSQL.Replace("NumAcs", "Num")
                    oAcompEst.ExecuteSql(sSQL.ToString(), lisDictUpdate)
                Else
                    ' Same final mapping straight from the structure text: NumAcs_acest becomes
                    ' NumAcs_acs and then Num_acs.
                    sSQL.Replace("AcServicoEstrut", "AcServico")
                    sSQL.Replace("acest", "acs")
                    sSQL.Replace("NumAcs", "Num")
                    oAcompEst.ExecuteSql(sSQL.ToString(), lisDictUpdate)
                End If
            End Using
            sSQL = Nothing
        Catch ex As Exception
            Throw
        Finally
            If lisDictTarefaAcompServ IsNot Nothing Then lisDictTarefaAcompServ = Nothing
            If lisDict IsNot Nothing Then lisDict = Nothing
            If sSQL IsNot Nothing Then sSQL = Nothing
        End Try

    End Sub


    ''' <summary>
    ''' Public entry for the structure delete. It checks the exclusion permission on "OBACSERV" for
    ''' the user, company and site, and returns AcompValido = False with the permission message
    ''' without deleting anything when it is denied. Otherwise it deletes and returns the initial
    ''' result (True, empty message); database errors are rethrown, not turned into a validation
    ''' result.
    ''' </summary>
    Public Function ExcluirAcServicoEstrutura(ByVal acompServ As AcompContrato.AcompanhamentoServico,
                                              ByVal excluindoAcompApontamento As Boolean,
                                              ByVal empresaAtiva As Short,
                                              ByVal usuarioLogado As String,
                                              Optional ByVal excluirApontUnid As Boolean = False) As AcompContrato.ValidadeAcompanhamento
        Dim validacao As New Seguranca.ValidadePermissao()
        Dim resultadoValidacao = New AcompContrato.ValidadeAcompanhamento(True, String.Empty)

        Try
            ' The Using block disposes the permission manager even on the early Return inside it.
            Using oGerPermissao As New GerPermissoes
                validacao = oGerPermissao.UsuarioPossuiPermissao(usuarioLogado, empresaAtiva, acompServ.Obra, "OBACSERV", EnumPermissaoUAU.Exclusao)

                If Not validacao.TemPermissao Then
                    resultadoValidacao.AcompValido = False
                    resultadoValidacao.MensValidacao = validacao.MensValidacao

                    Return resultadoValidacao
                End If
            End Using

            ' Runs only after the permission check has passed.
            Me.ExcluirAcServEstrutura(acompServ, excluindoAcompApontamento, excluirApontUnid)

            Return resultadoValidacao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Obtem os códigos de execução de contrato pelo agrupamento de acompanhamento (Editar Acmp)
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="contrato"></param>
    ''' <param name="codAcompGeral"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function obterCodigosAcompExeContratoConcatenadosPorAcompGeral(empresa As Integer, contrato As Integer, codAcompGeral As Integer) As String
        ' The query filters by company, contract and group code together and returns the matching
        ' Cod_aec values as one comma-space separated string.
        Try
            Dim oAcomp As New AcompExecContrato()
            Dim codigosVirgulaEspacoConcatenados As String = String.Empty

            With oAcomp
                .Where.Empresa_aec.Value = empresa
                .Where.Contrato_aec.Value = contrato
                .Where.CodGeral_aec.Value = codAcompGeral
                ' Load("AND") joins all Where values set above with AND.
                .Query.Load("AND")

                ' Walks every loaded row through DefaultView, appending "code, " each time.
                While Not oAcomp.DefaultView.EOF()
                    codigosVirgulaEspacoConcatenados += String.Format("{0}, ", oAcomp.Cod_aec)
                    oAcomp.DefaultView.MoveNext()
                End While
            End With

            'Remove a última virgula
            If codigosVirgulaEspacoConcatenados.Length > 0 AndAlso codigosVirgulaEspacoConcatenados.EndsWith(", ") Then
                ' Trims the trailing separator, e.g. codes 5 and 8 give "5, 8, " and then "5, 8";
                ' with no rows the result stays an empty string.
                codigosVirgulaEspacoConcatenados = codigosVirgulaEspacoConcatenados.Substring(0, codigosVirgulaEspacoConcatenados.Length - 2)
            End If

            Return codigosVirgulaEspacoConcatenados
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Obtem os códigos de execução de contrato pelo agrupamento de acompanhamento (Editar Acmp)
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="contrato"></param>
    ''' <param name="servico"></param>
    ''' <param name="codAcompGeral"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function obterCodigosAcompExeContratoConcatenadosPorServicoAcompGeral(empresa As Integer,
                                                                                 contrato As Integer,
                                                                                 servico As String,
                                                                                 codAcompGeral As Integer) As String
        Try
            Dim oAcomp As New AcompExecContrato()
            Dim codigosVirgulaEspacoConcatenados As String = String.Empty

            With oAcomp
                .Where.Empresa_aec.Value = empresa
                .Where.Contrato_aec.Value = contrato
                .Where.CodGeral_aec.Value = codAcompGeral
                ' Same as the group-only lookup, with the service code as an extra equality
                ' filter.
                .Where.Serv_aec.Value = servico
                .Query.Load("AND")

                While Not oAcomp.DefaultView.EOF()
                    codigosVirgulaEspacoConcatenados += String.Format("{0}, ", oAcomp.Cod_aec)
                    oAcomp.DefaultView.MoveNext()
                End While
            End With

            'Remove a última virgula
            If codigosVirgulaEspacoConcatenados.Length > 0 AndAlso codigosVirgulaEspacoConcatenados.EndsWith(", ") Then
                codigosVirgulaEspacoConcatenados = codigosVirgulaEspacoConcatenados.Substring(0, codigosVirgulaEspacoConcatenados.Length - 2)
            End If

            Return codigosVirgulaEspacoConcatenados
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Sums Qtde_aec for the contract and service or material under the alias "TotalAc", reading it
    ''' back by that alias; with no row it returns 0, otherwise the sum goes through
    ''' MetodosGerais.ValC.
    ''' </summary>
    Public Function RetornarQtdeAcompanhadaPorServMaterial(ByVal empresa As Short,
                                                           ByVal contrato As Integer,
                                                           ByVal servMaterial As String) As Double
        Try
            Dim oAcompExecContrato As New AcompExecContrato()

            With oAcompExecContrato
                .Aggregate.Qtde_aec.Function = DAL.AggregateParameter.Func.Sum
                .Aggregate.Qtde_aec.Alias = "TotalAc"
                .Where.Empresa_aec.Value = empresa
                .Where.Contrato_aec.Value = contrato
                .Where.Serv_aec.Value = servMaterial

                .Query.Load("AND")

                If (.RowCount > 0) Then
                    Return MetodosGerais.ValC(oAcompExecContrato.DefaultView.Fields.Item("TotalAc").Value)
                Else
                    Return 0
                End If
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Same sum as RetornarQtdeAcompanhadaPorServMaterial, narrowed further to one item code and
    ''' sequence; both are always filtered, even when given as empty strings.
    ''' </summary>
    Public Function RetornarQtdeAcompanhadaEstruturaPorServMaterial(ByVal Empresa_aec As Short,
                                                           ByVal Contrato_aec As Integer,
                                                           ByVal servMaterial As String,
                                                           ByVal CodItem_aec As String,
                                                           ByVal Sequencia_aec As String) As Double
        Try
            Dim oAcompExecContrato As New AcompExecContrato()

            With oAcompExecContrato
                .Aggregate.Qtde_aec.Function = DAL.AggregateParameter.Func.Sum
                .Aggregate.Qtde_aec.Alias = "TotalAc"
                .Where.Empresa_aec.Value = Empresa_aec
                .Where.Contrato_aec.Value = Contrato_aec
                .Where.Serv_aec.Value = servMaterial
                .Where.CodItem_aec.Value = CodItem_aec
                .Where.Sequencia_aec.Value = Sequencia_aec

                .Query.Load("AND")

                If (.RowCount > 0) Then
                    Return MetodosGerais.ValC(oAcompExecContrato.DefaultView.Fields.Item("TotalAc").Value)
                Else
                    Return 0
                End If
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Obtem a quantidade acompanhada para o serviço de material da OBAPMANU
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="contrato"></param>
    ''' <param name="servMaterial"></param>
    ''' <param name="codAcompGeral"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RetornarQtdeAcompanhadaPorAcompGeral(ByVal empresa As Short,
                                                           ByVal contrato As Integer,
                                                           ByVal ServMaterial As String,
                                                           ByVal codAcompGeral As Integer) As Double
        Try
            Dim oAcompExecContrato As New AcompExecContrato()

            With oAcompExecContrato
                .Aggregate.Qtde_aec.Function = DAL.AggregateParameter.Func.Sum
                .Aggregate.Qtde_aec.Alias = "TotalAc"
                .Where.Empresa_aec.Value = empresa
                .Where.Contrato_aec.Value = contrato
                .Where.Serv_aec.Value = ServMaterial
                ' The group code is the only filter here beyond the per-contract sum.
                .Where.CodGeral_aec.Value = codAcompGeral
                .Query.Load("AND")

                If (.RowCount > 0) Then
                    Return MetodosGerais.ValC(oAcompExecContrato.DefaultView.Fields.Item("TotalAc").Value)
                Else
                    Return 0
                End If
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets Qtde_aec to 0 on tracking rows that have no measurement (CodMed_aec null or 0) and
    ''' match the service, period, sequence and percentage. The SQL is built as literal text: string
    ''' values have their single quotes doubled and the percentage uses invariant culture, so 12.5
    ''' is written "12.5" whatever the machine locale.
    ''' </summary>
    Private Function ZerarQtdeAcompExeContratoServicoSemMedicaoPorAcompanhamentoGeral(ByVal empresa As Short, ByVal contrato As Integer, ByVal servico As String, ByVal codAcomp As Integer, ByVal dataIniAec As String, ByVal dataFimAec As String, ByVal Porc_aec As Double, ByVal codAcompGeral As Integer, ByVal sequencia As String, ByVal codItem As String) As ResultadoExecucao
        Dim oAcompExecContrato As New AcompExecContrato
        Dim oResultado As New ResultadoExecucao
        Dim sql As New Text.StringBuilder

        ' Stays False until the update has been committed; any failure is rethrown, so a False
        ' result is never returned.
        oResultado.Sucesso = False

        Try
            With sql
                .AppendLine("UPDATE AcompExecContrato  ")
                .AppendLine("  SET Qtde_aec = 0 ")
                .AppendLine("WHERE Empresa_aec =  " & empresa & " ")
                .AppendLine("  AND Contrato_aec =  " & contrato & " ")
                .AppendLine("  AND Serv_aec =  '" & Replace(servico, "'", "''") & "' ")
                .AppendLine("  AND DtInicio_aec =  '" & Replace(dataIniAec, "'", "''") & "' ")
                .AppendLine("  AND DtFim_aec =  '" & Replace(dataFimAec, "'", "''") & "' ")
                .AppendLine("  AND Sequencia_aec =  '" & Replace(sequencia, "'", "''") & "' ")
                .AppendLine("  AND Porc_aec =  " & Porc_aec.ToString(System.Globalization.CultureInfo.InvariantCulture) & " ")
                .AppendLine("  AND ISNULL(CodMed_aec,0) = 0 ")
                ' A blank item code leaves the item unfiltered.
                If codItem.Trim <> "" Then
                    .AppendLine("  AND CodItem_aec =  '" & Replace(codItem, "'", "''") & "' ")
                End If
                ' A positive group code selects every row of that tracking group; otherwise only
                ' the single record codAcomp is zeroed.
                If codAcompGeral > 0 Then
                    .AppendLine("  AND CodGeral_aec = " & codAcompGeral)
                Else
                    .AppendLine("  AND Cod_aec = " & codAcomp)
                End If
            End With

            ' Complete is called only after ExecuteSql returns; an exception skips it, and
            ' disposing the scope then rolls the transaction back.
            Using scope As New TransactionScope()

                oAcompExecContrato.ExecuteSql(sql.ToString)
                scope.Complete()
            End Using

            oResultado.Sucesso = True
            Return oResultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the tracking records for one contract item, service, sequence, group, period and
    ''' percentage. All of these filters are always applied, and only the item code is skipped when
    ''' blank. The loaded entity is returned for the caller to read through DefaultView.
    ''' </summary>
    Public Function ConsultarAcompEspecificoServicoPorAcompanhamentoGeral(ByVal empresa As Short, ByVal contrato As Integer, ByVal servico As String,
                                                                          ByVal itemCont As Integer, ByVal dataIniAec As String, ByVal dataFimAec As String, ByVal Porc_aec As Double,
                                                                          ByVal codAcompGeral As Integer, ByVal sequencia As String, ByVal codItem As String) As Repositorio.AcompExecContrato
        Dim oAcompExecContrato As New AcompExecContrato

        Try
            With oAcompExecContrato
                .Where.Empresa_aec.Value = empresa
                .Where.Contrato_aec.Value = contrato
                .Where.Serv_aec.Value = servico
                .Where.Item_aec.Value = itemCont
                .Where.Sequencia_aec.Value = sequencia
                .Where.CodGeral_aec.Value = codAcompGeral
                .Where.DtInicio_aec.Value = dataIniAec
                .Where.DtFim_aec.Value = dataFimAec
                .Where.Porc_aec.Value = Porc_aec

                If codItem.Trim <> "" Then
                    .Where.CodItem_aec.Value = codItem
                End If
                .Query.Load("AND")

            End With

            Return oAcompExecContrato

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads tracking rows joined to their plan rows (AcExeContPl) and service rows (AcServico). It
    ''' returns all tracking columns plus PlMes_AcPl and Num_acs. Because both joins are INNER, a
    ''' tracking row without a plan or service link is left out, and one with several links appears
    ''' once per match.
    ''' </summary>
    Public Function ConsultarAcompExeContratoServicoPorAcompanhamentoGeral(ByVal empresa As Integer,
                                                                          ByVal contrato As Integer,
                                                                          ByVal servico As String,
                                                                          ByVal codAcompGeral As Integer,
                                                                          ByVal dataIniAec As String,
                                                                          ByVal dataFimAec As String,
                                                                          ByVal Porc_aec As Double,
                                                                          ByVal sequencia As String,
                                                                          ByVal codItem As String,
                                                                          Optional ByVal itemCont As Integer = 0) As Repositorio.AcompExecContrato
        Dim oAcompExecContrato As New AcompExecContrato

        Try
            With oAcompExecContrato
                'Adicionado algumas colunas que estavam faltando para o grid de selecionar planilha de orçamento controls
                .Query.AddResultExpression("AcompExecContrato.*")
                .Query.AddResultColumn("PlMes_AcPl")
                .Query.AddResultColumn("Num_acs")

                .Joins.Add("AcExeContPl", DAL.JoinParameter.enumJoinType.INNER)

                .Joins("AcExeContPl").Empresa_aec.JoinColumn = "Empresa_AcPl"
                .Joins("AcExeContPl").Contrato_aec.JoinColumn = "Contrato_AcPl"
                .Joins("AcExeContPl").Cod_aec.JoinColumn = "CodAec_AcPl"

                .Joins.Add("AcServico", DAL.JoinParameter.enumJoinType.INNER)

                .Joins("AcServico").Empresa_aec.JoinColumn = "Empresa_acs"
                ' AcServico is linked through ContratoServ_acs and CodAcExeCont_acs, the same
                ' columns the structure delete uses to filter service rows.
                .Joins("AcServico").Contrato_aec.JoinColumn = "ContratoServ_acs"
                .Joins("AcServico").Cod_aec.JoinColumn = "CodAcExeCont_acs"


                .Where.Empresa_aec.Value = empresa
                .Where.Contrato_aec.Value = contrato
                .Where.Serv_aec.Value = servico
                .Where.Sequencia_aec.Value = sequencia
                .Where.CodGeral_aec.Value = codAcompGeral
                ' Empty date strings disable the period filters, unlike in
                ' ConsultarAcompEspecificoServicoPorAcompanhamentoGeral, where they always filter.
                If dataIniAec <> "" Then
                    .Where.DtInicio_aec.Value = dataIniAec
                End If
                If dataFimAec <> "" Then
                    .Where.DtFim_aec.Value = dataFimAec
                End If
                ' Passing -1 (or anything lower) skips the percentage filter, while 0 still
                ' filters for a zero percentage.
                If Porc_aec > -1 Then
                    .Where.Porc_aec.Value = Porc_aec
                End If
                If codItem.Trim <> "" Then
                    .Where.CodItem_aec.Value = codItem
                End If
                ' itemCont defaults to 0, which leaves the contract item unfiltered.
                If itemCont <> 0 Then
                    .Where.Item_aec.Value = itemCont
                End If
                .Query.Load("AND")

            End With

            Return oAcompExecContrato

        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
