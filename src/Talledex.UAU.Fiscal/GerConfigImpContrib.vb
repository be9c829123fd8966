''' <summary>
''' Copies one tax configuration under a newly generated number: its header row in
''' ConfigSPEDPisCofins and the rows keyed to it in twelve related tables.
''' DuplicarConfiguracaoImpContrib gets the new number, starts the thread's TransactionMgr
''' transaction, and calls one private method per table in a fixed order. Each method builds a
''' single INSERT ... SELECT that reads the rows of the source number and writes them back with the
''' key replaced. Where the table has registration date or user columns, those get today's date and
''' the caller's user instead. Any failure rolls back and reaches the caller; the ComClass attribute
''' also exposes the public members to COM clients.
''' </summary>
<ComClass()>
Public Class GerConfigImpContrib
    Implements IDisposable

    ''' <summary>
    ''' numConfiguracao is the source configuration, read but never changed; usuarioLogado goes into
    ''' every copied table that has a registration-user column. Nothing is returned, so callers
    ''' cannot learn the new number from this method.
    ''' </summary>
    Public Sub DuplicarConfiguracaoImpContrib(ByVal numConfiguracao As Integer, usuarioLogado As String)
        Dim numControl As New Talledex.UAU.Comp.GerNumControl
        Dim configuracao As Integer = 0
        Dim transaction As Talledex.UAU.DAL.TransactionMgr = Nothing

        Try

            ' The new number comes from the numbering control before BeginTransaction is called,
            ' so obtaining it is not inside the transaction that the later rollback undoes.
            configuracao = numControl.GeraNumControl("CONFIGSPEDPISCOFINS", 0)

            ' The transaction manager is taken from the current thread, so the same thread must
            ' make this call and run the inserts.
            transaction = DAL.TransactionMgr.ThreadTransactionMgr()
            transaction.BeginTransaction()

            ' The header row is copied first; the twelve calls after it copy only rows whose key
            ' column equals the source number.
            DuplicarSpedPisCofins(numConfiguracao, configuracao, usuarioLogado)
            DuplicarApuracaoLucroReal(numConfiguracao, configuracao)
            DuplicarControleFinanceiro(numConfiguracao, configuracao, usuarioLogado)
            DuplicarDemonstrativoParte(numConfiguracao, configuracao, usuarioLogado)
            DuplicarApuracaoLucroPresumido(numConfiguracao, configuracao)
            DuplicarPisCofinsProjeto(numConfiguracao, configuracao)
            DuplicarPisCofinsGrupo(numConfiguracao, configuracao)
            DuplicarPisConfinsBlocos(numConfiguracao, configuracao)
            DuplicarPisCofinsCAP(numConfiguracao, configuracao, usuarioLogado)
            DuplicarPisCofinsConta(numConfiguracao, configuracao, usuarioLogado)
            DuplicarInformacaoApuracaoECF(numConfiguracao, configuracao)
            DuplicarInformacaoApuracaoECFRemunSocio(numConfiguracao, configuracao)
            DuplicarLancamentoBancario(numConfiguracao, configuracao, usuarioLogado)

            ' A source number with no rows anywhere makes every INSERT ... SELECT insert zero rows
            ' without error, so the commit still runs and the new number ends up with no data.
            transaction.CommitTransaction()
        Catch ex As Exception
            ' transaction is still Nothing if GeraNumControl or ThreadTransactionMgr threw, so
            ' there is nothing to roll back then. The bare Throw rethrows the original exception
            ' to the caller.
            If transaction IsNot Nothing Then
                transaction.RollbackTransaction()
            End If
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the header row. The explicit column list lets the SELECT be matched to it by
    ''' position, regardless of the table's physical column order.
    ''' </summary>
    Private Sub DuplicarSpedPisCofins(ByVal configuracao As Integer, ByVal novaConfiguracao As Integer, usuarioLogado As String)
        Dim strSQL As New Text.StringBuilder
        Dim confSpedCofins As New Repositorio.ConfigSPEDPisCofins

        Try
            strSQL.AppendLine(" INSERT INTO ConfigSPEDPisCofins (Num_cspc,Descricao_cspc, EmpresaEscr_cspc, Tributacao_cspc, Escrituracao_cspc, BuscarReceita_cspc, AtividadePreponderante_cspc, IncidenciaTributaria_cspc,  ")
            strSQL.AppendLine(" IndicadorSituacao_cspc, ApropriacaoCreditos_cspc, NaturezaJuridica_cspc, TipoContribuicao_cspc, PossuiParceiro_cspc, ParticipaReceita_cspc, ParticipaDespesa_cspc,  ")
            strSQL.AppendLine(" PorcParceria_cspc, GerarReceitaFutura_cspc, ApuracaoReceitaBruta_cspc, CodigoReceita_cspc, AtivoInat_cspc, DataCad_cspc, UsrCad_cspc, Anexos_cspc, PeriodoApuracao_cspc,  ")
            strSQL.AppendLine(" PercentualCisao_cspc, DataSituacaoEspecial_cspc, EstimativaLucroRealAnual_cspc, PorcAliqIRPJ_cspc, PorcAliqCSLL_cspc, ValLimiteAdicIRPJ_cspc, PorcAliqAdicIRPJ_cspc,  ")
            strSQL.AppendLine(" Padrao_cspc, CapIRRFRetido_cspc, CapIRPJTotal_cspc, CapIRPJCredito_cspc, CapCSLLRetida_cspc, CapCSLLTotal_cspc, CapCSLLCredito_cspc ) ")
            ' The SELECT list must keep the same count and order as the column list above; the
            ' first value is the new number as a literal integer, in place of Num_cspc.
            strSQL.AppendLine($"SELECT {novaConfiguracao}, Descricao_cspc, EmpresaEscr_cspc, Tributacao_cspc, Escrituracao_cspc, BuscarReceita_cspc, AtividadePreponderante_cspc, IncidenciaTributaria_cspc, ")
            strSQL.AppendLine("IndicadorSituacao_cspc, ApropriacaoCreditos_cspc, NaturezaJuridica_cspc, TipoContribuicao_cspc, PossuiParceiro_cspc, ParticipaReceita_cspc, ParticipaDespesa_cspc, ")
            ' DataCad_cspc and UsrCad_cspc are restamped and Anexos_cspc becomes NULL rather than
            ' copied. Doubling quotes keeps a user name such as O'Neil as one literal, 'O''Neil'.
            strSQL.AppendLine($"PorcParceria_cspc, GerarReceitaFutura_cspc, ApuracaoReceitaBruta_cspc, CodigoReceita_cspc, AtivoInat_cspc, {DataAtualSql()}, '{Replace(usuarioLogado, "'", "''")}', NULL, PeriodoApuracao_cspc, ")
            strSQL.AppendLine("PercentualCisao_cspc, DataSituacaoEspecial_cspc, EstimativaLucroRealAnual_cspc, PorcAliqIRPJ_cspc, PorcAliqCSLL_cspc, ValLimiteAdicIRPJ_cspc, PorcAliqAdicIRPJ_cspc, ")
            ' Padrao_cspc is forced to 0 in the copy, whatever the source holds; all other
            ' settings are copied as they are.
            strSQL.AppendLine("0, CapIRRFRetido_cspc, CapIRPJTotal_cspc, CapIRPJCredito_cspc, CapCSLLRetida_cspc, CapCSLLTotal_cspc, CapCSLLCredito_cspc ")
            strSQL.AppendLine("FROM ConfigSPEDPisCofins ")
            strSQL.AppendLine($"WHERE Num_cspc = {configuracao} ")

            confSpedCofins.ExecuteSql(strSQL.ToString())
        Catch ex As Exception
            ' Rethrowing with a bare Throw keeps the original stack trace so
            ' DuplicarConfiguracaoImpContrib can roll back and pass the error on.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' With no column list, the INSERT maps the SELECT values by position onto every column of the
    ''' table in its defined order. Adding, removing or reordering a table column breaks this
    ''' statement.
    ''' </summary>
    Private Sub DuplicarApuracaoLucroReal(ByVal configuracao As Integer, ByVal novaConfiguracao As Integer)
        Dim strSQL As New Text.StringBuilder
        Dim confApuracao As New Repositorio.ConfigSPEDPisCofinsApuracaoLucroReal

        Try
            strSQL.AppendLine("INSERT INTO ConfigSPEDPisCofinsApuracaoLucroReal ")
            ' The new number is placed first, so it goes into the table's first column; the rest
            ' of the values follow the table's column order.
            strSQL.AppendLine($"SELECT {novaConfiguracao}, CodigoDemResultadoDRE_cspca, CodigoDemAdicoesIRPJ_cspca, ParteDemAdicoesIRPJ_cspca, CodigoDemExclusoesIRPJ_cspca, ")
            strSQL.AppendLine("ParteDemExclusoesIRPJ_cspca, CodigoDemAdicoesCSLL_cspca, ParteDemAdicoesCSLL_cspca, CodigoDemExclusoesCSLL_cspca, ParteDemExclusoesCSLL_cspca, ")
            strSQL.AppendLine("CodigoDemCreditoIRRF_cspca, ParteDemCreditoIRRF_cspca, CodigoDemCreditoCSLL_cspca, ParteDemCreditoCSLL_cspca, ")
            strSQL.AppendLine("ValorInicialPrejuizo_cspca, PorcUtiliizacaoPrejuizoAcumulado_cspca ")
            strSQL.AppendLine("FROM ConfigSPEDPisCofinsApuracaoLucroReal ")
            strSQL.AppendLine($"WHERE NumCspc_cspca = {configuracao} ")

            confApuracao.ExecuteSql(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the CAP and revenue-type rows of the configuration, restamping the registration date
    ''' and user.
    ''' </summary>
    Private Sub DuplicarControleFinanceiro(ByVal configuracao As Integer, ByVal novaConfiguracao As Integer, usuarioLogado As String)
        Dim strSQL As New Text.StringBuilder
        Dim confControleFinanc As New Repositorio.ConfigSPEDPisCofins

        Try
            strSQL.AppendLine("INSERT INTO ConfigSpedPisCofinsControleFinanceiro ")
            ' Values are positional again: new key, CAP, today's date, the quoted user, then
            ' TipoReceita_ccap, which must match the table's column order.
            strSQL.AppendLine($"SELECT {novaConfiguracao}, CAP_ccap, {DataAtualSql()}, '{Replace(usuarioLogado, "'", "''")}', TipoReceita_ccap ")
            strSQL.AppendLine("FROM ConfigSpedPisCofinsControleFinanceiro ")
            strSQL.AppendLine($"WHERE NumCspc_ccap = {configuracao} ")

            confControleFinanc.ExecuteSql(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies every demonstrative code, part, type, launch type and CNAE row, with a new user and
    ''' date in between.
    ''' </summary>
    Private Sub DuplicarDemonstrativoParte(ByVal configuracao As Integer, ByVal novaConfiguracao As Integer, usuarioLogado As String)
        Dim strSQL As New Text.StringBuilder
        Dim confDemPart As New Repositorio.ConfigSPEDPisCofinsDemonstrativoParte

        Try
            strSQL.AppendLine("INSERT INTO ConfigSPEDPisCofinsDemonstrativoParte ")
            ' The user is placed before the date here, unlike the other methods, because the
            ' values follow this table's own column order.
            strSQL.AppendLine($"SELECT {novaConfiguracao}, CodigoDem_cdemp, Parte_cdemp, TipoDemonstrativo_cdemp, '{Replace(usuarioLogado, "'", "''")}', ")
            strSQL.AppendLine($"{DataAtualSql()}, TipoLancamento_cdemp, CNAE_cdemp ")
            strSQL.AppendLine("FROM ConfigSPEDPisCofinsDemonstrativoParte ")
            strSQL.AppendLine($"WHERE NumCspc_cdemp = {configuracao} ")

            confDemPart.ExecuteSql(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the IRPJ and CSLL credit balances held for the presumed-profit calculation; there are
    ''' no audit columns to restamp.
    ''' </summary>
    Private Sub DuplicarApuracaoLucroPresumido(ByVal configuracao As Integer, ByVal novaConfiguracao As Integer)
        Dim strSQL As New Text.StringBuilder
        Dim confApuracaoLucroPresumido As New Repositorio.ConfigSPEDPisCofinsApuracaoLucroPresumido

        Try
            strSQL.AppendLine("INSERT INTO ConfigSPEDPisCofinsApuracaoLucroPresumido ")
            strSQL.AppendLine($"SELECT {novaConfiguracao}, ValorSaldoCredorIRPJ_cspca, ValorSaldoCredorCSLL_cspca ")
            strSQL.AppendLine("FROM ConfigSPEDPisCofinsApuracaoLucroPresumido ")
            strSQL.AppendLine($"WHERE NumCspc_cspca = {configuracao} ")

            confApuracaoLucroPresumido.ExecuteSql(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the project links of the configuration.
    ''' </summary>
    Private Sub DuplicarPisCofinsProjeto(ByVal configuracao As Integer, ByVal novaConfiguracao As Integer)
        Dim strSQL As New Text.StringBuilder
        Dim spedPisCofinsProj As New Repositorio.SPEDPisCofinsProjeto

        Try
            strSQL.AppendLine("INSERT INTO SPEDPisCofinsProjeto ")
            ' Here the key is the second column, so the new number comes after NumMpprj_spcp in
            ' the SELECT; moving it would swap the two values.
            strSQL.AppendLine($"SELECT NumMpprj_spcp, {novaConfiguracao} ")
            strSQL.AppendLine("FROM SPEDPisCofinsProjeto ")
            strSQL.AppendLine($"WHERE NumCspc_spcp = {configuracao} ")

            spedPisCofinsProj.ExecuteSql(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the company, work and type rows of the configuration, with the new number as the
    ''' first column.
    ''' </summary>
    Private Sub DuplicarPisCofinsGrupo(ByVal configuracao As Integer, ByVal novaConfiguracao As Integer)
        Dim strSQL As New Text.StringBuilder
        Dim confSpedCofins As New Repositorio.ConfigSPEDPisCofins

        Try
            strSQL.AppendLine("INSERT INTO SPEDPisCofinsGrupo ")
            strSQL.AppendLine($"SELECT {novaConfiguracao}, Num_cpcg, Empresa_spcg, Obra_spcg, Tipo_spcg ")
            strSQL.AppendLine("FROM SPEDPisCofinsGrupo ")
            strSQL.AppendLine($"WHERE NumCspc_spcg = {configuracao} ")

            confSpedCofins.ExecuteSql(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Copies the list of block keys enabled for the configuration; the table has just the key and
    ''' ChaveBloco_spcb.
    ''' </summary>
    Private Sub DuplicarPisConfinsBlocos(ByVal configuracao As Integer, ByVal novaConfiguracao As Integer)
        Dim strSQL As New Text.StringBuilder
        Dim confSpedCofins As New Repositorio.ConfigSPEDPisCofins

        Try
            strSQL.AppendLine("INSERT INTO SPEDPisConfinsBlocos ")
            strSQL.AppendLine($"SELECT {novaConfiguracao}, ChaveBloco_spcb ")
            strSQL.AppendLine("FROM SPEDPisConfinsBlocos ")
            strSQL.AppendLine($"WHERE NumCspc_spcb = {configuracao} ")

            confSpedCofins.ExecuteSql(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the CAP-to-repasse-type rows, with today's date and the user as the last two columns.
    ''' </summary>
    Private Sub DuplicarPisCofinsCAP(ByVal configuracao As Integer, ByVal novaConfiguracao As Integer, usuarioLogado As String)
        Dim strSQL As New Text.StringBuilder
        Dim confSpedCofins As New Repositorio.ConfigSPEDPisCofins

        Try
            strSQL.AppendLine("INSERT INTO ConfigSPEDPisCofinsCAP ")
            strSQL.AppendLine($"SELECT {novaConfiguracao}, CAP_cspcc, TipoRepasse_cspcc, {DataAtualSql()}, '{Replace(usuarioLogado, "'", "''")}' ")
            strSQL.AppendLine("FROM ConfigSPEDPisCofinsCAP ")
            strSQL.AppendLine($"WHERE NumCspc_cspcc = {configuracao} ")

            confSpedCofins.ExecuteSql(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the account rows per CAP and chart (year and mask number), with the operating and
    ''' financial revenue accounts, then restamps date and user.
    ''' </summary>
    Private Sub DuplicarPisCofinsConta(ByVal configuracao As Integer, ByVal novaConfiguracao As Integer, usuarioLogado As String)
        Dim strSQL As New Text.StringBuilder
        Dim confSpedCofins As New Repositorio.ConfigSPEDPisCofinsConta

        Try
            strSQL.AppendLine("INSERT INTO ConfigSPEDPisCofinsConta ")
            strSQL.AppendLine($"SELECT {novaConfiguracao}, CAP_cspcc, AnoPlc_cspcc, NumMscPlc_cspcc, ContaRecOperacional_cspcc, ")
            strSQL.AppendLine($"ContaRecFinanceira_cspcc, {DataAtualSql()}, '{Replace(usuarioLogado, "'", "''")}' ")
            strSQL.AppendLine("FROM ConfigSPEDPisCofinsConta ")
            strSQL.AppendLine($"WHERE NumCspc_cspcc = {configuracao} ")

            confSpedCofins.ExecuteSql(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the ECF calculation field values. The explicit column list pins each CampoNNNN value
    ''' to its own column, so adding a column to the table does not break this insert.
    ''' </summary>
    Private Sub DuplicarInformacaoApuracaoECF(ByVal configuracao As Integer, ByVal novaConfiguracao As Integer)
        Dim strSQL As New Text.StringBuilder
        Dim confInfApuracaoECF As New Repositorio.ConfigSPEDPisCofinsConta

        Try
            strSQL.AppendLine("INSERT INTO ConfigSPEDInformacaoApuracaoECF (NumCspc_infecf, Campo1003_infecf, Campo1004_infecf, Campo1014_infecf, Campo1015_infecf, Campo2002_infecf, Campo2004_infecf,  ")
            strSQL.AppendLine("Campo2005_infecf, Campo2006_infecf, Campo2007_infecf, Campo2008_infecf, Campo2009_infecf, Campo2010_infecf, Campo2011_infecf,  ")
            strSQL.AppendLine("Campo2012_infecf, Campo2013_infecf, Campo2014_infecf, Campo2015_infecf, Campo2016_infecf, Campo2017_infecf, Campo2018_infecf,  ")
            strSQL.AppendLine("Campo2019_infecf, Campo2020_infecf, Campo2021_infecf, Campo2022_infecf, Campo2023_infecf, Campo2024_infecf, Campo2025_infecf,  ")
            strSQL.AppendLine("Campo2026_infecf, Campo2027_infecf, Campo2028_infecf, Campo2029_infecf, Campo2030_infecf, Campo2031_infecf, Campo2032_infecf,  ")
            strSQL.AppendLine("Campo2102_infecf, Campo2103_infecf, Campo2104_infecf, Campo2105_infecf, Campo2106_infecf, Campo2107_infecf, Campo2108_infecf,  ")
            strSQL.AppendLine("Campo2109_infecf, Campo2110_infecf, Campo2111_infecf, Campo2112_infecf, Campo2113_infecf, Campo2114_infecf, Campo2115_infecf,  ")
            strSQL.AppendLine("Campo2116_infecf, Campo2117_infecf, NumeroCEBAS_infecf, AnoECF_infecf ) ")
            strSQL.AppendLine($"SELECT {novaConfiguracao}, Campo1003_infecf, Campo1004_infecf, Campo1014_infecf, Campo1015_infecf, Campo2002_infecf, Campo2004_infecf, ")
            strSQL.AppendLine("Campo2005_infecf, Campo2006_infecf, Campo2007_infecf, Campo2008_infecf, Campo2009_infecf, Campo2010_infecf, Campo2011_infecf, ")
            strSQL.AppendLine("Campo2012_infecf, Campo2013_infecf, Campo2014_infecf, Campo2015_infecf, Campo2016_infecf, Campo2017_infecf, Campo2018_infecf, ")
            strSQL.AppendLine("Campo2019_infecf, Campo2020_infecf, Campo2021_infecf, Campo2022_infecf, Campo2023_infecf, Campo2024_infecf, Campo2025_infecf, ")
            strSQL.AppendLine("Campo2026_infecf, Campo2027_infecf, Campo2028_infecf, Campo2029_infecf, Campo2030_infecf, Campo2031_infecf, Campo2032_infecf, ")
            strSQL.AppendLine("Campo2102_infecf, Campo2103_infecf, Campo2104_infecf, Campo2105_infecf, Campo2106_infecf, Campo2107_infecf, Campo2108_infecf, ")
            strSQL.AppendLine("Campo2109_infecf, Campo2110_infecf, Campo2111_infecf, Campo2112_infecf, Campo2113_infecf, Campo2114_infecf, Campo2115_infecf, ")
            strSQL.AppendLine("Campo2116_infecf, Campo2117_infecf, NumeroCEBAS_infecf, AnoECF_infecf ")
            strSQL.AppendLine("FROM ConfigSPEDInformacaoApuracaoECF ")
            strSQL.AppendLine($"WHERE NumCspc_infecf = {configuracao} ")

            confInfApuracaoECF.ExecuteSql(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the partner remuneration rows by type, CAP and ECF year; the ECF year is copied
    ''' rather than reset.
    ''' </summary>
    Private Sub DuplicarInformacaoApuracaoECFRemunSocio(ByVal configuracao As Integer, ByVal novaConfiguracao As Integer)
        Dim strSQL As New Text.StringBuilder
        Dim confInfApuracaoECFRemunSocio As New Repositorio.ConfigSPEDPisCofinsConta

        Try
            strSQL.AppendLine("INSERT INTO ConfigSPEDInformacaoApuracaoECF_RemuneracaoSocio ")
            strSQL.AppendLine($"SELECT {novaConfiguracao}, TipoRemuneracao_rs, Cap_rs, AnoECF_rs ")
            strSQL.AppendLine("FROM ConfigSPEDInformacaoApuracaoECF_RemuneracaoSocio ")
            strSQL.AppendLine($"WHERE NumCspc_rs = {configuracao} ")

            confInfApuracaoECFRemunSocio.ExecuteSql(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the bank-transfer revenue settings. The explicit column list names the five columns
    ''' written.
    ''' </summary>
    Private Sub DuplicarLancamentoBancario(ByVal configuracao As Integer, ByVal novaConfiguracao As Integer, usuarioLogado As String)
        Dim strSQL As New Text.StringBuilder
        Dim confSpedPisCofinsTrasfBco As New Repositorio.ConfigSpedPisCofinsTrasfBco

        Try
            strSQL.AppendLine("INSERT INTO ConfigSpedPisCofinsTrasfBco (NumCspc_csptb, CAP_csptb, TipoReceita_csptb, DataCad_csptb, UsrCad_csptb) ")
            ' AppendLine ends this piece with a line break, so FROM stays separated from the
            ' closing quote even though no space follows it.
            strSQL.AppendLine($"SELECT {novaConfiguracao}, CAP_csptb, TipoReceita_csptb , {DataAtualSql()}, '{Replace(usuarioLogado, "'", "''")}'")
            strSQL.AppendLine("FROM ConfigSpedPisCofinsTrasfBco ")
            strSQL.AppendLine($"WHERE NumCspc_csptb = {configuracao} ")

            confSpedPisCofinsTrasfBco.ExecuteSql(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Today's date as a SQL DATE expression for the DataCad columns. The text is written as
    ''' dd.MM.yyyy, the layout style 104 reads, whatever the thread culture, and DATE drops the
    ''' time of day.
    ''' </summary>
    Private Shared Function DataAtualSql() As String
        Return $"CONVERT(DATE, '{DateTime.Now.ToString("dd.MM.yyyy", Globalization.CultureInfo.InvariantCulture)}', 104)"
    End Function

#Region "IDisposable Support"

    ''' <summary>
    ''' The class holds no fields or open resources, since each method's repository objects and
    ''' builders are locals, so Dispose has nothing to release.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

#End Region

End Class
