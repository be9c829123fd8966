' Supports person maintenance with field-rule holders, lookups of a person's open income row in
' SalarioFunc (the row whose NumCapRH_SalF is null), a permission-gated block on CPF/CNPJ changes
' while confirmed payment installments exist, default bank account switching in PesBanco, CPF/CNPJ
' validation and shared enums. Queries are built as SQL text and run through repository objects.
' Numeric keys are concatenated directly, and text values have their single quotes doubled. The
' open income row ties the salary methods together: one tells whether it exists, one gives its
' number or the next free one, and three person queries join it. Default-account changes clear the
' current default before marking the new one.
Imports UAU.Comp.Seguranca.Services
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Text
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.UAU.Helpers
Imports UAUADODB
Imports System.Linq
Imports Talledex.UAU.Comp.CobrancaConfig

Partial Public Class GerPessoas

#Region "Class Campos"
    ''' <summary>
    ''' Groups the Campo rules checked for one record. ListaCampo stays Nothing until the first
    ''' field is added, so readers of an empty group must allow for Nothing.
    ''' </summary>
    Private Class Campos
        Public Property ListaCampo As List(Of Campo)
        Public Property Identificacao As String

        'Adiciona uma campo na lista de campos.
        Public Sub AdicionarCampo(ByVal cmp As Campo)
            Try
                ' Creating the list on first use lets a new Campos receive fields without a
                ' separate setup call.
                If Me.ListaCampo Is Nothing Then Me.ListaCampo = New List(Of Campo)
                Me.ListaCampo.Add(cmp)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        'Preenchencha os dados de um determinado campo.
        Public Sub PreencherCampo(ByVal cmp As Campo, ByVal novoCampo As Campo)
            Dim inx As Integer = 0

            'Caso não tenha sido passado nenhum valor ele já adiciona o campo
            If Me.ListaCampo Is Nothing Then
                ' With no list yet, cmp cannot be in it, so novoCampo becomes the first entry.
                Me.AdicionarCampo(novoCampo)
            Else
                'Caso o campo já esteja preenchido, ele não duplica, apenas sobreescreve as informações.
                inx = Me.ListaCampo.IndexOf(cmp)
                ' IndexOf uses Campo's default equality, and Campo does not override Equals. A
                ' match therefore happens only when cmp is the very instance held in the list, and
                ' an equal-looking copy is appended as a new entry instead.
                If inx >= 0 Then
                    ' Only the rule properties are replaced. The existing entry keeps its
                    ' Descricao, Nome and Conteudo, so a rule-only Campo can update a described
                    ' field without erasing its text.
                    With Me.ListaCampo(inx)
                        .Tipo = novoCampo.Tipo
                        .ConteudoPermitido = novoCampo.ConteudoPermitido
                        .PermiteNull = novoCampo.PermiteNull
                        .PermiteVazio = novoCampo.PermiteVazio
                        .Tamanho = novoCampo.Tamanho
                    End With
                Else
                    Me.AdicionarCampo(novoCampo)
                End If
            End If

        End Sub
    End Class
#End Region

