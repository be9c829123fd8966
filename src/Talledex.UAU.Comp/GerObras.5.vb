' Answers queries about construction works (obras) and checks spending against each work's monthly
' disbursement limit. Some methods build SQL text by hand, doubling single quotes in the work code
' before embedding it; the rest set filters and joins on repository objects and call Query.Load.
' VerificaDesembolsoObra first calls ConsultarDesembolso to get the month's limit, then adds up
' three monthly totals and compares them with the limit plus the new value. Every method rethrows
' any exception unchanged, so callers handle the errors.
Option Explicit On
Imports System.Text
Imports Talledex.UAU.DAL

Partial Public Class GerObras

    ''' <summary>
    ''' Loads the planned limit rows for one company and work into the returned object's default
    ''' view, where the caller reads the columns. If nothing matches, the result is an empty view,
    ''' not an error.
    ''' </summary>
    Public Function ConsultarControleValorLimitePorObra(codEmpresa As Integer, codObra As String) As Talledex.UAU.Repositorio.ControleValorLimitePlanejado
        Dim objControleValorLimite As New Talledex.UAU.Repositorio.ControleValorLimitePlanejado
        Try

            Dim strSql As String
            strSql = $"SELECT ValorLimite_cvlp, TipoControle_cvlp, Status_cvlp, Num_cvlp 
                       FROM ControleValorLimitePlanejado
                      WHERE Empresa_cvlp = {codEmpresa}
                        AND Obra_cvlp = '{Replace(codObra, "'", "''")}'"

            objControleValorLimite.loadDefaultView(strSql)
            Return objControleValorLimite
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' ISNULL(SUM(...), 0) makes a work with no cost rows return 0 instead of NULL. The
    ''' ControleValorLimitePlanejado instance only serves to run the query and read the single
    ''' column back.
    ''' </summary>
    Public Function RetornarCustoTotalPlajenadoObra(codEmpresa As Integer, codObra As String) As Double
        Dim objControleValorLimite As New Talledex.UAU.Repositorio.ControleValorLimitePlanejado
        Try

            Dim strSql As String
            strSql = $"SELECT ISNULL(SUM(CustoTotalOriginal), 0) CustoTotalOriginal
                       FROM VwCalculoCusto
                      WHERE Empresa_cins = {codEmpresa}
                        AND Obra_cins = '{Replace(codObra, "'", "''")}'"

            objControleValorLimite.loadDefaultView(strSql)
            Return objControleValorLimite.GetColumn("CustoTotalOriginal")
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the work's automatic month-closing flag, or False when no work matches.
    ''' LoadByPrimaryKey takes the work code first and the company second, the reverse of this
    ''' method's parameter order.
    ''' </summary>
    Public Function VerificarFechamentoAutomatico(codEmpresa As Short, codObra As String) As Boolean
        Try
            Dim obra As New Talledex.UAU.Repositorio.Obras
            obra.LoadByPrimaryKey(codObra, codEmpresa)

            If obra.RowCount = 0 Then
                Return False
            End If

            Return CBool(obra.FecharMesAutomatico_obr)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Joins each company and work pair the user can access into one string. For example, company 1
    ''' with work A01 and company 2 with work B02 gives "1|A01, 2|B02". When the user has no works,
    ''' the result is an empty string.
    ''' </summary>
    Public Function ObterEmpresaObraConcatenadasDoUsuario(ByVal usuario As String) As String
        Dim obr As New Talledex.UAU.Repositorio.Obras
        Dim lista As String = String.Empty

        Try
            obr = ConsultarObrasEmpresasPorUsuario(usuario, 0)

            ' The loop depends on MoveNext to reach EOF; if that call is removed, the loop never
            ' ends.
            While obr.DefaultView.EOF = False

                lista += $"{obr.GetColumn("Empresa_obr")}|{obr.GetColumn("Cod_obr")}, "

                obr.DefaultView.MoveNext()
            End While

            ' Drops the ", " that the last iteration leaves at the end.
            If lista.Length > 0 AndAlso lista.EndsWith(", ") Then
                lista = lista.Substring(0, lista.Length - 2)
            End If

            Return lista
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Builds multi-line address text for a work. When blnEnderecoCobranca is True it uses the
    ''' work's main fields; otherwise it uses the delivery (Entr) fields. Each part is added only
    ''' when it is neither DBNull nor empty, and each carries its own separator: street then a line
    ''' break, sector and ", ", city and " - ", state and ", ", formatted CEP then a line break,
    ''' "(DDD) " then the phone, then fax. An unknown work returns "".
    ''' </summary>
    Public Function ConsultarEnderecoEntregaDaObra(codEmpresa As Integer, codObra As String, Optional ByVal blnEnderecoCobranca As Boolean = False) As String
        Dim tituloMontado As String
        Dim objFormatarUtil As New FormatarUtil
        Dim objGerObras As New GerObras
        Dim obra As New Repositorio.Obras
        Dim strFone As String
        Dim strFax As String
        Dim strFoneEntr As String
        Dim strFaxEntr As String

        tituloMontado = ""

        Try
            obra = objGerObras.ConsultarObras(codEmpresa, codObra)

            If obra.DefaultView.RecordCount > 0 Then
                If blnEnderecoCobranca Then
                    ' Phone and fax are first reduced to digits. Up to 8 digits are formatted as
                    ' ####-####, longer numbers as #####-####. For example, "9 8765-4321" becomes
                    ' 987654321 and is shown as "98765-4321". The fax text follows the phone text
                    ' directly, with no separator between them.
                    strFone = MetodosGerais.ValidaTextoSomenteNumeros(obra.Fone_obr)
                    strFax = MetodosGerais.ValidaTextoSomenteNumeros(obra.Fax_obr)
                    tituloMontado = If(Not IsDBNull(obra.Ender_obr), If(Len(obra.Ender_obr) <> 0, obra.Ender_obr & vbCrLf, ""), "") &
                                         If(Not IsDBNull(obra.Setor_obr), If(Len(obra.Setor_obr) <> 0, obra.Setor_obr & ", ", ""), "") &
                                         If(Not IsDBNull(obra.Cid_obr), If(Len(obra.Cid_obr) <> 0, obra.Cid_obr & " - ", ""), "") &
                                         If(Not IsDBNull(obra.Uf_obr), If(Len(obra.Uf_obr) <> 0, obra.Uf_obr & ", ", ""), "") &
                                         If(Not IsDBNull(obra.Cep_obr), If(Len(obra.Cep_obr) <> 0, objFormatarUtil.FormatarCEP(obra.Cep_obr) & vbCrLf, ""), "") &
                                         If(Not IsDBNull(obra.DDDFone_Obr), If(Len(obra.DDDFone_Obr) <> 0, String.Format("({0}) ", obra.DDDFone_Obr), ""), "") &
                                         If(Not IsDBNull(strFone), If(Len(strFone) <> 0, Format(CType(strFone, Decimal), IIf(Len(strFone) <= 8, "####-####", "#####-####")), ""), "") &
                                         If(Not IsDBNull(obra.DDDFax_Obr), If(Len(obra.DDDFax_Obr) <> 0, String.Format("({0}) ", obra.DDDFax_Obr), ""), "") &
                                         If(Not IsDBNull(strFax), If(Len(strFax) <> 0, Format(CType(strFax, Decimal), IIf(Len(strFax) <= 8, "####-####", "#####-####")), ""), "")
                Else
                    strFoneEntr = MetodosGerais.ValidaTextoSomenteNumeros(obra.FoneEntr_obr)
                    strFaxEntr = MetodosGerais.ValidaTextoSomenteNumeros(obra.FaxEntr_obr)
                    ' Uses the same layout and phone rules as the billing branch, applied to the
                    ' delivery columns.
                    tituloMontado = If(Not IsDBNull(obra.EnderEntr_obr), If(Len(obra.EnderEntr_obr) <> 0, obra.EnderEntr_obr & vbCrLf, ""), "") &
                                         If(Not IsDBNull(obra.SetorEntr_obr), If(Len(obra.SetorEntr_obr) <> 0, obra.SetorEntr_obr & ", ", ""), "") &
                                         If(Not IsDBNull(obra.CidEntr_obr), If(Len(obra.CidEntr_obr) <> 0, obra.CidEntr_obr & " - ", ""), "") &
                                         If(Not IsDBNull(obra.UfEntr_obr), If(Len(obra.UfEntr_obr) <> 0, obra.UfEntr_obr & ", ", ""), "") &
                                         If(Not IsDBNull(obra.CepEntr_obr), If(Len(obra.CepEntr_obr) <> 0, objFormatarUtil.FormatarCEP(obra.CepEntr_obr) & vbCrLf, ""), "") &
                                         If(Not IsDBNull(obra.DDDFoneEntr_Obr), If(Len(obra.DDDFoneEntr_Obr) <> 0, String.Format("({0}) ", obra.DDDFoneEntr_Obr), ""), "") &
                                         If(Not IsDBNull(strFoneEntr), If(Len(strFoneEntr) <> 0, Format(CDec(strFoneEntr), IIf(Len(strFoneEntr) <= 8, "####-####", "#####-####")), ""), "") &
                                         If(Not IsDBNull(obra.DDDFaxEnt_Obr), If(Len(obra.DDDFaxEnt_Obr) <> 0, String.Format("({0}) ", obra.DDDFaxEnt_Obr), ""), "") &
                                         If(Not IsDBNull(strFaxEntr), If(Len(strFaxEntr) <> 0, Format(CDec(strFaxEntr), IIf(Len(strFaxEntr) <= 8, "####-####", "#####-####")), ""), "")
                End If
            End If

            Return tituloMontado
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Copies the work's default payment bank number and account into the ByRef arguments. When no
    ''' row is found, banco and conta keep whatever values the caller passed in. Because of the
    ''' inner join with Empresas, a work whose company row is missing also counts as not found.
    ''' </summary>
    Public Sub VerificaPadraoObraPagto(codEmpresa As Long, obra As String, ByRef banco As Integer, ByRef conta As String)
        Dim objObra As New Repositorio.Obras

        Try
            With objObra
                .Query.AddResultColumn(Repositorio.Obras.ColumnNames.ContaBancoPg_obr)
                .Query.AddResultColumn(Repositorio.Obras.ColumnNames.NumeroBancoPg_obr)
                .Joins.Add(Repositorio.Obras.EMP_OBR.Empresas, JoinParameter.enumJoinType.InnerJoin)
                .Joins(Repositorio.Obras.EMP_OBR.Empresas).Empresa_obr.JoinColumn = Repositorio.EMPRESAS.ColumnNames.Codigo_emp

                .Where.Empresa_obr.Value = codEmpresa
                .Where.Empresa_obr.Operator = WhereParameter.Operand.Equal
                .Where.Cod_obr.Value = obra
                .Where.Cod_obr.Operator = WhereParameter.Operand.Equal

                .Query.Load("AND")
            End With
            If objObra.DefaultView.RecordCount > 0 Then
                banco = objObra.NumeroBancoPg_obr
                conta = objObra.ContaBancoPg_obr
            Else
                Return
            End If
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' True only when a matching work row has Dtini_obr &lt;= data &lt;= Dtfim_obr; both bounds are
    ''' inclusive.
    ''' </summary>
    Public Function VerificarPeriodoObra(ByVal codEmpresa As Short, ByVal codObra As String, ByVal data As Date) As Boolean
        Dim objObras As New Talledex.UAU.Repositorio.Obras
        Dim rstLocal As UAUADODB.RecordsetClass

        Try
            objObras.Where.Empresa_obr.Value = codEmpresa
            objObras.Where.Cod_obr.Value = codObra
            objObras.Where.Dtini_obr.Value = data
            objObras.Where.Dtini_obr.Operator = Talledex.UAU.DAL.WhereParameter.Operand.LessThanEqual
            objObras.Where.Dtfim_obr.Value = data
            objObras.Where.Dtfim_obr.Operator = Talledex.UAU.DAL.WhereParameter.Operand.GreaterThanEqual
            objObras.Query.Load("AND")
            rstLocal = objObras.DefaultView
            ' BOF on the loaded view signals an empty result, which means the date falls outside
            ' the work's period or the work does not exist.
            If rstLocal.BOF Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verificação de desenbolso para a obra
    ''' </summary>
    ''' <param name="Empresa"></param>
    ''' <param name="strObra"></param>
    ''' <param name="dtData"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' Rotina: VerificaDesenbolsoObra
    ''' 
    ''' Objetivo: Verificar se valor é maior que valores desembolsados
    '''
    ''' Entrada  : - Empresa,
    '''            - Obra do desembolso a verificar
    '''            - Data do desembolso a verificar
    '''            - Valor a ser desembolsado
    '''
    ''' Criado   : 01/21/2003
    ''' </remarks>
    Public Function VerificaDesembolsoObra(ByVal Empresa As Short, ByVal strObra As String, ByVal dtData As Date, ByVal dblValor As Double) As ResultadoExecucao
        Dim controle As New Talledex.UAU.Repositorio.CntDesembolso
        Dim maxMes As String
        Dim minMes As String
        Dim vlDesembMes As Double
        Dim resp As String
        Dim sql As StringBuilder
        Dim vlProc As Double
        Dim vlProcParc As Double
        Dim valorProcessadoParc As Double
        Dim valorProcessadoPag As Double
        Dim valorProcessadoCtl As Double
        Dim geralResp As ResultadoExecucao
        Dim parc As New Talledex.UAU.Repositorio.Parc_Proc
        Dim pagas As New Talledex.UAU.Repositorio.ContasPagas
        Dim ctl As New Talledex.UAU.Repositorio.EntSaiEmpAplic
        Dim configUAU As New GerConfiguracoesUAU

        ' The result starts as a failure and is switched to success only on the paths that allow
        ' the disbursement.
        geralResp = New ResultadoExecucao
        geralResp.Sucesso = False

        Try
            vlProcParc = 0

            'recupera valores do mês
            minMes = "01/" & Format(dtData, "MM/yyyy")
            maxMes = DateAdd("M", 1, minMes)
            maxMes = DateAdd("d", -1, maxMes)

            '*******************************************************************************
            '* Recuperar total já processado neste mês para esta obra
            '*******************************************************************************
            vlProc = 0

            Dim dtMinMes As Date = CDate(minMes)
            Dim dtMaxMes As Date = CDate(maxMes)

            ' Carrega Desenbolso
            controle = Me.ConsultarDesembolso(Empresa, strObra, dtMinMes)

            ' With no limit row for the month, the company setting decides the result. If
            ' wexigeContdesembolso is "sim" (any letter case), the check fails with a message.
            ' Otherwise the check passes without comparing any totals.
            If Not controle.DefaultView.EOF Then
                ' confere se tem algum desembolso no mês a verificar
                vlDesembMes = Double.Parse(CStr(controle.Valor_cd))
            Else
                'verifica parâmetro da empresa para saber se continua ou não o processamento do sistema
                If LCase(configUAU.ConsultaConfigEmpresa(Empresa, "wexigeContdesembolso", "")) = "sim" Then
                    ' An empty work code means no work was given, so the message asks for one
                    ' instead of naming a missing month.
                    If strObra = "" Then
                        ' parâmentro da empresa para verificar se é obrigatório desembolso
                        geralResp.Mensagem = "Nos parâmetros da empresa, está definido que é obrigatório ter controle de desembolso, então faz se necessário informar uma obra para o controle financeiro de saída!"
                    Else
                        geralResp.Mensagem = "Não existe Desembolso cadastrado para a obra " & strObra & " para o mês " & Format(dtMinMes, "MM/yyyy") & "."
                    End If
                    geralResp.Sucesso = False
                Else
                    'segue o laço para chamada externa e processa novamente
                    geralResp.Sucesso = True
                End If

                Return geralResp
            End If

            ' soma Parcelas Processadas
            sql = New StringBuilder
            ' Adds the net value of each installment (value plus surcharge minus discount) whose
            ' payment date falls in the month, leaving out status 2.
            sql.Append("SELECT SUM([ValorParc_Proc]+[AcrescParc_proc]-[DescParc_proc]) AS Valor")
            sql.Append(" FROM Parc_Proc ")
            sql.Append(" WHERE Empresa_proc = " & Empresa)
            sql.Append(" And Obra_proc = '" & Replace(strObra, "'", "''") & "'")
            sql.Append(" AND DtPagParc_Proc >= '" & Format(dtMinMes, "MM/dd/yyyy") & "'")
            sql.Append(" AND DtPagParc_Proc <= '" & Format(dtMaxMes, "MM/dd/yyyy") & "'")
            sql.Append(" AND StatusParc_proc <> 2")
            parc.loadDefaultView(sql.ToString)
            ' SUM over no rows returns NULL. Concatenating with "" turns DBNull into "", so the
            ' total is skipped and stays at 0.
            If (parc.DefaultView.Fields("Valor").Value & "") <> "" Then
                vlProc = parc.DefaultView.Fields("Valor").Value
                valorProcessadoParc = parc.DefaultView.Fields("Valor").Value
            End If

            ' soma Pagamentos Efetuados
            sql.Clear()
            ' Adds the paid amounts whose emission date falls in the same month.
            sql.Append("SELECT SUM(ValorProc_Pag) AS Valor ")
            sql.Append(" FROM ContasPagas")
            sql.Append(" WHERE Empresa_Pag = " & Empresa)
            sql.Append(" AND ObraProc_Pag = '" & Replace(strObra, "'", "''") & "'")
            sql.Append(" AND DataEmissao_Pag >= '" & Format(dtMinMes, "MM/dd/yyyy") & "'")
            sql.Append(" And DataEmissao_Pag <= '" & Format(dtMaxMes, "MM/dd/yyyy") & "'")
            pagas.loadDefaultView(sql.ToString)
            If (pagas.DefaultView.Fields("Valor").Value & "") <> "" Then
                vlProc = vlProc + pagas.DefaultView.Fields("Valor").Value
                valorProcessadoPag = pagas.DefaultView.Fields("Valor").Value
            End If

            ' soma Lançamentos em Controle Financeiro de Saída
            sql.Clear()
            ' EntSai_es = 1 restricts the sum to outgoing entries in the financial control for
            ' this work and month.
            sql.Append("SELECT SUM(Valor_es) AS Valor")
            sql.Append(" FROM EntSaiEmpAplic ")
            sql.Append(" WHERE Empresa_es = " & Empresa)
            sql.Append(" AND EntSai_es = 1")
            sql.Append(" AND Obra_es = '" & Replace(strObra, "'", "''") & "'")
            sql.Append(" AND Data_es >= '" & Format(dtMinMes, "MM/dd/yyyy") & "'")
            sql.Append(" AND Data_es <= '" & Format(dtMaxMes, "MM/dd/yyyy") & "'")
            ctl.loadDefaultView(sql.ToString)

            If (ctl.DefaultView.Fields("Valor").Value & "") <> "" Then
                vlProc = vlProc + ctl.DefaultView.Fields("Valor").Value
                valorProcessadoCtl = ctl.DefaultView.Fields("Valor").Value
            End If

            ' The check is blocked only when the total is strictly greater than the limit. For
            ' example, with a limit of 10000 and processed sums of 6000 + 2500 + 1000 = 9500, a
            ' new value of 600 gives 10100 and fails with the breakdown. A new value of 500 gives
            ' exactly 10000 and passes.
            If (vlProc + dblValor - vlProcParc) > vlDesembMes Then
                ' não pode: Já atingiu teto do mês
                resp = "Desembolso máximo da obra " & strObra & " para o mês pl " & Format(dtMinMes, "MM/yyyy")
                resp = resp & " foi atingido: " & Math.Round(vlDesembMes, 2) & vbCrLf
                resp = resp & "Contas a Pagar : " & Math.Round(valorProcessadoParc, 2) & vbCrLf
                resp = resp & "Controles Financeiros : " & Math.Round(valorProcessadoCtl, 2) & vbCrLf
                resp = resp & "Contas Pagas : " & Math.Round(valorProcessadoPag, 2) & vbCrLf
                resp = resp & "Total desembolsado : " & Math.Round(vlProc, 2) & vbCrLf
                resp = resp & "Valor a gerar : " & Math.Round(dblValor, 2)
                geralResp.Mensagem = resp
                geralResp.Sucesso = False
            Else
                'segue o laço para chamada externa e processa novamente
                geralResp.Sucesso = True
            End If

            Return geralResp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' TCtlDesemb_Carrega
    ''' </summary>
    ''' <param name="lngEmpresa">Empresa</param>
    ''' <param name="strObra">Obra</param>
    ''' <returns></returns>
    ''' <remarks>
    '''   TCtlDesemb_Carrega
    '''
    '''   Objetivo: Carregar Limites desenbolso objeto.
    '''
    '''   Entrada: Empresa, Obra
    '''
    '''   Última Modificação: 03/09/2001
    '''
    ''' </remarks>
    Public Function ConsultarDesembolso(ByVal lngEmpresa As Long, ByVal strObra As String, ByVal dtData As Date) As Talledex.UAU.Repositorio.CntDesembolso
        ' Filters the limit rows by company, work and Mes_cd = dtData with the default operators.
        ' The caller reads the first row from DefaultView, and an empty view means no limit is
        ' registered.
        Dim controle As New Talledex.UAU.Repositorio.CntDesembolso

        Try
            controle.Where.Empresa_cd.Value = lngEmpresa
            controle.Where.Obra_cd.Value = strObra
            controle.Where.Mes_cd.Value = dtData
            controle.Query.Load("AND")
            Return controle
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when at least one work has the given accounting group code.
    ''' </summary>
    Public Function PossuiVinculoGruposDeObraComGrupoContabilEmObras(ByVal codigoGrupo As String) As Boolean

        Dim objLoteAberto As New Repositorio.Obras

        Try

            With objLoteAberto
                .Where.CodGrupoContabil_obr.Value = codigoGrupo
                .Query.Load("AND")
            End With

            Return objLoteAberto.RowCount > 0

        Catch
            Throw
        End Try

    End Function

    Public Function ConsultarObrasPorListaObras(ByVal listaEmpresaObra As String) As Talledex.UAU.Repositorio.Obras

        Try
            Dim objObras As New Talledex.UAU.Repositorio.Obras
            With objObras
                ' Distinct keeps a work from appearing twice when the list names it more than
                ' once.
                .Query.Distinct = True
                .Query.AddResultColumn(Talledex.UAU.Repositorio.Obras.ColumnNames.Empresa_obr)
                .Query.AddResultColumn(Talledex.UAU.Repositorio.Obras.ColumnNames.Cod_obr)
                .Query.AddResultColumn(Talledex.UAU.Repositorio.Obras.ColumnNames.Descr_obr)
                .Query.AddResultColumn(Talledex.UAU.Repositorio.Obras.ColumnNames.CodGrupo_obr)
                .Query.AddResultColumn(Talledex.UAU.Repositorio.Obras.ColumnNames.Status_obr)
                .Query.AddResultColumn(Talledex.UAU.Repositorio.Obras.ColumnNames.Dtini_obr)
                .Query.AddResultColumn(Talledex.UAU.Repositorio.Obras.ColumnNames.Dtfim_obr)
                .Query.AddResultColumn(Talledex.UAU.Repositorio.EMPRESAS.ColumnNames.Desc_emp)

                ' Faz a junção com a tabela de empresas
                .Joins.Add(Talledex.UAU.Repositorio.Obras.EMP_OBR.Empresas, JoinParameter.enumJoinType.InnerJoin)
                .Joins(Talledex.UAU.Repositorio.Obras.EMP_OBR.Empresas).Empresa_obr.JoinColumn = Talledex.UAU.Repositorio.EMPRESAS.ColumnNames.Codigo_emp

                ' The table function's output is joined as the derived table "EmpObras" on its
                ' Empresa and Obra columns. The inner join keeps only works named in
                ' listaEmpresaObra, using "," as the separator, and the join with Empresas adds
                ' the company description.
                .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(listaEmpresaObra, "'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("EmpObras").Empresa_obr.JoinColumn = "Empresa"
                .Joins("EmpObras").Cod_obr.JoinColumn = "Obra"

                .Query.Load("AND")
            End With
            Return objObras
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the access row for the user on that work. The key order is company, work, then login,
    ''' which differs from this method's parameter order. If the user has no access row, RowCount is
    ''' 0.
    ''' </summary>
    Public Function ConsultarUsuarioAcessoNaObraPorChave(ByVal loginUsuario As String, ByVal codigoEmpresa As Integer, ByVal codigoObra As String) As Talledex.UAU.Repositorio.ObrUsr

        Try
            Dim objObrUsr As New Talledex.UAU.Repositorio.ObrUsr
            objObrUsr.LoadByPrimaryKey(codigoEmpresa, codigoObra, loginUsuario)
            Return objObrUsr
        Catch
            Throw
        End Try
    End Function

End Class
