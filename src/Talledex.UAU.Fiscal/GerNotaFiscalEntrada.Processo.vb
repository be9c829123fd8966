Imports Talledex.UAU.Comp

Partial Public Class GerNotaFiscalEntrada

    ''' <summary>
    ''' Writes the invoice's current number, total and date again on every process installment
    ''' linked to it in Notfisc_Proc, after the invoice was saved anew. The date is the emission
    ''' date or the entry date, as the WDataProcLancFiscal setting says (as VincularNotaFiscalAoPocesso).
    ''' </summary>
    Private Sub AtualizaDadosNotaFiscalProcesso(ByVal empresa As Integer, ByVal numNfe As Integer)
        Dim notaFiscal As New NotasFiscaisEnt
        Dim vinculos As New Notfisc_Proc
        Dim gpp As New GerProcessoPagamento
        Dim gerConfiguracoesUAU As New GerConfiguracoesUAU

        If Not notaFiscal.LoadByPrimaryKey(empresa, numNfe) Then
            Return
        End If

        Dim dataProcesso As DateTime
        If gerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "wdataproclancfiscal", "0") = "0" Then
            dataProcesso = notaFiscal.DataEmis_nfe
        Else
            dataProcesso = notaFiscal.DataSaiEnt_nfe
        End If

        vinculos.Where.Empresa_proc.Value = empresa
        vinculos.Where.NumNfe_Proc.Value = numNfe
        vinculos.Query.Load("AND")

        Do While Not vinculos.DefaultView.EOF
            gpp.VincularNotaFiscalEntradaAoProcesso(empresa, vinculos.Obra_Proc, vinculos.Num_Proc, vinculos.NumParc_Proc,
                                                    CStr(numNfe), notaFiscal.NumNfAux_nfe, notaFiscal.ValorTotNota_nfe, dataProcesso)
            vinculos.MoveNext()
        Loop
    End Sub

End Class
