' Builds SQL text and runs the steps that flag overdue installments in ControleSPCSerasa, hand
' them to the negativation integrators and record or check blocking occurrences.
' MarcarParcelasParaBaixar and DesmarcarBaixaAutomaticaParcelas only return statements, one
' INSERT…SELECT per installment through MontaInsertControle or a single DELETE, and leave running
' them to the caller; ExecutarDesmarcarBaixaAutomaticaParcelas is the one that runs the DELETE
' itself. The Processar… entry points gather DTOParcelaInadimplencia rows and all funnel into
' ExecutarEnvioNegativacaoIntegradoras, which splits them by EnviadoPara_spc.
' MontaConsultaSPCSerasa reads a session temp table that must be filled before its text is
' executed.
Imports System.Text
Imports Talledex.UAU.BoletoRegistroOnLine
Imports Talledex.UAU.ConfigInadimplencia.GestaoNegativacao.Interfaces
Imports Talledex.UAU.Cobranca.Dto
Imports Talledex.UAU.Cobranca.Services.Helpers.Blocos
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Dal.Interfaces.Dto
Imports Talledex.UAU.Injector.Clientes
Imports Talledex.UAU.Repositorio

Partial Public Class GerIntegracaoSPC

#Region "Métodos Públicos"

    ''' <summary>
    ''' Each key is "empresa-obra-venda-numParc-numParcGer-tipo"; for "1-OBR01-25-3-0-P" the lookup
    ''' gets 1, "OBR01", 25, 3, 0, "P". A key with fewer than six parts throws, and an obra
    ''' containing "-" shifts every later part.
    ''' </summary>
    Public Function MarcarParcelasParaBaixar(usuario As String, chaves As List(Of String)) As String
        Try
            Dim ValCmd As New StringBuilder
            Dim ParcelaInadimplente As IParcelaEmAtrasoDTO = FabricaServicos.CriarInstanciaObjeto(Of IParcelaEmAtrasoDTO)()
            Dim ListaInadimplentes = New List(Of IParcelaEmAtrasoDTO)
            Dim InadimplenciaService As IInadimplenciaService = FabricaServicos.CriarInstanciaObjeto(Of IInadimplenciaService)()

            For index As Integer = 0 To chaves.Count - 1
                Dim chave As String() = chaves(index).Split("-"c)
                ParcelaInadimplente = InadimplenciaService.BuscarParcelaParaBaixaAutomatica(CShort(chave(0)), chave(1), CInt(chave(2)), CInt(chave(3)), CInt(chave(4)), chave(5))
                ' The looked-up installment is kept only when all six of its key fields equal the
                ' key parts, so a lookup that returns nothing or a different installment adds
                ' nothing.
                If ParcelaInadimplente IsNot Nothing AndAlso ParcelaInadimplente.Empresa_prc = chave(0) AndAlso String.Equals(ParcelaInadimplente.Obra_Prc, chave(1)) AndAlso ParcelaInadimplente.NumVend_prc = chave(2) AndAlso ParcelaInadimplente.NumParc_Prc = chave(3) AndAlso ParcelaInadimplente.NumParcGer_Prc = chave(4) AndAlso String.Equals(ParcelaInadimplente.Tipo_Prc, chave(5)) Then
                    ListaInadimplentes.Add(ParcelaInadimplente)
                End If
            Next
            ' No matching installment yields an empty string rather than SQL, so callers can test
            ' for that before running anything.
            If Not ListaInadimplentes.Any Then Return String.Empty

            With ValCmd
                For index As Integer = 0 To ListaInadimplentes.Count - 1
                    ' Every insert uses status 0, which is the status
                    ' DesmarcarBaixaAutomaticaParcelas deletes, and carries the rule that selected
                    ' the installment as idRegra.
                    .AppendLine(MontaInsertControle(ListaInadimplentes(index).Empresa_prc, ListaInadimplentes(index).Obra_Prc, ListaInadimplentes(index).NumVend_prc, ListaInadimplentes(index).NumParc_Prc, ListaInadimplentes(index).NumParcGer_Prc, ListaInadimplentes(index).Tipo_Prc, 0, ListaInadimplentes(index).RegraUtilizada, usuario))
                Next
            End With

            Return ValCmd.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one INSERT…SELECT copying the sale's SPCSerasa rows into ControleSPCSerasa, followed
    ''' by status, rule, quoted user and the current date. The INSERT has no column list, so the
    ''' twelve selected values must line up by position with the table's columns.
    ''' </summary>
    Private Function MontaInsertControle(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal numParc As Integer, ByVal numParcGer As Integer, ByVal tipo As String, ByVal status As Byte, ByVal idRegra As Integer, ByVal usuario As String) As String
        Try
            Dim strCmd As String = String.Empty

            strCmd = "INSERT INTO ControleSPCSerasa "
            ' The LEFT JOIN plus "Id_cspc IS NULL" keeps only SPCSerasa rows that have no control
            ' row with the same status yet, so running the same statement twice inserts nothing
            ' the second time. String values have single quotes doubled; the date text from
            ' FormatarDataBD goes in unquoted.
            strCmd &= String.Format("SELECT Empresa_spc, Obra_spc, NumVen_spc, TipoPar_spc, NumParc_spc, NumParcGer_spc, ValParc_spc, EnviadoPara_spc, {0}, {1} 
                             , '{2}', {3}
                   FROM SPCSerasa
                   LEFT JOIN ControleSPCSerasa
                      ON  ControleSPCSerasa.Empresa_cspc    = Empresa_spc
                      AND ControleSPCSerasa.Obra_cspc       = Obra_spc
                      AND ControleSPCSerasa.NumVen_cspc     = NumVen_spc
                      AND ControleSPCSerasa.NumParc_cspc    = NumParc_spc
                      AND ControleSPCSerasa.NumParcGer_cspc = NumParcGer_spc
                      AND ControleSPCSerasa.TipoPar_cspc    = TipoPar_spc
                      AND ControleSPCSerasa.Status_cspc     = {4}
                   WHERE SPCSerasa.Empresa_spc = {5}
                      AND SPCSerasa.Obra_spc   ='{6}'
                      AND SPCSerasa.NumVen_spc = {7}
                      AND ControleSPCSerasa.Id_cspc IS NULL ", status, idRegra, Replace(usuario, "'", "''"), MetodosGerais.FormatarDataBD(Date.Now, True), status, empresa, Replace(obra, "'", "''"), venda)

            ' The installment filter applies only when numParc and numParcGer are both above zero
            ' and tipo is set; otherwise every SPCSerasa row of the sale is copied, for example a
            ' key with numParcGer 0 marks the whole sale.
            If numParc > 0 AndAlso numParcGer > 0 AndAlso Not String.IsNullOrEmpty(tipo) Then
                strCmd &= String.Format("AND SPCSerasa.NumParc_spc = {0}
                  AND SPCSerasa.NumParcGer_spc = {1}
                  AND SPCSerasa.TipoPar_spc = '{2}' ", numParc, numParcGer, Replace(tipo, "'", "''"))
            End If
            ' Appended last with a leading AND, which works because both earlier fragments end in
            ' a space; only SPCSerasa rows with Status_spc 0 are ever copied.
            strCmd &= "AND SPCSerasa.Status_spc = 0; "

            Return strCmd
        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Removes only status 0 control rows of the sale, i.e. the ones MarcarParcelasParaBaixar
    ''' produces; rows with other statuses stay.
    ''' </summary>
    Public Function DesmarcarBaixaAutomaticaParcelas(empresa As Short, obra As String, numVenda As Integer) As String
        Return String.Format("DELETE FROM ControleSPCSerasa WHERE Empresa_cspc = {0} AND Obra_cspc = '{1}' AND NumVen_cspc = {2} AND Status_cspc = 0", empresa, Replace(obra, "'", "''"), numVenda)
    End Function

    Public Function ExecutarEnvioNegativacaoIntegradoras(usuario As String, resultado As List(Of DTOParcelaInadimplencia)) As String
        Try
            Dim listaResultadoExecucao As List(Of ResultadoExecucao) = New List(Of ResultadoExecucao)

            ' Rows with EnviadoPara_spc 2 go to the SPCBrasil routine and rows with 0 to the
            ' SPCBoaVista routine; rows with any other value, such as 1, are sent to neither.
            listaResultadoExecucao.AddRange(ProcessarEnvioNegativacaoIntegradorasSPCBrasil(usuario, resultado.Where(Function(x) x.EnviadoPara_spc = 2).ToList))
            listaResultadoExecucao.AddRange(ProcessarEnvioNegativacaoIntegradorasSPCBoaVista(usuario, resultado.Where(Function(f) f.EnviadoPara_spc = 0).ToList()))
            ' The final message uses the Acao of the first row only; with an empty list
            ' FirstOrDefault passes that property type's default value.
            Return ObterMensagemDoResultadoFinal(listaResultadoExecucao, resultado.Select(Function(x) x.Acao).FirstOrDefault)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Takes the installments of one sale from ConsultarParcelasParaBaixaAutomaticaSPC and runs
    ''' them through the same dispatch as the other entry points.
    ''' </summary>
    Public Function ProcessarEnvioNegativacaoIntegradoras(usuario As String, empresa As Short, obra As String, numVenda As Integer) As String
        Try
            Dim resultado As New List(Of DTOParcelaInadimplencia)
            Dim listaResultadoExecucao As List(Of ResultadoExecucao) = New List(Of ResultadoExecucao)

            resultado.AddRange(ConsultarParcelasParaBaixaAutomaticaSPC(usuario, empresa, obra, numVenda))
            Return ExecutarEnvioNegativacaoIntegradoras(usuario, resultado)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the status 0 DELETE for the sale and runs it at once through an SPCSerasa entity.
    ''' </summary>
    Public Sub ExecutarDesmarcarBaixaAutomaticaParcelas(empresa As Short, obra As String, numVenda As Integer)
        Try
            Dim Comando As String = String.Empty
            Dim entidadeSpc As New SPCSerasa

            Comando = DesmarcarBaixaAutomaticaParcelas(empresa, obra, numVenda)
            entidadeSpc.ExecuteSql(Comando)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ProcessarBaixaNegativacaoIntegradorasProUau(usuario As String) As String
        Try
            Dim parcelas As List(Of IParcelaEmAtrasoDTO)
            Dim resultado As New List(Of DTOParcelaInadimplencia)

            parcelas = BuscarParcelasTitularRemessaExcluirSPCProUau()
            ' With nothing to remove the integrators are not called and an empty message is
            ' returned.
            If parcelas.Count = 0 Then Return String.Empty
            resultado.AddRange(TraduzParcelasParaDTOParcelaInadimplencia(usuario, parcelas))
            Return ExecutarEnvioNegativacaoIntegradoras(usuario, resultado)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same flow as ProcessarBaixaNegativacaoIntegradorasProUau, but the installments come from the
    ''' inclusion search instead of the removal search.
    ''' </summary>
    Public Function ProcessarInclusaoNegativacaoIntegradorasProUau(usuario As String) As String
        Try
            Dim parcelas As List(Of IParcelaEmAtrasoDTO)
            Dim resultado As New List(Of DTOParcelaInadimplencia)

            parcelas = BuscarParcelasTitularRemessaIncluirSPCProUau()
            If parcelas.Count = 0 Then Return String.Empty
            resultado.AddRange(TraduzParcelasParaDTOParcelaInadimplencia(usuario, parcelas))
            Return ExecutarEnvioNegativacaoIntegradoras(usuario, resultado)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a SELECT over #tabelaRemessaIncluirSPC; as a local temp table it exists only in the
    ''' database session that created it, so this text must run on that same connection.
    ''' </summary>
    Public Function MontaConsultaSPCSerasa(strTitular As String, ByVal blnFiltrarPorTitularPrincipal As Boolean, ByVal blnFiltrarPorAvalista As Boolean, ByVal blnNaoBuscaMenores As Boolean, ByVal bytEnviadoPara As Byte, _
Optional blnMaxValor As Boolean = False) As String

        Dim sCmd As New StringBuilder
        With sCmd
            .AppendLine("SELECT Empresa_reaj AS Empresa_prc, Obra_reaj AS Obra_Prc, NumVenda_reaj AS NumVend_prc, Cliente_CVen,")
            ' DiasDeAtraso counts days from the due date to now, so an installment due ten days
            ' ago reports 10 and one not yet due reports zero or less.
            .AppendLine("   Nome_pes, DataVenc_reaj AS Data_Prc, DATEDIFF(day, DataVenc_reaj, GETDATE()) AS DiasDeAtraso,")
            .AppendLine("   Tipo_reaj AS Tipo_Prc, NumParc_reaj AS NumParc_Prc,")
            .AppendLine("   NumParcGer_reaj AS NumParcGer_Prc, Data_Ven, Desc_emp, Descr_obr, DataCad_spc, UsrCad_spc, DataBaixa_spc,")
            .AppendLine("   UsrBaixa_spc, Num_spc, Status_spc, Tipo_Cven, StatusCbr_Prc, StatusCobranca_Ven, Valor_reaj AS Valor_Prc, NovoIdContrato_spc, ")
            ' ChaveOrdenar chains sale, person name and installment parts with "-" into one text
            ' key matching the ORDER BY below.
            .AppendLine("   CAST(Empresa_reaj AS VARCHAR) + '-' + ")
            .AppendLine("   Obra_reaj + '-' + ")
            .AppendLine("   CAST(NumVenda_reaj AS VARCHAR) + '-' + ")
            .AppendLine("   Nome_pes + '-' + ")
            .AppendLine("   Tipo_reaj + '-' + ")
            .AppendLine("   CAST(NumParc_reaj AS VARCHAR) + '-' + ")
            .AppendLine("   CAST(NumParcGer_reaj AS VARCHAR) AS ChaveOrdenar")
            .AppendLine("FROM #tabelaRemessaIncluirSPC AS ContasReceber")
            .AppendLine("INNER JOIN VendaClientes")
            .AppendLine("   ON Empresa_reaj = Empresa_cven")
            .AppendLine("   AND Obra_reaj = Obra_CVen")
            .AppendLine("   AND NumVenda_reaj = Num_cven")
            ' Both flags set or both clear take principal holders (0) and guarantors (2); exactly
            ' one flag set restricts to that single Tipo_Cven.
            If (Not blnFiltrarPorTitularPrincipal And Not blnFiltrarPorAvalista) Or (blnFiltrarPorTitularPrincipal And blnFiltrarPorAvalista) Then
                .AppendLine("   AND Tipo_Cven IN (0, 2) ")
            ElseIf blnFiltrarPorTitularPrincipal Then
                .AppendLine("   AND Tipo_Cven = 0")
            Else
                .AppendLine("   AND Tipo_Cven = 2")
            End If
            ' strTitular is a comma-separated code list; ListaCodigosTitulares rebuilds it so the
            ' IN list holds only integer literals.
            If strTitular <> "" Then
                .AppendLine("   AND Cliente_CVen IN (" & ListaCodigosTitulares(strTitular) & ")")
            End If
            .AppendLine("INNER JOIN Vendas")
            .AppendLine("   ON VendaClientes.Empresa_cven = Vendas.Empresa_ven")
            .AppendLine("   AND VendaClientes.Obra_CVen = Vendas.Obra_ven")
            .AppendLine("   AND VendaClientes.Num_CVen = Vendas.Num_ven")
            .AppendLine("INNER JOIN ContasReceber   AS  CR")
            .AppendLine("  ON  cr.NumParc_Prc = ContasReceber.NumParc_reaj")
            .AppendLine("  AND cr.Obra_Prc = ContasReceber.Obra_reaj")
            .AppendLine("  AND cr.Empresa_prc = ContasReceber.Empresa_reaj")
            .AppendLine("  AND cr.NumVend_prc = ContasReceber.NumVenda_reaj")
            .AppendLine("  AND cr.NumParcGer_Prc = ContasReceber.NumParcGer_reaj")
            ' With the principal-holder filter on, the receivable must also belong to the same
            ' client as the sale link.
            If (blnFiltrarPorTitularPrincipal) Then
                .AppendLine("  AND cr.Cliente_Prc = Cliente_CVen ")
            End If
            .AppendLine("INNER JOIN Pessoas")
            .AppendLine("   ON Cod_pes = Cliente_cven")
            ' Keeps legal persons (tipo_pes 1), people with no birth date, and people born more
            ' than 18*365+4 = 6574 days before now; subtracting a number from GETDATE() subtracts
            ' days.
            If blnNaoBuscaMenores Then .AppendLine("   AND ((Pessoas.dtnasc_pes < (GETDATE() - ((18*365)+4)) or Pessoas.dtnasc_pes IS NULL) OR Pessoas.tipo_pes = 1) ")
            .AppendLine("INNER JOIN Obras")
            .AppendLine("   ON Empresa_reaj = Empresa_obr")
            .AppendLine("   AND Obra_reaj = Cod_obr")
            .AppendLine("INNER JOIN Empresas")
            .AppendLine("   ON Empresa_reaj = Codigo_emp")
            ' With bytEnviadoPara 0, installments without any SPCSerasa record survive the outer
            ' join; any other value requires a matching record.
            If bytEnviadoPara = 0 Then
                .AppendLine("LEFT JOIN (")
            Else
                .AppendLine("INNER JOIN (")
            End If
            .AppendLine("   SELECT SPCSerasa.*")
            .AppendLine("   FROM SPCSerasa")
            .AppendLine("   INNER JOIN (")
            ' Picks the highest Num_spc per installment, then joins back on Num_spc alone, which
            ' relies on Num_spc identifying a single row; for value 0 only Status_spc 1 records
            ' compete.
            .AppendLine("      SELECT MAX(Num_spc) As Num_spc, Empresa_spc, Obra_spc, NumVen_spc, TipoPar_spc, NumParc_spc, NumParcGer_spc")
            .AppendLine("      FROM SPCSerasa")
            If bytEnviadoPara = 0 Then
                .AppendLine("      WHERE Status_spc = 1")
            End If
            .AppendLine("      GROUP BY Empresa_spc, Obra_spc, NumVen_spc, TipoPar_spc, NumParc_spc, NumParcGer_spc")
            .AppendLine("   ) AS SPCSerasaFiltro")
            .AppendLine("      ON SPCSerasa.Num_spc = SPCSerasaFiltro.Num_spc")
            .AppendLine(") AS SPCSerasa")
            .AppendLine("   ON ContasReceber.Empresa_reaj = SPCSerasa.Empresa_spc")
            .AppendLine("   AND ContasReceber.Obra_reaj = SPCSerasa.Obra_spc")
            .AppendLine("   AND ContasReceber.NumVenda_reaj = SPCSerasa.NumVen_spc")
            .AppendLine("   AND ContasReceber.Tipo_reaj = SPCSerasa.TipoPar_spc")
            .AppendLine("   AND ContasReceber.NumParc_reaj = SPCSerasa.NumParc_spc")
            ' The record must also belong to the same person as the sale link, so a record made
            ' for another holder of the sale does not match.
            .AppendLine("   AND ContasReceber.NumParcGer_reaj = SPCSerasa.NumParcGer_spc AND cod_pes = SPCSerasa.CodPes_spc ")

            ' Values 1, 2 and 3 require a latest record with Status_spc 0 and EnviadoPara_spc one
            ' lower, for example 3 matches EnviadoPara_spc 2; values above 3 add no filter.
            Select Case bytEnviadoPara
                Case 0
                    .AppendLine("   AND SPCSerasa.Status_spc = 1")
                Case 1
                    .AppendLine("   AND SPCSerasa.EnviadoPara_spc = 0")
                    .AppendLine("   AND SPCSerasa.Status_spc = 0")
                Case 2
                    .AppendLine("   AND SPCSerasa.EnviadoPara_spc = 1")
                    .AppendLine("   AND SPCSerasa.Status_spc = 0")
                Case 3
                    .AppendLine("   AND SPCSerasa.EnviadoPara_spc = 2")
                    .AppendLine("   AND SPCSerasa.Status_spc = 0")
            End Select

            ' The subquery takes each sale's largest value among overdue rows (due date before
            ' today); the join then matches any row of the sale with that same value.
            If blnMaxValor Then
                .AppendLine("LEFT JOIN(")
                .AppendLine("   SELECT Empresa_reaj as emp, Obra_reaj As ob, NumVenda_reaj As ven, MAX(Valor_reaj) As Valor_Prc")
                .AppendLine("   FROM #tabelaRemessaIncluirSPC as ContasReceber")
                .AppendLine("   WHERE DateDiff(dd, DataVenc_reaj, GETDATE()) > 0")
                .AppendLine("   GROUP BY Empresa_reaj, Obra_reaj, NumVenda_reaj")
                .AppendLine(") AS subMaxValorCR")
                .AppendLine("ON ContasReceber.Empresa_reaj = subMaxValorCR.emp")
                .AppendLine("AND ContasReceber.Obra_reaj = subMaxValorCR.ob")
                .AppendLine("AND ContasReceber.NumVenda_reaj = subMaxValorCR.ven")
                ' Combined with the IS NOT NULL test below, a sale with overdue values 100 and 250
                ' keeps only its 250 rows, and ties keep every row at that value.
                .AppendLine("AND ContasReceber.Valor_reaj = subMaxValorCR.Valor_Prc")
            End If

            If bytEnviadoPara = 0 Then .AppendLine("WHERE (SPCSerasa.Status_spc IS NULL OR SPCSerasa.Status_spc = 1)")
            ' This continues the WHERE opened just above when bytEnviadoPara is 0, and opens one
            ' otherwise.
            If blnMaxValor Then .AppendLine(If(bytEnviadoPara = 0, " AND", "WHERE") & " subMaxValorCR.Valor_Prc IS NOT NULL")
            .AppendLine("ORDER BY Empresa_reaj, Obra_reaj, NumVenda_reaj, Nome_pes, Tipo_reaj, NumParc_reaj, NumParcGer_reaj")
        End With

        Return sCmd.ToString

    End Function

    ''' <summary>
    ''' Splits on commas, trims spaces, quotes, tabs and line breaks, parses each piece as a Long
    ''' under the invariant culture and rejoins; "'12', 7" becomes "12,7". An empty or non-numeric
    ''' piece throws FormatException.
    ''' </summary>
    Private Function ListaCodigosTitulares(codigos As String) As String
        Return String.Join(",", codigos.Split(","c).Select(Function(c) Long.Parse(c.Trim(" "c, "'"c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf), Globalization.NumberStyles.AllowLeadingSign, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)))
    End Function

    ''' <summary>
    ''' Insere uma ocorrência do tipo bloqueio de inclusão no SPC.
    ''' </summary>
    ''' <param name="codigoOcorrencia">Código da Ocorrência.</param>
    Public Sub InsereOcorrenciaDeBloqueio(codigoOcorrencia As Integer, tipoOcorrencia As Byte, codigoCategoria As String, usuarioLogado As String, parcelasTitular As DTOParcelaTitular)
        ' Records one occurrence against a person, sale or installment document, optionally tied
        ' to a workflow, unless an open occurrence already exists there.
        Try
            Dim gerAnexos As New GerAnexo
            Dim ocorrenciaJaExiste As Boolean
            Dim codDoc As String = ""
            Dim empresa As Short
            Dim numVinculoCategoria As Integer
            Dim numWorkFlow As Integer
            Dim numVtwf As Integer

            ' Type 0 targets the person with no company, 1 the sale and 2 the single installment;
            ' any other value skips the existence check and continues with codDoc left empty.
            Select Case tipoOcorrencia
                Case 0
                    codDoc = "PESSOAS " & parcelasTitular.CodPes.ToString
                    ocorrenciaJaExiste = gerAnexos.ConsultarOcorrenciaPorNumDoc(codDoc, 0, GerAnexo.EnumStatusOcorrenciaVinculo.Aberta).RowCount > 0
                    empresa = 0
                Case 1
                    codDoc = "VENDAS " & parcelasTitular.NumVen.ToString & "-" & parcelasTitular.Obra.ToString
                    ocorrenciaJaExiste = gerAnexos.ConsultarOcorrenciaPorNumDoc(codDoc, parcelasTitular.Empresa.ToString, GerAnexo.EnumStatusOcorrenciaVinculo.Aberta).RowCount > 0
                    empresa = parcelasTitular.Empresa
                Case 2
                    codDoc = "PARCVENDA " & parcelasTitular.NumVen.ToString() & "-" & parcelasTitular.numParc.ToString() & "-" & parcelasTitular.Obra.ToString() & "-" & parcelasTitular.TipoPar & "-" & parcelasTitular.NumParcGer
                    ocorrenciaJaExiste = gerAnexos.ConsultarOcorrenciaPorNumDoc(codDoc, parcelasTitular.Empresa.ToString, GerAnexo.EnumStatusOcorrenciaVinculo.Aberta).RowCount > 0
                    empresa = parcelasTitular.Empresa
            End Select

            ' Any open occurrence on the same document stops the insert, whatever its occurrence
            ' code.
            If ocorrenciaJaExiste Then
                Exit Sub
            End If

            Dim pw As New PassoWorkflow
            ' Without a category, or when the category has no linked workflow, no workflow link is
            ' written and numVtwf stays 0.
            If String.IsNullOrEmpty(codigoCategoria) Then
                numVinculoCategoria = 0
                numWorkFlow = 0
            Else

                Dim gerCat As New GerCategorias
                numVinculoCategoria = gerCat.ObterNumVinculoCategoriaComWorkFlow(GerCategorias.TipoCategoria.CategoriasDeComentario, codigoCategoria)

                If numVinculoCategoria = 0 Then
                    numWorkFlow = 0
                Else
                    Using gerWorkflow As New GerWorkFlow
                        numWorkFlow = gerWorkflow.ObterNumWorkFlowVinculado(numVinculoCategoria, True, parcelasTitular.Empresa, parcelasTitular.Obra).NumWorkFlowVinculado
                        ' The workflow link is recorded only when the workflow has a step for this
                        ' category link; otherwise numVtwf also stays 0.
                        If gerWorkflow.ExistePassoWorkflow(numVinculoCategoria, numWorkFlow) Then
                            numVtwf = gerWorkflow.GravarVinculoTabelaWorkFlow(numVinculoCategoria, numWorkFlow, GerWorkFlow.TipoOrigemVinculo.Atendimento, codDoc, 0, usuarioLogado, codigoCategoria, 0)
                        End If
                    End Using
                End If
            End If
            Dim ocorrenciaVinculo As New OcorrenciaVinculo
            Dim ocorrenciaVinculoInfo As New OcorrenciaVinculoInfo
            'SETANDO O NÚMERO PARA O CAMPO NUM_OCV            
            ocorrenciaVinculo.Aggregate.Num_ocv.Function = DAL.AggregateParameter.Func.Max
            ocorrenciaVinculo.Aggregate.Num_ocv.Alias = "MaxNum"
            ocorrenciaVinculo.Where.NumDoc_ocv.Value = codDoc
            ocorrenciaVinculo.Query.Load("AND")
            If ocorrenciaVinculo.IsColumnNull("MaxNum") Then
                ocorrenciaVinculoInfo.Num_ocv = 1
            Else
                ocorrenciaVinculoInfo.Num_ocv = ocorrenciaVinculo.DefaultView.Fields("MaxNum").Value + 1
            End If
            ocorrenciaVinculoInfo.NumDoc_ocv = codDoc
            ocorrenciaVinculoInfo.UsrCad_ocv = usuarioLogado
            ocorrenciaVinculoInfo.Obs_ocv = "Bloqueio de ocorrência inserida ao enviar a parcela/titular ao sistema de restrição de crédito."
            ocorrenciaVinculoInfo.DataCad_ocv = Date.Now
            ocorrenciaVinculoInfo.Status_ocv = 0
            ' A zero workflow link or company is stored as NULL, not 0.
            If numVtwf = 0 Then
                ocorrenciaVinculoInfo.SetColumnNull(ocorrenciaVinculoInfo.ColumnNames.NumVtwf_ocv)
            Else
                ocorrenciaVinculoInfo.NumVtwf_ocv = numVtwf
            End If
            ocorrenciaVinculoInfo.NumOco_ocv = codigoOcorrencia
            If empresa = 0 Then
                ocorrenciaVinculoInfo.SetColumnNull(ocorrenciaVinculoInfo.ColumnNames.Empresa_ocv)
            Else
                ocorrenciaVinculoInfo.Empresa_ocv = empresa
            End If

            ocorrenciaVinculo.Insert(ocorrenciaVinculoInfo)
            ' Runs after the insert so the document's attachment links reflect the new occurrence.
            gerAnexos.AtualizarVinculos(GerAnexo.TipoAnexo.Ocorrencia, codDoc, CInt(empresa), True)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Valida se o envio da parcela/Pessoa está bloqueado atraves da ocorrência do tipo Sistema de restrição.
    ''' levando em conta as regras, Objeto, Obra, Empresa
    ''' </summary>
    ''' <param name="ParcelaTitular"></param>
    ''' <param name="MsgOcorrencia"></param>
    ''' <returns>Se é permitido enviar ao spc ou não</returns>
    Public Function ExisteBloqueioDeEnvioTitularParcelaSistemaRestricao(ParcelaTitular As DTOParcelaTitular, ByRef MsgOcorrencia As String) As Boolean
        ' Checks the person, then the sale, then the installment, each later check running only
        ' when the earlier ValidarRestOcorrenciaVinculo call returned True. The result is False
        ' only when all three calls return True and is True otherwise; MsgOcorrencia keeps
        ' whatever the last call left.
        Dim gerAnexos As New GerAnexo
        Try
            Dim permiteEnviarAoSpc As Boolean
            Dim objeto As String
            permiteEnviarAoSpc = True

            objeto = "PESSOAS " & ParcelaTitular.CodPes
            MsgOcorrencia = ""
            ' The person check passes company 0, while the sale and installment checks pass the
            ' installment's company.
            If gerAnexos.ValidarRestOcorrenciaVinculo(GerAnexo.EnumOcorrenciaRestricao.BloqueiaEnvioSPC, objeto, 0, MsgOcorrencia) Then

                objeto = "VENDAS " & ParcelaTitular.NumVen & "-" & ParcelaTitular.Obra
                If gerAnexos.ValidarRestOcorrenciaVinculo(GerAnexo.EnumOcorrenciaRestricao.BloqueiaEnvioSPC, objeto, ParcelaTitular.Empresa, MsgOcorrencia) Then

                    objeto = "PARCVENDA " & ParcelaTitular.NumVen & "-" & ParcelaTitular.numParc & "-" & ParcelaTitular.Obra & "-" & ParcelaTitular.TipoPar & "-" & ParcelaTitular.NumParcGer

                    ' The installment document uses the same "PARCVENDA" layout as
                    ' InsereOcorrenciaDeBloqueio type 2, so occurrences written there are found
                    ' here.
                    permiteEnviarAoSpc = Not gerAnexos.ValidarRestOcorrenciaVinculo(GerAnexo.EnumOcorrenciaRestricao.BloqueiaEnvioSPC, objeto, ParcelaTitular.Empresa, MsgOcorrencia)
                End If
            End If

            Return permiteEnviarAoSpc
        Catch ex As Exception

            Throw
        End Try
    End Function

#End Region

End Class
