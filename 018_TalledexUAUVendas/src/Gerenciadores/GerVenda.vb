Namespace Gerenciadores

    ''' <summary>
    ''' The sales manager of this library: Comp.GerVenda's work (history SQL, webhook) with what the
    ''' sales screens and receipts add on top (billing clients of the instalments).
    ''' </summary>
    Public Class GerVenda
        Inherits Talledex.UAU.Comp.GerVenda

        ''' <summary>
        ''' True when the payment date falls after the due date (grace days already added by the
        ''' caller), the due date first moved on to the next business day by the holiday rule
        ''' tipoValidacaoFeriado of the company or site.
        ''' </summary>
        Public Function VerificarAtraso(dataVencimento As Date, dataRecebimento As Date, tipoValidacaoFeriado As Byte, empresa As Integer, obra As String) As Boolean
            Dim gerTipoVencimento As New Talledex.UAU.Comp.GerTipoVencimento
            Dim vencimentoUtil As Date = gerTipoVencimento.RetornaDataUtil(dataVencimento.Date, tipoValidacaoFeriado, empresa, obra, Talledex.UAU.Comp.GerTipoVencimento.TipoDataUtil.Prorroga)
            Return dataRecebimento.Date > vencimentoUtil
        End Function

        ''' <summary>
        ''' Links each instalment of the sale, open (ContasReceber) or received (Recebidas), that has no
        ''' billing client yet to the sale's client (Vendas.Cliente_Ven).
        ''' </summary>
        Public Sub InserirVinculoParcelasSemClienteCobranca(empresa As Integer, obra As String, numeroVenda As Integer)
            Dim repositorio As New Talledex.UAU.Repositorio.ParcelaClientesCobranca
            Dim parametros As New System.Collections.Specialized.ListDictionary
            Dim sql As New System.Text.StringBuilder

            parametros.Add(Talledex.UAU.Repositorio._ParcelaClientesCobranca.Parameters.Empresa_pcc, empresa)
            parametros.Add(Talledex.UAU.Repositorio._ParcelaClientesCobranca.Parameters.Obra_pcc, obra)
            parametros.Add(Talledex.UAU.Repositorio._ParcelaClientesCobranca.Parameters.NumVend_pcc, numeroVenda)

            sql.AppendLine("INSERT INTO ParcelaClientesCobranca (Empresa_pcc, Obra_pcc, NumVend_pcc, NumParc_pcc, NumParcGer_pcc, TipoParc_pcc, Cliente_pcc)")
            sql.AppendLine("SELECT Parc.Empresa, Parc.Obra, Parc.NumVenda, Parc.NumParc, Parc.NumParcGer, Parc.Tipo, Vendas.Cliente_Ven")
            sql.AppendLine("FROM (SELECT Empresa_prc AS Empresa, Obra_Prc AS Obra, NumVend_prc AS NumVenda, NumParc_Prc AS NumParc, NumParcGer_Prc AS NumParcGer, Tipo_Prc AS Tipo")
            sql.AppendLine("      FROM ContasReceber WHERE Empresa_prc = @Empresa_pcc AND Obra_Prc = @Obra_pcc AND NumVend_prc = @NumVend_pcc")
            sql.AppendLine("      UNION")
            sql.AppendLine("      SELECT Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec, NumParcGer_Rec, Tipo_Rec")
            sql.AppendLine("      FROM Recebidas WHERE Empresa_rec = @Empresa_pcc AND Obra_Rec = @Obra_pcc AND NumVend_Rec = @NumVend_pcc) AS Parc")
            sql.AppendLine("INNER JOIN Vendas ON Vendas.Empresa_ven = Parc.Empresa AND Vendas.Obra_Ven = Parc.Obra AND Vendas.Num_Ven = Parc.NumVenda")
            sql.AppendLine("WHERE NOT EXISTS (SELECT 1 FROM ParcelaClientesCobranca")
            sql.AppendLine("                  WHERE Empresa_pcc = Parc.Empresa AND Obra_pcc = Parc.Obra AND NumVend_pcc = Parc.NumVenda")
            sql.AppendLine("                    AND NumParc_pcc = Parc.NumParc AND NumParcGer_pcc = Parc.NumParcGer AND TipoParc_pcc = Parc.Tipo)")

            repositorio.ExecuteSql(sql.ToString, parametros)
        End Sub

    End Class

End Namespace
