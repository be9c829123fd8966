' Builds the DPI fiscal declaration for one or more companies and a reference month, then writes
' it as six tilde-delimited text files chosen through a save dialog. GerarDPI drives the flow.
' MontarQuadroIniciais fills 32 positional initial records, partly from the previous month's
' closing read by ConsultarApuracao. MontarQuadroCFOP takes the entry and exit note totals per
' CFOP, and MontarQuadroAjustes is called once per adjustment type 0 to 3. FormatarArquivo turns
' the DPI object into six strings in a fixed order that the save step indexes by position. Every
' query concatenates empresas straight into an SQL IN list, so callers must pass it already
' formatted as comma-separated values.
Imports System.Runtime.InteropServices

''' <summary>
''' ComClass exposes the public members of this class to COM clients as well as .NET callers.
''' </summary>
<ComClass()> _
Public Class GerDPI
    Implements IDisposable

    ''' <summary>
    ''' Returns Sucesso False with no message when the user cancels the save dialog. It returns True
    ''' with a success message only after all six files are written. Any exception from the queries,
    ''' the formatting or the file writes is rethrown to the caller unchanged.
    ''' </summary>
    Public Function GerarDPI(infoEmpresa As UAU.Repositorio.EmpresasInfo, empresas As String, foneContador As Double, _
                             emailContador As String, _
                             dtReferencia As Date, caixaInicial As Double, caixaFinal As Double, empregadosInicial As Integer, _
                             empregadosFinal As Integer, disponibilidadeZerada As Boolean, beneficioFiscalPROTEGE As Boolean, tipoEscrita As Integer) As UAU.Comp.ResultadoExecucao

        Dim caixaDeDialogo As New UAU.WUI.CaixaDeDialogo.CaixaDeDialogo()
        Dim retorno As New UAU.Comp.ResultadoExecucao()

        Dim listaDPI As List(Of String)
        Dim dadosDPI As DPI
        Dim nomeArquivo As String


        ' Starts as failure so that cancelling the dialog, which skips the If block below, yields
        ' an unsuccessful result.
        retorno.Sucesso = False
        Try
            dadosDPI = New DPI
            dadosDPI.RegIniciaisCList = MontarQuadroIniciais(infoEmpresa, empresas, foneContador, emailContador, dtReferencia, caixaInicial, caixaFinal, empregadosInicial, _
                             empregadosFinal, disponibilidadeZerada, beneficioFiscalPROTEGE, tipoEscrita)

            dadosDPI.RegCFOPList = MontarQuadroCFOP(empresas, dtReferencia)

            ' Each adjustment type goes to a fixed list: 0 is other debits, 1 is credit reversals,
            ' 2 is other credits and 3 is debit reversals. Changing this mapping changes which
            ' file each adjustment lands in.
            For i As Integer = 0 To 3
                Select Case i
                    Case 0
                        dadosDPI.RegOutrosDebitosList = MontarQuadroAjustes(empresas, dtReferencia, i)
                    Case 1
                        dadosDPI.RegEstornoCreditosList = MontarQuadroAjustes(empresas, dtReferencia, i)
                    Case 2
                        dadosDPI.RegOutrosCreditosList = MontarQuadroAjustes(empresas, dtReferencia, i)
                    Case 3
                        dadosDPI.RegEstornoDebitosList = MontarQuadroAjustes(empresas, dtReferencia, i)
                End Select
                Continue For
            Next

            ' The list comes back in the order Iniciais, CFOP, OutrosDebitos, OutrosCreditos,
            ' EstornoDebitos, EstornoCreditos. The index-based writes below depend on exactly that
            ' order.
            listaDPI = FormatarArquivo(dadosDPI)

            caixaDeDialogo.DiretorioInicial = UAU.DAL.BusinessEntity.UauBDPath
            caixaDeDialogo.TituloDialogo = "DPI"
            caixaDeDialogo.TipoArquivo = "Arquivo DPI|*.txt"
            caixaDeDialogo.NomeArquivo = dadosDPI.getNomeArquivo
            caixaDeDialogo.MultiSelect = False
            ' The shared suffix is the month as two digits followed by the four-digit year, so all
            ' six files of one run carry the same MMyyyy.txt ending.
            nomeArquivo = dtReferencia.ToString("MM") & dtReferencia.ToString("yyyy") & ".txt"
            If caixaDeDialogo.SelecionarSalvarArquivo() Then
                ' Each path is ArquivoSalvosCaminho plus a fixed prefix plus the shared suffix,
                ' and every file is written in ISO-8859-1. Reordering FormatarArquivo without
                ' updating these indexes would put content in the wrong file.
                caixaDeDialogo.SalvarArquivo(caixaDeDialogo.ArquivoSalvosCaminho & "ArqIniciais-" & nomeArquivo, listaDPI(0), "ISO-8859-1")
                caixaDeDialogo.SalvarArquivo(caixaDeDialogo.ArquivoSalvosCaminho & "ArqCFOP-" & nomeArquivo, listaDPI(1), "ISO-8859-1")
                caixaDeDialogo.SalvarArquivo(caixaDeDialogo.ArquivoSalvosCaminho & "ArqOutrosDebitos-" & nomeArquivo, listaDPI(2), "ISO-8859-1")
                caixaDeDialogo.SalvarArquivo(caixaDeDialogo.ArquivoSalvosCaminho & "ArqOutrosCreditos-" & nomeArquivo, listaDPI(3), "ISO-8859-1")
                caixaDeDialogo.SalvarArquivo(caixaDeDialogo.ArquivoSalvosCaminho & "ArqEstornoDebitos-" & nomeArquivo, listaDPI(4), "ISO-8859-1")
                caixaDeDialogo.SalvarArquivo(caixaDeDialogo.ArquivoSalvosCaminho & "ArqEstornoCreditos-" & nomeArquivo, listaDPI(5), "ISO-8859-1")
                retorno.Sucesso = True
                retorno.AddMensagem("Arquivo DPI gerado com Sucesso!")
            End If

            GerarDPI = retorno

        Catch ex As Exception
            ' A bare Throw keeps the original stack trace for the caller.
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Sums the six closing columns of FechaApur over every company in the list for the month and
    ''' year of dtReferencia; the day part is ignored. An aggregate without GROUP BY always yields
    ''' one row, even when nothing matches. HAVING COUNT(*) &gt; 0 suppresses that row, so callers
    ''' can test EOF/BOF to detect a missing closing instead of reading NULL sums.
    ''' </summary>
    Public Function ConsultarApuracao(empresas As String, dtReferencia As Date) As UAU.Repositorio.FechaFiscal
        Dim fechaFiscal As New UAU.Repositorio.FechaFiscal()
        Dim sql As String
        Try
            sql = " Select SUM(OutDebDI_fa) As OutDebDI_fa, SUM(EstCreDI_fa) As EstCreDI_fa, "
            sql &= "       SUM(SaldoTrans_fa) As SaldoTrans_fa, SUM(OutCreCI_fa) As OutCreCI_fa,   SUM(EstDebCI_fa) As EstDebCI_fa, SUM(DeducAp_fa) As DeducAp_fa"
            sql &= " FROM FechaApur "
            sql &= " WHERE Empresa_fa In ( " & empresas & " ) "
            sql &= " And month(Mes_fa) =  " & dtReferencia.Month & " And year(Mes_fa) =  " & dtReferencia.Year
            sql &= " HAVING COUNT(*) > 0"

            fechaFiscal.loadDefaultView(sql)

            ConsultarApuracao = fechaFiscal
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Returns one row per adjustment entry, with no aggregation, for the companies and month. Only
    ''' rows whose linked TabTipoDPI type equals tipoAjuste are kept. Adjustments with no matching
    ''' TabTipoDPI row are dropped, because the filter on TipoAjuste_tdpi cannot match NULL.
    ''' </summary>
    Public Function ConsultarTipoApuracaoDPI(empresas As String, dtReferencia As Date, tipoAjuste As Integer) As UAUADODB.Recordset

        Dim infoConsultaGeral_rec As New UAU.Repositorio.InfoUAUConsultaGeral
        Dim sql As New System.Text.StringBuilder
        Dim rs As New UAUADODB.Recordset

        Try

            ' Codigo_tdpi and ValorAjuste_aai are the two columns MontarQuadroAjustes reads. The
            ' other selected columns are not used by the shown code.
            sql.Append("Select TabTipoDPI.Codigo_tdpi, AjusteApuracaoICMS.ValorAjuste_aai, TabTipoDPI.TipoAjuste_tdpi, TabTipoDPI.Descricao_tdpi " & vbCrLf &
                       "FROM AjusteApuracaoICMS  " & vbCrLf &
                       "LEFT JOIN TabTipoDPI " & vbCrLf &
                       "On TabTipoDPI.Num_tdpi = AjusteApuracaoICMS.NumTdpi_aai " & vbCrLf &
                       "WHERE Empresa_aai IN (" & empresas & ")" & vbCrLf &
                       " And month(MesFa_aai) =  " & dtReferencia.Month & " And year(MesFa_aai) =  " & dtReferencia.Year & vbCrLf &
                       "And TabTipoDPI.TipoAjuste_tdpi = " & tipoAjuste)

            Return infoConsultaGeral_rec.LoadSqlRecordset(sql.ToString, Nothing)
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Totals entry-note items per CFOP for the reference month, with the dots stripped from the
    ''' code in the output. TipoNF is a constant 0 that marks these rows as entries. Only notes with
    ''' Status 1, Tipo 0 or 2, and a species other than OU or RE are counted.
    ''' </summary>
    Public Function ConsultarNFEntrada(empresas As String, dtReferencia As Date) As UAU.Repositorio.NotasFiscaisEnt
        Dim notasFiscaisEnt As New UAU.Repositorio.NotasFiscaisEnt
        Try

            Dim consulta As String
            ' ValorContabil per item is products + IPI + freight + insurance + accessory expenses
            ' - discount. ICMS ST is added only when SomaTotNFIcmsSub_nfetp is 1. If any term is
            ' NULL the whole sum is NULL, and COALESCE turns that item into 0 instead of dropping
            ' it.
            consulta =
                "Select 0 As TipoNF, REPLACE(CFOP.CodFiscal_cfop, '.', '') AS CodFiscal_cfop,  " & vbCrLf &
                "	SUM(COALESCE(ValTotProd_infep + ValTotIPI_infep + ValFrete_infep + ValSeguro_infep +  " & vbCrLf &
                "    (Case SomaTotNFIcmsSub_nfetp When 1 Then ValIcmsSub_infep Else 0 End)  " & vbCrLf &
                "    + ValDespAcess_infep - ValDesconto_infep, 0)) As ValorContabil,  " & vbCrLf &
                "	SUM(ValTotBaseICMS_infep) As ValBaseICMS,  " & vbCrLf &
                "	SUM(ValTotICMS_infep) As ValICMSProd, " & vbCrLf &
                "	SUM(ValTotIsenta_infep) As ValIsenta,    " & vbCrLf &
                "	SUM(ValICMSSub_infep) As ValICMSSub,  " & vbCrLf &
                "	SUM(ValTotOutras_infep) As ValOutras  " & vbCrLf &
                "FROM NotasFiscaisEnt  " & vbCrLf &
                "INNER JOIN ItensNotaFiscalEntProduto  " & vbCrLf &
                "    ON NotasFiscaisEnt.Empresa_nfe = ItensNotaFiscalEntProduto.Empresa_infep  " & vbCrLf &
                "   AND NotasFiscaisEnt.Num_nfe = ItensNotaFiscalEntProduto.NumNfe_infep  " & vbCrLf &
                "INNER JOIN CFOP  " & vbCrLf &
                "    ON CFOP.CodFiscal_cfop = ItensNotaFiscalEntProduto.CFOP_infep  " & vbCrLf &
                "INNER JOIN NotaFiscalEntTotalProduto  " & vbCrLf &
                "    ON NotaFiscalEntTotalProduto.Empresa_nfetp = NotasFiscaisEnt.Empresa_nfe  " & vbCrLf &
                "   AND NotaFiscalEntTotalProduto.NumNfe_nfetp = NotasFiscaisEnt.Num_nfe  " & vbCrLf &
                "WHERE EmpresaEscr_nfe In (" & empresas & ")   " & vbCrLf &
                "   AND CONVERT(DATETIME, CONVERT(VARCHAR, DataSaiEnt_nfe, 101), 101) BETWEEN '" & dtReferencia.ToString("yyyyMM") & "01'" & vbCrLf &
                "   AND '" & dtReferencia.ToString("yyyyMM") & DateTime.DaysInMonth(dtReferencia.Year, dtReferencia.Month) & "'" & vbCrLf &
                "   AND Especie_nfe NOT IN ('OU','RE')  " & vbCrLf &
                "   AND Tipo_nfe IN(0,2)  " & vbCrLf &
                "   AND Status_nfe = 1  " & vbCrLf &
                "GROUP BY CFOP.CodFiscal_cfop"

            ' The date filter strips the time through style 101 and compares against the first and
            ' last day of the month. For a 30-day month the upper bound is yyyyMM30, so notes from
            ' any hour of the last day are included.
            notasFiscaisEnt.loadDefaultView(consulta)

            Return notasFiscaisEnt

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Mirrors the entry query for exit notes: TipoNF is 1, the ICMS total is named ValICMSDeb, and
    ''' there is no ICMS ST column. Only notes with Status 0, Tipo 0 or 2 and NumNfAux_nf different
    ''' from '0' are counted. It returns a raw recordset, so MontarQuadroCFOP reads it through
    ''' Fields rather than GetColumn.
    ''' </summary>
    Public Function ConsultarNFSaida(empresas As String, dtReferencia As Date) As UAUADODB.Recordset
        Dim sqlNFSaida As New System.Text.StringBuilder
        Dim rs As New UAUADODB.Recordset
        Dim notasFiscais_rec As New UAU.Repositorio.NotasFiscais

        Try

            sqlNFSaida.Append("SELECT 1 AS TipoNF, REPLACE(CFOP.CodFiscal_cfop, '.', '') AS CodFiscal_cfop, " & vbCrLf &
            "	SUM(COALESCE(ValTotProd_infp + ValTotIPI_infp + ValFrete_infp + ValSeguro_infp +  " & vbCrLf &
            "   (CASE SomaTotNFIcmsSub_nftp WHEN 1 THEN ValIcmsSub_infp ELSE 0 END)  " & vbCrLf &
            "    + ValDespAcess_infp - ValDesconto_infp, 0)) AS ValorContabil,  " & vbCrLf &
            "	SUM(ValTotBaseICMS_infp) AS ValBaseICMS,  " & vbCrLf &
            "	SUM(ValTotICMS_infp) AS ValICMSDeb,   " & vbCrLf &
            "	SUM(ValTotIsenta_infp) AS ValIsenta,   " & vbCrLf &
            "	SUM(ValTotOutras_infp) AS ValOutras  " & vbCrLf &
            "FROM NotasFiscais  " & vbCrLf &
            "INNER JOIN ItensNotaFiscalProduto  " & vbCrLf &
            "   ON NotasFiscais.Empresa_nf = ItensNotaFiscalProduto.Empresa_infp  " & vbCrLf &
            "   AND NotasFiscais.Num_nf = ItensNotaFiscalProduto.NumNf_infp  " & vbCrLf &
            "INNER JOIN CFOP  " & vbCrLf &
            "	ON CFOP.CodFiscal_cfop = ItensNotaFiscalProduto.Cfop_infp  " & vbCrLf &
            "INNER JOIN NotaFiscalTotalProduto  " & vbCrLf &
            "   ON NotaFiscalTotalProduto.Empresa_nftp = NotasFiscais.Empresa_nf  " & vbCrLf &
            "   AND NotaFiscalTotalProduto.NumNf_nftp = NotasFiscais.Num_nf  " & vbCrLf &
            "WHERE EmpresaEscr_nf IN (" & empresas & ")   " & vbCrLf &
            "   AND CONVERT(DATETIME, CONVERT(VARCHAR, DataSaiEnt_nf, 101), 101) BETWEEN '" & dtReferencia.ToString("yyyyMM") & "01'" & vbCrLf &
            "   AND '" & dtReferencia.ToString("yyyyMM") & DateTime.DaysInMonth(dtReferencia.Year, dtReferencia.Month) & "'" & vbCrLf &
            "   AND Tipo_nf IN(0, 2)  " & vbCrLf &
            "   AND NumNfAux_nf <> '0'  " & vbCrLf &
            "   AND Status_nf = 0  " & vbCrLf &
            "GROUP BY CFOP.CodFiscal_cfop")

            Return notasFiscais_rec.LoadSqlRecordset(sqlNFSaida.ToString, Nothing)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Produces exactly 32 records in positional order, with list index 0 holding position 1. Only
    ''' the positions handled below carry data, and every other position is set to 0.
    ''' </summary>
    Public Function MontarQuadroIniciais(infoEmpresa As UAU.Repositorio.EmpresasInfo, empresas As String, foneContador As Double, _
                                         emailContador As String, dtReferencia As Date, _
                                         caixaInicial As Double, caixaFinal As Double, empregadosInicial As Integer, _
                                         empregadosFinal As Integer, disponibilidadeZerada As Boolean, beneficioFiscalPROTEGE As Boolean, tipoEscrita As Integer) As List(Of RegIniciais)

        Dim regIniciaisList As New List(Of RegIniciais)
        Dim registroIniciais As New RegIniciais
        Dim fechaFiscal As New UAU.Repositorio.FechaFiscal
        Dim mesAnterior As Date

        ' AddMonths handles the year boundary, so a January reference reads the December closing
        ' of the prior year.
        mesAnterior = dtReferencia.AddMonths(-1)
        fechaFiscal = ConsultarApuracao(empresas, mesAnterior)

        Try

            For i As Integer = 1 To 32
                registroIniciais = New RegIniciais
                ' EOF and BOF both false means the closing query returned its single row. With no
                ' closing, position 1 falls through to the Else branch and becomes 0.
                If i = 1 And Not fechaFiscal.DefaultView.EOF And Not fechaFiscal.DefaultView.BOF Then
                    ' This runs the closing query a second time and reads SaldoTrans_fa from the
                    ' new result, which is the carried-over balance of the previous month.
                    registroIniciais.Valor.Valor = ConsultarApuracao(empresas, mesAnterior).DefaultView.Fields("SaldoTrans_fa").Value
                ElseIf i = 10 Then
                    registroIniciais.Valor.Valor = CDbl(caixaInicial)  'Caixa inicial do contador
                ElseIf i = 11 Then
                    registroIniciais.Valor.Valor = CDbl(caixaFinal)    'Caixa final do contador
                ElseIf i = 12 Then
                    registroIniciais.Valor.Valor = CInt(empregadosInicial) '- contador
                ElseIf i = 13 Then
                    registroIniciais.Valor.Valor = CInt(empregadosFinal) '- contador
                ElseIf i = 14 Then
                    ' The boolean is written as a code: True becomes 1 and False becomes 2.
                    ' Position 28 uses the same encoding.
                    registroIniciais.Valor.Valor = IIf(disponibilidadeZerada, 1, 2)
                ElseIf i = 24 Then 'Informar Tipo de escrita
                    registroIniciais.Valor.Valor = CInt(tipoEscrita) '1- Periodica, 2- definitiva
                ElseIf i = 26 Then
                    registroIniciais.Valor.Valor = CStr(infoEmpresa.Email_emp)
                ElseIf i = 27 Then
                    ' Area code and phone are joined as text with no separator, for example area
                    ' code 11 and phone 12345678 give 1112345678.
                    registroIniciais.Valor.Valor = CStr(infoEmpresa.DDDFone_Emp & infoEmpresa.Fone_emp)
                ElseIf i = 28 Then
                    registroIniciais.Valor.Valor = IIf(beneficioFiscalPROTEGE, 1, 2)
                ElseIf i = 31 Then
                    registroIniciais.Valor.Valor = CDbl(foneContador)
                ElseIf i = 32 Then
                    registroIniciais.Valor.Valor = CStr(emailContador)
                Else
                    registroIniciais.Valor.Valor = 0
                End If
                regIniciaisList.Add(registroIniciais)
            Next

            MontarQuadroIniciais = regIniciaisList

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The return type is undeclared, so the List(Of RegCFOP) travels as Object until GerarDPI
    ''' assigns it. All entry groups come first, followed by all exit groups, with no merging
    ''' between them. NaoTributadas is always 0, and SubTributaria is 0 for every exit row.
    ''' </summary>
    Public Function MontarQuadroCFOP(empresas As String, dtReferencia As Date)
        Dim regCFOPList As New List(Of RegCFOP)
        Dim registroCFOP, registroCFOP1 As RegCFOP
        Dim nfEntrada As New UAU.Repositorio.NotasFiscaisEnt
        Dim nfSaida As New UAUADODB.Recordset

        Try
            nfEntrada = ConsultarNFEntrada(empresas, dtReferencia)
            ' EOF and BOF both true means the query returned no rows, so no entry records are
            ' added.
            If Not nfEntrada.DefaultView.EOF And Not nfEntrada.DefaultView.BOF Then
                While Not nfEntrada.DefaultView.EOF
                    registroCFOP = New RegCFOP
                    With registroCFOP
                        ' GetColumn reads the current row of the repository's DefaultView, and
                        ' MoveNext below advances that same cursor.
                        .CFOP.Valor = nfEntrada.GetColumn("CodFiscal_cfop")
                        .ValorContabil.Valor = nfEntrada.GetColumn("ValorContabil")
                        .BaseCalculo.Valor = nfEntrada.GetColumn("ValBaseICMS")
                        .ImpostoDebCre.Valor = nfEntrada.GetColumn("ValICMSProd")
                        .Isentas.Valor = nfEntrada.GetColumn("ValIsenta")
                        .NaoTributadas.Valor = 0
                        .SubTributaria.Valor = nfEntrada.GetColumn("ValICMSSub")
                        .Outras.Valor = nfEntrada.GetColumn("ValOutras")
                    End With
                    regCFOPList.Add(registroCFOP)
                    nfEntrada.MoveNext()
                End While
            End If

            nfSaida = ConsultarNFSaida(empresas, dtReferencia)
            ' The same empty-result test as for entries. With no exit notes, only entry rows are
            ' returned.
            If Not nfSaida.EOF And Not nfSaida.BOF Then
                While Not nfSaida.EOF
                    registroCFOP1 = New RegCFOP
                    With registroCFOP1
                        .CFOP.Valor = nfSaida.Fields("CodFiscal_cfop").Value
                        .ValorContabil.Valor = nfSaida.Fields("ValorContabil").Value
                        .BaseCalculo.Valor = nfSaida.Fields("ValBaseICMS").Value
                        .ImpostoDebCre.Valor = nfSaida.Fields("ValICMSDeb").Value
                        .Isentas.Valor = nfSaida.Fields("ValIsenta").Value
                        .NaoTributadas.Valor = 0
                        .SubTributaria.Valor = 0
                        .Outras.Valor = nfSaida.Fields("ValOutras").Value
                    End With
                    regCFOPList.Add(registroCFOP1)
                    nfSaida.MoveNext()
                End While
            End If


            MontarQuadroCFOP = regCFOPList

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The query runs before the Try, and any exception propagates the same way. Each row becomes
    ''' one RegAjuste holding the type code and the adjustment value. The result is an empty list
    ''' when the month has no adjustments of this type, and that empty list later produces an empty
    ''' file.
    ''' </summary>
    Public Function MontarQuadroAjustes(empresas As String, dtReferencia As Date, tipoAjuste As Integer) As List(Of RegAjuste)
        Dim regAjusteList As New List(Of RegAjuste)
        Dim registroAjuste As RegAjuste
        Dim ajustesICMS As New UAUADODB.Recordset
        ajustesICMS = ConsultarTipoApuracaoDPI(empresas, dtReferencia, tipoAjuste)
        Try
            If Not ajustesICMS.EOF And Not ajustesICMS.BOF Then
                While Not ajustesICMS.EOF
                    registroAjuste = New RegAjuste
                    With registroAjuste
                        .Codigo.Valor = ajustesICMS.Fields("Codigo_tdpi").Value
                        .Valor.Valor = ajustesICMS.Fields("ValorAjuste_aai").Value
                    End With
                    regAjusteList.Add(registroAjuste)
                    ajustesICMS.MoveNext()
                End While
            End If
            MontarQuadroAjustes = regAjusteList
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Renders each record list as one string in which every record is a line, every field is
    ''' trimmed and followed by "~", and every line ends in CRLF. For example, a RegAjuste with code
    ''' "A1" and value 15.5 becomes "A1~15.5~" plus CRLF. Numbers become text through VB's implicit
    ''' conversion, so the decimal separator follows the current culture.
    ''' </summary>
    Private Function FormatarArquivo(arquivoDPI As DPI) As List(Of String)
        Dim listaArq As New List(Of String)
        Dim linhaArqIniciais As String = ""
        Dim linhaArqCFOP As String = ""
        Dim linhaArqOutrosDebitos As String = ""
        Dim linhaArqOutrosCreditos As String = ""
        Dim linhaArqEstornoDebitos As String = ""
        Dim linhaArqEstornoCreditos As String = ""

        Try
            ' Initial records are rendered through DPI.getLinha rather than from Valor directly.
            ' Each returned line gets the trailing "~" and CRLF here.
            For Each itemIniciais As RegIniciais In arquivoDPI.RegIniciaisCList
                linhaArqIniciais += Trim(arquivoDPI.getLinha(itemIniciais)) & "~" & vbCrLf
            Next
            ' This Add order fixes the indexes 0 to 5 that GerarDPI uses to pick each file's
            ' content.
            listaArq.Add(linhaArqIniciais)

            ' The eight CFOP fields are written in this order, one line per CFOP group, keeping
            ' the entries-then-exits order built by MontarQuadroCFOP.
            For Each itemCFOP As RegCFOP In arquivoDPI.RegCFOPList
                linhaArqCFOP += Trim(itemCFOP.CFOP.Valor) & "~"
                linhaArqCFOP += Trim(itemCFOP.ValorContabil.Valor) & "~"
                linhaArqCFOP += Trim(itemCFOP.BaseCalculo.Valor) & "~"
                linhaArqCFOP += Trim(itemCFOP.ImpostoDebCre.Valor) & "~"
                linhaArqCFOP += Trim(itemCFOP.Isentas.Valor) & "~"
                linhaArqCFOP += Trim(itemCFOP.NaoTributadas.Valor) & "~"
                linhaArqCFOP += Trim(itemCFOP.SubTributaria.Valor) & "~"
                linhaArqCFOP += Trim(itemCFOP.Outras.Valor) & "~" & vbCrLf
            Next
            listaArq.Add(linhaArqCFOP)

            For Each regOutrosDebitos As RegAjuste In arquivoDPI.RegOutrosDebitosList
                linhaArqOutrosDebitos += Trim(regOutrosDebitos.Codigo.Valor) & "~"
                linhaArqOutrosDebitos += Trim(regOutrosDebitos.Valor.Valor) & "~" & vbCrLf
            Next
            listaArq.Add(linhaArqOutrosDebitos)

            For Each regOutrosCreditos As RegAjuste In arquivoDPI.RegOutrosCreditosList
                linhaArqOutrosCreditos += Trim(regOutrosCreditos.Codigo.Valor) & "~"
                linhaArqOutrosCreditos += Trim(regOutrosCreditos.Valor.Valor) & "~" & vbCrLf
            Next
            listaArq.Add(linhaArqOutrosCreditos)

            For Each regEstornoDebitos As RegAjuste In arquivoDPI.RegEstornoDebitosList
                linhaArqEstornoDebitos += Trim(regEstornoDebitos.Codigo.Valor) & "~"
                linhaArqEstornoDebitos += Trim(regEstornoDebitos.Valor.Valor) & "~" & vbCrLf
            Next
            listaArq.Add(linhaArqEstornoDebitos)

            For Each regEstornoCreditos As RegAjuste In arquivoDPI.RegEstornoCreditosList
                linhaArqEstornoCreditos += Trim(regEstornoCreditos.Codigo.Valor) & "~"
                linhaArqEstornoCreditos += Trim(regEstornoCreditos.Valor.Valor) & "~" & vbCrLf
            Next
            listaArq.Add(linhaArqEstornoCreditos)


            FormatarArquivo = listaArq

        Catch ex As Exception
            Throw
        End Try
    End Function

    ' To detect redundant calls
    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The class holds no resources of its own, so the only effect of disposing is setting the
        ' flag.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' Tells the garbage collector not to run a finalizer for this object once Dispose has been
        ' called.
        GC.SuppressFinalize(Me)
    End Sub

End Class
