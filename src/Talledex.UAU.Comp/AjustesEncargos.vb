' Adjusts the composition values of encargo records stored in TipoEncObra and keeps the totals in
' EmpRhEncObra in step. A caller first runs Construtor, which finds the matching encargo numbers.
' It then runs PreencheDicionarioDeComposicoes with the original value of each composition, and
' AdicioneNoDicionarioAlteracoes once per requested new value. ValideAlteracao checks the
' requested values against the rules, and Ajustar spreads each changed value over the encargo rows
' in proportion to their old values, writes the updates and records one internal comment listing
' every change. LimpeDicionarioAlteracoes resets the requested values so the same instance can
' take another batch.
Imports System.Text
Imports Talledex.UAU.Api.Client.Core
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports UAUADODB


<ComClass()>
Public Class AjustesEncargos

    'Dicionario com as composições originais
    Private _DicionarioInicialComposicoes As Dictionary(Of Int16, Double)

    'Dicionario com as composições que possuem ajuste
    Private _DicionarioAlteracaoComposicoes As Dictionary(Of Int16, Double)

    'Valor total original das composições
    Private _ValorTotal As Double

    ''' <summary>
    ''' Sum of the requested new values, each already rounded to two decimals; LimpeVariaveis sets
    ''' it back to zero.
    ''' </summary>
    Private _ValorTotalAlteracoes As Double

    ''' <summary>
    ''' Filters the encargo lookup by EmpProcLot_Enc and names the company ("Empresa N") in the
    ''' saved comment.
    ''' </summary>
    Private _EmpresaLotacao As Integer

    ''' <summary>
    ''' Month filter for the encargo lookup and the month shown in the comment header;
    ''' PreencheDicionarioDeComposicoes overwrites it.
    ''' </summary>
    Private _MesFolha As Date

    ''' <summary>
    ''' Matched against Ident_Enc, with single quotes doubled before it is put into the SQL literal.
    ''' </summary>
    Private _IdentEnc As String

    ''' <summary>
    ''' Every TipoEncObra row of the selected encargos, loaded by CarregueItensDaComposicao.
    ''' </summary>
    Private _rsItensComposicaoEncargos As Recordset

    ''' <summary>
    ''' Runs every query and update in this class.
    ''' </summary>
    Private _repositorioGeral As New Repositorio.EmpRH

    ''' <summary>
    ''' Set when any composition other than the rounding one is given a new value of zero;
    ''' ValideSeZerouDiferenteDeArredondamento reports it.
    ''' </summary>
    Private _SeZerouENaoFoiArredondamento As Boolean

    ''' <summary>
    ''' Nothing means no change has been recorded in the current Ajustar run; AjusteComposicao
    ''' creates it with a header on the first change, and GravaComentario clears it after saving.
    ''' </summary>
    Private _GravaComentario As StringBuilder

    ''' <summary>
    ''' Comma-separated encargo numbers, such as "10,11", used directly inside SQL IN lists; only
    ''' CarregueItensDaComposicao sets it.
    ''' </summary>
    Private _Encargos As String

    ''' <summary>
    ''' One of the TIPO_ENCARGO_* constants; it picks the date filter, the header text and which
    ''' composition number is the rounding one.
    ''' </summary>
    Private _TipoFolhaEncargo As Integer

    ''' <summary>
    ''' Filters TipoEnc_Enc; for GPS it also limits which compositions count towards
    ''' ValorAPagar_Enc.
    ''' </summary>
    Private _TipoEncargo As GerEncargos.EnTipoEncargo

    'Numero da Composições disponíveis para manipulação de valores
    Const NUMERO_ITEM_COL As String = "Num_TEObra"

    ''' <summary>
    ''' Column holding the composition number, the key of both dictionaries.
    ''' </summary>
    Const ITEM_FORMULA_COL As String = "ItemFormula_TEObra"

    ''' <summary>
    ''' Column holding a composition's value on one encargo row.
    ''' </summary>
    Const VALOR_CALCULADO_COL As String = "Valor_TEObra"

    Const VALOR_AJUSTADO_COL As String = "ValorAjustado"

    ''' <summary>
    ''' Values of _TipoFolhaEncargo, also written into the TipoFolha_Enc filter.
    ''' </summary>
    Const TIPO_ENCARGO_FOLHA As Integer = 1

    Const TIPO_ENCARGO_DECTERC As Integer = 2

    Const TIPO_ENCARGO_GRRF As Integer = 3

    ''' <summary>
    ''' Composition numbers for the types other than GRRF. Number 22 here is INSS 13º Rescisão,
    ''' while in GRRF it is the rounding composition, so checks on these numbers branch on
    ''' _TipoFolhaEncargo.
    ''' </summary>
    Public Enum enumComposicoes
        INSSFuncionario = 1
        INSSEmpresa = 2
        SAPxFAP = 3
        Terceiros = 4
        ProLaboreRPAfunc = 5
        ProLaboreRPAemp = 6
        DEPFPAS = 7
        DetidoTomador = 8
        INSS13Rescisao = 22
        Arredondamento = 23
        FGTSeConsignado = 28
    End Enum

    ''' <summary>
    ''' GRRF numbering, where rounding is 22 and FGTS is 23.
    ''' </summary>
    Public Enum enumComposicoesGRRF
        Arredondamento = 22
        FGTSeConsignado = 23
    End Enum

    ''' <summary>
    ''' Must run before any method that uses _Encargos. CarregueItensDaComposicao reads every field
    ''' set here, so the assignments have to come first.
    ''' </summary>
    Public Sub Construtor(ByVal mesFolha As Date, ByVal empresaLotacao As Integer, ByVal identEnc As String, ByVal tipoFolhaEncargo As Integer, ByVal tipoEnc As GerEncargos.EnTipoEncargo)
        Try
            _MesFolha = mesFolha
            _EmpresaLotacao = empresaLotacao
            _IdentEnc = identEnc
            _TipoEncargo = tipoEnc
            _TipoFolhaEncargo = tipoFolhaEncargo
            CarregueItensDaComposicao()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds the original value of each composition from the recordset, rounding each value to two
    ''' decimals by formatting and parsing it. A repeated composition number makes Dictionary.Add
    ''' throw. Each rounded value is added to _ValorTotal, which is rounded again at the end.
    ''' </summary>
    Public Sub PreencheDicionarioDeComposicoes(ByVal rsComposicoes As Recordset, ByVal mesFolha As Date, ByVal empresaLotacao As Integer)
        Try
            _DicionarioInicialComposicoes = New Dictionary(Of Int16, Double)
            While Not rsComposicoes.EOF
                Dim valor As Double = Convert.ToDouble(FormatNumber(rsComposicoes.Fields(VALOR_CALCULADO_COL).Value, 2))
                _DicionarioInicialComposicoes.Add(CShort(rsComposicoes.Fields(ITEM_FORMULA_COL).Value), valor)
                _ValorTotal += valor
                rsComposicoes.MoveNext()
            End While
            _MesFolha = mesFolha
            _EmpresaLotacao = empresaLotacao

            _ValorTotal = Convert.ToDouble(FormatNumber(_ValorTotal, 2))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Expects PreencheDicionarioDeComposicoes and at least one AdicioneNoDicionarioAlteracoes call
    ''' first, since it iterates the alterations and looks up the originals. Compositions whose new
    ''' value equals the original are skipped, so it returns True only when at least one composition
    ''' changed and the comment was saved.
    ''' </summary>
    Public Function Ajustar() As Boolean
        Try
            For Each item As KeyValuePair(Of Int16, Double) In _DicionarioAlteracaoComposicoes
                If VerificaSeHaDiferencaValorComposicao(item.Key, item.Value) Then
                    AjusteComposicao(item.Key, item.Value)
                End If
            Next
            If Not IsNothing(_GravaComentario) Then
                GravaComentario()
                Return True
            End If
            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds one requested value after rounding it to two decimals. Add runs last, so a repeated
    ''' composition number throws only after the total and the zero flag have already been updated.
    ''' </summary>
    Public Sub AdicioneNoDicionarioAlteracoes(ByVal numComposicao As Int16, ByVal valorAlteracao As Double)
        Try
            If _DicionarioAlteracaoComposicoes Is Nothing Then
                _DicionarioAlteracaoComposicoes = New Dictionary(Of Int16, Double)
            End If

            valorAlteracao = Convert.ToDouble(FormatNumber(valorAlteracao, 2))

            _ValorTotalAlteracoes += valorAlteracao

            ' Zero is allowed only for the rounding composition (22 in GRRF, 23 otherwise); any
            ' other zero raises the flag checked during validation.
            If valorAlteracao = 0 AndAlso ((_TipoFolhaEncargo = TIPO_ENCARGO_GRRF And Not numComposicao = enumComposicoesGRRF.Arredondamento) _
                Or (Not _TipoFolhaEncargo = TIPO_ENCARGO_GRRF And Not numComposicao = enumComposicoes.Arredondamento)) Then

                'Seta flag, que é utilizado pra indicar a existência de um zerar item,
                ' para o caso de não ter arredondamento
                _SeZerouENaoFoiArredondamento = True
            End If

            _DicionarioAlteracaoComposicoes.Add(numComposicao, valorAlteracao)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Starts a new batch of requested values; the original values are kept.
    ''' </summary>
    Public Sub LimpeDicionarioAlteracoes()
        Try
            _DicionarioAlteracaoComposicoes = New Dictionary(Of Int16, Double)
            LimpeVariaveis()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub LimpeVariaveis()
        Try
            _SeZerouENaoFoiArredondamento = False
            _ValorTotalAlteracoes = 0
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Spreads one composition's new value over every encargo row that has that composition, then
    ''' rewrites each row and its encargo totals. An empty row list makes Item(0) throw.
    ''' </summary>
    Private Sub AjusteComposicao(ByVal numComposicao As Int16, ByVal valorAlteracao As Double)
        Dim itensComposicao As List(Of ItemEncargoAuxiliar)
        Dim valorTotalOriginalComposicao As Double

        'Obtem os itens de encargos(DevTrab ou DF) da composição
        itensComposicao = ObtenhaItensAjusteComposicao(numComposicao)

        valorTotalOriginalComposicao = _DicionarioInicialComposicoes(numComposicao)

        'Percentual = ValorOriginal / ValorTotalOriginal
        itensComposicao.ForEach(Sub(ByVal item As ItemEncargoAuxiliar)
                                    ' Each item's share is its original value divided by the
                                    ' original composition total. When that total is zero,
                                    ' every share is zero and the rounding step below puts
                                    ' the whole new value on the first item.
                                    ' For example, items of 60 and 40 out of 100 get shares
                                    ' 0.6 and 0.4, so a new value of 150 becomes 90 and 60.
                                    item.Percentual = If(valorTotalOriginalComposicao = 0, 0, item.ValorOrinignal / valorTotalOriginalComposicao)
                                    ' Rounding each share separately can leave the sum off by a
                                    ' cent, which the next steps correct.
                                    item.ValorNovo = MetodosGerais.ArredN(valorAlteracao * item.Percentual, 2)
                                End Sub)

        'Logica para arredondamento
        'Encontra o total dos itens de encargos
        Dim totalNovoItens As Double = itensComposicao.Sum(Function(item) item.ValorNovo)
        'Total alterado - total dos itens
        Dim totalArredondar As Double = valorAlteracao - totalNovoItens
        'soma o valor da diferença no primeiro item
        itensComposicao.Item(0).ValorNovo = MetodosGerais.ArredN(itensComposicao.Item(0).ValorNovo + totalArredondar, 2)

        'Atualiza as composições alteradas
        Dim itemEnc As ItemEncargoAuxiliar
        ' The deletion below is followed by the same update call as the other rows; that update
        ' then finds no row, but it still recomputes the encargo totals without the deleted
        ' composition.
        For Each itemEnc In itensComposicao

            'Deleta a composição de arredondamento zerada
            If itemEnc.ValorNovo = 0 AndAlso ((_TipoFolhaEncargo = TIPO_ENCARGO_GRRF And numComposicao = enumComposicoesGRRF.Arredondamento) _
                    Or (Not _TipoFolhaEncargo = TIPO_ENCARGO_GRRF And numComposicao = enumComposicoes.Arredondamento)) Then

                'Deleta cabeçalho da composição
                ExcluirComposicao(itemEnc.Num_TEObra, numComposicao)
            End If

            ' Runs for every row, including ones just deleted.
            ExecuteAlteracaoNoItemSemDiferenca(itemEnc.Num_TEObra, numComposicao, itemEnc.ValorNovo)
        Next

        ' The header is written once per run, before the first change.
        If IsNothing(_GravaComentario) Then
            _GravaComentario = New StringBuilder
            MontaCabecalhoComentario()
        End If

        ' Every changed composition gets its own entry, even though several rows were updated.
        InsereAlteracaoComentario(numComposicao, valorAlteracao)
    End Sub

    ''' <summary>
    ''' Writes the comment's first line. The month is padded to two digits, so month 3 shows as
    ''' "03/" plus the year. An unknown type leaves the type text empty.
    ''' </summary>
    Private Sub MontaCabecalhoComentario()
        Dim mesString As String
        Dim tipoFolha As String = ""
        Try
            Select Case _TipoFolhaEncargo
                Case TIPO_ENCARGO_FOLHA
                    tipoFolha = "Encargo Mensal"
                Case TIPO_ENCARGO_DECTERC
                    tipoFolha = "Encargo de 13º Salário"
                Case TIPO_ENCARGO_GRRF
                    tipoFolha = "Encargo GRRF"
            End Select

            ' The padding here works only for months 1 to 9.
            mesString = String.Format("{0}/{1}", _MesFolha.Month, _MesFolha.Year)
            If _MesFolha.Month < 10 Then mesString = "0" & mesString
            _GravaComentario.AppendLine(String.Format("Alterações nas composições do {0} da GPS (Mês: {1}):", tipoFolha, mesString))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Composition 23 set to zero is logged as excluded and shows only its previous value; every
    ''' other change shows the label, the previous value and the new value.
    ''' </summary>
    Private Sub InsereAlteracaoComentario(ByVal numComposicao As Int16, ByVal valorAlteracao As Double)
        Try
            _GravaComentario.AppendLine("")
            If numComposicao = 23 AndAlso valorAlteracao = 0 Then
                _GravaComentario.AppendLine(String.Format("'{0}' excluído:", DeParaComposicoes(enumComposicoes.Arredondamento)))
                _GravaComentario.AppendLine(String.Format("Valor anterior: {0}", FormatNumber(_DicionarioInicialComposicoes(enumComposicoes.Arredondamento), 2)))
            Else
                _GravaComentario.AppendLine(DeParaComposicoes(numComposicao) & ":")
                _GravaComentario.AppendLine(String.Format("Valor anterior: {0}", FormatNumber(_DicionarioInicialComposicoes(numComposicao), 2)))
                _GravaComentario.AppendLine(String.Format("Novo valor: {0}", FormatNumber(valorAlteracao, 2)))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Saves the built text as an internal comment under "Empresa N" and links it to that company
    ''' as a pendency. Clearing the builder afterwards makes the next Ajustar run start a new
    ''' comment with its own header.
    ''' </summary>
    Private Sub GravaComentario()
        Dim controlerAnexo As GerAnexo

        controlerAnexo = New GerAnexo

        Try
            controlerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, "Empresa " & _EmpresaLotacao, _GravaComentario.ToString(), Date.Now, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            controlerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Pendencia, "Empresa " & _EmpresaLotacao, CStr(_EmpresaLotacao), True)
            _GravaComentario = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes one row's new value and then refreshes two totals on that row's encargo header.
    ''' </summary>
    Private Sub ExecuteAlteracaoNoItemSemDiferenca(ByVal numItem As Integer,
                                                   ByVal numComposicao As Int16, ByVal valorAlteracao As Double)
        Dim sqlString As New StringBuilder
        Dim novoValor As String
        Dim compArredFGTS As String

        'Arredondamento para não gerar 0,00000000000002 na persistencia
        novoValor = Math.Round(valorAlteracao, 2).ToString.Replace(",", ".")

        'Atualiza o valor
        With sqlString
            .AppendLine("UPDATE TipoEncObra ")
            .Append(String.Format("  SET Valor_TEObra = {0}", novoValor))

            'Condição no IF para alterar a base conforme o UDM
            Select Case numComposicao
                ' The case values are plain numbers, so 23 matches both GRRF FGTS and the non-GRRF
                ' rounding composition; either way ValorBase_TEObra is set as well.
                Case enumComposicoes.DEPFPAS, enumComposicoesGRRF.FGTSeConsignado,
                    enumComposicoes.FGTSeConsignado

                    .Append(String.Format(", {0}  ValorBase_TEObra = {1}",
                                        vbNewLine, novoValor))
            End Select
            .AppendLine(String.Format("{0}WHERE Num_TEObra = {1} ",
                                    vbNewLine, numItem))
            .AppendLine(String.Format("  AND ItemFormula_TEObra = {0}", numComposicao))
        End With
        _repositorioGeral.ExecuteSql(sqlString.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

        ' Sets both the total and the amount to pay to the sum of all compositions of this
        ' encargo. With no composition rows left, the join matches nothing and the header stays
        ' unchanged.
        sqlString.Clear()
        With sqlString
            .AppendLine(" UPDATE EmpRhEncObra ")
            .AppendLine("    SET ValorTotal_Enc = tabaux.TotalValor, ValorAPagar_Enc = tabaux.TotalValor ")
            .AppendLine(" FROM EmpRhEncObra emp ")
            .AppendLine("    JOIN ( ")
            .AppendLine("       SELECT Num_TEObra, ")
            .AppendLine("          SUM(Valor_TEObra) AS TotalValor ")
            .AppendLine("       FROM TipoEncObra GROUP BY Num_TEObra ")
            .AppendLine("    ) tabaux ON emp.Num_Enc = tabaux.Num_TEObra ")
            .AppendLine(String.Format(" WHERE emp.Num_Enc = {0} ", numItem))
        End With
        _repositorioGeral.ExecuteSql(sqlString.ToString, Nothing, CommandTypeEnum.adCmdText, 0)



        sqlString.Clear()

        ' For GPS, the amount to pay then counts only these composition numbers; for other types
        ' it repeats the full sum from the previous update.
        compArredFGTS = "2, 3, 4, 6, 7, 8, 9, 23"

        With sqlString
            .AppendLine(" UPDATE EmpRhEncObra ")
            .AppendLine("    SET ValorAPagar_Enc = tabaux.TotalValor ")
            .AppendLine(" FROM EmpRhEncObra emp ")
            .AppendLine("    JOIN ( ")
            .AppendLine("       SELECT Num_TEObra, ")
            .AppendLine("          SUM(Valor_TEObra) AS TotalValor ")
            .AppendLine("       FROM TipoEncObra  ")
            If _TipoEncargo = GerEncargos.EnTipoEncargo.GPS Then
                .AppendLine(String.Format("         WHERE ItemFormula_TEObra IN ({0}) ", compArredFGTS))
            End If
            .AppendLine("       GROUP BY Num_TEObra ")
            .AppendLine("    ) tabaux ON emp.Num_Enc = tabaux.Num_TEObra ")
            .AppendLine(String.Format(" WHERE emp.Num_Enc = {0} ", numItem))
        End With
        _repositorioGeral.ExecuteSql(sqlString.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
    End Sub

    ''' <summary>
    ''' The enum's GetHashCode yields its integer value, so the composition number goes straight
    ''' into the SQL.
    ''' </summary>
    Private Sub ExcluirComposicao(ByVal numEnc As Integer, ByVal tipoComposicao As AjustesEncargos.enumComposicoes)
        Dim sql As String

        Try
            sql = String.Format("DELETE FROM TipoEncObra WHERE ItemFormula_TEObra = {0} AND Num_TEObra = {1}",
                                tipoComposicao.GetHashCode(), numEnc)

            _repositorioGeral.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns one item per encargo in _Encargos that has this composition, holding its current
    ''' value as the original; the list is empty when none have it.
    ''' </summary>
    Private Function ObtenhaItensAjusteComposicao(ByVal numComposicao As Int32) As List(Of ItemEncargoAuxiliar)
        Dim rsItens As Recordset
        Dim sqlString As String

        sqlString = String.Format("SELECT Num_TEObra, Valor_TEObra FROM TipoEncObra WHERE Num_TEObra IN ({0}) AND ItemFormula_TEObra = {1}", _Encargos, numComposicao)

        Dim retorno As New List(Of ItemEncargoAuxiliar)

        rsItens = _repositorioGeral.LoadSqlRecordset(sqlString, Nothing, CommandTypeEnum.adCmdStoredProc)
        While Not rsItens.EOF
            Dim item = New ItemEncargoAuxiliar
            item.Num_TEObra = CInt(rsItens.Fields(NUMERO_ITEM_COL).Value)
            item.ValorOrinignal = CDbl(rsItens.Fields(VALOR_CALCULADO_COL).Value)
            retorno.Add(item)

            rsItens.MoveNext()
        End While

        Return retorno
    End Function

    ''' <summary>
    ''' Finds the encargo numbers for the company, type, ident and sheet type. It then loads all
    ''' their composition rows.
    ''' </summary>
    Private Sub CarregueItensDaComposicao()
        Dim sqlString As New StringBuilder
        Dim rsRetorno As New Recordset

        Try
            'Traz uma string com os encargos que podem ser alterados
            With sqlString
                .AppendLine("SELECT Num_Enc ")
                .AppendLine("  FROM EmpRhEncObra ")
                .AppendLine(String.Format("WHERE EmpProcLot_Enc = {0} ", _EmpresaLotacao))
                .AppendLine(String.Format("  AND TipoEnc_Enc = {0}", _TipoEncargo.GetHashCode))
                .AppendLine(String.Format("  AND Ident_Enc = '{0}'", Replace(_IdentEnc, "'", "''")))
                .AppendLine(String.Format("  AND TipoFolha_Enc = {0}", _TipoFolhaEncargo))

                Select Case _TipoFolhaEncargo
                    Case TIPO_ENCARGO_FOLHA, TIPO_ENCARGO_DECTERC
                        ' Monthly and 13º encargos match on their closing-month date.
                        .AppendLine(String.Format("  AND DataFolhaMesFech_Enc = {0}", MetodosGerais.FormatarDataBD(_MesFolha, False)))
                    Case TIPO_ENCARGO_GRRF
                        ' GRRF matches on the date part of DataCad_Enc; style 101 formats the date
                        ' without its time, and the cast back leaves midnight.
                        .AppendLine(String.Format("  AND CAST(CONVERT(VARCHAR(10), DataCad_Enc, 101) AS DATETIME) = {0}",
                                                  MetodosGerais.FormatarDataBD(_MesFolha, False)))
                End Select
            End With
            rsRetorno = _repositorioGeral.LoadSqlRecordset(sqlString.ToString, Nothing, CommandTypeEnum.adCmdText)

            _Encargos = ""
            rsRetorno.MoveFirst()
            While Not rsRetorno.EOF
                _Encargos &= String.Format("{0},", rsRetorno.Fields("Num_Enc").Value)
                rsRetorno.MoveNext()
            End While
            'Remove a ultima ','
            _Encargos = _Encargos.Substring(0, _Encargos.Length - 1)

            'Carrega as composições do ENCARGO
            sqlString.Clear()
            With sqlString
                .AppendLine(" SELECT * ")
                .AppendLine("   FROM TipoEncObra ")
                .AppendLine(String.Format(" WHERE Num_TEObra IN ({0})", _Encargos))
            End With
            _rsItensComposicaoEncargos = _repositorioGeral.LoadSqlRecordset(sqlString.ToString, Nothing, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Looking up a composition that is not among the originals throws KeyNotFoundException. Both
    ''' sides were rounded to two decimals before storage, so equal inputs compare equal.
    ''' </summary>
    Private Function VerificaSeHaDiferencaValorComposicao(ByVal numComposicao As Integer, ByVal valorAlteracao As Double) As Boolean
        Try
            Return Not _DicionarioInicialComposicoes(numComposicao) = valorAlteracao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gives the label used in comments and messages, following the non-GRRF numbering only; other
    ''' numbers, such as 28, become "Composição 28".
    ''' </summary>
    Private Function DeParaComposicoes(ByVal composicao As Int16) As String
        Try
            Select Case composicao
                Case enumComposicoes.INSSFuncionario
                    Return "1 - INSS Funcionário"
                Case enumComposicoes.INSSEmpresa
                    Return "2 - INSS Empresa"
                Case enumComposicoes.SAPxFAP
                    Return "3 - SAP x FAP"
                Case enumComposicoes.Terceiros
                    Return "4 - Terceiros"
                Case enumComposicoes.ProLaboreRPAfunc
                    Return "5 - Pró-Labore/RPA Funcionário"
                Case enumComposicoes.ProLaboreRPAemp
                    Return "6 - Pró-Labore/RPA Empresa"
                Case enumComposicoes.DEPFPAS
                    Return "7 - DEP x FPAS"
                Case enumComposicoes.DetidoTomador
                    Return "8 - Detido tomador"
                Case enumComposicoes.INSS13Rescisao
                    Return "22 - INSS 13º Rescisão"
                Case enumComposicoes.Arredondamento
                    Return "23 - Arredondamento"

                Case Else
                    Return String.Format("Composição {0}", composicao)
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs every check, not stopping at the first failure, so the result collects every message
    ''' and Sucesso stays True only when all checks pass.
    ''' </summary>
    Public Function ValideAlteracao() As ResultadoExecucao
        Dim resultado As ResultadoExecucao
        Try
            resultado = New ResultadoExecucao
            resultado.Sucesso = True
            resultado.Mensagem = ""

            ValideSeAlterouValorINSSFuncionario(resultado)

            ValideSeAlterouValorProLaboreRPAFunc(resultado)

            ValideSeAlterouValorINSS13Rescisao(resultado)

            ValideSeZerouDiferenteDeArredondamento(resultado)

            'Valida o sinal do valor para manter o mesmo que originalmente tinha
            ValideSeValorMantemSinal(resultado)

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' When composition 1 has an original value, the requested values must contain it too, or the
    ''' lookup throws.
    ''' </summary>
    Private Sub ValideSeAlterouValorINSSFuncionario(ByRef resultado As ResultadoExecucao)
        Try
            If _DicionarioInicialComposicoes.ContainsKey(enumComposicoes.INSSFuncionario) AndAlso
                VerificaSeHaDiferencaValorComposicao(enumComposicoes.INSSFuncionario, _DicionarioAlteracaoComposicoes(enumComposicoes.INSSFuncionario)) Then

                resultado.Sucesso = False
                resultado.AddMensagem("- Não é permitido alterar o valor do segurado(1 - INSS Funcionário).")
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Uses the flag set while adding values; the message names the rounding composition for the
    ''' current type.
    ''' </summary>
    Private Sub ValideSeZerouDiferenteDeArredondamento(ByRef resultado As ResultadoExecucao)
        Dim composicao As String
        Try

            If _SeZerouENaoFoiArredondamento Then
                If _TipoFolhaEncargo = TIPO_ENCARGO_GRRF Then
                    composicao = "22 - Arredondamento"
                Else
                    composicao = "23 - Arredondamento"
                End If

                resultado.Sucesso = False
                resultado.AddMensagem(String.Format("- Não é permitido zerar algum valor, exceto para '{0}'.", composicao))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as for composition 1, applied to composition 5.
    ''' </summary>
    Private Sub ValideSeAlterouValorProLaboreRPAFunc(ByRef resultado As ResultadoExecucao)
        Try
            If _DicionarioInicialComposicoes.ContainsKey(enumComposicoes.ProLaboreRPAfunc) AndAlso
                VerificaSeHaDiferencaValorComposicao(enumComposicoes.ProLaboreRPAfunc, _DicionarioAlteracaoComposicoes(enumComposicoes.ProLaboreRPAfunc)) Then

                resultado.Sucesso = False
                resultado.AddMensagem("- Não é permitido alterar o valor do segurado(5 - INSS Pró-Labore/RPA func.).")
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Skipped for GRRF, where 22 is the rounding composition instead.
    ''' </summary>
    Private Sub ValideSeAlterouValorINSS13Rescisao(ByRef resultado As ResultadoExecucao)
        Try
            If _DicionarioInicialComposicoes.ContainsKey(enumComposicoes.INSS13Rescisao) AndAlso _TipoFolhaEncargo <> TIPO_ENCARGO_GRRF AndAlso
                VerificaSeHaDiferencaValorComposicao(enumComposicoes.INSS13Rescisao, _DicionarioAlteracaoComposicoes(enumComposicoes.INSS13Rescisao)) Then

                resultado.Sucesso = False
                resultado.AddMensagem("- Não é permitido alterar o valor do segurado(22 - INSS 13º Rescisão).")
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Rejects a value whose sign is the opposite of the original, such as an original of 150.00
    ''' with a new value of -10.00. Zero on either side passes here, and zeros are handled by the
    ''' zero check. The rounding composition may take any sign.
    ''' </summary>
    Private Sub ValideSeValorMantemSinal(ByRef resultado As ResultadoExecucao)
        Dim composicao As Integer
        Dim altercao As Double

        Try
            For Each item As KeyValuePair(Of Int16, Double) In _DicionarioAlteracaoComposicoes
                composicao = item.Key
                altercao = item.Value

                If _TipoFolhaEncargo = TIPO_ENCARGO_GRRF Then
                    If composicao = enumComposicoesGRRF.Arredondamento Then Continue For
                Else
                    If composicao = enumComposicoes.Arredondamento Then Continue For
                End If

                ' A requested composition with no original value makes this lookup throw.
                Dim valorOriginal = _DicionarioInicialComposicoes(composicao)

                If (valorOriginal > 0 AndAlso altercao < 0) OrElse (valorOriginal < 0 AndAlso altercao > 0) Then

                    resultado.Sucesso = False
                    resultado.AddMensagem(String.Format("- O valor da composição '{0}' deve ser positivo ou negativo, igual ao valor original.", DeParaComposicoes(composicao)))
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' True when any of the selected encargos already has a row in EmpEncTributo.
    ''' </summary>
    Public Function ValidaSeGerouTributo() As Boolean
        Dim sqlString As String
        Dim rs As Recordset

        Try
            sqlString = String.Format("SELECT NumEnc_EncTri FROM EmpEncTributo WHERE NumEnc_EncTri IN ({0})", _Encargos)

            rs = _repositorioGeral.LoadSqlRecordset(sqlString, Nothing, CommandTypeEnum.adCmdStoredProc)

            Return rs.RecordCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when any of the selected encargos already has a NumProc_Enc set.
    ''' </summary>
    Public Function ValidaSeGerouProcPgto() As Boolean
        Dim sqlString As String
        Dim rs As Recordset

        Try
            sqlString = String.Format("SELECT Num_Enc FROM EmpRhEncObra WHERE Num_Enc IN ({0}) AND NumProc_Enc IS NOT NULL", _Encargos)

            rs = _repositorioGeral.LoadSqlRecordset(sqlString, Nothing, CommandTypeEnum.adCmdStoredProc)

            Return rs.RecordCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
