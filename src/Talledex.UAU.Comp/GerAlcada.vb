' Manages per-user limits stored in the Alcada table, keyed by company, login, limit type and
' optionally an obra, with an audit trail in HistAlcada. ValidaAlcada finds the limit that applies
' and compares a requested amount or percentage against it. ValidaAlcadaUsuario, and the
' simulation and purchase-request wrappers built on it, turn a failed check into a readable
' message. The copy and duplicate routines move limits from one user, company or obra to others;
' the duplicate routines change existing values through AlterarValorAlcada so that a history row
' is written alongside each change. Transactions come from the per-thread TransactionMgr, which
' all routines that call one another share.
Imports System.Text
Imports System.Collections.Generic
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports System.Data

''' <summary>
''' ComClass exposes the public members to COM clients. An instance keeps no per-call state, only
''' the description array and the dispose flag, so one instance can serve repeated calls.
''' </summary>
<ComClass()>
Public Class GerAlcada
    Implements IDisposable

    Enum EnumTipoAlcada
        SolicitacaoPagamento = 1
        Transporte
        AprovacaoSimulacao
        FolhaPagamento
        ProcessoInterno
        ControleFinanceiroSaidas
        Acrescimo
        DescontoVinculado
        InicializacaoEstoque
        GeracaoProcessoPagamentoMedicao
        ConfirmacaoCotacaoObra
        AprocaoContratoServico
        AprovacaoMedicao
        AprovacaoValor
        PorcentagemDescontoParcelasVenda
        AprovacaodeProcessodePagamento
        AprovacaoDeItensComOPrecoMeta
        DescontoNormal
        AjusteProcessoPagamentoAprovadoEmissao
        PgtoDistrato
        PgtoComissao
        DescontoEmRecebimentoDeParcelas
        RequisicaoDeCompra
        DescontoDeMultaGeracaoBoletosAvulsos
        DescontoDeJurosPorAtrasoGeracaoBoletosAvulsos
        AprovacaoRequisicaoFaturamentoDireto
        CapeModificadoAutorizacao
        Todos
        ''' <summary>
        ''' This alias has the same value (26) as AprovacaoRequisicaoFaturamentoDireto, so both
        ''' names match the same rows and the same description entry.
        ''' </summary>
        eReqFatDireto = AprovacaoRequisicaoFaturamentoDireto
    End Enum

    ''' <summary>
    ''' Tells how the stored number is read for the three discount types that ValidaAlcada treats
    ''' specially: Percentual compares a percentage and Valor compares a raw amount. NaoDefinido is
    ''' the caller-side default. It stays set whenever ValidaAlcada does not assign the kind, which
    ''' happens when no row exists or when the type is not one of those three.
    ''' </summary>
    Enum EnumTipoValorAlcada
        Percentual = 0
        Valor = -1
        NaoDefinido = 2
    End Enum

    ''' <summary>
    ''' Entry order must follow EnumTipoAlcada, one entry per type from SolicitacaoPagamento to
    ''' CapeModificadoAutorizacao.
    ''' </summary>
    Private vetDescAlcada As String() =
           {"Solicitação de Pagamento", "Transporte",
            "Aprovação de Simulação", "Folha de Pagamento",
            "Processo Interno", "Controle Financeiro Saídas",
            "Acréscimo", "Desconto Vinculado",
            "Inicialização de Estoque",
            "Geração de Processo de Pagamento de Medição",
            "Confirmação cotação por obra",
            "Aprovação de Contrato de Serviço",
            "Aprovação de Medição",
            "Aprovação de Valor 'V' de DVQ",
            "% de desconto em parcelas de venda",
            "Aprovação de Processo de Pagamento",
            "% de aprovação de itens com o Preço Meta",
            "Desconto Normal",
            "Ajuste de processos aprovados para emissão",
            "Pagamento de Distrato",
            "Pagamento de Comissão",
            "Desconto em recebimento de parcelas",
            "Requisição de compra",
            "Desconto de multa na geração de boletos avulsos",
            "Desconto em juros por atraso na geração de boletos avulsos",
            "Aprovação de requisição de faturamento direto",
            "CAP modificado na autorização"}

    ''' <summary>
    ''' Returns whether dblValorInformado fits within the user's limit of type tipTipo in company
    ''' intEmpresa. Through ByRef parameters it also reports the limit found, how that limit is
    ''' measured, and whether it came from the obra-specific record. When no record exists, the
    ''' outcome depends on the type: most types pass, one requires zero, and two always fail.
    ''' </summary>
    Public Function ValidaAlcada(intEmpresa As Integer, obra As String, strLoginUsr As String, tipTipo As EnumTipoAlcada,
                                 dblValorInformado As Double, ByRef dblValorMaximo As Double,
                                 Optional ByRef PercentOuValor As EnumTipoValorAlcada = EnumTipoValorAlcada.NaoDefinido,
                                 Optional ValorPrincipal As Double = 0,
                                 Optional ByRef blnAlcadaPorObra As Boolean = False) As Boolean
        Dim sql As New StringBuilder
        ' The repository object is used here only to run the hand-built query text and read the
        ' row it returns.
        Dim objRepositorio As New Alcada

        Try
            ' verifica o tipo da Alçada
            sql = New StringBuilder
            ' The UNION returns up to two rows: the obra-specific limit with prioridade 0 and the
            ' company-wide limit (obra_alc NULL) with prioridade 1. ORDER BY prioridade puts the
            ' obra row first, and the values read below come from that first row. Example:
            ' company-wide 1000 and obra "A1" 5000; asking for "A1" yields 5000 with
            ' blnAlcadaPorObra True, while asking for "B2" yields 1000 with it False. Values are
            ' written into the text, so single quotes are doubled to keep them inside the
            ' literals.
            sql.AppendFormat("Select * FROM( " & vbCrLf &
                    "SELECT ISNULL(Valor_alc, 0) Valor_alc, TipoValor_alc, 0 AS prioridade FROM Alcada AS a " & vbCrLf &
                    "WHERE Empresa_alc = {0}" & vbCrLf &
                    "And a.tipo_alc = {1}" & vbCrLf &
                    "And a.login_alc =  '{2}'" & vbCrLf &
                    "And a.obra_alc = '{3}'" & vbCrLf &
                    "UNION" & vbCrLf &
                    "    Select ISNULL(Valor_alc, 0) Valor_alc, TipoValor_alc, 1 As prioridade FROM Alcada As a" & vbCrLf &
                    "WHERE Empresa_alc = {4}" & vbCrLf &
                    "And a.tipo_alc = {5}" & vbCrLf &
                    "And a.login_alc = '{6}'" & vbCrLf &
                    "And a.obra_alc Is NULL ) AS ALCADA " & vbCrLf &
                    "ORDER BY prioridade",
                    intEmpresa,
                    CInt(tipTipo),
                    Replace(strLoginUsr, "'", "''"),
                    Replace(obra, "'", "''"),
                    intEmpresa,
                    CInt(tipTipo),
                    Replace(strLoginUsr, "'", "''"))

            ' RowCount 0 means the login has no limit of this type in the company, neither for the
            ' obra nor company-wide.
            objRepositorio.LoadFromSqlRepository(sql.ToString)
            If objRepositorio.RowCount > 0 Then
                Dim Percent As Double
                ' The query's ISNULL already turned a NULL value into 0. Callers use this ByRef
                ' result to build their messages.
                dblValorMaximo = objRepositorio.Valor_alc
                ' A NULL prioridade yields False. Otherwise prioridade 0 means the obra-specific
                ' row was the one found.
                If objRepositorio.DefaultView.Fields("prioridade").Value & "" = "" Then
                    blnAlcadaPorObra = False
                Else
                    blnAlcadaPorObra = objRepositorio.DefaultView.Fields("prioridade").Value = 0
                End If

                Select Case tipTipo
                    ' Only these three discount types honor TipoValor_alc. Every other type
                    ' compares the raw amount against Valor_alc.
                    Case EnumTipoAlcada.DescontoEmRecebimentoDeParcelas,
                         EnumTipoAlcada.DescontoDeJurosPorAtrasoGeracaoBoletosAvulsos,
                         EnumTipoAlcada.DescontoDeMultaGeracaoBoletosAvulsos

                        ' A NULL TipoValor_alc is treated as a percentage limit.
                        If IsDBNull(objRepositorio.TipoValor_alc) Then
                            PercentOuValor = EnumTipoValorAlcada.Percentual
                        Else
                            ' CInt maps the stored value onto EnumTipoValorAlcada. A value that is
                            ' neither 0 nor -1 matches neither Case below, which leaves Percent at
                            ' 0, so the check then passes whenever the limit is not negative.
                            PercentOuValor = CInt(objRepositorio.TipoValor_alc)
                        End If

                        Select Case PercentOuValor
                            Case EnumTipoValorAlcada.Valor
                                Percent = dblValorInformado
                            Case EnumTipoValorAlcada.Percentual
                                If tipTipo = EnumTipoAlcada.DescontoEmRecebimentoDeParcelas Then
                                    ' For receipt discounts the informed value is an amount,
                                    ' converted to a percentage of ValorPrincipal. Example: a
                                    ' discount of 50 on a principal of 1000 gives 5, which passes
                                    ' against a limit of 10. With ValorPrincipal 0, the Double
                                    ' division gives Infinity (or NaN for 0/0), and both fail the
                                    ' <= test below.
                                    Percent = (dblValorInformado / ValorPrincipal) * 100
                                Else
                                    ' For the other two discount types the informed value is taken
                                    ' as a percentage already.
                                    Percent = dblValorInformado
                                End If
                        End Select

                        ' The limit is inclusive: a percentage exactly equal to the maximum
                        ' passes.
                        If Percent <= dblValorMaximo Then
                            ValidaAlcada = True
                        Else
                            ValidaAlcada = False
                        End If
                    Case Else
                        ' For all other types the comparison is inclusive too: an amount equal to
                        ' Valor_alc passes.
                        If objRepositorio.Valor_alc >= dblValorInformado Then
                            ValidaAlcada = True
                        Else
                            ValidaAlcada = False
                        End If
                End Select
            Else
                ' No limit row at all. Receipt discounts are allowed only when the requested
                ' discount is 0. The two boleto discount types always fail and report 100 as the
                ' maximum. Every other type passes, and dblValorMaximo keeps whatever the caller
                ' supplied.
                Select Case tipTipo
                    Case EnumTipoAlcada.DescontoEmRecebimentoDeParcelas
                        ValidaAlcada = dblValorInformado = 0
                    Case EnumTipoAlcada.DescontoDeMultaGeracaoBoletosAvulsos
                        dblValorMaximo = 100
                        ValidaAlcada = False
                    Case EnumTipoAlcada.DescontoDeJurosPorAtrasoGeracaoBoletosAvulsos
                        dblValorMaximo = 100
                        ValidaAlcada = False
                    Case Else
                        ValidaAlcada = True
                End Select
            End If
        Catch ex As Exception
            ' Throw rethrows the original exception with its stack intact. Each catch block in
            ' this class follows the same pattern and adds no handling.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs ValidaAlcada and, on failure, builds a multi-line Portuguese message naming the user,
    ''' the company, the obra when relevant, the limit, the limit type, the reference unit and the
    ''' rejected value. Mensagem is set only on failure.
    ''' </summary>
    Public Function ValidaAlcadaUsuario(Empresa As Integer, Obra As String, numeroProcesso As String, numeroParcela As String, valorParcela As Double, loginUsuario As String,
    Optional TipoAlcada As EnumTipoAlcada = EnumTipoAlcada.AprovacaodeProcessodePagamento, Optional ValorPrincipal As Double = 0) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao

            Dim objGerAlcada As New GerAlcada
            Dim objGerEmpresas As New GerEmpresas
            Dim objEmpresas As UAU.Repositorio.Empresas = New UAU.Repositorio.Empresas
            ' Starts at 0 because ValidaAlcada leaves it untouched when no row exists for most
            ' types, so the message then shows 0.00.
            Dim valorMaximo As Double = 0
            Dim textoValor As String = String.Empty
            Dim nomeEmpresa As String = String.Empty
            Dim mensagem As String = String.Empty
            Dim Descricapotexto As String = String.Empty
            Dim TipoValor As EnumTipoValorAlcada = EnumTipoValorAlcada.NaoDefinido

            ' Success is the default; only a failed ValidaAlcada turns it off.
            resultado.Sucesso = True

            Dim blnAlcadaPorObra As Boolean = False

            ' blnAlcadaPorObra and TipoValor come back by reference and decide below whether the
            ' obra line and the percentage formatting appear.
            If ValidaAlcada(Empresa, Obra, loginUsuario, TipoAlcada, valorParcela, valorMaximo, TipoValor, ValorPrincipal, blnAlcadaPorObra) = False Then
                resultado.Sucesso = False
                ' textoValor names what the rejected value refers to in the last two lines of the
                ' message. Example: DescontoNormal gives "Valor do desconto: ...".
                Select Case TipoAlcada
                    Case EnumTipoAlcada.AprocaoContratoServico,
                         EnumTipoAlcada.PorcentagemDescontoParcelasVenda

                        textoValor = "contrato"

                    Case EnumTipoAlcada.DescontoNormal,
                         EnumTipoAlcada.DescontoEmRecebimentoDeParcelas
                        textoValor = "desconto"
                    Case EnumTipoAlcada.AjusteProcessoPagamentoAprovadoEmissao
                        textoValor = "acréscimo/desconto"
                    Case Else
                        textoValor = "processo"
                End Select

                'EMPRESA
                objEmpresas = objGerEmpresas.ConsultarEmpresaChave(Empresa)
                ' The company is shown as "code-description". If the lookup finds nothing, the
                ' field stays empty.
                If objEmpresas.RowCount > 0 Then
                    nomeEmpresa = objEmpresas.Codigo_emp & "-" & objEmpresas.Desc_emp
                End If
                Descricapotexto = RetornarDescrAlcada(TipoAlcada)

                mensagem = "Usuário: '" + loginUsuario + "'" & vbCrLf &
                           "Empresa: '" + nomeEmpresa + "'" & vbCrLf

                ' The obra line appears only when an obra was passed and the limit actually came
                ' from that obra's record. When the company-wide limit applied, the header ends
                ' with a blank line instead.
                If Obra <> "" And blnAlcadaPorObra = True Then
                    Using objGerObras As New GerObras
                        ' The Using block disposes GerObras right after the single description
                        ' lookup.
                        mensagem &= "Obra: '" & Obra & "-" & objGerObras.ConsultarObraChave(Empresa, Obra).Descr_obr & "'" & vbCrLf & vbCrLf
                    End Using
                Else
                    mensagem &= vbCrLf
                End If

                Select Case TipoAlcada
                    ' IIf yields DescontoEmRecebimentoDeParcelas only when the type is 22 and the
                    ' limit is a percentage; otherwise it yields 0, which no member of the enum
                    ' equals, so a type-22 value limit falls to Case Else. In the percentage case
                    ' the message shows the limit and its amount equivalent: limit 10 with
                    ' principal 1000 prints 10.00% (100.00), formatted with the current culture.
                    Case IIf((TipoAlcada = EnumTipoAlcada.DescontoEmRecebimentoDeParcelas And TipoValor = EnumTipoValorAlcada.Percentual), EnumTipoAlcada.DescontoEmRecebimentoDeParcelas, 0)
                        mensagem &= "Valor máximo permitido no controle da alçada: " & FormatNumber(Math.Round(valorMaximo, 2), 2) & "% (" & FormatNumber(Math.Round((ValorPrincipal * valorMaximo) / 100, 2), 2) & ")" & vbCrLf
                    Case EnumTipoAlcada.DescontoDeJurosPorAtrasoGeracaoBoletosAvulsos,
                         EnumTipoAlcada.DescontoDeMultaGeracaoBoletosAvulsos
                        ' For the two boleto discount types the limit is printed with a % sign,
                        ' whatever TipoValor holds.
                        mensagem &= "Valor máximo permitido no controle da alçada: " & FormatNumber(Math.Round(valorMaximo, 2), 2) & "%" & vbCrLf
                    Case Else
                        mensagem &= "Valor máximo permitido no controle da alçada: " & FormatNumber(Math.Round(valorMaximo, 2), 2) & vbCrLf
                End Select
                mensagem &= "Tipo da Alçada: '" + Descricapotexto + "'" & vbCrLf

                ' The reference line is added only for the three types whose comparison depends on
                ' TipoValor.
                Select Case TipoAlcada
                    Case EnumTipoAlcada.DescontoEmRecebimentoDeParcelas,
                             EnumTipoAlcada.DescontoDeJurosPorAtrasoGeracaoBoletosAvulsos,
                             EnumTipoAlcada.DescontoDeMultaGeracaoBoletosAvulsos
                        Select Case TipoValor
                            Case EnumTipoValorAlcada.Percentual
                                mensagem &= "Referência: Percentual (%)" & vbCrLf
                            Case EnumTipoValorAlcada.Valor
                                mensagem &= "Referência: Valor" & vbCrLf
                            ' These types reach NaoDefinido only when no limit row existed,
                            ' because ValidaAlcada assigns their kind whenever it finds a row.
                            Case EnumTipoValorAlcada.NaoDefinido
                                mensagem &= "Referência: Não definida" & vbCrLf
                        End Select
                End Select

                ' The value is rounded to two decimals for display only; the comparison used the
                ' unrounded value.
                mensagem &= "Valor do " + textoValor + ": " & FormatNumber(Math.Round(valorParcela, 2), 2) & vbCrLf & vbCrLf

                ' Type 22 with NaoDefinido means no row existed and a nonzero discount was
                ' requested, since zero would have passed. The message therefore says no limit is
                ' configured rather than that the limit is too low.
                If TipoAlcada = EnumTipoAlcada.DescontoEmRecebimentoDeParcelas And TipoValor = EnumTipoValorAlcada.NaoDefinido Then
                    mensagem &= "Não foi definida alçada (22 - Desconto em recebimento de parcelas) para o usuário."
                Else
                    mensagem &= "Valor permitido no controle de alçada é inferior ao valor do " + textoValor + "."
                End If
                resultado.Mensagem = mensagem
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks a simulation's value against the user's limit for the simulation's company and the
    ''' given obra. On failure, GerSimulacao wraps the limit message in its own not-approved message
    ''' for the "aprovar" action.
    ''' </summary>
    Public Function ValidaAlcadaParaSimulacoes(infoSimulacoes As SimulacoesInfo, valorParcela As Double, strUsuario As String, bytTipo As EnumTipoAlcada, obra As String) As ResultadoExecucao
        Try
            Dim objGerSimulacao As New GerSimulacao
            Dim resultado As New ResultadoExecucao
            ' Process and installment numbers are passed empty, and ValorPrincipal keeps its
            ' default of 0.
            resultado = Me.ValidaAlcadaUsuario(infoSimulacoes.Empresa_sml, obra, "", "", valorParcela, strUsuario, bytTipo)
            If resultado.Sucesso = False Then
                resultado = objGerSimulacao.RetornaMensagemSimulacaoNaoAprovada(infoSimulacoes, False, resultado.Mensagem, obra, "aprovar")
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same flow for purchase requests. Company and obra come from the request, and
    ''' GerRequisicaoCompra wraps a failure message.
    ''' </summary>
    Public Function ValidaAlcadaParaRequisicoes(infoRequisicoes As RequisicaoCompraInfo, valorItem As Double, strUsuario As String, bytTipo As EnumTipoAlcada) As ResultadoExecucao
        Try
            Dim gerRequisicoes As New GerRequisicaoCompra
            Dim resultado As New ResultadoExecucao
            resultado = Me.ValidaAlcadaUsuario(infoRequisicoes.Empresa_ReqComp, infoRequisicoes.Obra_ReqComp, "", "", valorItem, strUsuario, bytTipo)
            If resultado.Sucesso = False Then
                resultado = gerRequisicoes.RetornaMensagemRequisicaoNaoAprovada(infoRequisicoes, resultado.Mensagem)
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads limit rows for one company and one or more logins. Rows are restricted to one obra or,
    ''' when obra is empty, to company-wide rows only (obra_alc IS NULL). Every filter sets
    ''' UseParameter = False, so values are written into the SQL text and must arrive already
    ''' quoted.
    ''' </summary>
    Public Function ConsultaAlcadaPorUsuarioEmpresaObraTipo(ByVal empresa As Integer, ByVal loginUsr As String, ByVal obra As String, enumTipo As EnumTipoAlcada) As Alcada
        Dim objRepositorio As New Alcada
        Try
            objRepositorio.Where.Empresa_alc.Value = empresa
            objRepositorio.Where.Empresa_alc.UseParameter = False
            ' The login condition always uses IN, so a single login and a list follow the same
            ' path.
            objRepositorio.Where.Login_alc.Operator = WhereParameter.Operand.IN
            ' A comma marks several logins and a quote marks pre-quoted input. Both cases go
            ' through MontarListaLogins, which normalizes them into a quoted, escaped list.
            If loginUsr.Contains(",") OrElse loginUsr.Contains("'") Then
                objRepositorio.Where.Login_alc.Value = MontarListaLogins(loginUsr)
            Else
                ' A plain single login goes through MetodosGerais.ASPAS before being written into
                ' the IN list.
                objRepositorio.Where.Login_alc.Value = MetodosGerais.ASPAS(loginUsr)
            End If

            objRepositorio.Where.Login_alc.UseParameter = False
            If Not String.IsNullOrEmpty(obra) Then
                objRepositorio.Where.Obra_alc.Value = MetodosGerais.ASPAS(obra)
            Else
                ' An empty obra selects company-wide rows only, never obra-specific ones.
                objRepositorio.Where.Obra_alc.Operator = WhereParameter.Operand.IS_NULL
                objRepositorio.Where.Obra_alc.Value = WhereParameter.Operand.IS_NULL
            End If
            objRepositorio.Where.Obra_alc.UseParameter = False
            If enumTipo <> EnumTipoAlcada.Todos Then
                objRepositorio.Where.Tipo_alc.Value = enumTipo
                objRepositorio.Where.Tipo_alc.UseParameter = False
            Else
                objRepositorio.Query.AddOrderBy(_Alcada.ColumnNames.Empresa_alc, WhereParameter.Dir.ASC)
                objRepositorio.Query.AddOrderBy(_Alcada.ColumnNames.Login_alc, WhereParameter.Dir.ASC)
                objRepositorio.Query.AddOrderBy(_Alcada.ColumnNames.Tipo_alc, WhereParameter.Dir.ASC)
            End If
            ' Load("AND") combines every condition set above with AND.
            objRepositorio.Query.Load("AND")
            Return objRepositorio
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns a comma-separated login list into a SQL IN list in which every item is single-quoted
    ''' with inner quotes doubled. Items already wrapped in quotes are unwrapped and unescaped
    ''' first, so they are not quoted twice. Example: "u1, 'u2','a''b'" becomes "'u1','u2','a''b'".
    ''' An empty item yields ''. A comma inside a quoted login still splits it.
    ''' </summary>
    Private Shared Function MontarListaLogins(ByVal logins As String) As String
        Dim itens As New List(Of String)
        For Each item As String In logins.Split(","c)
            Dim login As String = item.Trim()
            ' Length >= 2 keeps a lone quote from counting as both the opening and the closing
            ' quote.
            If login.Length >= 2 AndAlso login.StartsWith("'") AndAlso login.EndsWith("'") Then
                login = login.Substring(1, login.Length - 2).Replace("''", "'")
            End If
            ' Re-escaping after unwrapping gives every item the same form, whether it arrived
            ' quoted or not.
            itens.Add("'" & Replace(login, "'", "''") & "'")
        Next
        Return String.Join(",", itens)
    End Function

    ''' <summary>
    ''' Works like ConsultaAlcadaPorUsuarioEmpresaObraTipo but has no obra condition, so
    ''' company-wide and obra-specific rows of the login both come back. The login is a single
    ''' value, not a list.
    ''' </summary>
    Public Function ConsultaAlcadaPorUsuarioEmpresaTipo(ByVal intEmpresa As Integer, ByVal strLoginUsr As String, _
                                                         ByVal tipTipo As EnumTipoAlcada) As Alcada
        Dim objRepositorio As New Alcada
        Try
            objRepositorio.Where.Empresa_alc.Value = intEmpresa
            objRepositorio.Where.Empresa_alc.UseParameter = False
            objRepositorio.Where.Login_alc.Value = MetodosGerais.ASPAS(strLoginUsr)
            objRepositorio.Where.Login_alc.UseParameter = False
            If tipTipo <> EnumTipoAlcada.Todos Then
                objRepositorio.Where.Tipo_alc.Value = tipTipo
                objRepositorio.Where.Tipo_alc.UseParameter = False
            Else
                objRepositorio.Query.AddOrderBy(_Alcada.ColumnNames.Empresa_alc, WhereParameter.Dir.ASC)
                objRepositorio.Query.AddOrderBy(_Alcada.ColumnNames.Login_alc, WhereParameter.Dir.ASC)
                objRepositorio.Query.AddOrderBy(_Alcada.ColumnNames.Tipo_alc, WhereParameter.Dir.ASC)
            End If

            objRepositorio.Query.Load("AND")
            Return objRepositorio
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function UsuarioTemAlcadaEmpresa(ByVal intEmpresa As Integer, ByVal strLoginUsr As String, _
           ByVal tipTipo As EnumTipoAlcada) As Boolean
        Try
            Dim tabela As Alcada = ConsultaAlcadaPorUsuarioEmpresaTipo(intEmpresa, strLoginUsr, tipTipo)
            ' EOF right after loading means no rows, and the And-Also skips reading the value in
            ' that case.
            If Not tabela.DefaultView.EOF AndAlso CBool(tabela.DefaultView.Fields("valor_alc").Value > 0) Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornarDescrAlcada(ByVal tipTipo As EnumTipoAlcada) As String
        Try
            Return vetDescAlcada(tipTipo - 1)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns this instance's own array, not a copy. Changing an element therefore changes what
    ''' RetornarDescrAlcada later returns on this instance.
    ''' </summary>
    Public Function RetornarListDescrAlcada() As String()
        Try
            Return vetDescAlcada
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Updates one limit row and writes its history row inside one transaction. The history number
    ''' comes from the control-number generator keyed by "HistAlcada" and the row's company. On any
    ''' failure the transaction is rolled back and the exception rethrown.
    ''' </summary>
    Public Function AlterarValorAlcada(ByVal oInfoAlcada As AlcadaInfo, ByVal oInfoHistAlcada As HistAlcadaInfo) As Boolean
        Dim oRepositorio As New Alcada
        Dim GerNumControl As New GerNumControl
        Dim NumHAlcada As Integer = 0
        ' The manager is per thread, so callers that already opened a transaction on this thread
        ' use the same manager.
        Dim objTransactionMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Try
            objTransactionMgr.BeginTransaction()

            oRepositorio.Alter(oInfoAlcada)
            NumHAlcada = GerNumControl.GeraNumControl("HistAlcada", oInfoAlcada.Empresa_alc)
            oInfoHistAlcada.Num_halc = NumHAlcada
            ' NumAlc_halc links the history row to the limit row that was just altered.
            oInfoHistAlcada.NumAlc_halc = oInfoAlcada.Num_alc
            InserirHistAlcada(oInfoHistAlcada)

            objTransactionMgr.CommitTransaction()

            Return True
        Catch ex As Exception
            objTransactionMgr.RollbackTransaction()
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Copia as alçadas de um usuário, cadastrado ou não no UAU, do mesmo grupo para um ou mais usuários
    ''' </summary>
    Public Function CopiarValoresAlcadaDeOutroUsuario(ByVal usr As Usuario.Usuario) As Boolean

        Dim objRecordsetAlcadasOrigem As New Recordset
        Dim objAlcada As New GerAlcada
        Dim oInfoHistAlcada As HistAlcadaInfo

        Dim objTransactionMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Try
            ' Makes the target login (usr.UsrInfo.Login_usr) mirror the origin login
            ' (usr.LoginUsrOrigem), matching limits by company and type only. Order matters: rows
            ' the origin lacks are deleted first, then every remaining target limit is recorded in
            ' history, then AlterarAlcada overwrites the values, and finally origin limits the
            ' target lacks are inserted. Running the update before the history loop would record
            ' the new values instead of the old ones.
            objTransactionMgr.BeginTransaction()
            ' exclui registros na tabela HistAlcada
            ' do grupo de empresas permitidas ao login a ser alterado
            ExcluirHistAlcada(usr)
            ' Exclui o registro na tabela Alcada
            ' do grupo de empresas permitidas ao login a ser alterado
            ExcluirAlcada(usr)
            ' Montando dados para serem gravados na tabela HistAlcada.
            ' A primeira parte do Where é baseado no parâmetro ao qual o login irá receber as permissões
            ' e a segunda parte do select, ao qual qual login possui as permissões.
            objRecordsetAlcadasOrigem = ConsultarAlcadas(usr)


            ' Each remaining target limit gets a history row holding its current company, type,
            ' value and value kind, stamped with the target login and the current time.
            While Not objRecordsetAlcadasOrigem.EOF

                oInfoHistAlcada = New HistAlcadaInfo
                With oInfoHistAlcada
                    Using objGeraNumControl As New GerNumControl
                        ' History numbers here are drawn with company 0, and a new GerNumControl
                        ' is created and disposed for each row.
                        .Num_halc = objGeraNumControl.GeraNumControl("HISTALCADA", 0)
                    End Using
                    .Empresa_halc = objRecordsetAlcadasOrigem.Fields("Empresa_alc").Value
                    .Login_halc = objRecordsetAlcadasOrigem.Fields("login_alc").Value
                    .Tipo_halc = objRecordsetAlcadasOrigem.Fields("tipo_alc").Value
                    .Valor_halc = objRecordsetAlcadasOrigem.Fields("valor_alc").Value
                    ' A NULL value kind is left unset on the history row.
                    If Not IsDBNull(objRecordsetAlcadasOrigem.Fields("tipoValor_alc").Value) Then
                        .TipoValor_halc = objRecordsetAlcadasOrigem.Fields("tipoValor_alc").Value
                    End If
                    .NumAlc_halc = objRecordsetAlcadasOrigem.Fields("Num_alc").Value
                    .UsrAlt_halc = usr.UsrInfo.Login_usr
                    .DtAlt_halc = DateTime.Now
                End With

                InserirHistAlcada(oInfoHistAlcada)
                objRecordsetAlcadasOrigem.MoveNext()
            End While

            ' Atualiza as alçadas
            AlterarAlcada(usr)
            ' Copia as alçadas
            InserirAlcada(usr)


            ' The commit covers the deletes, history inserts, update and insert as one unit.
            objTransactionMgr.CommitTransaction()
            Return True
        Catch ex As Exception
            objTransactionMgr.RollbackTransaction()
            ' Unlike the other methods, a failure here is reported as False after rollback rather
            ' than rethrown, so callers must check the return value.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes the target login's limits for every company/type pair for which the origin has no
    ''' limit, so the target ends up without any type the origin lacks. Both logins are bound as
    ''' parameters, the origin as VarChar(8).
    ''' </summary>
    Private Sub ExcluirAlcada(ByVal usr As Usuario.Usuario)

        Dim sql As New StringBuilder
        Dim command As New ListDictionary

        Try
            command.Add(_Usuarios.Parameters.Login_usr, usr.UsrInfo.Login_usr)
            command.Add(UAUADODBUtil.CriaADODBAParameter("@LoginOrigem_usr", System.Data.SqlDbType.VarChar, 8), usr.LoginUsrOrigem)

            sql.Append("DELETE FROM Alcada WHERE login_alc = " & _Usuarios.Parameters.Login_usr.Name & " ")
            sql.Append("and not exists (select * from alcada Alc where Alc.login_alc = @LoginOrigem_usr ")
            sql.Append("and Alc.Empresa_alc = Alcada.empresa_alc and Alc.tipo_alc = Alcada.tipo_alc) ")


            Call (New Alcada).ExecuteSql(sql.ToString, command, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the target's limits for company/type pairs the origin also has. These are exactly
    ''' the rows AlterarAlcada is about to overwrite.
    ''' </summary>
    Private Function ConsultarAlcadas(ByVal usr As Usuario.Usuario) As Recordset
        Dim sql As New StringBuilder
        Dim Objcommand As New ListDictionary
        Try
            Objcommand.Add(_Usuarios.Parameters.Login_usr, usr.UsrInfo.Login_usr)
            Objcommand.Add(UAUADODBUtil.CriaADODBAParameter("@LoginOrigem_usr", System.Data.SqlDbType.VarChar, 8), _
                           usr.LoginUsrOrigem)

            sql.Append("Select * From Alcada where login_alc = " & _Usuarios.Parameters.Login_usr.Name & " ")
            sql.Append("and exists (select * from alcada Alc where Alc.login_alc = @LoginOrigem_usr ")
            sql.Append("and Alc.Empresa_alc = Alcada.empresa_alc and Alc.tipo_alc = Alcada.tipo_alc)")

            Return (New Alcada).LoadSqlRecordset(sql.ToString, Objcommand, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Overwrites each matched target limit with the origin's value (NULL becomes 0) and value
    ''' kind, and stamps the registering user and date from usr.UsrInfo. Rows match on company and
    ''' type regardless of obra.
    ''' </summary>
    Private Sub AlterarAlcada(ByVal usr As Usuario.Usuario)

        Dim sql = New StringBuilder
        Dim command = New ListDictionary
        Try
            command.Add(_Usuarios.Parameters.Login_usr, usr.UsrInfo.Login_usr)
            command.Add(_Usuarios.Parameters.UsrCad_Usr, usr.UsrInfo.UsrCad_Usr)
            command.Add(_Usuarios.Parameters.DataCad_usr, usr.UsrInfo.DataCad_usr)
            command.Add(UAUADODBUtil.CriaADODBAParameter("@LoginOrigem_usr", System.Data.SqlDbType.VarChar, 8), usr.LoginUsrOrigem)

            ' update valor e tipoValor
            sql.Append("Update Alcada Set ")
            sql.Append(" valor_alc = ISNULL(Alc.valor_alc,0), ")
            sql.Append(" tipoValor_alc = Alc.tipoValor_alc, ")
            sql.Append(" usrCad_alc = " & _Usuarios.Parameters.UsrCad_Usr.Name & ", ")
            sql.Append(" dtCad_alc = " & _Usuarios.Parameters.DataCad_usr.Name & " ")
            sql.Append(" FROM Alcada ")
            sql.Append(" INNER JOIN Alcada AS Alc ")
            sql.Append(" ON Alc.empresa_alc = Alcada.empresa_alc ")
            sql.Append(" AND Alc.tipo_alc = Alcada.tipo_alc ")
            sql.Append(" AND Alc.login_alc = @LoginOrigem_usr ")
            sql.Append(" WHERE Alcada.login_alc = " & _Usuarios.Parameters.Login_usr.Name)

            Call (New Alcada).ExecuteSql(sql.ToString, command, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a copy of every origin limit whose company/type pair the target lacks. The copy
    ''' keeps value, value kind and obra, but takes the target login and the registering user and
    ''' date.
    ''' </summary>
    Private Sub InserirAlcada(ByVal usr As Usuario.Usuario)

        Dim sql = New StringBuilder
        Dim command = New ListDictionary
        Try
            command.Add(_Usuarios.Parameters.Login_usr, usr.UsrInfo.Login_usr)
            command.Add(_Usuarios.Parameters.UsrCad_Usr, usr.UsrInfo.UsrCad_Usr)
            command.Add(_Usuarios.Parameters.DataCad_usr, usr.UsrInfo.DataCad_usr)
            command.Add(UAUADODBUtil.CriaADODBAParameter("@LoginOrigem_usr", System.Data.SqlDbType.VarChar, 8), usr.LoginUsrOrigem)

            ' Criar alcada para  o(s) usuário(s) que não possui;
            sql.Append("Insert into Alcada (empresa_alc, login_alc, tipo_alc, valor_alc, usrCad_alc, dtCad_alc, tipoValor_alc, obra_alc) ")
            sql.Append("Select empresa_alc, " & _Usuarios.Parameters.Login_usr.Name & " as login, tipo_alc, valor_alc, " & _Usuarios.Parameters.UsrCad_Usr.Name & ", " &
                            _Usuarios.Parameters.DataCad_usr.Name & ", tipoValor_alc, obra_alc ")
            sql.Append("From Alcada Where login_alc = @LoginOrigem_usr ")
            ' Here the target login is written into the text with doubled quotes instead of being
            ' bound like the other values.
            sql.Append("and not exists (select * from alcada Alc where Alc.login_alc = '" & Replace(usr.UsrInfo.Login_usr, "'", "''") & "' ")
            sql.Append("and Alc.Empresa_alc = Alcada.empresa_alc and Alc.tipo_alc = Alcada.tipo_alc)")

            Call (New Alcada).ExecuteSql(sql.ToString, command, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Saves by the natural key: company, login, type and obra. An existing row receives the
    ''' incoming data under its own Num_alc; otherwise a new row is inserted.
    ''' </summary>
    Public Function GravarAlcada(oInfoAlcada As AlcadaInfo) As ResultadoExecucao

        Dim oRepositorio As New Alcada
        Dim oResultado As New ResultadoExecucao
        Try
            oResultado.Sucesso = False
            ' Fields whose text is empty stop the save without an exception, returning Sucesso
            ' False.
            If String.IsNullOrEmpty(oInfoAlcada.Empresa_alc.ToString) Or _
                String.IsNullOrEmpty(oInfoAlcada.Tipo_alc.ToString) Or String.IsNullOrEmpty(oInfoAlcada.Login_alc.ToString) Then
                Return oResultado
            End If

            oRepositorio = Me.ConsultarAlcadaPorChave(oInfoAlcada.Empresa_alc, oInfoAlcada.Login_alc, oInfoAlcada.Tipo_alc, oInfoAlcada.Obra_alc)

            If oRepositorio.RowCount > 0 Then
                ' Copying Num_alc from the found row makes Alter target that row, whatever number
                ' the caller set.
                oInfoAlcada.Num_alc = oRepositorio.Num_alc
                oRepositorio.Alter(oInfoAlcada)
            Else
                oRepositorio.Insert(oInfoAlcada)
            End If
            oResultado.Sucesso = True
            Return oResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the row for the natural key. Unlike the query methods above, these filter values are
    ''' not pre-quoted. An empty obra matches only the company-wide row.
    ''' </summary>
    Public Function ConsultarAlcadaPorChave(ByVal empresa As Integer, ByVal login As String, ByVal tipo As Integer, ByVal obra As String) As Alcada
        Dim oRepositorio As New Alcada
        Try
            oRepositorio.Where.Empresa_alc.Value = empresa
            oRepositorio.Where.Tipo_alc.Value = tipo
            oRepositorio.Where.Login_alc.Value = login
            If Not String.IsNullOrEmpty(obra) Then
                oRepositorio.Where.Obra_alc.Value = obra
            Else
                oRepositorio.Where.Obra_alc.Operator = WhereParameter.Operand.IS_NULL
                oRepositorio.Where.Obra_alc.Value = WhereParameter.Operand.IS_NULL
            End If

            oRepositorio.Query.Load("AND")
            Return oRepositorio
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes the row found by the natural key, passing its loaded data to Delete. Sucesso becomes
    ''' True once Delete returns without throwing.
    ''' </summary>
    Public Function ExcluirAlcadaPorChave(ByVal empresa As Integer, ByVal login As String, ByVal tipo As Integer, ByVal obra As String) As ResultadoExecucao
        Dim oRepositorio As New Alcada
        Dim oResultado As New ResultadoExecucao
        Try
            oResultado.Sucesso = False

            oRepositorio.Delete(ConsultarAlcadaPorChave(empresa, login, tipo, obra).GetInfoData)

            oResultado.Sucesso = True

            Return oResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub InserirHistAlcada(ByVal oInfoHistAlcada As HistAlcadaInfo)
        Dim oRepositorio As New HistAlcada
        Try
            oRepositorio.Insert(oInfoHistAlcada)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the history of one limit, newest first by Num_halc, restricted to seven columns. An
    ''' empty obra selects the history of the company-wide limit.
    ''' </summary>
    Public Function ConsultarHistoricoDaAlcada(ByVal codigoEmpresa As Integer, ByVal obra As String, ByVal loginUsuario As String, ByVal tipoAlcada As String) As Recordset
        Dim objRepositorio As New HistAlcada
        Try
            With objRepositorio
                .Query.AddResultColumn("Empresa_halc")
                .Query.AddResultColumn("Login_halc")
                .Query.AddResultColumn("Tipo_halc")
                .Query.AddResultColumn("Valor_halc")
                .Query.AddResultColumn("UsrAlt_halc")
                .Query.AddResultColumn("DtAlt_halc")
                .Query.AddResultColumn("TipoValor_halc")

                .Where.Empresa_halc.Value = codigoEmpresa
                .Where.Login_halc.Value = loginUsuario
                .Where.Tipo_halc.Value = tipoAlcada
                If Not String.IsNullOrEmpty(obra) Then
                    .Where.Obra_halc.Value = obra
                Else
                    .Where.Obra_halc.Operator = WhereParameter.Operand.IS_NULL
                    .Where.Obra_halc.Value = WhereParameter.Operand.IS_NULL
                End If
                .Query.AddOrderBy(_HistAlcada.ColumnNames.Num_halc, WhereParameter.Dir.DESC)


                .Query.Load("AND")
                Return objRepositorio.DefaultView()
            End With
        Catch ex As Exception
            Throw
        Finally
            ' Clearing the local reference does not affect the recordset already returned to the
            ' caller.
            If Not objRepositorio Is Nothing Then
                objRepositorio = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Exclui o registro na tabela HistAlcada
    ''' do grupo de empresas permitidas ao login a ser alterado
    ''' </summary>
    Private Sub ExcluirHistAlcada(ByVal usr As Usuario.Usuario)
        Dim sql = New StringBuilder
        Dim command = New ListDictionary
        Try
            command.Add(_Usuarios.Parameters.Login_usr, usr.UsrInfo.Login_usr)
            command.Add(UAUADODBUtil.CriaADODBAParameter("@LoginOrigem_usr", System.Data.SqlDbType.VarChar, 8), usr.LoginUsrOrigem)

            ' Uses the same company/type criterion as ExcluirAlcada, so history is removed for
            ' exactly the limit types the target is about to lose.
            sql.Append("Delete From HistAlcada WHERE login_halc = " & _Usuarios.Parameters.Login_usr.Name & " ")
            sql.Append("and not exists (select empresa_alc from alcada Alc where Alc.login_alc = @LoginOrigem_usr ")
            sql.Append("and Alc.Empresa_alc = HistAlcada.empresa_halc and Alc.tipo_alc = HistAlcada.tipo_halc) ")

            Call (New HistAlcada).ExecuteSql(sql.ToString, command, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Saves a history row keyed by its history number and its limit number: it alters the row if
    ''' one exists, otherwise it inserts.
    ''' </summary>
    Public Function GravarHistoricoAlcada(oInfoHistAlcada As HistAlcadaInfo) As ResultadoExecucao

        Dim oRepositorio As New HistAlcada
        Dim oResultado As New ResultadoExecucao

        Try
            oResultado.Sucesso = False

            oRepositorio = Me.ConsultarHistoricoAlcadaPorChave(oInfoHistAlcada.Num_halc, oInfoHistAlcada.NumAlc_halc)

            If oRepositorio.RowCount > 0 Then
                oRepositorio.Alter(oInfoHistAlcada)
            Else
                oRepositorio.Insert(oInfoHistAlcada)
            End If

            oResultado.Sucesso = True

            Return oResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This method takes the history number first, but LoadByPrimaryKey receives the limit number
    ''' first. ExcluirHistAlcadaPorChave passes its arguments in the same swapped order.
    ''' </summary>
    Public Function ConsultarHistoricoAlcadaPorChave(ByVal numHistAlcada As Integer, ByVal numeroAlcada As Integer) As HistAlcada
        Dim oRepositorio As New HistAlcada
        Try
            oRepositorio.LoadByPrimaryKey(numeroAlcada, numHistAlcada)
            Return oRepositorio
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ExcluirHistAlcadaPorChave(ByVal numHistAlcada As Integer, ByVal numeroAlcada As Integer) As ResultadoExecucao
        Dim oRepositorio As New HistAlcada
        Dim oResultado As New ResultadoExecucao
        Try
            oResultado.Sucesso = False

            oRepositorio.Delete(numeroAlcada, numHistAlcada)

            oResultado.Sucesso = True

            Return oResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes every history row of one limit, identified by company, login, type and obra, where
    ''' an empty obra means the company-wide limit. The SQL has its values written into the text,
    ''' with quotes doubled.
    ''' </summary>
    Public Sub ExcluirTodoHistAlcada(empresa As Integer, login As String, tipo As Integer, obra As String)
        Dim sql As New StringBuilder
        Dim repositorio As New HistAlcada
        Try
            With sql
                .Append(" DELETE FROM HistAlcada")
                .Append(" WHERE empresa_halc = " & empresa)
                .Append("    AND login_halc = '" & Replace(login, "'", "''") & "'")
                .Append("    AND tipo_halc = " & tipo)
                If Not String.IsNullOrEmpty(obra) Then
                    .Append("    AND obra_halc = '" & Replace(obra, "'", "''") & "'")
                Else
                    .Append("    AND obra_halc IS NULL")
                End If
            End With

            repositorio.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "DUPLICAR ALÇADA"
    ''' <summary>
    ''' Copies every limit of the origin login(s) in one company and obra to destinations. Targets
    ''' are either the company-wide rows in each company of EmpresasDestino or the obra rows for
    ''' each "company|obra" entry in empresasObrasDestino, which wins when not empty.
    ''' atualizarDestino decides whether existing destination limits with a different value or kind
    ''' are overwritten.
    ''' </summary>
    Public Function DuplicarAlcadas(usuariosOrigem As String, empresaOrigem As Integer, obraOrigem As String, usuariosDestino As String, EmpresasDestino As String, empresasObrasDestino As String, usuarioCad As String, atualizarDestino As Boolean) As Boolean
        Try
            Dim alcadas As New Alcada
            Dim alcadaDuplicar As New AlcadaInfo
            Dim alcadasUsr As New Alcada
            Dim objGerUsuarios As New GerUsuarios
            Dim usuarioUnico As Boolean = False

            ' True when usuariosOrigem contains a comma. Each record then goes to its own login at
            ' the destinations; otherwise each record goes to every login in usuariosDestino.
            usuarioUnico = usuariosOrigem.Contains(",")
            alcadas = Me.ConsultaAlcadaPorUsuarioEmpresaObraTipo(empresaOrigem, usuariosOrigem, obraOrigem, EnumTipoAlcada.Todos)

            While Not alcadas.DefaultView.EOF
                ' The same AlcadaInfo is handed to each destination call for this record. The
                ' helpers change its company, obra and login when they insert, so it carries the
                ' previous destination's values into the next call.
                alcadaDuplicar = alcadas.GetInfoData
                If usuarioUnico Then
                    If Not String.IsNullOrEmpty(empresasObrasDestino) Then
                        Me.DuplicarAcaldaParaObras(alcadaDuplicar, empresasObrasDestino, alcadaDuplicar.Login_alc, usuarioCad, atualizarDestino)
                    Else
                        Me.DuplicarAcadaParaEmpresas(alcadaDuplicar, EmpresasDestino, alcadaDuplicar.Login_alc, usuarioCad, atualizarDestino)
                    End If
                Else
                    ' Destination logins come from a plain comma split; the helpers strip single
                    ' quotes from each one.
                    For Each usuarioDest As String In usuariosDestino.Split(",")
                        If Not String.IsNullOrEmpty(empresasObrasDestino) Then
                            Me.DuplicarAcaldaParaObras(alcadaDuplicar, empresasObrasDestino, usuarioDest, usuarioCad, atualizarDestino)
                        Else
                            Me.DuplicarAcadaParaEmpresas(alcadaDuplicar, EmpresasDestino, usuarioDest, usuarioCad, atualizarDestino)
                        End If
                    Next
                End If
                alcadas.MoveNext()
            End While

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For each "company|obra" entry, inserts the limit for the destination login when the login
    ''' has no limit of this type there. When atualizarDestino is True, it instead overwrites a
    ''' differing value or kind and records history through AlterarValorAlcada. Entries for which
    ''' the login lacks permission on the obra are skipped.
    ''' </summary>
    Private Sub DuplicarAcaldaParaObras(alcadaDuplicar As AlcadaInfo, empresasObrasDestino As String, usuarioDest As String,
        usuarioCad As String, atualizarDestino As Boolean)
        Try
            Dim objGerUsuarios As New GerUsuarios
            Dim usrEmp As String = String.Empty
            Dim alcadasUsr As New Alcada
            Dim empObrasDestino As String() = empresasObrasDestino.Split(",")
            Dim hist As AlcadaInfo
            Dim histInfo As HistAlcadaInfo
            Dim tipoValor As String
            If String.IsNullOrEmpty(usuarioDest) Then
                usuarioDest = alcadaDuplicar.Login_alc
            End If
            ' Quotes are removed so that a login passed quoted, as MontarListaLogins accepts,
            ' matches stored logins and permission checks.
            usuarioDest = usuarioDest.Replace("'", "")
            For count As Integer = 0 To UBound(empObrasDestino)
                ' usrEmp remembers the last user/entry pair that passed the permission check, and
                ' OrElse skips the permission call when the cache matches, which helps only for
                ' consecutive repeats. An entry without "|" makes the (1) index throw.
                If usrEmp = usuarioDest & "|" & empObrasDestino(count) OrElse _
                    objGerUsuarios.UsuarioTemPermObra(usuarioDest, empObrasDestino(count).Split("|")(0), (empObrasDestino(count).Split("|")(1))) Then
                    usrEmp = usuarioDest & "|" & empObrasDestino(count)
                    'verificar se existe alçada para este usuário e empresa/obra, se não existir cadastra, se existir atualzia
                    alcadasUsr = Me.ConsultaAlcadaPorUsuarioEmpresaObraTipo(empObrasDestino(count).Split("|")(0), usuarioDest, empObrasDestino(count).Split("|")(1), alcadaDuplicar.Tipo_alc)
                    ' No row of this type exists for that company and obra, so a copy retargeted
                    ' to the destination is inserted.
                    If alcadasUsr.RowCount = 0 Then
                        alcadaDuplicar.Empresa_alc = CType(empObrasDestino(count).Split("|")(0), Int16)
                        alcadaDuplicar.Obra_alc = empObrasDestino(count).Split("|")(1)
                        alcadaDuplicar.Login_alc = usuarioDest
                        alcadaDuplicar.DtCad_alc = Date.Today
                        alcadaDuplicar.UsrCad_alc = usuarioCad
                        alcadasUsr.Insert(alcadaDuplicar)
                    Else
                        If atualizarDestino Then
                            ' A NULL value kind on the source becomes an empty string for the
                            ' comparison and is written back as NULL below.
                            If alcadaDuplicar.IsColumnNull(alcadaDuplicar.ColumnNames.TipoValor_alc) Then
                                tipoValor = String.Empty
                            Else
                                tipoValor = alcadaDuplicar.TipoValor_alc
                            End If
                            ' Values are compared as decimals and kinds as strings, with NULL
                            ' reading as an empty string on both sides. Only a real difference
                            ' triggers an update and a history row. Example: destination 500 and
                            ' source 500 with both kinds NULL leaves the row untouched.
                            If (MetodosGerais.Dec(alcadasUsr.Valor_alc) <> MetodosGerais.Dec(alcadaDuplicar.Valor_alc)) Or
                                (alcadasUsr.GetColumn("TipoValor_alc") & "" <> tipoValor) Then
                                ' The snapshot is taken before the row data is changed, so the
                                ' history holds the old value and kind.
                                histInfo = MontarDadosHistorico(alcadasUsr)

                                hist = New AlcadaInfo
                                hist = alcadasUsr.GetInfoData

                                hist.Valor_alc = MetodosGerais.Dec(alcadaDuplicar.Valor_alc)

                                If String.IsNullOrEmpty(tipoValor) Then
                                    hist.SetColumnNull(hist.ColumnNames.TipoValor_alc)
                                Else
                                    hist.TipoValor_alc = alcadaDuplicar.TipoValor_alc
                                End If

                                hist.UsrCad_alc = usuarioCad
                                hist.DtCad_alc = Date.Today

                                ' AlterarValorAlcada numbers and inserts the snapshot in the same
                                ' transaction as the update.
                                AlterarValorAlcada(hist, histInfo)
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a history row from the limit's current state. The row's registering user and date
    ''' become the alteration user and date, a blank obra is stored as NULL, and a blank value kind
    ''' is left unset.
    ''' </summary>
    Private Function MontarDadosHistorico(ByVal alcadaUsuario As Alcada) As HistAlcadaInfo
        Try
            Dim histAlcadaInfo As New HistAlcadaInfo

            histAlcadaInfo.NumAlc_halc = alcadaUsuario.Num_alc
            histAlcadaInfo.Empresa_halc = alcadaUsuario.Empresa_alc
            histAlcadaInfo.Login_halc = alcadaUsuario.Login_alc
            histAlcadaInfo.Tipo_halc = alcadaUsuario.Tipo_alc
            histAlcadaInfo.UsrAlt_halc = alcadaUsuario.UsrCad_alc
            histAlcadaInfo.DtAlt_halc = alcadaUsuario.DtCad_alc
            histAlcadaInfo.Valor_halc = alcadaUsuario.Valor_alc
            ' Concatenating with "" turns a NULL column into an empty string, so DBNull needs no
            ' separate test.
            If alcadaUsuario.GetColumn("Obra_alc") & "" <> "" Then
                histAlcadaInfo.Obra_halc = alcadaUsuario.Obra_alc
            Else
                histAlcadaInfo.SetColumnNull(histAlcadaInfo.ColumnNames.Obra_halc)
            End If
            If alcadaUsuario.GetColumn("TipoValor_alc") & "" <> "" Then
                histAlcadaInfo.TipoValor_halc = alcadaUsuario.TipoValor_alc
            End If
            ' AlterarValorAlcada overwrites Num_halc with a generated number before inserting.
            histAlcadaInfo.Num_halc = 0

            Return histAlcadaInfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Company-wide counterpart of DuplicarAcaldaParaObras. Permission is checked per company, only
    ''' the destination's company-wide row is looked up, and inserted copies get a NULL obra
    ''' whatever the source row had.
    ''' </summary>
    Private Sub DuplicarAcadaParaEmpresas(alcadaDuplicar As AlcadaInfo, empresasDestino As String, usuarioDest As String,
    usuarioCad As String, atualizarDestino As Boolean)
        Try
            Dim objGerUsuarios As New GerUsuarios
            Dim usrEmp As String = String.Empty
            Dim alcadasUsr As New Alcada
            Dim empDestino As String() = empresasDestino.Split(",")
            Dim hist As AlcadaInfo
            Dim histInfo As HistAlcadaInfo
            Dim tipoValor As String

            If String.IsNullOrEmpty(usuarioDest) Then
                usuarioDest = alcadaDuplicar.Login_alc
            End If
            usuarioDest = usuarioDest.Replace("'", "")
            For count As Integer = 0 To UBound(empDestino)
                ' Same single-entry cache as in the obra variant, keyed by user and company code.
                If usrEmp = usuarioDest & "|" & empDestino(count) OrElse _
                 objGerUsuarios.UsuarioTemPermEmpresa(usuarioDest, empDestino(count)) Then
                    usrEmp = usuarioDest & "|" & empDestino(count)
                    'verificar se existe alçada para este usuário e empresa, se não existir cadastra, se existir atualzia
                    alcadasUsr = Me.ConsultaAlcadaPorUsuarioEmpresaObraTipo(empDestino(count), usuarioDest, String.Empty, alcadaDuplicar.Tipo_alc)
                    If alcadasUsr.RowCount = 0 Then
                        ' CType to Int16 throws for a company entry that is not a number in Int16
                        ' range.
                        alcadaDuplicar.Empresa_alc = CType(empDestino(count), Int16)
                        alcadaDuplicar.SetColumnNull(alcadaDuplicar.ColumnNames.Obra_alc)
                        alcadaDuplicar.Login_alc = usuarioDest
                        alcadaDuplicar.DtCad_alc = Date.Today
                        alcadaDuplicar.UsrCad_alc = usuarioCad
                        alcadasUsr.Insert(alcadaDuplicar)
                    Else
                        If atualizarDestino Then
                            If alcadaDuplicar.IsColumnNull(alcadaDuplicar.ColumnNames.TipoValor_alc) Then
                                tipoValor = String.Empty
                            Else
                                tipoValor = alcadaDuplicar.TipoValor_alc
                            End If
                            ' Same change test as in the obra variant: decimal values and string
                            ' kinds, NULL read as empty.
                            If (MetodosGerais.Dec(alcadasUsr.Valor_alc) <> MetodosGerais.Dec(alcadaDuplicar.Valor_alc)) Or _
                                 (alcadasUsr.GetColumn("TipoValor_alc") & "" <> tipoValor) Then
                                histInfo = MontarDadosHistorico(alcadasUsr)

                                hist = New AlcadaInfo
                                hist = alcadasUsr.GetInfoData

                                hist.Valor_alc = MetodosGerais.Dec(alcadaDuplicar.Valor_alc)

                                If String.IsNullOrEmpty(tipoValor) Then
                                    hist.SetColumnNull(hist.ColumnNames.TipoValor_alc)
                                Else
                                    hist.TipoValor_alc = alcadaDuplicar.TipoValor_alc
                                End If

                                hist.UsrCad_alc = usuarioCad
                                hist.DtCad_alc = Date.Today
                                AlterarValorAlcada(hist, histInfo)
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies each source limit to every (company, user) pair in usuariosDestino, setting login,
    ''' company, registering user and time. A type the destination already has in that company, in
    ''' any obra, is left untouched, so existing values are never overwritten. Everything runs in
    ''' one transaction that is rolled back and rethrown on any failure.
    ''' </summary>
    Public Function DuplicaAlcadasEntreUsuarios(usuarioLogado As String, alcadas As UAU.Repositorio.Alcada, usuariosDestino As ObrUsr) As Boolean
        Dim transaction As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try
            If usuariosDestino Is Nothing Then Throw New ExceptionValidacaoUAU("Não será possível duplicar alçadas pois não foi informado usuários de destino válidos")
            If alcadas Is Nothing Then Throw New ExceptionValidacaoUAU("Não será possível duplicar alçadas pois não foi informada alçadas válidas")

            ' Both recordsets are rewound before looping because callers may pass them positioned
            ' anywhere. The source is rewound again for each destination.
            If usuariosDestino.RowCount > 0 Then usuariosDestino.DefaultView.MoveFirst()

            transaction.BeginTransaction()

            While Not usuariosDestino.DefaultView.EOF
                Dim infoUsuarioDestino As ObrUsrInfo = usuariosDestino.GetInfoData
                ' The destination's limits are loaded once per user and not reloaded after
                ' inserts, so two source rows of the same type are both inserted.
                Dim alcadasDestino As Alcada = Me.ConsultaAlcadaPorUsuarioEmpresaTipo(infoUsuarioDestino.Emp_uo, infoUsuarioDestino.Usr_uo, EnumTipoAlcada.Todos)

                'Percorre todas as alçadas
                If alcadas.RowCount > 0 Then alcadas.DefaultView.MoveFirst()
                While Not alcadas.DefaultView.EOF
                    Dim infoAlca As AlcadaInfo = alcadas.GetInfoData
                    ' Filtering the view by type tells whether the destination already has this
                    ' type. The filter is cleared afterwards so that the next source row sees
                    ' every row.
                    alcadasDestino.DefaultView.Filter = "Tipo_alc = " & infoAlca.Tipo_alc.ToString
                    If alcadasDestino.DefaultView.RecordCount <= 0 Then
                        With infoAlca
                            ' Obra_alc is kept from the source row, so obra-specific source limits
                            ' stay obra-specific at the destination.
                            .Login_alc = infoUsuarioDestino.Usr_uo
                            .Empresa_alc = infoUsuarioDestino.Emp_uo
                            .UsrCad_alc = usuarioLogado
                            .DtCad_alc = Date.Now
                        End With
                        alcadas.Insert(infoAlca)
                    End If
                    alcadasDestino.DefaultView.Filter = ""
                    alcadas.MoveNext()
                End While

                usuariosDestino.MoveNext()
            End While

            transaction.CommitTransaction()
            Return True
        Catch ex As Exception
            transaction.RollbackTransaction()
            Throw
        End Try

    End Function

    ''' <summary>
    ''' For each origin user/company pair, builds an in-memory list pairing that user with every
    ''' destination company (empty Obr_uo and Quem_uo). It passes that list, together with the
    ''' origin's limits, to DuplicaAlcadasEntreUsuarios. The outer transaction is opened first on
    ''' the same per-thread manager, so the inner Begin/Commit run within it, and any failure rolls
    ''' back at both levels before the exception propagates.
    ''' </summary>
    Public Function DuplicaAlcadasEntreEmpresas(usuarioLogado As String, usuariosOrigem As ObrUsr, empresasDestino As UAU.Repositorio.Empresas) As Boolean
        Dim transaction As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Try
            If usuariosOrigem Is Nothing Then Throw New ExceptionValidacaoUAU("Não será possível duplicar alçadas pois não foi informado usuários de origem válidos")
            If empresasDestino Is Nothing Then Throw New ExceptionValidacaoUAU("Não será possível duplicar alçadas pois não foi informada empresas de destino válidas")

            transaction.BeginTransaction()
            If usuariosOrigem.RowCount > 0 Then usuariosOrigem.DefaultView.MoveFirst()

            'percorre todos os usuários origem
            While Not usuariosOrigem.DefaultView.EOF
                Dim infoUsuarioOrigem As ObrUsrInfo = usuariosOrigem.GetInfoData
                Dim alcadasOrigem As Alcada = Me.ConsultaAlcadaPorUsuarioEmpresaTipo(infoUsuarioOrigem.Emp_uo, infoUsuarioOrigem.Usr_uo, EnumTipoAlcada.Todos)

                Dim usuariosDestino As New ObrUsr

                ' The company list is rewound for each origin user, so every user is paired with
                ' every company.
                If empresasDestino.RowCount > 0 Then empresasDestino.DefaultView.MoveFirst()
                'Percorre  todas as empresas
                While Not empresasDestino.DefaultView.EOF
                    Dim infoEmp As EmpresasInfo = empresasDestino.GetInfoData
                    Dim infoNovoUsuario As New ObrUsrInfo
                    With infoNovoUsuario
                        .Emp_uo = infoEmp.Codigo_emp
                        .Usr_uo = infoUsuarioOrigem.Usr_uo
                        .Obr_uo = ""
                        .Quem_uo = ""
                    End With
                    usuariosDestino.AddNew(infoNovoUsuario)
                    empresasDestino.MoveNext()
                End While

                ' DuplicaAlcadasEntreUsuarios returns True or throws, so this exception is raised
                ' only if it returns False.
                If Not Me.DuplicaAlcadasEntreUsuarios(usuarioLogado, alcadasOrigem, usuariosDestino) Then Throw New ExceptionValidacaoUAU("Falha na Duplicação do Usuário - Empresa: " & infoUsuarioOrigem.Usr_uo.ToString & " - " & infoUsuarioOrigem.Emp_uo.ToString)
                usuariosOrigem.MoveNext()
            End While

            transaction.CommitTransaction()
            Return True
        Catch ex As Exception
            transaction.RollbackTransaction()
            Throw
        End Try

    End Function

#End Region

#Region "IDisposable Support"
    ''' <summary>
    ''' Records that Dispose ran. The class holds no resources, and disposing only sets this flag.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Calling Dispose more than once is harmless because it only sets the flag.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region
End Class
