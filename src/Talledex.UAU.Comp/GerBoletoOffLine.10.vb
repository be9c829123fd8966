' Reads the VendaDescontoImposto tax-discount rows that match entries in the VwRecebAutoTempNovo
' view, maps each into a VendaDescontoImpostoXML and returns them as a list.
Imports System.Text
Imports Talledex.UAU.Comp.ClassesXML.ReimpressaoBoletoOffline

Partial Public Class GerBoletoOffLine

    Private Function ConsultarVendaDescontoImposto() As List(Of VendaDescontoImpostoXML)
        Dim oVendaDescontoImposto As New VendaDescontoImpostoXML
        Dim oListaVendaDescontoImpostoelse As New List(Of VendaDescontoImpostoXML)
        Dim oSBSQL As New StringBuilder
        Dim rsVdi As UAUADODB.Recordset = New UAUADODB.RecordsetClass
        Dim sqlEntitySqlClient As New DAL.SqlClientEntity

        Try
            With oSBSQL
                ' DISTINCT collapses duplicates when several view rows join to the same
                ' VendaDescontoImposto row, so each record appears once.
                .Append("SELECT DISTINCT VendaDescontoImposto.* ")
                .Append("FROM VendaDescontoImposto ")
                ' The six join columns pair each tax-discount row with an installment in the view,
                ' so only installments present there are returned.
                .Append("INNER JOIN dbo.VwRecebAutoTempNovo ")
                .Append("ON Empresa_vdi = Empresa_rea ")
                .Append("AND Obra_vdi = ObraPrc_Rea ")
                .Append("AND NumVend_vdi = NumVendPrc_Rea ")
                .Append("AND TipoParc_vdi = TipoPrc_Rea ")
                .Append("AND NumParc_vdi = NumParcPrc_Rea ")
                .Append("AND NumParcGer_vdi = NumParcGerPrc_Rea ")
            End With

            sqlEntitySqlClient.QuerySource = oSBSQL.ToString

            rsVdi = sqlEntitySqlClient.LoadSqlRecordset(oSBSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

            Do While Not rsVdi.EOF
                ' A fresh instance per row keeps list entries independent; reusing one object
                ' would fill the list with the same reference.
                oVendaDescontoImposto = New VendaDescontoImpostoXML
                oVendaDescontoImposto.Empresa = CShort(rsVdi.Fields("Empresa_vdi").Value)
                oVendaDescontoImposto.Obra = CStr(rsVdi.Fields("Obra_vdi").Value)
                oVendaDescontoImposto.NumeroVenda = CInt(rsVdi.Fields("NumVend_vdi").Value)
                oVendaDescontoImposto.TipoParcela = CStr(rsVdi.Fields("TipoParc_vdi").Value)
                oVendaDescontoImposto.NumeroParcela = CInt(rsVdi.Fields("NumParc_vdi").Value)
                oVendaDescontoImposto.NumeroParcelaGeral = CInt(rsVdi.Fields("NumParcGer_vdi").Value)
                ' Only CodDescCon_vdi and HistLanc_vdi turn DBNull into an empty string; the other
                ' casts have no null check, so a DBNull in them throws.
                oVendaDescontoImposto.CodigoDescontoCon = CStr(IIf(IsDBNull(rsVdi.Fields("CodDescCon_vdi").Value), String.Empty, rsVdi.Fields("CodDescCon_vdi").Value))
                oVendaDescontoImposto.CAP = CStr(rsVdi.Fields("CAP_vdi").Value)
                oVendaDescontoImposto.ValorBase = CDbl(rsVdi.Fields("ValBase_vdi").Value)
                oVendaDescontoImposto.PorcentImposto = CDbl(rsVdi.Fields("PorcImposto_vdi").Value)
                oVendaDescontoImposto.ValorImposto = CDbl(rsVdi.Fields("ValImposto_vdi").Value)
                oVendaDescontoImposto.HistLanc = CStr(IIf(IsDBNull(rsVdi.Fields("HistLanc_vdi").Value), String.Empty, rsVdi.Fields("HistLanc_vdi").Value))
                oVendaDescontoImposto.TipoImposto = CByte(rsVdi.Fields("TipoImposto_vdi").Value)

                oListaVendaDescontoImpostoelse.Add(oVendaDescontoImposto)
                rsVdi.MoveNext()
            Loop

            ' When no rows match, the list comes back empty, not Nothing.
            Return oListaVendaDescontoImpostoelse

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact.
            Throw
        End Try

    End Function


End Class
