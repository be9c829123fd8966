' Decides which boletos may be maintained, and builds the SQL text, duplicate-check keys and
' validation messages that maintenance depends on. A per-instance dictionary maps three-digit bank
' codes to allowed collection types. The constructor builds it and the ChamadaViaProUAU setter
' rebuilds it. The bank checks, the bank list in messages and the SQL collection-type filter all
' read it. A second piece of state, a list of history keys, is filled from
' BoletoConfirmadoHistOcorr and grows with each generated history INSERT, so repeated movements
' can be detected while one return file is processed. Validation functions return an empty string
' when maintenance is allowed and otherwise the first failing message.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.EnumeradoresBoleto
Imports System.Runtime.InteropServices

''' <summary>
''' ComClass exposes the public members to COM clients, which create instances through the
''' parameterless constructor. That constructor leaves ChamadaViaProUAU False, so the bank table
''' starts with the extra collection types added for that case.
''' </summary>
<ComClass()>
Public Class GerBoletoManutencao
    Implements IDisposable

    ''' <summary>
    ''' Guards Dispose so that a second call does nothing. It is set only on the disposing path, and
    ''' only Dispose reads it.
    ''' </summary>
    Private disposed As Boolean = false
    ''' <summary>
    ''' Backing field read by CarregarBancosQuePermitemManutencaoBoleto when it decides whether to
    ''' add the extra collection types. It starts False, so the table built by the constructor
    ''' includes those extra types.
    ''' </summary>
    Private _chamadaViaProUAU As Boolean

    ''' <summary>
    ''' Setting the property always rebuilds the whole bank table, even when the value does not
    ''' change. Example: setting it True drops type "2" from bank "001", so
    ''' ValidarSeTipoDeCobrancaPermiteManutencaoBoleto(1, 2) changes from True to False.
    ''' RetornarConsultaSQLParaBoletosPassiveisDeManutencao sets it on every call, so the last query
    ''' built decides the table that later validations on the same instance see.
    ''' </summary>
    Public Property ChamadaViaProUAU As Boolean
        Get
            Return _chamadaViaProUAU
        End Get
        Set(value As Boolean)
            Me._chamadaViaProUAU = value
            ' The field must be assigned before this reload, because the loader reads
            ' _chamadaViaProUAU rather than a parameter. Swapping the two statements would build
            ' the table for the previous value.
            BancosQuePermitemManutencaoBoleto = CarregarBancosQuePermitemManutencaoBoleto()
        End Set
    End Property
    ''' <summary>
    ''' Keys are zero-padded three-digit bank codes such as "001" or "033", matching Format(Banco,
    ''' "000"). Values are the allowed collection types as decimal strings. The instance created
    ''' here is replaced at once by the constructor, and after that by every reload, each of which
    ''' builds a new dictionary.
    ''' </summary>
    Private BancosQuePermitemManutencaoBoleto As New Dictionary(Of String, List(Of String))
    ''' <summary>
    ''' Holds keys built by MontarChaveHistoricoMovimento for movements already stored or already
    ''' turned into an INSERT. It stays Nothing until PreencherListaMovimentosJaGravadosPeloArquivo
    ''' or RetornarInsertBoletoConfirmadoHistOcorr creates it, and MovimentoDoBoletoJaFoiGravado
    ''' treats Nothing as "nothing recorded".
    ''' </summary>
    Private listaDeHistoricosGravadosNoArquivo As List(Of String)

    ''' <summary>
    ''' Runs the managed cleanup and suppresses finalization. The class declares no finalizer, so
    ''' the False path of Dispose(Boolean) is never reached from here.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Overridable so that a derived class can add its own cleanup. Only the history list is
    ''' cleared; the bank dictionary is left as it is.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                If listaDeHistoricosGravadosNoArquivo IsNot Nothing Then
                    listaDeHistoricosGravadosNoArquivo.Clear()
                End If
                disposed = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the table with _chamadaViaProUAU still False, so banks "001", "104" and "341" start
    ''' with their extra types.
    ''' </summary>
    Public Sub New()
        BancosQuePermitemManutencaoBoleto = CarregarBancosQuePermitemManutencaoBoleto()
    End Sub

    ''' <summary>
    ''' Looks up the padded bank code and then the type's decimal text in that bank's list. Example:
    ''' Banco 104 with TipoCobranca 4 finds "4" and returns True. Banco 104 with type 5 returns True
    ''' only while ChamadaViaProUAU is False. A bank that is not in the table returns False without
    ''' checking the type.
    ''' </summary>
    Public Function ValidarSeTipoDeCobrancaPermiteManutencaoBoleto(Banco As Short, TipoCobranca As Short) As Boolean
        Dim key As String = Format(Banco, "000")
        If BancosQuePermitemManutencaoBoleto.ContainsKey(key) Then
            ' The comparison is between strings, so the type must match exactly as written in the
            ' table: 4 gives "4", which matches the entry "4".
            Return BancosQuePermitemManutencaoBoleto(key).Contains(TipoCobranca.ToString)
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Format pads to at least three digits: 1 gives "001", 33 gives "033" and 756 stays "756". A
    ''' value above 999 gives four digits and a negative value keeps its sign, so neither can match
    ''' a key.
    ''' </summary>
    Public Function ValidarSeBancoPermiteManutencaoBoleto(Banco As Short) As Boolean
        Dim key As String
        key = Format(Banco, "000")
        Return BancosQuePermitemManutencaoBoleto.ContainsKey(key)
    End Function

    ''' <summary>
    ''' Joins the keys with commas in the dictionary's enumeration order and keeps the zero padding,
    ''' for example "001,104,237,...". ValidarAlteracaoDataVencimentoBoletoCliente puts this text in
    ''' its message when a bank is refused.
    ''' </summary>
    Public Function RetornarListaDeBancosQuePermitemManutencaoBoleto() As String
        Return String.Join(",", BancosQuePermitemManutencaoBoleto.Keys.ToArray)
    End Function

    ''' <summary>
    ''' The keys are already padded strings, so this returns the same text as
    ''' RetornarListaDeBancosQuePermitemManutencaoBoleto. The loop leaves a trailing comma, which
    ''' Left removes. The table built by the loader always has entries, so there is always a comma
    ''' to remove.
    ''' </summary>
    Public Function RetornarListaDeBancosSemFormatarQuePermitemManutencaoBoleto() As String
        Dim items As String = String.Empty
        For Each item In BancosQuePermitemManutencaoBoleto.Keys
            items += item.ToString & ","
        Next
        items = Left(items, items.Length - 1)
        Return items
    End Function

    ''' <summary>
    ''' Builds one OR group with a clause per bank, inserting the two column expressions as given.
    ''' Example: bank "001" with types 0, 1, 2 and a following bank gives " AND ( (col = 001 AND
    ''' typeExpr IN(0,1,2) ) OR ( ... ) ) ". SQL reads 001 as the number 1. Because the expressions
    ''' are inserted verbatim, typeExpr can be a whole ISNULL(...) expression. The table always has
    ''' entries, so the parentheses never enclose an empty group.
    ''' </summary>
    Private Function RetornarInstrucaoSQLParaFiltrarTiposDeCobrancasDeManutencao(TabelaCampoBanco As String, TabelaCampoTipoCob As String,
                                                                                Optional ChamadaViaProUAU As Boolean = False) As String
        Dim strSQL As New System.Text.StringBuilder
        strSQL.Append(" AND ( ")
        For Each par As KeyValuePair(Of String, List(Of String)) In BancosQuePermitemManutencaoBoleto
            strSQL.Append("(" + TabelaCampoBanco + " = " + par.Key + " AND " + TabelaCampoTipoCob + " IN(" + String.Join(",", par.Value.ToArray) + ") ) ")
            ' Keys are unique, so only the final pair leaves out " OR ". Last is evaluated again
            ' on every pass over the dictionary's enumeration.
            If par.Key <> BancosQuePermitemManutencaoBoleto.Last.Key Then strSQL.Append(" OR ")
        Next
        strSQL.Append(") ")
        Return strSQL.ToString
    End Function

    ''' <summary>
    ''' Normalises one integer before it is placed unquoted in SQL. Example: " 0042 " gives "42" and
    ''' "-7" gives "-7". "12a" or an empty string throws ArgumentException, and the message quotes
    ''' the original text. The output contains only an optional minus sign and digits. A Nothing
    ''' value fails at Trim, which is why callers check IsNullOrEmpty first.
    ''' </summary>
    Private Function FormatarNumeroSQL(valor As String) As String
        Dim numero As Long
        If Not Long.TryParse(valor.Trim, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, numero) Then
            Throw New ArgumentException("Valor numérico inválido: '" & valor & "'")
        End If
        Return numero.ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Normalises a comma-separated list item by item. Example: "1, 002,3" gives "1,2,3". An empty
    ''' item, as in "1,,2" or a trailing comma, fails to parse, so the whole list throws
    ''' ArgumentException.
    ''' </summary>
    Private Function FormatarListaNumerosSQL(valores As String) As String
        Return String.Join(",", valores.Split(","c).Select(Function(v) FormatarNumeroSQL(v)).ToArray)
    End Function

    ''' <summary>
    ''' Builds a new dictionary on every call, so a reload never keeps entries from the previous
    ''' table. Dictionary.Add throws ArgumentException on a repeated key, so each bank code may
    ''' appear once. New keys must be three-digit padded or the lookups will never find them.
    ''' </summary>
    Private Function CarregarBancosQuePermitemManutencaoBoleto() As Dictionary(Of String, List(Of String))
        Dim bancosQuePermitemManutencaoBoleto As New Dictionary(Of String, List(Of String))
        bancosQuePermitemManutencaoBoleto.Add("001", New List(Of String)(New String() {"0", "1"}))
        bancosQuePermitemManutencaoBoleto.Add("104", New List(Of String)(New String() {"4"}))
        bancosQuePermitemManutencaoBoleto.Add("237", New List(Of String)(New String() {"0"}))
        bancosQuePermitemManutencaoBoleto.Add("329", New List(Of String)(New String() {"0"}))
        bancosQuePermitemManutencaoBoleto.Add("341", New List(Of String)(New String() {"0", "1"}))
        bancosQuePermitemManutencaoBoleto.Add("422", New List(Of String)(New String() {"0"}))
        bancosQuePermitemManutencaoBoleto.Add("756", New List(Of String)(New String() {"0", "2", "4", "5"}))
        bancosQuePermitemManutencaoBoleto.Add("246", New List(Of String)(New String() {"1"}))
        bancosQuePermitemManutencaoBoleto.Add("612", New List(Of String)(New String() {"0"}))
        bancosQuePermitemManutencaoBoleto.Add("707", New List(Of String)(New String() {"0"}))
        bancosQuePermitemManutencaoBoleto.Add("033", New List(Of String)(New String() {"0", "2", "3"}))
        bancosQuePermitemManutencaoBoleto.Add("353", New List(Of String)(New String() {"1", "2"}))
        bancosQuePermitemManutencaoBoleto.Add("274", New List(Of String)(New String() {"0"}))
        bancosQuePermitemManutencaoBoleto.Add("743", New List(Of String)(New String() {"0"}))
        bancosQuePermitemManutencaoBoleto.Add("336", New List(Of String)(New String() {"0"}))
        bancosQuePermitemManutencaoBoleto.Add("213", New List(Of String)(New String() {"0"}))
        bancosQuePermitemManutencaoBoleto.Add("425", New List(Of String)(New String() {"0"}))
        bancosQuePermitemManutencaoBoleto.Add("444", New List(Of String)(New String() {"0", "1"}))
        bancosQuePermitemManutencaoBoleto.Add("218", New List(Of String)(New String() {"0"}))
        bancosQuePermitemManutencaoBoleto.Add("653", New List(Of String)(New String() {"0"}))
        bancosQuePermitemManutencaoBoleto.Add("604", New List(Of String)(New String() {"0", "1"}))
        bancosQuePermitemManutencaoBoleto.Add("208", New List(Of String)(New String() {"0"}))
        bancosQuePermitemManutencaoBoleto.Add("594", New List(Of String)(New String() {"0"}))

        ' The extra pairs 001/2, 104/5 and 341/2 are added only when the call is not marked by
        ' ChamadaViaProUAU. The same bank/type pairs appear in the TipoDebito literal of the
        ' query, which marks them DebitoAutomatico. They also appear in the last check of
        ' ValidarAlteracaoDataVencimentoBoletoCliente, which still refuses due-date changes for
        ' them.
        If Not _chamadaViaProUAU Then
            bancosQuePermitemManutencaoBoleto("001").Add("2")
            bancosQuePermitemManutencaoBoleto("104").Add("5")
            bancosQuePermitemManutencaoBoleto("341").Add("2")
        End If

        Return bancosQuePermitemManutencaoBoleto
    End Function

    ''' <summary>
    ''' Retorna string SQL gerada para realizar a consulta dos boletos apresentados para manutenção.
    ''' </summary>
    ''' <param name="Usuario">Opcional quando a variável "ValidaPermissaoUsuarioParaContaCorrente" seja false. Nome do usuario que logou no sistema.</param>
    ''' <param name="Empresa">Opcional. Incluir filtro por Empresa na consulta.</param>
    ''' <param name="NossoNumero">Opcional. Incluir filtro por Nosso Numero na consulta.</param>
    ''' <param name="Cliente">Opcional. Incluir filtro por Cliente na consulta.</param>
    ''' <param name="DataInicial">Opcional. Incluir filtro por período de data.</param>
    ''' <param name="DataFinal">Opcional. Incluir filtro por período de data.</param>
    ''' <param name="Filtro">Deterinar se a consulta terá filtro de pesquisa na tela que chamou a função.</param>
    ''' <param name="ApenasBoletosDosTiposDeCobrancaQuePermitemManutencao">Incluir na consulta apenas boletos cujo tipo de cobrança permite manutenção.</param>
    ''' <param name="ApenasUltimoBoletoGeradoParaAParcela">Incluir na consulta apenas o último boleto gerado para a parcela.</param>
    ''' <param name="ValidaPermissaoUsuarioParaContaCorrente">Incluir na consulta a validação da permissão de usuário para execução de manutenção de boleto. Valida se usuário possui acesso a conta utilizada para o recebimento da parcela.</param>
    ''' <param name="RetornaRecordsetVazio">Sempre o recordset da consulta será retornado sem dados.</param>
    ''' <param name="ApenasBoletosExpirados">Incluir na consulta apenas os boletos que já estão com vencimento expirado.</param>
    ''' <param name="ChamadaViaProUAU">Determina se a rotina foi chamada pelo ProUAU.</param>
    Public Function RetornarConsultaSQLParaBoletosPassiveisDeManutencao(Usuario As String, Empresa As String, NossoNumero As String, Cliente As String, DataInicial As String, DataFinal As String,
                                                                        Filtro As Boolean, ApenasBoletosDosTiposDeCobrancaQuePermitemManutencao As Boolean,
                                                                        Optional ApenasUltimoBoletoGeradoParaAParcela As Boolean = False,
                                                                        Optional ValidaPermissaoUsuarioParaContaCorrente As Boolean = False,
                                                                        Optional RetornaRecordsetVazio As Boolean = False,
                                                                        Optional ApenasBoletosExpirados As Boolean = False,
                                                                        Optional ChamadaViaProUAU As Boolean = False,
                                                                        Optional ApenasBoletosVenda As Boolean = True,
                                                                        Optional Banco As String = "",
                                                                        Optional NumeroBoleto As String = "",
                                                                        Optional FiltroSituacaoBoleto As Boolean = False,
                                                                        Optional consultaFiltroSituacaoBoleto As String = "") As String
        ' In normal mode the text has the shape SELECT * FROM( SELECT * FROM ( pending sale UNION
        ' confirmed sale ) AS BoletosMntVendas [last-boleto join] [UNION SELECT * FROM( pending
        ' proposal UNION confirmed proposal ) AS BoletosMntProposta [join]] ) AS BoletosMnt WHERE
        ' ... ORDER BY. In expired mode it becomes SELECT * FROM ( confirmed sale [UNION confirmed
        ' proposal] ) AS BoletosQuePodemExpirar WHERE .... Each parenthesis is opened and closed
        ' in different If blocks, so any change to one branch must keep both ends in step.
        Dim strSQL As New System.Text.StringBuilder
        ' Consulted for WPermissaoContaParcela at each permission join and again at its IS NULL
        ' filter. Each site asks again, and both depend on the stored value being "Sim".
        Dim geraConfigs As New GerConfiguracoesUAU
        ' Reused by each part that filters by client name and recomputed each time from the same
        ' Cliente value, so every part applies the same LIKE pattern.
        Dim NomeCliente As String = String.Empty

        '-- Variável fundamental para que as manutenções em boletos sejam realizadas pelo intermediário digital
        Me.ChamadaViaProUAU = ChamadaViaProUAU

        ' The setter call just above rebuilds the bank table for this call's value before
        ' RetornarInstrucaoSQLParaFiltrarTiposDeCobrancasDeManutencao reads it. That keeps the SQL
        ' filter and later ValidarSe... calls on this instance consistent.
        Try
            ' These three inputs are placed unquoted in the SQL, so they are normalised first, and
            ' a non-numeric value throws ArgumentException out of the function. NossoNumero,
            ' Cliente and Usuario are not normalised here. They are quoted with doubled
            ' apostrophes, except in the confirmed parts, where NossoNumero is passed through
            ' FormatarNumeroSQL.
            If Not String.IsNullOrEmpty(Empresa) Then Empresa = FormatarListaNumerosSQL(Empresa)
            If Not String.IsNullOrEmpty(Banco) Then Banco = FormatarNumeroSQL(Banco)
            If Not String.IsNullOrEmpty(NumeroBoleto) Then NumeroBoleto = FormatarNumeroSQL(NumeroBoleto)

            '-- Boletos de Vendas
            If (Not ApenasBoletosExpirados) Then
                ' Pending sale part: a boleto still present in Boleto, joined to its RecebAuto
                ' row. This part exists only in normal mode. It opens two parentheses: one closed
                ' as BoletosMnt and one closed as BoletosMntVendas.
                strSQL.Append("SELECT * FROM( ")
                strSQL.Append("SELECT * FROM (SELECT ")
                strSQL.Append(" Boleto.NumArq_Bol, ")
                strSQL.Append(" BoletoConfirmado.Num_Bol, ")
                strSQL.Append(" Boleto.SeuNum_Bol, ")
                strSQL.Append(" Boleto.Banco_Bol, ")
                strSQL.Append(" RecebAuto.Empresa_rea, ")
                strSQL.Append(" Empresas.Desc_emp, ")
                strSQL.Append(" RecebAuto.ObraPrc_Rea, ")
                strSQL.Append(" RecebAuto.NumVendPrc_Rea, ")
                strSQL.Append(" RecebAuto.TipoPrc_Rea, ")
                strSQL.Append(" RecebAuto.NumParcPrc_Rea, ")
                strSQL.Append(" RecebAuto.ValorPar_Rea, ")
                strSQL.Append(" RecebAuto.Agrupado_Rea, ")
                strSQL.Append(" Boleto.DataGera_Bol, ")
                strSQL.Append(" Boleto.DataEmis_Bol, ")
                strSQL.Append(" Boleto.DataVenc_Bol, ")
                strSQL.Append(" RecebAuto.Status_Rea, ")
                strSQL.Append(" Boleto.ClienteVen_Bol, ")
                strSQL.Append(" Pessoas.nome_pes, ")
                strSQL.Append(" Pessoas.nomeFant_pes, ")
                strSQL.Append(" Pessoas.cpf_pes, ")
                strSQL.Append(" Pessoas.tipo_pes, ")
                strSQL.Append(" RecebAuto.ComRes_Rea, ")
                strSQL.Append(" RecebAuto.ValRes_Rea, ")
                strSQL.Append(" RecebAuto.NumParcGerPrc_Rea, ")
                strSQL.Append(" RecebAuto.Antecipado_Rea, ")
                strSQL.Append(" Boleto.ValDoc_Bol, ")
                strSQL.Append(" RecebAuto.ValDesc_Rea, ")
                strSQL.Append(" RecebAuto.StatusCarteira_Rea, ")
                strSQL.Append(" RecebAutoConfirmado.OcorrenciaExclusao_rea, ")
                strSQL.Append(" RecebAutoConfirmado.usrCad_Rea, ")
                strSQL.Append(" RecebAutoConfirmado.UsrAlt_Rea, ")
                strSQL.Append(" RecebAutoConfirmado.DataExclusao_Rea, ")
                strSQL.Append(" RecebAutoConfirmado.StatusConstrugiro_rea, ")
                strSQL.Append(" Boleto.NumDoc_Bol, ")
                strSQL.Append(" Boleto.Aceite_Bol, ")
                strSQL.Append(" Boleto.Especie_Bol, ")
                strSQL.Append(" Boleto.Carteira_Bol, ")
                strSQL.Append(" Boleto.EspecieDoc_Bol, ")
                strSQL.Append(" Boleto.AgCodCed_Bol, ")
                strSQL.Append(" Boleto.NossoNum_Bol, ")
                strSQL.Append(" Boleto.ValDesconto_Bol, ")
                strSQL.Append(" Boleto.ValDeducao_Bol, ")
                strSQL.Append(" Boleto.ValMoraMulta_Bol, ")
                strSQL.Append(" Boleto.ValAcrescimo_Bol, ")
                strSQL.Append(" Boleto.ValCobrado_Bol, ")
                strSQL.Append(" Boleto.DataCorrecao_Bol, ")
                strSQL.Append(" Boleto.UsoBanco_Bol, ")
                strSQL.Append(" Boleto.ContaBanco_bol, ")
                strSQL.Append(" Boleto.BoletoParcial_bol, ")
                strSQL.Append(" Boleto.LinhaDigitavel_Bol, ")
                strSQL.Append(" BoletoConfirmado.StatusBanco_Bol, ")
                strSQL.Append(" Boleto.EnviaPorEmail_bol, ")
                strSQL.Append(" Case When Boleto.DataEnvioPorEmail_bol Is NULL Then 0 Else 1 End AS BoletoEnviado_bol, ")
                strSQL.Append(" Boleto.DataEnvioPorEmail_bol, ")
                strSQL.Append(" Boleto.DataReenvioPorEmail_bol   , ")
                ' Data_Prc and DataPror_Prc are the same expression: the open installment's date
                ' when the ContasReceber LEFT JOIN matches, otherwise the boleto's due date.
                strSQL.Append(" ISNULL(ContasReceber.Data_Prc, Boleto.DataVenc_Bol) AS Data_Prc, ")
                strSQL.Append(" ISNULL(ContasReceber.Data_Prc, Boleto.DataVenc_Bol) AS DataPror_Prc, ")
                ' Prefers the collection parameter linked through the boleto's own company and
                ' NumPcb over the one reached through the installment. The same expression is
                ' passed to the collection-type filter, so the filter tests exactly the value
                ' shown.
                strSQL.Append(" ISNULL(ParametroCobrancaBoleto.TipoCobrancaCbc_pcb, ParametroCobranca.TipoCobrancaCbc_pcb) AS TipoCobrancaCbc_pcb, ")
                strSQL.Append(" Boleto.CampoLivre_Bol, ")
                strSQL.Append(" Boleto.DataAlt_Bol, ")
                strSQL.Append(" Boleto.ValMultaAtraso_Bol, ")
                strSQL.Append(" Boleto.ValDiaAtraso_Bol, ")
                strSQL.Append(" ISNULL(Boleto.NumPcb_bol, ContasReceber.NumPcb_prc) AS NumPcb_prc, ")
                strSQL.Append(" RecebAuto.DataLimiteDescCond_Rea, ")
                strSQL.Append(" RecebAuto.ValDescontoCondicional_Rea, ")
                strSQL.Append(" ParametroCobrancaBoleto.Descr_pcb, ")
                strSQL.Append(" Boleto.NumPcb_bol, ")
                strSQL.Append(" Boleto.Empresa_bol as EmpresaPcb_bol, ")
                strSQL.Append(" Boleto.Origem_bol ")
                ' DebitoAutomatico is 1 only when the TipoDebito join matched the installment's
                ' parameter, and 0 otherwise.
                strSQL.Append(", ISNULL(DebitoAutomatico, 0) AS DebitoAutomatico")
                ' Installment grace if it is positive, otherwise the sale's, otherwise 0. Example:
                ' installment 0 and sale 5 give 5; installment 3 and sale 5 give 3; both NULL give
                ' 0.
                strSQL.Append(", (CASE WHEN COALESCE(ContasReceber.CarenciaAtraso_prc, 0) > 0 THEN ContasReceber.CarenciaAtraso_prc ELSE COALESCE(Vendas.CarenciaAtraso_Ven, 0)END) AS CarenciaAtrasoParcela")
                strSQL.Append(", Boleto.Agencia_bol")
                strSQL.Append(", Boleto.Convenio_bol")
                strSQL.Append(", Boleto.TipoInsc_bol")
                strSQL.Append(", Boleto.CGC_bol")
                strSQL.Append(", Boleto.RegistroOnLine_Bol")
                strSQL.Append(", Boleto.OrigemBoleto_bol")
                strSQL.Append(", Boleto.Ididc_bol")
                strSQL.Append(" FROM RecebAuto ")
                strSQL.Append(" INNER JOIN Boleto ")
                strSQL.Append("    ON RecebAuto.SeuNum_Rea = Boleto.SeuNum_Bol ")
                strSQL.Append("    AND RecebAuto.Banco_Rea = Boleto.Banco_Bol ")
                strSQL.Append(" INNER JOIN ")
                ' Ranks the confirmed rows of each SeuNum/Banco pair by Num_Bol, highest first,
                ' and the join keeps only rank 1, the latest confirmation. Two rows with the same
                ' Num_Bol but a different StatusBanco_Bol both get rank 1 and both survive.
                strSQL.Append("            (SELECT DISTINCT Num_Bol, StatusBanco_Bol, SeuNum_Bol, Banco_Bol, ")
                strSQL.Append("            RANK() OVER(PARTITION BY SeuNum_Bol, Banco_Bol ORDER BY Num_Bol DESC) AS NumLinha ")
                strSQL.Append("                 FROM BoletoConfirmado ")
                ' And binds tighter than Or, so WHERE 1 = 1 is written when both dates parse, or a
                ' boleto number is given, or a nosso número is given. Those are exactly the cases
                ' that append AND clauses below. Because the filters sit inside the ranking
                ' subquery, the "latest" boleto is chosen only among the rows that match them.
                If IsDate(DataInicial) And IsDate(DataFinal) Or (Not String.IsNullOrEmpty(NumeroBoleto)) Or (Not String.IsNullOrEmpty(NossoNumero)) Then
                    strSQL.Append(" WHERE 1 = 1")
                End If
                If IsDate(DataInicial) And IsDate(DataFinal) Then
                    ' Covers whole days: the start is formatted at 00:00:00 and the end at
                    ' 23:59:59. Date.Parse reads both strings in the current culture, after IsDate
                    ' has accepted them.
                    strSQL.Append(" AND BoletoConfirmado.DataGera_Bol BETWEEN '" + Format(Date.Parse(DataInicial), "MM/dd/yyyy 00:00:00") + "' AND '" + Format(Date.Parse(DataFinal), "MM/dd/yyyy 23:59:59") + "'")
                End If
                If Not String.IsNullOrEmpty(NumeroBoleto) Then
                    strSQL.Append(" AND (BoletoConfirmado.Num_Bol=" + NumeroBoleto.Trim + ")")
                End If
                If Not String.IsNullOrEmpty(NossoNumero) Then
                    strSQL.Append(" AND (BoletoConfirmado.SeuNum_Bol='" + Replace(NossoNumero.Trim, "'", "''") + "')")
                End If
                strSQL.Append("             ) AS BoletoConfirmado ")

                strSQL.Append("    ON BoletoConfirmado.SeuNum_Bol = Boleto.SeuNum_Bol ")
                strSQL.Append("    AND BoletoConfirmado.Banco_Bol = Boleto.Banco_Bol ")
                strSQL.Append("    AND BoletoConfirmado.NumLinha = 1 ")
                strSQL.Append(" INNER JOIN RecebAutoConfirmado ")
                strSQL.Append("    ON RecebAutoConfirmado.Empresa_Rea = RecebAuto.Empresa_Rea ")
                strSQL.Append("   AND RecebAutoConfirmado.ObraPrc_Rea = RecebAuto.ObraPrc_Rea ")
                strSQL.Append("   AND RecebAutoConfirmado.NumVendPrc_Rea = RecebAuto.NumVendPrc_Rea ")
                strSQL.Append("   AND RecebAutoConfirmado.NumParcPrc_Rea = RecebAuto.NumParcPrc_Rea ")
                strSQL.Append("   AND RecebAutoConfirmado.NumParcGerPrc_Rea = RecebAuto.NumParcGerPrc_Rea ")
                strSQL.Append("   AND RecebAutoConfirmado.TipoPrc_Rea = RecebAuto.TipoPrc_Rea ")
                strSQL.Append("   AND RecebAutoConfirmado.SeuNum_Rea = RecebAuto.SeuNum_Rea ")
                strSQL.Append("   AND RecebAutoConfirmado.Banco_Rea = RecebAuto.Banco_Rea ")
                ' Ties the pending link row to the confirmed row with the same boleto number as
                ' the latest confirmation picked by the ranking.
                strSQL.Append("   AND RecebAutoConfirmado.NumBol_Rea = BoletoConfirmado.Num_Bol ")
                strSQL.Append(" INNER JOIN Empresas ")
                strSQL.Append("    ON RecebAuto.Empresa_rea = Empresas.Codigo_emp")
                strSQL.Append(" INNER JOIN Pessoas ")
                strSQL.Append("    ON Boleto.ClienteVen_bol = Pessoas.cod_pes")
                strSQL.Append(" LEFT JOIN PesEndereco ")
                strSQL.Append("    ON Pessoas.cod_pes = PesEndereco.CodPes_pend ")
                strSQL.Append("    AND PesEndereco.Tipo_pend = 0 ")
                strSQL.Append(" LEFT OUTER JOIN  ContasReceber")
                strSQL.Append("    ON  RecebAuto.Empresa_rea       = ContasReceber.Empresa_prc  ")
                strSQL.Append("    AND RecebAuto.ObraPrc_Rea       = ContasReceber.Obra_Prc  ")
                strSQL.Append("    AND RecebAuto.NumVendPrc_Rea    = ContasReceber.NumVend_prc  ")
                strSQL.Append("    AND RecebAuto.TipoPrc_Rea       = ContasReceber.Tipo_Prc  ")
                strSQL.Append("    AND RecebAuto.NumParcGerPrc_Rea = ContasReceber.NumParcGer_Prc  ")
                strSQL.Append("    AND RecebAuto.NumParcPrc_Rea    = ContasReceber.NumParc_Prc ")
                strSQL.Append(" LEFT OUTER JOIN  Vendas")
                strSQL.Append("    ON  ContasReceber.Empresa_prc = Vendas.Empresa_ven")
                strSQL.Append("    AND ContasReceber.Obra_Prc    = Vendas.Obra_Ven")
                strSQL.Append("    AND ContasReceber.NumVend_prc = Vendas.Num_Ven")
                strSQL.Append(" LEFT JOIN CustasTipo ON CustasTipo.Num_Ctp = ContasReceber.NumCtp_prc ")
                strSQL.Append(" LEFT JOIN ParametroCobranca ")
                strSQL.Append("    ON  ParametroCobranca.Empresa_pcb = ContasReceber.Empresa_prc ")
                strSQL.Append("    AND ParametroCobranca.Num_pcb = ContasReceber.NumPcb_prc ")
                ' Fn_ListEmpObr receives a literal list whose empresa and obra columns are read
                ' here as bank number and collection type, with obra converted to TINYINT. The
                ' pairs 1/2, 341/2 and 104/5 are the ones
                ' CarregarBancosQuePermitemManutencaoBoleto adds outside ChamadaViaProUAU calls.
                ' The join uses the installment's ParametroCobranca, not the boleto's.
                strSQL.Append(" LEFT JOIN   (  ")
                strSQL.Append("            SELECT empresa                 AS banco  ")
                strSQL.Append("                 , CONVERT(TINYINT, obra)  AS tipoCobranca  ")
                strSQL.Append("                 , 1                       AS DebitoAutomatico  ")
                strSQL.Append("            FROM   Fn_ListEmpObr('1|2,341|2,104|5', ',')  ")
                strSQL.Append("        )    AS TipoDebito  ")
                strSQL.Append("    ON  ParametroCobranca.NumeroBanco_pcb = TipoDebito.banco  ")
                strSQL.Append("    AND ParametroCobranca.TipoCobrancaCbc_pcb = TipoDebito.tipoCobranca")
                strSQL.Append(" LEFT JOIN ParametroCobranca  AS ParametroCobrancaBoleto ")
                strSQL.Append("    ON  ParametroCobrancaBoleto.Empresa_pcb = Boleto.Empresa_bol ")
                strSQL.Append("    AND ParametroCobrancaBoleto.Num_pcb = Boleto.NumPcb_bol ")
                ' Joins the current user's entry for the boleto's company, bank and account.
                ' Together with the IS NULL filter further down, this keeps only boletos for which
                ' the user has no such entry. Both pieces are skipped unless the flag is True and
                ' the configuration reads "Sim". The Usuario value has its apostrophes doubled.
                If ValidaPermissaoUsuarioParaContaCorrente AndAlso geraConfigs.ConsultarConfigGerais("ConfGeral", "WPermissaoContaParcela", "-1") = "Sim" Then
                    strSQL.Append(" LEFT JOIN BancoContaUsuarios ")
                    strSQL.Append("    ON  BancoContaUsuarios.Empresa_BcoCont = Boleto.Empresa_bol ")
                    strSQL.Append("    AND BancoContaUsuarios.Conta_BcoCont = Boleto.ContaBanco_bol ")
                    strSQL.Append("    AND BancoContaUsuarios.Banco_BcoCont = Boleto.Banco_Bol ")
                    strSQL.Append("    AND BancoContaUsuarios.Usuario_BcoCont = '" + Replace(Usuario, "'", "''") + "' ")
                End If
                strSQL.Append(" WHERE 1 = 1 ")
                ' AND 1 = 2 keeps the column shape but returns no rows, and every other filter is
                ' skipped. The joins above are still built.
                If RetornaRecordsetVazio Then
                    strSQL.Append(" AND 1 = 2")
                Else
                    If ApenasBoletosDosTiposDeCobrancaQuePermitemManutencao Then
                        ' Passes the bank column from RecebAuto and the same type expression that
                        ' is selected as TipoCobrancaCbc_pcb.
                        strSQL.Append(RetornarInstrucaoSQLParaFiltrarTiposDeCobrancasDeManutencao("RecebAuto.Banco_Rea", "ISNULL(ParametroCobrancaBoleto.TipoCobrancaCbc_pcb, ParametroCobranca.TipoCobrancaCbc_pcb)", ChamadaViaProUAU))
                    End If
                    If Not String.IsNullOrEmpty(Empresa) Then
                        strSQL.Append(" AND RecebAuto.Empresa_rea IN (" + Empresa.Trim() + ")")
                    End If
                    If Not String.IsNullOrEmpty(NossoNumero) Then
                        strSQL.Append(" AND (RecebAuto.SeuNum_Rea='" + Replace(NossoNumero.Trim, "'", "''") + "')")
                    End If
                    If Not String.IsNullOrEmpty(Banco) Then
                        strSQL.Append(" AND (Boleto.Banco_Bol=" + Banco.Trim + ")")
                    End If
                    If Not String.IsNullOrEmpty(NumeroBoleto) Then
                        strSQL.Append(" AND (BoletoConfirmado.Num_Bol=" + NumeroBoleto.Trim + ")")
                    End If
                    If Not String.IsNullOrEmpty(Cliente) Then
                        ' TrocarCaracteresEspeciais runs first. Then * and ? become the LIKE
                        ' wildcards % and _, and apostrophes are doubled last. Example: "SIL*"
                        ' becomes the pattern "SIL%". Nome_pes is unqualified and resolves to
                        ' Pessoas.
                        NomeCliente = Replace(Replace(MetodosGerais.TrocarCaracteresEspeciais(Cliente.Trim), "*", "%"), "?", "_")
                        strSQL.Append(" AND (Nome_pes LIKE '" + Replace(NomeCliente, "'", "''") + "')")
                    End If
                    If IsDate(DataInicial) And IsDate(DataFinal) Then
                        strSQL.Append(" AND Boleto.DataGera_Bol BETWEEN '" + Format(Date.Parse(DataInicial), "MM/dd/yyyy 00:00:00") + "' AND '" + Format(Date.Parse(DataFinal), "MM/dd/yyyy 23:59:59") + "'")
                    End If
                    If ValidaPermissaoUsuarioParaContaCorrente AndAlso geraConfigs.ConsultarConfigGerais("ConfGeral", "WPermissaoContaParcela", "-1") = "Sim" Then
                        strSQL.Append(" AND BancoContaUsuarios.Conta_BcoCont IS NULL ")
                    End If
                End If
                ' UNION removes rows that are identical across the two parts. The two SELECT lists
                ' must match in count and in order, and the result columns take their names from
                ' the pending part.
                strSQL.Append(" UNION ")
            End If

            '-- Boletos gerador pelo ProceAdmin Expurgo Propostas expiradas em 05/10/2021
            If ApenasBoletosExpirados Then
                ' Expired mode opens the outer derived table here, closed later as
                ' BoletosQuePodemExpirar, and skips every pending part.
                strSQL.Append("SELECT * ")
                strSQL.Append(" FROM (")
            End If

            ' Confirmed sale part: the latest confirmation of each SeuNum/Banco pair that no
            ' longer has a row in Boleto. It runs in both modes.
            strSQL.Append("SELECT ")
            strSQL.Append(" BoletoConfirmado.NumArq_Bol, ")
            strSQL.Append(" BoletoConfirmado.Num_Bol, ")
            strSQL.Append(" BoletoConfirmado.SeuNum_Bol, ")
            strSQL.Append(" BoletoConfirmado.Banco_Bol, ")
            strSQL.Append(" RecebAutoConfirmado.Empresa_Rea, ")
            strSQL.Append(" Empresas.Desc_emp, ")
            ' In expired mode these columns are renamed with the _Prc and Cliente_CVen names that
            ' the expired-mode result exposes. In normal mode they keep plain names, because a
            ' UNION takes its column names from its first SELECT, which is the pending part.
            strSQL.Append(" RecebAutoConfirmado.ObraPrc_Rea " + If(ApenasBoletosExpirados, " AS Obra_Prc, ", ", "))
            strSQL.Append(" RecebAutoConfirmado.NumVendPrc_Rea " + If(ApenasBoletosExpirados, " AS NumVend_Prc, ", ", "))
            strSQL.Append(" RecebAutoConfirmado.TipoPrc_Rea " + If(ApenasBoletosExpirados, " AS Tipo_Prc, ", ", "))
            strSQL.Append(" RecebAutoConfirmado.NumParcPrc_Rea " + If(ApenasBoletosExpirados, " AS NumParc_Prc, ", ", "))
            strSQL.Append(" RecebAutoConfirmado.ValorPar_Rea " + If(ApenasBoletosExpirados, " AS Valor_Prc, ", ", "))
            strSQL.Append(" RecebAutoConfirmado.Agrupado_Rea, ")
            strSQL.Append(" BoletoConfirmado.DataGera_Bol, ")
            strSQL.Append(" BoletoConfirmado.DataEmis_Bol, ")
            strSQL.Append(" BoletoConfirmado.DataVenc_Bol, ")
            strSQL.Append(" RecebAutoConfirmado.Status_Rea " + If(ApenasBoletosExpirados, " AS Status_Prc, ", ", "))
            strSQL.Append(" BoletoConfirmado.ClienteVen_Bol " + If(ApenasBoletosExpirados, " AS Cliente_CVen, ", ", "))
            strSQL.Append(" Pessoas.nome_pes, ")
            strSQL.Append(" Pessoas.nomeFant_pes, ")
            strSQL.Append(" Pessoas.cpf_pes, ")
            strSQL.Append(" Pessoas.tipo_pes, ")
            strSQL.Append(" RecebAutoConfirmado.ComRes_Rea, ")
            strSQL.Append(" RecebAutoConfirmado.ValRes_Rea, ")
            strSQL.Append(" RecebAutoConfirmado.NumParcGerPrc_Rea, ")
            strSQL.Append(" RecebAutoConfirmado.Antecipado_Rea, ")
            strSQL.Append(" BoletoConfirmado.ValDoc_Bol, ")
            strSQL.Append(" RecebAutoConfirmado.ValDesc_Rea, ")
            strSQL.Append(" RecebAutoConfirmado.StatusCarteira_Rea, ")
            strSQL.Append(" RecebAutoConfirmado.OcorrenciaExclusao_rea, ")
            strSQL.Append(" RecebAutoConfirmado.usrCad_Rea, ")
            strSQL.Append(" RecebAutoConfirmado.UsrAlt_Rea, ")
            strSQL.Append(" RecebAutoConfirmado.DataExclusao_Rea, ")
            strSQL.Append(" RecebAutoConfirmado.StatusConstrugiro_rea, ")
            strSQL.Append(" BoletoConfirmado.NumDoc_Bol, ")
            strSQL.Append(" BoletoConfirmado.Aceite_Bol, ")
            strSQL.Append(" BoletoConfirmado.Especie_Bol, ")
            strSQL.Append(" BoletoConfirmado.Carteira_Bol, ")
            strSQL.Append(" BoletoConfirmado.EspecieDoc_Bol, ")
            strSQL.Append(" BoletoConfirmado.AgCodCed_Bol, ")
            strSQL.Append(" BoletoConfirmado.NossoNum_Bol, ")
            strSQL.Append(" BoletoConfirmado.ValDesconto_Bol, ")
            strSQL.Append(" BoletoConfirmado.ValDeducao_Bol, ")
            strSQL.Append(" BoletoConfirmado.ValMoraMulta_Bol, ")
            strSQL.Append(" BoletoConfirmado.ValAcrescimo_Bol, ")
            strSQL.Append(" BoletoConfirmado.ValCobrado_Bol, ")
            strSQL.Append(" BoletoConfirmado.DataCorrecao_Bol, ")
            strSQL.Append(" BoletoConfirmado.UsoBanco_Bol, ")
            strSQL.Append(" BoletoConfirmado.ContaBanco_bol, ")
            strSQL.Append(" BoletoConfirmado.BoletoParcial_bol, ")
            strSQL.Append(" BoletoConfirmado.LinhaDigitavel_Bol, ")
            strSQL.Append(" BoletoConfirmado.StatusBanco_Bol, ")
            strSQL.Append(" BoletoConfirmado.EnviaPorEmail_bol, ")
            strSQL.Append(" CASE WHEN BoletoConfirmado.DataEnvioPorEmail_bol IS NULL THEN 0 ELSE 1 END AS BoletoEnviado_bol, ")
            strSQL.Append(" BoletoConfirmado.DataEnvioPorEmail_bol, ")
            strSQL.Append(" BoletoConfirmado.DataReenvioPorEmail_bol, ")
            strSQL.Append(" ISNULL(Recebidas.Data_Prc, BoletoConfirmado.DataVenc_Bol) AS Data_Prc, ")
            strSQL.Append(" ISNULL(Recebidas.Data_Prc, BoletoConfirmado.DataVenc_Bol) AS DataPror_Prc, ")
            strSQL.Append(" ISNULL(ParametroCobrancaBoleto.TipoCobrancaCbc_pcb, ParametroCobranca.TipoCobrancaCbc_pcb) AS TipoCobrancaCbc_pcb , ")
            strSQL.Append(" BoletoConfirmado.CampoLivre_Bol, ")
            strSQL.Append(" BoletoConfirmado.DataAlt_Bol, ")
            strSQL.Append(" BoletoConfirmado.ValMultaAtraso_Bol, ")
            strSQL.Append(" BoletoConfirmado.ValDiaAtraso_Bol, ")
            strSQL.Append(" ISNULL(BoletoConfirmado.NumPcb_bol, Recebidas.NumPcb_prc) AS NumPcb_prc, ")
            strSQL.Append(" RecebAutoConfirmado.DataLimiteDescCond_Rea, ")
            strSQL.Append(" RecebAutoConfirmado.ValDescontoCondicional_Rea, ")
            strSQL.Append(" ParametroCobrancaBoleto.Descr_pcb , ")
            strSQL.Append(" BoletoConfirmado.NumPcb_bol, ")
            strSQL.Append(" BoletoConfirmado.Empresa_Bol as EmpresaPcb_bol, ")
            strSQL.Append(" BoletoConfirmado.Origem_bol ")
            strSQL.Append(", ISNULL(DebitoAutomatico, 0) AS DebitoAutomatico")
            strSQL.Append(", (CASE WHEN COALESCE(Recebidas.CarenciaAtraso_prc, 0) > 0 THEN Recebidas.CarenciaAtraso_prc ELSE COALESCE(Vendas.CarenciaAtraso_Ven, 0)END) AS CarenciaAtrasoParcela")
            strSQL.Append(", BoletoConfirmado.Agencia_bol")
            strSQL.Append(", BoletoConfirmado.Convenio_bol")
            strSQL.Append(", BoletoConfirmado.TipoInsc_bol")
            strSQL.Append(", BoletoConfirmado.CGC_bol")
            strSQL.Append(", BoletoConfirmado.RegistroOnLine_Bol")
            strSQL.Append(", BoletoConfirmado.OrigemBoleto_bol")
            strSQL.Append(", BoletoConfirmado.Ididc_bol")
            ' These extra columns exist only in expired mode. That works because the pending parts
            ' are skipped then, and the confirmed proposal part adds the same columns in the same
            ' order.
            If ApenasBoletosExpirados Then
                strSQL.Append(", ISNULL(Recebidas.Origem_Prc, RecebAutoConfirmado.NumParcGerPrc_Rea) AS Origem_Prc, ")
                strSQL.Append(" ISNULL(Recebidas.TotParc_Prc, 1) AS TotParc_Prc, ")
                strSQL.Append(" ISNULL(Recebidas.NumParcGer_Prc, RecebAutoConfirmado.NumParcGerPrc_Rea) AS NumParcGer_Prc, ")
                strSQL.Append(" Recebidas.Obs_Prc, ")
                strSQL.Append(" COALESCE(Recebidas.OrigemCusta_Prc, 0) AS OrigemCusta_Prc, ")
                strSQL.Append(" COALESCE(Vendas.IntExt_ven, 'E') AS IntExt_ven, ")
                strSQL.Append(" COALESCE(Vendas.Juros_Ven,0) AS Juros_Ven, ")
                strSQL.Append(" COALESCE(Vendas.multa_Ven,0) AS multa_Ven, ")
                strSQL.Append(" ISNULL(VendasVinculo.Empresa_vvc, RecebAutoConfirmado.Empresa_Rea) AS Empresa_vvc, ")
                strSQL.Append(" ISNULL(VendasVinculo.Obra_vvc, RecebAutoConfirmado.ObraPrc_Rea) AS Obra_vvc, ")
                strSQL.Append(" ISNULL(VendasVinculo.NumVend_vvc, RecebAutoConfirmado.NumVendPrc_Rea) AS NumVend_vvc, ")
                strSQL.Append(" ISNULL(CCorrente.DiasExpiracaoBoleto_banco, ConfigEmpresas.Valor_cfg) AS DiasExpiracaoBoleto ")
            End If
            ' ABoletoConfirmado picks MAX(Num_Bol) for each SeuNum/Banco pair over the whole
            ' table. Unlike the ranking in the pending part, the date and number filters apply
            ' after the latest row is chosen, so a newer confirmation outside the filters hides
            ' the older ones.
            strSQL.Append(" FROM BoletoConfirmado ")
            strSQL.Append("INNER JOIN (SELECT BOLETOCONFIRMADO.SeuNum_Bol AS ASeuNum_Bol, ")
            strSQL.Append("                        BOLETOCONFIRMADO.Banco_Bol AS ABanco_Bol, ")
            strSQL.Append("                        MAX(BOLETOCONFIRMADO.Num_Bol) AS ANum_Bol ")
            strSQL.Append("                FROM BOLETOCONFIRMADO Group By BOLETOCONFIRMADO.SeuNum_Bol, ")
            strSQL.Append("                                                      BOLETOCONFIRMADO.Banco_Bol) AS ABoletoConfirmado ")
            strSQL.Append("  ON ABoletoConfirmado.ASeuNum_Bol = BoletoConfirmado.SeuNum_Bol ")
            strSQL.Append("  AND ABoletoConfirmado.ABanco_Bol = BoletoConfirmado.Banco_Bol ")
            strSQL.Append(" AND ABoletoConfirmado.ANum_Bol = BoletoConfirmado.Num_Bol ")
            strSQL.Append(" INNER JOIN Empresas ")
            strSQL.Append("   ON BoletoConfirmado.Empresa_Bol = Empresas.Codigo_emp ")
            ' LEFT here, INNER in the pending part: a confirmed boleto without a matching person
            ' still appears with NULL names, unless a Cliente filter on Nome_pes removes it.
            strSQL.Append(" LEFT JOIN Pessoas ")
            strSQL.Append("   ON Cod_Pes = ClienteVen_Bol ")
            strSQL.Append(" INNER JOIN RecebAutoConfirmado ")
            strSQL.Append("   ON RecebAutoConfirmado.NumBol_Rea = BoletoConfirmado.Num_Bol ")
            strSQL.Append("   AND RecebAutoConfirmado.SeuNum_Rea = BoletoConfirmado.SeuNum_Bol ")
            strSQL.Append("   AND RecebAutoConfirmado.Banco_Rea = BoletoConfirmado.Banco_Bol ")
            ' Paid installments from Recebidas and open ones from ContasReceber are stacked by
            ' position. The derived table takes the first SELECT's names, so ContasReceber rows
            ' are read as Empresa_rec, Obra_Rec and so on. UNION ALL keeps both rows if an
            ' installment appears in both tables.
            strSQL.Append(" LEFT JOIN ( ")
            strSQL.Append("             SELECT Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec, NumParcGer_Rec, Tipo_Rec, NumPcb_Rec, DtParc_Rec AS Data_Prc ")
            strSQL.Append("                  , OrigParc_Rec AS Origem_Prc, TotParc_Rec AS TotParc_Prc, NumParcGer_Rec AS NumParcGer_Prc, NumPcb_rec AS NumPcb_prc ")
            strSQL.Append("                  , Obs_rec AS Obs_Prc, OrigemCusta_Rec AS OrigemCusta_Prc, CarenciaAtraso_rec AS CarenciaAtraso_prc")
            strSQL.Append("     FROM   Recebidas ")

            strSQL.Append("     UNION ALL  ")

            strSQL.Append("             SELECT Empresa_prc, Obra_Prc, NumVend_Prc, NumParc_Prc, NumParcGer_Prc, Tipo_Prc, NumPcb_prc, Data_Prc ")
            strSQL.Append("                  , Origem_Prc, TotParc_Prc, NumParcGer_Prc, NumPcb_prc, Obs_Prc, OrigemCusta_Prc, CarenciaAtraso_prc ")
            strSQL.Append("     FROM   ContasReceber ")

            strSQL.Append("            )  AS Recebidas ")

            strSQL.Append("    ON  Recebidas.Empresa_rec    = RecebAutoConfirmado.Empresa_Rea ")
            strSQL.Append("    AND Recebidas.Obra_Rec       = RecebAutoConfirmado.ObraPrc_Rea ")
            strSQL.Append("    AND Recebidas.NumVend_Rec    = RecebAutoConfirmado.NumVendPrc_Rea ")
            strSQL.Append("    AND Recebidas.NumParc_Rec    = RecebAutoConfirmado.NumParcPrc_Rea ")
            strSQL.Append("    AND Recebidas.NumParcGer_Rec = RecebAutoConfirmado.NumParcGerPrc_Rea ")
            strSQL.Append("    AND Recebidas.Tipo_Rec       = RecebAutoConfirmado.TipoPrc_Rea ")
            strSQL.Append(" LEFT JOIN ParametroCobranca ")
            strSQL.Append("    On  ParametroCobranca.Empresa_pcb = BoletoConfirmado.Empresa_bol ")
            strSQL.Append("    And ParametroCobranca.Num_pcb = BoletoConfirmado.NumPcb_bol ")
            strSQL.Append(" LEFT JOIN   (  ")
            strSQL.Append("            SELECT empresa                 AS banco  ")
            strSQL.Append("                 , CONVERT(TINYINT, obra)  AS tipoCobranca  ")
            strSQL.Append("                 , 1                       AS DebitoAutomatico  ")
            strSQL.Append("            FROM   Fn_ListEmpObr('1|2,341|2,104|5', ',')  ")
            strSQL.Append("        )    AS TipoDebito  ")
            strSQL.Append("    ON  ParametroCobranca.NumeroBanco_pcb = TipoDebito.banco  ")
            strSQL.Append("    AND ParametroCobranca.TipoCobrancaCbc_pcb = TipoDebito.tipoCobranca")
            strSQL.Append(" LEFT JOIN ParametroCobranca AS ParametroCobrancaBoleto ")
            strSQL.Append("    ON  ParametroCobrancaBoleto.Empresa_pcb = BoletoConfirmado.Empresa_bol ")
            strSQL.Append("    AND ParametroCobrancaBoleto.Num_pcb = BoletoConfirmado.NumPcb_bol ")
            ' Open sales from Vendas and sales from VendasRecebidas are stacked under Vendas'
            ' names. The join goes through Recebidas, so these columns stay NULL whenever no
            ' installment matched.
            strSQL.Append(" LEFT JOIN (")
            strSQL.Append("             SELECT Empresa_ven ")
            strSQL.Append("           , Obra_Ven ")
            strSQL.Append("           , Num_Ven ")
            strSQL.Append("           , IntExt_ven ")
            strSQL.Append("           , Juros_Ven ")
            strSQL.Append("           , Multa_Ven ")
            strSQL.Append("           , CarenciaAtraso_Ven ")
            strSQL.Append("    FROM Vendas ")

            strSQL.Append("    UNION ")

            strSQL.Append("             SELECT Empresa_vrec        AS Empresa_ven ")
            strSQL.Append("                  , Obra_Vrec           AS Obra_Ven ")
            strSQL.Append("                  , Num_Vrec            AS Num_Ven ")
            strSQL.Append("                  , IntExt_VRec         AS IntExt_ven ")
            strSQL.Append("                  , Juros_VRec          AS Juros_Ven ")
            strSQL.Append("                  , Multa_VRec          AS Multa_Ven ")
            strSQL.Append("                  , CarenciaAtraso_VRec AS CarenciaAtraso_Ven ")
            strSQL.Append("    FROM VendasRecebidas ")

            strSQL.Append("            ) AS Vendas ")
            strSQL.Append("    ON  Vendas.Empresa_ven = Recebidas.Empresa_rec ")
            strSQL.Append("    AND Vendas.Obra_Ven = Recebidas.Obra_Rec ")
            strSQL.Append("    AND Vendas.Num_Ven = Recebidas.NumVend_Rec ")

            ' The inner joins restrict expired mode to companies that have a WExcluiBoletoExpirado
            ' configuration row, and to boletos whose ParametroCobranca resolves to a CCorrente
            ' account. DiasExpiracaoBoleto prefers the account's value over the company
            ' configuration value.
            If ApenasBoletosExpirados Then
                strSQL.Append(" INNER JOIN ConfigEmpresas ")
                strSQL.Append("  ON RecebAutoConfirmado.Empresa_Rea = ConfigEmpresas.CodEmp_cfg ")
                strSQL.Append("  AND ConfigEmpresas.Configuracao_cfg = 'WExcluiBoletoExpirado' ")
                strSQL.Append(" INNER JOIN CCorrente ")
                strSQL.Append("    ON  CCorrente.Empresa_banco = ParametroCobranca.Empresa_pcb ")
                strSQL.Append("    AND CCorrente.Numero_banco = ParametroCobranca.NumeroBanco_pcb ")
                strSQL.Append("    AND CCorrente.Conta_banco = ParametroCobranca.ContaBanco_pcb ")
                strSQL.Append(" LEFT JOIN VendasVinculo ")
                strSQL.Append("    ON  VendasVinculo.EmpresaLink_vvc = Recebidas.Empresa_rec ")
                strSQL.Append("    AND VendasVinculo.ObraLink_vvc = Recebidas.Obra_Rec ")
                strSQL.Append("    AND VendasVinculo.NumVendLink_vvc = Recebidas.NumVend_Rec ")
            End If

            If ValidaPermissaoUsuarioParaContaCorrente AndAlso geraConfigs.ConsultarConfigGerais("ConfGeral", "WPermissaoContaParcela", "-1") = "Sim" Then
                strSQL.Append(" LEFT JOIN BancoContaUsuarios ")
                strSQL.Append("    ON BancoContaUsuarios.Empresa_BcoCont = BoletoConfirmado.Empresa_bol ")
                strSQL.Append("    AND BancoContaUsuarios.Conta_BcoCont = BoletoConfirmado.ContaBanco_bol ")
                strSQL.Append("    AND BancoContaUsuarios.Banco_BcoCont = BoletoConfirmado.Banco_Bol ")
                strSQL.Append("    AND BancoContaUsuarios.Usuario_BcoCont = '" + Replace(Usuario, "'", "''") + "' ")
            End If

            strSQL.Append(" WHERE 1 = 1 ")
            If RetornaRecordsetVazio Then
                strSQL.Append(" AND 1 = 2")
            Else
                If ApenasBoletosDosTiposDeCobrancaQuePermitemManutencao Then
                    ' Filters on the confirmed table's bank column, with the same type expression
                    ' as the selected TipoCobrancaCbc_pcb.
                    strSQL.Append(RetornarInstrucaoSQLParaFiltrarTiposDeCobrancasDeManutencao("RecebAutoConfirmado.Banco_Rea", "ISNULL(ParametroCobrancaBoleto.TipoCobrancaCbc_pcb, ParametroCobranca.TipoCobrancaCbc_pcb)"))
                End If
                If Not String.IsNullOrEmpty(Empresa) Then
                    strSQL.Append(" AND RecebAutoConfirmado.Empresa_rea IN (" + Empresa.Trim() + ")")
                End If
                If Not String.IsNullOrEmpty(NossoNumero) Then
                    ' Compared as a number here, unlike the quoted comparison in the pending part.
                    ' "00123" matches SeuNum_Rea 123, and a non-numeric nosso número throws
                    ' ArgumentException from this part.
                    strSQL.Append(" AND (RecebAutoConfirmado.SeuNum_Rea=" + FormatarNumeroSQL(NossoNumero) + ")")
                End If
                If Not String.IsNullOrEmpty(Banco) Then
                    strSQL.Append(" AND (BoletoConfirmado.Banco_Bol=" + Banco.Trim + ")")
                End If
                If Not String.IsNullOrEmpty(NumeroBoleto) Then
                    strSQL.Append(" AND (BoletoConfirmado.Num_Bol=" + NumeroBoleto.Trim + ")")
                End If
                If Not String.IsNullOrEmpty(Cliente) Then
                    NomeCliente = Replace(Replace(MetodosGerais.TrocarCaracteresEspeciais(Cliente.Trim), "*", "%"), "?", "_")
                    strSQL.Append(" AND (Nome_pes LIKE '" + Replace(NomeCliente, "'", "''") + "')")
                End If
                If IsDate(DataInicial) And IsDate(DataFinal) Then
                    strSQL.Append(" AND BoletoConfirmado.DataGera_Bol BETWEEN '" + Format(Date.Parse(DataInicial), "MM/dd/yyyy 00:00:00") + "' AND '" + Format(Date.Parse(DataFinal), "MM/dd/yyyy 23:59:59") + "'")
                End If
                If ValidaPermissaoUsuarioParaContaCorrente AndAlso geraConfigs.ConsultarConfigGerais("ConfGeral", "WPermissaoContaParcela", "-1") = "Sim" Then
                    strSQL.Append(" AND BancoContaUsuarios.Conta_BcoCont IS NULL ")
                End If
                ' Expired mode excludes status 2 in addition to the statuses excluded in normal
                ' mode.
                If ApenasBoletosExpirados Then
                    strSQL.Append(" AND BoletoConfirmado.StatusBanco_Bol NOT IN(2,3,5,7,8,9) ")
                Else
                    strSQL.Append(" AND BoletoConfirmado.StatusBanco_Bol NOT IN(3,5,7,8,9) ")
                End If
                ' When called with ChamadaViaProUAU, the confirmed parts keep only link rows with
                ' Status_Rea = 1. The pending parts have no such filter.
                If ChamadaViaProUAU Then
                    strSQL.Append(" AND RecebAutoConfirmado.Status_Rea = 1 ")
                End If
                ' Confirmed boletos that still have a row in Boleto are left to the pending part,
                ' which requires that row. Each boleto therefore comes through only one of the two
                ' parts.
                strSQL.Append(" AND NOT EXISTS(")
                strSQL.Append("                SELECT SeuNum_Bol ")
                strSQL.Append("                   FROM Boleto ")
                strSQL.Append("                     WHERE SeuNum_Bol = BoletoConfirmado.SeuNum_Bol ")
                strSQL.Append("                       AND Banco_Bol = BoletoConfirmado.Banco_Bol ")
                strSQL.Append("               ) ")
                ' Expired mode needs a non-empty nosso número. It also drops a boleto when a link
                ' row for the same SeuNum/Banco meets a ParametroCobranca, which is the boleto's
                ' own through the correlation, whose bank number differs from the link's bank. A
                ' missing parameter makes the <> comparison unknown, so that case does not drop
                ' the row.
                If ApenasBoletosExpirados Then
                    strSQL.Append(" AND ISNULL(BoletoConfirmado.NossoNum_Bol, '') <> '' ")
                    strSQL.Append(" AND NOT EXISTS(")
                    strSQL.Append("                SELECT DISTINCT(ParametroCobranca.BancoCbc_pcb) ")
                    strSQL.Append("                FROM RecebAutoConfirmado ")
                    strSQL.Append("                LEFT JOIN ParametroCobranca ")
                    strSQL.Append("                  ON ParametroCobranca.Empresa_pcb = BoletoConfirmado.Empresa_bol ")
                    strSQL.Append("                 AND ParametroCobranca.Num_pcb = BoletoConfirmado.NumPcb_bol ")
                    strSQL.Append("                WHERE RecebAutoConfirmado.Banco_Rea = BoletoConfirmado.Banco_Bol ")
                    strSQL.Append("                AND RecebAutoConfirmado.SeuNum_Rea = BoletoConfirmado.SeuNum_Bol ")
                    strSQL.Append("                AND ParametroCobranca.NumeroBanco_pcb <> RecebAutoConfirmado.Banco_Rea ")
                    strSQL.Append("               ) ")
                End If
            End If

            ' Closes the BoletosMntVendas derived table opened by the pending part. Expired mode
            ' never opened it.
            If Not ApenasBoletosExpirados Then
                strSQL.Append(") AS BoletosMntVendas ")
            End If

            ' Ranks the boletos of each installment and bank, from both the pending and confirmed
            ' tables, by generation date with the newest first and SeuNum DESC as the tie-breaker.
            ' Only rank 1 is joined. Example: boletos 10 and 11 on the same installment and bank,
            ' with 11 generated later, leave only the row for 11.
            If ApenasUltimoBoletoGeradoParaAParcela Then
                strSQL.Append(" INNER JOIN ( ")
                strSQL.Append("                SELECT RA.* ")
                strSQL.Append("                FROM   ( ")
                strSQL.Append("                        SELECT DISTINCT Boleto.* ")
                strSQL.Append("                             , RANK() OVER(PARTITION BY Empresa_Rea,ObraPrc_Rea,NumVendPrc_Rea,TipoPrc_Rea,NumParcPrc_Rea,NumParcGerPrc_Rea,Banco_Rea ")
                strSQL.Append("                               ORDER   BY Boleto.DataGeracao_Bol DESC, Banco_Rea, SeuNum_Rea DESC) RowNumber ")
                strSQL.Append("                        FROM ")
                strSQL.Append("                              (")
                strSQL.Append("                              SELECT RecebAuto.Empresa_Rea, RecebAuto.ObraPrc_Rea, RecebAuto.NumVendPrc_Rea,  ")
                strSQL.Append("                                     RecebAuto.TipoPrc_Rea, RecebAuto.NumParcPrc_Rea, RecebAuto.NumParcGerPrc_Rea,  ")
                strSQL.Append("                                     RecebAuto.Banco_Rea, RecebAuto.SeuNum_Rea ")
                strSQL.Append("                                        FROM RecebAuto ")
                strSQL.Append("                              UNION ")
                strSQL.Append("                              SELECT RecebAutoConfirmado.Empresa_Rea, RecebAutoConfirmado.ObraPrc_Rea, RecebAutoConfirmado.NumVendPrc_Rea,  ")
                strSQL.Append("                                     RecebAutoConfirmado.TipoPrc_Rea, RecebAutoConfirmado.NumParcPrc_Rea, RecebAutoConfirmado.NumParcGerPrc_Rea,  ")
                strSQL.Append("                                     RecebAutoConfirmado.Banco_Rea, RecebAutoConfirmado.SeuNum_Rea ")
                strSQL.Append("                                  FROM RecebAutoConfirmado ")
                strSQL.Append("                              ) AS RecebAuto ")
                strSQL.Append("                        INNER JOIN (")
                strSQL.Append("                                    SELECT Boleto.SeuNum_Bol AS sn, Boleto.Banco_Bol AS bc, Boleto.DataGera_Bol AS DataGeracao_Bol ")
                strSQL.Append("                                        FROM Boleto ")
                strSQL.Append("                                    UNION ")
                strSQL.Append("                                    SELECT BoletoConfirmado.SeuNum_Bol AS sn, BoletoConfirmado.Banco_Bol AS bc, BoletoConfirmado.DataGera_Bol AS DataGeracao_Bol ")
                strSQL.Append("                                        FROM BoletoConfirmado ")
                strSQL.Append("                                    ) AS Boleto ")
                strSQL.Append("                           ON  RecebAuto.SeuNum_Rea = Boleto.sn ")
                strSQL.Append("                           AND RecebAuto.Banco_Rea = Boleto.bc ")
                strSQL.Append("                       ) RA ")
                strSQL.Append("            ) AS UltimoBoleto ")
                strSQL.Append("    ON  BoletosMntVendas.SeuNum_bol = UltimoBoleto.sn ")
                strSQL.Append("    AND BoletosMntVendas.Banco_bol  = UltimoBoleto.bc ")
                strSQL.Append("    AND UltimoBoleto.RowNumber = 1 ")
            End If

            '-- Boletos para Proposta

            If (Not ApenasBoletosVenda) Then
                strSQL.Append(" UNION ")

                If (Not ApenasBoletosExpirados) Then
                    strSQL.Append("SELECT * FROM( ")
                End If

                If (Not ApenasBoletosExpirados) Then
                    ' Columns line up by position with the sale columns and take the sale names.
                    ' For example, NumProp_Rea appears under NumVendPrc_Rea in the combined
                    ' result.
                    strSQL.Append(" SELECT Boleto.NumArq_Bol, ")
                    strSQL.Append("        BoletoConfirmado.Num_Bol, ")
                    strSQL.Append("        Boleto.SeuNum_Bol, ")
                    strSQL.Append("        Boleto.Banco_Bol, ")
                    strSQL.Append("        PropostaVenda.Empresa_pven, ")
                    strSQL.Append("        Empresas.Desc_emp, ")
                    strSQL.Append("        PropostaVenda.Obra_pven, ")
                    strSQL.Append("        PropostaRecebAuto.NumProp_Rea, ")
                    strSQL.Append("        PropostaRecebAuto.TipoPpar_Rea, ")
                    strSQL.Append("        PropostaRecebAuto.NumParcPpar_Rea, ")
                    strSQL.Append("        PropostaRecebAuto.ValorPar_Rea, ")
                    strSQL.Append("        PropostaRecebAuto.Agrupado_Rea, ")
                    strSQL.Append("        Boleto.DataGera_Bol, ")
                    strSQL.Append("        Boleto.DataEmis_Bol, ")
                    strSQL.Append("        Boleto.DataVenc_Bol, ")
                    strSQL.Append("        PropostaRecebAuto.Status_Rea, ")
                    strSQL.Append("        Boleto.ClienteVen_Bol, ")
                    strSQL.Append("        Pessoas.nome_pes, ")
                    strSQL.Append("        Pessoas.nomeFant_pes, ")
                    strSQL.Append("        Pessoas.cpf_pes, ")
                    strSQL.Append("        Pessoas.tipo_pes, ")
                    strSQL.Append("        PropostaRecebAuto.ComRes_Rea, ")
                    strSQL.Append("        PropostaRecebAuto.ValorRes_Rea, ")
                    strSQL.Append("        PropostaRecebAuto.NumParcGerPpar_rea, ")
                    strSQL.Append("        PropostaRecebAuto.Antecipado_Rea, ")
                    strSQL.Append("        Boleto.ValDoc_Bol, ")
                    strSQL.Append("        PropostaRecebAuto.ValDesc_Rea, ")
                    strSQL.Append("        PropostaRecebAuto.StatusCarteira_Rea, ")
                    strSQL.Append("        PropostaRecebAutoConfirmado.OcorrenciaExclusao_rea, ")
                    strSQL.Append("        PropostaRecebAutoConfirmado.usrCad_Rea, ")
                    strSQL.Append("        PropostaRecebAutoConfirmado.UsrAlt_Rea, ")
                    strSQL.Append("        PropostaRecebAutoConfirmado.DataExclusao_Rea, ")
                    strSQL.Append("        PropostaRecebAutoConfirmado.StatusConstrugiro_rea, ")
                    strSQL.Append("        Boleto.NumDoc_Bol, ")
                    strSQL.Append("        Boleto.Aceite_Bol, ")
                    strSQL.Append("        Boleto.Especie_Bol, ")
                    strSQL.Append("        Boleto.Carteira_Bol, ")
                    strSQL.Append("        Boleto.EspecieDoc_Bol, ")
                    strSQL.Append("        Boleto.AgCodCed_Bol, ")
                    strSQL.Append("        Boleto.NossoNum_Bol, ")
                    strSQL.Append("        Boleto.ValDesconto_Bol, ")
                    strSQL.Append("        Boleto.ValDeducao_Bol, ")
                    strSQL.Append("        Boleto.ValMoraMulta_Bol, ")
                    strSQL.Append("        Boleto.ValAcrescimo_Bol, ")
                    strSQL.Append("        Boleto.ValCobrado_Bol, ")
                    strSQL.Append("        Boleto.DataCorrecao_Bol, ")
                    strSQL.Append("        Boleto.UsoBanco_Bol, ")
                    strSQL.Append("        Boleto.ContaBanco_bol, ")
                    strSQL.Append("        Boleto.BoletoParcial_bol, ")
                    strSQL.Append("        Boleto.LinhaDigitavel_Bol, ")
                    strSQL.Append("        BoletoConfirmado.StatusBanco_Bol, ")
                    strSQL.Append("        Boleto.EnviaPorEmail_bol, ")
                    strSQL.Append("        CASE ")
                    strSQL.Append("             WHEN Boleto.DataEnvioPorEmail_bol IS NULL THEN 0 ")
                    strSQL.Append("             ELSE 1 ")
                    strSQL.Append("        END AS BoletoEnviado_bol, ")
                    strSQL.Append("        Boleto.DataEnvioPorEmail_bol, ")
                    strSQL.Append("        Boleto.DataReenvioPorEmail_bol, ")
                    strSQL.Append("        ISNULL(PropostaParcela.Data_ppar, Boleto.DataVenc_Bol) AS Data_Prc, ")
                    strSQL.Append("        ISNULL(PropostaParcela.Data_ppar, Boleto.DataVenc_Bol) AS DataPror_Prc, ")
                    strSQL.Append("        ISNULL(ParametroCobrancaBoleto.TipoCobrancaCbc_pcb, ParametroCobranca.TipoCobrancaCbc_pcb) AS TipoCobrancaCbc_pcb,")
                    strSQL.Append("        Boleto.CampoLivre_Bol, ")
                    strSQL.Append("        Boleto.DataAlt_Bol, ")
                    strSQL.Append("        Boleto.ValMultaAtraso_Bol, ")
                    strSQL.Append("        Boleto.ValDiaAtraso_Bol, ")
                    strSQL.Append("        ISNULL(Boleto.NumPcb_bol, PropostaVenda.NumPcb_pven) AS NumPcb_prc, ")
                    strSQL.Append("        propostaRecebAuto.DataLimiteDescCond_Rea, ")
                    strSQL.Append("        propostaRecebAuto.ValDescontoCondicional_Rea, ")
                    strSQL.Append("        ParametroCobrancaBoleto.Descr_pcb, ")
                    strSQL.Append("        Boleto.NumPcb_bol, ")
                    strSQL.Append("        Boleto.Empresa_bol AS EmpresaPcb_bol, ")
                    strSQL.Append("        Boleto.Origem_bol, ")
                    strSQL.Append("        ISNULL(DebitoAutomatico, 0)  AS DebitoAutomatico, ")
                    strSQL.Append("        (CASE ")
                    strSQL.Append("                WHEN COALESCE(propostaparcela.CarenciaAtraso_ppar, 0) > 0 THEN propostaparcela.CarenciaAtraso_ppar ")
                    strSQL.Append("                ELSE COALESCE(propostaVenda.CarenciaAtraso_pven, 0)")
                    strSQL.Append("        END) AS CarenciaAtrasoParcela,")
                    strSQL.Append("        Boleto.Agencia_bol, ")
                    strSQL.Append("        Boleto.Convenio_bol, ")
                    strSQL.Append("        Boleto.TipoInsc_bol, ")
                    strSQL.Append("        Boleto.CGC_bol, ")
                    strSQL.Append("        Boleto.RegistroOnLine_Bol, ")
                    strSQL.Append("        Boleto.OrigemBoleto_bol ")
                    strSQL.Append(", Boleto.Ididc_bol")
                    strSQL.Append(" FROM   PropostaRecebAuto")
                    strSQL.Append(" INNER JOIN Boleto ")
                    strSQL.Append("    ON PropostaRecebAuto.SeuNum_Rea = Boleto.SeuNum_Bol ")
                    strSQL.Append("    AND PropostaRecebAuto.Banco_Rea = Boleto.Banco_Bol ")
                    strSQL.Append(" INNER JOIN ")
                    strSQL.Append("            (SELECT DISTINCT Num_Bol, StatusBanco_Bol, SeuNum_Bol, Banco_Bol, ")
                    strSQL.Append("            RANK() OVER(PARTITION BY SeuNum_Bol, Banco_Bol ORDER BY Num_Bol DESC) AS NumLinha ")
                    strSQL.Append("                 FROM BoletoConfirmado ")
                    If IsDate(DataInicial) And IsDate(DataFinal) Or (Not String.IsNullOrEmpty(NumeroBoleto)) Or (Not String.IsNullOrEmpty(NossoNumero)) Then
                        strSQL.Append(" WHERE 1 = 1")
                    End If
                    If IsDate(DataInicial) And IsDate(DataFinal) Then
                        strSQL.Append(" AND BoletoConfirmado.DataGera_Bol BETWEEN '" + Format(Date.Parse(DataInicial), "MM/dd/yyyy 00:00:00") + "' AND '" + Format(Date.Parse(DataFinal), "MM/dd/yyyy 23:59:59") + "'")
                    End If
                    If Not String.IsNullOrEmpty(NumeroBoleto) Then
                        strSQL.Append(" AND (BoletoConfirmado.Num_Bol=" + NumeroBoleto.Trim + ")")
                    End If
                    If Not String.IsNullOrEmpty(NossoNumero) Then
                        strSQL.Append(" AND (BoletoConfirmado.SeuNum_Bol='" + Replace(NossoNumero.Trim, "'", "''") + "')")
                    End If
                    strSQL.Append("             ) AS BoletoConfirmado ")
                    strSQL.Append("    ON BoletoConfirmado.SeuNum_Bol = Boleto.SeuNum_Bol ")
                    strSQL.Append("    AND BoletoConfirmado.Banco_Bol = Boleto.Banco_Bol ")
                    strSQL.Append("    AND BoletoConfirmado.NumLinha = 1 ")
                    strSQL.Append(" INNER JOIN PropostaRecebAutoConfirmado ")
                    strSQL.Append("    ON PropostaRecebAutoConfirmado.NumProp_rea = PropostaRecebAuto.NumProp_rea ")
                    strSQL.Append("   AND PropostaRecebAutoConfirmado.NumParcPpar_rea = PropostaRecebAuto.NumParcPpar_rea ")
                    strSQL.Append("   AND PropostaRecebAutoConfirmado.NumParcGerPpar_rea = PropostaRecebAuto.NumParcGerPpar_rea ")
                    strSQL.Append("   AND PropostaRecebAutoConfirmado.TipoPpar_rea = PropostaRecebAuto.TipoPpar_rea ")
                    strSQL.Append("   AND PropostaRecebAutoConfirmado.SeuNum_Rea = PropostaRecebAuto.SeuNum_Rea ")
                    strSQL.Append("   AND PropostaRecebAutoConfirmado.Banco_Rea = PropostaRecebAuto.Banco_Rea ")
                    strSQL.Append("   AND PropostaRecebAutoConfirmado.NumBol_Rea = BoletoConfirmado.Num_Bol ")
                    ' This is an INNER JOIN, whereas the sale part uses a LEFT JOIN to
                    ' ContasReceber. A proposal link without a matching PropostaParcela row is
                    ' therefore left out.
                    strSQL.Append(" INNER JOIN PropostaParcela")
                    strSQL.Append("    ON  PropostaRecebAuto.NumProp_rea = PropostaParcela.NumProp_ppar  ")
                    strSQL.Append("    AND PropostaParcela.NumParc_ppar = PropostaRecebAuto.NumParcPpar_rea  ")
                    strSQL.Append("    AND PropostaRecebAuto.TipoPpar_rea = PropostaParcela.Tipo_pPar  ")
                    strSQL.Append("    AND PropostaRecebAuto.NumParcGerPpar_rea = PropostaParcela.NumParcGer_ppar  ")
                    strSQL.Append(" INNER JOIN PropostaVenda ")
                    strSQL.Append("    ON PropostaParcela.NumProp_ppar = PropostaVenda.NumProp_pven")
                    strSQL.Append(" INNER JOIN Empresas ")
                    strSQL.Append("    ON PropostaVenda.Empresa_pven = Empresas.Codigo_emp")
                    strSQL.Append(" INNER JOIN Pessoas ")
                    strSQL.Append("    ON Boleto.ClienteVen_bol = Pessoas.cod_pes")
                    strSQL.Append(" LEFT JOIN PesEndereco ")
                    strSQL.Append("    ON Pessoas.cod_pes = PesEndereco.CodPes_pend ")
                    strSQL.Append("    AND PesEndereco.Tipo_pend = 0 ")
                    ' Reached through the proposal's NumPcb_pven, where the sale part goes through
                    ' the installment's NumPcb_prc.
                    strSQL.Append(" LEFT JOIN ParametroCobranca ")
                    strSQL.Append("    ON  ParametroCobranca.Empresa_pcb = PropostaVenda.Empresa_pven ")
                    strSQL.Append("    AND ParametroCobranca.Num_pcb = PropostaVenda.NumPcb_pven ")
                    strSQL.Append(" LEFT JOIN   (  ")
                    strSQL.Append("            SELECT empresa                 AS banco  ")
                    strSQL.Append("                 , CONVERT(TINYINT, obra)  AS tipoCobranca  ")
                    strSQL.Append("                 , 1                       AS DebitoAutomatico  ")
                    strSQL.Append("            FROM   Fn_ListEmpObr('1|2,341|2,104|5', ',')  ")
                    strSQL.Append("        )    AS TipoDebito  ")
                    strSQL.Append("    ON  ParametroCobranca.NumeroBanco_pcb = TipoDebito.banco  ")
                    strSQL.Append("    AND ParametroCobranca.TipoCobrancaCbc_pcb = TipoDebito.tipoCobranca")
                    strSQL.Append(" LEFT JOIN ParametroCobranca  AS ParametroCobrancaBoleto ")
                    strSQL.Append("    ON  ParametroCobrancaBoleto.Empresa_pcb = Boleto.Empresa_bol ")
                    strSQL.Append("    AND ParametroCobrancaBoleto.Num_pcb = Boleto.NumPcb_bol ")
                    If ValidaPermissaoUsuarioParaContaCorrente AndAlso geraConfigs.ConsultarConfigGerais("ConfGeral", "WPermissaoContaParcela", "-1") = "Sim" Then
                        strSQL.Append(" LEFT JOIN BancoContaUsuarios ")
                        strSQL.Append("    ON  BancoContaUsuarios.Empresa_BcoCont = Boleto.Empresa_bol ")
                        strSQL.Append("    AND BancoContaUsuarios.Conta_BcoCont = Boleto.ContaBanco_bol ")
                        strSQL.Append("    AND BancoContaUsuarios.Banco_BcoCont = Boleto.Banco_Bol ")
                        strSQL.Append("    AND BancoContaUsuarios.Usuario_BcoCont = '" + Replace(Usuario, "'", "''") + "' ")
                    End If
                    strSQL.Append(" WHERE 1 = 1 ")
                    If RetornaRecordsetVazio Then
                        strSQL.Append(" AND 1 = 2")
                    Else
                        If ApenasBoletosDosTiposDeCobrancaQuePermitemManutencao Then
                            strSQL.Append(RetornarInstrucaoSQLParaFiltrarTiposDeCobrancasDeManutencao("PropostaRecebAuto.Banco_Rea", "ISNULL(ParametroCobrancaBoleto.TipoCobrancaCbc_pcb, ParametroCobranca.TipoCobrancaCbc_pcb)", ChamadaViaProUAU))
                        End If
                        If Not String.IsNullOrEmpty(Empresa) Then
                            strSQL.Append(" AND PropostaVenda.Empresa_pven IN (" + Empresa.Trim() + ")")
                        End If
                        If Not String.IsNullOrEmpty(NossoNumero) Then
                            strSQL.Append(" AND (PropostaRecebAuto.SeuNum_Rea='" + Replace(NossoNumero.Trim, "'", "''") + "')")
                        End If
                        If Not String.IsNullOrEmpty(Cliente) Then
                            NomeCliente = Replace(Replace(MetodosGerais.TrocarCaracteresEspeciais(Cliente.Trim), "*", "%"), "?", "_")
                            strSQL.Append(" AND (Nome_pes LIKE '" + Replace(NomeCliente, "'", "''") + "')")
                        End If
                        If IsDate(DataInicial) And IsDate(DataFinal) Then
                            strSQL.Append(" AND Boleto.DataGera_Bol BETWEEN '" + Format(Date.Parse(DataInicial), "MM/dd/yyyy 00:00:00") + "' AND '" +
                                          Format(Date.Parse(DataFinal), "MM/dd/yyyy 23:59:59") + "'")
                        End If
                        If ValidaPermissaoUsuarioParaContaCorrente AndAlso geraConfigs.ConsultarConfigGerais("ConfGeral", "WPermissaoContaParcela", "-1") = "Sim" Then
                            strSQL.Append(" AND BancoContaUsuarios.Conta_BcoCont IS NULL ")
                        End If
                    End If

                    strSQL.Append(" UNION ")
                End If

                ' Confirmed proposal part. In expired mode it is the second SELECT inside
                ' BoletosQuePodemExpirar, so its column list must match the sale part's expired
                ' list.
                strSQL.Append("SELECT ")
                strSQL.Append(" BoletoConfirmado.NumArq_Bol, ")
                strSQL.Append(" BoletoConfirmado.Num_Bol, ")
                strSQL.Append(" BoletoConfirmado.SeuNum_Bol, ")
                strSQL.Append(" BoletoConfirmado.Banco_Bol, ")
                strSQL.Append(" PropostaVenda.Empresa_pven, ")
                strSQL.Append(" Empresas.Desc_emp, ")
                strSQL.Append(" PropostaVenda.Obra_pven " + If(ApenasBoletosExpirados, " AS Obra_Prc, ", ", "))
                strSQL.Append(" PropostaRecebAutoConfirmado.NumProp_rea " + If(ApenasBoletosExpirados, " AS NumVend_Prc, ", ", "))
                strSQL.Append(" PropostaRecebAutoConfirmado.TipoPpar_Rea " + If(ApenasBoletosExpirados, " AS Tipo_Prc, ", ", "))
                strSQL.Append(" PropostaRecebAutoConfirmado.NumParcPpar_Rea " + If(ApenasBoletosExpirados, " AS NumParc_Prc, ", ", "))
                strSQL.Append(" PropostaRecebAutoConfirmado.ValorPar_Rea " + If(ApenasBoletosExpirados, " AS Valor_Prc, ", ", "))
                strSQL.Append(" PropostaRecebAutoConfirmado.Agrupado_Rea, ")
                strSQL.Append(" BoletoConfirmado.DataGera_Bol, ")
                strSQL.Append(" BoletoConfirmado.DataEmis_Bol, ")
                strSQL.Append(" BoletoConfirmado.DataVenc_Bol, ")
                strSQL.Append(" PropostaRecebAutoConfirmado.Status_Rea " + If(ApenasBoletosExpirados, " AS Status_Prc, ", ", "))
                strSQL.Append(" BoletoConfirmado.ClienteVen_Bol " + If(ApenasBoletosExpirados, " AS Cliente_CVen, ", ", "))
                strSQL.Append(" Pessoas.nome_pes, ")
                strSQL.Append(" Pessoas.nomeFant_pes, ")
                strSQL.Append(" Pessoas.cpf_pes, ")
                strSQL.Append(" Pessoas.tipo_pes, ")
                strSQL.Append(" PropostaRecebAutoConfirmado.ComRea_rea, ")
                strSQL.Append(" PropostaRecebAutoConfirmado.ValRes_Rea, ")
                strSQL.Append(" PropostaRecebAutoConfirmado.NumParcGerPpar_Rea, ")
                strSQL.Append(" PropostaRecebAutoConfirmado.Antecipado_Rea, ")
                strSQL.Append(" BoletoConfirmado.ValDoc_Bol, ")
                strSQL.Append(" PropostaRecebAutoConfirmado.ValDesc_Rea, ")
                strSQL.Append(" PropostaRecebAutoConfirmado.StatusCarteira_Rea, ")
                strSQL.Append(" PropostaRecebAutoConfirmado.OcorrenciaExclusao_rea, ")
                strSQL.Append(" PropostaRecebAutoConfirmado.usrCad_Rea, ")
                strSQL.Append(" PropostaRecebAutoConfirmado.UsrAlt_Rea, ")
                strSQL.Append(" PropostaRecebAutoConfirmado.DataExclusao_Rea, ")
                strSQL.Append(" PropostaRecebAutoConfirmado.StatusConstrugiro_rea, ")
                strSQL.Append(" BoletoConfirmado.NumDoc_Bol, ")
                strSQL.Append(" BoletoConfirmado.Aceite_Bol, ")
                strSQL.Append(" BoletoConfirmado.Especie_Bol, ")
                strSQL.Append(" BoletoConfirmado.Carteira_Bol, ")
                strSQL.Append(" BoletoConfirmado.EspecieDoc_Bol, ")
                strSQL.Append(" BoletoConfirmado.AgCodCed_Bol, ")
                strSQL.Append(" BoletoConfirmado.NossoNum_Bol, ")
                strSQL.Append(" BoletoConfirmado.ValDesconto_Bol, ")
                strSQL.Append(" BoletoConfirmado.ValDeducao_Bol, ")
                strSQL.Append(" BoletoConfirmado.ValMoraMulta_Bol, ")
                strSQL.Append(" BoletoConfirmado.ValAcrescimo_Bol, ")
                strSQL.Append(" BoletoConfirmado.ValCobrado_Bol, ")
                strSQL.Append(" BoletoConfirmado.DataCorrecao_Bol, ")
                strSQL.Append(" BoletoConfirmado.UsoBanco_Bol, ")
                strSQL.Append(" BoletoConfirmado.ContaBanco_bol, ")
                strSQL.Append(" BoletoConfirmado.BoletoParcial_bol, ")
                strSQL.Append(" BoletoConfirmado.LinhaDigitavel_Bol, ")
                strSQL.Append(" BoletoConfirmado.StatusBanco_Bol, ")
                strSQL.Append(" BoletoConfirmado.EnviaPorEmail_bol, ")
                strSQL.Append(" CASE WHEN BoletoConfirmado.DataEnvioPorEmail_bol IS NULL THEN 0 ELSE 1 END AS BoletoEnviado_bol, ")
                strSQL.Append(" BoletoConfirmado.DataEnvioPorEmail_bol, ")
                strSQL.Append(" BoletoConfirmado.DataReenvioPorEmail_bol, ")
                strSQL.Append(" ISNULL(PropostaParcela.Data_ppar, BoletoConfirmado.DataVenc_Bol) AS Data_Prc, ")
                strSQL.Append(" ISNULL(PropostaParcela.Data_ppar, BoletoConfirmado.DataVenc_Bol) AS DataPror_Prc, ")
                strSQL.Append(" ISNULL(ParametroCobrancaBoleto.TipoCobrancaCbc_pcb, ParametroCobranca.TipoCobrancaCbc_pcb) AS TipoCobrancaCbc_pcb , ")
                strSQL.Append(" BoletoConfirmado.CampoLivre_Bol, ")
                strSQL.Append(" BoletoConfirmado.DataAlt_Bol, ")
                strSQL.Append(" BoletoConfirmado.ValMultaAtraso_Bol, ")
                strSQL.Append(" BoletoConfirmado.ValDiaAtraso_Bol, ")
                strSQL.Append(" ISNULL(BoletoConfirmado.NumPcb_bol, PropostaVenda.NumPcb_pven) AS NumPcb_prc, ")
                strSQL.Append(" PropostaRecebAutoConfirmado.DataLimiteDescCond_Rea, ")
                strSQL.Append(" PropostaRecebAutoConfirmado.ValDescontoCondicional_Rea, ")
                strSQL.Append(" ParametroCobrancaBoleto.Descr_pcb , ")
                strSQL.Append(" BoletoConfirmado.NumPcb_bol, ")
                strSQL.Append(" BoletoConfirmado.Empresa_Bol as EmpresaPcb_bol, ")
                strSQL.Append(" BoletoConfirmado.Origem_bol ")
                strSQL.Append(", ISNULL(DebitoAutomatico, 0) AS DebitoAutomatico")
                strSQL.Append(", (CASE WHEN COALESCE(propostaparcela.CarenciaAtraso_ppar, 0) > 0 THEN propostaparcela.CarenciaAtraso_ppar ELSE COALESCE(Propostavenda.CarenciaAtraso_pven, 0)END) AS CarenciaAtrasoParcela")
                strSQL.Append(", BoletoConfirmado.Agencia_bol")
                strSQL.Append(", BoletoConfirmado.Convenio_bol")
                strSQL.Append(", BoletoConfirmado.TipoInsc_bol")
                strSQL.Append(", BoletoConfirmado.CGC_bol")
                strSQL.Append(", BoletoConfirmado.RegistroOnLine_Bol")
                strSQL.Append(", BoletoConfirmado.OrigemBoleto_bol")
                strSQL.Append(", BoletoConfirmado.Ididc_bol")
                ' Proposals have no custas origin, internal/external flag or link table, so
                ' constants and the proposal's own keys fill those slots to keep the positions
                ' aligned with the sale part.
                If ApenasBoletosExpirados Then
                    strSQL.Append(", ISNULL(PropostaParcela.Origem_ppar, PropostaRecebAutoConfirmado.NumParcGerPpar_rea) AS Origem_Prc, ")
                    strSQL.Append(" ISNULL(PropostaParcela.TotParc_ppar, 1) AS TotParc_Prc, ")
                    strSQL.Append(" ISNULL(PropostaParcela.NumParcGer_ppar, PropostaRecebAutoConfirmado.NumParcGerPpar_rea) AS NumParcGer_Prc, ")
                    strSQL.Append(" PropostaVenda.Obs_pven, ")
                    strSQL.Append(" 0 AS OrigemCusta_Prc, ")
                    strSQL.Append(" 'E' AS IntExt_ven, ")
                    strSQL.Append(" COALESCE(PropostaVenda.Juros_pven,0) AS Juros_Ven, ")
                    strSQL.Append(" COALESCE(PropostaVenda.Multa_pven,0) AS multa_Ven, ")
                    strSQL.Append(" PropostaVenda.Empresa_pven AS Empresa_vvc, ")
                    strSQL.Append(" PropostaVenda.Obra_pven AS Obra_vvc, ")
                    strSQL.Append(" PropostaVenda.NumProp_pven AS NumVend_vvc, ")
                    strSQL.Append(" ISNULL(CCorrente.DiasExpiracaoBoleto_banco, ConfigEmpresas.Valor_cfg) AS DiasExpiracaoBoleto ")
                End If
                strSQL.Append(" FROM BoletoConfirmado ")
                strSQL.Append("INNER JOIN (SELECT BOLETOCONFIRMADO.SeuNum_Bol AS ASeuNum_Bol, ")
                strSQL.Append("                        BOLETOCONFIRMADO.Banco_Bol AS ABanco_Bol, ")
                strSQL.Append("                        MAX(BOLETOCONFIRMADO.Num_Bol) AS ANum_Bol ")
                strSQL.Append("                FROM BOLETOCONFIRMADO Group By BOLETOCONFIRMADO.SeuNum_Bol, ")
                strSQL.Append("                                                      BOLETOCONFIRMADO.Banco_Bol) AS ABoletoConfirmado ")
                strSQL.Append("  ON ABoletoConfirmado.ASeuNum_Bol = BoletoConfirmado.SeuNum_Bol ")
                strSQL.Append("  AND ABoletoConfirmado.ABanco_Bol = BoletoConfirmado.Banco_Bol ")
                strSQL.Append(" AND ABoletoConfirmado.ANum_Bol = BoletoConfirmado.Num_Bol ")
                strSQL.Append(" INNER JOIN Empresas ")
                strSQL.Append("   ON BoletoConfirmado.Empresa_Bol = Empresas.Codigo_emp ")
                strSQL.Append(" LEFT JOIN Pessoas ")
                strSQL.Append("   ON Cod_Pes = ClienteVen_Bol ")
                strSQL.Append(" INNER JOIN PropostaRecebAutoConfirmado ")
                strSQL.Append("   ON PropostaRecebAutoConfirmado.NumBol_Rea    = BoletoConfirmado.Num_Bol ")
                strSQL.Append("   AND PropostaRecebAutoConfirmado.SeuNum_Rea   = BoletoConfirmado.SeuNum_Bol ")
                strSQL.Append("   AND PropostaRecebAutoConfirmado.Banco_Rea    = BoletoConfirmado.Banco_Bol ")
                strSQL.Append(" INNER JOIN PropostaParcela ")
                strSQL.Append("    ON  PropostaParcela.NumProp_ppar    = PropostaRecebAutoConfirmado.NumProp_rea ")
                strSQL.Append("    AND PropostaParcela.NumParc_ppar    = PropostaRecebAutoConfirmado.NumParcPpar_rea ")
                strSQL.Append("    AND PropostaParcela.NumParcGer_ppar = PropostaRecebAutoConfirmado.NumParcGerPpar_rea ")
                strSQL.Append("    AND PropostaParcela.Tipo_pPar       = PropostaRecebAutoConfirmado.TipoPpar_rea ")
                strSQL.Append(" INNER JOIN PropostaVenda ")
                strSQL.Append("    ON  PropostaParcela.NumProp_ppar = PropostaVenda.NumProp_pven ")
                strSQL.Append(" LEFT JOIN ParametroCobranca ")
                strSQL.Append("    On  ParametroCobranca.Empresa_pcb = BoletoConfirmado.Empresa_bol ")
                strSQL.Append("    And ParametroCobranca.Num_pcb = BoletoConfirmado.NumPcb_bol ")
                strSQL.Append(" LEFT JOIN   (  ")
                strSQL.Append("            SELECT empresa                 AS banco  ")
                strSQL.Append("                 , CONVERT(TINYINT, obra)  AS tipoCobranca  ")
                strSQL.Append("                 , 1                       AS DebitoAutomatico  ")
                strSQL.Append("            FROM   Fn_ListEmpObr('1|2,341|2,104|5', ',')  ")
                strSQL.Append("        )    AS TipoDebito  ")
                strSQL.Append("    ON  ParametroCobranca.NumeroBanco_pcb = TipoDebito.banco  ")
                strSQL.Append("    AND ParametroCobranca.TipoCobrancaCbc_pcb = TipoDebito.tipoCobranca")
                strSQL.Append(" LEFT JOIN ParametroCobranca AS ParametroCobrancaBoleto ")
                strSQL.Append("    ON  ParametroCobrancaBoleto.Empresa_pcb = BoletoConfirmado.Empresa_bol ")
                strSQL.Append("    AND ParametroCobrancaBoleto.Num_pcb = BoletoConfirmado.NumPcb_bol ")
                ' Proposals use their own configuration row, WExcluiBoletoPropostaExpirado,
                ' separate from the sale part's.
                If ApenasBoletosExpirados Then
                    strSQL.Append(" INNER JOIN ConfigEmpresas ")
                    strSQL.Append("  ON PropostaVenda.Empresa_pven = ConfigEmpresas.CodEmp_cfg ")
                    strSQL.Append("  AND ConfigEmpresas.Configuracao_cfg = 'WExcluiBoletoPropostaExpirado' ")
                    strSQL.Append(" INNER JOIN CCorrente ")
                    strSQL.Append("    ON  CCorrente.Empresa_banco = ParametroCobranca.Empresa_pcb ")
                    strSQL.Append("    AND CCorrente.Numero_banco = ParametroCobranca.NumeroBanco_pcb ")
                    strSQL.Append("    AND CCorrente.Conta_banco = ParametroCobranca.ContaBanco_pcb ")
                End If
                If ValidaPermissaoUsuarioParaContaCorrente AndAlso geraConfigs.ConsultarConfigGerais("ConfGeral", "WPermissaoContaParcela", "-1") = "Sim" Then
                    strSQL.Append(" LEFT JOIN BancoContaUsuarios ")
                    strSQL.Append("    ON BancoContaUsuarios.Empresa_BcoCont = BoletoConfirmado.Empresa_bol ")
                    strSQL.Append("    AND BancoContaUsuarios.Conta_BcoCont = BoletoConfirmado.ContaBanco_bol ")
                    strSQL.Append("    AND BancoContaUsuarios.Banco_BcoCont = BoletoConfirmado.Banco_Bol ")
                    strSQL.Append("    AND BancoContaUsuarios.Usuario_BcoCont = '" + Replace(Usuario, "'", "''") + "' ")
                End If
                strSQL.Append(" WHERE 1 = 1 ")
                If RetornaRecordsetVazio Then
                    strSQL.Append(" AND 1 = 2")
                Else
                    If ApenasBoletosDosTiposDeCobrancaQuePermitemManutencao Then
                        strSQL.Append(RetornarInstrucaoSQLParaFiltrarTiposDeCobrancasDeManutencao("PropostaRecebAutoConfirmado.Banco_Rea", "ISNULL(ParametroCobrancaBoleto.TipoCobrancaCbc_pcb, ParametroCobranca.TipoCobrancaCbc_pcb)"))
                    End If
                    If Not String.IsNullOrEmpty(Empresa) Then
                        strSQL.Append(" AND PropostaVenda.Empresa_pven IN (" + Empresa.Trim() + ")")
                    End If
                    If Not String.IsNullOrEmpty(NossoNumero) Then
                        ' Numeric comparison, the same as in the confirmed sale part: a
                        ' non-numeric nosso número throws ArgumentException.
                        strSQL.Append(" AND (PropostaRecebAutoConfirmado.SeuNum_Rea=" + FormatarNumeroSQL(NossoNumero) + ")")
                    End If
                    If Not String.IsNullOrEmpty(Cliente) Then
                        NomeCliente = Replace(Replace(MetodosGerais.TrocarCaracteresEspeciais(Cliente.Trim), "*", "%"), "?", "_")
                        strSQL.Append(" AND (Nome_pes LIKE '" + Replace(NomeCliente, "'", "''") + "')")
                    End If
                    If IsDate(DataInicial) And IsDate(DataFinal) Then
                        strSQL.Append(" AND BoletoConfirmado.DataGera_Bol BETWEEN '" + Format(Date.Parse(DataInicial), "MM/dd/yyyy 00:00:00") +
                                      "' AND '" + Format(Date.Parse(DataFinal), "MM/dd/yyyy 23:59:59") + "'")
                    End If
                    If ValidaPermissaoUsuarioParaContaCorrente AndAlso geraConfigs.ConsultarConfigGerais("ConfGeral", "WPermissaoContaParcela", "-1") = "Sim" Then
                        strSQL.Append(" AND BancoContaUsuarios.Conta_BcoCont IS NULL ")
                    End If
                    If ApenasBoletosExpirados Then
                        strSQL.Append(" AND BoletoConfirmado.StatusBanco_Bol NOT IN(2,3,5,7,8,9) ")
                    Else
                        strSQL.Append(" AND BoletoConfirmado.StatusBanco_Bol NOT IN(3,5,7,8,9) ")
                    End If
                    If ChamadaViaProUAU Then
                        strSQL.Append(" AND PropostaRecebAutoConfirmado.Status_Rea = 1 ")
                    End If
                    strSQL.Append(" AND NOT EXISTS(")
                    strSQL.Append("                SELECT SeuNum_Bol ")
                    strSQL.Append("                   FROM Boleto ")
                    strSQL.Append("                     WHERE SeuNum_Bol = BoletoConfirmado.SeuNum_Bol ")
                    strSQL.Append("                       AND Banco_Bol = BoletoConfirmado.Banco_Bol ")
                    strSQL.Append("               ) ")
                    If ApenasBoletosExpirados Then
                        strSQL.Append(" AND ISNULL(BoletoConfirmado.NossoNum_Bol, '') <> '' ")
                        strSQL.Append(" AND NOT EXISTS(")
                        strSQL.Append("                SELECT DISTINCT(ParametroCobranca.BancoCbc_pcb) ")
                        strSQL.Append("                FROM PropostaRecebAutoConfirmado ")
                        strSQL.Append("                LEFT JOIN ParametroCobranca ")
                        strSQL.Append("                  ON ParametroCobranca.Empresa_pcb = BoletoConfirmado.Empresa_bol ")
                        strSQL.Append("                 AND ParametroCobranca.Num_pcb = BoletoConfirmado.NumPcb_bol ")
                        strSQL.Append("                WHERE PropostaRecebAutoConfirmado.Banco_Rea = BoletoConfirmado.Banco_Bol ")
                        strSQL.Append("                AND PropostaRecebAutoConfirmado.SeuNum_Rea = BoletoConfirmado.SeuNum_Bol ")
                        strSQL.Append("                AND ParametroCobranca.NumeroBanco_pcb <> PropostaRecebAutoConfirmado.Banco_Rea ")
                        strSQL.Append("               ) ")
                    End If
                End If

                If Not ApenasBoletosExpirados Then
                    strSQL.Append(") AS BoletosMntProposta ")
                End If

                If ApenasUltimoBoletoGeradoParaAParcela Then
                    strSQL.Append(" INNER JOIN ( ")
                    strSQL.Append("                SELECT RA.* ")
                    strSQL.Append("                FROM   ( ")
                    strSQL.Append("                        SELECT DISTINCT Boleto.* ")
                    strSQL.Append("                             , RANK() OVER(PARTITION BY NumProp_Rea, TipoPpar_Rea, NumParcPpar_Rea, NumParcGerPpar_Rea, Banco_Rea ")
                    strSQL.Append("                               ORDER   BY Boleto.DataGeracao_Bol DESC, Banco_Rea, SeuNum_Rea DESC) RowNumber ")
                    strSQL.Append("                        FROM ")
                    strSQL.Append("                              (")
                    strSQL.Append("                              SELECT PropostaRecebAuto.NumProp_Rea,  ")
                    strSQL.Append("                                     PropostaRecebAuto.TipoPpar_Rea, PropostaRecebAuto.NumParcPpar_Rea, PropostaRecebAuto.NumParcGerPpar_Rea,  ")
                    strSQL.Append("                                     PropostaRecebAuto.Banco_Rea, PropostaRecebAuto.SeuNum_Rea ")
                    strSQL.Append("                                        FROM PropostaRecebAuto ")
                    strSQL.Append("                              UNION ")
                    strSQL.Append("                              SELECT PropostaRecebAutoConfirmado.NumProp_Rea,  ")
                    strSQL.Append("                                     PropostaRecebAutoConfirmado.TipoPpar_Rea, PropostaRecebAutoConfirmado.NumParcPpar_Rea, PropostaRecebAutoConfirmado.NumParcGerPpar_Rea,  ")
                    strSQL.Append("                                     PropostaRecebAutoConfirmado.Banco_Rea, PropostaRecebAutoConfirmado.SeuNum_Rea ")
                    strSQL.Append("                                  FROM PropostaRecebAutoConfirmado ")
                    strSQL.Append("                              ) AS PropostaRecebAuto ")
                    strSQL.Append("                        INNER JOIN (")
                    strSQL.Append("                                    SELECT Boleto.SeuNum_Bol AS sn, Boleto.Banco_Bol AS bc, Boleto.DataGera_Bol AS DataGeracao_Bol ")
                    strSQL.Append("                                        FROM Boleto ")
                    strSQL.Append("                                    UNION ")
                    strSQL.Append("                                    SELECT BoletoConfirmado.SeuNum_Bol AS sn, BoletoConfirmado.Banco_Bol AS bc, BoletoConfirmado.DataGera_Bol AS DataGeracao_Bol ")
                    strSQL.Append("                                        FROM BoletoConfirmado ")
                    strSQL.Append("                                    ) AS Boleto ")
                    strSQL.Append("                           ON  PropostaRecebAuto.SeuNum_Rea = Boleto.sn ")
                    strSQL.Append("                           AND PropostaRecebAuto.Banco_Rea = Boleto.bc ")
                    strSQL.Append("                       ) RA ")
                    strSQL.Append("            ) AS UltimoBoleto ")
                    strSQL.Append("    ON  BoletosMntProposta.SeuNum_bol = UltimoBoleto.sn ")
                    strSQL.Append("    AND BoletosMntProposta.Banco_bol  = UltimoBoleto.bc ")
                    strSQL.Append("    AND UltimoBoleto.RowNumber = 1 ")
                End If
            End If

            ' Closes the outermost derived table opened by the pending sale part. The Ididc_bol
            ' filter then applies to sale and proposal rows alike, and keeps only rows where
            ' Ididc_bol is NULL or zero.
            If Not ApenasBoletosExpirados Then
                strSQL.Append(") AS BoletosMnt ")

                strSQL.Append(" WHERE ISNULL(Ididc_bol, 0) = 0 ")
            End If

            ' Wraps everything built so far in another derived table. consultaFiltroSituacaoBoleto
            ' is appended unchanged right after the last WHERE, so it must continue that
            ' condition, for example by starting with AND. ORDER BY is added later, outside the
            ' wrap.
            If Filtro Then
                strSQL.Insert(0, "SELECT * FROM ( ")
                If FiltroSituacaoBoleto AndAlso Not String.IsNullOrEmpty(consultaFiltroSituacaoBoleto) Then
                    strSQL.Append(consultaFiltroSituacaoBoleto)
                End If
                strSQL.Append(") AS Boletos ")
            End If

            ' Closes the expired-mode derived table. DATEDIFF counts days from the due date to
            ' now. A boleto due 100 days ago (100) is kept, one due 121 days ago is dropped, and
            ' one not yet due gives a negative count and is kept. Agency, inscription type and CGC
            ' must be filled in, the same fields ValidarAlteracaoDataVencimentoBoletoCliente
            ' requires.
            If ApenasBoletosExpirados Then
                strSQL.Append("       ) AS BoletosQuePodemExpirar ")
                strSQL.Append(" WHERE  DATEDIFF(DAY, DataVenc_bol, GETDATE()) <= 120")
                strSQL.Append("    AND Agencia_bol  IS NOT NULL ")
                strSQL.Append("    AND TipoInsc_bol IS NOT NULL ")
                strSQL.Append("    AND CGC_bol      IS NOT NULL ")
                strSQL.Append("    AND ISNULL(Ididc_bol, 0) = 0 ")
            End If
            ' Without Filtro, the situation fragment goes straight after the last WHERE, which is
            ' either the BoletosMnt one or the expired one, and before any ORDER BY.
            If FiltroSituacaoBoleto And Not Filtro AndAlso Not String.IsNullOrEmpty(consultaFiltroSituacaoBoleto) Then
                strSQL.Append(consultaFiltroSituacaoBoleto)
            End If
            ' Only normal mode is ordered. With the last-boleto join the columns are qualified
            ' with the BoletosMnt alias.
            If Not ApenasBoletosExpirados Then
                If ApenasUltimoBoletoGeradoParaAParcela Then
                    strSQL.Append(" ORDER BY BoletosMnt.Empresa_Rea, BoletosMnt.NumArq_Bol, BoletosMnt.Banco_Bol, BoletosMnt.SeuNum_Bol")
                Else
                    strSQL.Append(" ORDER BY Empresa_Rea, NumArq_Bol, Banco_Bol, SeuNum_Bol")
                End If
            End If

            Return strSQL.ToString

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Grava na tabela BoletoConfirmadoHistOcorr, histórico da ocorrência encontrada no arquivo de retorno, para a manutenção do boleto.
    ''' </summary>
    ''' <param name="nomeDoArquivo">Caminho + Nome do arquivo sem a extensão .RTX</param>
    Public Function GravaHistoricoDeOcorrenciaNoBoleto(codigoCliente As Integer, banco As Short, seuNumero As String, ocorrencia As String, nomeDoArquivo As String, usrLogin As String, tipoMovimento As AcaoBoleto) As String
        ' Returns the INSERT text without running it. The movement key is still added to the
        ' history list at once, so MovimentoDoBoletoJaFoiGravado reports it as recorded even if
        ' the caller never executes the text.
        Try
            Return RetornarInsertBoletoConfirmadoHistOcorr(codigoCliente, banco, seuNumero, ocorrencia, nomeDoArquivo, usrLogin, tipoMovimento)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Replaces the history list with the keys of the distinct movements already stored for this
    ''' return file name. Calling it before processing a file lets MovimentoDoBoletoJaFoiGravado
    ''' catch movements that a previous run already recorded.
    ''' </summary>
    Public Sub PreencherListaMovimentosJaGravadosPeloArquivo(nomeDoArquivoRetorno As String)
        Using boletoRetorno As New BoletoConfirmadoHistOcorr
            boletoRetorno.Query.Distinct = True
            boletoRetorno.Query.AddResultColumn(BoletoConfirmadoHistOcorr.ColumnNames.ClienteVen_bcho)
            boletoRetorno.Query.AddResultColumn(BoletoConfirmadoHistOcorr.ColumnNames.Banco_bcho)
            boletoRetorno.Query.AddResultColumn(BoletoConfirmadoHistOcorr.ColumnNames.SeuNum_bcho)
            boletoRetorno.Query.AddResultColumn(BoletoConfirmadoHistOcorr.ColumnNames.Ocorrencia_bcho)
            boletoRetorno.Query.AddResultColumn(BoletoConfirmadoHistOcorr.ColumnNames.TipoMovimento_bcho)
            boletoRetorno.Where.NomeArquivo_bcho.Value = nomeDoArquivoRetorno
            boletoRetorno.Query.Load("AND")

            Dim chaveRegistroGravado As String = String.Empty
            listaDeHistoricosGravadosNoArquivo = New List(Of String)
            ' Walks the loaded recordset until EOF. Each pass builds one key from the current row
            ' and then advances with MoveNext.
            While Not CType(boletoRetorno.DefaultView, UAUADODB.RecordsetClass).EOF
                ' A false TipoMovimento_bcho is keyed as AcaoBoleto.Remessa and a true one as
                ' AcaoBoleto.Retorno, matching the AcaoBoleto values that later lookups pass in.
                If Not boletoRetorno.TipoMovimento_bcho Then
                    chaveRegistroGravado = MontarChaveHistoricoMovimento(boletoRetorno.ClienteVen_bcho, boletoRetorno.Banco_bcho, boletoRetorno.SeuNum_bcho.ToString, boletoRetorno.Ocorrencia_bcho.ToString, AcaoBoleto.Remessa)
                Else
                    chaveRegistroGravado = MontarChaveHistoricoMovimento(boletoRetorno.ClienteVen_bcho, boletoRetorno.Banco_bcho, boletoRetorno.SeuNum_bcho.ToString, boletoRetorno.Ocorrencia_bcho.ToString, AcaoBoleto.Retorno)
                End If
                listaDeHistoricosGravadosNoArquivo.Add(chaveRegistroGravado)
                boletoRetorno.MoveNext()
            End While
        End Using
    End Sub

    ''' <summary>
    ''' The key has the form client-bank-seuNumero-ocorrencia-tipoMovimento, joined by hyphens.
    ''' seuNumero goes through Convert.ToInt64, so "000123" and "123" give the same key, while
    ''' ocorrencia is used as written, so "02" and "2" differ. A non-numeric seuNumero throws
    ''' FormatException.
    ''' </summary>
    Private Function MontarChaveHistoricoMovimento(codigoCliente As Integer, banco As Short, seuNumero As String, ocorrencia As String, tipoMovimento As AcaoBoleto) As String
        Return codigoCliente & "-" & banco & "-" & Convert.ToInt64(seuNumero) & "-" & ocorrencia & "-" & tipoMovimento
    End Function

    ''' <summary>
    ''' Validar se o histórico de ocorrencia informado já foi gravado, para evitar duplicação de registro.
    ''' </summary>
    Public Function MovimentoDoBoletoJaFoiGravado(codigoCliente As Integer, banco As Short, seuNumero As String, ocorrencia As String, tipoMovimento As AcaoBoleto) As Boolean
        ' The key is built before the Nothing check, so a non-numeric seuNumero throws even when
        ' no list has been loaded.
        Dim chaveRegistro As String
        chaveRegistro = MontarChaveHistoricoMovimento(codigoCliente, banco, seuNumero, ocorrencia, tipoMovimento)
        Try
            If listaDeHistoricosGravadosNoArquivo Is Nothing Then
                Return False
            Else
                Return listaDeHistoricosGravadosNoArquivo.Contains(chaveRegistro)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Starts successful and collects failures for online-registered boletos. Operation 2 is the
    ''' one the messages describe as a resend. Situation 8 fails at once. Situation 1 fails only for
    ''' operation 2. Situations 7 and 9 fail for any non-negative operation other than 2. Example:
    ''' (True, 7, -1) succeeds, (True, 7, 0) fails, and (True, 7, 2) succeeds.
    ''' </summary>
    Public Function ValidarManutencaoBoletoRegitroOnLine(registroOnLine As Boolean, situacao As Short, operacao As Short) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            resultado.Sucesso = True
            If registroOnLine Then
                If situacao <> 6 Then
                    If situacao = 8 Then
                        resultado.Sucesso = False
                        resultado.AddMensagem("Não é permitido dar manutenção em boleto com situação [8 - Exclusão por registro online recusado]!")
                        Return resultado
                    End If
                    ' Situations 7 and 9 are excluded from this check because the next block
                    ' handles them. Situation 1 is blocked only for operation 2.
                    If situacao <> 7 And situacao <> 9 Then
                        If operacao = 2 Then
                            If situacao = 1 Then
                                resultado.Sucesso = False
                                resultado.AddMensagem("Não é permitido o reenvio do boleto com situação [1 - Pendente de confirmação de alteração de vencimento]!")
                                Return resultado
                            End If
                        End If
                    End If
                    ' A negative operation skips this block. That is how
                    ' ValidarAlteracaoDataVencimentoBoletoCliente, passing -1, lets situations 7
                    ' and 9 through its first check. A failure here does not return early, but it
                    ' adds only one message, because situation 6 cannot hold at the same time.
                    If operacao >= 0 Then
                        If situacao = 7 Or situacao = 9 Then
                            If operacao <> 2 Then
                                resultado.Sucesso = False
                                If situacao = 7 Then
                                    resultado.AddMensagem("Boletos com situação [7 - Registro online não realizado por falha de conexão] só é possível realizar o reenvio!")
                                Else
                                    resultado.AddMensagem("Boletos com situação [9 - Pendente de registro online] só é possível realizar o reenvio!")
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Runs whether or not the boleto is registered online. Example: (False, 6, 2) fails
            ' and (True, 6, 0) succeeds.
            If situacao = 6 Then
                If operacao = 2 Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("Boletos com situação [6 - Registrado online] só podem ser enviados, o reenvio não é permitido!")
                End If
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns the result into a string: empty when the validation succeeded, otherwise the collected
    ''' message text.
    ''' </summary>
    Public Function ManutencaoBoletoOnlineEhValida(registroOnLine As Boolean, situacao As Short, operacao As Short) As String
        Dim validacao As New ResultadoExecucao
        Try
            validacao = ValidarManutencaoBoletoRegitroOnLine(registroOnLine, situacao, operacao)
            If validacao.Sucesso Then
                Return String.Empty
            Else
                Return validacao.Mensagem
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds an INSERT ... SELECT TOP 1 from BoletoConfirmado for this bank, nosso número and
    ''' client. Rows are grouped by company, account, collection type and generation date, and the
    ''' newest date wins. NumBol_bcho is MAX(Num_Bol) within that group. With no matching confirmed
    ''' boleto the SELECT returns nothing and nothing is inserted. seuNumero, banco and
    ''' codigoCliente are placed unquoted; text values have their apostrophes doubled.
    ''' </summary>
    Private Function RetornarInsertBoletoConfirmadoHistOcorr(codigoCliente As Integer, banco As Short, seuNumero As String, ocorrencia As String, nomeDoArquivo As String, usrLogin As String, tipoMovimento As AcaoBoleto)
        Dim strSQL As String = String.Concat(String.Format(" INSERT INTO BoletoConfirmadoHistOcorr(    " & vbCrLf &
                                            "  SeuNum_bcho                              , Banco_bcho                               , Ocorrencia_bcho                          , DataCad_bcho                             , UsrCad_bcho                              , NomeArquivo_bcho                         , TipoMovimento_bcho                       , ClienteVen_bcho                          , Empresa_bcho                             , ContaBanco_bcho                          , TipoCobranca_bcho                        , NumBol_bcho                              " & vbCrLf &
                                            ")                                          " & vbCrLf &
                                            " SELECT TOP 1                                 {0}  AS SeuNum_bcho                     ,  {1}  AS Banco_bcho                      , '{2}' AS Ocorrencia_bcho                 , '{3}' AS DataCad_bcho                    , '{4}' AS UsrCad_bcho                     , '{5}' AS NomeArquivo_bcho                ,  {6}  AS TipoMovimento_bcho              ,  {7} AS ClienteVen_bcho                  , Empresa_Bol      AS Empresa_bcho         , ContaBanco_Bol   AS ContaBanco_bcho      , TipoCobranca_bol AS TipoCobranca_bcho    , MAX(Num_Bol)     AS NumBol_bcho          " & vbCrLf &
                                            " FROM   BoletoConfirmado                   ",
                                            seuNumero, banco, Replace(ocorrencia, "'", "''"), Now.ToString("MM/dd/yyyy HH:mm:ss"), Replace(usrLogin, "'", "''"), Replace(nomeDoArquivo, "'", "''"), tipoMovimento & "",
                                            codigoCliente),
                                      vbCrLf,
                                      String.Format(" WHERE  Banco_Bol    = {0}                   AND  SeuNum_Bol   = {1}                   AND  ClienteVen_Bol  = {2}              GROUP BY Empresa_Bol, ContaBanco_Bol,     TipoCobranca_bol, DataGera_Bol            ORDER BY DataGera_Bol DESC               ",
                                            banco, seuNumero, codigoCliente))
        ' Creates the list when no file has been preloaded, so the first INSERT of a run still
        ' records its key.
        If IsNothing(listaDeHistoricosGravadosNoArquivo) Then
            listaDeHistoricosGravadosNoArquivo = New List(Of String)
        End If
        listaDeHistoricosGravadosNoArquivo.Add(MontarChaveHistoricoMovimento(codigoCliente, banco, seuNumero, ocorrencia, tipoMovimento))
        Return strSQL
    End Function

    ''' <summary>
    ''' Da manutenção no boleto, altera/atualiza o nome do arquivo de registro online
    ''' </summary>
    ''' <param name="banco">Banco</param>
    ''' <param name="seuNumero">Seu número</param>
    ''' <param name="idCliente">Cliente do boleto</param>
    ''' <param name="arquivoAnterior">Arquivo do registro online anterior</param>
    ''' <param name="arquivoRegOnline">Arquivo do registro online a ser atualizado</param>
    Public Sub AtualizarNomeArqHistOcorrBoleto(banco As String, seuNumero As String, idCliente As String, arquivoAnterior As String, arquivoRegOnLine As String)
        ' Renames the history rows of one boleto from the previous file name to the new one, and
        ' runs the UPDATE immediately. The name comparison uppercases both sides, so it ignores
        ' case. All values are quoted with their apostrophes doubled, including bank and client.
        Dim strSql As New System.Text.StringBuilder
        Try
            With strSql
                .AppendLine("UPDATE BoletoConfirmadoHistOcorr SET ")
                .AppendLine(String.Format(vbTab & "NomeArquivo_bcho = '{0}' ", Replace(arquivoRegOnLine, "'", "''")))
                .AppendLine(String.Format("WHERE Banco_bcho = '{0}' ", Replace(banco, "'", "''")))
                .AppendLine(String.Format("AND  SeuNum_bcho = '{0}'", Replace(seuNumero, "'", "''")))
                .AppendLine(String.Format("AND ClienteVen_bcho = '{0}'", Replace(idCliente, "'", "''")))
                .AppendLine(String.Format("AND UPPER(NomeArquivo_bcho) = '{0}'", Replace(arquivoAnterior.ToUpper(), "'", "''")))
            End With
            Using boletoConfirmadoHistOcorr As New BoletoConfirmadoHistOcorr
                boletoConfirmadoHistOcorr.ExecuteSql(strSql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Retorna a data de corte para o calculo da multa e juro dos boletos. 
    ''' Caso não tenha sido configurado o período de corte, os dados de configuração na tabela InstCfg são criados com a data de sistema que sobrepôe os boletos vencidos mesmo com alteração na tela de parâmetros de empresa na aba de cobrança.
    ''' </summary>
    ''' <returns>Data de corte</returns>
    Public Function RetornaDataCorteCalculoMultaBoleto() As String
        ' Returns the stored cut-off text unchanged, without parsing it. Only when the setting is
        ' missing or blank does it persist today at 23:59:59 and return that. After the first
        ' call, the stored value therefore no longer follows the current date.
        Try
            Dim dataCorte As String = Date.Now.ToString("dd/MM/yyyy 23:59:59")
            Dim dataCorteConfig As String
            Using conf As New GerConfiguracoesUAU
                dataCorteConfig = conf.ConsultarConfigGerais("ConfGeral", "DataCorteCalculoMultaBoleto", "").ToString
            End Using
            If String.IsNullOrWhiteSpace(dataCorteConfig) Then
                GravarDataCorteCalculoMultaBoleto(Date.Parse(dataCorte))
            Else
                dataCorte = dataCorteConfig
            End If
            Return dataCorte
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes the value in the same dd/MM/yyyy 23:59:59 form that
    ''' RetornaDataCorteCalculoMultaBoleto builds and returns.
    ''' </summary>
    Private Sub GravarDataCorteCalculoMultaBoleto(dataCorte As Date)
        Try
            Using conf As New GerConfiguracoesUAU
                conf.GravarConfigGerais("ConfGeral", "DataCorteCalculoMultaBoleto", dataCorte.ToString("dd/MM/yyyy 23:59:59"), False)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '-- Validar se é possível realizar uma manutenção para determinado boleto
    Public Function ValidarAlteracaoDataVencimentoBoletoCliente(regOnlineBoleto As Boolean, situacao As Short, banco As Short, tipoCobranca As System.Nullable(Of Byte),
                                                                nossoNumero As String, gcg As String, tipoInscricao As System.Nullable(Of Byte),
                                                                agencia As String, antecipado As Byte, Optional boletoIntermediario As Byte = 0) As String
        ' Runs the checks in a fixed order and returns the first failing message, or an empty
        ' string. The order is: intermediary boleto, online situation with no operation, bank,
        ' missing type, type allowed, nosso número, agency/inscription/CGC, online situation as a
        ' resend, anticipated boleto, and the blocked bank-type pairs.
        Try
            Dim msgValidacao As String = String.Empty
            Dim util As New Utilitarios.Texto.UtilTexto

            If boletoIntermediario = 1 Then
                msgValidacao = "Não é permitido alterar a data de vencimento de boletos gerados via intermediário digital."
                Return msgValidacao
            End If

            ' Passing -1 applies only the situation 8 and situation 6 rules that do not depend on
            ' an operation. Resend rules are checked later, with 2, once the boleto's data is
            ' known to be complete.
            msgValidacao = ManutencaoBoletoOnlineEhValida(regOnlineBoleto, situacao, -1)
            If Not String.IsNullOrEmpty(msgValidacao) Then
                Return msgValidacao
            End If
            ' Uses the table built for the last ChamadaViaProUAU value. The message lists every
            ' bank in that table.
            If Not ValidarSeBancoPermiteManutencaoBoleto(banco) Then
                msgValidacao = "A manutenção de boletos só é permitida para os seguintes bancos: '" & RetornarListaDeBancosQuePermitemManutencaoBoleto() & "'"
                Return msgValidacao
            End If
            If IsNothing(tipoCobranca) Then
                msgValidacao = "Não foi possível identificar o tipo de cobrança do boleto."
                Return msgValidacao
            End If
            ' tipoCobranca is known to have a value here. Its Byte value widens to Short for the
            ' lookup.
            If Not ValidarSeTipoDeCobrancaPermiteManutencaoBoleto(banco, tipoCobranca.Value) Then
                msgValidacao = "O tipo de cobrança '" & tipoCobranca.ToString & "' definido para o boleto não permite manutenção."
                Return msgValidacao
            End If
            If String.IsNullOrEmpty(nossoNumero) Then
                msgValidacao = "Para manutenção de boleto, o campo Nosso Número não pode estar vazio."
                Return msgValidacao
            End If
            If String.IsNullOrEmpty(gcg) OrElse IsNothing(tipoInscricao) OrElse String.IsNullOrEmpty(agencia) Then
                msgValidacao = "Para manutenção de boleto, os campos Agência, Tipo de inscrição e CPF/CNPJ da empresa devem estar preenchidos."
                Return msgValidacao
            End If
            ' Operation 2 adds the resend rules: situations 1 and 6 fail, while situations 7 and 9
            ' pass.
            msgValidacao = ManutencaoBoletoOnlineEhValida(regOnlineBoleto, situacao, 2)
            If Not String.IsNullOrEmpty(msgValidacao) Then
                Return msgValidacao
            End If
            '-- Não permitir a manutenção de boletos antecipados
            If antecipado = 1 Then
                msgValidacao = "Não é permitido alterar a data de vencimento de boletos antecipados."
                Return msgValidacao
            End If
            '-- Não permitir manutenção para determinado tipo de cobrança de determinados bancos
            If util.EstahContido(banco.ToString & "-" & tipoCobranca.ToString, "1-2|341-2|104-5|425-0", "|") Then
                msgValidacao = "Não é permitido alterar a data de vencimento para boletos do banco "
                If banco = 341 Then
                    msgValidacao = msgValidacao & "341 - Itaú - tipo de cobrança 2 -  Débito automático"
                    Return msgValidacao
                ElseIf banco = 1 Then
                    msgValidacao = msgValidacao & "001 - Banco do Brasil - tipo de cobrança 2 -  Débito automático"
                    Return msgValidacao
                ElseIf banco = 104 Then
                    msgValidacao = msgValidacao & "104 - Caixa Econômica Federal - tipo de cobrança 5 -  Débito automático"
                    Return msgValidacao
                End If
                If banco = 425 Then
                    msgValidacao = msgValidacao & "425 - Socinal"
                    Return msgValidacao
                End If
            End If
            Return String.Empty
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ValidarReaproveitamentoBoleto(regOnlineBoleto As Boolean, situacao As Short, banco As Short, tipoCobranca As String,
                                                  nossoNumero As String, gcg As String, tipoInscricao As String,
                                                  agencia As String, antecipado As Byte) As String
        ' Both values start as Nothing, so an empty string reaches the validator as "not
        ' informed". Convert.ToByte throws FormatException for non-numeric text and
        ' OverflowException above 255. boletoIntermediario keeps its default of 0, so the
        ' intermediary check never refuses here.
        Dim tpCobr As System.Nullable(Of Byte) = Nothing
        Dim tpInsc As System.Nullable(Of Byte) = Nothing
        Try
            If Not String.IsNullOrEmpty(tipoCobranca) Then tpCobr = Convert.ToByte(tipoCobranca)
            If Not String.IsNullOrEmpty(tipoInscricao) Then tpInsc = Convert.ToByte(tipoInscricao)
            Return ValidarAlteracaoDataVencimentoBoletoCliente(regOnlineBoleto, situacao, banco, tpCobr, nossoNumero, gcg, tpInsc, agencia, antecipado)
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
