' Builds a monthly DAPI text declaration for the companies in a list, using the fiscal database,
' and writes it to a file the user chooses. GerarDAPI drives the whole process. It fills one DAPI
' object with a header from MontarReg00, then with type 10 records built from per-CFOP-group,
' subtotal and total queries over entry notes (NotasFiscaisEnt) and exit notes (NotasFiscais),
' then with single-value lines taken from the FechaApur closing sums of the previous and current
' month. Later lines read values that earlier ones stored in the same DAPI object, so the order of
' the Montar calls in GerarDAPI matters. FormatarArquivo then turns the object into CRLF-separated
' lines, and MontarReg99 counts those lines for the trailer.
Imports Talledex.UAU.Dal
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports UAUADODB

''' <summary>
''' ComClass makes the compiler expose this class and its public methods to COM clients as well as
''' to .NET callers, so the query and Montar methods are reachable one by one, not only through
''' GerarDAPI.
''' </summary>
<ComClass()>
Public Class GerDAPI
    Implements IDisposable

    ''' <summary>
    ''' Set to True by the first call to Dispose(Boolean) and never cleared afterwards.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ''' <summary>
    ''' Returns a ResultadoExecucao whose Sucesso is True only after the file has been written. A
    ''' missing closing for the previous or the current month returns early with Sucesso False and
    ''' one message. A cancelled save dialog returns Sucesso False with no message. empresas is the
    ''' comma-separated company code list that every query filters on. empresa supplies the IE
    ''' written into each line. regime, semMovimento and comAceite only reach the header record.
    ''' </summary>
    Public Function GerarDAPI(ByVal empresa As EmpresasInfo, ByVal codCNAE As String,
                              ByVal dtReferencia As Date, ByVal empresas As String,
                              ByVal retificacao As Boolean, ByVal regime As String,
                              ByVal semMovimento As Boolean, ByVal comAceite As Boolean) As ResultadoExecucao
        ' Sucesso starts False below and is set True only after SalvarArquivo returns, so every
        ' early exit reports failure.
        Dim r As New ResultadoExecucao : Dim arqTXT As String

        ' Created outside the Try. It is configured and shown only after the whole declaration has
        ' been built and formatted.
        Dim caixaDIalogo As New WUI.CaixaDeDialogo.CaixaDeDialogo

        'Recordset notas fiscais de entrada
        Dim rsNFEnt As New NotasFiscaisEnt
        ' Reused for two queries: first the previous month's closing, then the current month's,
        ' whose row the Montar calls further down read.
        Dim rsApuracao As New FechaFiscal
        ' The exit-note queries return a plain ADO Recordset, so their emptiness is tested with
        ' EOF and BOF directly. The entry-note results are NotasFiscaisEnt wrappers and are tested
        ' through DefaultView.
        Dim rsNFSai As New Recordset
        r.Sucesso = False

        Try
            ' DAPI collects the header, the type 10 record list and the single-value fields. Each
            ' Montar method below either writes into this one object or reads what an earlier step
            ' stored in it.
            Dim dapi As New DAPI()
            Dim dtMesAnterior As Date

            arqTXT = ""

            'montando o primeiro registro
            dapi.reg00 = MontarReg00(empresa, codCNAE, dtReferencia, empresas, regime, semMovimento, comAceite)

            'para tipoNF = 1 são notas fiscais sem destaque de ICMS
            'para tipoNF = 2 são notas fiscais com destaque de ICMS
            For tipoNF As Integer = 1 To 3
                'lista as notas fiscais de entrada
                rsNFEnt = ConsultarNFEntrada(empresas, tipoNF, dtReferencia)
                ' The query compares tipoNF with the first character of each item's CFOP, so
                ' passes 1, 2 and 3 cover CFOPs starting with 1, 2 and 3. EOF and BOF both False
                ' means the result has at least one row and the cursor is on it. MontarReg10 then
                ' walks the result to its end.
                If rsNFEnt.DefaultView.EOF = False And rsNFEnt.DefaultView.BOF = False Then
                    '1 - monta os tipos 10
                    dapi.Reg10CList.AddRange(MontarReg10(empresa, empresas, tipoNF, dtReferencia, rsNFEnt))
                End If

                ' A fresh query replaces the recordset that MontarReg10 has consumed. It groups
                ' only by the CFOP first character, which the filter already fixes, so it yields
                ' at most one row; that row becomes the subtotal line for this tipoNF.
                rsNFEnt = ConsultarNFEntradaSubTotal(empresas, tipoNF, dtReferencia)
                If Not (rsNFEnt.DefaultView.EOF) And rsNFEnt.DefaultView.BOF = False Then
                    '2 - monta o subtotal para cada tipo de nota fiscal
                    dapi.Reg10CList.AddRange(MontarReg10SubTotal(empresa, tipoNF, dtReferencia, rsNFEnt))
                End If


            Next

            Const tipoEntradaTotalNF As Integer = 4

            'montando os totais das nfs de entrada
            rsNFEnt = ConsultarNFEntradaTotal(empresas, dtReferencia)
            ' The total query aggregates without GROUP BY, so the database returns one row even
            ' when no note qualifies, with NULL sums in that case.
            If rsNFEnt.DefaultView.EOF = False And rsNFEnt.DefaultView.BOF = False Then
                '2 - monta o subtotal para cada tipo de nota fiscal
                dapi.Reg10CList.AddRange(MontarReg10Total(empresa, tipoEntradaTotalNF, dtReferencia, rsNFEnt))
            End If

            'para tipoNF = 5 são notas fiscais sem destaque de ICMS
            'para tipoNF = 6 são notas fiscais com destaque de ICMS
            For tipoNF As Integer = 5 To 7
                'lista as notas fiscais de saida
                rsNFSai = ConsultarNFSaida(empresas, tipoNF, dtReferencia)
                ' Exit passes use tipoNF 5 to 7, matched against the first CFOP character of exit
                ' items. The notasEntrada argument is left empty so that the Recordset lands in
                ' notasSaida.
                If rsNFSai.EOF = False And rsNFSai.BOF = False Then
                    '1 - monta os tipos 10
                    dapi.Reg10CList.AddRange(MontarReg10(empresa, empresas, tipoNF, dtReferencia, , rsNFSai))
                End If

                rsNFSai = ConsultarNFSaidaSubTotal(empresas, tipoNF, dtReferencia)
                If rsNFSai.EOF = False And rsNFSai.BOF = False Then
                    '2 - monta o subtotal para cada tipo de nota fiscal
                    dapi.Reg10CList.AddRange(MontarReg10SubTotal(empresa, tipoNF, dtReferencia, , rsNFSai))
                End If

            Next

            ' Only selects MontarReg10Total's exit branch (Case 5 To 8). Its records always get
            ' line id 65.
            Const tipoSaidaTotalNF As Integer = 8

            'montando os totais das nfs de saida
            rsNFSai = ConsultarNFSaidaTotal(empresas, dtReferencia)
            If rsNFSai.EOF = False And rsNFSai.BOF = False Then
                '2 - monta o subtotal para cada tipo de nota fiscal
                dapi.Reg10CList.AddRange(MontarReg10Total(empresa, tipoSaidaTotalNF, dtReferencia, , rsNFSai))
            End If

            ' AddMonths handles the year boundary, so a January reference yields December of the
            ' previous year. The day part does not matter, because ConsultarApuracao filters only
            ' by month and year.
            dtMesAnterior = dtReferencia.AddMonths(-1)

            ' ConsultarApuracao's HAVING COUNT(*) > 0 makes the result empty when FechaApur has no
            ' row for that month, instead of returning one row of NULL sums. The check below
            ' relies on that.
            rsApuracao = ConsultarApuracao(empresas, dtMesAnterior)

            If rsApuracao.DefaultView.EOF = False And rsApuracao.DefaultView.BOF = False Then
                dapi.campo87 = MontarCampo87(empresa, rsApuracao, dtReferencia)
            Else
                ' Stops before any file is built. The message is the only feedback, and Sucesso
                ' stays False.
                r.AddMensagem("Não há saldo credor para o período anterior")
                GerarDAPI = r
                Exit Function
            End If

            'apuracao
            rsApuracao = ConsultarApuracao(empresas, dtReferencia)

            ' The current month's closing is required, because fields 71 to 97 all read from its
            ' row or from values derived from it.
            If rsApuracao.DefaultView.EOF = True Or rsApuracao.DefaultView.BOF = True Then
                ' The period is shown as MM/yyyy of dtReferencia, the same month the queries above
                ' covered.
                r.AddMensagem("Não há apuração realizada para o perído informado:    " &
                              dtReferencia.ToString("MM") & "/" & dtReferencia.ToString("yyyy"))
                GerarDAPI = r
                Exit Function
            End If

            dapi.campo71 = MontarOutrosCreditos(empresa, rsApuracao, 71, dtReferencia)
            dapi.campo72 = MontarOutrosCreditos(empresa, rsApuracao, 72, dtReferencia)
            dapi.campo74 = MontarOutrosDebitos(empresa, rsApuracao, dapi, 74, dtReferencia)
            dapi.campo75 = MontarOutrosDebitos(empresa, rsApuracao, dapi, 75, dtReferencia)
            dapi.campo88 = MontarCampo88(dapi)
            dapi.campo89 = MontarOutrosCreditos(empresa, rsApuracao, 89, dtReferencia)
            ' Needs campo87, campo88 and campo89 already set, because it adds the three together.
            dapi.campo91 = MontarCampo91(empresa, rsApuracao, dapi, dtReferencia)
            ' Runs before campo93 and campo94 are assigned, so MontarCampo92 rebuilds both values
            ' itself instead of reading them from dapi.
            dapi.campo92 = MontarCampo92(empresa, rsApuracao, dapi, dtReferencia)
            dapi.campo93 = MontarCampo93(dapi)
            dapi.campo94 = MontarOutrosDebitos(empresa, rsApuracao, dapi, 94, dtReferencia)
            ' Reads campo93 and campo94, which are assigned on the two lines above.
            dapi.campo96 = MontarCampo96(empresa, rsApuracao, dapi, dtReferencia)
            ' Reads campo91 and campo96, so it has to stay after both.
            dapi.campo97 = MontarCampo97(empresa, rsApuracao, dapi, dtReferencia)
            ' Built last because it counts Reg10CList, which is complete only after every note
            ' pass has run.
            dapi.Reg99 = MontarReg99(empresa, dtReferencia, dapi)

            ' The whole file is formatted in memory before the dialog opens, so a formatting
            ' failure is raised before the user is asked for a path.
            arqTXT = FormatarArquivo(dapi)
            ' The dialog opens in the directory held in Dal.BusinessEntity.UauBDPath.
            caixaDIalogo.DiretorioInicial = Dal.BusinessEntity.UauBDPath

            caixaDIalogo.TituloDialogo = "DAPI"
            caixaDIalogo.TipoArquivo = "Arquivo DAPI|*.txt"
            ' The suggested file name comes from the DAPI object itself.
            caixaDIalogo.NomeArquivo = dapi.getNomeArquivo
            caixaDIalogo.MultiSelect = False

            'grava o arquivo
            If caixaDIalogo.SelecionarSalvarArquivo() Then
                ' Only the first selected path is used, matching MultiSelect False above.
                ' ISO-8859-1 is passed as the encoding name for the written text.
                Call caixaDIalogo.SalvarArquivo(caixaDIalogo.ArquivosSalvos(0), arqTXT, "ISO-8859-1")
                ' Success is set only after the save call returns without an exception.
                r.Sucesso = True
                r.AddMensagem("Arquivo DAPI gerado com Sucesso!")
            End If

            ' Also reached when the user cancels the save dialog; r then has Sucesso False and no
            ' message.
            GerarDAPI = r

        Catch ex As Exception
            ' Throw rethrows the original exception with its stack. Any messages already added to
            ' r are lost to the caller.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per CFOP group for the month's entry note items whose CFOP starts with
    ''' tipoNF, loaded into a NotasFiscaisEnt via loadDefaultView. MontarReg10 reads Grupo_cfop by
    ''' name. PreencherListaNF reads fields 3 to 8 by position: ValorContabil, ValBaseICMS,
    ''' ValICMSProd, ValICMSSub, ValIsenta and ValOutras.
    ''' </summary>
    Public Function ConsultarNFEntrada(ByVal empresas As String, ByVal tipoNF As Integer,
                                       ByVal dtReferencia As Date) As Object
        Dim rs As New NotasFiscaisEnt : Dim str As New System.Text.StringBuilder

        ' TipoNF (a constant 0) and Tipo occupy positions 0 and 2. Any column added before
        ' ValorContabil shifts every index that PreencherListaNF uses.
        str.AppendLine("SELECT 0 As TipoNF, CFOP.Grupo_cfop, SUBSTRING(ItensNotaFiscalEntProduto.CFOP_infep, 1, 1) As Tipo, ")
        ' Book value per item. ISNULL wraps the whole expression, so an item with any NULL term
        ' contributes 0. Example: products 100, IPI 10, freight 5, insurance 0, ICMS ST 20 with
        ' SomaTotNFIcmsSub_nfetp = 1, expenses 0 and discount 5 gives 130. With the flag not equal
        ' to 1, the ST amount is left out and the result is 110.
        str.AppendLine("	SUM(ISNULL(ValTotProd_infep + ValTotIPI_infep + ValFrete_infep + ValSeguro_infep + ")
        str.AppendLine("    (Case SomaTotNFIcmsSub_nfetp When 1 Then ValIcmsSub_infep Else 0 End) ")
        str.AppendLine("    + ValDespAcess_infep - ValDesconto_infep, 0)) As ValorContabil, ")
        str.AppendLine("	SUM(ValTotBaseICMS_infep) As ValBaseICMS, ")
        str.AppendLine("	SUM(ValTotICMS_infep) As ValICMSProd, ")
        str.AppendLine("	SUM(ValICMSSub_infep) As ValICMSSub, ")
        str.AppendLine("	SUM(ValTotIsenta_infep) As ValIsenta,  ")
        str.AppendLine("	SUM(ValTotOutras_infep) As ValOutras ")
        str.AppendLine("FROM NotasFiscaisEnt ")
        str.AppendLine("INNER JOIN ItensNotaFiscalEntProduto ")
        str.AppendLine("   ON NotasFiscaisEnt.Empresa_nfe = ItensNotaFiscalEntProduto.Empresa_infep ")
        str.AppendLine("  AND NotasFiscaisEnt.Num_nfe = ItensNotaFiscalEntProduto.NumNfe_infep ")
        str.AppendLine("INNER JOIN CFOP ")
        str.AppendLine("   ON CFOP.CodFiscal_cfop = ItensNotaFiscalEntProduto.CFOP_infep ")
        str.AppendLine("INNER JOIN NotaFiscalEntTotalProduto ")
        str.AppendLine("   ON NotaFiscalEntTotalProduto.Empresa_nfetp = NotasFiscaisEnt.Empresa_nfe ")
        str.AppendLine("  AND NotaFiscalEntTotalProduto.NumNfe_nfetp = NotasFiscaisEnt.Num_nfe ")
        ' ListaEmpresas rebuilds the list as plain integers. It throws ArgumentException before
        ' the query runs if any piece is not an integer.
        str.AppendLine("WHERE EmpresaEscr_nfe In (" & ListaEmpresas(empresas) & ")  ")
        ' Style 101 renders the date as mm/dd/yyyy without the time, and converting back drops the
        ' time of day, so notes on the last day fall inside BETWEEN. The bounds run from day 01 to
        ' DaysInMonth; for a 30-day month, for example, the upper literal ends in /30/ and the
        ' year.
        str.AppendLine("   AND CONVERT(DATETIME, CONVERT(VARCHAR, DataSaiEnt_nfe, 101)) BETWEEN '" _
                       & dtReferencia.ToString("MM") & "/01/" & dtReferencia.ToString("yyyy") & "' AND '" _
                       & dtReferencia.ToString("MM") & "/" & Date.DaysInMonth(dtReferencia.Year, dtReferencia.Month) _
                       & "/" & dtReferencia.ToString("yyyy") & "' ")
        ' Entry filter: excludes species OU and RE, keeps types 0 and 2 and status 1. The subtotal
        ' and total queries repeat the same note-level filter.
        str.AppendLine("   AND Especie_nfe NOT IN ('OU','RE') ")
        str.AppendLine("   AND Tipo_nfe IN(0,2) ")
        str.AppendLine("   AND Status_nfe = 1 ")
        ' Selects items, not whole notes. A note whose items carry several CFOPs contributes each
        ' item to the pass that matches it.
        str.AppendLine("   AND SUBSTRING(ItensNotaFiscalEntProduto.CFOP_infep, 1, 1) = " & tipoNF)
        ' Grouping also by the first character, which the filter already fixes, leaves exactly one
        ' row per CFOP group.
        str.AppendLine("GROUP BY CFOP.Grupo_cfop, SUBSTRING(ItensNotaFiscalEntProduto.CFOP_infep, 1, 1)")

        ' The result stays in rs's default view, where GerarDAPI, MontarReg10 and PreencherListaNF
        ' read it.
        rs.loadDefaultView(str.ToString)

        Try
            ConsultarNFEntrada = rs
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same sums as ConsultarNFEntrada but without Grupo_cfop, so it gives one row for the tipoNF.
    ''' Every value therefore sits one position earlier: ValorContabil at 2 through ValOutras at 7,
    ''' as PreencherListaNFSubTotal expects.
    ''' </summary>
    Public Function ConsultarNFEntradaSubTotal(ByVal empresas As String, ByVal tipoNF As Integer,
                                               ByVal dtReferencia As Date) As Object
        Dim rs As New NotasFiscaisEnt : Dim str As New System.Text.StringBuilder

        str.AppendLine("SELECT 0 AS TipoNF, SUBSTRING(ItensNotaFiscalEntProduto.CFOP_infep, 1, 1) AS Tipo, ")
        str.AppendLine("    SUM(ISNULL(ValTotProd_infep + ValTotIPI_infep + ValFrete_infep + ValSeguro_infep + ")
        str.AppendLine("    (CASE SomaTotNFIcmsSub_nfetp WHEN 1 THEN ValIcmsSub_infep ELSE 0 END) ")
        str.AppendLine("    + ValDespAcess_infep - ValDesconto_infep, 0)) AS ValorContabil, ")
        str.AppendLine("    SUM(ValTotBaseICMS_infep) AS ValBaseICMS, ")
        str.AppendLine("    SUM(ValTotICMS_infep) AS ValICMSProd, ")
        str.AppendLine("    SUM(ValICMSSub_infep) AS ValICMSSub, ")
        str.AppendLine("    SUM(ValTotIsenta_infep) AS ValIsenta,  ")
        str.AppendLine("    SUM(ValTotOutras_infep) AS ValOutras ")
        str.AppendLine("FROM NotasFiscaisEnt ")
        str.AppendLine("INNER JOIN ItensNotaFiscalEntProduto ")
        str.AppendLine("    ON NotasFiscaisEnt.Empresa_nfe = ItensNotaFiscalEntProduto.Empresa_infep ")
        str.AppendLine("    AND NotasFiscaisEnt.Num_nfe = ItensNotaFiscalEntProduto.NumNfe_infep ")
        str.AppendLine("INNER JOIN CFOP ")
        str.AppendLine("    ON CFOP.CodFiscal_cfop = ItensNotaFiscalEntProduto.CFOP_infep ")
        str.AppendLine("INNER JOIN NotaFiscalEntTotalProduto ")
        str.AppendLine("    ON NotaFiscalEntTotalProduto.Empresa_nfetp = NotasFiscaisEnt.Empresa_nfe ")
        str.AppendLine("    AND NotaFiscalEntTotalProduto.NumNfe_nfetp = NotasFiscaisEnt.Num_nfe ")
        str.AppendLine("WHERE EmpresaEscr_nfe IN (" & ListaEmpresas(empresas) & ")  ")
        str.AppendLine("    AND CONVERT(DATETIME, CONVERT(VARCHAR, DataSaiEnt_nfe, 101)) BETWEEN '" _
                       & dtReferencia.ToString("MM") & "/01/" & dtReferencia.ToString("yyyy") & "' AND '" _
                       & dtReferencia.ToString("MM") & "/" & Date.DaysInMonth(dtReferencia.Year, dtReferencia.Month) _
                       & "/" & dtReferencia.ToString("yyyy") & "' ")
        str.AppendLine("    AND Especie_nfe NOT IN ('OU','RE') ")
        str.AppendLine("    AND Tipo_nfe IN(0,2) ")
        str.AppendLine("    AND Status_nfe = 1 ")
        str.AppendLine("    AND SUBSTRING(ItensNotaFiscalEntProduto.CFOP_infep, 1, 1) = " & tipoNF)
        str.AppendLine("GROUP BY SUBSTRING(ItensNotaFiscalEntProduto.CFOP_infep, 1, 1)")

        rs.loadDefaultView(str.ToString)

        Try
            ConsultarNFEntradaSubTotal = rs
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Month-wide entry total with no CFOP join and no first-character filter, so items under any
    ''' CFOP are summed. The LEFT JOINs keep notes that have no items or no totals row. With no
    ''' GROUP BY it returns exactly one row, whose columns 1 to 6 MontarReg10Total reads.
    ''' </summary>
    Public Function ConsultarNFEntradaTotal(ByVal empresas As String, ByVal dtReferencia As Date) As Object
        Dim rs As New NotasFiscaisEnt : Dim str As New System.Text.StringBuilder
        str.AppendLine("SELECT 0 AS TipoNF,  ")
        str.AppendLine("    SUM(ISNULL(ValTotProd_infep + ValTotIPI_infep + ValFrete_infep + ValSeguro_infep + ")
        str.AppendLine("    (CASE SomaTotNFIcmsSub_nfetp WHEN 1 THEN ValIcmsSub_infep ELSE 0 END) ")
        str.AppendLine("    +ValDespAcess_infep - ValDesconto_infep, 0)) As ValorContabil, ")
        str.AppendLine("    SUM(ValTotBaseICMS_infep) As ValBaseICMS, ")
        str.AppendLine("    SUM(ValTotICMS_infep) As ValICMSProd, ")
        str.AppendLine("    SUM(ValICMSSub_infep) As ValICMSSub, ")
        str.AppendLine("    SUM(ValTotIsenta_infep) As ValIsenta, ")
        str.AppendLine("    SUM(ValTotOutras_infep) As ValOutras ")
        str.AppendLine("FROM NotasFiscaisEnt ")
        ' A note without items adds NULL to each SUM, which SUM ignores, and its ValorContabil
        ' term becomes 0 through ISNULL.
        str.AppendLine("LEFT JOIN ItensNotaFiscalEntProduto ")
        str.AppendLine("    ON NotasFiscaisEnt.Empresa_nfe = ItensNotaFiscalEntProduto.Empresa_infep ")
        str.AppendLine("    AND NotasFiscaisEnt.Num_nfe = ItensNotaFiscalEntProduto.NumNfe_infep ")
        str.AppendLine("Left JOIN NotaFiscalEntTotalProduto ")
        str.AppendLine("    ON NotaFiscalEntTotalProduto.Empresa_nfetp = NotasFiscaisEnt.Empresa_nfe ")
        str.AppendLine("    AND NotaFiscalEntTotalProduto.NumNfe_nfetp = NotasFiscaisEnt.Num_nfe ")
        str.AppendLine("WHERE EmpresaEscr_nfe In (" & ListaEmpresas(empresas) & ") ")
        str.AppendLine("    AND Convert(DateTime, Convert(VARCHAR, DataSaiEnt_nfe, 101)) BETWEEN '" _
                       & dtReferencia.ToString("MM") & "/01/" & dtReferencia.ToString("yyyy") & "' AND '" _
                       & dtReferencia.ToString("MM") & "/" & Date.DaysInMonth(dtReferencia.Year, dtReferencia.Month) _
                       & "/" & dtReferencia.ToString("yyyy") & "' ")
        str.AppendLine("    AND Especie_nfe Not In ('OU','RE') ")
        str.AppendLine("    AND Tipo_nfe In(0, 2) ")
        str.AppendLine("    AND Status_nfe = 1")

        rs.loadDefaultView(str.ToString)

        Try
            ConsultarNFEntradaTotal = rs
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Exit-note counterpart of ConsultarNFEntrada over NotasFiscais and its item and total tables,
    ''' returned as the ADO Recordset from LoadSqlRecordset. It has no ICMS ST sum column, so
    ''' ValICMSDeb sits at position 5 and the row ends with ValOutras at 7. PreencherListaNF reads
    ''' fields 3 to 7.
    ''' </summary>
    Public Function ConsultarNFSaida(ByVal empresas As String, ByVal tipoNF As Integer,
                                     ByVal dtReferencia As Date) As Object
        Dim rs As New Repositorio.NotasFiscais : Dim str As New StringBuilder : Dim rsAux As New Recordset

        Try
            ' TipoNF is the constant 1 here; like Tipo, it only fills a position ahead of the
            ' value columns.
            str.Append("Select 1 As TipoNF, CFOP.Grupo_cfop, SUBSTRING(ItensNotaFiscalProduto.CFOP_infp, 1, 1) As Tipo, ")
            str.Append("	SUM(ISNULL(ValTotProd_infp + ValTotIPI_infp + ValFrete_infp + ValSeguro_infp + ")
            str.Append("   (Case SomaTotNFIcmsSub_nftp When 1 Then ValIcmsSub_infp Else 0 End) ")
            str.Append("    + ValDespAcess_infp - ValDesconto_infp, 0)) As ValorContabil, ")
            str.Append("    SUM(ValTotBaseICMS_infp) As ValBaseICMS, ")
            str.Append("	SUM(ValTotICMS_infp) As ValICMSDeb,  ")
            str.Append("	SUM(ValTotIsenta_infp) As ValIsenta,  ")
            str.Append("	SUM(ValTotOutras_infp) As ValOutras ")
            str.Append("FROM NotasFiscais ")
            str.Append("INNER JOIN ItensNotaFiscalProduto ")
            str.Append("   ON NotasFiscais.Empresa_nf = ItensNotaFiscalProduto.Empresa_infp ")
            str.Append("   AND NotasFiscais.Num_nf = ItensNotaFiscalProduto.NumNf_infp ")
            str.Append("INNER JOIN CFOP ")
            str.Append("	ON CFOP.CodFiscal_cfop = ItensNotaFiscalProduto.Cfop_infp ")
            str.Append("INNER JOIN NotaFiscalTotalProduto ")
            str.Append("   ON NotaFiscalTotalProduto.Empresa_nftp = NotasFiscais.Empresa_nf ")
            str.Append("   AND NotaFiscalTotalProduto.NumNf_nftp = NotasFiscais.Num_nf ")
            str.Append("WHERE EmpresaEscr_nf In (" & ListaEmpresas(empresas) & ")  ")
            str.Append("   AND CONVERT(DATETIME, CONVERT(VARCHAR, DataSaiEnt_nf, 101)) BETWEEN '" & dtReferencia.ToString("MM") _
                       & "/01/" & dtReferencia.ToString("yyyy") & "' AND '" & dtReferencia.ToString("MM") & "/" _
                       & Date.DaysInMonth(dtReferencia.Year, dtReferencia.Month) & "/" _
                       & dtReferencia.ToString("yyyy") & "' ")
            ' The exit filter differs from the entry one: types 0 and 2, an auxiliary number other
            ' than '0', and status 0. There is no species filter.
            str.Append("   AND Tipo_nf IN(0, 2) ")
            str.Append("   AND NumNfAux_nf <> '0' ")
            str.Append("   AND Status_nf = 0 ")
            str.Append("   AND SUBSTRING(ItensNotaFiscalProduto.CFOP_infp, 1, 1) = " & tipoNF)
            str.Append("GROUP BY CFOP.Grupo_cfop, SUBSTRING(ItensNotaFiscalProduto.CFOP_infp, 1, 1)")

            ' Runs the text as an adCmdText command with no parameters. When the recordset has
            ' rows, ADO positions it on the first one.
            Return rs.LoadSqlRecordset(str.ToString, Nothing, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Exit subtotal: one row for the tipoNF, with ValorContabil at 2 through ValOutras at 6,
    ''' matching the exit branch of PreencherListaNFSubTotal.
    ''' </summary>
    Public Function ConsultarNFSaidaSubTotal(ByVal empresas As String, ByVal tipoNF As Integer,
                                             ByVal dtReferencia As Date) As Object
        Dim rs As New Repositorio.NotasFiscais : Dim str As New StringBuilder : Dim rsAux As New Recordset

        str.Append("SELECT 1 AS TipoNF, SUBSTRING(ItensNotaFiscalProduto.CFOP_infp, 1, 1) AS Tipo,  ")
        str.Append("	SUM(ISNULL(ValTotProd_infp + ValTotIPI_infp + ValFrete_infp + ValSeguro_infp +  ")
        str.Append("   (CASE SomaTotNFIcmsSub_nftp WHEN 1 THEN ValIcmsSub_infp ELSE 0 END)  ")
        str.Append("    + ValDespAcess_infp - ValDesconto_infp, 0)) AS ValorContabil,  ")
        str.Append("	SUM(ValTotBaseICMS_infp) AS ValBaseICMS,  ")
        str.Append("	SUM(ValTotICMS_infp) AS ValICMSDeb,   ")
        str.Append("	SUM(ValTotIsenta_infp) AS ValIsenta,   ")
        str.Append("	SUM(ValTotOutras_infp) AS ValOutras  ")
        str.Append("FROM NotasFiscais  ")
        str.Append("INNER JOIN ItensNotaFiscalProduto  ")
        str.Append("    ON NotasFiscais.Empresa_nf = ItensNotaFiscalProduto.Empresa_infp  ")
        str.Append("    AND NotasFiscais.Num_nf = ItensNotaFiscalProduto.NumNf_infp  ")
        str.Append("INNER JOIN CFOP  ")
        str.Append("    ON CFOP.CodFiscal_cfop = ItensNotaFiscalProduto.Cfop_infp  ")
        str.Append("INNER JOIN NotaFiscalTotalProduto  ")
        str.Append("    ON NotaFiscalTotalProduto.Empresa_nftp = NotasFiscais.Empresa_nf  ")
        str.Append("    AND NotaFiscalTotalProduto.NumNf_nftp = NotasFiscais.Num_nf  ")
        str.Append("WHERE EmpresaEscr_nf IN (" & ListaEmpresas(empresas) & ")   ")
        str.Append("    AND CONVERT(DATETIME, CONVERT(VARCHAR, DataSaiEnt_nf, 101)) BETWEEN '" & dtReferencia.ToString("MM") _
                   & "/01/" & dtReferencia.ToString("yyyy") & "' AND '" & dtReferencia.ToString("MM") _
                   & "/" & Date.DaysInMonth(dtReferencia.Year, dtReferencia.Month) _
                   & "/" & dtReferencia.ToString("yyyy") & "' ")
        str.Append("    AND Tipo_nf IN(0, 2)  ")
        str.Append("    AND NumNfAux_nf <> '0'  ")
        str.Append("    AND Status_nf = 0  ")
        str.Append("    AND SUBSTRING(ItensNotaFiscalProduto.CFOP_infp, 1, 1) =  " & tipoNF)
        str.Append("GROUP BY SUBSTRING(ItensNotaFiscalProduto.CFOP_infp, 1, 1)")

        Try
            Return rs.LoadSqlRecordset(str.ToString, Nothing, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Exit grand total: one ungrouped row with ValorContabil at 1 through ValOutras at 5. It keeps
    ''' the INNER JOIN on CFOP, so only items whose CFOP exists in that table count, whatever their
    ''' first character.
    ''' </summary>
    Public Function ConsultarNFSaidaTotal(ByVal empresas As String, ByVal dtReferencia As Date) As Object
        Dim str As New StringBuilder : Dim rs As New Repositorio.NotasFiscais : Dim rsAux As New Recordset

        str.Append("SELECT 1 AS TipoNF, ")
        str.Append("	SUM(ISNULL(ValTotProd_infp + ValTotIPI_infp + ValFrete_infp + ValSeguro_infp +  ")
        str.Append("   (CASE SomaTotNFIcmsSub_nftp WHEN 1 THEN ValIcmsSub_infp ELSE 0 END)  ")
        str.Append("    + ValDespAcess_infp - ValDesconto_infp, 0)) AS ValorContabil, ")
        str.Append("	SUM(ValTotBaseICMS_infp) AS ValBaseICMS,  ")
        str.Append("	SUM(ValTotICMS_infp) AS ValICMSDeb,   ")
        str.Append("	SUM(ValTotIsenta_infp) AS ValIsenta,   ")
        str.Append("	SUM(ValTotOutras_infp) AS ValOutras  ")
        str.Append("FROM NotasFiscais  ")
        str.Append("INNER JOIN ItensNotaFiscalProduto  ")
        str.Append("    ON NotasFiscais.Empresa_nf = ItensNotaFiscalProduto.Empresa_infp  ")
        str.Append("    AND NotasFiscais.Num_nf = ItensNotaFiscalProduto.NumNf_infp  ")
        str.Append("INNER JOIN CFOP  ")
        str.Append("	ON CFOP.CodFiscal_cfop = ItensNotaFiscalProduto.Cfop_infp  ")
        str.Append("INNER JOIN NotaFiscalTotalProduto  ")
        str.Append("    ON NotaFiscalTotalProduto.Empresa_nftp = NotasFiscais.Empresa_nf  ")
        str.Append("    AND NotaFiscalTotalProduto.NumNf_nftp = NotasFiscais.Num_nf  ")
        str.Append("WHERE EmpresaEscr_nf IN (" & ListaEmpresas(empresas) & ")   ")
        str.Append("    AND CONVERT(DATETIME, CONVERT(VARCHAR, DataSaiEnt_nf, 101)) BETWEEN '" _
                   & dtReferencia.ToString("MM") _
                   & "/01/" & dtReferencia.ToString("yyyy") & "' AND '" & dtReferencia.ToString("MM") _
                   & "/" & Date.DaysInMonth(dtReferencia.Year, dtReferencia.Month) _
                   & "/" & dtReferencia.ToString("yyyy") & "' ")
        str.Append("    AND Tipo_nf IN(0, 2)  ")
        str.Append("    AND NumNfAux_nf <> '0'  ")
        str.Append("    AND Status_nf = 0  ")

        rsAux = rs.LoadSqlRecordset(str.ToString, Nothing, CommandTypeEnum.adCmdText)

        Try
            ConsultarNFSaidaTotal = rsAux
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums six FechaApur columns over every listed company for one month and returns them in a
    ''' FechaFiscal. HAVING COUNT(*) &gt; 0 on this ungrouped aggregate drops the single result row
    ''' when no closing exists, so an empty result means that month has no closing. Callers read
    ''' SaldoTrans_fa, OutCreCI_fa and OutDebDI_fa by name.
    ''' </summary>
    Public Function ConsultarApuracao(ByVal empresas As String, ByVal dtReferencia As Date) As FechaFiscal
        Dim rs As New FechaFiscal : Dim sqlString As String

        Try
            sqlString = " SELECT SUM(OutDebDI_fa) AS OutDebDI_fa, SUM(EstCreDI_fa) AS EstCreDI_fa, "
            sqlString += "      SUM(SaldoTrans_fa) AS SaldoTrans_fa, SUM(OutCreCI_fa) AS OutCreCI_fa, " &
            "  SUM(EstDebCI_fa) AS EstDebCI_fa, SUM(DeducAp_fa) AS DeducAp_fa"
            sqlString += " FROM FechaApur "
            sqlString += " WHERE Empresa_fa IN ( " & ListaEmpresas(empresas) & " ) "
            ' Only the month and year of dtReferencia are used; its day is ignored.
            sqlString += " AND month(Mes_fa) =  " & dtReferencia.Month & " AND year(Mes_fa) =  " & dtReferencia.Year
            sqlString += " HAVING COUNT(*) > 0"

            rs.loadDefaultView(sqlString)
            Return rs
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Joins the lines in a fixed order: the header, all type 10 records in insertion order, then
    ''' fields 71, 72, 74, 75, 87, 88, 89, 91, 92, 93, 94, 96 and 97, and finally the trailer. This
    ''' order fixes the file layout and differs from the order GerarDAPI builds the fields in. The
    ''' 13 single fields, plus the header and the trailer, make up the 15 that MontarReg99 adds to
    ''' the record count.
    ''' </summary>
    Private Function FormatarArquivo(ByVal arquivoDapi As DAPI) As String
        Dim linha As Reg10

        Try
            ' DAPI.getLinha renders each record as one text line; the header comes first.
            FormatarArquivo = arquivoDapi.getLinha(arquivoDapi.reg00) & vbCrLf

            For Each linha In arquivoDapi.Reg10CList
                FormatarArquivo = FormatarArquivo & arquivoDapi.getLinha(linha) & vbCrLf
            Next

            FormatarArquivo = FormatarArquivo & arquivoDapi.getLinha(arquivoDapi.campo71) & vbCrLf
            FormatarArquivo = FormatarArquivo & arquivoDapi.getLinha(arquivoDapi.campo72) & vbCrLf
            FormatarArquivo = FormatarArquivo & arquivoDapi.getLinha(arquivoDapi.campo74) & vbCrLf
            FormatarArquivo = FormatarArquivo & arquivoDapi.getLinha(arquivoDapi.campo75) & vbCrLf
            FormatarArquivo = FormatarArquivo & arquivoDapi.getLinha(arquivoDapi.campo87) & vbCrLf
            FormatarArquivo = FormatarArquivo & arquivoDapi.getLinha(arquivoDapi.campo88) & vbCrLf
            FormatarArquivo = FormatarArquivo & arquivoDapi.getLinha(arquivoDapi.campo89) & vbCrLf
            FormatarArquivo = FormatarArquivo & arquivoDapi.getLinha(arquivoDapi.campo91) & vbCrLf
            FormatarArquivo = FormatarArquivo & arquivoDapi.getLinha(arquivoDapi.campo92) & vbCrLf
            FormatarArquivo = FormatarArquivo & arquivoDapi.getLinha(arquivoDapi.campo93) & vbCrLf
            FormatarArquivo = FormatarArquivo & arquivoDapi.getLinha(arquivoDapi.campo94) & vbCrLf
            FormatarArquivo = FormatarArquivo & arquivoDapi.getLinha(arquivoDapi.campo96) & vbCrLf
            FormatarArquivo = FormatarArquivo & arquivoDapi.getLinha(arquivoDapi.campo97) & vbCrLf
            ' The trailer is appended without CRLF, so the file ends without a line break.
            FormatarArquivo = FormatarArquivo & arquivoDapi.getLinha(arquivoDapi.Reg99)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the type 0 header from fixed flags and the reference period. DiaFinal is DaysInMonth
    ''' of the reference month, and DiaInicial is the day of dtReferencia itself; a reference on day
    ''' 1 of a 30-day month gives "01" and 30. The same period fields are repeated in every record
    ''' the other Montar methods build.
    ''' </summary>
    Public Function MontarReg00(ByVal empresa As EmpresasInfo, ByVal codCNAE As String,
                                ByVal dtReferencia As Date, ByVal empresas As String,
                                ByVal regimeRecolhimento As String, ByVal semMovimento As Boolean,
                                ByVal comAceite As Boolean) As Reg00
        Dim reg00 As New Reg00

        Try
            With reg00
                .Tipo.Valor = 0
                ' IE passes through MetodosGerais.ValidaTextoSomenteLetrasNumeros here and in
                ' every other record, so all lines carry the same transformed value.
                .IE.Valor = MetodosGerais.ValidaTextoSomenteLetrasNumeros(empresa.IE_emp)
                .Ano.Valor = dtReferencia.Year
                ' The "MM" format always gives two digits, for example "03".
                .Mes.Valor = dtReferencia.ToString("MM")
                .DiaFinal.Valor = Date.DaysInMonth(dtReferencia.Year, dtReferencia.Month)
                ' DiaInicial follows the day of dtReferencia and is not forced to 01, while the
                ' queries always cover the whole month.
                .DiaInicial.Valor = dtReferencia.ToString("dd")
                .Modelo.Valor = "D1"
                .Substituicao.Valor = "N"
                .CAE.Valor = codCNAE
                ' Right takes the last two characters of the code; a code ending in "01" gives
                ' "01". The same value fills DesmembramentoCNAE below.
                .DesmembramentoCAE.Valor = Right(codCNAE, 2)
                .RegimeRecolhimento.Valor = regimeRecolhimento
                .RegimeEspecial.Valor = "N"
                .DataLimitePgto.Valor = "00000000"
                .FUNDESE.Valor = "N"
                ' MovimentoDAPI is "N" when semMovimento is True and "S" otherwise. The note
                ' records are still built either way.
                If semMovimento Then
                    .MovimentoDAPI.Valor = "N"
                Else
                    .MovimentoDAPI.Valor = "S"
                End If
                .MovimentoCafe.Valor = "N"
                .CNAEF.Valor = codCNAE
                .DesmembramentoCNAE.Valor = Right(codCNAE, 2)
                ' Aceite defaults to "N" and becomes "S" only when comAceite is True.
                .Aceite.Valor = "N"
                If comAceite Then
                    .Aceite.Valor = "S"
                End If
            End With

            Return reg00

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Walks every row of one per-group result, maps its Grupo_cfop to a line id, and adds the
    ''' records PreencherListaNF builds from that row. Entry pass 1 uses 15 plus the group (group 1
    ''' gives 16, group 9 gives 24), and pass 2 uses 25 plus the group (26 to 34). A group with no
    ''' Case adds nothing, but the cursor still advances. tipoNF 1 to 3 needs notasEntrada and 5 to
    ''' 7 needs notasSaida.
    ''' </summary>
    Public Function MontarReg10(ByVal empresa As EmpresasInfo,
                                ByVal empresas As String,
                                ByVal tipoNF As Integer,
                                ByVal dtReferencia As Date,
                                Optional ByVal notasEntrada As NotasFiscaisEnt = Nothing,
                                Optional ByVal notasSaida As Recordset = Nothing) As List(Of Reg10)

        Dim reg10CList As New List(Of Reg10)

        Try
            Select Case tipoNF
                Case 1  'notas fiscais de entrada sem destaque de ICMS
                    'destinadas outros estados dos grupos 1,2,3,4,5 e 6
                    'destinadas ao estado e grupo 9
                    Do While Not (notasEntrada.DefaultView.EOF)

                        ' Reads the current row. PreencherListaNF reads the same row, so MoveNext
                        ' must stay after that call.
                        Select Case notasEntrada.GetColumn("Grupo_cfop")
                            Case 1
                                'destinadas outros estados do grupo 1

                                reg10CList.AddRange(PreencherListaNF(16, empresa, tipoNF, dtReferencia, notasEntrada))


                            Case 2
                                'destinadas ao estado do grupo 2

                                reg10CList.AddRange(PreencherListaNF(17, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 3
                                'destinadas outros estados do grupo 3

                                reg10CList.AddRange(PreencherListaNF(18, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 4
                                'destinadas ao estado do grupo 4

                                reg10CList.AddRange(PreencherListaNF(19, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 5
                                'destinadas outros Estados do grupo 5

                                reg10CList.AddRange(PreencherListaNF(20, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 6
                                'destinadas ao estado do grupo 6

                                reg10CList.AddRange(PreencherListaNF(21, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 7
                                'destinadas a outros estados do grupo 7

                                reg10CList.AddRange(PreencherListaNF(22, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 8
                                'destinadas ao estado do grupo 8

                                reg10CList.AddRange(PreencherListaNF(23, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 9
                                'destinadas ao estado do grupo 9

                                reg10CList.AddRange(PreencherListaNF(24, empresa, tipoNF, dtReferencia, notasEntrada))

                        End Select

                        ' Advancing here is what ends the loop; without it the first row would be
                        ' processed forever.
                        notasEntrada.MoveNext()

                    Loop

                Case 2  'notas fiscais de entrada com destaque de ICMS
                    'destinadas outros estados dos grupos 1,2,3,4,5 e 6
                    'destinadas ao estado e grupo 9

                    Do While Not (notasEntrada.DefaultView.EOF)

                        Select Case notasEntrada.GetColumn("Grupo_cfop")
                            Case 1
                                'destinadas outros estados do grupo 1

                                reg10CList.AddRange(PreencherListaNF(26, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 2
                                'destinadas ao estado do grupo 2

                                reg10CList.AddRange(PreencherListaNF(27, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 3
                                'destinadas outros estados do grupo 3

                                reg10CList.AddRange(PreencherListaNF(28, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 4
                                'destinadas ao estado do grupo 4

                                reg10CList.AddRange(PreencherListaNF(29, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 5
                                'destinadas outros Estados do grupo 5

                                reg10CList.AddRange(PreencherListaNF(30, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 6
                                'destinadas ao estado do grupo 6

                                reg10CList.AddRange(PreencherListaNF(31, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 7
                                'destinadas a outros estados do grupo 7

                                reg10CList.AddRange(PreencherListaNF(32, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 8
                                'destinadas ao estado do grupo 8

                                reg10CList.AddRange(PreencherListaNF(33, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 9
                                'destinadas ao estado do grupo 9

                                reg10CList.AddRange(PreencherListaNF(34, empresa, tipoNF, dtReferencia, notasEntrada))

                        End Select

                        notasEntrada.MoveNext()


                    Loop
                ' Pass 3 maps group 1 to 36, group 3 to 37, groups 4, 5 and 6 all to 38, group 7
                ' to 39, group 8 to 40 and group 9 to 41. Group 2 has no Case.
                Case 3  'notas fiscais de entrada com destaque de ICMS ST
                    'destinadas outros estados dos grupos 1 e 3
                    'destinadas ao estado e grupos 4, 5, 6, 7 e 8

                    Do While Not (notasEntrada.DefaultView.EOF)

                        Select Case notasEntrada.GetColumn("Grupo_cfop")
                            Case 1
                                'destinadas outros estados do grupo 1

                                reg10CList.AddRange(PreencherListaNF(36, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 3
                                'destinadas outros estados do grupo 3

                                reg10CList.AddRange(PreencherListaNF(37, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 4
                                'destinadas ao estado do grupo 4

                                reg10CList.AddRange(PreencherListaNF(38, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 5
                                'destinadas outros Estados do grupo 5

                                reg10CList.AddRange(PreencherListaNF(38, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 6
                                'destinadas ao estado do grupo 6

                                reg10CList.AddRange(PreencherListaNF(38, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 7
                                'destinadas a outros estados do grupo 7

                                reg10CList.AddRange(PreencherListaNF(39, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 8
                                'destinadas ao estado do grupo 8

                                reg10CList.AddRange(PreencherListaNF(40, empresa, tipoNF, dtReferencia, notasEntrada))

                            Case 9
                                'destinadas ao estado do grupo 9

                                reg10CList.AddRange(PreencherListaNF(41, empresa, tipoNF, dtReferencia, notasEntrada))

                        End Select

                        notasEntrada.MoveNext()


                    Loop
                ' Exit rows come from an ADO Recordset, read through Fields by name and EOF on the
                ' Recordset itself. Pass 5 maps groups 1 to 6 to 44 through 49 and group 9 to 50.
                ' Groups 7 and 8 add nothing.
                Case 5
                    'notas de saida sem destaque de ICMS

                    Do While Not (notasSaida.EOF)

                        Select Case notasSaida.Fields("Grupo_cfop").Value
                            Case 1
                                'destinadas outros estados do grupo 1

                                reg10CList.AddRange(PreencherListaNF(44, empresa, tipoNF, dtReferencia,
                                                                     notasSaida:=notasSaida))
                            Case 2
                                'destinadas ao estado do grupo 2

                                reg10CList.AddRange(PreencherListaNF(45, empresa, tipoNF, dtReferencia,
                                                                     notasSaida:=notasSaida))
                            Case 3
                                'destinadas outros estados do grupo 3

                                reg10CList.AddRange(PreencherListaNF(46, empresa, tipoNF, dtReferencia,
                                                                     notasSaida:=notasSaida))
                            Case 4
                                'destinadas ao estado do grupo 4

                                reg10CList.AddRange(PreencherListaNF(47, empresa, tipoNF, dtReferencia,
                                                                     notasSaida:=notasSaida))
                            Case 5
                                'destinadas outros Estados do grupo 5

                                reg10CList.AddRange(PreencherListaNF(48, empresa, tipoNF, dtReferencia,
                                                                     notasSaida:=notasSaida))
                            Case 6
                                'destinadas ao estado do grupo 6

                                reg10CList.AddRange(PreencherListaNF(49, empresa, tipoNF, dtReferencia,
                                                                     notasSaida:=notasSaida))
                            Case 9
                                'destinadas ao estado do grupo 9

                                reg10CList.AddRange(PreencherListaNF(50, empresa, tipoNF, dtReferencia,
                                                                     notasSaida:=notasSaida))

                        End Select

                        notasSaida.MoveNext()

                    Loop

                ' Pass 6 maps groups 1 to 6 to 52 through 57 and group 9 to 58.
                Case 6
                    'notas de saida com destaque de ICMS

                    Do While Not (notasSaida.EOF)

                        Select Case notasSaida.Fields("Grupo_cfop").Value
                            Case 1
                                'destinadas outros estados do grupo 1

                                reg10CList.AddRange(PreencherListaNF(52, empresa, tipoNF, dtReferencia,
                                                                     notasSaida:=notasSaida))
                            Case 2
                                'destinadas ao estado do grupo 2

                                reg10CList.AddRange(PreencherListaNF(53, empresa, tipoNF, dtReferencia,
                                                                     notasSaida:=notasSaida))
                            Case 3
                                'destinadas outros estados do grupo 3

                                reg10CList.AddRange(PreencherListaNF(54, empresa, tipoNF, dtReferencia,
                                                                     notasSaida:=notasSaida))
                            Case 4
                                'destinadas ao estado do grupo 4

                                reg10CList.AddRange(PreencherListaNF(55, empresa, tipoNF, dtReferencia,
                                                                     notasSaida:=notasSaida))
                            Case 5
                                'destinadas outros Estados do grupo 5

                                reg10CList.AddRange(PreencherListaNF(56, empresa, tipoNF, dtReferencia,
                                                                     notasSaida:=notasSaida))
                            Case 6
                                'destinadas ao estado do grupo 6

                                reg10CList.AddRange(PreencherListaNF(57, empresa, tipoNF, dtReferencia,
                                                                     notasSaida:=notasSaida))
                            Case 9
                                'destinadas ao estado do grupo 9

                                reg10CList.AddRange(PreencherListaNF(58, empresa, tipoNF, dtReferencia,
                                                                     notasSaida:=notasSaida))

                        End Select

                        notasSaida.MoveNext()

                    Loop

                ' Pass 7 maps group 1 to 60, group 3 to 61, groups 4, 5 and 6 all to 62, and group
                ' 9 to 63. Groups 2, 7 and 8 add nothing.
                Case 7
                    'notas de saida com destaque de ICMSST

                    Do While Not (notasSaida.EOF)

                        Select Case notasSaida.Fields("Grupo_cfop").Value
                            Case 1
                                'destinadas outros estados do grupo 1

                                reg10CList.AddRange(PreencherListaNF(60, empresa, tipoNF, dtReferencia,
                                                                     notasSaida:=notasSaida))
                            Case 3
                                'destinadas outros estados do grupo 3

                                reg10CList.AddRange(PreencherListaNF(61, empresa, tipoNF, dtReferencia,
                                                                     notasSaida:=notasSaida))
                            Case 4
                                'destinadas ao estado do grupo 4

                                reg10CList.AddRange(PreencherListaNF(62, empresa, tipoNF, dtReferencia,
                                                                     notasSaida:=notasSaida))
                            Case 5
                                'destinadas outros Estados do grupo 5

                                reg10CList.AddRange(PreencherListaNF(62, empresa, tipoNF, dtReferencia,
                                                                     notasSaida:=notasSaida))
                            Case 6
                                'destinadas ao estado do grupo 6

                                reg10CList.AddRange(PreencherListaNF(62, empresa, tipoNF, dtReferencia,
                                                                     notasSaida:=notasSaida))
                            Case 9
                                'destinadas ao estado do grupo 9

                                reg10CList.AddRange(PreencherListaNF(63, empresa, tipoNF, dtReferencia,
                                                                     notasSaida:=notasSaida))

                        End Select

                        notasSaida.MoveNext()

                    Loop

            End Select

            ' A tipoNF outside the cases, such as 4, falls through the Select and returns the
            ' empty list.
            Return reg10CList

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Turns the current row into one type 10 record per value column, all with the given idLinha
    ''' and the header's period and IE. For entry types 1 to 3 it reads fields 3 to 8; for exit
    ''' types 5 to 7 it reads fields 3 to 7. An entry row normally yields six records and an exit
    ''' row five. The method never moves the cursor.
    ''' </summary>
    Public Function PreencherListaNF(ByVal idLinha As Integer,
                                     ByVal empresa As EmpresasInfo,
                                     ByVal tipoNF As Integer,
                                     ByVal dtReferencia As Date,
                                     Optional ByVal notasEntrada As NotasFiscaisEnt = Nothing,
                                     Optional ByVal notasSaida As Recordset = Nothing) As List(Of Reg10)

        ' li is replaced by a new Reg10 for each column, so every list entry is a distinct object.
        Dim reg10CList As New List(Of Reg10) : Dim li As New Reg10

        Try
            Select Case tipoNF
                Case 1 To 3
                    For i As Integer = 3 To 8
                        If (idLinha = 23 Or idLinha = 33 Or idLinha = 40) And (i = 4 Or i = 5) Then
                            Continue For
                        Else

                            li = New Reg10
                            With li
                                .Tipo.Valor = 10
                                .IE.Valor = MetodosGerais.ValidaTextoSomenteLetrasNumeros(empresa.IE_emp)
                                .Ano.Valor = dtReferencia.Year
                                .Mes.Valor = dtReferencia.ToString("MM")
                                .DiaFinal.Valor = Date.DaysInMonth(dtReferencia.Year, dtReferencia.Month)
                                .DiaInicial.Valor = dtReferencia.ToString("dd")
                                .IDLinha.Valor = idLinha
                                ' Entry field-to-column map: 3 ValorContabil goes to 1, 4
                                ' ValBaseICMS to 2, 5 ValICMSProd to 3, 6 ValICMSSub to 5, 7
                                ' ValIsenta to 10 and 8 ValOutras to 11.
                                If i = 3 Then
                                    .IDColuna.Valor = 1
                                End If
                                If i = 4 Then
                                    .IDColuna.Valor = 2
                                End If
                                If i = 5 Then
                                    .IDColuna.Valor = 3
                                End If
                                If i = 6 Then
                                    .IDColuna.Valor = 5
                                End If

                                If i = 7 Then
                                    .IDColuna.Valor = 10
                                End If
                                If i = 8 Then
                                    .IDColuna.Valor = 11
                                End If

                                ' The value is copied as the field returns it, without the
                                ' MetodosGerais.Dbl conversion that the total lines use.
                                .ValorDeclarado.Valor = notasEntrada.DefaultView.Fields(i).Value
                                reg10CList.Add(li)
                            End With

                        End If

                    Next

                Case 5 To 7
                    For i As Integer = 3 To 7

                        li = New Reg10
                        With li

                            .Tipo.Valor = 10
                            .IE.Valor = MetodosGerais.ValidaTextoSomenteLetrasNumeros(empresa.IE_emp)
                            .Ano.Valor = dtReferencia.Year
                            .Mes.Valor = dtReferencia.ToString("MM")
                            .DiaFinal.Valor = Date.DaysInMonth(dtReferencia.Year, dtReferencia.Month)
                            .DiaInicial.Valor = dtReferencia.ToString("dd")

                            .IDLinha.Valor = idLinha
                            ' Exit field-to-column map: 3 ValorContabil goes to 1, 4 ValBaseICMS
                            ' to 2, 5 ValICMSDeb to 3, 6 ValIsenta to 5 and 7 ValOutras to 10.
                            ' There is no column 11.
                            If i = 3 Then
                                .IDColuna.Valor = 1
                            End If
                            If i = 4 Then
                                .IDColuna.Valor = 2
                            End If
                            If i = 5 Then
                                .IDColuna.Valor = 3
                            End If
                            If i = 6 Then
                                .IDColuna.Valor = 5
                            End If

                            If i = 7 Then
                                .IDColuna.Valor = 10
                            End If

                            ' Reads the Recordset's current row directly, since exits are not
                            ' wrapped in a default view.
                            .ValorDeclarado.Valor = notasSaida.Fields(i).Value

                            reg10CList.Add(li)
                        End With

                    Next
            End Select

            Return reg10CList

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Chooses the subtotal line id from tipoNF: 25, 35 and 42 for entries 1 to 3, and 51, 59 and
    ''' 64 for exits 5 to 7. It builds the records from the current row only, which is the single
    ''' row the subtotal queries return. An empty result or any other tipoNF returns an empty list.
    ''' </summary>
    Public Function MontarReg10SubTotal(ByVal empresa As EmpresasInfo,
                                        ByVal tipoNF As Integer,
                                        ByVal dtReferencia As Date,
                                        Optional ByVal notasEntrada As NotasFiscaisEnt = Nothing,
                                        Optional ByVal notasSaida As Recordset = Nothing) As List(Of Reg10)
        Dim reg10CList As New List(Of Reg10)

        Try
            Select Case tipoNF
                Case 1
                    ' Repeats the caller's emptiness test; with neither EOF nor BOF set, the
                    ' cursor is on the row that gets read.
                    If Not (notasEntrada.DefaultView.EOF Or notasEntrada.DefaultView.BOF) Then
                        reg10CList = PreencherListaNFSubTotal(25, empresa, tipoNF, dtReferencia, notasEntrada)
                    End If

                Case 2
                    If Not (notasEntrada.DefaultView.EOF Or notasEntrada.DefaultView.BOF) Then
                        reg10CList = PreencherListaNFSubTotal(35, empresa, tipoNF, dtReferencia, notasEntrada)
                    End If

                Case 3
                    If Not (notasEntrada.DefaultView.EOF Or notasEntrada.DefaultView.BOF) Then
                        reg10CList = PreencherListaNFSubTotal(42, empresa, tipoNF, dtReferencia, notasEntrada)
                    End If

                Case 5
                    If Not (notasSaida.EOF Or notasSaida.BOF) Then
                        reg10CList = PreencherListaNFSubTotal(51, empresa, tipoNF, dtReferencia,
                                                  notasSaida:=notasSaida)
                    End If

                Case 6
                    If Not (notasSaida.EOF Or notasSaida.BOF) Then
                        reg10CList = PreencherListaNFSubTotal(59, empresa, tipoNF, dtReferencia,
                                                  notasSaida:=notasSaida)
                    End If
                Case 7
                    If Not (notasSaida.EOF Or notasSaida.BOF) Then
                        reg10CList = PreencherListaNFSubTotal(64, empresa, tipoNF, dtReferencia,
                                                  notasSaida:=notasSaida)
                    End If

            End Select

            Return reg10CList

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Same record layout as PreencherListaNF, but subtotal rows have no Grupo_cfop, so every value
    ''' sits one position earlier. Entries read fields 2 to 7 into columns 1, 2, 3, 5, 10 and 11;
    ''' exits read fields 2 to 6 into columns 1, 2, 3, 5 and 10. No column is skipped for any line
    ''' id.
    ''' </summary>
    Public Function PreencherListaNFSubTotal(ByVal idLinha As Integer,
                                             ByVal empresa As EmpresasInfo,
                                             ByVal tipoNF As Integer,
                                             ByVal dtReferencia As Date,
                                             Optional ByVal notasEntrada As NotasFiscaisEnt = Nothing,
                                             Optional ByVal notasSaida As Recordset = Nothing) As List(Of Reg10)

        Dim reg10CList As New List(Of Reg10) : Dim li As New Reg10

        Try
            Select Case tipoNF
                Case 1 To 3
                    For i As Integer = 2 To 7
                        li = New Reg10
                        With li
                            .Tipo.Valor = 10
                            .IE.Valor = MetodosGerais.ValidaTextoSomenteLetrasNumeros(empresa.IE_emp)
                            .Ano.Valor = dtReferencia.Year
                            .Mes.Valor = dtReferencia.ToString("MM")
                            .DiaFinal.Valor = Date.DaysInMonth(dtReferencia.Year, dtReferencia.Month)
                            .DiaInicial.Valor = dtReferencia.ToString("dd")

                            .IDLinha.Valor = idLinha

                            If i = 2 Then
                                .IDColuna.Valor = 1
                            End If
                            If i = 3 Then
                                .IDColuna.Valor = 2
                            End If
                            If i = 4 Then
                                .IDColuna.Valor = 3
                            End If
                            If i = 5 Then
                                .IDColuna.Valor = 5
                            End If
                            If i = 6 Then
                                .IDColuna.Valor = 10
                            End If
                            If i = 7 Then
                                .IDColuna.Valor = 11
                            End If

                            ' Field 2 is ValorContabil here because the subtotal query has only
                            ' TipoNF and Tipo before it.
                            .ValorDeclarado.Valor = notasEntrada.DefaultView.Fields(i).Value
                            reg10CList.Add(li)
                        End With
                    Next

                Case 5 To 7
                    For i As Integer = 2 To 6
                        li = New Reg10
                        With li
                            .Tipo.Valor = 10
                            .IE.Valor = MetodosGerais.ValidaTextoSomenteLetrasNumeros(empresa.IE_emp)
                            .Ano.Valor = dtReferencia.Year
                            .Mes.Valor = dtReferencia.ToString("MM")
                            .DiaFinal.Valor = Date.DaysInMonth(dtReferencia.Year, dtReferencia.Month)
                            .DiaInicial.Valor = dtReferencia.ToString("dd")

                            .IDLinha.Valor = idLinha

                            If i = 2 Then
                                .IDColuna.Valor = 1
                            End If
                            If i = 3 Then
                                .IDColuna.Valor = 2
                            End If
                            If i = 4 Then
                                .IDColuna.Valor = 3
                            End If
                            If i = 5 Then
                                .IDColuna.Valor = 5
                            End If
                            If i = 6 Then
                                .IDColuna.Valor = 10
                            End If

                            .ValorDeclarado.Valor = notasSaida.Fields(i).Value
                            reg10CList.Add(li)
                        End With
                    Next

            End Select

            Return reg10CList

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function MontarReg10Total(ByVal empresa As EmpresasInfo, ByVal tipoNF As Integer,
                                     ByVal dtReferencia As Date, Optional ByVal notasEntrada As NotasFiscaisEnt = Nothing,
                                     Optional ByVal notasSaida As Recordset = Nothing)
        Dim reg10CList As New List(Of Reg10) : Dim li As New Reg10

        Try
            Select Case tipoNF
                Case 1 To 4
                    For i As Integer = 1 To 6
                        li = New Reg10
                        With li
                            .Tipo.Valor = 10
                            .IE.Valor = MetodosGerais.ValidaTextoSomenteLetrasNumeros(empresa.IE_emp)
                            .Ano.Valor = dtReferencia.Year
                            .Mes.Valor = dtReferencia.ToString("MM")
                            .DiaFinal.Valor = Date.DaysInMonth(dtReferencia.Year, dtReferencia.Month)
                            .DiaInicial.Valor = dtReferencia.ToString("dd")

                            .IDLinha.Valor = 43

                            If i = 1 Then
                                .IDColuna.Valor = 1
                            End If
                            If i = 2 Then
                                .IDColuna.Valor = 2
                            End If
                            If i = 3 Then
                                .IDColuna.Valor = 3
                            End If
                            If i = 4 Then
                                .IDColuna.Valor = 5
                            End If
                            If i = 5 Then
                                .IDColuna.Valor = 10
                            End If
                            If i = 6 Then
                                .IDColuna.Valor = 11
                            End If

                            ' Unlike the group and subtotal lines, values here pass through
                            ' MetodosGerais.Dbl before being stored.
                            .ValorDeclarado.Valor =
                                MetodosGerais.Dbl(notasEntrada.DefaultView.Fields(i).Value)

                            reg10CList.Add(li)
                        End With
                    Next

                Case 5 To 8
                    For i As Integer = 1 To 5
                        li = New Reg10
                        With li
                            .Tipo.Valor = 10
                            .IE.Valor = MetodosGerais.ValidaTextoSomenteLetrasNumeros(empresa.IE_emp)
                            .Ano.Valor = dtReferencia.Year
                            .Mes.Valor = dtReferencia.ToString("MM")
                            .DiaFinal.Valor = Date.DaysInMonth(dtReferencia.Year, dtReferencia.Month)
                            .DiaInicial.Valor = dtReferencia.ToString("dd")

                            .IDLinha.Valor = 65

                            If i = 1 Then
                                .IDColuna.Valor = 1
                            End If
                            If i = 2 Then
                                .IDColuna.Valor = 2
                            End If
                            If i = 3 Then
                                .IDColuna.Valor = 3
                            End If
                            If i = 4 Then
                                .IDColuna.Valor = 5
                            End If
                            If i = 5 Then
                                .IDColuna.Valor = 10
                            End If

                            .ValorDeclarado.Valor = MetodosGerais.Dbl(notasSaida.Fields(i).Value)

                            reg10CList.Add(li)
                        End With
                    Next

            End Select

            Return reg10CList

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function MontarCampo87(ByVal empresa As EmpresasInfo, ByVal apuracao As FechaFiscal,
                                  ByVal dtReferencia As Date)
        Dim li As New Reg10

        Try
            li = New Reg10

            With li

                .Tipo.Valor = 10
                .IE.Valor = MetodosGerais.ValidaTextoSomenteLetrasNumeros(empresa.IE_emp)
                .Ano.Valor = dtReferencia.Year
                .Mes.Valor = dtReferencia.ToString("MM")
                .DiaFinal.Valor = Date.DaysInMonth(dtReferencia.Year, dtReferencia.Month)
                .DiaInicial.Valor = dtReferencia.ToString("dd")
                .IDLinha.Valor = 87
                .IDColuna.Valor = 1

                .ValorDeclarado.Valor = apuracao.GetColumn("SaldoTrans_fa")

            End With

            Return li
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function MontarCampo88(ByVal arquivoDapi As DAPI)
        Dim li As New Reg10 : Dim linhaAnalise As New Reg10

        Try
            'carregando o valor do campo 43 coluna 3 das notas fiscais de entrada
            For Each linhaAnalise In arquivoDapi.Reg10CList
                If linhaAnalise.IDLinha.Valor = 43 And linhaAnalise.IDColuna.Valor = 3 Then
                    li = New Reg10
                    With li
                        .Tipo.Valor = 10
                        ' IE is taken from the matched record and passed through the same routine
                        ' a second time.
                        .IE.Valor = MetodosGerais.ValidaTextoSomenteLetrasNumeros(linhaAnalise.IE.Valor)
                        .Ano.Valor = linhaAnalise.Ano.Valor
                        .Mes.Valor = linhaAnalise.Mes.Valor
                        .DiaFinal.Valor = linhaAnalise.DiaFinal.Valor
                        .DiaInicial.Valor = linhaAnalise.DiaInicial.Valor
                        .IDLinha.Valor = 88
                        .IDColuna.Valor = 1
                        .ValorDeclarado.Valor = linhaAnalise.ValorDeclarado.Valor
                    End With

                End If
            Next

            Return li

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function MontarOutrosCreditos(ByVal empresa As EmpresasInfo,
                                         ByVal apuracao As FechaFiscal,
                                         ByVal campo As Integer,
                                         ByVal dtReferencia As Date)

        Dim li As New Reg10
        Try
            li = New Reg10

            With li

                .Tipo.Valor = 10
                .IE.Valor = MetodosGerais.ValidaTextoSomenteLetrasNumeros(empresa.IE_emp)
                .Ano.Valor = dtReferencia.Year
                .Mes.Valor = dtReferencia.ToString("MM")
                .DiaFinal.Valor = Date.DaysInMonth(dtReferencia.Year, dtReferencia.Month)
                .DiaInicial.Valor = dtReferencia.ToString("dd")

                .IDLinha.Valor = campo
                .IDColuna.Valor = 1

                .ValorDeclarado.Valor = apuracao.GetColumn("OutCreCI_fa")

            End With

            Return li

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function MontarCampo91(ByVal empresa As EmpresasInfo, ByVal apuracao As FechaFiscal,
                                  ByVal arquivoDapi As DAPI, ByVal dtReferencia As Date)
        Dim li As New Reg10

        Try
            li = New Reg10

            With li

                .Tipo.Valor = 10
                .IE.Valor = MetodosGerais.ValidaTextoSomenteLetrasNumeros(empresa.IE_emp)
                .Ano.Valor = dtReferencia.Year
                .Mes.Valor = dtReferencia.ToString("MM")
                .DiaFinal.Valor = Date.DaysInMonth(dtReferencia.Year, dtReferencia.Month)
                .DiaInicial.Valor = dtReferencia.ToString("dd")

                .IDLinha.Valor = 91
                .IDColuna.Valor = 1

                .ValorDeclarado.Valor = arquivoDapi.campo87.ValorDeclarado.Valor +
                arquivoDapi.campo88.ValorDeclarado.Valor +
                arquivoDapi.campo89.ValorDeclarado.Valor

            End With

            Return li

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function MontarCampo92(ByVal empresa As EmpresasInfo, ByVal apuracao As FechaFiscal,
                                  ByVal arquivoDapi As DAPI, ByVal dtReferencia As Date)
        Dim liSaida As New Reg10
        ' vSaida only carries the sum of 93 and 94; it is never returned.
        Dim v93 As New Reg10 : Dim v94 As New Reg10 : Dim vSaida As New Reg10

        v93 = MontarCampo93(arquivoDapi)
        v94 = MontarOutrosDebitos(empresa, apuracao, arquivoDapi, 94, dtReferencia)

        vSaida.ValorDeclarado.Valor = v93.ValorDeclarado.Valor + v94.ValorDeclarado.Valor

        Try
            liSaida = New Reg10

            With liSaida
                .Tipo.Valor = 10
                .IE.Valor = MetodosGerais.ValidaTextoSomenteLetrasNumeros(empresa.IE_emp)
                .Ano.Valor = dtReferencia.Year
                .Mes.Valor = dtReferencia.ToString("MM")
                .DiaFinal.Valor = Date.DaysInMonth(dtReferencia.Year, dtReferencia.Month)
                .DiaInicial.Valor = dtReferencia.ToString("dd")

                .IDLinha.Valor = 92
                .IDColuna.Valor = 1

                If (arquivoDapi.campo91.ValorDeclarado.Valor >
                   vSaida.ValorDeclarado.Valor) Then

                    .ValorDeclarado.Valor = arquivoDapi.campo91.ValorDeclarado.Valor -
                        vSaida.ValorDeclarado.Valor
                Else
                    .ValorDeclarado.Valor = 0
                End If
            End With

            Return liSaida

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function MontarCampo93(ByVal arquivoDapi As DAPI)
        Dim li As New Reg10 : Dim linhaAnalise As New Reg10

        Try
            'carregando o valor do campo 65 coluna 3 das demais notas fiscais de saida
            For Each linhaAnalise In arquivoDapi.Reg10CList
                If linhaAnalise.IDLinha.Valor = 65 And linhaAnalise.IDColuna.Valor = 3 Then
                    li = New Reg10
                    With li
                        .Tipo.Valor = 10
                        .IE.Valor = MetodosGerais.ValidaTextoSomenteLetrasNumeros(linhaAnalise.IE.Valor)
                        .Ano.Valor = linhaAnalise.Ano.Valor
                        .Mes.Valor = linhaAnalise.Mes.Valor
                        .DiaFinal.Valor = linhaAnalise.DiaFinal.Valor
                        .DiaInicial.Valor = linhaAnalise.DiaInicial.Valor
                        .IDLinha.Valor = 93
                        .IDColuna.Valor = 1
                        .ValorDeclarado.Valor = linhaAnalise.ValorDeclarado.Valor
                    End With

                End If
            Next

            Return li

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function MontarOutrosDebitos(ByVal empresa As EmpresasInfo,
                                        ByVal apuracao As FechaFiscal, ByVal arquivoDapi As DAPI,
                                        ByVal campo As Integer, ByVal dtReferencia As Date)
        Dim li As New Reg10
        Try
            li = New Reg10

            With li

                .Tipo.Valor = 10
                .IE.Valor = MetodosGerais.ValidaTextoSomenteLetrasNumeros(empresa.IE_emp)
                .Ano.Valor = dtReferencia.Year
                .Mes.Valor = dtReferencia.ToString("MM")
                .DiaFinal.Valor = Date.DaysInMonth(dtReferencia.Year, dtReferencia.Month)
                .DiaInicial.Valor = dtReferencia.ToString("dd")

                .IDLinha.Valor = campo
                .IDColuna.Valor = 1

                .ValorDeclarado.Valor = apuracao.GetColumn("OutDebDI_fa")

            End With

            Return li
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function MontarCampo96(ByVal empresa As EmpresasInfo, ByVal apuracao As FechaFiscal,
                                  ByVal arquivoDapi As DAPI, ByVal dtReferencia As Date)
        Dim li As New Reg10

        Try
            li = New Reg10

            With li

                .Tipo.Valor = 10
                .IE.Valor = MetodosGerais.ValidaTextoSomenteLetrasNumeros(empresa.IE_emp)
                .Ano.Valor = dtReferencia.Year
                .Mes.Valor = dtReferencia.ToString("MM")
                .DiaFinal.Valor = Date.DaysInMonth(dtReferencia.Year, dtReferencia.Month)
                .DiaInicial.Valor = dtReferencia.ToString("dd")

                .IDLinha.Valor = 96
                .IDColuna.Valor = 1

                .ValorDeclarado.Valor = arquivoDapi.campo93.ValorDeclarado.Valor +
                    arquivoDapi.campo94.ValorDeclarado.Valor

            End With

            Return li

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function MontarCampo97(ByVal empresa As EmpresasInfo, ByVal apuracao As FechaFiscal,
                                  ByVal arquivoDapi As DAPI, ByVal dtReferencia As Date)
        Dim liSaida As New Reg10

        Try
            liSaida = New Reg10

            With liSaida
                .Tipo.Valor = 10
                .IE.Valor = MetodosGerais.ValidaTextoSomenteLetrasNumeros(empresa.IE_emp)
                .Ano.Valor = dtReferencia.Year
                .Mes.Valor = dtReferencia.ToString("MM")
                .DiaFinal.Valor = Date.DaysInMonth(dtReferencia.Year, dtReferencia.Month)
                .DiaInicial.Valor = dtReferencia.ToString("dd")

                .IDLinha.Valor = 97
                .IDColuna.Valor = 1

                If (arquivoDapi.campo91.ValorDeclarado.Valor >
                    arquivoDapi.campo96.ValorDeclarado.Valor) Then

                    .ValorDeclarado.Valor = 0
                Else
                    .ValorDeclarado.Valor = arquivoDapi.campo96.ValorDeclarado.Valor -
                        arquivoDapi.campo91.ValorDeclarado.Valor

                End If
            End With

            Return liSaida

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the type 99 trailer, whose TotalLinhas counts every line of the file. The fixed 15
    ''' covers the header, the thirteen single-value fields and the trailer itself; every Reg10CList
    ''' record is added to that. Example: 40 records give 55. Adding or removing a single-value line
    ''' in FormatarArquivo requires changing the 15.
    ''' </summary>
    Public Function MontarReg99(ByVal empresa As EmpresasInfo, ByVal dtReferencia As Date, ByVal arquivoDapi As DAPI)
        Dim linha99 As New Reg99 : Dim totalLinhas As Long

        Try
            totalLinhas = 15 + arquivoDapi.Reg10CList.Count

            With linha99
                .Tipo.Valor = 99
                .IE.Valor = MetodosGerais.ValidaTextoSomenteLetrasNumeros(empresa.IE_emp)
                .Ano.Valor = dtReferencia.Year
                .Mes.Valor = dtReferencia.ToString("MM")
                .DiaFinal.Valor = Date.DaysInMonth(dtReferencia.Year, dtReferencia.Month)
                .DiaInicial.Valor = dtReferencia.ToString("dd")

                .TotalLinhas.Valor = totalLinhas
            End With

            Return linha99

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Normalises the comma-separated company list for the IN clauses. Each piece is trimmed of
    ''' spaces, single quotes and tabs, parsed as an integer with an optional sign in invariant
    ''' culture, and written back without quotes or padding. Example: "1, '2' ,+3" becomes "1,2,3".
    ''' Any piece that fails to parse, such as the empty piece left by a doubled comma, throws
    ''' ArgumentException naming empresas.
    ''' </summary>
    Private Shared Function ListaEmpresas(ByVal empresas As String) As String
        Dim codigos As New List(Of String)

        For Each item As String In empresas.Split(","c)
            Dim codigo As Integer
            If Not Integer.TryParse(item.Trim(" "c, "'"c, ControlChars.Tab), System.Globalization.NumberStyles.AllowLeadingSign,
                                    System.Globalization.CultureInfo.InvariantCulture, codigo) Then
                Throw New ArgumentException("Lista de empresas inválida.", "empresas")
            End If
            codigos.Add(codigo.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next

        Return String.Join(",", codigos)
    End Function
#Region "IDisposable Support"
    ''' <summary>
    ''' Only records that disposal happened; GerDAPI keeps no resources in fields, so the disposing
    ''' argument changes nothing.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Calls the overridable overload with True, then GC.SuppressFinalize. This is the usual
    ''' pattern that lets a derived class release its own resources in Dispose(Boolean).
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
