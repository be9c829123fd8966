' Helpers for boleto generation, plus two COM-visible classes that hold boleto message data. The
' intermediate-table helpers are used in order: CriarTabelaTemporariaBoletoIntermediario creates a
' table with a unique name and returns it, InsereDadosTabelaTemporariaBoletoIntermediario adds one
' row per call under that name, and ExcluirTabelaTemporaria drops it. Two read methods build SQL
' text and return ADO recordsets: one gets bank-integration settings for a company and bank, the
' other gets boletos joined with their RecebAuto rows. Caller values are placed straight into the
' SQL text, with single quotes doubled.
Imports Talledex.UAU.Licenciamento
Imports Talledex.UAU.Repositorio.Permissoes
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio.GestaoArmazenamentos
Imports Talledex.UAU.Comp.LogIntegracao
Imports System.Linq
Imports Talledex.UAU.EmprestimoFolha
Imports Talledex.UAU.Repositorio.ConfigInadimplencias
Imports Talledex.UAU.Repositorio.Seguranca
Imports Talledex.UAU.Comp.Notificacao.BLL
Imports Talledex.UAU.Comp.Sms
Imports Talledex.UAU.Comp.Email
Imports System.ServiceModel
Imports Talledex.UAU.Infra.WcfHelpers
Imports Talledex.UAU.Repositorio.Pessoas.DTO

Namespace Boletos

