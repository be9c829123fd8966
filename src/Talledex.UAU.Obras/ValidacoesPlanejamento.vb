' Validates edits to a construction work's planning and reports each problem as a message, where
' an empty string or a successful ResultadoExecucao means the check passed. Most checks hand off
' to the Ger* managers and the repository classes. Two checks build their own SQL: one finds
' insumos with missing purchase or payment parameters, the other finds services whose monthly
' quantities add up to more than their total. Both also record each problem row in
' ListaDadosPlanComCritica. The value-limit pre-check works on two in-memory lists in a fixed
' order: MontaListaServicoInsumosPL loads them, AtualizarValoresInsumoValidacao applies one
' proposed edit, and RetornaTotalAlteracaoPlanejamento returns the new cost minus the original
' cost. ValidarLimiteObraPreAlteracaoPlan runs that order on a separate instance, so the caller's
' lists are left as they were.
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Repositorio
Imports System.Linq.Expressions
Imports Talledex.UAU.Helpers
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers

''' <summary>
''' Exposed to COM through ComClass; members marked ComVisible(False) take or return generic lists
''' and are kept off the COM interface.
''' </summary>
<ComClass()>
Public Class ValidacoesPlanejamento
    Implements IDisposable

    ''' <summary>
    ''' Insumo rows for one obra/produto/contrato/month, keyed by empresa, obra, produto, contrato,
    ''' item, service, insumo and month; rows are edited in place and new rows are appended during a
    ''' validation.
    ''' </summary>
    Private _ListaInsumosPlanejamento As List(Of Comp.Planejamento) = New List(Of Comp.Planejamento)
    ''' <summary>
    ''' Service rows (PlanServ) for the loaded month; AtualizarValoresInsumoValidacao reads them to
    ''' decide whether a service already has quantity there.
    ''' </summary>
    Private _ListaServicosPlanejamento As List(Of Repositorio.PlanServInfo) = New List(Of Repositorio.PlanServInfo)
    ''' <summary>
    ''' Collects one critique entry per problem row from the parameter and distributed-quantity
    ''' checks; no method in this class clears it, so repeated validations on the same instance add
    ''' to it.
    ''' </summary>
    Private _ListaDadosPlanComCritica As List(Of DadosPlanejamentoComCritica) = New List(Of DadosPlanejamentoComCritica)
    ''' <summary>
    ''' Set once by Dispose so that later calls find the instance already disposed.
    ''' </summary>
    Private disposedValue As Boolean

    ''' <summary>
    ''' Lets the caller read or replace the critique list that the validations append to.
    ''' </summary>
    Public Property ListaDadosPlanComCritica As List(Of DadosPlanejamentoComCritica)
        Get
            Return _ListaDadosPlanComCritica
        End Get
        Set(value As List(Of DadosPlanejamentoComCritica))
            _ListaDadosPlanComCritica = value
        End Set
    End Property