#Region "Class Campo"
    ''' <summary>
    ''' One field to validate: its description and name for messages, its current content, and the
    ''' rules that content must meet.
    ''' </summary>
    Private Class Campo
        Public Property Descricao As String
        Public Property Nome As String
        Public Property Conteudo As String

        'Dados do campo, a principio o tipo, o tamanho máximo e o conteúdo permitido.
        Public Property Tipo As Enumeradores.TipoDoCampo
        Public Property Tamanho As Integer
        Public Property PermiteNull As Boolean
        Public Property PermiteVazio As Boolean
        ''' <summary>
        ''' Values the content may take. Within this class it is given as a semicolon-separated list
        ''' such as "1;2;3;4;5", or as Nothing when there is no list.
        ''' </summary>
        Public Property ConteudoPermitido As String

        ''' <summary>
        ''' Leaves every property at its default: strings are Nothing, Tamanho is 0, and both
        ''' Permite flags are False.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Sets both the identity (description, name, content) and the full rule set in one call.
        ''' </summary>
        Public Sub New(ByVal descricao As String, ByVal nome As String, _
                        ByVal conteudo As String, ByVal tipo As Enumeradores.TipoDoCampo, ByVal tamanho As Integer, _
                        ByVal permiteNull As Boolean, ByVal permiteVazio As Boolean, ByVal conteudoPermitido As String)
            Me.Descricao = descricao
            Me.Nome = nome
            Me.Conteudo = conteudo
            Me.Tipo = tipo
            Me.Tamanho = tamanho
            Me.PermiteNull = permiteNull
            Me.PermiteVazio = permiteVazio
            Me.ConteudoPermitido = conteudoPermitido
        End Sub

        ''' <summary>
        ''' Builds a rule-only field. Descricao, Nome and Conteudo stay Nothing, and by default null
        ''' and empty content are allowed with an empty allowed-content list. PreencherCampo copies
        ''' only these rules, so the missing identity does not matter there.
        ''' </summary>
        Public Sub New(ByVal tipo As Enumeradores.TipoDoCampo, ByVal tamanho As Integer, _
                     Optional ByVal permiteNull As Boolean = True, Optional ByVal permiteVazio As Boolean = True, Optional ByVal conteudoPermitido As String = "")

            Me.Tipo = tipo
            Me.Tamanho = tamanho
            Me.PermiteNull = permiteNull
            Me.PermiteVazio = permiteVazio
            Me.ConteudoPermitido = conteudoPermitido

        End Sub

        ''' <summary>
        ''' Builds an identity-only field whose rules keep their defaults, so Tamanho is 0 and both
        ''' Permite flags are False. conteudo is accepted as Object and converted to String when
        ''' assigned to Conteudo.
        ''' </summary>
        Public Sub New(ByVal descricao As String, ByVal nome As String, _
                        ByVal conteudo As Object)
            Me.Descricao = descricao
            Me.Nome = nome
            Me.Conteudo = conteudo

        End Sub

    End Class
#End Region

