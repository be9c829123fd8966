' Decides whether a payment process, or one of its parcels, may have its value changed, and reads
' the sums, parcel sets and fiscal-document months that those decisions and the payment screens
' use. ValidarAlterarValorProcesso is the entry point for the value check: it runs every rule,
' including ProcessoVinculadoVenda and the all-parcels ValidarAlterarParcelas, and gathers each
' failure into one ResultadoExecucao. PossuiDataDocFiscalFechada reads the month/year list built
' by ConsultarDataDocumentoFiscal and asks GerFechamFiscal about each month in turn.
' CalcularParcelasNovoProcesso takes the parcels from ConsultarParcelasAPagarPorProcesso and
' splits their values between the original process and a new one. Each method creates its own
' entities and components, so no state is carried between calls.
Imports Talledex.UAU.Repositorio

Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports System.Math
Imports Talledex.UAU.Comp.Seguranca

Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' Runs every rule without stopping at the first failure. Each failed rule sets
    ''' resultadoValida.Sucesso to False and adds one line made of two spaces, Chr(7) and the
    ''' reason, so the caller receives the header followed by one line for each failed rule.
    ''' </summary>
    Public Function ValidarAlterarValorProcesso(ByVal empresa As Integer, ByVal obra As String,
                                                        ByVal processo As Integer, ByVal usuarioLogado As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim resultadoValida As New ResultadoExecucao

        Dim dbProcesso As New Dados_Proc
        Dim compContratos As New GerContratos
        Dim compPermissao As New GerPermissoes
        Dim compEvento As New GerEventos

        Dim validadorPermissao As New ValidadePermissao

        Try
            ' The header names the process number. It is added before any rule runs so that it
            ' comes ahead of all the failure lines.
            resultado.Mensagem = String.Format("O Processo {0} não poderá ser alterado. Verifique os seguintes requisitos:", processo)

            ' preenchendo resultado validado
            resultadoValida.AddResultado(resultado, True)
            ' Sucesso starts True, and no later step sets it back to True, so a single failed rule
            ' makes the whole result fail.
            resultadoValida.Sucesso = True

            ' The type and venda rules only run when the process row exists. The rules from the
            ' parcel-exclusion check onward run even when no row is found.
            dbProcesso = ConsultarDadosProcessoPorChave(empresa, obra, processo)
            ' caso exista o processo, valida os dados do processo
            If dbProcesso.RowCount > 0 Then
                ' VB applies the comparison before Not, so this reads "TipoDoc_proc <> 1, or
                ' TipoDoc_proc = 1 with a non-zero CodMed_proc". For example, type 1 with CodMed 0
                ' passes, type 1 with CodMed 5 fails, and type 2 fails whatever its CodMed.
                If Not dbProcesso.DefaultView.Fields("TipoDoc_proc").Value = 1 _
                        Or (dbProcesso.DefaultView.Fields("TipoDoc_proc").Value = 1 And dbProcesso.DefaultView.Fields("CodMed_proc").Value <> 0) Then
                    resultadoValida.Sucesso = False

                    ' The same resultado object is cleared and given fresh text before each
                    ' AddResultado, so only the reason for this rule is added.
                    resultado.LimparMensagem()
                    resultado.Mensagem = "  " & Chr(7) & "Apenas processos do tipo '1 – Processo de pagamento' (exceto medição de material) poderão ser alterados."

                    resultadoValida.AddResultado(resultado, True)

                End If

                ' Any row in VincProcVend for this process blocks the change.
                If Me.ProcessoVinculadoVenda(empresa, obra, processo) Then
                    resultadoValida.Sucesso = False

                    resultado.LimparMensagem()
                    resultado.Mensagem = "  " & Chr(7) & "Processo vinculado a uma venda (transação financeira)! "

                    resultadoValida.AddResultado(resultado, True)
                End If
            End If
            'Validação para verificar se existe alguma exclusão de parcela
            resultado = compEvento.VerificarExclusaoParcela(empresa, processo, obra)

            If Not resultado.Sucesso Then

                resultadoValida.Sucesso = False

                resultado.LimparMensagem()
                resultado.Mensagem = "  " & Chr(7) & "Processo possui parcelas excluídas."

                resultadoValida.AddResultado(resultado, True)
            End If

            ' valida permissão
            validadorPermissao = compPermissao.UsuarioPossuiPermissao(usuarioLogado, empresa, obra, "FIVALORPROCESSO", EnumPermissaoUAU.Alteracao)
            If Not validadorPermissao.TemPermissao Then
                resultadoValida.Sucesso = False

                resultado.LimparMensagem()
                resultado.Mensagem = "  " & Chr(7) & validadorPermissao.MensValidacao

                resultadoValida.AddResultado(resultado, True)
            End If

            ' valida se o processo está com alguma parcela fora de contas à pagar
            If Me.ValidarParcProc(empresa, obra, processo).RowCount > 0 Then
                resultadoValida.Sucesso = False

                resultado.LimparMensagem()
                resultado.Mensagem = "  " & Chr(7) & "Verifique se todas as parcelas estão no contas a pagar e ou se alguma possui confirmação de valor."

                resultadoValida.AddResultado(resultado, True)
            End If

            ' valida se o processo está com Doc fiscal vinculado
            If Me.ConsultarDocFiscalEmParcProc(empresa, obra, processo).RowCount > 0 Then
                resultadoValida.Sucesso = False

                resultado.LimparMensagem()
                resultado.Mensagem = "  " & Chr(7) & "O processo possui documento fiscal vinculado. "

                resultadoValida.AddResultado(resultado, True)
            End If

            'verifica  se e um contrato principal ou um titulo de adiantamento de contrato , se sim não pode ser alterado
            If compContratos.ConsultarAdiantamentoContrato(empresa, obra, processo).RowCount > 0 Then
                resultadoValida.Sucesso = False

                resultado.LimparMensagem()
                resultado.Mensagem = "  " & Chr(7) & "O processo é de adiantamento de contrato. "

                resultadoValida.AddResultado(resultado, True)
            End If

            ' Called with -1 for its last three arguments. Any row it returns blocks the change.
            If Me.ConsultarAcrescDescProc(empresa, obra, processo, -1, -1, -1).RowCount > 0 Then
                resultadoValida.Sucesso = False

                resultado.LimparMensagem()
                resultado.Mensagem = "  " & Chr(7) & "O processo possui acréscimo ou desconto vinculado."

                resultadoValida.AddResultado(resultado, True)
            End If

            ' Unlike the other rules, the text kept here comes from ValidarAlterarParcelas, which
            ' stops at the first parcel in a group or with a barcode. Only the bullet prefix is
            ' added and the message is not cleared.
            resultado = Me.ValidarAlterarParcelas(empresa, obra, processo)
            If Not resultado.Sucesso Then
                resultadoValida.Sucesso = False
                resultado.Mensagem = "  " & Chr(7) & resultado.Mensagem

                resultadoValida.AddResultado(resultado, True)
            End If

            ' Only a fully successful run clears the message, so the header added at the start
            ' does not reach a caller whose checks all passed.
            If resultadoValida.Sucesso = True Then
                resultadoValida.LimparMensagem()
            End If

            Return resultadoValida
        Catch ex As Exception
            ' Throw rethrows with the original stack. The Finally block sets locals to Nothing
            ' only after the Return expression has been evaluated, so the caller still gets
            ' resultadoValida.
            Throw
        Finally
            If resultadoValida IsNot Nothing Then
                resultadoValida = Nothing
            End If

            If resultado IsNot Nothing Then
                resultado = Nothing
            End If

            If dbProcesso IsNot Nothing Then
                dbProcesso = Nothing
            End If

            If compContratos IsNot Nothing Then
                compContratos = Nothing
            End If

            If validadorPermissao IsNot Nothing Then
                validadorPermissao = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Returns True when at least one VincProcVend row matches the company, obra and process, and
    ''' False when the recordset is at EOF.
    ''' </summary>
    Public Function ProcessoVinculadoVenda(ByVal empresa As Integer,
                                           ByVal obra As String,
                                           ByVal processo As Integer) As Boolean
        Dim sql As New StringBuilder
        Dim dbBase As New SqlClientEntity
        Dim recBase As New UAUADODB.Recordset

        Try
            sql.Append(" SELECT * FROM VincProcVend  ")
            ' empresa and processo are Integers and are concatenated as digits, so only obra needs
            ' quoting.
            sql.Append(" WHERE EmpresaProc_vpv = " & empresa)
            ' Doubling single quotes keeps an obra code that contains an apostrophe inside the SQL
            ' literal.
            sql.Append("   AND ObraProc_vpv = '" & Replace(obra, "'", "''") & "'")
            sql.Append("   AND Proc_vpv = " & processo)

            If Not dbBase.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc).EOF Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Checks every parcel of the process, read through ConsultarParcProc with True as the last
    ''' argument. The first parcel with a non-empty Grupo_Proc, or failing that a non-empty
    ''' CodigoBarra_Proc, returns Sucesso False with its reason. No parcels, or none that match,
    ''' leaves Sucesso True.
    ''' </summary>
    Public Function ValidarAlterarParcelas(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim dbParcelas As New Parc_Proc

        Try
            resultado.Sucesso = True

            dbParcelas = ConsultarParcProc(empresa, obra, processo, True)
            If dbParcelas.RowCount > 0 Then
                ' i only counts RowCount passes. The actual advance through the rows is MoveNext
                ' at the end of each pass.
                For i As Integer = 1 To dbParcelas.RowCount
                    ' IsDBNull is tested first and AndAlso short-circuits, so String.IsNullOrEmpty
                    ' never receives DBNull. An empty string is treated the same as no group.
                    If Not IsDBNull(dbParcelas.DefaultView.Fields("Grupo_Proc").Value) AndAlso Not String.IsNullOrEmpty(dbParcelas.DefaultView.Fields("Grupo_Proc").Value) Then
                        resultado.Sucesso = False
                        resultado.Mensagem = "Não é permitido alterar parcelas que fazem parte de um grupo de parcelas. Verifique."
                        Return resultado
                    End If

                    ' The group rule is checked before the barcode rule, so a parcel that has both
                    ' reports the group message.
                    If Not IsDBNull(dbParcelas.DefaultView.Fields("CodigoBarra_Proc").Value) AndAlso Not String.IsNullOrEmpty(dbParcelas.DefaultView.Fields("CodigoBarra_Proc").Value) Then
                        resultado.Sucesso = False
                        resultado.Mensagem = "Não é permitido alterar parcelas que possuem código de barras cadastrado. Verifique."

                        Return resultado
                    End If

                    dbParcelas.MoveNext()
                Next

            End If

            Return resultado
        Catch ex As Exception
            Throw
        Finally
            If resultado IsNot Nothing Then
                resultado = Nothing
            End If

            If dbParcelas IsNot Nothing Then
                dbParcelas = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Same rules as the all-parcels overload, but applied only to the single parcel read by
    ''' ConsultarParcProcPorChave.
    ''' </summary>
    Public Function ValidarAlterarParcelas(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal parcela As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim dbParcelas As New Parc_Proc

        Try
            resultado.Sucesso = True

            dbParcelas = ConsultarParcProcPorChave(empresa, obra, processo, parcela)
            If dbParcelas.RowCount > 0 Then
                For i As Integer = 1 To dbParcelas.RowCount
                    If Not IsDBNull(dbParcelas.DefaultView.Fields("Grupo_Proc").Value) AndAlso Not String.IsNullOrEmpty(dbParcelas.DefaultView.Fields("Grupo_Proc").Value) Then
                        resultado.Sucesso = False
                        resultado.Mensagem = "Não é permitido alterar parcelas que fazem parte de um grupo de parcelas. Verifique."
                        Return resultado
                    End If

                    If Not IsDBNull(dbParcelas.DefaultView.Fields("CodigoBarra_Proc").Value) AndAlso Not String.IsNullOrEmpty(dbParcelas.DefaultView.Fields("CodigoBarra_Proc").Value) Then
                        resultado.Sucesso = False
                        resultado.Mensagem = "Não é permitido alterar parcelas que possuem código de barras cadastrado. Verifique."

                        Return resultado
                    End If

                    dbParcelas.MoveNext()
                Next

            End If

            Return resultado
        Catch ex As Exception
            Throw
        Finally
            If resultado IsNot Nothing Then
                resultado = Nothing
            End If

            If dbParcelas IsNot Nothing Then
                dbParcelas = Nothing
            End If
        End Try
    End Function


    ''' <summary>
    ''' Walks the SI items linked to the process and insumo. Each item's company, obra and
    ''' PLMes_itsi are passed to VerificarRealizouFechamento, and the first month reported as closed
    ''' returns Sucesso False with the SI's InsumoPl_itsi and that month in MM/yyyy form.
    ''' </summary>
    Public Function ValidarSIFechamentoMes(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal insumoProc As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim compVolta As New GerVolta
        Dim compItemProcSI As New GerItemProcSI

        Dim dbItemProcSI As New ItemProcSI

        Try
            ' resultado padrão
            resultado.Sucesso = True

            dbItemProcSI = compItemProcSI.ConsultarItemProcSIComItensProc(empresa, obra, processo, insumoProc)
            If dbItemProcSI.RowCount > 0 Then

                ' The loop stops on EOF and not on a counter, so MoveNext must run on every pass
                ' that does not return.
                While Not dbItemProcSI.DefaultView.EOF

                    If compVolta.VerificarRealizouFechamento(dbItemProcSI.DefaultView.Fields("Empresa_itsi").Value, dbItemProcSI.DefaultView.Fields("Obra_itsi").Value,
                                                             dbItemProcSI.DefaultView.Fields("PLMes_itsi").Value) Then
                        resultado.Sucesso = False
                        resultado.Mensagem = "Alteração não permitida. A SI " & dbItemProcSI.DefaultView.Fields("InsumoPl_itsi").Value & " possui fechamento do mês " &
                                Format(dbItemProcSI.DefaultView.Fields("PLMes_itsi").Value, "MM/yyyy") & " realizado."

                        Return resultado
                    End If

                    dbItemProcSI.MoveNext()
                End While
            End If

            Return resultado
        Catch ex As Exception
            Throw
        Finally
            If resultado IsNot Nothing Then
                resultado = Nothing
            End If

            If compVolta IsNot Nothing Then
                compVolta = Nothing
            End If

            If compItemProcSI IsNot Nothing Then
                compItemProcSI = Nothing
            End If

            If dbItemProcSI IsNot Nothing Then
                dbItemProcSI = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    ''' resultado leaves this method with Sucesso set to True only when FechouCaixaContabil returns
    ''' Sucesso False for one of the fiscal months. When there are no months, or every month returns
    ''' Sucesso True, resultado is returned as constructed.
    ''' </summary>
    Public Function PossuiDataDocFiscalFechada(empresa As Short, processo As Integer, parcela As Integer, obra As String, altTipo As Boolean) As ResultadoExecucao
        Dim resultadoVolta As New ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim GerFechamFiscal As New GerFechamFiscal

        Try
            With ConsultarDataDocumentoFiscal(empresa, processo, parcela, obra, altTipo).DefaultView

                ' No fiscal document months means nothing to check, and the default result is
                ' returned.
                If .EOF Then Return resultado

                Do While Not .EOF
                    ' dtFiscal holds only month and year, so the day in the dd/MM/yyyy text comes
                    ' from Date.Parse. The same formatted value is passed in both date positions
                    ' of FechouCaixaContabil.
                    If Not GerFechamFiscal.FechouCaixaContabil(Date.Parse(.Fields("dtFiscal").Value).ToString("dd/MM/yyyy"), 1, empresa, Date.Parse(.Fields("dtFiscal").Value).ToString("dd/MM/yyyy"), 0, 0, "", True).Sucesso Then
                        resultado.Sucesso = True
                        Return resultado
                    End If

                    .MoveNext()
                Loop

                Return resultado
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Builds and loads a query that lists, once each, the month/year of the fiscal documents
    ''' linked to one parcel. When altTipo is False, only parcels with ProvParc_Proc = 1 are
    ''' included.
    ''' </summary>
    Public Function ConsultarDataDocumentoFiscal(empresa As Short, processo As Integer, parcela As Integer, obra As String, altTipo As Boolean) As Parc_Proc
        Dim dbBase As New SqlClientEntity
        Dim sqlSelect As String = String.Empty
        Dim compVolta As New GerConfiguracoesUAU
        Dim dtFiscal As String = String.Empty
        Dim dbParcProc As New Parc_Proc

        ' A config value of 0 selects the emission date column. Any other returned value selects
        ' DataSaiEnt_nfe.
        dtFiscal = If(compVolta.ConsultarConfigGerais("ConfGeral", "wdataproclancfiscal", "-1") = 0, "NotasFiscaisEnt.DataEmis_nfe", "NotasFiscaisEnt.DataSaiEnt_nfe")

        Try
            ' The parcel is joined to its Notfisc_Proc links and from there to NotasFiscaisEnt.
            ' Month and year are cast to text as "M/yyyy", and obra has its quotes doubled just as
            ' in ProcessoVinculadoVenda.
            sqlSelect = String.Format("SELECT CAST(MONTH({0}) AS VARCHAR) +'/'+ CAST(YEAR({1}) AS VARCHAR) AS dtFiscal
                         FROM Parc_Proc
                         INNER JOIN Notfisc_Proc
                            ON  Parc_proc.Empresa_proc = NotFisc_proc.Empresa_proc
                            AND Parc_Proc.Num_Proc = Notfisc_Proc.Num_Proc
                            AND Parc_Proc.NumParc_Proc = Notfisc_Proc.NumParc_Proc
                            AND Parc_Proc.obra_proc = Notfisc_Proc.Obra_Proc
                         INNER JOIN NotasFiscaisEnt 
                            ON Notfisc_Proc.Empresa_Proc = NotasFiscaisEnt.Empresa_nfe
                            AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe
                         WHERE Parc_proc.Empresa_proc = {2}
                            AND Parc_Proc.Num_Proc = {3}
                            AND Parc_Proc.NumParc_Proc = {4}
                            AND Parc_Proc.obra_proc = '{5}'", dtFiscal, dtFiscal, empresa, processo, parcela, Replace(obra, "'", "''"))

            ' This filter is appended before the GROUP BY text, so it stays inside the WHERE
            ' clause.
            If Not altTipo Then sqlSelect &= " AND Parc_Proc.ProvParc_Proc = 1 "

            ' GROUP BY collapses documents from the same month to one row. ORDER BY sorts the
            ' text, so within a year month 10 comes before month 2.
            sqlSelect &= String.Format("GROUP BY CAST(MONTH({0}) AS VARCHAR) +'/'+ CAST(YEAR({1}) AS VARCHAR)
                         ORDER BY CAST(MONTH({2}) AS VARCHAR) +'/'+ CAST(YEAR({3}) AS VARCHAR)", dtFiscal, dtFiscal, dtFiscal, dtFiscal)

            dbParcProc.loadDefaultView(sqlSelect)
            Return dbParcProc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retornar qual o valor que já foi pago no processo
    ''' </summary>
    ''' <param name="codEmpresa">Codigo da empresa</param>
    ''' <param name="codObra">Codigo da obra</param>
    ''' <param name="numProcesso">Numero do processo</param>
    ''' <returns>Double</returns>
    ''' <remarks>Usado para retornar o valor pago total no processo</remarks>
    Public Function ConsultarValorPagoProcessoPorPorcesso(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer) As Double
        ' Sums ValorProc_Pag over the ContasPagas rows of the process and returns the total as a
        ' Double.
        Try
            Dim dbContasPagas As New ContasPagas

            With dbContasPagas
                ' COALESCE turns the NULL sum of an empty match into 0, so a process with no
                ' payments yields 0 and not DBNull.
                .Query.AddResultColumn("COALESCE(SUM(ValorProc_Pag),0)", "ValorPago")
                .Where.Empresa_pag.Value = codEmpresa
                .Where.ObraProc_Pag.Value = codObra
                .Where.NumProc_Pag.Value = numProcesso

                ' "AND" joins the three Where values, so a row must match the company, the obra
                ' and the process.
                .Query.Load("AND")
            End With

            ' An aggregate without GROUP BY returns one row, so RowCount is normally 1. The 0
            ' branch is a guard.
            If dbContasPagas.RowCount > 0 Then
                Return dbContasPagas.GetColumn("ValorPago")
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retornar as parcelas em contas a pagar dentro do processo
    ''' </summary>
    ''' <param name="codEmpresa">Codigo da empresa</param>
    ''' <param name="codObra">Codigo da obra</param>
    ''' <param name="numProcesso">Numero do processo</param>
    ''' <returns>Parc_Proc</returns>
    ''' <remarks>Usado para retornar as parcelas que estão em contas a pagar no processo</remarks>
    Public Function ConsultarParcelasAPagarPorProcesso(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer,
                                                       Optional apenasSemV As Boolean = False) As Parc_Proc
        ' Returns the parcel rows themselves, not a sum. Status 2 is excluded, so this set is
        ' wider than the status-0 filter used by RetornarValorParcelasAPagar.
        Dim dbParcProc As Parc_Proc
        Try
            dbParcProc = New Parc_Proc
            With dbParcProc
                .Where.Empresa_proc.Value = codEmpresa
                .Where.Obra_Proc.Value = codObra
                .Where.Num_Proc.Value = numProcesso
                ' NotEqual against 2 keeps every other status value, 0 included.
                .Where.StatusParc_proc.Operator = WhereParameter.Operand.NotEqual
                .Where.StatusParc_proc.Value = 2
                If apenasSemV Then
                    ' NotLike with "%V%" drops any Conf_Proc that contains V anywhere. For
                    ' example, both "V" and "DVQ" are removed.
                    .Where.Conf_Proc.Operator = WhereParameter.Operand.NotLike
                    .Where.Conf_Proc.Value = "%V%"
                End If
                .Query.Load("AND")
            End With

            Return dbParcProc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o valor atual total das parcelas do processo que estão com status de APagar
    ''' </summary>
    ''' <param name="codEmpresa">Código da empresa</param>
    ''' <param name="codObra">Código da obra</param>
    ''' <param name="numProcesso">Número do processo</param>
    ''' <returns>Double</returns>
    ''' <remarks>Usado pelo processo de pagamento para retornar o saldo do processo</remarks>
    Public Function RetornarValorParcelasAPagar(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer) As Double
        ' Sums ValorParc_proc over the parcels with status exactly 0, giving 0 through COALESCE
        ' when none match.
        Dim dbParcelasProc As Parc_Proc

        Try
            dbParcelasProc = New Parc_Proc
            With dbParcelasProc
                .Query.AddResultColumn("coalesce(SUM(ValorParc_proc),0)", "ValorAPagar")

                .Where.Empresa_proc.Value = codEmpresa
                .Where.Obra_Proc.Value = codObra
                .Where.Num_Proc.Value = numProcesso
                ' Only status 0 counts here. CalcularParcelasNovoProcesso instead takes every
                ' status other than 2.
                .Where.StatusParc_proc.Value = 0

                .Query.Load("AND")
            End With

            If dbParcelasProc.RowCount > 0 Then
                Return dbParcelasProc.DefaultView.Fields("ValorAPagar").Value
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o valor atual total das parcelas do processo que estão com status de APagar
    ''' </summary>
    ''' <param name="codEmpresa">Código da empresa</param>
    ''' <param name="codObra">Código da obra</param>
    ''' <param name="numProcesso">Número do processo</param>
    ''' <returns>Double</returns>
    ''' <remarks>Usado pelo processo de pagamento para retornar o saldo do processo</remarks>
    Public Function RetornarValorParcelasAPagarSemDVQ(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer) As Double
        ' Same sum as RetornarValorParcelasAPagar, but it also leaves out the parcels whose
        ' Conf_Proc is exactly "DVQ".
        Dim dbParcelasProc As Parc_Proc

        Try
            dbParcelasProc = New Parc_Proc
            With dbParcelasProc
                .Query.AddResultColumn("coalesce(SUM(ValorParc_proc),0)", "ValorAPagar")

                .Where.Empresa_proc.Value = codEmpresa
                .Where.Obra_Proc.Value = codObra
                .Where.Num_Proc.Value = numProcesso
                .Where.StatusParc_proc.Value = 0
                ' NotEqual drops only the exact "DVQ" value, so a Conf_Proc of "V" is still
                ' summed. ConsultarParcelasAPagarPorProcesso uses NotLike "%V%", which would drop
                ' both.
                .Where.Conf_Proc.Operator = WhereParameter.Operand.NotEqual
                .Where.Conf_Proc.Value = "DVQ"

                .Query.Load("AND")
            End With

            If dbParcelasProc.RowCount > 0 Then
                Return dbParcelasProc.DefaultView.Fields("ValorAPagar").Value
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Calcula o valor das parcelas quando for gerar novo processo
    ''' </summary>
    ''' <param name="codEmpresa">Codigo da empresa</param>
    ''' <param name="codObra">Codigo da obra</param>
    ''' <param name="numProcessoOrig">Número do processo original</param>
    ''' <param name="valorProcessoOrig">Valor total do processo original</param>
    ''' <returns>ParcelasDeProcessos</returns>
    ''' <remarks>
    ''' Usado para calcular como ficarao as parcelas do antigo processo e as parcelas do novo processo que será gerado.
    ''' Antigo Codigo vbx RotGerParcNovoProc
    ''' </remarks>
    Public Function CalcularParcelasNovoProcesso(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcessoOrig As Integer,
                                                 ByVal valorProcessoOrig As Double) As ParcelasDeProcessos
        ' Walks the process parcels in load order, adding up their net values (value − discount +
        ' surcharge). Parcels stay with the original process until the running total first passes
        ' valorProcessoOrig. The parcel that crosses the limit is split, the overflow becomes the
        ' first parcel of the new process, and every later parcel goes to the new process whole.
        Try
            Dim processos As New ParcelasDeProcessos
            Dim dbParcelas As New Parc_Proc
            Dim parcelaNova As Parc_ProcInfo
            Dim parcelasAnteriores As Parc_ProcInfo

            Dim tmpListProcessoOriginal As New List(Of Parc_ProcInfo)
            Dim tmpListNovoProcesso As New List(Of Parc_ProcInfo)
            Dim tmpListProcessoOriginalPreDiv As New List(Of Parc_ProcInfo)

            Dim valorAcumulado As Double = 0
            Dim valorTmpOriginal As Double = 0
            Dim valorDiferenca As Double = 0
            Dim totalAcrescimo As Double = 0
            Dim totalDesconto As Double = 0
            Dim primeira As Boolean = True

            'Provisório, devido não poder alterar valor do processo
            'Caso permita alterar o valor do processo deve descontar este calculo
            dbParcelas = ConsultarParcelasAPagarPorProcesso(codEmpresa, codObra, numProcessoOrig, False)

            Do While Not dbParcelas.DefaultView.EOF
                parcelaNova = New Parc_ProcInfo
                parcelasAnteriores = New Parc_ProcInfo

                parcelasAnteriores = dbParcelas.GetInfoData()
                ' The pre-split list keeps each parcel as it was read, surcharge and discount
                ' included, so the caller can compare it with the split result.
                tmpListProcessoOriginalPreDiv.Add(parcelasAnteriores)
                ' Retira o valor de acréscimo e desconto para poder certo
                valorTmpOriginal = dbParcelas.ValorParc_Proc - dbParcelas.DescParc_Proc + dbParcelas.AcrescParc_Proc
                valorAcumulado += valorTmpOriginal

                parcelaNova = dbParcelas.GetInfoData()
                ' Retira o valor de acréscimo e desconto para poder certo
                parcelaNova.ValorParc_Proc = parcelaNova.ValorParc_Proc - parcelaNova.DescParc_Proc + parcelaNova.AcrescParc_Proc
                ' Surcharges and discounts are totalled across all parcels, including those later
                ' moved to the new process, and are zeroed on each copy. They are put back only on
                ' the first original parcel once the loop ends.
                totalAcrescimo += parcelaNova.AcrescParc_Proc
                totalDesconto += parcelaNova.DescParc_Proc

                'Apenas o da primeira ficará com o valor referente ao processo dê ajuste na diferença
                parcelaNova.AcrescParc_Proc = 0
                parcelaNova.DescParc_Proc = 0

                ' The split happens only once, the first time the running total goes strictly
                ' above valorProcessoOrig. A total that only equals it moves nothing, and the new
                ' list stays empty.
                If valorAcumulado > valorProcessoOrig And primeira Then
                    ' The overflow is rounded to two decimals through its text form. Example:
                    ' parcels net 100 and 100 with valorProcessoOrig 150 give a running total of
                    ' 200 at the second parcel, so valorDiferenca is 50.
                    valorDiferenca = CDbl((valorAcumulado - valorProcessoOrig).ToString("##0.00"))

                    ' When there are several parcels, the crossing parcel keeps its net value
                    ' minus the overflow, so in the example it keeps 50. With a single parcel, it
                    ' is set to valorProcessoOrig itself.
                    If dbParcelas.RowCount > 1 Then
                        parcelaNova.ValorParc_Proc = CDbl((valorTmpOriginal - valorDiferenca).ToString("##0.00"))
                        tmpListProcessoOriginal.Add(parcelaNova)
                    Else
                        parcelaNova.ValorParc_Proc = valorProcessoOrig
                        tmpListProcessoOriginal.Add(parcelaNova)
                    End If

                    ' A second copy of the same row becomes the new process's first parcel. It
                    ' carries only the overflow, 50 in the example, with surcharge and discount
                    ' cleared.
                    parcelaNova = New Parc_ProcInfo
                    parcelaNova = dbParcelas.GetInfoData()
                    parcelaNova.AcrescParc_Proc = 0
                    parcelaNova.DescParc_Proc = 0
                    parcelaNova.ValorParc_Proc = valorDiferenca

                    primeira = False
                End If

                ' Once the split has happened, primeira stays False, so the overflow copy and
                ' every later parcel go to the new list. In the example the result is original
                ' [100, 50] and new [50].
                If primeira Then
                    tmpListProcessoOriginal.Add(parcelaNova)
                Else
                    tmpListNovoProcesso.Add(parcelaNova)
                End If

                dbParcelas.MoveNext()
            Loop

            ' The combined surcharge and discount are placed on the first original parcel, and its
            ' value is turned back from net to gross. For example, net 90 with a total discount of
            ' 10 and no surcharge becomes value 100 with discount 10.
            If tmpListProcessoOriginal.Count > 0 Then
                tmpListProcessoOriginal(0).AcrescParc_Proc = totalAcrescimo
                tmpListProcessoOriginal(0).DescParc_Proc = totalDesconto
                tmpListProcessoOriginal(0).ValorParc_Proc = tmpListProcessoOriginal(0).ValorParc_Proc + totalDesconto - totalAcrescimo
            End If

            ' The three lists are copied into arrays on the result: the split original parcels,
            ' the new process parcels, and the parcels as read before the split.
            processos.listProcessoOriginal = tmpListProcessoOriginal.ToArray
            processos.listNovoProcesso = tmpListNovoProcesso.ToArray
            processos.listProcessoOriginalPreDiv = tmpListProcessoOriginalPreDiv.ToArray

            Return processos
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