#Region "Métodos INSERIDOS DAS VALIDAÇÕES DO INSUMO OBRAS"

    <ComVisible(False)>
    Public Function ValidarAlteracaoPlan(lista As List(Of Comp.Planejamento), usuarioLogado As String) As String
        Try

            For Each itens In lista.GroupBy(Function(x) (x.Empresa, x.Obra, x.MesDate))
                Dim resultado As String
                ' A non-empty message means that month is closed, and it is returned at once
                ' without checking the remaining groups.
                resultado = VerificarFechamentoMes(itens.Key.Empresa, itens.Key.Obra, itens.Key.MesDate).ToString
                If Not String.IsNullOrEmpty(resultado) Then
                    Return resultado
                End If
            Next
            ' Reached when no group is closed, which includes an empty list.
            Return String.Empty
        Catch ex As Exception
            ' Rethrows with the original stack trace, the same pattern used by the other methods
            ' here.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Asks GerPermissoes whether the login may use the permission in the given program, and
    ''' returns the denial message it provides, or an empty string when allowed.
    ''' </summary>
    Public Function ValidarPermissao(permissao As EnumPermissaoUAU, programa As String, login As String) As String

        Try
            Dim permissoes As Comp.GerPermissoes = New GerPermissoes
            Dim validacaoPermissao As New Comp.Seguranca.ValidadePermissao
            validacaoPermissao = permissoes.UsuarioPossuiPermissao(login, programa, permissao)

            ' Only the TemPermissao flag decides the outcome; MensValidacao is read only on
            ' denial.
            If Not validacaoPermissao.TemPermissao Then
                Return validacaoPermissao.MensValidacao.ToString
            End If

            Return ""

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns a message naming the month when GerVolta reports that the closing for that empresa,
    ''' obra and month has already run, otherwise an empty string.
    ''' </summary>
    Public Function VerificarFechamentoMes(empresa As Int16, obra As String, mesPL As Date) As String

        Dim gerVol As GerVolta = New GerVolta

        Try
            'SE A O SISTEMA FOI FECHADO
            If gerVol.VerificarRealizouFechamento(empresa, obra, mesPL) Then
                ' The "/" in the custom format is replaced by the current culture's date
                ' separator, so the message shows a two-digit month and a four-digit year.
                Return "O mês: " & mesPL.ToString("MM/yyyy") & " foi fechado."
            End If

            Return ""

        Catch ex As Exception
            Throw
        End Try
    End Function

    <ComVisible(False)>
    Public Function ValidarValorLimiteObra(_lista As List(Of Comp.Planejamento), usuarioLogado As String) As String
        Try
            Dim msgAux As String = ""
            Dim gerPlan As Comp.GerPlanejamento = New GerPlanejamento
            Dim valorTotalAlteracao As Double = gerPlan.PrepararParaValidarValorLimite(_lista)
            If valorTotalAlteracao > 0 Then
                ' Empresa and Obra come from the first row, so the list is expected to hold a
                ' single obra and must not be empty when the total is positive; the message filled
                ' into msgAux is not returned, only the fixed text below.
                If Not gerPlan.ValidarValorLimiteObra(_lista.Item(0).Empresa, _lista.Item(0).Obra, valorTotalAlteracao, usuarioLogado, False, msgAux, True, True) Then
                    Return "As alterações extrapolam o valor limite da obra."
                End If
            End If
            Return ""
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the checks for one edited grid row in order and returns the first non-empty message;
    ''' resultado is still empty before each append, so each &amp;= behaves as an assignment.
    ''' </summary>
    Public Function ValidarAlteracaoPLGrid(plan As Comp.Planejamento) As String
        Try
            Dim valServ As ValidacoesServico = New ValidacoesServico
            Dim valIns As ValidacoesInsumo = New ValidacoesInsumo
            ' A separate instance is used only for the month-closing check, so none of this
            ' instance's lists are touched.
            Dim validacao As ValidacoesPlanejamento = New ValidacoesPlanejamento
            Dim gerPlan As Comp.GerPlanejamento = New GerPlanejamento
            Dim resultado = ""
            resultado &= validacao.VerificarFechamentoMes(plan.Empresa, plan.Obra, plan.MesDate)
            If Not String.IsNullOrEmpty(resultado) Then
                Return resultado
            End If

            ' Confirms the row's month falls within the service period before the structure and
            ' quantity checks run.
            resultado &= valServ.ExisteMesPeriodoServico(plan, False)
            If Not String.IsNullOrEmpty(resultado) Then
                Return resultado
            End If


            resultado &= valServ.VerificarEstruturaServicoPlan(plan)
            If Not String.IsNullOrEmpty(resultado) Then
                Return resultado
            End If

            ' An empty Insumo marks the row as a service quantity edit; any other value is an
            ' insumo edit.
            If plan.Insumo = "" Then
                resultado &= valServ.VerificarTotalPlanejadoServicoTemp(plan)
                If Not String.IsNullOrEmpty(resultado) Then
                    Return resultado
                End If

                ' A service quantity of zero means the service is being cleared from the month,
                ' which needs the purchase order, time-entry and realized-value checks below.
                If plan.ServicoPL.planServ.Qdade_pls = 0 Then
                    resultado &= valIns.ValidarItemPedSiTemp(plan)
                    If Not String.IsNullOrEmpty(resultado) Then
                        Return resultado
                    End If
                    ' Apontamento por serviço '
                    resultado &= valServ.ExisteApontamentoServico(plan)
                    If Not String.IsNullOrEmpty(resultado) Then
                        Return resultado
                    End If
                    '***** BLOQUEIO DE VALOR REALIZADO *****
                    gerPlan.VerificarPlAlterado(plan.Empresa, plan.Obra, plan.Mes, plan.Servico, plan.Insumo, plan.Item, plan.Contrato, plan.Produto, plan.ServicoPL.planServ.Qdade_pls, EnumTipoAlteracaoPlanejamento.ExcluidoValor, resultado, True)

                    Return resultado
                Else
                    ' A non-zero service quantity needs only the planned-total check already done
                    ' above.
                    Return resultado
                End If
            Else
                ' The encargo and approved-payroll checks apply only when the price differs from
                ' the value loaded with the row.
                If plan.Preco <> plan.PrecoOriginal Then
                    resultado &= valIns.ValidarAlteracaoPrecoInsumoEncargo(plan)
                    If Not String.IsNullOrEmpty(resultado) Then
                        Return resultado
                    End If

                    resultado &= valIns.ValidarInsumoFolhaAprovado(plan)
                    If Not String.IsNullOrEmpty(resultado) Then
                        Return resultado
                    End If
                End If
                ' Insumo rows always end with the temporary purchase order check, even when the
                ' price is unchanged; its message is the final result.
                resultado &= valIns.ValidarItemPedSiTemp(plan)
            End If
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists each planned insumo that lacks purchase or payment parameters. With produto 0 the rows
    ''' come from the import temporary table and contrato is ignored; otherwise they come from the
    ''' product and contract. Returns one combined message, or an empty string when nothing is
    ''' missing, and also adds one critique entry per row.
    ''' </summary>
    Public Function ValidarFaltaParametrosImportacaoPlanInsumos(empresa As Short, obra As String, produto As Integer, contrato As Integer) As String
        Try

            Dim _sqlClientEntity = New Talledex.UAU.DAL.SqlClientEntity
            Dim strConsulta As String
            Dim rs As UAUADODB.Recordset

            Dim sbAux As StringBuilder = New StringBuilder
            Dim sbMotivo As StringBuilder = New StringBuilder
            Dim sbMsg As StringBuilder = New StringBuilder

            ' The produto-0 query joins #tabtempimportplan, a SQL Server session temporary table,
            ' so it must already exist on the connection LoadSqlRecordset uses.
            If produto = 0 Then
                strConsulta = MontarConsultaParametrizacoes(empresa, obra)
            Else
                strConsulta = MontarConsultaParametrizacoes(empresa, obra, produto, contrato)
            End If

            rs = _sqlClientEntity.LoadSqlRecordset(strConsulta, Nothing, CommandTypeEnum.adCmdText)

            ' Each record is one insumo row that failed at least one condition in the SQL WHERE
            ' clause; the checks below turn each failing parameter into a readable reason.
            Do While Not rs.EOF
                ' The reason list is rebuilt for each record so that reasons from one insumo are
                ' not carried into the next.
                sbMotivo.Clear()

                ' Appending "" turns a null field into an empty string, so one comparison covers
                ' both null and blank values.
                If rs.Fields("CatIns_ins").Value & "" = "" Then
                    sbMotivo.AppendLine(" * a categoria do insumo.")
                End If

                If rs.Fields("Compra_insM").Value & "" = "" Then
                    sbMotivo.AppendLine(" * o número de dias para comprar.")
                End If

                If rs.Fields("AntCompra_InsM").Value & "" = "" Then
                    sbMotivo.AppendLine(" * o número de dias para entregar.")
                End If

                If rs.Fields("Util_insM").Value & "" = "" Then
                    sbMotivo.AppendLine(" * o número de dias para utilização.")
                End If

                If Dbl(rs.Fields("NCompra_insM").Value) = 0 Then
                    sbMotivo.AppendLine(" * o número de compras.")
                End If

                If Trim(rs.Fields("TCompra_insM").Value & "") = "" Then
                    sbMotivo.AppendLine(" * o tipo de vencimento para a frequência de compra.")
                End If

                If Trim(rs.Fields("TVenc_insM").Value & "") = "" Then
                    sbMotivo.AppendLine(" * o tipo de vencimento para o pagamento.")
                End If

                ' Every insumo must be marked internal or external.
                If Trim(rs.Fields("IntExt_ins").Value & "") = "" Then
                    sbMotivo.AppendLine(" * se o insumo é interno ou externo.")
                End If

                ' An internal insumo also needs the receiving obra, product and contract for the
                ' internal transfer.
                If (Trim(rs.Fields("IntExt_ins").Value & "") = "I") And ((rs.Fields("ObraTransF_Ins").Value & "" = "") Or (rs.Fields("ProdTransF_Ins").Value & "" = "") Or (rs.Fields("ContratoTransF_Ins").Value & "" = "") Or (rs.Fields("ObraTransF_Ins").Value & "" = "")) Then
                    sbMotivo.AppendLine(" * os dados da obra recebedora da VP Interna.")
                End If

                If rs.Fields("TCompra_insM").Value & "" = "" Then
                    sbMotivo.AppendLine(" * a frequência de compra.")
                End If

                If rs.Fields("TVenc_insM").Value & "" = "" Then
                    sbMotivo.AppendLine(" * como pagar.")
                End If

                If Dbl(rs.Fields("NumPgto_InsM").Value) = "0" Then
                    sbMotivo.AppendLine(" * o número de pagamentos.")
                End If

                If (rs.Fields("Tipo_ins").Value & "" = "") Or (Dbl(rs.Fields("Tipo_ins").Value) = 0) Then
                    sbMotivo.AppendLine(" * o grupo do insumo.")
                End If

                ' sbAux holds the identification block for the current record and is copied both
                ' into the combined message and into this record's critique entry.
                sbAux.Clear()

                sbAux.AppendLine("Empresa: " & rs.Fields("Empresa_cins").Value & " - " & rs.Fields("Desc_emp").Value)
                sbAux.AppendLine("Obra: " & rs.Fields("Obra_cins").Value & " - " & rs.Fields("Descr_obr").Value)
                sbAux.AppendLine("Serviço: " & rs.Fields("Comp_cins").Value & " - " & rs.Fields("Descr_plt").Value)
                sbAux.AppendLine("Contrato: " & rs.Fields("Contrato_cins").Value)
                sbAux.AppendLine("Produto: " & rs.Fields("Prod_cins").Value)
                sbAux.AppendLine("Item: " & rs.Fields("Item_cins").Value)
                ' mes_cins is the OUTER APPLY list of months that share this insumo's parameters,
                ' formatted MM/yyyy and joined by " | ".
                sbAux.AppendLine("Mês(es): " & rs.Fields("mes_cins").Value)
                sbAux.AppendLine("Insumo: " & rs.Fields("ins_cins").Value & " - " & rs.Fields("Descr_ins").Value)

                sbAux.AppendLine()
                sbAux.AppendLine()

                ' The reasons come after the identification block, under the "Falta definir"
                ' heading.
                sbAux.AppendLine("Falta definir:" + vbNewLine + sbMotivo.ToString + vbNewLine)
                sbAux.AppendLine(" ")

                sbMsg.AppendLine(sbAux.ToString)

                ' The critique entry holds a singular heading and this record's own block, so each
                ' entry can be shown without the rest of the message.
                _ListaDadosPlanComCritica.Add(New DadosPlanejamentoComCritica With {
                                              .EmpresaPl = rs.Fields("Empresa_cins").Value,
                                             .ObraPl = rs.Fields("Obra_cins").Value,
                                             .ProdutoPl = rs.Fields("Prod_cins").Value,
                                             .ContratoPL = rs.Fields("Contrato_cins").Value,
                                             .ItemPl = rs.Fields("Item_cins").Value,
                                             .ServicoPl = rs.Fields("Comp_cins").Value,
                                             .InsumoPl = rs.Fields("ins_cins").Value,
                                             .DescCritica = "O Insumo abaixo possui erro de parametrização!" + vbNewLine + vbNewLine + sbAux.ToString()
                                     })

                rs.MoveNext()
            Loop

            ' sbAux is reused for the final message once the loop ends.
            sbAux.Clear()

            If sbMsg.Length <> 0 Then
                ' More than one record selects the plural heading.
                If rs.RecordCount > 1 Then
                    sbAux.Append("Os Insumos abaixo possuem erros de parametrização!")
                Else
                    sbAux.Append("O Insumo abaixo possui erro de parametrização!")
                End If

                sbAux.AppendLine(" ")
                sbAux.AppendLine(sbMsg.ToString)

            End If

            ' Stays empty when the query returned no rows, because the heading is added only when
            ' at least one block exists.
            Return sbAux.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the import-time query. CompIns rows are matched to PlanTotal and to the temporary
    ''' table on the full key including insumo and month, and InsumoMes is joined on the same month.
    ''' Only rows with positive coefficient and price and at least one missing or invalid parameter
    ''' are kept.
    ''' </summary>
    Private Function MontarConsultaParametrizacoes(empresa As Short, obra As String) As String

        Try

            ' Both {0} and {1} receive the temporary table name. The OUTER APPLY lists the months,
            ' among those present in the temporary table, where the same insumo has identical
            ' parameters, and STUFF(...,1,3,'') removes the leading " | ". Single quotes in obra
            ' are doubled for the string literal; empresa is numeric.
            Dim sqlString As String = String.Format("  SELECT DISTINCT Empresa_cins
                            ,Obra_cins
                            ,Ins_cins
                            ,Item_cins
                            ,Comp_cins
                            ,Prod_cins
                            ,Contrato_cins
                            ,ObraTransF_ins
                            ,ProdTransF_ins
                            ,AntCompra_insm
                            ,Util_insm
                            ,Compra_insm
                            ,NumPgto_insm
                            ,Ncompra_insm
                            ,Tcompra_insm
                            ,Tvenc_insm
                            ,CatIns_ins
                            ,IntExt_ins
                            ,Tipo_ins
                            ,ContratoTransF_ins
                            ,MesesIns.MesesIns As mes_cins
                            ,Descr_ins
                            ,Descr_plt
                            ,Desc_emp
                            ,Descr_obr
                        FROM CompIns
                        INNER JOIN PlanTotal 
                                ON  CompIns.Empresa_cins = Empresa_plt
                                   AND CompIns.Obra_cins = Obra_plt
                                   AND CompIns.Prod_cins = Prod_plt
                                   AND CompIns.Contrato_cins = Contrato_plt
                                   AND CompIns.Item_cins = Item_plt
                                   AND CompIns.Comp_cins = Serv_plt
                        INNER JOIN {0}
	                            ON CompIns.Empresa_cins = empresa
		                           AND CompIns.Obra_cins = obra
		                           AND CompIns.Contrato_cins = contrato
		                           AND CompIns.Prod_cins = produto
		                           AND CompIns.Item_cins = item
		                           AND CompIns.Comp_cins = servico
		                           AND CompIns.Ins_cins = insumo
		                           AND CompIns.Mes_cins = mes
                         INNER JOIN Empresas
                            ON Codigo_emp = CompIns.Empresa_cins
                        INNER JOIN Obras
                            ON Empresa_obr = CompIns.Empresa_cins
                              AND cod_obr = CompIns.Obra_cins
                        LEFT JOIN Insumos WITH (NOLOCK)
	                        ON CompIns.Empresa_cins = Insumos.Empresa_ins
		                    AND CompIns.Obra_cins = Insumos.Obra_ins
		                    AND CompIns.Ins_cins = Insumos.Cod_ins
                        INNER JOIN InsumoMes WITH (NOLOCK)
	                        ON CompIns.Empresa_cins = InsumoMes.Empresa_insm
		                   AND CompIns.Obra_cins = InsumoMes.Obra_insm
		                   AND CompIns.Ins_cins = InsumoMes.CodIns_insm
		                   AND CompIns.Mes_cins = InsumoMes.Mes_insm
                         OUTER APPLY(SELECT STUFF(
                                             (SELECT ' | ' +  RIGHT('0' + CAST(MONTH(Mes_insm) AS NVARCHAR(2)), 2) + '/' + CAST(YEAR(Mes_insm) AS NVARCHAR(4))
                                     FROM InsumoMes InsAux WITH(NOLOCK)
                                          INNER JOIN {1}
												         ON InsAux.Empresa_insm = empresa
												            AND InsAux.Obra_insm = obra
												            AND InsAux.CodIns_insm = insumo
												            AND InsAux.Mes_insm = mes
												            AND coeficiente > 0
												            AND preco > 0
		                                 WHERE InsAux.Empresa_insm = CompIns.Empresa_cins
			                                    AND InsAux.Obra_insm = CompIns.Obra_cins
			                                    AND InsAux.CodIns_insm = CompIns.Ins_cins
												         AND ISNULL(Ncompra_insm,0) = ISNULL(InsumoMes.Ncompra_insm,0)
												         AND ISNULL(NumPgto_insm,0) = ISNULL(InsumoMes.NumPgto_insm,0)
												         AND ISNULL(Compra_insm,-1) = ISNULL(InsumoMes.Compra_insm,-1)
												         AND ISNULL(AntCompra_insm,-1) = ISNULL(InsumoMes.AntCompra_insm,-1)
												         AND ISNULL(InsAux.Util_insm,-1) = ISNULL(InsumoMes.Util_insm,-1)
												         AND ISNULL(InsAux.Tvenc_insm,'') = ISNULL(InsumoMes.Tvenc_insm,'')
												         AND ISNULL(InsAux.Tcompra_insm,'') = ISNULL(InsumoMes.Tcompra_insm,'')
                                       ORDER BY InsAux.Mes_insm
                                     FOR XML PATH('')),
                                    1, 3, '') AS MesesIns ) As MesesIns
                        WHERE coeficiente > 0
                          AND preco > 0
                          AND empresa_cins = {2}
                          AND obra_cins = '{3}'
                          AND (ISNULL(CatIns_ins, '') = ''
                          OR ISNULL(Compra_insm, -1) < 0
                          OR ISNULL(AntCompra_insm, -1) < 0
                          OR ISNULL(Util_insm, -1) < 0
                          OR ISNULL(Ncompra_insm, 0) < 0
                          OR ISNULL(Tcompra_insm, '') = ''
                          OR ISNULL(Tvenc_insm, '') = ''
                          OR (NOT (ISNULL(IntExt_ins, '') = 'E' OR (ISNULL(IntExt_ins, '') = 'I') AND ISNULL(ObraTransF_ins, '') <> '' OR ISNULL(ProdTransF_ins, 0) <> 0 OR ISNULL(ContratoTransF_ins, 0) <> 0))
                          OR ISNULL(NumPgto_insm, 0) = 0
                          OR ISNULL(Tipo_ins, 0) = 0)
                    ORDER BY Empresa_cins, Obra_cins ", "#tabtempimportplan", "#tabtempimportplan", empresa, Replace(obra, "'", "''"))

            Return sqlString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the same parameter query for a produto and contrato instead of the temporary table.
    ''' InsumoMes is a LEFT JOIN here, so an insumo with no month parameters still returns a row,
    ''' and its null values fail the ISNULL conditions.
    ''' </summary>
    Private Function MontarConsultaParametrizacoes(empresa As Short, obra As String, produto As Integer, contrato As Integer) As String

        Try

            ' Here {0} to {3} are empresa, the quote-doubled obra, produto and contrato. The month
            ' list in the OUTER APPLY is not limited to the temporary table, and the coefficient
            ' and price filters read CompIns's own columns.
            Dim sqlString As String = String.Format("  SELECT DISTINCT Empresa_cins
                            ,Obra_cins
                            ,Ins_cins
                            ,Item_cins
                            ,Comp_cins
                            ,Prod_cins
                            ,Contrato_cins
                            ,ObraTransF_ins
                            ,ProdTransF_ins
                            ,AntCompra_insm
                            ,Util_insm
                            ,Compra_insm
                            ,NumPgto_insm
                            ,Ncompra_insm
                            ,Tcompra_insm
                            ,Tvenc_insm
                            ,CatIns_ins
                            ,IntExt_ins
                            ,Tipo_ins
                            ,MesesIns.MesesIns As mes_cins
                            ,ContratoTransF_ins
                            ,Descr_ins
                            ,Descr_plt
                            ,Desc_emp
                            ,Descr_obr
                        FROM CompIns
                        INNER JOIN PlanTotal 
                                ON  Empresa_cins = Empresa_plt
                                AND Obra_cins = Obra_plt
                                AND Prod_cins = Prod_plt
                                AND Contrato_cins = Contrato_plt
                                AND Item_cins = Item_plt
                                AND Comp_cins = Serv_plt
                        INNER JOIN Empresas
                            ON Codigo_emp = empresa_cins
                        INNER JOIN Obras
                            ON Empresa_obr = empresa_cins
                           AND cod_obr = obra_cins
                        LEFT JOIN Insumos WITH (NOLOCK)
	                        ON CompIns.Empresa_cins = Insumos.Empresa_ins
		                    AND CompIns.Obra_cins = Insumos.Obra_ins
		                    AND CompIns.Ins_cins = Insumos.Cod_ins
                        LEFT JOIN InsumoMes WITH (NOLOCK)
	                        ON CompIns.Empresa_cins = InsumoMes.Empresa_insm
		                   AND CompIns.Obra_cins = InsumoMes.Obra_insm
		                   AND CompIns.Ins_cins = InsumoMes.CodIns_insm
                         AND CompIns.Mes_cins = InsumoMes.Mes_insm
						      OUTER APPLY(SELECT STUFF(
                                             (SELECT ' | ' +  RIGHT('0' + CAST(MONTH(Mes_insm) AS NVARCHAR(2)), 2) + '/' + CAST(YEAR(Mes_insm) AS NVARCHAR(4))
                                     FROM InsumoMes InsAux
		                                 WHERE InsAux.Empresa_insm = CompIns.Empresa_cins
			                                    AND InsAux.Obra_insm = CompIns.Obra_cins
			                                    AND InsAux.CodIns_insm = CompIns.Ins_cins
												         AND ISNULL(Ncompra_insm,0) = ISNULL(InsumoMes.Ncompra_insm,0)
												         AND ISNULL(NumPgto_insm,0) = ISNULL(InsumoMes.NumPgto_insm,0)
												         AND ISNULL(Compra_insm,-1) = ISNULL(InsumoMes.Compra_insm,-1)
												         AND ISNULL(AntCompra_insm,-1) = ISNULL(InsumoMes.AntCompra_insm,-1)
												         AND ISNULL(InsAux.Util_insm,-1) = ISNULL(InsumoMes.Util_insm,-1)
												         AND ISNULL(InsAux.Tvenc_insm,'') = ISNULL(InsumoMes.Tvenc_insm,'')
												         AND ISNULL(InsAux.Tcompra_insm,'') = ISNULL(InsumoMes.Tcompra_insm,'')
                                     ORDER BY InsAux.Mes_insm
                                     FOR XML PATH('')),
                                    1, 3, '') AS MesesIns ) As MesesIns
                        WHERE CompIns.coef_cins > 0
                          AND CompIns.preco_cins > 0
                          AND empresa_cins = {0}
                          AND obra_cins = '{1}'
                          AND prod_cins = {2}
                          AND contrato_cins = {3}
                          AND (ISNULL(CatIns_ins, '') = ''
                          OR ISNULL(Compra_insm, -1) < 0
                          OR ISNULL(AntCompra_insm, -1) < 0
                          OR ISNULL(Util_insm, -1) < 0
                          OR ISNULL(Ncompra_insm, 0) < 0
                          OR ISNULL(Tcompra_insm, '') = ''
                          OR ISNULL(Tvenc_insm, '') = ''
                          OR (NOT (ISNULL(IntExt_ins, '') = 'E' OR (ISNULL(IntExt_ins, '') = 'I') AND ISNULL(ObraTransF_ins, '') <> '' OR ISNULL(ProdTransF_ins, 0) <> 0 OR ISNULL(ContratoTransF_ins, 0) <> 0))
                          OR ISNULL(NumPgto_insm, 0) = 0
                          OR ISNULL(Tipo_ins, 0) = 0)
                    ORDER BY Empresa_cins, Obra_cins ", empresa, Replace(obra, "'", "''"), produto, contrato)

            Return sqlString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Requires a justification only when the general setting WJustificarSolicitacaoPL reads
    ''' exactly "Sim"; Equals is case-sensitive, and Trim makes a whitespace-only justification
    ''' count as missing.
    ''' </summary>
    Public Function ValidarJustificativaSolicAprovPl(justificativa As String) As String

        Dim gerCfguAUG As GerConfiguracoesUAU = New GerConfiguracoesUAU

        Try
            Dim resultado As String = ""
            Dim valor As String

            valor = gerCfguAUG.ConsultarConfigGerais("ConfGeral", "WJustificarSolicitacaoPL", "")

            If (valor.Equals("Sim") And Trim(justificativa) = "") Then
                resultado = "É obrigatório informar uma justificativa de solicitação de aprovação de planejamento."
            End If
            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the concurrency message when GerPlanTotal reports that the product/contract planning
    ''' is controlled, telling the user to reload the screen and redo the edits.
    ''' </summary>
    Public Function ValidarSePlanejamentoContralado(empresa As Integer, obra As String, ContratoProduto As String) As String
        Try
            Dim gerPlanTotal As GerPlanTotal = New GerPlanTotal()
            Dim mensagem As String = ""

            If gerPlanTotal.PlanejamentoControlado(empresa, obra, ContratoProduto) Then
                mensagem = "Outro usuário alterou o controle de solicitação de planejamento. É necessário atualizar a tela e refazer as alterações."
            End If

            Return mensagem

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Runs the distributed-quantity query and returns the PlanTotal repository with its default
    ''' view loaded, ready to be walked row by row.
    ''' </summary>
    Private Function ConsultarServicosComQtdeDistribuidaMaiorQuePlanejada(Empresa As Short, Obra As String, Produto As Integer, Contrato As Integer) As Repositorio.PlanTotal
        Dim servico As New Repositorio.PlanTotal
        Dim sql As String

        Try

            sql = MOntarConsultaServicosComQtdeDistribuidaMaiorQuePlanejada(Empresa, Obra, Produto, Contrato)
            servico.loadDefaultView(sql)

            Return servico

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For each PlanTotal row of the product/contract, the CROSS APPLY sums that service's PlanServ
    ''' quantities over all months, with no months giving 0. A row is kept when its rounded total is
    ''' below that rounded sum. For example, a total of 10 with months of 6 and 4.003 rounds to
    ''' 10.00 against 10.00 and is not kept, while 10 against 10.01 is kept.
    ''' </summary>
    Private Function MOntarConsultaServicosComQtdeDistribuidaMaiorQuePlanejada(Empresa As Short, Obra As String, Produto As Integer, Contrato As Integer) As String

        Return String.Format("SELECT *
                        FROM PlanTotal CROSS APPLY
                          (SELECT ISNULL(SUM(PlanServ.qdade_pls), 0) qdade_pls
                           FROM PlanServ
                           WHERE PlanServ.Empresa_pls = PlanTotal.Empresa_plt
                             AND PlanServ.Obra_pls = PlanTotal.Obra_plt
                             AND PlanServ.Item_pls = PlanTotal.Item_plt
                             AND PlanServ.Serv_pls = PlanTotal.Serv_plt
                             AND PlanServ.Prod_pls = PlanTotal.Prod_plt
                             AND PlanServ.Contrato_pls = PlanTotal.Contrato_plt ) PlanServ
                        WHERE PlanTotal.Empresa_plt = {0}
                          AND PlanTotal.Obra_plt = '{1}'
                          AND PlanTotal.Prod_plt = {2}
                          AND PlanTotal.Contrato_plt = {3}
                          AND round(PlanTotal.Qtde_plt, 2) < round(PlanServ.qdade_pls, 2)", Empresa, Replace(Obra, "'", "''"), Produto, Contrato)
    End Function

    ''' <summary>
    ''' Returns Sucesso = True with no messages when no service is over-distributed; otherwise it
    ''' returns a heading plus one block per service and records a critique entry for each. Sucesso
    ''' is set only in the no-row case.
    ''' </summary>
    Public Function ValidarServicosComQtdeDistribuidaMaiorQuePlanejada(Empresa As Short, Obra As String, Produto As Integer, Contrato As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim item As Repositorio.PlanTotal
        Dim sbAux As StringBuilder = New StringBuilder

        Try
            item = ConsultarServicosComQtdeDistribuidaMaiorQuePlanejada(Empresa, Obra, Produto, Contrato)

            If item.RowCount = 0 Then
                resultado.Sucesso = True
                Return resultado
            End If

            resultado.AddMensagem("A quantidade informada dos serviços abaixo ficou menor que o total das quantidades planejadas nos meses.")

            Do While Not item.DefaultView.EOF
                sbAux.Clear()
                sbAux.AppendLine(String.Format("Item: {0}", item.Item_plt))
                sbAux.AppendLine(String.Format("Serviço: {0}", item.Serv_plt))
                sbAux.AppendLine(String.Format("Quantidade informada: {0}", item.Qtde_plt))
                ' qdade_pls is the CROSS APPLY column rather than a PlanTotal column, so it is
                ' read through GetColumn.
                sbAux.AppendLine(String.Format("Quantidade distribuída nos meses: {0}", item.GetColumn("qdade_pls")))
                resultado.AddMensagem(sbAux.ToString)
                resultado.AddMensagem(" ")

                ' The critique entry uses the method's own key values and an empty insumo, because
                ' the row describes a service.
                _ListaDadosPlanComCritica.Add(New DadosPlanejamentoComCritica With {
                                             .EmpresaPl = Empresa,
                                             .ObraPl = Obra,
                                             .ProdutoPl = Produto,
                                             .ContratoPL = Contrato,
                                             .ItemPl = item.Item_plt,
                                             .ServicoPl = item.Serv_plt,
                                             .InsumoPl = "",
                                             .DescCritica = "A quantidade informada dos serviços abaixo ficou menor que o total das quantidades planejadas nos meses." +
                                                vbNewLine + vbNewLine +
                                                sbAux.ToString()
                                     })

                item.DefaultView.MoveNext()
            Loop

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the service and insumo rows of one month into the two validation lists, in the form
    ''' that AtualizarValoresInsumoValidacao and RetornaTotalAlteracaoPlanejamento expect. Original
    ''' and current values both start from the database, so unchanged rows add nothing to the cost
    ''' difference.
    ''' </summary>
    Public Sub MontaListaServicoInsumosPL(empresa As Short, obra As String, produto As Integer, contrato As Integer, mesPl As String)
        Dim gerPl As GerPlanejamento = New GerPlanejamento
        Dim insumos As Repositorio.CompIns = New CompIns
        Dim planServ As Repositorio.PlanServ = New Repositorio.PlanServ
        Try

            ' Both lists are reset first so that data from an earlier load is never mixed into
            ' this one.
            ListaServicosPlanejamentoValidar = New List(Of PlanServInfo)
            ListaInsumosPlanejamentoValidar = New List(Of Comp.Planejamento)

            'mes do planejamento
            planServ = gerPl.ConsultarPlanServPorEmpresaObraProduto(empresa, obra, produto, contrato, mesPl)
            ' With no service rows the insumo list stays empty, and
            ' RetornaTotalAlteracaoPlanejamento then returns 0.
            If planServ.RowCount = 0 Then
                Return
            End If

            ListaServicosPlanejamentoValidar = (From item In planServ.GetDataSet.Tables(0)
                                                Select New PlanServInfo With {
                                                    .Empresa_pls = item("Empresa_pls"),
                                                    .Obra_pls = item("Obra_pls"),
                                                    .Prod_pls = item("Prod_pls"),
                                                    .Contrato_pls = item("Contrato_pls"),
                                                    .Item_pls = item("Item_pls"),
                                                    .Serv_pls = item("Serv_pls"),
                                                    .Mes_pls = item("Mes_pls"),
                                                    .Qdade_pls = item("qdade_pls")}).ToList()

            ' Runs only when the month has service rows.
            insumos = gerPl.ConsultarCompinsPorEmpresaObraProduto(empresa, obra, produto, contrato, mesPl)
            If insumos.RowCount = 0 Then
                Return
            End If

            ' coef_cins fills both QtdeOriginal and Qtde, and Qdade_pls fills both the original
            ' and the changed service quantity; an edit then shows up as a difference between
            ' these pairs. A null PrecoRealizado_Cins becomes 0.
            ListaInsumosPlanejamentoValidar = (From item In insumos.GetDataSet.Tables(0)
                                               Select New Planejamento With
                                            {
                                                .Empresa = item("Empresa_Cins"),
                                                .Obra = item("Obra_cins"),
                                                .Produto = item("Prod_cins"),
                                                .Contrato = item("Contrato_cins"),
                                                .Item = item("Item_cins"),
                                                .Servico = item("Comp_cins"),
                                                .Insumo = item("Ins_cins"),
                                                .Mes = item("Mes_cins"),
                                                .QtdeOriginal = item("coef_cins"),
                                                .Qtde = item("coef_cins"),
                                                .PrecoOriginal = item("preco_cins"),
                                                .Preco = Dbl(item("preco_cins")),
                                                .ServicoPL = New Planejamento.ServicoPlanejamento With {.prodEquipe = item("ProdEq_plt"),
                                                                                                       .planServ = New Repositorio.PlanServInfo With {.Qdade_pls = item("Qdade_pls")},
                                                                                                       .QdadeAlterada = item("Qdade_pls")},
                                                .InsumoPL = New Planejamento.Compins With {.TipoInsumo = item("Tipo_ins"), .Encargo = item("Encargo_ins"), .PrecoRealizado = If(item("PrecoRealizado_Cins") Is DBNull.Value, 0, Dbl(item("PrecoRealizado_Cins")))}
                                            }).ToList()

        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "Insumos"

    ''' <summary>
    ''' The insumo list that the validation methods read and change in place.
    ''' </summary>
    <ComVisible(False)>
    Public Property ListaInsumosPlanejamentoValidar As List(Of Comp.Planejamento)
        Get
            Return _ListaInsumosPlanejamento
        End Get
        Set(value As List(Of Comp.Planejamento))
            _ListaInsumosPlanejamento = value
        End Set
    End Property

#End Region

#Region "Serviço"

    ''' <summary>
    ''' The service list loaded for the month.
    ''' </summary>
    <ComVisible(False)>
    Public Property ListaServicosPlanejamentoValidar As List(Of Repositorio.PlanServInfo)
        Get
            Return _ListaServicosPlanejamento
        End Get
        Set(value As List(Of Repositorio.PlanServInfo))
            _ListaServicosPlanejamento = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Applies one proposed edit to the in-memory lists. When insumo is set, the matching row's
    ''' coefficient, price and service quantity are replaced, or a new row with zero originals is
    ''' added. When insumo is empty, the service quantity is applied to every insumo of that service
    ''' and month, after insumos are copied in from another month if moverInsumos asks for it.
    ''' </summary>
    Public Sub AtualizarValoresInsumoValidacao(empresa As Short, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, insumo As String,
                                               mesPL As Date, qtde As Double, preco As Double, qtdeServ As Double, tipoInsumo As Byte, encargo As Boolean, prodEquipe As Double,
                                               Optional moverInsumos As Boolean = False)

        Try

            If Not String.IsNullOrEmpty(insumo) Then

                Dim i As Integer = ListaInsumosPlanejamentoValidar.FindIndex(Function(x) x.Empresa = empresa And x.Obra = obra And x.Produto = produto And x.Contrato = contrato And
                                                                          x.Item = item And x.Servico = servico And x.Insumo = insumo And x.Mes = mesPL)

                ' When no row matches, the insumo is new to this month, so all of its cost counts
                ' as an increase.
                If i > -1 Then
                    ListaInsumosPlanejamentoValidar(i).Qtde = qtde
                    ' An encargo's price is left alone because AtualizarPrecoInsumosEncargo
                    ' derives it from the labour rows.
                    If Not encargo Then
                        ListaInsumosPlanejamentoValidar(i).Preco = preco
                    End If
                    ListaInsumosPlanejamentoValidar(i).ServicoPL.QdadeAlterada = qtdeServ
                    UAU.Helpers.Sistema.UAUInfra.UAULogger.LogInformation($"insumo: {insumo} coef insumo novo: {qtde} preço insumo novo: {preco}  qtde. serviço nova: {qtdeServ}")
                Else
                    ListaInsumosPlanejamentoValidar.Add(New Comp.Planejamento With {.Empresa = empresa,
                                                                                      .Obra = obra,
                                                                                      .Produto = produto,
                                                                                      .Contrato = contrato,
                                                                                      .Item = item,
                                                                                      .Mes = mesPL,
                                                                                      .Insumo = insumo,
                                                                                      .Servico = servico,
                                                                                      .QtdeOriginal = 0,
                                                                                      .Qtde = qtde,
                                                                                      .PrecoOriginal = 0,
                                                                                      .Preco = preco,
                                                                                      .InsumoPL = New Comp.Planejamento.Compins With {.TipoInsumo = tipoInsumo, .Encargo = encargo},
                                                                                      .ServicoPL = New Comp.Planejamento.ServicoPlanejamento With {.prodEquipe = prodEquipe,
                                                                                                 .planServ = New Repositorio.PlanServInfo With {.Qdade_pls = 0},
                                                                                                 .QdadeAlterada = qtdeServ}})
                    ' i points at the appended row so the labour price step below can use it.
                    i = ListaInsumosPlanejamentoValidar.Count - 1
                End If

                ' A non-encargo labour insumo (TipoInsumo 1) passes its price on to the same
                ' insumo in other items.
                If tipoInsumo = 1 AndAlso Not encargo Then
                    AtualizarInsumosMaoObra(ListaInsumosPlanejamentoValidar(i))
                End If
            Else
                ' Only a positive service quantity can need insumos copied in from another month.
                If qtdeServ > 0 Then
                    ' Copying happens only when the caller asks for it and the service has no
                    ' positive quantity in this month, which means the service is being placed in
                    ' a new month.
                    If moverInsumos AndAlso (ListaServicosPlanejamentoValidar.Where(Function(serv) serv.Empresa_pls = empresa And serv.Obra_pls = obra And serv.Prod_pls = produto And serv.Contrato_pls = contrato And
                                                                                serv.Item_pls = item And serv.Serv_pls = servico And serv.Mes_pls = mesPL And serv.Qdade_pls > 0).Count = 0) Then
                        'Válidar insumos qtde <> 0 (mover insumo de mês)
                        MoverInsumoMesValidacao(empresa, obra, item, produto, contrato, servico, mesPL, qtdeServ)
                    End If
                End If
                ' Every insumo of the service in this month takes the new service quantity, which
                ' RetornaTotalAlteracaoPlanejamento multiplies into its cost.
                For Each ins In ListaInsumosPlanejamentoValidar.FindAll(Function(x) x.Empresa = empresa And x.Obra = obra And x.Produto = produto And x.Contrato = contrato And
                                                                              x.Mes = mesPL And x.Servico = servico)
                    ins.ServicoPL.QdadeAlterada = qtdeServ
                Next
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Gives every non-encargo labour row of the same insumo, month, obra, produto and contrato the
    ''' price of the edited row. Rows whose Item equals the edited row's Item are excluded by the
    ''' comparison.
    ''' </summary>
    Private Sub AtualizarInsumosMaoObra(item As Comp.Planejamento)

        Try
            Dim result As New Comp.Planejamento
            For Each insumo In ListaInsumosPlanejamentoValidar.FindAll(Function(x) x.Empresa = item.Empresa And x.Obra = item.Obra And x.Produto = item.Produto And x.Contrato = item.Contrato And
                                                         x.Insumo = item.Insumo And x.Mes = item.Mes And x.InsumoPL.TipoInsumo = 1 And x.InsumoPL.Encargo = 0 And x.Item <> item.Item)

                insumo.Preco = item.Preco
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Sets each encargo labour row's price to the sum of Qtde * Preco of the non-encargo labour
    ''' rows in the same item, service and month. For example, labour rows of 2 × 50 and 1 × 30 give
    ''' an encargo price of 130.
    ''' </summary>
    Private Sub AtualizarPrecoInsumosEncargo()

        Try
            Dim listaInsumosEncargoTaxa As List(Of Comp.Planejamento) = ListaInsumosPlanejamentoValidar.FindAll(Function(x) x.InsumoPL.TipoInsumo = 1 AndAlso x.InsumoPL.Encargo = 1)
            Dim totalInsumoEncargo As Double

            For Each ins In listaInsumosEncargoTaxa
                totalInsumoEncargo = ListaInsumosPlanejamentoValidar.Where(Function(x) x.Empresa = ins.Empresa And x.Obra = ins.Obra And x.Produto = ins.Produto And x.Contrato = ins.Contrato And
                                                          x.Item = ins.Item And x.Servico = ins.Servico And x.Mes = ins.Mes And
                                                          x.InsumoPL.TipoInsumo = 1 And x.InsumoPL.Encargo = 0).Sum(Function(x) x.Qtde * x.Preco)

                ins.Preco = totalInsumoEncargo
                UAU.Helpers.Sistema.UAUInfra.UAULogger.LogInformation($"insumo: {ins.Insumo} preço insumo encargo: {totalInsumoEncargo.ToString("N2")}")
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns the planned cost after the edits minus the original cost, over every row in the
    ''' insumo list. Types 1 and 2 cost coefficient × service quantity / prodEquipe × price; other
    ''' types cost coefficient × price × service quantity. For example, a type 3 row with
    ''' coefficient 2, price 10 and quantity 5 costs 100, and raising the coefficient to 3 gives 150
    ''' and a difference of 50.
    ''' </summary>
    Public Function RetornaTotalAlteracaoPlanejamento(AtualizarPrecoInsumoEncargo As Boolean) As Double
        Try

            ' Returns 0 for an empty list, which MontaListaServicoInsumosPL leaves when the month
            ' has no services or insumos.
            If (ListaInsumosPlanejamentoValidar.Count = 0) Then
                Return 0
            End If

            ' Encargo prices are recomputed from the labour rows before totalling, so a labour
            ' edit also changes the encargo cost.
            If AtualizarPrecoInsumoEncargo Then
                AtualizarPrecoInsumosEncargo()
            End If

            UAU.Helpers.Sistema.UAUInfra.UAULogger.LogInformation($" custo de {ListaInsumosPlanejamentoValidar.Count} insumos sendo validados")

            'os que foram alterados também, obs. para os tipo de insumo 1,2 muda o cálculo só a quantidade
            Dim totalOriginal As Decimal = Decimal.Parse(ListaInsumosPlanejamentoValidar.Select(Function(item) If({1, 2}.Contains(item.InsumoPL.TipoInsumo), item.QtdeOriginal * item.ServicoPL.planServ.Qdade_pls / item.ServicoPL.prodEquipe * item.PrecoOriginal,
                                                                                    item.QtdeOriginal * item.PrecoOriginal * item.ServicoPL.planServ.Qdade_pls)).Sum)
            UAU.Helpers.Sistema.UAUInfra.UAULogger.LogInformation($"totalOriginal: {totalOriginal.ToString("N2")}")

            'como usuário é administrador para validar tem que somar os que foram inseridos e os que foram alterados, o cálculo para tipo insumo 1,2 muda o cálculo 
            Dim totalAlteracao As Decimal = Decimal.Parse(ListaInsumosPlanejamentoValidar.Select(Function(item) If(Not {1, 2}.Contains(item.InsumoPL.TipoInsumo), item.Qtde * item.Preco * item.ServicoPL.QdadeAlterada,
                                                                                  item.Qtde * item.ServicoPL.QdadeAlterada / item.ServicoPL.prodEquipe * item.Preco)).Sum.Value)
            UAU.Helpers.Sistema.UAUInfra.UAULogger.LogInformation($"totalAlteracao: {totalAlteracao.ToString("N2")}")

            UAU.Helpers.Sistema.UAUInfra.UAULogger.LogInformation($"diferença: {(totalAlteracao - totalOriginal).ToString("N2")}")

            ' Picks the rows where the price, the coefficient or the service quantity differs from
            ' the original, only to write them to the log; it does not change the returned value.
            Dim listaAlteracao As List(Of Comp.Planejamento) = (From item In ListaInsumosPlanejamentoValidar
                                                    Where (item.QtdeOriginal = item.Qtde AndAlso item.ServicoPL.planServ.Qdade_pls = item.ServicoPL.QdadeAlterada AndAlso (item.PrecoOriginal <> item.Preco)) OrElse (item.QtdeOriginal <> item.Qtde) OrElse (item.ServicoPL.planServ.Qdade_pls <> item.ServicoPL.QdadeAlterada)
                                                    Select New Comp.Planejamento With
                                            {
                                                .Empresa = item.Empresa,
                                                .Obra = item.Obra,
                                                .Produto = item.Produto,
                                                .Contrato = item.Contrato,
                                                .Item = item.Item,
                                                .Servico = item.Servico,
                                                .Insumo = item.Insumo,
                                                .Mes = item.Mes,
                                                .Qtde = item.Qtde,
                                                .Preco = item.Preco,
                                                .QtdeOriginal = item.QtdeOriginal,
                                                .PrecoOriginal = item.PrecoOriginal,
                                                .ServicoPL = New Comp.Planejamento.ServicoPlanejamento With {.planServ = New Repositorio.PlanServInfo With {.Qdade_pls = item.ServicoPL.planServ.Qdade_pls}, .QdadeAlterada = item.ServicoPL.QdadeAlterada}
                                            }).ToList

            If listaAlteracao.Count <> 0 Then
                Dim sb As New StringBuilder
                For Each item In listaAlteracao
                    sb.AppendLine($"empresa: {item.Empresa}|obra: {item.Obra}|produto: {item.Produto}|contrato: {item.Contrato}|item: {item.Item}|servico: {item.Servico}|insumo: {item.Insumo}|mes: {item.Mes}|qtde original: {item.QtdeOriginal}|qtde informada: {item.Qtde}|preço insumo original: {item.PrecoOriginal}|preço insumo alterado: {item.Preco}|qtde serviço original: {item.ServicoPL.planServ.Qdade_pls}|qtde serviço alterado: {item.ServicoPL.QdadeAlterada}")

                Next
                UAU.Helpers.Sistema.UAUInfra.UAULogger.LogInformation($"{sb.ToString()}")
            End If

            ' A positive result means the edits raise the cost; callers check the obra limit only
            ' in that case.
            Return totalAlteracao - totalOriginal

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' When a service gets quantity in a month where it had none, copies the insumos of another
    ''' month of that service into the target month with zero originals and the new service
    ''' quantity, so the pre-check counts their cost. Insumos that already have a row in the target
    ''' month are not copied.
    ''' </summary>
    Private Sub MoverInsumoMesValidacao(empresa As Short, obra As String, item As String, produto As Integer, contrato As Integer, composicao As String, mes As String, qtdeServ As Double)

        Dim resultado As ResultadoExecucao = New ResultadoExecucao
        Dim rsMovimento As Repositorio.CompInsMatriz = New Repositorio.CompInsMatriz
        Dim info = New Repositorio.CompIns
        Dim gerPlan = New GerPlanejamento
        Dim ListaInsumosNovosMes As List(Of Comp.Planejamento) = New List(Of Comp.Planejamento)
        Dim insumoAnterior As Comp.Planejamento = New Comp.Planejamento
        Dim maiorMesInsumo As String

        Try
            resultado.Sucesso = False

            ' Chooses the largest Mes among earlier months with positive coefficient; Max over an
            ' empty set of strings returns Nothing, which the next check treats as no month found.
            maiorMesInsumo = ListaInsumosPlanejamentoValidar.Where(Function(List)
                                                                       Return List.Empresa = empresa And
                                                        List.Obra = obra And
                                                        List.Produto = produto And
                                                        List.Contrato = contrato And
                                                        List.Item = item And
                                                        List.Servico = composicao And
                                                        CDate(List.Mes) < CDate(mes) And
                                                        List.Qtde > 0
                                                                   End Function).Max(Function(x) x.Mes)

            'será um insumo maior que o mês, para inserir no mês anterior e zerar o do mês
            If String.IsNullOrEmpty(maiorMesInsumo) Then
                ' With no earlier month, the largest Mes among later months with positive
                ' coefficient is used instead.
                maiorMesInsumo = ListaInsumosPlanejamentoValidar.Where(Function(List)
                                                                           Return List.Empresa = empresa And
                                                            List.Obra = obra And
                                                            List.Produto = produto And
                                                            List.Contrato = contrato And
                                                            List.Item = item And
                                                            List.Servico = composicao And
                                                            CDate(List.Mes) > CDate(mes) And
                                                            List.Qtde > 0
                                                                       End Function).Max(Function(x) x.Mes)

            End If

            If Not String.IsNullOrEmpty(maiorMesInsumo) Then

                ' Every row of the chosen month for this item and service is copied, with month,
                ' key and new service quantity taken from the target.
                For Each ins In ListaInsumosPlanejamentoValidar.Where(Function(list)
                                                                          Return list.Empresa = empresa And
                                                         list.Obra = obra And
                                                         list.Produto = produto And
                                                         list.Contrato = contrato And
                                                         list.Item = item And
                                                         list.Servico = composicao And
                                                         CDate(list.Mes) = CDate(maiorMesInsumo)
                                                                      End Function)

                    ListaInsumosNovosMes.Add(New Comp.Planejamento With {
                        .Empresa = empresa, .Obra = obra, .Produto = produto, .Contrato = contrato,
                        .Mes = mes, .Item = ins.Item,
                        .Insumo = ins.Insumo, .Servico = ins.Servico,
                        .QtdeOriginal = 0, .Qtde = ins.Qtde, .PrecoOriginal = 0, .Preco = ins.Preco,
                        .InsumoPL = New Comp.Planejamento.Compins With {.TipoInsumo = ins.InsumoPL.TipoInsumo, .Encargo = ins.InsumoPL.Encargo},
                        .ServicoPL = New Comp.Planejamento.ServicoPlanejamento With {.prodEquipe = ins.ServicoPL.prodEquipe,
                                                                                     .planServ = New Repositorio.PlanServInfo With {.Qdade_pls = 0},
                                                                                     .QdadeAlterada = qtdeServ}})
                Next

                ' Drops copies whose insumo already exists in the target month for the same item
                ' and service, so no insumo appears twice in that month.
                ListaInsumosNovosMes.RemoveAll(Function(x) ListaInsumosPlanejamentoValidar.Exists(Function(y) y.Empresa = empresa And y.Obra = obra And y.Produto = produto And y.Contrato = contrato And
                                                                                                y.Item = item And y.Servico = composicao And y.Insumo = x.Insumo And CDate(y.Mes) = CDate(mes)))
            End If

            If ListaInsumosNovosMes.Count > 0 Then
                ' A copied non-encargo labour insumo takes the price of the same insumo already
                ' present in the target month in any item, which keeps one price per labour
                ' insumo, as AtualizarInsumosMaoObra does.
                For Each ins In ListaInsumosNovosMes.FindAll(Function(x) x.InsumoPL.TipoInsumo = 1 And x.InsumoPL.Encargo = 0)

                    insumoAnterior = ListaInsumosPlanejamentoValidar.FindAll(Function(x) x.Empresa = ins.Empresa And x.Obra = ins.Obra And x.Produto = ins.Produto And x.Contrato = ins.Contrato And
                                                                                x.Insumo = ins.Insumo And x.Mes = ins.Mes).FirstOrDefault

                    If insumoAnterior IsNot Nothing Then
                        ins.Preco = insumoAnterior.Preco
                    End If
                Next

                ' New objects are appended to the validation list, carrying the prices set just
                ' above.
                For Each insNovo In ListaInsumosNovosMes
                    ListaInsumosPlanejamentoValidar.Add(New Comp.Planejamento With {
                                                        .Empresa = empresa, .Obra = obra, .Produto = produto, .Contrato = contrato,
                                                        .Mes = mes, .Item = insNovo.Item,
                                                        .Insumo = insNovo.Insumo, .Servico = insNovo.Servico,
                                                        .QtdeOriginal = 0, .Qtde = insNovo.Qtde, .PrecoOriginal = 0, .Preco = insNovo.Preco,
                                                        .InsumoPL = New Comp.Planejamento.Compins With {.TipoInsumo = insNovo.InsumoPL.TipoInsumo, .Encargo = insNovo.InsumoPL.Encargo},
                                                        .ServicoPL = New Comp.Planejamento.ServicoPlanejamento With {.prodEquipe = insNovo.ServicoPL.prodEquipe,
                                                                                                                     .planServ = New Repositorio.PlanServInfo With {.Qdade_pls = 0},
                                                                                                                     .QdadeAlterada = qtdeServ}})
                Next

            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Checks, before saving, whether one coefficient edit (tipoAlt 0) or price edit (any other
    ''' tipoAlt) would push the obra above its value limit. Every case that cannot raise the cost
    ''' returns success straight away. Otherwise the month is loaded into a separate instance, the
    ''' edit is applied there, and the resulting increase is sent to GerPlanejamento.
    ''' </summary>
    Public Function ValidarLimiteObraPreAlteracaoPlan(empresa As Short, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, insumo As String,
                                                             mesPL As String, VlAnterior As Double, vlAlterado As Double, tipoAlt As Byte, usuarioLogado As String) As ResultadoExecucao

        Dim gerP As Comp.GerPlanejamento = New GerPlanejamento
        Dim rs As Recordset
        Dim valPl As ValidacoesPlanejamento = New ValidacoesPlanejamento
        Dim gerO As Comp.GerObras = New GerObras
        Dim rs2 As Recordset
        Dim totalAlteracao As Double
        Dim tipoInsumo As Integer
        Dim AObraControlaValorLimite As Boolean
        Dim _preco As Double
        Dim _coeficiente As Double
        Dim encargoIns As Boolean
        Dim result As New Comp.ResultadoExecucao
        Dim mens As String = String.Empty

        Try
            result.Sucesso = True

            ' A value that stays the same or drops cannot raise the cost; for example, 5 changed
            ' to 4 returns straight away.
            If vlAlterado <= VlAnterior Then
                Return result
            End If

            rs2 = gerO.ConsultarObraChave(empresa, obra).DefaultView

            ' An obra that is not found, or that does not control its value limit, is not checked.
            If rs2.EOF Then
                Return result
            End If

            'SE A OBRA CONTROLA VP MENSAL E NÃO CONTROLA ACIMA DO VALOR LIMITE
            AObraControlaValorLimite = rs2.Fields("ControlaValorLimite_obr").Value
            If AObraControlaValorLimite = False Then
                Return result
            End If

            rs = gerP.ConsultarCompIns(empresa, obra, mesPL, servico, item, contrato, produto, insumo, True, True, True)

            tipoInsumo = -1

            ' The edited value is combined with the stored value of the other field. When the
            ' insumo has no CompIns row, that other field stays 0 and the zero check below returns
            ' success.
            If tipoAlt = 0 Then
                _coeficiente = vlAlterado
                If rs.RecordCount > 0 Then
                    _preco = rs.Fields!preco_cins.Value
                End If
            Else
                _preco = vlAlterado
                If rs.RecordCount > 0 Then
                    _coeficiente = rs.Fields!coef_cins.Value
                End If
            End If

            ' When the insumo is not yet in CompIns for this month, its type and encargo flag are
            ' read from the Insumos table instead.
            If rs.EOF Then
                rs = gerP.ConsultarInsumosPorChave(empresa, obra, insumo).DefaultView
            End If

            ' If neither table has the insumo, tipoInsumo stays -1 and encargoIns stays False.
            If Not rs.EOF Then
                tipoInsumo = rs.Fields!Tipo_ins.Value
                encargoIns = rs.Fields!Encargo_ins.Value
            End If

            ' A price edit on an encargo cannot change the cost, because its price is recomputed
            ' from the labour rows.
            If encargoIns = True And tipoAlt = 1 Then
                Return result
            End If

            Dim novaQdadeServ = gerP.ConsultarQuantidadeServico(empresa, obra, produto, contrato, item, servico, mesPL, WhereParameter.Operand.Diferente)
            'não fazer a validação caso o servico não existir

            If novaQdadeServ Is Nothing Then
                Return result
            End If

            ' não fazer a validação caso o coeficiente  /preço do insumo ou quantidade do serviço seja zero
            ' para quando é inserido serviço novo, sem inserir um insumo
            If _coeficiente = 0 OrElse ((_preco = 0 AndAlso Not encargoIns) OrElse novaQdadeServ.Qdade_pls = 0) Then
                Return result
            End If

            'a princípio era só  para verificar tipo insumo = 1 (mão de obra)
            'se é encargo pode pegar o total alterado das mãos de obras

            Dim productionEfficiency As Repositorio.PlanTotalInfo = gerP.ConsultarPlanTotalPorChave(empresa, obra, item, servico, produto, contrato)

            ' Loads the month into valPl so that the edit and the totals never touch this
            ' instance's lists.
            valPl.MontaListaServicoInsumosPL(empresa, obra, produto, contrato, mesPL)

            ' prodEquipe from PlanTotal divides the cost of type 1 and type 2 rows in the total.
            valPl.AtualizarValoresInsumoValidacao(empresa, obra, produto, contrato, item, servico, insumo, mesPL, _coeficiente, _preco, novaQdadeServ.Qdade_pls, tipoInsumo, encargoIns, productionEfficiency.ProdEq_plt)

            ' Encargo prices are recomputed only when a non-encargo labour insumo was edited,
            ' because only then can they change.
            totalAlteracao = valPl.RetornaTotalAlteracaoPlanejamento(tipoInsumo = 1 AndAlso Not encargoIns)
            UAU.Helpers.Sistema.UAUInfra.UAULogger.LogInformation($"insumo: {insumo} totalAlterado: {totalAlteracao.ToString("N2")}")

            ' Only a positive increase is sent to the limit check; its message is returned in
            ' Mensagem even when the check passes.
            If totalAlteracao > 0 AndAlso Not gerP.ValidarValorLimiteObra(empresa, obra, totalAlteracao, usuarioLogado, False, mens, False, True) Then
                result.Sucesso = False
            End If

            If Not String.IsNullOrEmpty(mens) Then
                result.Mensagem = mens
            End If

            Return result

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Records the disposal only; repeated calls change nothing further.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
            disposedValue = True
        End If
    End Sub

    ''' <summary>
    ''' Calls the disposing overload and suppresses finalization, as the standard IDisposable
    ''' pattern does.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
