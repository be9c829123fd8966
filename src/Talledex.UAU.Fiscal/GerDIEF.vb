' Builds the DIEF ICMS declaration text files for Ceará and Pará from a company's fiscal data and
' hands each text to a save dialog. The Ceará path checks the accountant, city and phone, then
' builds the records in a fixed order: EMP, CTD, one DOC per interstate entry note and CFOP (each
' with its PAR and TOT records), the OCR/ODB/DED records from the monthly closure sums, and a FIM
' record that counts all lines written before it. The Pará path checks the accountant and
' municipality, reads the closures for the current and previous months and the entry and outgoing
' notes grouped by CFOP, then builds the contributor record, the per-CFOP book records, the DAI
' debits and the CAI credits, and finally the apuração computed from those two. The query helpers
' share FiltrarCodigosEmpresas to turn the company list into an SQL IN list and RetornaValores to
' read nullable numeric fields. Each record object exposes fields set through .Valor, and the
' container's getLinha turns a record into one text line.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports UAUADODB

''' <summary>
''' ComClass exposes the public members (GerarArquivoCeara, GerarArquivoPara and Dispose) to COM
''' clients through a generated class interface; the private helpers are not part of that interface.
''' </summary>
<ComClass()> _
Public Class GerDIEF
    Implements System.IDisposable

    ''' <summary>
    ''' Records that Dispose(Boolean) has already run for this instance.
    ''' </summary>
    Private disposedValue As Boolean

    ''' <summary>
    ''' Metodo responsavel por gerar o arquivo em formato Texta  e passa-lo ao
    ''' componente de SalvarComo
    ''' </summary>
    ''' <param name="empresa">Objeto Empresa para a extração</param>
    ''' <param name="periodicidadeMensal">E Mensal true, Anual false</param>
    ''' <param name="dataReferencia">Data de Referência, Simpre sera montado ao limite meses</param>
    ''' <param name="empresas">Lista de empresas separadas por ,</param>
    ''' <param name="retificacao">Se for retificação true</param>
    ''' <param name="codigoTransmissor">Codigo Do Responsavel</param>
    ''' <param name="codigoContador">Codigo de pessoas do contador</param>
    Public Function GerarArquivoCeara(ByVal empresa As EmpresasInfo, ByVal periodicidadeMensal As Boolean, ByVal dataReferencia As Date,
                                      ByVal empresas As String, ByVal retificacao As Boolean, ByVal codigoTransmissor As String, codigoContador As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim arquivoTexto As String
        Dim guiExportação As New WUI.CaixaDeDialogo.CaixaDeDialogo
        Dim dataFim As Date
        Dim repContador As New Repositorio.Pessoas
        Dim repTelefone As New Repositorio.PesTel
        Dim cGerPessoas As New GerPessoas

        ' Every early exit below returns with Sucesso False and a single message. Only a confirmed
        ' save sets it to True, so a cancelled save dialog returns False with no message at all.
        resultado.Sucesso = False

        Try
            Dim arquivoDIEF As New DIEFRecolhimentoNormal_CE
            ' The end date is one period after dataReferencia minus one day. A reference on the
            ' 1st of a month gives the last day of that month for a monthly run, and 1 January
            ' gives 31 December for an annual run. A reference on the 15th gives the 14th of the
            ' next month, so the note window always starts exactly at dataReferencia.
            If periodicidadeMensal Then
                dataFim = dataReferencia.AddMonths(1).AddDays(-1)
            Else
                dataFim = dataReferencia.AddYears(1).AddDays(-1)
            End If
            arquivoTexto = ""

            ' EMP works out its own DFin from the month or year of dataReferencia. It matches
            ' dataFim only when dataReferencia is the first day of the month for a monthly run, or
            ' 1 January for an annual run.
            arquivoDIEF.regEMP = Me.MontarRegEmpCE(empresa, periodicidadeMensal, dataReferencia, empresas, retificacao, codigoTransmissor)

            ' The accountant is looked up by person code. An empty result stops generation before
            ' any note is read, so no file is ever produced without a CTD record.
            repContador = cGerPessoas.ConsultarContadorPorPessoa(codigoContador)

            If repContador.RowCount = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("Falha na geração do arquivo pois o contador da empresa " & empresa.Codigo_emp & " - " & empresa.Desc_emp & " não foi localizado!")
                Return resultado
            End If

            Dim repCidade As New Repositorio.Cidades

            ' A null or zero city number is rejected. Otherwise the city is loaded by primary key,
            ' and MontarRegCTDCE still handles that load returning no row by writing municipality
            ' 0 and an empty UF.
            If repContador.IsColumnNull("NumCid_pend") OrElse repContador.GetColumn("NumCid_pend") = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("Falha na geração do arquivo pois não foi informada a cidade do contador!")
                Return resultado
            Else
                repCidade.LoadByPrimaryKey(repContador.GetColumn("NumCid_pend"))
            End If

            ' At least one telephone row is required because the CTD phone and fax fields are both
            ' built from this result's current row.
            repTelefone = cGerPessoas.ConsultarTelefonePesPorChave(codigoContador)

            If repTelefone.RowCount = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("Falha na geração do arquivo pois não foi informado o DDD do telefone do contador!")
                Return resultado
            End If

            arquivoDIEF.regCTD = Me.MontarRegCTDCE(repContador, repCidade, repTelefone)
            Dim repNotasFiscaisEnt As Repositorio.NotasFiscaisEnt
            Dim repNotasFiscais As New Repositorio.NotasFiscais
            Dim repApuracao As Repositorio.FechaFiscal

            ' Both queries receive the raw comma-separated company list and normalise it
            ' themselves. Notes are filtered by the dataReferencia–dataFim window, but the closure
            ' sums use only the month and year of dataReferencia, so an annual run still reads a
            ' single month's closure.
            repNotasFiscaisEnt = ConsultarNotasInterestaduaisDeEntradaPorEmpresas(empresas, dataReferencia, dataFim)
            repApuracao = ConsultarApuracaoPorEmpresas(empresas, dataReferencia, EstadoApuracao.Ceara)

            ' DOC, OCR, ODB and DED must all be assigned before MontarRegFIMCE runs, because the
            ' FIM line count is derived from these records. FormatarArquivo then writes them in
            ' the same order.
            arquivoDIEF.RegDOCList = MontarRegDOCCE(repNotasFiscaisEnt, empresas, dataReferencia, dataFim)
            arquivoDIEF.RegOCR = MontarRegOCRCE(repApuracao)
            arquivoDIEF.RegODB = MontarRegODBCE(repApuracao)
            arquivoDIEF.RegDED = MontarRegDEDCE(repApuracao)
            arquivoDIEF.regFIM = MontarRegFIMCE(arquivoDIEF)

            arquivoTexto = FormatarArquivo(arquivoDIEF)

            ' The dialog opens in the database path, lists only .txt files and suggests the name
            ' supplied by the record container.
            guiExportação.DiretorioInicial = DAL.BusinessEntity.UauBDPath
            guiExportação.TituloDialogo = "DIEF Ceará"
            guiExportação.TipoArquivo = "Arquivo DIEF|*.txt"
            guiExportação.NomeArquivo = arquivoDIEF.getNomeArquivo

            guiExportação.MultiSelect = False
            ' Only the first saved path is used, since MultiSelect is turned off just above. The
            ' text is written as ISO-8859-1, a single-byte encoding that covers the accented Latin
            ' letters in names and messages.
            If guiExportação.SelecionarSalvarArquivo() Then
                guiExportação.SalvarArquivo(guiExportação.ArquivosSalvos(0), arquivoTexto, "ISO-8859-1")
                resultado.Sucesso = True
                resultado.AddMensagem("Arquivo DIEF gerado com Sucesso!")
            End If

            Return resultado

        Catch ex As Exception
            ' One specific HResult is rethrown as ExceptionValidacaoUAU with the same message, so
            ' callers see it as a validation failure. Every other exception goes up unchanged
            ' through Throw, which keeps the original stack trace.
            If ex.HResult = -2147024864 Then
                Throw New ExceptionValidacaoUAU(ex.Message)
            End If
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lines are joined with CRLF, and the FIM line comes last with no trailing line break. Each
    ''' DOC line is followed by its PAR lines and then its TOT line. These inclusion rules must stay
    ''' identical to the counting in MontarRegFIMCE, or the FIM total will not match the file.
    ''' </summary>
    Private Function FormatarArquivo(arquivoDief As DIEFRecolhimentoNormal_CE) As String
        Dim textoDoc As String
        Try

            textoDoc = arquivoDief.getLinha(arquivoDief.regEMP) & vbCrLf

            textoDoc &= arquivoDief.getLinha(arquivoDief.regCTD) & vbCrLf

            For Each itemDocumento In arquivoDief.RegDOCList
                textoDoc &= arquivoDief.getLinha(itemDocumento) & vbCrLf
                For Each participante In itemDocumento.ListaRegPAR
                    textoDoc &= arquivoDief.getLinha(participante) & vbCrLf
                Next
                ' TOT is written for every DOC, even when no totals row was found, so each
                ' document always adds exactly its PAR count plus 2 lines.
                textoDoc &= arquivoDief.getLinha(itemDocumento.rgTOT) & vbCrLf
            Next
            ' Val reads the leading numeric part of the value's text. A zero, negative or
            ' non-numeric value therefore leaves out the OCR line, and the same rule applies to
            ' ODB and DED below.
            If Val(arquivoDief.RegOCR.Cred.Valor) > 0 Then
                textoDoc &= arquivoDief.getLinha(arquivoDief.RegOCR) & vbCrLf
            End If

            If Val(arquivoDief.RegODB.Debi.Valor) > 0 Then
                textoDoc &= arquivoDief.getLinha(arquivoDief.RegODB) & vbCrLf
            End If

            If Val(arquivoDief.RegDED.Dedu.Valor) > 0 Then
                textoDoc &= arquivoDief.getLinha(arquivoDief.RegDED) & vbCrLf
            End If

            textoDoc &= arquivoDief.getLinha(arquivoDief.regFIM)

            Return textoDoc

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function MontarRegEmpCE(ByVal empresa As EmpresasInfo, ByVal periodicidadeMensal As Boolean, ByVal dataReferencia As Date, ByVal empresas As String,
                                    ByVal retificacao As Boolean, ByVal codigoTransmissor As String) As RegEMP
        Dim registroEMP As New RegEMP

        Try

            With registroEMP
                .Tipo.Valor = "EMP"
                ' The state registration keeps only its digits once dots, commas and hyphens are
                ' removed, so "12.345.678-9" becomes "123456789".
                .IE.Valor = empresa.IE_emp.Replace(".", "").Replace(",", "").Replace("-", "")
                .Raza.Valor = empresa.Desc_emp
                .Regi.Valor = 6 'Código do Regime Periódico de Apuração do ICMS
                ' DIni is dataReferencia exactly as received; nothing here moves it to the first
                ' day of the month.
                .DIni.Valor = dataReferencia
                If periodicidadeMensal Then
                    ' Monthly ends on the last day of the reference month; annual ends on 31
                    ' December of dataReferencia's year.
                    .DFin.Valor = New Date(dataReferencia.Year, dataReferencia.Month, Date.DaysInMonth(dataReferencia.Year, dataReferencia.Month))
                Else
                    .DFin.Valor = New Date(dataReferencia.Year, 12, 31)
                End If

                'Ocorrências;

                .Dief.Valor = 1

                ' Finalidade is 2 for a rectifying declaration and 1 for a normal one.
                If retificacao Then
                    .Fina.Valor = 2
                Else
                    .Fina.Valor = 1
                End If

                .Mtvo.Valor = 1

                ' Only IpiIsenta_emp equal to 1 gives "N"; every other value, including 0, gives
                ' "S".
                If empresa.IpiIsenta_emp = 1 Then
                    .EIpi.Valor = "N"
                Else
                    .EIpi.Valor = "S"
                End If

                .ESub.Valor = "N"
                .Fdi.Valor = "N"
                .Pfdi.Valor = ""
                .Vfdi.Valor = ""
                ' The transmitter code is copied without any formatting, so callers must pass it
                ' already in the layout's form.
                .Tran.Valor = codigoTransmissor
                .Emai.Valor = empresa.Email_emp
                .Vers.Valor = "600"

            End With
            Return registroEMP
        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function MontarRegCTDCE(ByVal Contador As Repositorio.Pessoas, ByVal cidade As Repositorio.Cidades, ByVal telefone As Repositorio.PesTel) As RegCTD
        Dim registroCTD As New RegCTD
        Try

            With registroCTD
                .Tipo.Valor = "CTD"
                ' The CPF loses its dots and hyphen, so "111.222.333-44" becomes "11122233344".
                .Id.Valor = Contador.Cpf_pes.Replace(".", "").Replace("-", "")
                .TpId.Valor = 3
                .Nome.Valor = Contador.Nome_pes
                ' Registro_Doc and the *_pend address fields are read by column name from the
                ' accountant lookup, so that lookup must return these columns alongside the person
                ' fields.
                .CRC.Valor = Contador.GetColumn("Registro_Doc")
                .Logr.Valor = Contador.GetColumn("Endereco_pend")
                .Nume.Valor = ""
                .Comp.Valor = Contador.GetColumn("ComplEndereco_pend")
                .Bair.Valor = Contador.GetColumn("Bairro_pend")
                .CEP.Valor = Contador.GetColumn("CEP_pend")
                If cidade.RowCount > 0 Then
                    ' The municipality keeps at most the last five characters of the IBGE code, so
                    ' a seven-character code "1234567" becomes "34567"; shorter codes pass through
                    ' unchanged.
                    If cidade.CodIBGE_cid.Length > 5 Then
                        .Muni.Valor = Right(cidade.CodIBGE_cid, 5)
                    Else
                        .Muni.Valor = cidade.CodIBGE_cid
                    End If
                    .UF.Valor = cidade.DescUF_cid
                Else
                    .Muni.Valor = 0
                    .UF.Valor = ""
                End If

                .Emai.Valor = Contador.Email_pes
                ' Phone and fax get the same value: the DDD left-padded with zeros to three
                ' characters, then an underscore, then the number. For example, DDD "85" and
                ' number "5550000" give "085_5550000".
                .Fone.Valor = telefone.Ddd_tel.PadLeft(3, "0"c) & "_" & telefone.Fone_tel
                .Fax.Valor = telefone.Ddd_tel.PadLeft(3, "0"c) & "_" & telefone.Fone_tel

            End With
            Return registroCTD
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reads the note recordset from its current position to EOF and creates one DOC per row. Each
    ''' row is one note and CFOP pair, so a note whose items fall under two CFOPs yields two DOCs.
    ''' Each DOC runs two more queries, one for its participant and one for its totals under that
    ''' CFOP.
    ''' </summary>
    Private Function MontarRegDOCCE(ByVal documentos As Repositorio.NotasFiscaisEnt, ByVal empresas As String, ByVal dataInicio As Date, ByVal dataFim As Date) _
        As List(Of RegDOC)
        Dim registroDOC As New RegDOC
        Dim listaRegDoc As New List(Of RegDOC)

        Dim repParticipantes As New Repositorio.Pessoas
        Dim repTotais As New Repositorio.NotasFiscaisEnt

        Try

            While Not documentos.DefaultView.EOF

                ' A new RegDOC is needed on every row; reusing the object would make every list
                ' entry refer to the same record.
                registroDOC = New RegDOC

                With registroDOC

                    .Tipo.Valor = "DOC"
                    .Oper.Valor = documentos.GetColumn("TipoOperacao_nfe")
                    .Mode.Valor = documentos.GetColumn("CodModelo_mnf")
                    .Seri.Valor = documentos.Serie_nfe
                    .Subs.Valor = ""
                    ' Right keeps the last ten characters, so a twelve-digit number loses its
                    ' first two. The initial and final numbers are equal because the query groups
                    ' by NumNfAux_nfe.
                    .NumI.Valor = Right(documentos.GetColumn("numeroInicial"), 10)
                    .NumF.Valor = Right(documentos.GetColumn("numeroFinal"), 10)
                    ' The CFOP loses its dots, so "2.102" becomes "2102".
                    .CFOP.Valor = CStr(documentos.GetColumn("CFOP")).Replace(".", "")
                    .DEmi.Valor = documentos.DataEmis_nfe
                    .DOpe.Valor = documentos.DataSaiEnt_nfe
                    .Fret.Valor = ""

                    .AIDF.Valor = 0
                    .Disp.Valor = 0
                    .NInD.Valor = 0
                    .NFiD.Valor = 0

                    repParticipantes = ConsultarParticipanteNF(documentos.GetColumn("Empresa_nfe"), documentos.GetColumn("Num_nfe"))
                    .ListaRegPAR = MontarRegPARCE(repParticipantes)

                    ' The totals query gets the CFOP exactly as the notes query returned it, not
                    ' the dot-stripped value stored in the DOC field.
                    repTotais = ConsultarTotaisPorCFOP(documentos.GetColumn("Empresa_nfe"), documentos.GetColumn("Num_nfe"), documentos.GetColumn("CFOP").ToString())
                    .rgTOT = MontarRegTOTCE(repTotais)

                    listaRegDoc.Add(registroDOC)
                    ' MoveNext runs after the Add. Without it the loop would never reach EOF and
                    ' would keep adding the same row.
                    documentos.MoveNext()
                End With

            End While

            Return listaRegDoc

        Catch ex As Exception
            Throw
        End Try


    End Function
    ''' <summary>
    ''' Returns the person linked to the note through CodPes_nfe, together with that person's
    ''' principal address (Tipo_pend = 0). The LEFT JOIN keeps the person even with no principal
    ''' address, leaving UF_pend null. If there are several principal address rows, the query
    ''' returns several rows and so several PAR lines. Both keys are written into the SQL as
    ''' numbers.
    ''' </summary>
    Private Function ConsultarParticipanteNF(ByVal Empresa_nfe As Long, ByVal Num_nfe As Integer) As Repositorio.Pessoas

        Try

            Dim rpTemp As New Repositorio.Pessoas
            Dim sql As New System.Text.StringBuilder

            sql.AppendLine("SELECT Pessoas.nome_pes, Pessoas.cpf_pes, PesEndereco.UF_pend ")
            sql.AppendLine("FROM NotasFiscaisEnt")
            sql.AppendLine("INNER JOIN Pessoas ")
            sql.AppendLine("    ON  NotasFiscaisEnt.CodPes_nfe = Pessoas.cod_pes ")
            sql.AppendLine("LEFT JOIN PesEndereco ")
            sql.AppendLine("    ON PesEndereco.CodPes_pend = Pessoas.cod_pes ")
            sql.AppendLine("    AND Tipo_pend = 0 /* Principal */ ")
            sql.AppendFormat("WHERE Empresa_nfe = {0} ", Empresa_nfe).AppendLine()
            sql.AppendFormat("    AND Num_nfe = {0} ", Num_nfe)

            rpTemp.loadDefaultView(sql.ToString())

            Return rpTemp

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sums the closure columns across all listed companies for the month and year of dataInicio;
    ''' the day is ignored. Because it is an aggregate with no GROUP BY, it returns exactly one row
    ''' even when nothing matches, with NULL sums that the callers turn into 0. The estado value (8
    ''' or 11) is compared to TipoApur_fa as a quoted string.
    ''' </summary>
    Private Function ConsultarApuracaoPorEmpresas(ByVal empresas As String, ByVal dataInicio As Date, ByVal estado As EstadoApuracao) As Repositorio.FechaFiscal
        Try
            Dim repApuracao As New Repositorio.FechaFiscal
            Dim sql As New Text.StringBuilder
            empresas = FiltrarCodigosEmpresas(empresas)
            sql.AppendLine("SELECT SUM(OutDebDI_fa) AS OutDebDI_fa, SUM(EstCreDI_fa) AS EstCreDI_fa, ")
            sql.AppendLine("	SUM(SaldoTrans_fa) AS SaldoTrans_fa, SUM(OutCreCI_fa) AS OutCreCI_fa,   SUM(EstDebCI_fa) AS EstDebCI_fa, SUM(DeducAp_fa) AS DeducAp_fa ")
            sql.AppendLine("FROM FechaApur ")
            sql.AppendFormat("WHERE Empresa_fa IN ( {0} ) ", empresas).AppendLine()
            sql.AppendFormat("	And MONTH(Mes_fa) =  {0} And YEAR(Mes_fa) = {1} ", dataInicio.Month, dataInicio.Year).AppendLine()
            sql.AppendFormat("	And TipoApur_fa = '{0}' ", CInt(estado))

            repApuracao.loadDefaultView(sql.ToString)
            Return repApuracao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Only the product value, the document value and the other-amounts are copied from the totals
    ''' query; every other field is fixed at 0. When there is no totals row, the returned RegTOT has
    ''' none of its fields set.
    ''' </summary>
    Private Function MontarRegTOTCE(ByVal repTotais As Repositorio.NotasFiscaisEnt) As RegTOT
        Dim registroTOT As New RegTOT

        Try
            If repTotais.RowCount > 0 Then

                registroTOT = New RegTOT

                With registroTOT
                    .Tipo.Valor = "TOT"
                    .VrPr.Valor = repTotais.GetColumn("VrPr")
                    .Fret.Valor = 0
                    .Desp.Valor = 0
                    .Desc.Valor = 0
                    ' VrDo comes from the query as products minus discounts, so products of 1000
                    ' with a discount of 50 give 950.
                    .VrDo.Valor = repTotais.GetColumn("VrDo")
                    .Reti.Valor = 0
                    .BCIc.Valor = 0
                    .ICMS.Valor = 0
                    .Isen.Valor = 0
                    .Outr.Valor = repTotais.GetColumn("Outr")
                    .BCSu.Valor = 0
                    .ICSu.Valor = 0
                    .BCIp.Valor = 0
                    .IsIp.Valor = 0
                    .OuIp.Valor = 0
                    .IPI.Valor = 0
                    .Segu.Valor = 0
                End With
            End If

            Return registroTOT
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' OCR carries the summed OutCreCI_fa. A NULL sum, as happens when no closure matched, becomes
    ''' 0, and FormatarArquivo then leaves the line out.
    ''' </summary>
    Private Function MontarRegOCRCE(ByVal apuracao As Repositorio.FechaFiscal) As RegOCR
        Dim registroOCR As New RegOCR

        Try
            registroOCR = New RegOCR
            With registroOCR
                .Tipo.Valor = "OCR"
                .Espe.Valor = 2
                If apuracao.IsColumnNull("OutCreCI_fa") Then
                    .Cred.Valor = 0
                Else
                    .Cred.Valor = apuracao.GetColumn("OutCreCI_fa")
                End If
                .DsOC.Valor = ""
            End With
            Return registroOCR
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' ODB carries the summed OutDebDI_fa, with the same rule that NULL becomes 0 and the line is
    ''' left out of the file.
    ''' </summary>
    Private Function MontarRegODBCE(ByVal apuracao As Repositorio.FechaFiscal) As RegODB
        Dim registroODB As New RegODB

        Try
            registroODB = New RegODB
            With registroODB
                .Tipo.Valor = "ODB"
                .Espe.Valor = 98
                If apuracao.IsColumnNull("OutDebDI_fa") Then
                    .Debi.Valor = 0
                Else
                    .Debi.Valor = apuracao.GetColumn("OutDebDI_fa")
                End If
            End With
            Return registroODB
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' DED carries the summed DeducAp_fa, with the same rule that NULL becomes 0 and the line is
    ''' left out of the file.
    ''' </summary>
    Private Function MontarRegDEDCE(ByVal apuracao As Repositorio.FechaFiscal) As RegDED
        Dim registroDED As New RegDED

        Try
            registroDED = New RegDED
            With registroDED
                .Tipo.Valor = "DED"
                .Espe.Valor = 2
                If apuracao.IsColumnNull("DeducAp_fa") Then
                    .Dedu.Valor = 0
                Else
                    .Dedu.Valor = apuracao.GetColumn("DeducAp_fa")
                End If
            End With
            Return registroDED
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Counts every line FormatarArquivo writes: 3 for EMP, CTD and FIM, plus, for each DOC, its
    ''' PAR count plus 2 for the DOC and TOT lines, plus one for each positive OCR, ODB or DED. For
    ''' example, two DOCs with 1 and 2 participants and only a positive credit give 3 + 3 + 4 + 1 =
    ''' 11.
    ''' </summary>
    Private Function MontarRegFIMCE(ByVal arquivoDief As DIEFRecolhimentoNormal_CE) As RegFIM
        Dim registroFIM As New RegFIM
        Dim registroDOC As New RegDOC
        Dim linhas As Long = 0

        Try
            registroFIM.Tipo.Valor = "FIM"
            ' The registration is turned into a number with Val after stripping separators, so
            ' leading zeros are lost: "06.123-4" becomes "061234" and then 61234.
            registroFIM.IE.Valor = Val(CStr(arquivoDief.regEMP.IE.Valor).Replace(".", "").Replace(",", "").Replace("-", ""))

            linhas = 3

            For Each registroDOC In arquivoDief.RegDOCList
                linhas += (registroDOC.ListaRegPAR.Count + 2)
            Next

            If Val(arquivoDief.RegOCR.Cred.Valor) > 0 Then
                linhas += 1
            End If


            If Val(arquivoDief.RegODB.Debi.Valor) > 0 Then
                linhas += 1
            End If

            If Val(arquivoDief.RegDED.Dedu.Valor) > 0 Then
                linhas += 1
            End If

            registroFIM.linh.Valor = linhas

            Return registroFIM
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Creates one PAR per participant row. Only dots and hyphens are removed from the document
    ''' number, so a slash in a CNPJ stays. An empty recordset gives an empty list, and the DOC is
    ''' then followed directly by its TOT.
    ''' </summary>
    Private Function MontarRegPARCE(ByVal participantes As Repositorio.Pessoas) As List(Of RegPAR)
        Dim registroPAR As New RegPAR
        Dim listaRegPar As New List(Of RegPAR)

        Try

            While Not participantes.DefaultView.EOF

                registroPAR = New RegPAR

                With registroPAR

                    .Tipo.Valor = "PAR"
                    .Cond.Valor = 1
                    .CNPJ.Valor = CStr(participantes.GetColumn("Cpf_pes")).Replace(".", "").Replace("-", "")
                    .CGF.Valor = ""
                    .Nome.Valor = participantes.GetColumn("Nome_pes")
                    ' UF_pend can be null when the participant has no principal address, because
                    ' ConsultarParticipanteNF uses a LEFT JOIN.
                    .UF.Valor = participantes.GetColumn("UF_pend")
                    .Sufr.Valor = 0

                    listaRegPar.Add(registroPAR)
                    participantes.MoveNext()

                End With

            End While

            Return listaRegPar

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Sums the item values of one entry note for one CFOP. Grouping by CFOP means at most one row
    ''' comes back. Apostrophes in the CFOP are doubled before it is put inside quotes.
    ''' </summary>
    Private Function ConsultarTotaisPorCFOP(ByVal Empresa_nfe As Long, ByVal Num_nfe As Integer, ByVal CFOP_nfe As String) As Repositorio.NotasFiscaisEnt
        Try

            Dim rpTemp As New Repositorio.NotasFiscaisEnt
            Dim sql As New System.Text.StringBuilder

            sql.AppendLine("SELECT ItensNotaFiscalEntProduto.CFOP_infep, ")
            sql.AppendLine("    SUM(ItensNotaFiscalEntProduto.ValTotProd_infep) AS  VrPr, ")
            sql.AppendLine("    SUM(ItensNotaFiscalEntProduto.ValFrete_infep) As  Fret, ")
            sql.AppendLine("    SUM(ItensNotaFiscalEntProduto.ValDespAcess_infep) As  Desp, SUM(ItensNotaFiscalEntProduto.ValDesconto_infep) As  Desconto, ")
            sql.AppendLine("    (SUM(ItensNotaFiscalEntProduto.ValTotProd_infep) - SUM(ItensNotaFiscalEntProduto.ValDesconto_infep) )As  VrDo, ")
            sql.AppendLine("    SUM(0) As Reti, ")
            sql.AppendLine("    SUM(ItensNotaFiscalEntProduto.ValTotBaseICMS_infep) As  BCIc, ")
            sql.AppendLine("    SUM(ItensNotaFiscalEntProduto.ValTotICMS_infep) As  ICMS, ")
            sql.AppendLine("    SUM(ItensNotaFiscalEntProduto.ValTotIsenta_infep) As  Isen, ")
            sql.AppendLine("    SUM(ItensNotaFiscalEntProduto.ValTotOutras_infep) As  Outr, ")
            sql.AppendLine("    SUM(ItensNotaFiscalEntProduto.ValBaseICMSSub_infep) As  BCSu, ")
            sql.AppendLine("    SUM(ItensNotaFiscalEntProduto.ValICMSSub_infep) As  ICSu, ")
            sql.AppendLine("    SUM(ItensNotaFiscalEntProduto.ValTotBaseIPI_infep) As  BCIp, ")
            sql.AppendLine("    SUM(ItensNotaFiscalEntProduto.ValTotIsentaIPI_infep) As  IsIp, ")
            sql.AppendLine("    SUM(ItensNotaFiscalEntProduto.ValTotOutrasIPI_infep) As  OuIp, ")
            sql.AppendLine("    SUM(ItensNotaFiscalEntProduto.ValTotIpi_infep) As  IPI, ")
            sql.AppendLine("    SUM(ItensNotaFiscalEntProduto.ValSeguro_infep) As Segu ")
            sql.AppendLine("FROM NotasFiscaisEnt ")
            sql.AppendLine("INNER JOIN ItensNotaFiscalEntProduto ")
            sql.AppendLine("     ON NotasFiscaisEnt.Empresa_nfe = ItensNotaFiscalEntProduto.Empresa_infep ")
            sql.AppendLine("    AND NotasFiscaisEnt.Num_nfe = ItensNotaFiscalEntProduto.NumNfe_infep ")
            sql.AppendFormat("WHERE Empresa_nfe = {0} ", Empresa_nfe)
            sql.AppendFormat("	AND Num_nfe = {0} ", Num_nfe)
            sql.AppendFormat("	AND CFOP_infep = '{0}' ", Replace(CFOP_nfe, "'", "''"))
            sql.AppendLine(" GROUP BY ItensNotaFiscalEntProduto.CFOP_infep ")

            rpTemp.loadDefaultView(sql.ToString())

            Return rpTemp

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Selects the valid entry notes of the listed companies whose items carry interstate entry
    ''' CFOPs, in the models shown, within the date window. The result has one row per note number
    ''' and CFOP, with a fixed operation type of 2.
    ''' </summary>
    Private Function ConsultarNotasInterestaduaisDeEntradaPorEmpresas(ByVal empresas As String, ByVal dataInicio As Date, ByVal dataFim As Date) As Repositorio.NotasFiscaisEnt
        Try
            Dim repNotas As New Repositorio.NotasFiscaisEnt
            Dim sql As New Text.StringBuilder
            empresas = FiltrarCodigosEmpresas(empresas)

            sql.AppendLine("SELECT Empresa_nfe, Num_nfe, ")
            sql.AppendLine("	2 As TipoOperacao_nfe, CodModelo_mnf, Serie_nfe, ")
            sql.AppendLine("    ISNULL(MIN(NumNfAux_nfe), 0) numeroInicial, ")
            sql.AppendLine("    ISNULL(MAX(NumNfAux_nfe), 0) numeroFinal, ")
            sql.AppendLine("    CFOP_infep  As CFOP, NotasFiscaisEnt.DataEmis_nfe,  NotasFiscaisEnt.DataSaiEnt_nfe ")
            sql.AppendLine("FROM NotasFiscaisEnt ")
            sql.AppendLine("INNER JOIN ModeloNF ")
            sql.AppendLine("	ON  NotasFiscaisEnt.NumMnf_nfe = ModeloNF.Num_mnf ")
            sql.AppendLine("LEFT JOIN ItensNotaFiscalEntProduto ")
            sql.AppendLine("	ON  NotasFiscaisEnt.Empresa_nfe = ItensNotaFiscalEntProduto.Empresa_infep ")
            sql.AppendLine("	AND NotasFiscaisEnt.Num_nfe = ItensNotaFiscalEntProduto.NumNfe_infep ")
            ' The companies are matched on EmpresaEscr_nfe, the registering company, rather than
            ' on the note's own Empresa_nfe column.
            sql.AppendFormat("WHERE  EmpresaEscr_nfe In ({0})", empresas).AppendLine()
            sql.AppendLine("	AND Status_nfe = 1 ")
            ' Converting to VARCHAR style 101 and back removes the time part, so BETWEEN covers
            ' the whole of dataFim; a note timed 18:00 on the last day still matches. The dates
            ' are sent as yyyy-MM-dd literals.
            sql.AppendFormat("	AND CONVERT(DATETIME, CONVERT(VARCHAR, DataSaiEnt_nfe, 101)) BETWEEN '{0}' AND '{1}' ", Format(dataInicio, "yyyy-MM-dd"), Format(dataFim, "yyyy-MM-dd")).AppendLine()
            sql.AppendLine("	AND Tipo_nfe In (0, 2) ")
            sql.AppendLine("	AND Especie_nfe = 'NF' ")
            sql.AppendLine("	AND NumNfAux_nfe <> '0' ")
            sql.AppendLine("    AND CodModelo_mnf IN ('01', '1B', '04', '55') ")
            ' Only items whose CFOP starts with 2 count; in the CFOP table these are entries from
            ' other states. Because this condition filters on the LEFT JOINed item table, notes
            ' without items produce no rows.
            sql.AppendLine("    AND SUBSTRING(ItensNotaFiscalEntProduto.CFOP_infep, 1, 1) = 2 ")
            ' Grouping by NumNfAux_nfe and CFOP_infep gives one row per note number and CFOP,
            ' which makes MIN and MAX of the number the same value. Rows are sorted by note
            ' number.
            sql.AppendLine("GROUP BY Empresa_nfe, Num_nfe, NumNfAux_nfe, CodModelo_mnf, ")
            sql.AppendLine("	Serie_nfe, CFOP_infep, NotasFiscaisEnt.DataEmis_nfe, NotasFiscaisEnt.DataSaiEnt_nfe ")
            sql.AppendLine("ORDER BY NumNfAux_nfe, CodModelo_mnf,")
            sql.AppendLine("	Serie_nfe, CFOP_infep, NotasFiscaisEnt.DataEmis_nfe, NotasFiscaisEnt.DataSaiEnt_nfe")

            repNotas.loadDefaultView(sql.ToString)
            Return repNotas
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GerarArquivoPara(ByVal dadosDIEF As DadosDIEF) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim arquivoTexto As String
        Dim guiExportação As New WUI.CaixaDeDialogo.CaixaDeDialogo
        Dim repApuracao As Repositorio.FechaFiscal
        Dim repApuracaoAnterior As Repositorio.FechaFiscal
        Dim notasApuracao As New List(Of EstruturaApuracao)
        Dim notasApuracaoAnterior As New List(Of EstruturaApuracao)
        Dim repCidade As New Repositorio.Cidades
        Dim dataFim As Date
        Dim dataInicioAnterior As Date

        ' Every early exit returns with Sucesso False and a message. Only a confirmed save sets it
        ' to True, as in the Ceará path.
        resultado.Sucesso = False

        Try
            Dim arquivoDIEF As New DIEFRecolhimentoNormal_PA
            Dim opAno As AnoReferencia

            ' For a reference on the 1st of a month, dataFim is the last day of that month.
            ' dataInicioAnterior is one month earlier and is used only to read the previous
            ' closure, whose SaldoTrans_fa becomes CAI's credit balance carried over from the
            ' previous period.
            dataFim = dadosDIEF.DataReferencia.AddMonths(1).AddDays(-1)
            dataInicioAnterior = dadosDIEF.DataReferencia.AddMonths(-1)

            arquivoTexto = ""

            ' The accountant must already be loaded into DadosDIEF by the caller; this method
            ' never queries it.
            If IsNothing(dadosDIEF.Contador) Then
                resultado.Sucesso = False
                resultado.AddMensagem("Falha na geração do arquivo pois o contador da empresa " & dadosDIEF.InfoEmpresa.Codigo_emp & " - " & dadosDIEF.InfoEmpresa.Desc_emp & " não foi localizado!")
                Return resultado
            End If

            If dadosDIEF.InfoEmpresa.IsColumnNull(dadosDIEF.InfoEmpresa.ColumnNames.NumCid_emp) Then
                resultado.Sucesso = False
                resultado.AddMensagem("Falha na geração do arquivo, pois o município da empresa " & dadosDIEF.InfoEmpresa.Codigo_emp & " - " & dadosDIEF.InfoEmpresa.Desc_emp & " não está preenchido.")
                Return resultado
            End If

            repCidade.LoadByPrimaryKey(dadosDIEF.InfoEmpresa.NumCid_emp)

            ' The dictionary key is the city name with special characters replaced and then
            ' upper-cased, so the dictionary must use the same normalisation. On a match,
            ' CodigoMunicipio is written back into dadosDIEF, where MontaDadosRegContrib later
            ' reads it.
            If dadosDIEF.DicionarioMunicipio.ContainsKey(UCase(MetodosGerais.TrocarCaracteresEspeciaisDoTexto(repCidade.Desc_cid, 0))) Then
                dadosDIEF.CodigoMunicipio = dadosDIEF.DicionarioMunicipio(UCase(MetodosGerais.TrocarCaracteresEspeciaisDoTexto(repCidade.Desc_cid, 0)))
            Else
                resultado.Sucesso = False
                resultado.AddMensagem("Falha na geração do arquivo, pois o Municipío " & repCidade.Desc_cid & " da empresa " & dadosDIEF.InfoEmpresa.Codigo_emp & " - " & dadosDIEF.InfoEmpresa.Desc_emp & " não Consta na base de dados da DIEF-PA!")
                Return resultado
            End If

            ' Only one specific reference year selects ANO2015; every other year, earlier or
            ' later, selects ANO2016. The choice is passed to RegDAI's constructor and decides
            ' whether DIFAL is assigned.
            opAno = IIf(Year(dadosDIEF.DataReferencia) = 2015, AnoReferencia.ANO2015, AnoReferencia.ANO2016)

            ' The current month's closure feeds DAI, CAI and the apuração. The previous month's
            ' closure is used only for the credit balance carried into CAI.
            repApuracao = ConsultarApuracaoPorEmpresas(dadosDIEF.Empresas, dadosDIEF.DataReferencia, EstadoApuracao.Para)
            repApuracaoAnterior = ConsultarApuracaoPorEmpresas(dadosDIEF.Empresas, dataInicioAnterior, EstadoApuracao.Para)
            ' notasApuracao holds entry notes from NotasFiscaisEnt and feeds CAI.
            ' notasApuracaoAnterior holds outgoing notes from NotasFiscais for the same reference
            ' month, not an earlier one, and feeds DAI's outgoing total. Both lists are reduced to
            ' one entry per CFOP.
            notasApuracao = RetornaListaNotasAgrupadaPorCFOP(ConsultaNotasFiscaisEntApuracaoEmpresa(dadosDIEF.Empresas, dadosDIEF.DataReferencia, dataFim))
            notasApuracaoAnterior = RetornaListaNotasAgrupadaPorCFOP(ConsultaNotasFiscaisApuracaoEmpresa(dadosDIEF.Empresas, dadosDIEF.DataReferencia, dataFim))

            With arquivoDIEF
                .RegContrib = MontaDadosRegContrib(dadosDIEF)
                .RegLivAp = MontaDadosRegLivAp(dadosDIEF.Empresas, dadosDIEF.DataReferencia, dataFim)
                .RegDAI = MontaDadosRegDAI(repApuracao, notasApuracaoAnterior, dadosDIEF, opAno)
                .RegCAI = MontaDadosRegCAI(repApuracao, repApuracaoAnterior, notasApuracao, dadosDIEF)
                ' RegApuracao reads .RegDAI and .RegCAI from the container, so it must stay after
                ' both of those assignments.
                .RegApuracao = MontaDadosRegApuracao(repApuracao, .RegDAI, .RegCAI, dadosDIEF)
            End With

            arquivoTexto = FormatarArquivoPA(arquivoDIEF)

            guiExportação.DiretorioInicial = DAL.BusinessEntity.UauBDPath
            guiExportação.TituloDialogo = "DIEF Pará"
            guiExportação.TipoArquivo = "Arquivo DIEF|*.txt"
            guiExportação.NomeArquivo = arquivoDIEF.getNomeArquivo

            guiExportação.MultiSelect = False
            If guiExportação.SelecionarSalvarArquivo() Then
                guiExportação.SalvarArquivo(guiExportação.ArquivosSalvos(0), arquivoTexto, "ISO-8859-1")
                resultado.Sucesso = True
                resultado.AddMensagem("Arquivo DIEF gerado com Sucesso!")
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Writes the contributor line, one line per RegLivAp, then DAI, CAI and apuração. Every line
    ''' ends with CRLF, including the last, and no counting or closing record is written.
    ''' </summary>
    Private Function FormatarArquivoPA(arquivoDief As DIEFRecolhimentoNormal_PA) As String
        Dim textoDoc As String
        Try

            textoDoc = arquivoDief.getLinha(arquivoDief.RegContrib) & vbCrLf

            For Each regLiv In arquivoDief.RegLivAp
                textoDoc &= arquivoDief.getLinha(regLiv) & vbCrLf
            Next

            textoDoc &= arquivoDief.getLinha(arquivoDief.RegDAI) & vbCrLf
            textoDoc &= arquivoDief.getLinha(arquivoDief.RegCAI) & vbCrLf
            textoDoc &= arquivoDief.getLinha(arquivoDief.RegApuracao) & vbCrLf

            Return textoDoc

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function MontaDadosRegContrib(ByVal dados As DadosDIEF) As RegContrib
        Dim RegContrib As New RegContrib
        Dim repEmpresaFiscal As New Repositorio.EmpFiscal

        Try

            repEmpresaFiscal.LoadByPrimaryKey(dados.InfoEmpresa.Codigo_emp)

            With RegContrib
                .TpReg.Valor = 88
                .SubTipo.Valor = 10
                .Periodicidade.Valor = 1
                ' "MMyyyy" gives a two-digit month followed by a four-digit year, so March becomes
                ' "03" followed by the year.
                .PeriodoReferencia.Valor = Format(dados.DataReferencia, "MMyyyy")
                .TipoDeclaracao.Valor = 1
                .SemMovimento.Valor = dados.SemMovimento
                ' The registration keeps only its digits and is then cut to its first nine
                ' characters.
                .IncEstadual.Valor = Left(dados.InfoEmpresa.IE_emp.Replace(".", "").Replace(",", "").Replace("-", ""), 9)
                .CNPJ.Valor = dados.InfoEmpresa.CGC_emp
                .RazaoSocial.Valor = dados.InfoEmpresa.Desc_emp
                .NomeFantasia.Valor = dados.NomeFantasia
                .TpLogradouro.Valor = dados.TpLogradouro
                .Logradouro.Valor = dados.InfoEmpresa.Endereco_emp
                .Numero.Valor = dados.InfoEmpresa.NumEnd_emp
                .Complemento.Valor = ""
                .Bairro.Valor = dados.InfoEmpresa.Setor_emp
                .CodMunicipio.Valor = dados.CodigoMunicipio
                .UF.Valor = dados.InfoEmpresa.UF_emp
                .CEP.Valor = dados.InfoEmpresa.CEP_emp
                ' FormataTelefone removes hyphens, spaces and parentheses, and the trailing & ""
                ' turns a Nothing result into an empty string.
                .DDD.Valor = FormataTelefone(dados.InfoEmpresa.DDDFone_Emp) & ""
                .Fone.Valor = FormataTelefone(dados.InfoEmpresa.Fone_emp) & ""
                .Email.Valor = dados.InfoEmpresa.Email_emp
                .TpTrib.Valor = dados.TipoTributacao
                .ForEscrituracao.Valor = dados.TipoEscrituracao
                .TpContribuinte.Valor = dados.TipoContribuinte
                .SemReceitas.Valor = dados.SemReceitas
                .SemServicoA.Valor = 1
                .ContadorCRC.Valor = dados.CRCContador
                .UFContador.Valor = dados.UFContador
                .NomeContador.Valor = dados.Contador.Nome_pes
                ' Padding happens before stripping. "91" becomes "091", but "(91)" is already four
                ' characters long, so it is not padded and ends up as "91".
                .DDDContador.Valor = FormataTelefone(dados.DDDContador.PadLeft(3, "0"c)) & ""
                .FoneContador.Valor = dados.FoneContador
                .EmailContador.Valor = dados.Contador.Email_pes
                ' The CPF is left-padded to three characters and then goes through the same
                ' character removal as phone numbers.
                .CnpjCpfContador.Valor = FormataTelefone(dados.Contador.Cpf_pes.PadLeft(3, "0"c)) & ""
                .TrocaMun.Valor = dados.TrocaMunicipio
                .SemOpCC.Valor = dados.SemOperacaoCC
                .SemServicoM.Valor = dados.SemServico
            End With

            Return RegContrib

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Creates one RegLivAp per row of ConsultaNotasAgrupadasCFOP: entry CFOPs first, then outgoing
    ''' CFOPs, each sorted by CFOP. Every value is read through RetornaValores, so a NULL sum
    ''' becomes 0.
    ''' </summary>
    Private Function MontaDadosRegLivAp(ByVal empresas As String, ByVal dataInicio As Date, ByVal dataFim As Date) As List(Of RegLivAp)
        Try

            Dim notas As New Repositorio.NotasFiscaisEnt
            Dim regLivreApuracao As RegLivAp
            Dim listaRegLivAp As New List(Of RegLivAp)

            notas = ConsultaNotasAgrupadasCFOP(empresas, dataInicio, dataFim)

            If Not notas.DefaultView.EOF Then
                While Not notas.DefaultView.EOF
                    regLivreApuracao = New RegLivAp
                    With regLivreApuracao
                        .TpReg.Valor = 88
                        .Subtipo.Valor = 11
                        .CFOP.Valor = RetornaValores(1, notas.DefaultView, "CFOP")
                        .VrContabil.Valor = RetornaValores(1, notas.DefaultView, "ValorContabil")
                        .BsCalc.Valor = RetornaValores(1, notas.DefaultView, "ValBaseICMS")
                        .Imposto.Valor = RetornaValores(1, notas.DefaultView, "ValICMSProd")
                        .Isentas.Valor = RetornaValores(1, notas.DefaultView, "ValIsenta")
                        .Outras.Valor = RetornaValores(1, notas.DefaultView, "ValOutras")
                    End With
                    listaRegLivAp.Add(regLivreApuracao)
                    notas.MoveNext()
                End While
            End If

            Return listaRegLivAp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Montagem do Registro DAI
    ''' </summary>
    ''' <param name="apuracao">Apuração do período</param>
    Private Function MontaDadosRegDAI(ByVal apuracao As Repositorio.FechaFiscal, ByVal saidas As List(Of EstruturaApuracao), ByVal dados As DadosDIEF,
                                      ByVal Ano As AnoReferencia) As RegDAI
        Dim registroDAI As New RegDAI(Ano)

        With registroDAI
            .TpReg.Valor = 88
            .SubTipo.Valor = 18
            ' Saidas is the ICMS summed over every CFOP group of outgoing notes. For example,
            ' groups with 70 and 30 give 100.
            .Saidas.Valor = saidas.Sum(Function(v) v.ValICMSProd)
            .SdCredorGrupo.Valor = 0                                        'Nota Fiscal Conjugada da Energia Elétrica
            .SdCredorOutros.Valor = 0                                       'Dif. Transaç. Bco 2701, 2351 e 4101 //Nota Fiscal Conjugada Para Apuração Simplificada de Estabelecimentos que Comercializam Autopeças - Substituicao Tributária
            .OutrosDebitos.Valor = RetornaValores(2, apuracao.DefaultView, "OutDebDI_fa") 'ESTADO  =  1 //Valores retirados do anexo A do capítulo 6
            ' The two credit-balance fields are fixed at 0, so Debitos equals OutrosDebitos.
            .Debitos.Valor = .SdCredorGrupo.Valor + .SdCredorOutros.Valor + .OutrosDebitos.Valor
            .TransCCM.Valor = 0                                             'Crédito acumulado na conta 2701 (OBS: NÃO TEREMOS PARA O DIEF)
            .OutrosEstornos.Valor = RetornaValores(2, apuracao.DefaultView, "EstCreDI_fa") 'ESTADO  =  1
            .TotalEstornos.Valor = .TransCCM.Valor + .OutrosEstornos.Valor
            ' DIFAL is assigned only for ANO2016. For ANO2015 it keeps whatever the RegDAI
            ' constructor set.
            If Ano = AnoReferencia.ANO2016 Then
                .DIFAL.Valor = 0 ' Este campo aparece anulado na LAYOUT DIEF - PARA TABELA 2016
            End If
            ' With outgoing ICMS of 1000, other debits of 50 and credit reversals of 20, the total
            ' is 1000 + 50 + 20 = 1070.
            .Total.Valor = .Saidas.Valor + .Debitos.Valor + .TotalEstornos.Valor
        End With

        Return registroDAI

    End Function

    ''' <summary>
    ''' Montagem do Registro CAI
    ''' </summary>
    ''' <param name="apuracao">Apuração do período</param>
    ''' <param name="apuracaoAnterior">Apuração do período Anterior</param>
    Private Function MontaDadosRegCAI(ByVal apuracao As Repositorio.FechaFiscal, ByVal apuracaoAnterior As Repositorio.FechaFiscal,
                                      ByVal entradas As List(Of EstruturaApuracao), ByVal dados As DadosDIEF) As RegCAI
        Dim registroCAI As New RegCAI
        Dim calculo As Double

        With registroCAI
            .TpReg.Valor = 88
            .SubTipo.Valor = 19
            ' EntradasAquisicoes is the ICMS summed over every CFOP group of entry notes.
            .EntradasAquisicoes.Valor = entradas.Sum(Function(e) e.ValICMSProd)
            .EstornoDebitos.Valor = RetornaValores(2, apuracao.DefaultView, "EstDebCI_fa") 'ESTADO  =  1
            .IncentivoFiscal.Valor = 0                                             'Crédito 2722 - Incentivo Fiscal
            .OutrosCredPresumidos.Valor = 0                                             'Crédito 2722 - Incentivo Fiscal //Notas Traslado
            .TotalCredPresumido.Valor = .IncentivoFiscal.Valor + .OutrosCredPresumidos.Valor
            ' calculo builds up the presumed credit and every specific credit below. With all of
            ' them fixed at 0, TotalOutrosCred ends up equal to OutrosCred.
            calculo = .TotalCredPresumido.Valor
            .CredAtivoImobilizado.Valor = 0                                             'Crédito de ICMS de Ativo Imobilizado
            calculo += .CredAtivoImobilizado.Valor
            .CredChequeMoradia.Valor = 0                                             'Crédito Produção de cheques, formulários de cheques e aviso de débito
            calculo += .CredChequeMoradia.Valor
            .CredTransChequeMor.Valor = 0                                             'Crédito Produção de cheques, formulários de cheques e aviso de débito
            calculo += .CredTransChequeMor.Valor
            .CredAntecipacaoSaida.Valor = 0                                             'Crédito de ICMS Antecipado de Ato Cooperado
            calculo += .CredAntecipacaoSaida.Valor
            .CredICMSAntEsp.Valor = 0                                             'Crédito de ICMS Antecipado Especial
            calculo += .CredICMSAntEsp.Valor
            .CredICMSAntGlosaCred.Valor = 0                                             'Crédito de ICMS Antecipado Glosa do Crédito
            calculo += .CredICMSAntGlosaCred.Valor
            .SdoCredorRecebGrupo.Valor = 0                                             'Nf Conjug. da Eng. Eletríca +  Dif. Transaç Bco 2701, 2351 e 4101 + ST
            calculo += .SdoCredorRecebGrupo.Valor
            .SdoCredorRecebOutros.Valor = 0                                             'Nf Conjug. de Entradas para Apuração Simplificada de Autopeças - Subst. Tributária
            calculo += .SdoCredorRecebOutros.Valor
            .OutrosCred.Valor = RetornaValores(2, apuracao.DefaultView, "OutCreCI_fa") 'ESTADO  =  1
            calculo += .OutrosCred.Valor
            .TotalOutrosCred.Valor = calculo
            ' The carried-over credit comes from the previous month's closure, which is the only
            ' use of apuracaoAnterior.
            .SaldoCredorPerAnt.Valor = RetornaValores(2, apuracaoAnterior.DefaultView, "SaldoTrans_fa") 'ESTADO  =  1
            ' With entries of 600, debit reversals of 10, other credits of 30 and a previous
            ' balance of 100, the total is 600 + 10 + 30 + 100 = 740.
            .Total.Valor = .EntradasAquisicoes.Valor + .EstornoDebitos.Valor + .TotalOutrosCred.Valor + .SaldoCredorPerAnt.Valor
        End With

        Return registroCAI

    End Function

    Private Function MontaDadosRegApuracao(ByVal apuracao As Repositorio.FechaFiscal, ByVal debito As RegDAI, ByVal credito As RegCAI, dados As DadosDIEF) As RegApuracao
        Dim registroApuracao As New RegApuracao
        With registroApuracao
            .TpReg.Valor = 88
            .SubTipo.Valor = 20
            ' The debit balance is DAI total minus CAI total, clamped at 0. The DAI and CAI
            ' examples give 1070 − 740 = 330, and a credit larger than the debit gives 0.
            .SaldoDevedor.Valor = debito.Total.Valor - credito.Total.Valor
            .SaldoDevedor.Valor = IIf(.SaldoDevedor.Valor < 0, 0, .SaldoDevedor.Valor)
            .LeiSemear.Valor = 0
            .OutrosDeducoes.Valor = RetornaValores(2, apuracao.DefaultView, "DeducAp_fa")

            .Deducoes.Valor = .OutrosDeducoes.Valor + .LeiSemear.Valor
            .Vazio.Valor = 0
            ' Subtotal is not clamped and can go negative: a debit balance of 0 with deductions of
            ' 40 gives −40, which ICMSReceber below then clamps to 0. With a balance of 330 the
            ' result is 290.
            .Subtotal.Valor = .SaldoDevedor.Valor - .Deducoes.Valor
            .LeiIncentivo.Valor = 0
            .ICMSReceber.Valor = .Subtotal.Valor - .LeiIncentivo.Valor
            .ICMSReceber.Valor = IIf(.ICMSReceber.Valor < 0, 0, .ICMSReceber.Valor)

            ' SaldoCredor comes straight from the current month's SaldoTrans_fa and does not
            ' depend on the balance computed above.
            .SaldoCredor.Valor = RetornaValores(2, apuracao.DefaultView, "SaldoTrans_fa")
        End With

        Return registroApuracao

    End Function

    ''' <summary>
    ''' Selects the outgoing notes (Status_nf = 0) of the listed companies by emission date, one row
    ''' per note number and CFOP. The accounting value adds IPI, freight, insurance, expenses and,
    ''' only when SomaTotNFIcmsSub_nftp is 1, ICMS-ST, then subtracts the discount. For example,
    ''' 1000 + 100 + 20 + 5 + 30 + 10 − 15 = 1150.
    ''' </summary>
    Private Function ConsultaNotasFiscaisApuracaoEmpresa(ByVal empresas As String, ByVal dataInicio As Date, ByVal dataFim As Date) As Repositorio.NotasFiscaisEnt

        Try
            Dim concult As New Repositorio.NotasFiscaisEnt
            Dim SQL As New Text.StringBuilder
            Dim listaTotalApuracao As New List(Of EstruturaApuracao)
            empresas = FiltrarCodigosEmpresas(empresas)

            SQL.Append("SELECT Empresa_nf, Serie_nf, Tipo_nf, NumNfAux_nf, NfEletronica_nf, CFOP_infp AS CFOP,")
            SQL.AppendLine("       SUM(ValTotIsenta_infp)    AS ValIsenta, SUM(ValTotOutras_infp)    AS ValOutras,")
            SQL.AppendLine("       SUM(ValTotICMS_infp)      AS ValICMSProd, SUM(ValTotBaseICMS_infp)  AS ValBaseICMS,")
            SQL.AppendLine("       SUM(ValTotProd_infp + ValTotIpi_infp + ValFrete_infp + ValSeguro_infp +( ")
            SQL.AppendLine("               CASE SomaTotNFIcmsSub_nftp WHEN 1 THEN ValIcmsSub_infp ELSE 0 END) + ValDespAcess_infp - ValDesconto_infp) AS ValorContabil")
            SQL.AppendLine("FROM   NotasFiscais")
            SQL.AppendLine("       INNER JOIN ItensNotaFiscalProduto ON  NotasFiscais.Empresa_nf = ItensNotaFiscalProduto.Empresa_infp")
            SQL.AppendLine("            AND NotasFiscais.Num_nf = ItensNotaFiscalProduto.NumNf_infp")
            SQL.AppendLine("       INNER JOIN NotaFiscalTotalProduto ON  NotasFiscais.Empresa_nf = NotaFiscalTotalProduto.Empresa_nftp")
            SQL.AppendLine("            AND NotasFiscais.Num_nf = NotaFiscalTotalProduto.NumNf_nftp")
            ' The LEFT JOIN to the address subquery, which is limited to address type 2, keeps
            ' notes that have no such address row.
            SQL.AppendLine("       LEFT JOIN ( ")
            SQL.AppendLine("                SELECT NotaFiscalEndereco.Empresa_NfEnd,NotaFiscalEndereco.NumNf_NfEnd, ")
            SQL.AppendLine("                       NotaFiscalEndereco.TipoPes_NfEnd AS TipoPes, NotaFiscalEndereco.CNPJ_NfEnd AS CNPJ, ")
            SQL.AppendLine("                       NotaFiscalEndereco.InscrEst_NfEnd AS InscEstadual, NotaFiscalEndereco.InscrMunic_NfEnd AS InscMunicipal, ")
            SQL.AppendLine("                       NotaFiscalEndereco.NumEnd_NfEnd AS NumEndereco, NotaFiscalEndereco.Compl_NfEnd AS Complemento, ")
            SQL.AppendLine("                       NotaFiscalEndereco.NumBrrLogBrr_NfEnd AS NumBairro, NotaFiscalEndereco.NumLogrLogBrr_NfEnd AS NumLogradouro, ")
            SQL.AppendLine("                       NotaFiscalEndereco.Estrangeiro_NfEnd AS Estrangeiro, NotasFiscais.CodPes_nf AS CodPessoa, ")
            SQL.AppendLine("                       COALESCE(Logradouro.Desc_Logr, Empresas.Endereco_emp) AS Endereco, ")
            SQL.AppendLine("                       COALESCE(Logradouro.CEP_Logr, Empresas.CEP_emp) AS CEP, ")
            SQL.AppendLine("                       COALESCE(Bairro.Desc_brr, Empresas.Setor_emp) AS Bairro, ")
            SQL.AppendLine("                       COALESCE(Cidades.Desc_cid, Empresas.Cidade_emp) AS Cidade, ")
            SQL.AppendLine("                       COALESCE(Cidades.DescUF_cid, Empresas.UF_emp) AS UF, ")
            SQL.AppendLine("                       COALESCE(Cidades.Num_cid, CidadesEmpresa.Num_cid) AS  NumCidade, ")
            SQL.AppendLine("                       COALESCE(Cidades.CodIBGE_cid, CidadesEmpresa.CodIBGE_cid) AS CodIBGE, ")
            SQL.AppendLine("                       COALESCE(Nacao.Codigo_Nacao, NacaoEmpresa.Codigo_Nacao) AS CodNacao, ")
            SQL.AppendLine("                       COALESCE(Nacao.Descr_Nacao, NacaoEmpresa.Descr_Nacao) AS DescrNacao, ")
            SQL.AppendLine("                       COALESCE(Nacao.CodBancoCentral_Nacao, NacaoEmpresa.CodBancoCentral_Nacao) AS CodNacaoBACEN, ")
            SQL.AppendLine("                       COALESCE(Cidades.CodMunicipio_cid, '') AS CodMunicipio ")
            SQL.AppendLine("                FROM   NotasFiscais ")
            SQL.AppendLine("                       INNER JOIN Empresas ON  NotasFiscais.EmpresaEscr_nf = Empresas.Codigo_emp ")
            SQL.AppendLine("                       LEFT JOIN Cidades  AS CidadesEmpresa ON  Empresas.NumCid_emp = CidadesEmpresa.Num_cid ")
            SQL.AppendLine("                       LEFT JOIN Nacao    AS NacaoEmpresa ON  CidadesEmpresa.CodNacao_cid = NacaoEmpresa.Codigo_Nacao ")
            SQL.AppendLine("                       INNER JOIN NotaFiscalEndereco ON  NotaFiscalEndereco.Empresa_NfEnd = NotasFiscais.Empresa_nf ")
            SQL.AppendLine("                            AND NotaFiscalEndereco.NumNf_NfEnd = NotasFiscais.Num_nf ")
            SQL.AppendLine("                       LEFT JOIN LogBairro ON  NotaFiscalEndereco.NumBrrLogBrr_NfEnd = LogBairro.NumBrr_logBrr ")
            SQL.AppendLine("                            AND NotaFiscalEndereco.NumLogrLogBrr_NfEnd = LogBairro.NumLogr_logBrr ")
            SQL.AppendLine("                       LEFT JOIN Logradouro ON  LogBairro.NumLogr_logBrr = Logradouro.Num_logr ")
            SQL.AppendLine("                       LEFT JOIN Bairro ON  LogBairro.NumBrr_logBrr = Bairro.Num_brr ")
            SQL.AppendLine("                       LEFT JOIN Cidades ON  Bairro.NumCid_brr = Cidades.Num_cid ")
            SQL.AppendLine("                       LEFT JOIN Nacao ON  Cidades.CodNacao_cid = Nacao.Codigo_Nacao ")
            SQL.AppendLine("                WHERE  NotaFiscalEndereco.Tipo_NfEnd = 2 ")
            SQL.AppendLine(String.Format("                       AND NotasFiscais.EmpresaEscr_nf IN ({0})) NotaFiscalEndereco ", empresas))
            SQL.AppendLine("            ON  NotasFiscais.Empresa_nf = NotaFiscalEndereco.Empresa_NfEnd ")
            SQL.AppendLine("            AND NotasFiscais.Num_nf = NotaFiscalEndereco.NumNf_NfEnd ")
            SQL.AppendLine(String.Format("WHERE  EmpresaEscr_nf IN ({0}) ", empresas))
            SQL.AppendLine(String.Format("       AND CONVERT(DATETIME, CONVERT(VARCHAR, DataEmis_nf, 101)) BETWEEN '{0}' AND '{1}' ", Format(dataInicio, "yyyy-MM-dd"), Format(dataFim, "yyyy-MM-dd")))
            SQL.AppendLine("       AND Tipo_nf IN (0, 2) ")
            SQL.AppendLine("       AND NumNfAux_nf <> '0' ")
            SQL.AppendLine("       AND Status_nf = 0  ")
            SQL.AppendLine("GROUP BY Empresa_nf, Serie_nf, Tipo_nf, NumNfAux_nf, NfEletronica_nf, CFOP_infp ")
            SQL.AppendLine("ORDER BY Empresa_nf, Serie_nf, Tipo_nf, NumNfAux_nf, NfEletronica_nf ")

            concult.loadDefaultView(SQL.ToString)

            Return concult

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Selects the entry notes (Status_nfe = 1) of the listed companies by entry date, leaving out
    ''' species OU and RE, one row per note, person and CFOP. The accounting value follows the same
    ''' formula as the outgoing query, with ICMS-ST controlled by SomaTotNFIcmsSub_nfetp.
    ''' </summary>
    Private Function ConsultaNotasFiscaisEntApuracaoEmpresa(ByVal empresas As String, ByVal dataInicio As Date, ByVal dataFim As Date) As Repositorio.NotasFiscaisEnt

        Try
            Dim concult As New Repositorio.NotasFiscaisEnt
            Dim SQL As New Text.StringBuilder
            empresas = FiltrarCodigosEmpresas(empresas)


            SQL.Append(" SELECT Empresa_nfe, Serie_nfe, Especie_nfe, NumNfAux_nfe, NfEletronica_nfe, CodPes_nfe, CFOP_infep AS CFOP, ")
            SQL.AppendLine("        SUM(ValTotIsenta_infep)    AS ValIsenta, SUM(ValTotOutras_infep)    AS ValOutras, ")
            SQL.AppendLine("        SUM(ValTotICMS_infep)      AS ValICMSProd, SUM(ValTotBaseICMS_infep)  AS ValBaseICMS, ")
            SQL.AppendLine("        SUM(ValTotProd_infep + ValTotIpi_infep + ValFrete_infep + ValSeguro_infep +( ")
            SQL.AppendLine("                CASE SomaTotNFIcmsSub_nfetp WHEN 1 THEN ValIcmsSub_infep ELSE 0 END )  ")
            SQL.AppendLine("            + ValDespAcess_infep - ValDesconto_infep ) AS ValorContabil ")
            SQL.AppendLine(" FROM   NotasFiscaisEnt ")
            SQL.AppendLine("        INNER JOIN ItensNotaFiscalEntProduto ON  NotasFiscaisEnt.Empresa_nfe = ItensNotaFiscalEntProduto.Empresa_infep ")
            SQL.AppendLine("             AND NotasFiscaisEnt.Num_nfe = ItensNotaFiscalEntProduto.NumNfe_infep ")
            SQL.AppendLine("        INNER JOIN NotaFiscalEntTotalProduto ON  NotaFiscalEntTotalProduto.Empresa_nfetp = NotasFiscaisEnt.Empresa_nfe ")
            SQL.AppendLine("             AND NotaFiscalEntTotalProduto.NumNfe_nfetp = NotasFiscaisEnt.Num_nfe ")
            SQL.AppendLine(String.Format(" WHERE  EmpresaEscr_nfe IN ({0}) ", empresas))
            SQL.AppendLine("        AND CONVERT(DATETIME, CONVERT(VARCHAR, DataSaiEnt_nfe, 101))  ")
            SQL.AppendLine(String.Format(" 		   BETWEEN '{0}' AND '{1}' ", Format(dataInicio, "yyyy-MM-dd"), Format(dataFim, "yyyy-MM-dd")))
            SQL.AppendLine("        AND Especie_nfe NOT IN ('OU', 'RE') ")
            SQL.AppendLine("        AND Tipo_nfe IN (0, 2) ")
            SQL.AppendLine("        AND Status_nfe = 1 ")
            SQL.AppendLine(" GROUP BY Empresa_nfe, Serie_nfe, Especie_nfe, NumNfAux_nfe, NfEletronica_nfe, CodPes_nfe, CFOP_infep ")
            SQL.AppendLine(" ORDER BY Empresa_nfe, Serie_nfe, Especie_nfe, NumNfAux_nfe, NfEletronica_nfe, CodPes_nfe  ")

            concult.loadDefaultView(SQL.ToString)

            Return concult

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Sums entries (TipoNF 0) and outgoing notes (TipoNF 1) per CFOP with UNION ALL. Entries are
    ''' filtered by entry date and outgoing notes by emission date. COALESCE wraps the whole item
    ''' expression, so an item with any NULL component adds 0 to ValorContabil rather than being
    ''' skipped by SUM.
    ''' </summary>
    Private Function ConsultaNotasAgrupadasCFOP(ByVal empresas As String, ByVal dataInicio As Date, ByVal dataFim As Date) As Repositorio.NotasFiscaisEnt
        Try
            Dim concult As New Repositorio.NotasFiscaisEnt
            Dim SQL As New Text.StringBuilder
            empresas = FiltrarCodigosEmpresas(empresas)

            SQL.Append("SELECT 0                          AS TipoNF, ")
            SQL.AppendLine("       CFOP_infep                 AS CFOP, ")
            SQL.AppendLine("       SUM(ValICMSSub_infep)      AS ValICMSSub, ")
            SQL.AppendLine("       SUM(ValTotIsenta_infep)    AS ValIsenta, ")
            SQL.AppendLine("       SUM(ValTotOutras_infep)    AS ValOutras, ")
            SQL.AppendLine("       SUM(ValTotICMS_infep)      AS ValICMSProd, ")
            SQL.AppendLine("       SUM(ValTotBaseICMS_infep)  AS ValBaseICMS, ")
            SQL.AppendLine("       SUM(COALESCE(ValTotProd_infep + ValTotIpi_infep + ValFrete_infep +  ")
            SQL.AppendLine("               ValSeguro_infep +(CASE SomaTotNFIcmsSub_nfetp WHEN 1 THEN ValIcmsSub_infep ELSE 0 END)  ")
            SQL.AppendLine("               + ValDespAcess_infep - ValDesconto_infep, 0)) AS ValorContabil ")
            SQL.AppendLine("FROM   NotasFiscaisEnt ")
            SQL.AppendLine("INNER JOIN ItensNotaFiscalEntProduto ")
            SQL.AppendLine("   ON  NotasFiscaisEnt.Empresa_nfe = ItensNotaFiscalEntProduto.Empresa_infep ")
            SQL.AppendLine("   AND NotasFiscaisEnt.Num_nfe = ItensNotaFiscalEntProduto.NumNfe_infep ")
            SQL.AppendLine("INNER JOIN NotaFiscalEntTotalProduto ")
            SQL.AppendLine("    ON  NotaFiscalEntTotalProduto.Empresa_nfetp = NotasFiscaisEnt.Empresa_nfe ")
            SQL.AppendLine("   AND NotaFiscalEntTotalProduto.NumNfe_nfetp = NotasFiscaisEnt.Num_nfe ")
            SQL.AppendLine(String.Format("WHERE  EmpresaEscr_nfe IN ({0}) ", empresas))
            SQL.AppendLine(String.Format("   AND CONVERT(DATETIME, CONVERT(VARCHAR, DataSaiEnt_nfe, 101)) BETWEEN  '{0}' AND '{1}' ", dataInicio.ToString("yyyy-MM-dd"), dataFim.ToString("yyyy-MM-dd")))
            SQL.AppendLine("   AND Especie_nfe NOT IN ('OU', 'RE') ")
            SQL.AppendLine("   AND Tipo_nfe IN (0, 2) ")
            SQL.AppendLine("   AND Status_nfe = 1 ")
            SQL.AppendLine("GROUP BY CFOP_infep ")
            SQL.AppendLine("UNION ALL       ")
            SQL.AppendLine("SELECT 1                         AS TipoNF, ")
            SQL.AppendLine("       CFOP_infp                 AS CFOP, ")
            SQL.AppendLine("       SUM(ValICMSSub_infp)      AS ValICMSSub, ")
            SQL.AppendLine("       SUM(ValTotIsenta_infp)    AS ValIsenta, ")
            SQL.AppendLine("       SUM(ValTotOutras_infp)    AS ValOutras, ")
            SQL.AppendLine("       SUM(ValTotICMS_infp)      AS ValICMSProd, ")
            SQL.AppendLine("       SUM(ValTotBaseICMS_infp)  AS ValBaseICMS, ")
            SQL.AppendLine("       SUM(COALESCE(ValTotProd_infp + ValTotIpi_infp + ValFrete_infp + ValSeguro_infp +( ")
            SQL.AppendLine("                   CASE SomaTotNFIcmsSub_nftp WHEN 1 THEN ValIcmsSub_infp ELSE 0 END)  ")
            SQL.AppendLine("                   + ValDespAcess_infp - ValDesconto_infp, 0) ) AS ValorContabil ")
            SQL.AppendLine("FROM   NotasFiscais ")
            SQL.AppendLine("INNER JOIN ItensNotaFiscalProduto ")
            SQL.AppendLine("   ON  NotasFiscais.Empresa_nf = ItensNotaFiscalProduto.Empresa_infp ")
            SQL.AppendLine("   AND NotasFiscais.Num_nf = ItensNotaFiscalProduto.NumNf_infp ")
            SQL.AppendLine("INNER JOIN NotaFiscalTotalProduto ")
            SQL.AppendLine("   ON  NotaFiscalTotalProduto.Empresa_nftp = NotasFiscais.Empresa_nf ")
            SQL.AppendLine("   AND NotaFiscalTotalProduto.NumNf_nftp = NotasFiscais.Num_nf ")
            SQL.AppendLine(String.Format("WHERE  EmpresaEscr_nf IN ({0}) ", empresas))
            SQL.AppendLine(String.Format("   AND CONVERT(DATETIME, CONVERT(VARCHAR, DataEmis_nf, 101)) BETWEEN '{0}' AND '{1}' ", dataInicio.ToString("yyyy-MM-dd"), dataFim.ToString("yyyy-MM-dd")))
            SQL.AppendLine("   AND Tipo_nf IN (0, 2) ")
            SQL.AppendLine("   AND NumNfAux_nf <> '0' ")
            SQL.AppendLine("   AND Status_nf = 0 ")
            SQL.AppendLine("GROUP BY  CFOP_infp ")
            ' ORDER BY applies to the combined UNION result, so all entry CFOPs come before the
            ' outgoing ones.
            SQL.AppendLine("ORDER BY TipoNF, CFOP   ")

            concult.loadDefaultView(SQL.ToString)

            Return concult

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Copies each row into an EstruturaApuracao, then groups by CFOP and sums the values. For
    ''' example, rows with CFOP "2102" and ICMS 10 and 5, plus a row "1102" with 3, become two
    ''' entries of 15 and 3. Groups appear in the order their CFOP first occurs.
    ''' </summary>
    Private Function RetornaListaNotasAgrupadaPorCFOP(ByVal notas As Repositorio.NotasFiscaisEnt) As List(Of EstruturaApuracao)
        Dim listaTotalApuracao As New List(Of EstruturaApuracao)
        Dim totalNotas As New List(Of EstruturaApuracao)
        Dim notasAgrupada As EstruturaApuracao

        Try

            While Not notas.DefaultView.EOF
                ' Assigning Nothing resets every field of the structure to its default (Nothing
                ' for CFOP, 0 for the values) before the row is copied.
                notasAgrupada = Nothing
                notasAgrupada.CFOP = notas.GetColumn("CFOP")
                notasAgrupada.ValorContabil = notas.GetColumn("ValorContabil")
                notasAgrupada.ValBaseICMS = notas.GetColumn("ValBaseICMS")
                notasAgrupada.ValICMSProd = notas.GetColumn("ValICMSProd")
                notasAgrupada.ValIsenta = notas.GetColumn("ValIsenta")
                notasAgrupada.ValOutras = notas.GetColumn("ValOutras")
                totalNotas.Add(notasAgrupada)
                ' This loop advances through the recordset exposed by DefaultView, the same one
                ' whose EOF ends the loop.
                notas.DefaultView.MoveNext()
            End While
            listaTotalApuracao = (From e In totalNotas
                                  Group By CFOP = e.CFOP
                                      Into ValBaseICMS = Sum(e.ValBaseICMS),
                                  ValICMSProd = Sum(e.ValICMSProd),
                                  ValIsenta = Sum(e.ValIsenta),
                                  ValorContabil = Sum(e.ValorContabil),
                                  ValOutras = Sum(e.ValOutras)
                                  Select New EstruturaApuracao With {
                                      .CFOP = CFOP,
                                      .ValBaseICMS = ValBaseICMS,
                                      .ValICMSProd = ValICMSProd,
                                      .ValIsenta = ValIsenta,
                                      .ValorContabil = ValorContabil,
                                      .ValOutras = ValOutras
                                      }).ToList()
            Return listaTotalApuracao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the named field from the recordset's current row. DBNull becomes 0; anything else is
    ''' converted with CDbl, which throws on text that is not numeric. The Pará callers pass the
    ''' single-row closure aggregate, so the current row is its only row.
    ''' </summary>
    Private Function RetornaValores(ByVal tipo As Byte, ByVal consulta As Recordset, ByVal coluna As String) As Double
        Dim retorno As New Object

        Try
            retorno = consulta.Fields(coluna).Value
            If TypeOf retorno Is DBNull Then
                Return 0
            Else
                Return CDbl(retorno)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Keeps only the comma-separated items that parse as Long, after trimming, and rejoins them
    ''' with commas, so " 1, 2,abc,007" becomes "1,2,7". Nothing, or a list with no numeric item,
    ''' gives an empty string. Every query here builds its IN list from this result.
    ''' </summary>
    Private Function FiltrarCodigosEmpresas(ByVal empresas As String) As String
        Dim codigos As New List(Of String)
        Dim codigo As Long

        If empresas Is Nothing Then
            Return ""
        End If

        For Each item As String In empresas.Split(","c)
            If Long.TryParse(item.Trim(), codigo) Then
                codigos.Add(codigo.ToString())
            End If
        Next

        Return String.Join(",", codigos)
    End Function

    ''' <summary>
    ''' Removes hyphens, spaces and parentheses, so "(91) 3333-4444" becomes "9133334444". Digits
    ''' and any other characters are left as they are.
    ''' </summary>
    Private Function FormataTelefone(ByVal telefone As String) As String
        Dim telefoneformt As String

        Try

            telefoneformt = Replace(telefone, "-", "")
            telefoneformt = Replace(telefoneformt, " ", "")
            telefoneformt = Replace(telefoneformt, "(", "")
            telefoneformt = Replace(telefoneformt, ")", "")

            Return telefoneformt

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets disposedValue to True; the flag is set again on every call.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Calls Dispose(True) and then suppresses finalization, following the usual IDisposable
    ''' pattern, so callers can place the COM class in a Using block.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Totals for one CFOP, used by the Pará DAI and CAI records. Being a structure, it is copied
    ''' by value into the lists.
    ''' </summary>
    Private Structure EstruturaApuracao
        Property CFOP As String
        Property ValorContabil As Double
        Property ValBaseICMS As Double
        Property ValICMSProd As Double
        Property ValIsenta As Double
        Property ValOutras As Double
    End Structure
    ''' <summary>
    ''' These values are sent as TipoApur_fa in the closure query to choose which state's closure
    ''' rows are summed.
    ''' </summary>
    Enum EstadoApuracao As Integer
        Para = 8
        Ceara = 11
    End Enum
End Class
