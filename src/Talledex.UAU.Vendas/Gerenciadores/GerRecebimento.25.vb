' Validates and records cash-entry data for card and financial-control receipts, checking both the
' sale-side tables (RecebePgto, RecebePgtoCartao, RecebePgtoDiv, VendasRecebidas) and the
' proposal-side tables (PropostaRecebePgto and related). ValidarDadosControleFinanceiro collects
' every validation failure for an entry or exit posting into one result. The lookup methods build
' SQL text and run it through a repository object's ExecuteSql, mostly combining a sale branch and
' a proposal branch with UNION or UNION ALL so either source can answer. The methods share no
' state: each one creates its own repository and builder, and any exception is rethrown unchanged
' to the caller.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Vendas.Enumeradores
Imports System.Text
Imports Talledex.UAU.Injector
Imports UAUADODB


Namespace Gerenciadores

    Partial Public Class GerRecebimento

        '********************************************************************************************************************************
        ' Nome: ValidarDadosControleFinanceiro
        ' '--------------------------------------------------------------------------------------------------------------------------------
        ' Parâmetros:
        ' Empresa short
        ' Obra    string
        ' Login   string
        ' Banco   integer
        ' Conta   string
        ' Data    date
        ' MesPL   datetime
        ' valorTaxa double
        ' codCateg string
        ' Cap      string
        ' TipoControle EnumeradoresVenda.EntradaSaida
        '
        ' Retorno: True/False
        '
        ' '********************************************************************************************************************************

        Public Function ValidarDadosControleFinanceiro(ByVal Empresa As Short, ByVal Obra As String,
                                                        ByVal Login As String, ByVal Banco As Integer,
                                                        ByVal Conta As String, ByVal Data As Date,
                                                        ByVal MesPL As DateTime, ByVal dblValortaxa As Double,
                                                        ByVal codCateg As String, ByVal Cap As String,
                                                        ByVal tipoControle As EnumeradoresVenda.EntradaSaida) As Comp.ResultadoExecucao

            Dim oGerUsuarios As New GerUsuarios
            Dim oGerCCorrente As New GerCCorrente
            Dim oCCorrente As New CCorrente
            Dim oGerFechamFis As New GerFechamFiscal
            Dim oGerPermissao As New GerPermissoes
            ' oResult gathers every validation message for the caller, while oResultFech is reused
            ' to hold the result of each delegated check (closing, disbursement, approval limit)
            ' before its message is copied across.
            Dim oResult As New Comp.ResultadoExecucao
            Dim oResultFech As New Comp.ResultadoExecucao
            Dim oGerCategoria As New GerCategorias
            Dim oCAP As New UAU.Repositorio.CAP
            Dim oCatDeTipoMov As New CategoriasDeTipoDeMovimentacao
            Dim oGerAlcada As New GerAlcada
            Dim oGerObras As New GerObras
            Dim oGerConfigUau As New UAU.Comp.GerConfiguracoesUAU
            Dim oConfigEmp As New UAU.Repositorio.ConfigEmpresas
            Dim oBancoContaUsuario As New BancoContaUsuarios

            Try
                ' Success starts as True and is only reset at the end, so every check below runs
                ' and the caller receives all the problems at once rather than only the first.
                oResult.Sucesso = True

                If Not IsDate(Data) Then
                    oResult.AddMensagem("A data:" & Data & " não é válida")
                End If

                ' The query result's DefaultView is cast to an ADODB recordset, and EOF means no
                ' row came back, so the account is not registered for this company and bank.
                If CType(oGerCCorrente.ConsultarCCorrentePorChave(Conta, Empresa, Banco).DefaultView, UAUADODB.RecordsetClass).EOF Then
                    oResult.AddMensagem("A conta " & Conta & " Do banco " & Banco & " não está cadastrada para a empresa " & Empresa & ".")
                End If

                ' This active-account query runs independently of the registration check above, so
                ' an unknown account can produce both messages.
                If CType(oGerCCorrente.ConsultarCCorrenteAtivaPorChave(Conta, Empresa, Banco).DefaultView, UAUADODB.RecordsetClass).EOF Then
                    oResult.AddMensagem("A conta " & Conta & " está inativa.")
                End If

                If Not CType(oGerCCorrente.PermissaoBancoContaUsuario(Login, Empresa, Banco, Conta).DefaultView, UAUADODB.RecordsetClass).EOF Then
                    oResult.AddMensagem("Usuário não possui permissão na conta " & Conta & " do banco " & Banco & "")
                End If

                ' Asks the fiscal-closing manager whether the cash or accounting period for this
                ' bank and account is closed, using the entries/exits origin. Data is passed as
                ' both date arguments, and a failed result's message is copied into oResult.
                oResultFech = oGerFechamFis.FechouCaixaContabil(Data, _
                                                ORigem.EntradasSaidas, _
                                                Empresa, Data, 0, Banco, Conta, True)
                If oResultFech.Sucesso = False Then
                    oResult.AddMensagem(oResultFech.Mensagem)
                End If

                ' Zero and negative amounts are rejected. For example, 0 adds the message and 0.01
                ' passes.
                If dblValortaxa <= 0 Then
                    oResult.AddMensagem("O valor do lançamento deve ser maior que 0.")
                End If

                ' The CAP code must be found among active records (EnumStatus.Ativos). A missing
                ' code and an inactive one give the same message.
                If CType(oGerCategoria.ConsultarCAP(Cap, 0, EnumStatus.Ativos).DefaultView, UAUADODB.RecordsetClass).EOF Then
                    oResult.AddMensagem("O CAP " & Cap & " não está cadastrado ou não está ativo.")
                End If

                If CType(oGerCategoria.ConsultarCategContFinanPorCod(codCateg).DefaultView, UAUADODB.RecordsetClass).EOF Then
                    oResult.AddMensagem("A categoria de controle financeiro " & codCateg & " não está cadastrada ou não está ativa")
                End If

                'Se for saída é validado se existe desembolso e a alçada
                If tipoControle = EnumeradoresVenda.EntradaSaida.Saida Then
                    ' Runs only for exits. It checks the work's disbursement for this date and
                    ' amount, then the user's approval limit. Both results reuse oResultFech, so
                    ' each message is copied before the variable is overwritten.
                    oResultFech = oGerObras.VerificaDesembolsoObra(Empresa, Obra, Data, dblValortaxa)

                    If oResultFech.Sucesso = False Then
                        oResult.AddMensagem(oResultFech.Mensagem)
                    End If

                    ' Checks the login's approval limit for the amount under the
                    ' financial-control-exits limit type. The empty strings and the 0 are passed
                    ' as fixed values.
                    oResultFech = oGerAlcada.ValidaAlcadaUsuario(Empresa, Obra, "", "", dblValortaxa, Login, GerAlcada.EnumTipoAlcada.ControleFinanceiroSaidas, 0)

                    If oResultFech.Sucesso = False Then
                        oResult.AddMensagem(oResultFech.Mensagem)
                    End If
                End If

                'Valida Mes Pl
                If Not oGerObras.VerificarPeriodoObra(Empresa, Obra, MesPL) Then
                    ' The PL month is shown as a two-digit month and a four-digit year when it
                    ' falls outside the work's period.
                    oResult.AddMensagem(" O Mês PL " & Format(MesPL, "MM/yyyy") & " está fora do período da obra.")
                End If


                ' Any message added by the checks above makes Mensagem non-empty, which turns the
                ' overall result into a failure.
                If oResult.Mensagem.Length > 0 Then
                    oResult.Sucesso = False
                End If

                Return oResult

            Catch ex As Exception
                ' A bare Throw rethrows the original exception with its stack trace intact.
                Throw
            End Try

        End Function

        'Nome      : VerificaControleFinanceiroLancado
        '
        'Parametros: IN=Código da empresa - Inteiro
        '            IN=Código da Obra - String[8]
        '            IN=Conta da Tarifa - String[15]
        '            IN=Data do Lançamento da Tarifa - String
        '            IN=Valor da Tarifa - String
        '            IN=Número do resumo de venda - String
        '            IN= banco        - Integer
        '            IN= entrada/saída - Byte
        '
        'Retornos: 1 se lançado, 0 se não
        '
        Public Function VerificaControleFinanceiroLancado(ByVal empresa As Integer, ByVal obra As String, ByVal conta As String, ByVal dataAjuste As String, ByVal valor As String, ByVal resumoVenda As String, ByVal banco As Integer, ByVal entsai As Byte) As Byte
            ' Looks for an existing entry/exit posting in EntSaiEmpAplic that matches every key
            ' given, with the sales summary number stored as the document number.
            Dim oEntSaiEmpAplic As New UAU.Repositorio.EntSaiEmpAplic
            Dim sSQL As New System.Text.StringBuilder

            Try
                sSQL.Append(" SELECT * ")
                sSQL.Append(" FROM EntSaiEmpAplic ")
                sSQL.Append(" WHERE" & " " & " EntSaiEmpAplic.Empresa_es = " & empresa)
                sSQL.Append("         AND EntSaiEmpAplic.Banco_es = " & banco)
                ' Single quotes are doubled so that text values stay inside their SQL string
                ' literals. For example, a work code with one apostrophe becomes a literal
                ' containing two.
                sSQL.Append("         AND EntSaiEmpAplic.Obra_es = '" & Replace(obra, "'", "''") & "'")
                sSQL.Append("         AND EntSaiEmpAplic.Conta_es = '" & Replace(conta, "'", "''") & "'")
                ' dataAjuste and valor are concatenated without quotes, so the caller must pass
                ' them already written as SQL literals: a quoted date, and a number using a dot as
                ' the decimal separator.
                sSQL.Append("         AND EntSaiEmpAplic.Data_es = " & dataAjuste)
                sSQL.Append("         AND EntSaiEmpAplic.Valor_es = " & valor)
                sSQL.Append("         AND EntSaiEmpAplic.EntSai_es = " & entsai)
                sSQL.Append("         AND EntSaiEmpAplic.NumDoc_es = '" & Replace(resumoVenda, "'", "''") & "'")

                ' Returns 1 when at least one matching row exists and 0 otherwise. The Byte works
                ' as a flag, not as a count.
                If oEntSaiEmpAplic.ExecuteSql(sSQL.ToString(), Nothing, CommandTypeEnum.adCmdText, 0).EOF Then
                    Return 0
                Else
                    Return 1

                End If

            Catch ex As Exception
                Throw
            End Try

        End Function

        'Nome      : VerificaTarifaOperacaoCadastrada
        '
        'Parâmetros: IN=Número da empresa - Inteiro
        '            IN= número do recebimento.
        '            IN= número de controle.
        '            IN= tipo do recebimento.
        '
        'Retornos: 1 se cadastrada, 0 se não
        '
        Public Function VerificaTarifaOperacaoCadastrada(ByVal empresa As Integer, ByVal numReceb As Integer, ByVal numCont As Integer, ByVal tipo As String) As Byte
            Dim oRecebePgtoCartao As New UAU.Repositorio.RecebePgtoCartao
            Dim sSQL As New System.Text.StringBuilder

            Try

                ' The first branch counts a sale-side card receipt only when it is linked to an
                ' EntSaiEmpAplic posting through all five key columns (entry/exit, number, bank,
                ' account, company).
                sSQL.Append(" Select  RecebePgtoCartao.NumReceb_rpc ")
                sSQL.Append(" From RecebePgtoCartao ")
                sSQL.Append(" INNER Join EntSaiEmpAplic ")
                sSQL.Append("     On  EntSai_es = EntSai_Rpc ")
                sSQL.Append("     And Num_es = NumEs_Rpc ")
                sSQL.Append("     And Banco_es = Banco_rpc ")
                sSQL.Append("     And Conta_es = Conta_rpc ")
                sSQL.Append("     And Empresa_es = Empresa_rpc ")
                sSQL.Append(" WHERE  Empresa_rpc =  " & empresa)
                sSQL.Append("  And NumReceb_rpc =  " & numReceb)
                sSQL.Append("  And Tipo_rpc = '" & Replace(tipo, "'", "''") & "'")
                sSQL.Append("  And NumCont_rpc = " & numCont)

                ' UNION merges in the proposal-side receipts. Duplicate receipt numbers collapse,
                ' which does no harm because only the existence of a row is tested.
                sSQL.Append(" UNION ")

                ' The proposal receipt number is aliased to NumReceb_rpc so that both branches
                ' return the same column.
                sSQL.Append(" SELECT PropostaRecebePgto.NumReceb_prpg AS  NumReceb_rpc  ")
                sSQL.Append(" From PropostaRecebePgtoCartao  ")
                sSQL.Append("INNER Join PropostaRecebePgto ")
                sSQL.Append(" On Num_prpg = PropostaRecebePgtoCartao.NumPrpg_prpc  ")
                sSQL.Append("       INNER Join EntSaiEmpAplic  ")
                sSQL.Append("             On  EntSai_es = PropostaRecebePgtoCartao.EntSai_prpc  ")
                sSQL.Append("             And Num_es         = PropostaRecebePgtoCartao.NumEs_prpc  ")
                sSQL.Append("             And Banco_es       = PropostaRecebePgtoCartao.Banco_prpc ")
                sSQL.Append("             And Conta_es       = PropostaRecebePgtoCartao.Conta_prpc ")
                sSQL.Append("             And Empresa_es     = PropostaRecebePgtoCartao.Empresa_prpc ")
                sSQL.Append(" WHERE  Empresa_prpc =  " & empresa)
                sSQL.Append("  And NumReceb_prpg =  " & numReceb)
                sSQL.Append("  And Tipo_prpg = '" & Replace(tipo, "'", "''") & "'")
                sSQL.Append("  And NumCont_prpg = " & numCont)

                ' Returns 1 if either branch found a fee posting for the receipt, otherwise 0.
                If oRecebePgtoCartao.ExecuteSql(sSQL.ToString(), Nothing, CommandTypeEnum.adCmdText, 0).EOF Then
                    Return 0
                Else
                    Return 1

                End If

            Catch ex As Exception
                Throw
            End Try

        End Function

        '----------------------------------------------------------
        'Nome      : RealizaConciliacao
        'Retornos: 
        'Parâmetros: Empresa, Resumo de venda, Tipo, Controle, Data da conciliação
        '
        '----------------------------------------------------------
        Public Sub RealizaConciliacao(ByVal empresa As Integer, ByVal numResumoVen As String, ByVal tipo As String, ByVal numControle As Integer, ByVal dataConcil As Date)
            Dim oRecebePgto As New UAU.Repositorio.RecebePgto
            Dim sSQL As New System.Text.StringBuilder

            Try

                ' This UPDATE ... FROM join form sets the reconciliation date on every sale-side
                ' RecebePgto row whose card record matches the summary, type, control number and
                ' company. One summary can therefore stamp several receipts at once. Proposal
                ' receipts are not touched here.
                sSQL.Append(" UPDATE RecebePgto ")
                ' The date is written as a quoted month/day/year literal, so any time-of-day part
                ' of dataConcil is dropped.
                sSQL.Append(" SET    DataConciliacao_Rpg = '" & Format(CDate(dataConcil), "MM/dd/yyyy") & "'")
                sSQL.Append(" FROM   RecebePgtoCartao       AS rpc ")
                sSQL.Append("        INNER JOIN RecebePgto AS rp ")
                sSQL.Append("              ON  rp.NumReceb_Rpg = rpc.NumReceb_rpc ")
                sSQL.Append("              AND rp.Tipo_Rpg = rpc.Tipo_rpc ")
                sSQL.Append("              AND rp.NumCont_Rpg = rpc.NumCont_rpc ")
                sSQL.Append("              AND rp.Empresa_rpg = rpc.Empresa_rpc ")
                sSQL.Append(" WHERE  rp.Empresa_rpg = " & empresa)
                sSQL.Append(" AND rpc.Tipo_rpc = '" & Replace(tipo, "'", "''") & "'")
                sSQL.Append(" AND rpc.NumResumoVenda_rpc = '" & Replace(numResumoVen, "'", "''") & "'")
                sSQL.Append(" AND rp.NumCont_Rpg = " & numControle)

                ' The number of affected rows is not checked, so a summary with no matching
                ' receipts finishes silently.
                oRecebePgto.ExecuteSql(sSQL.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)

            Catch ex As Exception
                Throw
            End Try


        End Sub


        'Nome       : BuscaNumVenda
        'Retornos: 
        'Parametros: IN= Número da empresa
        '            OUT= obra
        '            IN= tipo de recebimento 
        '            IN= número do resumo de venda 
        '            IN= número de controle
        '            IN= total de parcelas
        '            IN= número do NSU 
        '          Opcional: IN= número do recebimento.
        '
        Public Function BuscaNumVenda(ByVal empresa As Integer, ByRef obra As String, ByVal tipo As String, ByVal numResumoVen As String, ByVal numControle As Integer, ByVal totalParc As Integer, ByVal numeroNSU As String, Optional ByVal numRecebimento As Integer = 0) As Integer
            Dim oRecebePgtoCartao As New UAU.Repositorio.RecebePgtoCartao
            Dim sSQL As New System.Text.StringBuilder
            Dim rs As New UAUADODB.Recordset

            Try

                ' The sale branch joins the card record to RecebePgtoDiv on company, receipt, type
                ' and control number to reach the sale number and the work code.
                sSQL.Append(" SELECT  [NumVend_Rpd], [NumCont_rpc], [NumReceb_rpc], [Obra_Rpd] ")
                sSQL.Append("    FROM RecebePgtoCartao")
                sSQL.Append("          INNER Join [RecebePgtoDiv] AS [RecebePgtoDiv]")
                sSQL.Append("               On  [RecebePgtoCartao].[Empresa_rpc] = [RecebePgtoDiv].[Empresa_Rpd]")
                sSQL.Append("               And [RecebePgtoCartao].[NumReceb_rpc] = [RecebePgtoDiv].[NumReceb_Rpd]")
                sSQL.Append("               And [RecebePgtoCartao].[Tipo_rpc] = [RecebePgtoDiv].[TipoRpg_Rpd]")
                sSQL.Append("               And [RecebePgtoCartao].[NumCont_rpc] = [RecebePgtoDiv].[NumCont_Rpd]")

                sSQL.Append(" WHERE  [RecebePgtoCartao].[Empresa_rpc] = " & empresa & "")
                sSQL.Append(" And [RecebePgtoCartao].[Tipo_rpc] = '" & Replace(tipo, "'", "''") & "'")
                sSQL.Append(" And [RecebePgtoCartao].[NumResumoVenda_rpc] = '" & Replace(numResumoVen, "'", "''") & "'")
                sSQL.Append(" And [RecebePgtoCartao].[NumCont_rpc] = " & numControle & "")
                sSQL.Append(" And [RecebePgtoCartao].[TotalParcelas_rpc] = " & totalParc & "")
                ' The NSU filter is added only when the text converts to a number greater than
                ' zero, so "0" or "000" leaves it out and "12345" adds it. Text that CDbl cannot
                ' convert raises an exception, which is rethrown.
                If CDbl(numeroNSU) > 0 Then
                    sSQL.Append(" And [RecebePgtoCartao].[NSU_rpc] = '" & numeroNSU & "'")
                End If
                ' The optional receipt number narrows the search to one receipt only when it is
                ' positive. The default 0 searches every receipt.
                If numRecebimento > 0 Then
                    sSQL.Append(" And [RecebePgtoCartao].[NumReceb_rpc] = " & numRecebimento & " ")
                End If

                ' UNION ALL keeps the rows of both branches. The proposal branch reports the
                ' proposal number as NumVend_Rpd and the proposal's work as Obra_Rpd, so callers
                ' get a sale or a proposal number in the same column.
                sSQL.AppendLine(" UNION ALL ")

                sSQL.Append(" SELECT PropostaParcelaRecebida.NumProp_ppr AS NumVend_Rpd ,PropostaRecebePgto.NumCont_prpg AS NumCont_rpc ,PropostaRecebePgto.NumReceb_prpg  AS NumReceb_rpc, PropostaVenda.Obra_pven AS Obra_Rpd ")
                sSQL.Append(" From PropostaRecebePgtoCartao ")
                sSQL.Append("       INNER Join PropostaRecebePgto")
                sSQL.Append("             On  PropostaRecebePgto.Num_prpg = PropostaRecebePgtoCartao.NumPrpg_prpc")
                sSQL.Append("       INNER Join PropostaRecebePgtoDiv ")
                sSQL.Append("             On  PropostaRecebePgtoDiv.NumPrpg_rpd = PropostaRecebePgto.Num_prpg")
                sSQL.Append("       INNER Join PropostaParcelaRecebida ")
                sSQL.Append("             On  PropostaParcelaRecebida.Num_ppr = PropostaRecebePgtoDiv.NumPpr_rpd")
                sSQL.Append("       INNER JOIN PropostaVenda      ")
                sSQL.Append("             ON NumProp_ppr = NumProp_pven ")
                sSQL.Append(" WHERE  Empresa_prpg = " & empresa & " ")
                sSQL.Append(" And Tipo_prpg = '" & Replace(tipo, "'", "''") & "'")
                sSQL.Append(" And NumCont_prpg = " & numControle & "")
                sSQL.Append(" And TotalParcelas_prpc = " & totalParc & "")
                sSQL.Append(" And NumResumoVenda_prpc = '" & Replace(numResumoVen, "'", "''") & "'")

                ' Applies the same NSU and receipt-number rules as the sale branch, so both sides
                ' are filtered alike.
                If CDbl(numeroNSU) > 0 Then
                    sSQL.Append(" And NSU_prpc = '" + numeroNSU + "'")
                End If
                If numRecebimento > 0 Then
                    sSQL.Append(" And NumReceb_prpg = " & numRecebimento & " ")
                End If

                ' Only the first returned row is used. With no ORDER BY, the order of several
                ' matches is up to the database.
                rs = oRecebePgtoCartao.ExecuteSql(sSQL.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)
                If Not rs.EOF Then
                    ' The work code of the matched row is handed back through the ByRef obra
                    ' parameter, and the sale or proposal number is parsed from its text form.
                    obra = rs.Fields("Obra_Rpd").Value
                    Return Integer.Parse(CStr(rs.Fields("NumVend_Rpd").Value))
                Else
                    ' When nothing matches, obra is cleared to an empty string and 0 is returned,
                    ' so callers can treat 0 as not found.
                    obra = String.Empty
                    Return 0
                End If

            Catch ex As Exception
                Throw
            End Try

        End Function

        'Nome       : BuscaDadosRecebePgtoCartao
        'Retornos: RecebePgtoCartao
        'Parametros: IN= Número da empresa
        '            IN= obra
        '            IN= tipo de recebimento 
        '            IN= número do resumo de venda 
        '            IN= número de controle
        '            IN= total de parcelas
        '
        Public Function BuscaDadosRecebePgtoCartao(ByVal empresa As Integer, ByVal obra As String, ByVal tipo As String, ByVal numResumoVen As String, ByVal numControle As Integer, ByVal totalParc As Integer) As UAU.Repositorio.RecebePgtoCartao
            Dim oRecebePgtoCartao As New UAU.Repositorio.RecebePgtoCartao

            Try
                ' Uses the repository's query builder instead of SQL text: an inner join to
                ' RecebePgtoDiv that maps each card column to its matching division column.
                oRecebePgtoCartao.Joins.Add("RecebePgtoDiv", UAU.DAL.JoinParameter.enumJoinType.Inner)
                oRecebePgtoCartao.Joins("RecebePgtoDiv").Empresa_rpc.JoinColumn = "Empresa_Rpd"
                oRecebePgtoCartao.Joins("RecebePgtoDiv").NumReceb_rpc.JoinColumn = "NumReceb_Rpd"
                oRecebePgtoCartao.Joins("RecebePgtoDiv").Tipo_rpc.JoinColumn = "TipoRpg_Rpd"
                oRecebePgtoCartao.Joins("RecebePgtoDiv").NumCont_rpc.JoinColumn = "NumCont_Rpd"

                ' Each filled Where field becomes a condition, and Load("AND") combines them all
                ' with AND before loading the matching rows into the returned object.
                oRecebePgtoCartao.Where.Empresa_rpc.Value = empresa
                oRecebePgtoCartao.Where.Tipo_rpc.Value = tipo
                oRecebePgtoCartao.Where.NumResumoVenda_rpc.Value = numResumoVen
                oRecebePgtoCartao.Where.NumCont_rpc.Value = numControle
                oRecebePgtoCartao.Where.TotalParcelas_rpc.Value = totalParc

                oRecebePgtoCartao.Query.Load("AND")

                Return oRecebePgtoCartao

            Catch ex As Exception
                Throw
            End Try

        End Function

        'Nome       : BuscaCliente
        'Retornos: recordset
        'Parametros: IN= Número da empresa
        '            IN= obra
        '            IN= número da venda 
        '
        Public Function BuscaCliente(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer) As UAUADODB.Recordset
            Dim ovendasRecebidas As New UAU.Repositorio.VendasRecebidas
            Dim sSQL As New System.Text.StringBuilder


            Try
                ' The sale branch finds the customer through VendasRecebidas.Cliente_VRec and
                ' reads the person's code and name.
                sSQL.Append(" SELECT Cod_pes, Nome_pes ")
                sSQL.Append("     From VendasRecebidas ")
                sSQL.Append("            INNER Join [Pessoas] AS [Pessoas]")
                sSQL.Append("                 On  [VendasRecebidas].[Cliente_VRec] = [Pessoas].[Cod_pes]")
                sSQL.Append(" WHERE  [VendasRecebidas].[Empresa_vrec] = " & empresa & "")
                sSQL.Append(" And [VendasRecebidas].[Obra_VRec] = '" & Replace(obra, "'", "''") & "'")
                sSQL.Append(" And [VendasRecebidas].[Num_VRec] = " & numVenda & "")

                ' The proposal branch reaches the person through PropostaVenda and Prospect.
                ' numVenda is compared with the sale number in one branch and the proposal number
                ' in the other, matching the two kinds of number that BuscaNumVenda can return.
                sSQL.Append(" UNION ALL ")
                sSQL.Append(" SELECT pessoas.cod_pes, pessoas.nome_pes")
                sSQL.Append(" FROM   PropostaVenda")
                sSQL.Append("       INNER JOIN Prospect")
                sSQL.Append("            ON  Prospect.Num_ppt = PropostaVenda.NumPptCliente_pven")
                sSQL.Append("       INNER JOIN pessoas")
                sSQL.Append("            ON  pessoas.cod_pes = Prospect.CodPes_ppt")
                sSQL.Append(" WHERE  Empresa_pven = " & empresa & "")
                sSQL.Append(" And Obra_pven = '" & Replace(obra, "'", "''") & "'")
                sSQL.Append(" AND NumProp_pven = " & numVenda & "")

                ' The recordset is returned as it is. The caller must check EOF, and may see a row
                ' from each branch when the same number exists on both sides.
                Return ovendasRecebidas.ExecuteSql(sSQL.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)

            Catch ex As Exception
                Throw
            End Try

        End Function

        'Nome       : VerificaExisteDataConcil
        'Retornos: data da conciliação ou "NULL"
        'Parametros: Empresa, Tipo, Resumo de venda, Controle, Recebimento
        '
        Public Function VerificaExisteDataConcil(ByVal empresa As Integer, ByVal tipo As String, ByVal numResumoVen As String, ByVal numControle As Integer, ByRef numRecebimento As Integer) As String
            Dim oRecebePgto As New UAU.Repositorio.RecebePgto
            Dim sSQL As New System.Text.StringBuilder
            Dim rs As New UAUADODB.Recordset

            Try
                ' Reads the reconciliation date of the sale-side receipt that matches the type,
                ' control number, sales summary and receipt number. numRecebimento is passed ByRef
                ' but is only read here.
                sSQL.Append(" SELECT  [DataConciliacao_Rpg] ")
                sSQL.Append(" FROM RecebePgto ")
                sSQL.Append("       INNER Join [RecebePgtoCartao] AS [RecebePgtoCartao] ")
                sSQL.Append("            On  [RecebePgto].[Empresa_rpg] = [RecebePgtoCartao].[Empresa_rpc]  ")
                sSQL.Append("            And [RecebePgto].[NumReceb_Rpg] = [RecebePgtoCartao].[NumReceb_rpc]")
                sSQL.Append("            And [RecebePgto].[Tipo_Rpg] = [RecebePgtoCartao].[Tipo_rpc]")
                sSQL.Append("            And [RecebePgto].[NumCont_Rpg] = [RecebePgtoCartao].[NumCont_rpc] ")
                sSQL.Append(" WHERE  [RecebePgto].[Empresa_rpg] = " & empresa & "")
                sSQL.Append(" And [RecebePgto].[Tipo_Rpg] = '" & Replace(tipo, "'", "''") & "' ")
                sSQL.Append(" And [RecebePgto].[NumCont_Rpg] = " & numControle & "")
                sSQL.Append(" And NumResumoVenda_rpc = '" & Replace(numResumoVen, "'", "''") & "'")
                sSQL.Append(" And NumReceb_rpc = " & numRecebimento & " ")

                ' The proposal branch aliases its reconciliation date to the sale column name, so
                ' the first row is read the same way whichever branch it came from.
                sSQL.Append(" UNION ALL")
                sSQL.Append(" SELECT PropostaRecebePgto.DataConciliacao_prpg AS DataConciliacao_Rpg ")
                sSQL.Append(" From PropostaRecebePgto")
                sSQL.Append("     INNER Join PropostaRecebePgtoCartao")
                sSQL.Append("         On  PropostaRecebePgtoCartao.NumPrpg_prpc = PropostaRecebePgto.Num_prpg")
                sSQL.Append(" WHERE  Empresa_prpg =" & empresa & "")
                sSQL.Append(" And Tipo_prpg ='" & Replace(tipo, "'", "''") & "'")
                sSQL.Append(" And NumCont_prpg=" & numControle & "")
                sSQL.Append(" And NumResumoVenda_prpc = '" & Replace(numResumoVen, "'", "''") & "'")
                sSQL.Append(" And NumReceb_prpg = '" & numRecebimento & "'")

                rs = oRecebePgto.ExecuteSql(sSQL.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)


                ' Returns the literal text "NULL" both when no receipt matches and when the
                ' matched receipt has no date, so callers cannot tell those two cases apart. A
                ' date found is returned through ToString, so its text follows the current
                ' culture.
                If Not rs.EOF Then
                    If Not IsDBNull(rs.Fields("DataConciliacao_Rpg").Value) Then
                        Return rs.Fields("DataConciliacao_Rpg").Value.ToString
                    Else
                        Return "NULL"
                    End If
                Else
                    Return "NULL"
                End If

            Catch ex As Exception
                Throw
            End Try


        End Function

        '*************************************************************************
        'Nome: GravaDadosProcDeposito
        '
        'Descrição:
        '       Atualiza os dados do depósito na tabela RecebePgto
        '
        'Recebe Parametros
        '   Dados do recebimento (RecebePgtoInfo)
        '
        Public Sub GravaDadosProcDeposito(ByVal oRecebePgtoInfo As UAU.Repositorio.RecebePgtoInfo)
            Dim oRecebePgto As New UAU.Repositorio.RecebePgto
            Dim sSQL As New System.Text.StringBuilder

            Try
                With sSQL
                    ' QuerySource supplies the table name that the repository object maps to.
                    .Append(" UPDATE " & oRecebePgto.QuerySource & " SET ")
                    .Append("BancoDep_Rpg" & " = " & oRecebePgtoInfo.BancoDep_Rpg & ", ")
                    ' The deposit date is written as a quoted month/day/year literal. The bank and
                    ' deposit numbers are concatenated as plain numbers, while the agency and
                    ' account are quoted with apostrophes doubled.
                    .Append("DataDep_Rpg" & " = '" & Format(oRecebePgtoInfo.DataDep_Rpg, "MM/dd/yyyy") & "', ")
                    .Append("AgenciaDep_Rpg" & " = '" & Replace(oRecebePgtoInfo.AgenciaDep_Rpg, "'", "''") & "', ")
                    .Append("ContaDep_Rpg" & " = '" & Replace(oRecebePgtoInfo.ContaDep_Rpg, "'", "''") & "', ")
                    .Append("NumDep_Rpg" & " = " & oRecebePgtoInfo.NumDep_Rpg & ", ")
                    ' Saving the deposit always sets the receipt's status to 1.
                    .Append("Status_Rpg" & " = 1 ")
                    .Append(" WHERE ")
                    ' The row is found by its four key columns: receipt number, type, control
                    ' number and company.
                    .Append("NumReceb_Rpg" & " = " & oRecebePgtoInfo.NumReceb_Rpg & " AND ")
                    .Append("Tipo_Rpg" & " = '" & Replace(oRecebePgtoInfo.Tipo_Rpg, "'", "''") & "' AND ")
                    .Append("NumCont_Rpg" & " = " & oRecebePgtoInfo.NumCont_Rpg & " AND ")
                    .Append("Empresa_rpg" & " = " & oRecebePgtoInfo.Empresa_rpg & " AND ")
                    ' The update applies only when the stored status differs from the Status_Rpg
                    ' carried in the info object. For example, an info object with Status_Rpg = 1
                    ' leaves rows that are already at status 1 unchanged.
                    .Append("Status_Rpg" & " <> " & oRecebePgtoInfo.Status_Rpg)
                End With

                ' Executes the update without checking the affected-row count, so a receipt that
                ' is missing or excluded by the status filter is skipped silently.
                oRecebePgto.ExecuteSql(sSQL.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)

            Catch ex As Exception
                Throw
            End Try


        End Sub

    End Class

End Namespace