Partial Public Class GerBoleto

    ''' <summary>
    ''' Returns the new table's name, which is needed by the insert and drop helpers. The name is
    ''' assigned only after both the drop check and the CREATE succeed. Any failure goes back to the
    ''' caller as an exception, not as an empty string.
    ''' </summary>
    Private Function CriarTabelaTemporariaBoletoIntermediario() As String
        CriarTabelaTemporariaBoletoIntermediario = String.Empty
        Dim tabelaTemporariaNome = "BoletoIntermediario_{0}"
        Dim identificador As Guid = Guid.NewGuid()
        ' The "N" format gives 32 hex digits with no hyphens or braces, for example
        ' "BoletoIntermediario_" followed by 32 hex characters. The name is therefore unique per
        ' call and valid as an unquoted identifier in the statements below.
        tabelaTemporariaNome = String.Format(tabelaTemporariaNome, identificador.ToString("N"))
        ' The drop check, the CREATE and the cleanup in Catch all run through this one
        ' SqlClientEntity instance.
        Dim objSql = New SqlClientEntity

        Try
            ' Drops any table found by the OBJECT_ID lookup under this name before creating, so
            ' the CREATE does not hit an existing object.
            objSql.ExecuteSql(String.Format("IF OBJECT_ID(N'TEMPDB..{0}', N'U') IS NOT NULL DROP TABLE {1}", tabelaTemporariaNome, tabelaTemporariaNome))

            ' Four columns are ntext and FlagGravouPDF is int.
            ' InsereDadosTabelaTemporariaBoletoIntermediario writes these same five columns in
            ' this order.
            Dim strSQL = String.Format("CREATE TABLE {0} (LinkBoleto ntext, CaminhoPasta ntext, NomeArquivo ntext, FlagGravouPDF int, Mensagem ntext)", tabelaTemporariaNome)
            objSql.ExecuteSql(strSQL)

            CriarTabelaTemporariaBoletoIntermediario = tabelaTemporariaNome
        Catch
            ' Drops whatever was created before the failure, then rethrows the original exception.
            ' If this cleanup statement throws, its exception propagates instead and Throw is
            ' never reached.
            objSql.ExecuteSql(String.Format("IF OBJECT_ID(N'TEMPDB..{0}', N'U') IS NOT NULL DROP TABLE {1}", tabelaTemporariaNome, tabelaTemporariaNome))
            Throw
        End Try
    End Function

    ''' <summary>
    ''' strNomeTabelaTemp must be a name returned by CriarTabelaTemporariaBoletoIntermediario,
    ''' because it is inserted unquoted. Parameters map to columns as follows: linkImpressao to
    ''' LinkBoleto, caminhoCompleto to CaminhoPasta, nomeArquivo to NomeArquivo, gerouPDF to
    ''' FlagGravouPDF and mensagem to Mensagem.
    ''' </summary>
    Private Sub InsereDadosTabelaTemporariaBoletoIntermediario(strNomeTabelaTemp As String, caminhoCompleto As String, nomeArquivo As String, strCaminho As String, gerouPDF As Integer, mensagem As String, Optional linkImpressao As String = "")
        ' If(x, "") turns Nothing into an empty string before Replace runs. Each single quote is
        ' doubled, so a message of "it's" becomes the literal 'it''s'. gerouPDF is written as a
        ' bare number with no quotes.
        Dim strSQL = String.Format("INSERT INTO {0} (LinkBoleto, CaminhoPasta, NomeArquivo, FlagGravouPDF, Mensagem) VALUES ('{1}', '{2}', '{3}', {4}, '{5}')", strNomeTabelaTemp, If(linkImpressao, "").Replace("'", "''"), If(caminhoCompleto, "").Replace("'", "''"), If(nomeArquivo, "").Replace("'", "''"), gerouPDF, If(mensagem, "").Replace("'", "''"))
        ' Each call creates a new Repositorio.Indices instance and runs the INSERT through it, not
        ' through the entity used when the table was created.
        Dim maxNumbers = New Repositorio.Indices
        maxNumbers.ExecuteSql(strSQL)
    End Sub

    Private Sub ExcluirTabelaTemporaria(tabelaTemporariaNome As String)
        ' There is no existence check, so dropping a name that is already gone makes ExecuteSql
        ' raise whatever error the database returns. Call this once per table created.
        Dim strSQL = String.Format("DROP TABLE {0}", tabelaTemporariaNome)
        Dim maxNumbers = New Repositorio.Indices
        maxNumbers.ExecuteSql(strSQL)
    End Sub

    ''' <summary>
    ''' Returns every IntegracaoEmpresaBancoConfig column for the configuration rows whose parent
    ''' IntegracaoEmpresaBanco row matches codEmpresa and codBanco. configuracoes is a
    ''' comma-separated list of setting names, and Nothing or "" means no filter on
    ''' Configuracao_iebc.
    ''' </summary>
    Public Function ConsultarConfigsIntegracaoEmpresaBanco(codEmpresa As Int16, codBanco As Int16, configuracoes As String) As UAUADODB.Recordset

        Dim sql = New System.Text.StringBuilder
        Dim rep = New Repositorio.VendasSeguro()

        Try

            sql.AppendLine(" SELECT IntegracaoEmpresaBancoConfig.* FROM IntegracaoEmpresaBanco  ")
            sql.AppendLine(" INNER JOIN IntegracaoEmpresaBancoConfig ON Num_ieb = NumIeb_iebc  ")
            ' The Int16 codes are formatted as plain numbers, so no quoting is needed here.
            sql.AppendLine(String.Format("   WHERE Empresa_ieb = {0} AND Banco_ieb = {1}", codEmpresa, codBanco))

            If Not String.IsNullOrEmpty(configuracoes) Then
                ' With configuracoes = "A, 'B'" this adds AND Configuracao_iebc in (N'A',N'B'). If
                ' every item is blank, for example ",,", the list is empty and the IN clause
                ' becomes "in ()".
                sql.AppendLine(String.Format("    AND Configuracao_iebc in ({0})", MontarListaLiteraisSql(configuracoes)))
            End If

            Return rep.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            ' The rethrow keeps the exception from LoadSqlRecordset unchanged. Nothing is logged
            ' or wrapped here.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Turns a comma list into SQL Unicode literals. Items are split on every comma first, so a
    ''' comma inside a quoted item still splits it. Items are then trimmed and blank ones dropped.
    ''' Example: "a, 'b''c', ,d'e" gives "a", "'b''c'" and "d'e", which become
    ''' "N'a',N'b''c',N'd''e'".
    ''' </summary>
    Private Shared Function MontarListaLiteraisSql(valores As String) As String
        Dim itens = valores.Split(","c).
            Select(Function(item) item.Trim()).
            Where(Function(item) item.Length > 0).
            Select(Function(item)
                       ' An item wrapped in quotes has them removed and its doubled quotes turned
                       ' back into single ones, so "'b''c'" becomes b'c before being quoted again.
                       ' The length check stops a lone "'" from counting as both opening and
                       ' closing quote. That item is treated as plain text and becomes N''''.
                       If item.Length >= 2 AndAlso item.StartsWith("'") AndAlso item.EndsWith("'") Then
                           item = item.Substring(1, item.Length - 2).Replace("''", "'")
                       End If
                       ' Every quote left in the item is doubled, and the N prefix makes a Unicode
                       ' literal to match the ntext/nvarchar comparison.
                       Return "N'" & item.Replace("'", "''") & "'"
                   End Function)
        Return String.Join(",", itens)
    End Function

    ''' <summary>
    ''' Returns Boleto and RecebAuto columns for every bank/SeuNumero pair produced by
    ''' fn_ListBancoSeuNumero from chaveBancoNossoNumero, which uses ',' as its separator. Both
    ''' joins are inner, so boletos with no RecebAuto row are left out. A boleto with several
    ''' RecebAuto rows appears once per row, ordered by bank, number and NumVendPrc_Rea. A Nothing
    ''' key raises NullReferenceException at Trim, before any query runs.
    ''' </summary>
    Public Function ConsultaRecebAutoPorChaveBoleto(chaveBancoNossoNumero As String) As UAUADODB.Recordset

        Dim sql = New System.Text.StringBuilder
        Dim rep = New Repositorio.RecebAuto()

        Try

            sql.AppendLine(" SELECT * FROM Boleto ")
            ' The key is trimmed and its quotes doubled before it is embedded as the function's
            ' first string argument.
            sql.AppendLine(" INNER JOIN fn_ListBancoSeuNumero('" + chaveBancoNossoNumero.Trim.Replace("'", "''") + "',',') As ChaveBol ")
            sql.AppendLine(" ON  ChaveBol.Banco          = Boleto.Banco_Bol ")
            sql.AppendLine("    AND ChaveBol.SeuNumero   = Boleto.SeuNum_Bol ")
            sql.AppendLine(" INNER Join RecebAuto ")
            sql.AppendLine("    ON  RecebAuto.Banco_Rea  = Boleto.Banco_Bol ")
            sql.AppendLine("    AND RecebAuto.SeuNum_Rea = Boleto.SeuNum_Bol ")
            sql.AppendLine(" ORDER BY Boleto.Banco_Bol, Boleto.SeuNum_Bol, NumVendPrc_Rea ")

            Return rep.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            ' Exceptions from LoadSqlRecordset propagate unchanged to the caller.
            Throw
        End Try

    End Function

#Region " MensagemBoleto "
    ''' <summary>
    ''' COM-visible container for one boleto's message data. It holds a grouped-boleto flag, arrays
    ''' of Mensagem and MensagemSacado items, and several text fields. Every property only stores
    ''' and returns its backing field, with no checks or conversion.
    ''' </summary>
    <ComClass()>
    Public Class MensagensBoleto
        Private boletoAgrupadoValue As Boolean
        ''' <summary>
        ''' Both arrays stay Nothing until assigned. The getters return the same array reference
        ''' that was set, so element changes made by a caller are seen by every holder of this
        ''' object.
        ''' </summary>
        Private arrayMensagemValue() As Mensagem
        Private arrayMensagemSacadoValue() As MensagemSacado
        Private mensagemMontadaValue As String
        Private textoMensagemOriginalValue As String
        Private textoMensagemImpressoValue As String
        Private dadosPersonalizacaoValue As String

        Public Property BoletoAgrupado() As Boolean
            Get
                BoletoAgrupado = boletoAgrupadoValue
            End Get
            Set(ByVal value As Boolean)
                boletoAgrupadoValue = value
            End Set
        End Property
        Public Property ArrayMensagem() As Mensagem()
            Get
                ArrayMensagem = arrayMensagemValue
            End Get
            Set(ByVal value As Mensagem())
                arrayMensagemValue = value
            End Set
        End Property
        Public Property ArrayMensagemSacado() As MensagemSacado()
            Get
                ArrayMensagemSacado = arrayMensagemSacadoValue
            End Get
            Set(ByVal value As MensagemSacado())
                arrayMensagemSacadoValue = value
            End Set
        End Property

        ''' <summary>
        ''' The string properties default to Nothing, not "". Code that reads them should allow for
        ''' that.
        ''' </summary>
        Public Property MensagemMontada() As String
            Get
                MensagemMontada = mensagemMontadaValue
            End Get
            Set(ByVal value As String)
                mensagemMontadaValue = value
            End Set
        End Property

        Public Property TextoMensagemOriginal() As String
            Get
                TextoMensagemOriginal = textoMensagemOriginalValue
            End Get
            Set(ByVal value As String)
                textoMensagemOriginalValue = value
            End Set
        End Property
        Public Property TextoMensagemImpresso() As String
            Get
                TextoMensagemImpresso = textoMensagemImpressoValue
            End Get
            Set(ByVal value As String)
                textoMensagemImpressoValue = value
            End Set
        End Property
        Public Property DadosPersonalizacao() As String
            Get
                DadosPersonalizacao = dadosPersonalizacaoValue
            End Get
            Set(ByVal value As String)
                dadosPersonalizacaoValue = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' COM-visible holder for the values of one message line. Every field is a String, including
    ''' amounts, dates and installment numbers, so formatting is decided by whoever fills the
    ''' object. The properties store and return values without parsing or validation.
    ''' </summary>
    <ComClass()>
    Public Class Mensagem
        Private descricaoObraValue As String
        Private numeroParcelaValue As String
        Private numeroVendaValue As String
        Private codigoObraValue As String
        Private valorResiduoValue As String
        Private tipoParcelaValue As String
        Private valorParcelaValue As String
        Private valorTotalParcelaValue As String
        Private valorTaxaBoletoValue As String
        Private tipoNumeroValorParcelaValue As String
        Private valorParcelaSemTaxaValue As String
        Private tipoNumeroValorParcelaSemTaxaValue As String
        Private valorMultaAtrasoValue As String
        Private valorJurosAtrasoValue As String
        Private dataVencimentoValue As String
        Private valorDescontoValue As String
        Private valorParcelaSemDescontoValue As String
        Private descricaoDescontoValue As String
        Private obsParcelaDeCustaValue As String
        Private obraNumeroVendaValue As String
        Private valorDescontoCondicionalValue As String
        Private dataLimiteDescontoCondicionalValue As String
        Private tipoCompetenciaValorParcelaValue As String
        Private tipoCompetenciaValorParcelaSemTaxaValue As String
        Private tipoCompetenciaValorParcelaNumeroValue As String
        Private competenciaValue As String
        ''' <summary>
        ''' These three backing fields start with a capital letter, unlike the others. VB is
        ''' case-insensitive and the names still differ from their properties, so there is no clash.
        ''' </summary>
        Private BalanceteDemonstrativoValue As String
        Private BalanceteDemonstrativoSemResumoValue As String
        Private DescrNumeroParcelaETotalParcelaValue As String
        Private inicioMensagemAntecipacaoValue As String
        Private valorDescontoUltimaParcValue As String
        Private valorUltimaParcelaValue As String
        Private valorAntecipadoUltimaParcValue As String
        Private dataCalculoAntecipacaoValue As String
        Private fimMensagemAntecipacaoValue As String
        Private DescrCodigoTipoParcelaValue As String
        Private DescrCodigoClienteValue As String
        Public Property DescricaoObra() As String
            Get
                DescricaoObra = descricaoObraValue
            End Get
            Set(ByVal value As String)
                descricaoObraValue = value
            End Set
        End Property
        Public Property NumeroParcela() As String
            Get
                NumeroParcela = numeroParcelaValue
            End Get
            Set(ByVal value As String)
                numeroParcelaValue = value
            End Set
        End Property
        Public Property NumeroVenda() As String
            Get
                NumeroVenda = numeroVendaValue
            End Get
            Set(ByVal value As String)
                numeroVendaValue = value
            End Set
        End Property
        Public Property CodigoObra() As String
            Get
                CodigoObra = codigoObraValue
            End Get
            Set(ByVal value As String)
                codigoObraValue = value
            End Set
        End Property
        Public Property ValorResiduo() As String
            Get
                ValorResiduo = valorResiduoValue
            End Get
            Set(ByVal value As String)
                valorResiduoValue = value
            End Set
        End Property
        Public Property TipoParcela() As String
            Get
                TipoParcela = tipoParcelaValue
            End Get
            Set(ByVal value As String)
                tipoParcelaValue = value
            End Set
        End Property
        Public Property ValorParcela() As String
            Get
                ValorParcela = valorParcelaValue
            End Get
            Set(ByVal value As String)
                valorParcelaValue = value
            End Set
        End Property
        Public Property ValorTotalParcela() As String
            Get
                ValorTotalParcela = valorTotalParcelaValue
            End Get
            Set(ByVal value As String)
                valorTotalParcelaValue = value
            End Set
        End Property
        Public Property ValorTaxaBoleto() As String
            Get
                ValorTaxaBoleto = valorTaxaBoletoValue
            End Get
            Set(ByVal value As String)
                valorTaxaBoletoValue = value
            End Set
        End Property
        Public Property TipoNumeroValorParcela() As String
            Get
                TipoNumeroValorParcela = tipoNumeroValorParcelaValue
            End Get
            Set(ByVal value As String)
                tipoNumeroValorParcelaValue = value
            End Set
        End Property
        Public Property ValorParcelaSemTaxa() As String
            Get
                ValorParcelaSemTaxa = valorParcelaSemTaxaValue
            End Get
            Set(ByVal value As String)
                valorParcelaSemTaxaValue = value
            End Set
        End Property
        Public Property TipoNumeroValorParcelaSemTaxa() As String
            Get
                TipoNumeroValorParcelaSemTaxa = tipoNumeroValorParcelaSemTaxaValue
            End Get
            Set(ByVal value As String)
                tipoNumeroValorParcelaSemTaxaValue = value
            End Set
        End Property
        Public Property ValorMultaAtraso() As String
            Get
                ValorMultaAtraso = valorMultaAtrasoValue
            End Get
            Set(ByVal value As String)
                valorMultaAtrasoValue = value
            End Set
        End Property
        Public Property ValorJurosAtraso() As String
            Get
                ValorJurosAtraso = valorJurosAtrasoValue
            End Get
            Set(ByVal value As String)
                valorJurosAtrasoValue = value
            End Set
        End Property
        Public Property DataVencimento() As String
            Get
                DataVencimento = dataVencimentoValue
            End Get
            Set(ByVal value As String)
                dataVencimentoValue = value
            End Set
        End Property
        Public Property ValorDesconto() As String
            Get
                ValorDesconto = valorDescontoValue
            End Get
            Set(ByVal value As String)
                valorDescontoValue = value
            End Set
        End Property
        Public Property ValorParcelaSemDesconto() As String
            Get
                ValorParcelaSemDesconto = valorParcelaSemDescontoValue
            End Get
            Set(ByVal value As String)
                valorParcelaSemDescontoValue = value
            End Set
        End Property
        Public Property DescricaoDesconto() As String
            Get
                DescricaoDesconto = descricaoDescontoValue
            End Get
            Set(ByVal value As String)
                descricaoDescontoValue = value
            End Set
        End Property
        Public Property ObsParcelaDeCusta() As String
            Get
                ObsParcelaDeCusta = obsParcelaDeCustaValue
            End Get
            Set(ByVal value As String)
                obsParcelaDeCustaValue = value
            End Set
        End Property
        Public Property ObraNumeroVenda() As String
            Get
                ObraNumeroVenda = obraNumeroVendaValue
            End Get
            Set(ByVal value As String)
                obraNumeroVendaValue = value
            End Set
        End Property
        Public Property ValorDescontoCondicional() As String
            Get
                ValorDescontoCondicional = valorDescontoCondicionalValue
            End Get
            Set(ByVal value As String)
                valorDescontoCondicionalValue = value
            End Set
        End Property
        Public Property DataLimiteDescontoCondicional() As String
            Get
                DataLimiteDescontoCondicional = dataLimiteDescontoCondicionalValue
            End Get
            Set(ByVal value As String)
                dataLimiteDescontoCondicionalValue = value
            End Set
        End Property
        Public Property TipoCompetenciaValorParcela() As String
            Get
                TipoCompetenciaValorParcela = tipoCompetenciaValorParcelaValue
            End Get
            Set(ByVal value As String)
                tipoCompetenciaValorParcelaValue = value
            End Set
        End Property
        Public Property TipoCompetenciaValorParcelaSemTaxa() As String
            Get
                TipoCompetenciaValorParcelaSemTaxa = tipoCompetenciaValorParcelaSemTaxaValue
            End Get
            Set(ByVal value As String)
                tipoCompetenciaValorParcelaSemTaxaValue = value
            End Set
        End Property
        Public Property TipoCompetenciaValorParcelaNumero() As String
            Get
                TipoCompetenciaValorParcelaNumero = tipoCompetenciaValorParcelaNumeroValue
            End Get
            Set(ByVal value As String)
                tipoCompetenciaValorParcelaNumeroValue = value
            End Set
        End Property
        Public Property Competencia() As String
            Get
                Competencia = competenciaValue
            End Get
            Set(ByVal value As String)
                competenciaValue = value
            End Set
        End Property
        Public Property BalanceteDemonstrativo() As String
            Get
                BalanceteDemonstrativo = BalanceteDemonstrativoValue
            End Get
            Set(ByVal value As String)
                BalanceteDemonstrativoValue = value
            End Set
        End Property
        Public Property BalanceteDemonstrativoSemResumo() As String
            Get
                BalanceteDemonstrativoSemResumo = BalanceteDemonstrativoSemResumoValue
            End Get
            Set(ByVal value As String)
                BalanceteDemonstrativoSemResumoValue = value
            End Set
        End Property
        Public Property DescrNumeroParcelaETotalParcela() As String
            Get
                DescrNumeroParcelaETotalParcela = DescrNumeroParcelaETotalParcelaValue
            End Get
            Set(ByVal value As String)
                DescrNumeroParcelaETotalParcelaValue = value
            End Set
        End Property
        ''' <summary>
        ''' This and the following properties, up to fimMensagemAntecipacao, are declared with a
        ''' lowercase first letter. Visual Basic callers bind to them regardless of casing.
        ''' </summary>
        Public Property inicioMensagemAntecipacao() As String
            Get
                inicioMensagemAntecipacao = inicioMensagemAntecipacaoValue
            End Get
            Set(value As String)
                inicioMensagemAntecipacaoValue = value
            End Set
        End Property
        Public Property valorDescontoUltimaParc() As String
            Get
                valorDescontoUltimaParc = valorDescontoUltimaParcValue
            End Get
            Set(value As String)
                valorDescontoUltimaParcValue = value
            End Set
        End Property
        Public Property valorUltimaParcela() As String
            Get
                valorUltimaParcela = valorUltimaParcelaValue
            End Get
            Set(value As String)
                valorUltimaParcelaValue = value
            End Set
        End Property
        Public Property valorAntecipadoUltimaParc() As String
            Get
                valorAntecipadoUltimaParc = valorAntecipadoUltimaParcValue
            End Get
            Set(value As String)
                valorAntecipadoUltimaParcValue = value
            End Set
        End Property
        ''' <summary>
        ''' Like the other dates in this class, the date is kept as a String. Nothing here checks
        ''' its format.
        ''' </summary>
        Public Property dataCalculoAntecipacao() As String
            Get
                dataCalculoAntecipacao = dataCalculoAntecipacaoValue
            End Get
            Set(value As String)
                dataCalculoAntecipacaoValue = value
            End Set
        End Property
        Public Property fimMensagemAntecipacao() As String
            Get
                fimMensagemAntecipacao = fimMensagemAntecipacaoValue
            End Get
            Set(value As String)
                fimMensagemAntecipacaoValue = value
            End Set
        End Property
        ''' <summary>
        ''' DescrCodigoTipoParcela and DescrCodigoCliente follow the same pattern as the other
        ''' properties: plain string storage that defaults to Nothing.
        ''' </summary>
        Public Property DescrCodigoTipoParcela() As String
            Get
                DescrCodigoTipoParcela = DescrCodigoTipoParcelaValue
            End Get
            Set(value As String)
                DescrCodigoTipoParcelaValue = value
            End Set
        End Property
        Public Property DescrCodigoCliente() As String
            Get
                DescrCodigoCliente = DescrCodigoClienteValue
            End Get
            Set(value As String)
                DescrCodigoClienteValue = value
            End Set
        End Property
    End Class

#End Region

End Class

End Namespace
