' Lists the invoices in one electronic-invoice lot and loads the additional-information lines of a
' single invoice. ConsultarLoteNFe writes one SELECT over outbound invoice tables and one over
' inbound invoice tables, each joined to its electronic-invoice table. It glues them with UNION
' ALL into a derived table, joins that table to the lot table and filters by the lot number.
' ConsultarInformacoesAdicionaisNotaFiscal is a separate, single-table query keyed by company and
' invoice number.
Partial Public Class GerNotaFiscal

    Public Function ConsultarLoteNFe(Num_nfle As Integer) As UAUADODB.Recordset
        Try
            Dim consultaNotas As New Repositorio.NotasFiscais

            consultaNotas.Query.AddResultExpression("1", "EntradaSaida")
            consultaNotas.Query.AddResultColumn("Empresa_nf")
            consultaNotas.Query.AddResultColumn("EmpresaEscr_nf")
            consultaNotas.Query.AddResultColumn("Num_nf")
            consultaNotas.Query.AddResultColumn("NumNfle_nf")
            consultaNotas.Query.AddResultColumn("ChaveNFe_nfe")
            consultaNotas.Query.AddResultColumn("NaturezaOperacaoNFe_nfe")
            consultaNotas.Query.AddResultColumn("Protocolo_nfe")
            consultaNotas.Query.AddResultColumn("Situacao_nfe")
            consultaNotas.Query.AddResultColumn("CRT_nfe")
            ' Because this is an inner join, an invoice with no matching NotaFiscalElet row drops
            ' out of the lot result.
            consultaNotas.Joins.Add("NotaFiscalElet", DAL.JoinParameter.enumJoinType.Inner)
            consultaNotas.Joins("NotaFiscalElet").Empresa_nf.JoinColumn = "Empresa_nfe"
            consultaNotas.Joins("NotaFiscalElet").Num_nf.JoinColumn = "NumNf_nfe"

            Dim consultaNotasEnt As New Repositorio.NotasFiscaisEnt

            consultaNotasEnt.Query.AddResultExpression("0", "EntradaSaida")
            ' The aliases give the inbound columns the same names as the outbound SELECT, in the
            ' same order. UNION ALL matches columns by position, so a column added to or moved in
            ' one SELECT must be mirrored in the other.
            consultaNotasEnt.Query.AddResultColumn("Empresa_nfe", "Empresa_nf")
            consultaNotasEnt.Query.AddResultColumn("EmpresaEscr_nfe", "EmpresaEscr_nf")
            consultaNotasEnt.Query.AddResultColumn("Num_nfe", "Num_nf")
            consultaNotasEnt.Query.AddResultColumn("NumNfle_nfe", "NumNfle_nf")
            consultaNotasEnt.Query.AddResultColumn("ChaveNFe_nfe", "ChaveNFe_nfe")
            consultaNotasEnt.Query.AddResultColumn("NaturezaOperacaoNFe_nfee", "NaturezaOperacaoNFe_nfe")
            consultaNotasEnt.Query.AddResultColumn("Protocolo_nfee", "Protocolo_nfe")
            consultaNotasEnt.Query.AddResultColumn("Situacao_nfee", "Situacao_nfe")
            consultaNotasEnt.Query.AddResultColumn("CRT_nfee", "CRT_nfe")
            consultaNotasEnt.Joins.Add("NotaFiscalEntElet", DAL.JoinParameter.enumJoinType.Inner)

            consultaNotasEnt.Joins("NotaFiscalEntElet").Empresa_nfe.JoinColumn = "Empresa_nfee"
            consultaNotasEnt.Joins("NotaFiscalEntElet").Num_nfe.JoinColumn = "NumNfe_nfee"

            Dim composicaoJoin As New System.Text.StringBuilder

            ' GenerateSQL only produces SQL text and does not run the query. UNION ALL keeps
            ' duplicate rows rather than removing them.
            composicaoJoin.Append(consultaNotas.Query.GenerateSQL("AND"))
            composicaoJoin.Append(" UNION ALL ")
            composicaoJoin.Append(consultaNotasEnt.Query.GenerateSQL("AND"))

            Dim consultaNotaFiscalLoteNFe As New Repositorio.NotaFiscalLoteNFe

            consultaNotaFiscalLoteNFe.Query.AddResultColumn("Num_nfle")
            consultaNotaFiscalLoteNFe.Query.AddResultColumn("NumLote_nfle")
            consultaNotaFiscalLoteNFe.Query.AddResultColumn("DataEnvio_nfle")
            consultaNotaFiscalLoteNFe.Query.AddResultColumn("NumRecibo_nfle")
            consultaNotaFiscalLoteNFe.Query.AddResultColumn("Usrcad_nfle")
            consultaNotaFiscalLoteNFe.Query.AddResultColumn("ObsRetorno_nfle")
            consultaNotaFiscalLoteNFe.Query.AddResultExpression("EntradaSaida")
            consultaNotaFiscalLoteNFe.Query.AddResultColumn("Empresa_nf")
            consultaNotaFiscalLoteNFe.Query.AddResultColumn("EmpresaEscr_nf")
            consultaNotaFiscalLoteNFe.Query.AddResultColumn("Num_nf")
            consultaNotaFiscalLoteNFe.Query.AddResultColumn("ChaveNFe_nfe")
            consultaNotaFiscalLoteNFe.Query.AddResultColumn("NaturezaOperacaoNFe_nfe")
            consultaNotaFiscalLoteNFe.Query.AddResultColumn("Protocolo_nfe")
            consultaNotaFiscalLoteNFe.Query.AddResultColumn("Situacao_nfe")
            consultaNotaFiscalLoteNFe.Query.AddResultColumn("CRT_nfe")
            consultaNotaFiscalLoteNFe.Joins.Add(composicaoJoin.ToString(), "NotasFiscais", DAL.JoinParameter.enumJoinType.Inner, True)
            consultaNotaFiscalLoteNFe.Joins("NotasFiscais").Num_nfle.JoinColumn = "NumNfle_nf"
            consultaNotaFiscalLoteNFe.Where.Num_nfle.Value = Num_nfle
            ' Only here does the combined query run. Each lot row is repeated once per invoice in
            ' it, and because the join is inner, a lot with no invoices returns no rows.
            consultaNotaFiscalLoteNFe.Query.Load("AND")

            Return consultaNotaFiscalLoteNFe.DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function ConsultarInformacoesAdicionaisNotaFiscal(
        ByVal Empresa_nf As Integer,
        ByVal Num_nf As Integer) As Repositorio.NotasFiscaisOutrasInf
        Try
            Dim RepositorioNotasFiscaisOutrasInf As New Repositorio.NotasFiscaisOutrasInf
            With RepositorioNotasFiscaisOutrasInf
                .Query.AddResultColumn("Empresa_nfoi")
                .Query.AddResultColumn("NumNf_nfoi")
                .Query.AddResultColumn("Num_nfoi")
                .Query.AddResultColumn("Descr_nfoi")
                ' Both values are set as filters, and Load("AND") requires both to match.
                .Where.Empresa_nfoi.Value = Empresa_nf
                .Where.NumNf_nfoi.Value = Num_nf
                .Query.Load("AND")
            End With
            ' The repository object itself is returned rather than a view, so the caller reads the
            ' loaded rows from it.
            Return RepositorioNotasFiscaisOutrasInf
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
