' Builds SQL text, runs it through repository objects and returns them or a ResultadoExecucao, to
' query and remove links between invoices, purchase-process installments, site cash records,
' material returns and sales. Integer arguments are placed straight into the SQL, and text
' arguments have null turned into an empty string and single quotes doubled before being quoted.
' ExcluirVinculoDaParcelaComNF drives a chain. It lists orphan process links through
' BuscarNotaFiscalEntradaSemParcela, clears report rows through
' ExcluirVinculoDoRelatorioComProcesso, deletes the link, then asks
' VerificarExclusaoNFSemVinculoProcCxObra whether the invoice may stay. That check relies on
' VerificarSeNFPossuiVinculoProcOUCaixaObra and ConsultarNotasFiscaisEntPorChave. Every Catch
' rethrows the exception unchanged.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Interfaces.Infra

Partial Public Class GerNotaFiscal
#Region "Consulta Nota Fiscal de Saída Referenciada"

    ''' <summary>
    ''' Loads each note referenced by the outgoing note (EmpresaNF_nfr, NumNF_nfr), with its
    ''' species, issue date, series, type, model code, electronic key and issuer registration data.
    ''' The address subquery comes from MontaEnderecoNFSaida and is joined on the referenced company
    ''' and number, so it must expose Empresa_NfEnd and NumNf_NfEnd. A referenced note with no
    ''' NotaFiscalElet row still appears, with a NULL key, because of the LEFT JOIN. One missing a
    ''' model or address row is dropped by the INNER JOINs.
    ''' </summary>
    Public Function ConsultarNotaFiscalReferenciadaSaida(EmpresaNF_nfr As Integer, NumNF_nfr As Integer) As NotaFiscalReferenciada
        Try
            Dim oNotaFiscalReferenciada As New NotaFiscalReferenciada
            Dim SQLText As String

            ' The CASE has no ELSE, so a Tipo_nf outside 0 to 2 yields a NULL Tipo_nfDescricao
            ' rather than a label.
            SQLText = String.Format("SELECT nfr.EmpresaNF_nfr, 
                       nfr.NumNF_nfr, 
                       nfr.Num_nfr, 
                       nfr.EntSai_nfr, 
                       nfr.EmpresaNFRef_nfr, 
                       nfr.NumNFRef_nfr, 
                       nf.Especie_nf, 
                       nf.DataEmis_nf, 
                       nf.Serie_nf, 
                       nf.NumNfAux_nf, 
                       nf.Tipo_nf, 
                       CASE nf.Tipo_nf 
                           WHEN 0 THEN '0 - Estadual' 
                           WHEN 1 THEN '1 - Municipal' 
                           WHEN 2 THEN '2 - Mista' 
                       END AS Tipo_nfDescricao, 
                       mnf.CodModelo_mnf, 
                       ende.InscEstadual AS Emitente_InscrEst_NfEnd, 
                       ende.TipoPes AS Emitente_TipoPes_NfEnd, 
                       ende.CNPJ AS Emitente_CNPJ_NfEnd, 
                       ende.CodIBGE AS Emitente_CodIBGE_NfEnd, 
                       nfe.ChaveNFe_nfe 
                    FROM NotaFiscalReferenciada nfr 
                    INNER JOIN NotasFiscais nf 
                        ON nfr.EmpresaNFRef_nfr = nf.Empresa_nf 
                        AND nfr.NumNFRef_nfr = nf.Num_nf 
                    INNER JOIN ModeloNF mnf 
                        ON nf.NumMnf_nf = mnf.Num_mnf 
                    LEFT JOIN NotaFiscalElet nfe 
                        ON nf.Empresa_nf = nfe.Empresa_nfe 
                        AND nf.Num_nf = nfe.NumNf_nfe 
                    INNER JOIN ({0}) ende 
                        ON nfr.EmpresaNFRef_nfr = ende.Empresa_NfEnd 
                        AND nfr.NumNFRef_nfr = ende.NumNf_NfEnd 
                    WHERE nfr.EmpresaNF_nfr = {1} 
                        AND nfr.NumNF_nfr = {2}
            ", MontaEnderecoNFSaida(TipoEnderecoSaida.EmpresaEscrituracao, -1, -1, -1, -1), EmpresaNF_nfr, NumNF_nfr)

            ' Fills the object's default view from the SQL, and the caller reads the rows from it;
            ' zero rows are possible when the note references nothing.
            oNotaFiscalReferenciada.loadDefaultView(SQLText)

            Return oNotaFiscalReferenciada
        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Returns one row per product item of every note referenced by the given outgoing note, with
    ''' the item number aliased as nItem and the electronic key repeated on each item. Sorting is by
    ''' item number only. With two referenced notes each holding items 1 and 2, the rows come out as
    ''' 1, 1, 2, 2 with the notes interleaved, so callers must use Empresa_infp and NumNf_infp to
    ''' tell them apart.
    ''' </summary>
    Public Function ConsultarItensNotaFiscalReferenciada(EmpresaNF_nfr As Integer, NumNF_nfr As Integer) As ItensNotaFiscalProduto
        Try
            Dim oItensNotaFiscalProduto As New ItensNotaFiscalProduto
            Dim SQLText As String

            SQLText = String.Format("SELECT 
                       nfe.ChaveNFe_nfe, 
                       infp.Num_infp AS nItem,
                       infp.Empresa_infp,
                       infp.NumNf_infp
                    FROM NotaFiscalReferenciada nfr 
                    INNER JOIN NotasFiscais nf 
                        ON nfr.EmpresaNFRef_nfr = nf.Empresa_nf 
                        AND nfr.NumNFRef_nfr = nf.Num_nf 
                    LEFT JOIN NotaFiscalElet nfe 
                        ON nf.Empresa_nf = nfe.Empresa_nfe 
                        AND nf.Num_nf = nfe.NumNf_nfe 
                    INNER JOIN ItensNotaFiscalProduto infp
                        ON nf.Empresa_nf = infp.Empresa_infp 
                        AND nf.Num_nf = infp.NumNf_infp
                    WHERE nfr.EmpresaNF_nfr = {0} 
                        AND nfr.NumNF_nfr = {1}
                    ORDER BY infp.Num_infp
            ", EmpresaNF_nfr, NumNF_nfr)

            oItensNotaFiscalProduto.loadDefaultView(SQLText)

            Return oItensNotaFiscalProduto
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Returns the invoice-to-process links of one process whose installment number has no matching
    ''' Parc_Proc row. These are links left behind after their installment vanished, and
    ''' ExcluirVinculoDaParcelaComNF consumes them.
    ''' </summary>
    Public Function BuscarNotaFiscalEntradaSemParcela(Empresa As Int16, Obra As String, Processo As Integer) As Notfisc_Proc
        Dim sbSQL As New StringBuilder
        Dim oRetorno As New Notfisc_Proc

        Try

            ' Obra is quoted text, so Nothing becomes an empty string and a quote is doubled, for
            ' example O'B turns into 'O''B' in the SQL.
            sbSQL.AppendFormat("SELECT * 
                                 FROM Notfisc_Proc nf
                                WHERE nf.Empresa_proc = {0} 
                                  AND nf.Obra_Proc = '{1}'
                                  AND nf.Num_Proc = {2}
                                  AND NOT EXISTS (SELECT NULL
                                                    FROM Parc_Proc p
                                                   WHERE p.Empresa_proc = nf.Empresa_proc
                                                     AND p.Obra_Proc = nf.Obra_Proc
                                                     AND p.Num_Proc = nf.Num_Proc
                                                     AND p.NumParc_Proc = nf.NumParc_Proc)",
                               Empresa,
                               If(Obra, "").Replace("'", "''"),
                               Processo)

            oRetorno.loadDefaultView(sbSQL.ToString)

            Return oRetorno

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Same table and filters as BuscarNotaFiscalEntradaSemParcela plus an exact installment
    ''' number, and without the missing-installment test, so it returns links whether or not
    ''' Parc_Proc still has the installment.
    ''' </summary>
    Public Function BuscarNotaFiscalEntPorParcela(Empresa As Int16, Obra As String, processo As Integer, parcela As Integer) As Notfisc_Proc
        Dim sbSQL As New StringBuilder
        Dim oRetorno As New Notfisc_Proc

        Try

            sbSQL.AppendFormat("SELECT * 
                                 FROM Notfisc_Proc nf
                                WHERE nf.Empresa_proc = {0} 
                                  AND nf.Obra_Proc = '{1}'
                                  AND nf.Num_Proc = {2}
                                  AND nf.NumParc_Proc = {3}", Empresa, If(Obra, "").Replace("'", "''"), processo, parcela)

            oRetorno.loadDefaultView(sbSQL.ToString)

            Return oRetorno

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Removes every orphan invoice link of the process and reports the affected invoice numbers.
    ''' On success, the message is the numbers joined with a trailing pipe, for example 123|456|. It
    ''' stops at the first invoice whose check fails and then adds no message.
    ''' </summary>
    Public Function ExcluirVinculoDaParcelaComNF(Empresa As Int16, Obra As String, Processo As Integer) As ResultadoExecucao
        Dim oNotafisc_Proc As New Notfisc_Proc
        Dim oResultadoExec As New ResultadoExecucao
        Dim iNumeroNF As Integer

        Dim sRetorno As String = String.Empty

        Try

            oNotafisc_Proc = BuscarNotaFiscalEntradaSemParcela(Empresa, Obra, Processo)
            ' Set before the loop so that a process with no orphan links returns success with an
            ' empty message.
            oResultadoExec.Sucesso = True

            While Not oNotafisc_Proc.DefaultView.EOF
                iNumeroNF = oNotafisc_Proc.NumNfe_Proc
                ' Numbers are collected before the check, so the message lists every invoice
                ' processed, each followed by a pipe.
                sRetorno += iNumeroNF & "|"

                ' Report rows for this installment are removed before the link row itself, taking
                ' the installment number from the current row.
                ExcluirVinculoDoRelatorioComProcesso(Empresa, Obra, Processo, oNotafisc_Proc.NumParc_Proc)

                ' Deletes the current link row using the data of the current record.
                oNotafisc_Proc.Delete(oNotafisc_Proc.GetInfoData)

                ' Runs after the delete, so the link just removed no longer counts as a process
                ' link for this invoice. Only the Sucesso flag of the check is carried over.
                oResultadoExec.Sucesso = VerificarExclusaoNFSemVinculoProcCxObra(Empresa, iNumeroNF).Sucesso

                If Not oResultadoExec.Sucesso Then
                    ' Links already deleted in earlier passes stay deleted; leaving here only
                    ' skips the rest and suppresses the message.
                    Exit While
                End If
            End While

            If oResultadoExec.Sucesso Then
                oResultadoExec.AddMensagem(sRetorno)
            End If

            Return oResultadoExec
        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Sub ExcluirVinculoDoRelatorioComProcesso(Empresa As Int16, Obra As String, Processo As Integer, Parcela As Integer)
        ' Deletes the RelAdmObraProc rows matching company, site, process and installment, with
        ' the four Where values combined by AND in DeleteFromQuery.
        Dim oRelAdmObraProc As New RelAdmObraProc

        Try

            With oRelAdmObraProc
                .Where.Empresa_RelProc.Value = Empresa
                .Where.ObraProc_RelProc.Value = Obra
                .Where.NumProc_RelProc.Value = Processo
                .Where.NumParc_RelProc.Value = Parcela

                .Query.DeleteFromQuery("AND")
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether an invoice can remain after losing a process link. If it is still tied to a
    ''' process or a site cash record, Sucesso is set true. Otherwise the entry note is loaded: when
    ''' both NumNfAux_nfe and DataEmis_nfe are filled, status 1 adds a "conferido" message and
    ''' leaves Sucesso unset, while any other status sets it true. When either field is empty,
    ''' Sucesso is left as constructed.
    ''' </summary>
    Public Function VerificarExclusaoNFSemVinculoProcCxObra(Empresa As Int16, NumeroNF As Integer) As ResultadoExecucao
        Dim oResultadoExec As New ResultadoExecucao

        Try

            If Not VerificarSeNFPossuiVinculoProcOUCaixaObra(Empresa, NumeroNF) Then
                Dim oNotaFiscalEnt As NotasFiscaisEntInfo

                oNotaFiscalEnt = ConsultarNotasFiscaisEntPorChave(Empresa, NumeroNF).GetInfoData

                ' VB's And evaluates both sides, so both columns are always read from the loaded
                ' record.
                If oNotaFiscalEnt.GetValueColumn("NumNfAux_nfe") <> "" And oNotaFiscalEnt.GetValueColumn("DataEmis_nfe").ToString <> "" Then
                    If oNotaFiscalEnt.GetValueColumn("Status_nfe") = 1 Then
                        oResultadoExec.AddMensagem("O documento fiscal " & NumeroNF & " não será excluído, pois está conferido.")

                    Else
                        oResultadoExec.Sucesso = True
                    End If
                End If

            Else
                oResultadoExec.Sucesso = True
            End If

            Return oResultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when the invoice number appears in Notfisc_Proc or CaixaObra for the company. Both
    ''' halves select the filtered number itself and UNION removes duplicates, so the result holds
    ''' at most one row.
    ''' </summary>
    Private Function VerificarSeNFPossuiVinculoProcOUCaixaObra(Empresa As Int16, NumeroNF As Integer) As Boolean
        Dim oNotafisc_Proc As New Notfisc_Proc
        Dim sbSQL As New StringBuilder

        Try

            sbSQL.AppendFormat("SELECT NumNfe_Proc FROM Notfisc_Proc
                                WHERE Empresa_Proc = {0} 
                                  AND NumNfe_Proc =  {1}
                                UNION  
                               SELECT NumNfe_cx FROM CaixaObra 
                                WHERE Empresa_cx = {0} 
                                  AND NumNfe_cx = {1}", Empresa, NumeroNF)

            oNotafisc_Proc.loadDefaultView(sbSQL.ToString)

            Return (oNotafisc_Proc.RowCount > 0)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the entry note by its key pair (company, number) and returns the repository object,
    ''' which has no row if the key does not exist.
    ''' </summary>
    Public Function ConsultarNotasFiscaisEntPorChave(Empresa As Int16, NumeroNF As Integer) As NotasFiscaisEnt
        Try

            Dim oNotasFiscaisEnt As New NotasFiscaisEnt

            oNotasFiscaisEnt.LoadByPrimaryKey(Empresa, NumeroNF)

            Return oNotasFiscaisEnt
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sucesso is set true only when the outgoing note has no non-deleted return with Operacao_devm
    ''' other than 0. The EXISTS keeps the note row only when such a return exists. With no As
    ''' clause the declared return type is Object, and callers get the ResultadoExecucao typed as
    ''' Object.
    ''' </summary>
    Public Function ConsultarVinculoNotaFiscalSaida(empresa As Short, num_nf As Integer)
        Dim oResultadoExecucao As New ResultadoExecucao
        Dim sbSQL As New String("")
        Dim oDevolucaoMaterial As New DevolucaoMaterial

        Try
            sbSQL = String.Format("SELECT * FROM NotasFiscais AS nf1
                    WHERE nf1.Empresa_nf = {0} AND nf1.Num_nf = {1} AND 
                    EXISTS(SELECT * FROM DevolucaoMaterial 
                    WHERE Empresa_devm = nf1.Empresa_nf AND NumNfSai_devm = nf1.Num_nf AND Excluido_devm = 0 AND Operacao_devm <> 0)", empresa, num_nf)

            oDevolucaoMaterial.loadDefaultView(sbSQL.ToString())

            If oDevolucaoMaterial.RowCount = 0 Then
                oResultadoExecucao.Sucesso = True
            End If

            Return oResultadoExecucao

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the non-deleted returns of an outgoing note. With none, Sucesso is set true. Otherwise
    ''' Sucesso is left as constructed and Mensagem holds the return numbers joined by comma and
    ''' space, for example returns 5 and 8 give "5, 8".
    ''' </summary>
    Public Function ConsultarVinculoNotaFiscalSaidaComDevolucao(empresa_nf As Short, num_nf As Integer) As ResultadoExecucao
        Dim oResultadoExecucao As New ResultadoExecucao
        Dim sbSQL As New String("")
        Dim oDevolucaoMaterial As New DevolucaoMaterial
        Dim sDevolucoes As String = ""

        Try
            sbSQL = String.Format("SELECT Num_devm FROM NotasFiscais AS nf1
                    Inner join DevolucaoMaterial On nf1.Empresa_nf = Empresa_devm AND nf1.Num_nf = NumNfSai_devm
                    WHERE nf1.Empresa_nf = {0} AND nf1.Num_nf = {1} AND Excluido_devm = 0 ", empresa_nf, num_nf)

            oDevolucaoMaterial.loadDefaultView(sbSQL.ToString())

            If oDevolucaoMaterial.RowCount = 0 Then

                oResultadoExecucao.Sucesso = True

            Else

                ' Walks the loaded rows with MoveNext until EOF, and the separator is added only
                ' once the text is not empty, so no leading comma appears.
                While Not oDevolucaoMaterial.DefaultView.EOF

                    If Not String.IsNullOrEmpty(sDevolucoes) Then
                        sDevolucoes += ", "
                    End If

                    sDevolucoes += CStr(oDevolucaoMaterial.Num_devm)

                    oDevolucaoMaterial.MoveNext()
                End While

                oResultadoExecucao.Mensagem = sDevolucoes

            End If

            Return oResultadoExecucao

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every return tied to the entry note, joined to the entry note and to the outgoing
    ''' note. A return whose outgoing or entry note is missing is dropped by the INNER JOINs. Unlike
    ''' the other return checks, deleted returns are not filtered out.
    ''' </summary>
    Public Function ConsultarVinculoNotaFiscalComDevolucao(Empresa_nf As Short, Num_nfe As Integer) As DevolucaoMaterial
        Dim sSql As New String("")
        Dim oDevolucaoMaterial As New DevolucaoMaterial

        Try
            sSql = String.Format("SELECT * FROM DevolucaoMaterial AS dm 
                    INNER JOIN NotasFiscaisEnt AS nfe ON nfe.Num_nfe = dm.NumNfEnt_devm AND nfe.Empresa_nfe = dm.Empresa_devm
                    INNER JOIN NotasFiscais AS nf ON nf.Empresa_nf = dm.Empresa_devm AND nf.Num_nf = dm.NumNfSai_devm
                    WHERE dm.Empresa_devm = {0} AND dm.NumNfEnt_devm = {1}", Empresa_nf, Num_nfe)

            oDevolucaoMaterial.loadDefaultView(sSql.ToString)

            Return oDevolucaoMaterial

        Catch
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Returns the highest outgoing note number that references the entry note and has no
    ''' non-deleted return for the same company, entry and outgoing note. COALESCE turns an empty
    ''' set into 0. Example: outgoing notes 10 and 12 reference entry 7 and an active return exists
    ''' for 12, so the result is 10.
    ''' </summary>
    Public Function ConsultarNumeroNotaFiscalDevolucao(EmpresaNF_nfr As Integer, NumNFRef_nfr As Integer) As Integer
        Dim oNotaFiscalReferenciada As New NotaFiscalReferenciada
        Dim sSql As New String("")

        Try
            sSql = String.Format("SELECT Coalesce(MAX(NumNF_nfr), 0 ) AS NumNf_nfr
                    FROM NotaFiscalReferenciada AS nfr 
                    INNER JOIN NotasFiscaisEnt AS nfe ON nfe.Empresa_nfe = nfr.EmpresaNFRef_nfr AND nfr.NumNFRef_nfr = nfe.Num_nfe
                    WHERE nfr.EmpresaNFRef_nfr = {0} AND nfr.NumNFRef_nfr = {1}
                    AND NOT EXISTS(SELECT Num_devm FROM DevolucaoMaterial AS dm 
                    WHERE dm.Empresa_devm = nfr.EmpresaNF_nfr AND dm.NumNfEnt_devm = nfr.NumNFRef_nfr AND dm.NumNfSai_devm = nfr.NumNF_nfr AND dm.Excluido_devm = 0)", _
                    EmpresaNF_nfr, _
                    NumNFRef_nfr)

            oNotaFiscalReferenciada.loadDefaultView(sSql.ToString)

            Return oNotaFiscalReferenciada.NumNF_nfr

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the outgoing note by company and number; the returned object is empty when the key
    ''' does not exist.
    ''' </summary>
    Public Function ConsultarNotaFiscalSaida(empresa_nf As Short, Num_nf As Integer) As Repositorio.NotasFiscais
        Dim oNotasFiscais As New Repositorio.NotasFiscais
        Try
            oNotasFiscais.LoadByPrimaryKey(empresa_nf, Num_nf)

            Return oNotasFiscais
        Catch
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Exclui o vinculo de notas fiscais versus a venda
    ''' </summary>
    ''' <param name="empresaVenda"></param>
    ''' <param name="numeroNF"></param>
    ''' <param name="obraVenda"></param>
    ''' <param name="numeroVenda"></param>
    ''' <remarks>Atenção método convertido para sql.</remarks>
    Public Sub ExcluirVinculoNotaVenda(empresaVenda As Integer, numeroNF As Integer, obraVenda As String, numeroVenda As Integer)
        ' Deletes only the sale link matching all four values (company, invoice, site and sale
        ' number).
        Dim oVinculoNotaVenda As New VinculoNotaVenda
        Dim sbSQL As New StringBuilder
        Try
            sbSQL.AppendLine(String.Format("DELETE 
                             FROM VinculoNotaVenda
                             WHERE EmpresaNf_Vnv = {0}
                                AND NumNf_Vnv = {1}
                                AND ObraVen_Vnv = '{2}'
                                AND NumVen_Vnv  = {3}
                           ", empresaVenda, numeroNF, If(obraVenda, "").Replace("'", "''"), numeroVenda))
            oVinculoNotaVenda.ExecuteSql(sbSQL.ToString)

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui o vinculo da nota versa a venda
    ''' </summary>
    ''' <param name="empresaVenda"></param>
    ''' <param name="numeroNF"></param>
    ''' <remarks>Atenção método convertido para sql.</remarks>
    Public Sub ExcluirVinculoNotaVenda(empresaVenda As Integer, numeroNF As Integer)
        ' Deletes every sale link of the invoice, whatever site or sale it points to.
        Dim oVinculoNotaVenda As New VinculoNotaVenda
        Dim sbSQL As New StringBuilder
        Try
            sbSQL.AppendLine(String.Format("DELETE 
                             FROM VinculoNotaVenda
                             WHERE EmpresaNf_Vnv = {0}
                                AND NumNf_Vnv = {1}
                           ", empresaVenda, numeroNF))
            oVinculoNotaVenda.ExecuteSql(sbSQL.ToString)

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui o vinculo de notas fiscais versus a venda
    ''' </summary>
    ''' <param name="empresaVenda"></param>
    ''' <param name="obraVenda"></param>
    ''' <remarks>Atenção método convertido para sql.</remarks>
    Public Sub ExcluirVinculoNotaVenda(empresaVenda As Integer, obraVenda As String)
        ' Deletes the sale links of every sale of the site within the company. The join to
        ' NotasFiscais limits this to links whose invoice exists there.
        Dim oVinculoNotaVenda As New VinculoNotaVenda
        Dim sbSQL As New StringBuilder
        Try
            sbSQL.AppendLine(String.Format("DELETE VinculoNotaVenda 
                             FROM VinculoNotaVenda
                             INNER JOIN NotasFiscais
                                 ON NotasFiscais.Empresa_nf = VinculoNotaVenda.EmpresaNf_Vnv 
                                 AND NotasFiscais.Num_nf = VinculoNotaVenda.NumNf_Vnv
                             WHERE EmpresaNf_Vnv = {0}
                               AND ObraVen_Vnv = '{1}'
                           ", empresaVenda, If(obraVenda, "").Replace("'", "''")))
            oVinculoNotaVenda.ExecuteSql(sbSQL.ToString)

        Catch
            Throw
        End Try
    End Sub

    Public Function RetornarSqlExcluirVinculoNotaVenda(empresaVenda As Integer, obraVenda As String, numeroVenda As Integer) As String
        ' Only builds the DELETE text and returns it for the caller to run, so nothing touches the
        ' database here. Each clause is its own line, for example WHERE
        ' VinculoNotaVenda.EmpresaNf_Vnv = 1 followed by AND lines for site and sale.
        Dim oVinculoNotaVendaParcela As New VinculoNotaVendaParcela
        Dim sbSQL As New StringBuilder
        Dim retorno As String
        Try
            sbSQL.AppendLine("DELETE VinculoNotaVenda")
            sbSQL.AppendLine("FROM VinculoNotaVenda")
            sbSQL.AppendLine(String.Format("WHERE VinculoNotaVenda.EmpresaNf_Vnv = {0}", empresaVenda))
            sbSQL.AppendLine(String.Format("    AND VinculoNotaVenda.ObraVen_Vnv = '{0}'", If(obraVenda, "").Replace("'", "''")))
            sbSQL.AppendLine(String.Format("    AND VinculoNotaVenda.NumVen_Vnv =  {0}", numeroVenda))
            retorno = sbSQL.ToString

            Return retorno
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método excluir vinculo da parcela com a nota
    ''' </summary>
    ''' <param name="empresaVenda"></param>
    ''' <param name="numeroNF"></param>
    Public Sub ExcluirVinculoNotaVendaParcela(empresaVenda As Integer, numeroNF As Integer)
        ' Deletes every installment link of the invoice in the company, across all sales and
        ' installments.
        Dim oVinculoNotaVendaParcela As New VinculoNotaVendaParcela
        Dim sbSQL As New StringBuilder
        Try

            sbSQL.AppendLine(String.Format("DELETE 
                             FROM VinculoNotaVendaParcela
                             WHERE Empresa_vnvp = {0}
                                AND NumNF_vnvp = {1}
                           ", _
                                           empresaVenda, _
                                           numeroNF _
                                           ))
            oVinculoNotaVendaParcela.ExecuteSql(sbSQL.ToString)

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui o vinculo da nota versus a parcela 
    ''' </summary>
    ''' <param name="empresaVenda"></param>
    ''' <param name="obraVenda"></param>
    ''' <remarks>Atenção metodo alterado para sql</remarks>
    Public Sub ExcluirVinculoNotaVendaParcela(empresaVenda As Integer, obraVenda As String)
        ' Deletes the installment links of every sale of the site in the company. The join to
        ' NotasFiscais keeps only links whose invoice exists there.
        Dim oVinculoNotaVendaParcela As New VinculoNotaVendaParcela
        Dim sbSQL As New StringBuilder
        Try
            sbSQL.AppendLine(String.Format("DELETE VinculoNotaVendaParcela 
                             FROM VinculoNotaVendaParcela
                             INNER JOIN NotasFiscais
                                 ON NotasFiscais.Empresa_nf = VinculoNotaVendaParcela.Empresa_vnvp 
                                 AND NotasFiscais.Num_nf = VinculoNotaVendaParcela.NumNF_vnvp
                             WHERE Empresa_vnvp = {0}
                               AND ObraVend_vnvp = '{1}'
                           ", empresaVenda, If(obraVenda, "").Replace("'", "''")))
            oVinculoNotaVendaParcela.ExecuteSql(sbSQL.ToString)

        Catch
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Método excluir vinculo da parcela com a nota
    ''' </summary>
    ''' <param name="empresaVenda"></param>
    ''' <param name="numeroNF"></param>
    ''' <param name="obraVenda"></param>
    ''' <param name="numeroVenda"></param>
    ''' <param name="numParcela"></param>
    ''' <param name="numParcGer"></param>
    ''' <param name="tipoParc"></param>
    Public Sub ExcluirVinculoNotaVendaParcela(empresaVenda As Integer, numeroNF As Integer, obraVenda As String, numeroVenda As Integer,
                                              numParcela As Integer, numParcGer As Integer, tipoParc As String)
        ' Deletes only the installment link matching all seven values. tipoParc is quoted text and
        ' gets the same null and quote handling as the site code.
        Dim oVinculoNotaVendaParcela As New VinculoNotaVendaParcela
        Dim sbSQL As New StringBuilder

        Try
            sbSQL.AppendLine(String.Format("DELETE 
                             FROM VinculoNotaVendaParcela
                             WHERE Empresa_vnvp = {0}
                                AND NumNF_vnvp = {1}
                                AND ObraVend_vnvp = '{2}'
                                AND NumVend_vnvp  = {3}
                                AND NumParc_vnvp  = {4}
                                AND NumParcGer_vnvp  = {5}
                                AND TipoParc_vnvp = '{6}'

                           ", _
                                           empresaVenda, _
                                           numeroNF, _
                                           If(obraVenda, "").Replace("'", "''"), _
                                           numeroVenda, _
                                           numParcela, _
                                           numParcGer, _
                                           If(tipoParc, "").Replace("'", "''") _
                                           ))
            oVinculoNotaVendaParcela.ExecuteSql(sbSQL.ToString)

        Catch
            Throw
        End Try
    End Sub

End Class