#Region "ValidarPesFornParcelaConfirmada"
    ''' <summary>
    ''' Returns Sucesso True unless the user lacks alteration permission on
    ''' FIALTERACNPJFORNPROCAPROVADO and the person has confirmed installments. A user with that
    ''' permission skips the lookup entirely. Exceptions are rethrown, not reported in the result.
    ''' </summary>
    Public Function ValidarPessoaEmParcelaConfirmada(ByVal codigoPessoas As Integer, ByVal usuario As String) As ResultadoExecucao

        Try

            Dim resultado As New ResultadoExecucao
            Dim rsParcProc As New Repositorio.Parc_Proc
            Dim gerParcelas As New Talledex.UAU.Comp.GerProcessoPagamento
            Dim validar As New Seguranca.ValidadePermissao()
            Dim per As New Talledex.UAU.Comp.GerPermissoes
            Dim msg As String = ""

            ' The result starts as successful, so every path that finds nothing to block returns
            ' success.
            resultado.Sucesso = True

            If Not per.UsuarioPossuiPermissao(usuario, "FIALTERACNPJFORNPROCAPROVADO", EnumPermissaoUAU.Alteracao).TemPermissao Then

                ' The returned recordset replaces the empty one created above.
                rsParcProc = gerParcelas.ConsultarParcelasConfirmadasPorPessoa(codigoPessoas)

                ' Builds one line per installment. For two confirmed installments, msg ends up
                ' with two lines, each ending in vbCrLf.
                Do While Not rsParcProc.DefaultView.EOF
                    msg = msg & "Empresa: " & rsParcProc.Empresa_proc &
                                " , Obra: " & rsParcProc.Obra_Proc &
                                " , Processo: " & rsParcProc.Num_Proc &
                                " , Parcela: " & rsParcProc.NumParc_Proc & vbCrLf
                    rsParcProc.MoveNext()
                Loop

                ' An empty msg means the loop found no rows, so the change stays allowed.
                If Not String.IsNullOrEmpty(msg) Then
                    resultado.Sucesso = False
                    ' The listing is appended after a blank line, so the user sees which
                    ' installments block the change.
                    resultado.AddMensagem("Existem processos de pagamento para este fornecedor aprovados para pagamento." & vbCrLf &
                    "Não é possível alterar o CPF/CNPJ até que os pagamentos sejam realizados ou cancelados." & vbCrLf &
                    "Em casos especiais, será possivel alterar, caso o usuário tenha permissão de alteração no programa **FIALTERACNPJFORNPROCAPROVADO**." & vbCrLf _
                    & vbCrLf & msg)
                End If

            End If


            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

#Region "ExisteSalarioComCapNull"
    ''' <summary>
    ''' Returns True when the person has at least one SalarioFunc row with NumCapRH_SalF null.
    ''' GravarPessoa uses this to choose between inserting and updating the income row.
    ''' </summary>
    Public Function ExisteSalarioComCapNull(ByVal codigo As Integer) As Boolean

        Dim rs As New Repositorio.SalarioFunc()
        Dim script As New StringBuilder
        With script
            .AppendLine("SELECT 1")
            .AppendLine("FROM SalarioFunc")
            ' codigo is an Integer, so the concatenation yields plain digits; 42 gives "WHERE
            ' CodPes_SalF   = 42".
            .AppendLine("WHERE CodPes_SalF   = " & codigo)
            .AppendLine("  AND NumCapRH_SalF IS NULL")
        End With
        Dim Rns As New DAL.UAUrecordset
        Dim strSql As String = script.ToString()

        ' A recordset that is not at BOF holds at least one matching row.
        If Not rs.LoadSqlRecordset(strSql, , UAUADODB.CommandTypeEnum.adCmdText).BOF Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns the Num_SalF for the person's open income row: the existing open row's number if
    ''' there is one, otherwise the highest number plus one.
    ''' </summary>
    Public Function ConsultaNumeroSalarioComCapNull(ByVal codigo As Integer) As Integer
        Try
            ' The second UNION ALL branch has no GROUP BY, so it yields a row only when the HAVING
            ' count of open rows is 0. Rows 1 and 2 both closed give 3. If row 3 is open, the
            ' first branch returns 3 and the second returns nothing.
            Dim strSql As String = "SELECT Num_SalF FROM SalarioFunc " & String.Format("WHERE CodPes_SalF = {0} ", codigo) +
             "  AND NumCapRH_SalF IS NULL UNION ALL SELECT MAX(Num_SalF) + 1 AS Num_SalF FROM SalarioFunc " & String.Format("WHERE CodPes_SalF = {0} ", codigo) + "HAVING SUM(CASE WHEN NumCapRH_SalF IS NULL THEN 1 ELSE 0 END) = 0"

            Dim rsSalarioFunc As New Repositorio.SalarioFunc()
            rsSalarioFunc.loadDefaultView(strSql)
            ' A person with no income rows yet gets no row back: the first number is 1.
            If rsSalarioFunc.DefaultView.EOF Then Return 1

            Dim numNovoSalF As Integer

            ' The first row is read. A value that does not parse, such as a null, falls back to 1.
            If Integer.TryParse(rsSalarioFunc.Num_SalF, numNovoSalF) Then

                ' A 0 is mapped to 1, so the returned number is never 0.
                If numNovoSalF = 0 Then
                    numNovoSalF = 1
                End If

                Return numNovoSalF
            Else
                Return 1
            End If

        Catch ex As Exception
            Throw
        End Try


    End Function
#End Region

#Region "ConsultarPessoaComSalario"
    ''' <summary>
    ''' Two comparison kinds, Igual (0) and Diferente (1), by the default enum numbering.
    ''' </summary>
    Public Enum EnumTipoComparacao
        Igual
        Diferente
    End Enum
    ''' <summary>
    ''' Loads a Pessoas row together with the amount and currency of its open income row. The LEFT
    ''' JOIN keeps a person with no open income, with Renda and Moeda null. A person with more than
    ''' one open row comes back once per row. Throws when nothing matches.
    ''' </summary>
    Public Function ConsultarPessoaComSalario(ByVal codigo As Integer, ByVal tipo As String) As DAL.UAUrecordset
        Dim rs As New Repositorio.SalarioFunc()

        Dim script As New StringBuilder
        With script
            .AppendLine("SELECT p.*,")
            .AppendLine("sf.Renda_SalF AS Renda,")
            .AppendLine("sf.Moeda_SalF AS Moeda")
            .AppendLine("FROM Pessoas AS p")
            .AppendLine("LEFT JOIN SalarioFunc AS sf")
            .AppendLine("ON sf.CodPes_SalF = p.cod_pes AND sf.NumCapRH_SalF IS NULL")
            ' tipo is the name of the Pessoas column compared with codigo; tipo "cod_pes" and
            ' codigo 42 give "WHERE p.cod_pes = 42".
            .AppendLine("WHERE p." & tipo & " = " & codigo)
        End With

        Dim strSql As String = script.ToString()
        Dim Rns As DAL.UAUrecordset
        Rns = rs.LoadSqlRecordset(strSql, , UAUADODB.CommandTypeEnum.adCmdText)

        ' An empty recordset is at both BOF and EOF. And evaluates both calls before combining
        ' them.
        If (Rns.BOF() And Rns.EOF()) Then
            Throw New Exception("Pessoa com o código: " & codigo & " não encontrada")
        Else
            Return Rns
        End If

    End Function
#End Region

#Region "ConsultarPesFisComSalario"
    ''' <summary>
    ''' Same lookup as ConsultarPessoaComSalario, but from PesFis keyed by cod_pf. DISTINCT
    ''' collapses rows that are identical in every column.
    ''' </summary>
    Public Function ConsultarPesFisComSalario(ByVal codigo As Integer) As DAL.UAUrecordset
        Dim rs As New Repositorio.SalarioFunc()

        Dim script As New StringBuilder
        With script
            .AppendLine("SELECT DISTINCT")
            .AppendLine("    p.*,")
            .AppendLine("    sf.Renda_SalF AS Renda,")
            .AppendLine("    sf.Moeda_SalF AS Moeda")
            .AppendLine("FROM PesFis AS p")
            .AppendLine("LEFT JOIN SalarioFunc AS sf")
            .AppendLine("  ON sf.CodPes_SalF = p.cod_pf AND sf.NumCapRH_SalF IS NULL")
            .AppendLine("WHERE p.cod_pf = " & codigo)
        End With

        Dim strSql As String = script.ToString()
        Dim Rns As DAL.UAUrecordset
        Rns = rs.LoadSqlRecordset(strSql, , UAUADODB.CommandTypeEnum.adCmdText)

        ' AndAlso skips the EOF call when the recordset is not at BOF.
        If (Rns.BOF() AndAlso Rns.EOF()) Then
            Throw New Exception("Pessoa física com o código " & codigo & " não encontrada.")
        End If

        Return Rns
    End Function
#End Region

#Region "ConsultarPessoaComSalarioPorCPFCNPJ"
    ''' <summary>
    ''' Unlike the two lookups above, an unmatched CPF/CNPJ is not an error here. The recordset is
    ''' returned even when empty, and several people sharing the number all come back.
    ''' </summary>
    Public Function ConsultarPessoaComSalarioPorCPFCNPJ(ByVal cpf As String, ByVal status As Integer) As DAL.UAUrecordset

        Dim rs As New Repositorio.SalarioFunc()

        Dim script As New StringBuilder
        With script
            .AppendLine("SELECT p.*,")
            .AppendLine("       sf.Renda_SalF AS Renda,")
            .AppendLine("       sf.Moeda_SalF AS Moeda")
            .AppendLine("FROM Pessoas AS p")
            .AppendLine("LEFT JOIN SalarioFunc AS sf")
            .AppendLine("  ON sf.CodPes_SalF = p.cod_pes AND sf.NumCapRH_SalF IS NULL")
            ' Single quotes are doubled so the value stays one SQL literal; "12'3" becomes
            ' '12''3'.
            .AppendLine("WHERE p.cpf_pes    = '" & Replace(cpf, "'", "''") & "'")
            If Not status = EnumAtInatPes.Todos Then
                .AppendLine("  AND p.AtInat_pes = " & status)
            End If
        End With

        Dim strSql As String = script.ToString()

        Return rs.LoadSqlRecordset(strSql, , UAUADODB.CommandTypeEnum.adCmdText)

    End Function
#End Region

#Region "AlterarContaPadrao"
    ''' <summary>
    ''' Makes the given account the person's default. Returns an empty string on success or a
    ''' message saying why nothing changed, and rethrows exceptions. The checks run in order: the
    ''' account must exist and must not already be default. Then, if a default already exists, a
    ''' shared-billing configuration for the person blocks the switch.
    ''' </summary>
    Public Function AlterarContaPadrao(ByVal codigoPessoa As Integer, ByVal codigoBanco As String, ByVal agencia As String, ByVal conta As String, ByVal usuarioLogado As String) As String
        Dim repPesBanco As New Repositorio.PesBanco()
        Dim repBCCCConf As New Repositorio.CobrancaCompartilhada()
        Dim retorno As String = String.Empty

        Dim objAnexo As New GerAnexo

        Dim comentario As String = String.Empty

        Try
            Dim strSQL As String = String.Empty
            ' Converting first means an invalid bank code raises ArgumentException before any
            ' query runs.
            Dim numeroBanco As Long = ConverterCodigoBanco(codigoBanco)

            strSQL = String.Format("SELECT * FROM PesBanco
                    WHERE Pes_pcb = {0} AND Banco_pcb = {1} AND Agencia_pcb = '{2}' AND Conta_pcb = '{3}'", codigoPessoa, numeroBanco, Replace(agencia, "'", "''"), Replace(conta, "'", "''"))

            Dim rsPesBancoNovo As New DAL.UAUrecordset()
            rsPesBancoNovo = repPesBanco.LoadSqlRecordset(strSQL, , UAUADODB.CommandTypeEnum.adCmdStoredProc)

            ' EOF on the freshly loaded recordset means no PesBanco row matches the person, bank,
            ' agency and account.
            If rsPesBancoNovo.EOF Then
                Return "Conta não encontrada para a pessoa informada."
            End If

            ' Padrao_pcb = 1 marks the default account, so switching to it would change nothing.
            If rsPesBancoNovo.Fields("Padrao_pcb").Value = 1 Then
                Return "A conta informada já é padrão."
            End If

            'verifica se já existe uma conta padrão

            strSQL = String.Format("SELECT * FROM PesBanco WHERE Pes_pcb = {0} AND Padrao_pcb = 1", codigoPessoa)

            Dim rsPesBanco As New DAL.UAUrecordset
            rsPesBanco = repPesBanco.LoadSqlRecordset(strSQL, , UAUADODB.CommandTypeEnum.adCmdStoredProc)

            ' The shared-billing check runs only when a default already exists. A person with no
            ' default gets the new one without it.
            If Not rsPesBanco.EOF Then

                strSQL = String.Format("SELECT EmpresaBanco_cbc, NumeroBanco_cbc, ContaBanco_cbc 
                        FROM   CobrancaCompartilhadaConf 
                        INNER JOIN CobrancaCompartilhada ON NumCbc_ccp = Num_cbc 
                        WHERE  CodPesPcb_ccp = {0}", codigoPessoa)
                Dim rsCBCC As New DAL.UAUrecordset()
                rsCBCC = repBCCCConf.LoadSqlRecordset(strSQL, , UAUADODB.CommandTypeEnum.adCmdStoredProc)

                ' Any shared-billing configuration pointing at the person blocks the change. The
                ' first one found is named in the message with its company, bank and account.
                If Not rsCBCC.EOF Then
                    retorno = String.Format("Não é possível alterar a conta padrão, porque está vinculado a cobrança compartilhada. Empresa: {0} Banco credor: {1} Conta credora: {2}",
                                rsCBCC.Fields("EmpresaBanco_cbc").Value, rsCBCC.Fields("NumeroBanco_cbc").Value, rsCBCC.Fields("ContaBanco_cbc").Value)
                    Return retorno
                End If

                ' The old default is cleared by its own key values, taken from the first default
                ' row found, before the new one is set.
                strSQL = String.Format("UPDATE PesBanco
                        SET Padrao_pcb = 0
                        WHERE Pes_pcb = {0} AND Banco_pcb = {1} AND Agencia_pcb = '{2}' AND Conta_pcb = '{3}'", rsPesBanco.Fields("Pes_pcb").Value, rsPesBanco.Fields("Banco_pcb").Value, Replace(Convert.ToString(rsPesBanco.Fields("Agencia_pcb").Value), "'", "''"), Replace(Convert.ToString(rsPesBanco.Fields("Conta_pcb").Value), "'", "''"))

                repPesBanco.ExecuteSql(strSQL, , UAUADODB.CommandTypeEnum.adCmdText)

            End If

            ' Marks the requested account as default, using the same converted bank number as the
            ' lookup.
            strSQL = String.Format("UPDATE PesBanco
                    SET Padrao_pcb = 1
                    WHERE Pes_pcb = {0} AND Banco_pcb = {1} AND Agencia_pcb = '{2}' AND Conta_pcb = '{3}'", codigoPessoa, numeroBanco, Replace(agencia, "'", "''"), Replace(conta, "'", "''"))

            repPesBanco.ExecuteSql(strSQL, , UAUADODB.CommandTypeEnum.adCmdText)

            comentario = String.Format("Dados Alterados no cadastro de Banco" +
                        vbCrLf + "Campo: Anterior / Atual" +
                        vbCrLf + "Banco: {0} / {1}" +
                        vbCrLf + "Agência: {2} / {3}" +
                        vbCrLf + "Conta: {4} / {5}" +
                        vbCrLf + "Padrão: 0 - Não / 1 - Sim" +
                        vbCrLf + "Usuário: {6}" +
                        vbCrLf + "Origem: API Pessoas",
                        codigoBanco, codigoBanco, agencia, agencia, conta, conta, usuarioLogado)
            ' The change is logged as an internal comment under "PESSOAS " plus the code, for
            ' example "PESSOAS 42", with the user name in upper case. The comment links for that
            ' key are then refreshed.
            objAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, "PESSOAS " & codigoPessoa, comentario, Now(), usuarioLogado.ToUpper, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            objAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, "PESSOAS " & codigoPessoa, 0, True)

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Performs the same switch as AlterarContaPadrao, including the shared-billing block. It does
    ''' not check that the account exists or is already default, and it writes no comment. Returns
    ''' an empty string on success.
    ''' </summary>
    Public Function AlterarContaPadraoGravacao(ByVal codigoPessoa As Integer, ByVal codigoBanco As String, ByVal agencia As String, ByVal conta As String, ByVal usuarioLogado As String) As String
        Dim repPesBanco As New Repositorio.PesBanco()
        Dim repBCCCConf As New Repositorio.CobrancaCompartilhada()
        Dim retorno As String = String.Empty

        Dim objAnexo As New GerAnexo

        Try
            Dim strSQL As String = String.Empty
            Dim numeroBanco As Long = ConverterCodigoBanco(codigoBanco)
            Dim rsPesBanco As New DAL.UAUrecordset()
            strSQL = String.Format("SELECT * FROM PesBanco WHERE Pes_pcb = {0} AND Padrao_pcb = 1", codigoPessoa)
            rsPesBanco = repPesBanco.LoadSqlRecordset(strSQL, , UAUADODB.CommandTypeEnum.adCmdStoredProc)

            If Not rsPesBanco.EOF Then

                strSQL = String.Format("SELECT EmpresaBanco_cbc, NumeroBanco_cbc, ContaBanco_cbc 
                        FROM   CobrancaCompartilhadaConf 
                        INNER JOIN CobrancaCompartilhada ON NumCbc_ccp = Num_cbc 
                        WHERE  CodPesPcb_ccp = {0}", codigoPessoa)
                Dim rsCBCC As New DAL.UAUrecordset()
                rsCBCC = repBCCCConf.LoadSqlRecordset(strSQL, , UAUADODB.CommandTypeEnum.adCmdStoredProc)

                If Not rsCBCC.EOF Then
                    retorno = String.Format("Não é possível alterar a conta padrão, porque está vinculado a cobrança compartilhada. Empresa: {0} Banco credor: {1} Conta credora: {2}",
                                rsCBCC.Fields("EmpresaBanco_cbc").Value, rsCBCC.Fields("NumeroBanco_cbc").Value, rsCBCC.Fields("ContaBanco_cbc").Value)
                    Return retorno
                End If

                strSQL = String.Format("UPDATE PesBanco
                        SET Padrao_pcb = 0
                        WHERE Pes_pcb = {0} AND Banco_pcb = {1} AND Agencia_pcb = '{2}' AND Conta_pcb = '{3}'", rsPesBanco.Fields("Pes_pcb").Value, rsPesBanco.Fields("Banco_pcb").Value, Replace(Convert.ToString(rsPesBanco.Fields("Agencia_pcb").Value), "'", "''"), Replace(Convert.ToString(rsPesBanco.Fields("Conta_pcb").Value), "'", "''"))

                repPesBanco.ExecuteSql(strSQL, , UAUADODB.CommandTypeEnum.adCmdText)

            End If

            strSQL = String.Format("UPDATE PesBanco
                    SET Padrao_pcb = 1
                    WHERE Pes_pcb = {0} AND Banco_pcb = {1} AND Agencia_pcb = '{2}' AND Conta_pcb = '{3}'", codigoPessoa, numeroBanco, Replace(agencia, "'", "''"), Replace(conta, "'", "''"))

            repPesBanco.ExecuteSql(strSQL, , UAUADODB.CommandTypeEnum.adCmdText)

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Parses with the invariant culture and NumberStyles.Integer, which allows surrounding spaces
    ''' and a leading sign, so "001" gives 1 and " 341 " gives 341. Nothing, "", "12a" or a value
    ''' outside Long's range raises ArgumentException naming codigoBanco.
    ''' </summary>
    Private Shared Function ConverterCodigoBanco(ByVal codigoBanco As String) As Long
        Dim numero As Long
        If codigoBanco Is Nothing OrElse Not Long.TryParse(codigoBanco, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, numero) Then
            Throw New ArgumentException("Código do banco inválido.", NameOf(codigoBanco))
        End If
        Return numero
    End Function
#End Region

#Region "ValidarCpfCnpj"
    ''' <summary>
    ''' Checks a CNPJ when tipo equals Juridica (1) and a CPF for any other value, including Todas
    ''' (2). On failure, mensagemRetorno is rebuilt around its incoming value, so "123" becomes "CPF
    ''' 123 inválido !". Exceptions are caught and turned into False.
    ''' </summary>
    Public Function ValidarCpfCnpj(cpfOuCnpj As String, tipo As Byte, ByRef mensagemRetorno As String) As Boolean
        Dim validarDadosPessoasService As New Global.UAU.Pessoas.Services.ValidarDadosPessoas()

        Try

            If tipo = EnumTipoPessoa.Juridica Then

                If Not validarDadosPessoasService.ValidarCnpj(cpfOuCnpj) Then
                    mensagemRetorno = "CNPJ " & mensagemRetorno & " inválido !"
                    Return False
                Else
                    Return True
                End If

            Else

                If Not validarDadosPessoasService.ValidarCpf(cpfOuCnpj) Then
                    mensagemRetorno = "CPF " & mensagemRetorno & " inválido !"
                    Return False
                Else
                    Return True
                End If

            End If

        Catch ex As Exception
            ' When validation itself throws, the incoming mensagemRetorno is replaced, not kept.
            mensagemRetorno = "Erro ao validar: " & ex.Message
            Return False

        End Try

    End Function
#End Region

#Region "Enumeradores"

    Public Enum EnumTelefonePessoa
        Nenhum = 0
        OutraPessoa = 1
        PessoaAtual = 2
    End Enum

    Public Enum EnumAtInatPes
        Ativo = 0
        Inativo = 1
        Todos = 2
    End Enum

    ''' <summary>
    ''' ValidarCpfCnpj compares its Byte tipo with Juridica to pick the CNPJ check.
    ''' </summary>
    Public Enum EnumTipoPessoa
        Fisica = 0
        Juridica = 1
        Todas = 2
    End Enum

    ''' <summary>
    ''' Values are fixed explicitly from 0 to 19. Each Description attribute holds the accented
    ''' display text; MedicinaVeterinaria, for example, shows as "Medicina veterinária".
    ''' </summary>
    Public Enum ETipoEntidadeClasse
        <Description("Administração")>
        Administracao = 0
        <Description("Advocacia")>
        Advocacia = 1
        <Description("Biblioteconomia")>
        Biblioteconomia = 2
        <Description("Biologia")>
        Biologia = 3
        <Description("Biomedicina")>
        Biomedicina = 4
        <Description("Contabilidade")>
        Contabilidade = 5
        <Description("Economia")>
        Economia = 6
        <Description("Educação física")>
        EducacaoFisica = 7
        <Description("Enfermagem")>
        Enfermagem = 8
        <Description("Engenharia")>
        Engenharia = 9
        <Description("Farmácia")>
        Farmacia = 10
        <Description("Fisioterapia")>
        Fisioterapia = 11
        <Description("Fonoaudiologia")>
        Fonoaudiologia = 12
        <Description("Medicina")>
        Medicina = 13
        <Description("Medicina veterinária")>
        MedicinaVeterinaria = 14
        <Description("Nutrição")>
        Nutricao = 15
        <Description("Odontologia")>
        Odontologia = 16
        <Description("Psicologia")>
        Psicologia = 17
        <Description("Química")>
        Quimica = 18
        <Description("Serviço social")>
        ServicoSocial = 19
    End Enum

#End Region

End Class
