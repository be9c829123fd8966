' Rebuilds a sale's live installment-log, tax and insurance rows from history recordsets, and
' deletes a sale's history and received-sale data. Each Restaurar method walks its recordset one
' row at a time. It copies every non-NULL column into a fresh Info object and inserts that object
' through the matching repository. ExcluirDados removes the history tables through one GerVenda
' instance in a fixed order. The three Excluir...Rec methods send hand-built DELETE statements
' that only touch rows of a sale that also has a matching VendaDistrato row.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp

Namespace Gerenciadores
Partial Public Class GerDistrato
    ''' <summary>
    ''' The Do...Loop While body runs before EOF is tested, so the caller must pass a recordset
    ''' already positioned on a row. Each row produces exactly one Insert, in recordset order.
    ''' </summary>
    Private Sub RestaurarVendasLogParcDoHistorico(vendaLogParcHistorico As DAL.UAUrecordset)
        ' One repository instance is reused for every row inserted by this call.
        Dim vendaLogParcDal As New Repositorio.VendasLogParc
        Dim vlpInfo As New Repositorio.VendasLogParcInfo

        Try
            Do

                ' A new Info object per row makes a NULL column fall back to the property's
                ' default instead of keeping the previous row's value.
                vlpInfo = New Repositorio.VendasLogParcInfo

                ' Each column is read only when it is not DBNull. The CShort/CInt/CByte/CDbl/CDate
                ' conversions throw if a stored value does not fit the target type, which stops
                ' the whole restore at that row.
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("Empresa_vlp").Value)) Then vlpInfo.Empresa_vlp = CShort(vendaLogParcHistorico.Fields("Empresa_vlp").Value)
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("Obra_Vlp").Value)) Then vlpInfo.Obra_Vlp = CStr(vendaLogParcHistorico.Fields("Obra_Vlp").Value)
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("NumVen_Vlp").Value)) Then vlpInfo.NumVen_Vlp = CInt(vendaLogParcHistorico.Fields("NumVen_Vlp").Value)
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("NumParam_Vlp").Value)) Then vlpInfo.NumParam_Vlp = CShort(vendaLogParcHistorico.Fields("NumParam_Vlp").Value)
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("Tipo_Vlp").Value)) Then vlpInfo.Tipo_Vlp = CStr(vendaLogParcHistorico.Fields("Tipo_Vlp").Value)
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("NumParc_Vlp").Value)) Then vlpInfo.NumParc_Vlp = CInt(vendaLogParcHistorico.Fields("NumParc_Vlp").Value)
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("Valor_Vlp").Value)) Then vlpInfo.Valor_Vlp = CDbl(vendaLogParcHistorico.Fields("Valor_Vlp").Value)
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("Juros_Vlp").Value)) Then vlpInfo.Juros_Vlp = CDbl(vendaLogParcHistorico.Fields("Juros_Vlp").Value)
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("Como_Vlp").Value)) Then vlpInfo.Como_Vlp = CStr(vendaLogParcHistorico.Fields("Como_Vlp").Value)
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("IdxReaj_Vlp").Value)) Then vlpInfo.IdxReaj_Vlp = CStr(vendaLogParcHistorico.Fields("IdxReaj_Vlp").Value)
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("Amort_Vlp").Value)) Then vlpInfo.Amort_Vlp = CByte(vendaLogParcHistorico.Fields("Amort_Vlp").Value)
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("BeginEnd_Vlp").Value)) Then vlpInfo.BeginEnd_Vlp = CByte(vendaLogParcHistorico.Fields("BeginEnd_Vlp").Value)
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("DtParc_Vlp").Value)) Then vlpInfo.DtParc_Vlp = CDate(vendaLogParcHistorico.Fields("DtParc_Vlp").Value)
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("DtJuros_Vlp").Value)) Then vlpInfo.DtJuros_Vlp = CDate(vendaLogParcHistorico.Fields("DtJuros_Vlp").Value)
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("DtReaj_Vlp").Value)) Then vlpInfo.DtReaj_Vlp = CDate(vendaLogParcHistorico.Fields("DtReaj_Vlp").Value)
                ' This column is read with CByte rather than CDate, so the stored value must fit
                ' 0..255.
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("DtJurosComJuros_Vlp").Value)) Then vlpInfo.DtJurosComJuros_vlp = CByte(vendaLogParcHistorico.Fields("DtJurosComJuros_Vlp").Value)
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("DataSegJuros_vlp").Value)) Then vlpInfo.DataSegJuros_vlp = CDate(vendaLogParcHistorico.Fields("DataSegJuros_vlp").Value)
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("PorcSegJuros_vlp").Value)) Then vlpInfo.PorcSegJuros_vlp = CDbl(vendaLogParcHistorico.Fields("PorcSegJuros_vlp").Value)
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("CarenciaAtraso_vlp").Value)) Then vlpInfo.CarenciaAtraso_vlp = CShort(vendaLogParcHistorico.Fields("CarenciaAtraso_vlp").Value)
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("CarenciaAtrasoCorrecao_vlp").Value)) Then vlpInfo.CarenciaAtrasoCorrecao_vlp = CShort(vendaLogParcHistorico.Fields("CarenciaAtrasoCorrecao_vlp").Value)
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("CobrarJurosProRata_vlp").Value)) Then vlpInfo.CobrarJurosProRata_vlp = CShort(vendaLogParcHistorico.Fields("CobrarJurosProRata_vlp").Value)
                ' CBool turns any nonzero stored value into True and zero into False.
                If Not (DBNull.Value.Equals(vendaLogParcHistorico.Fields("CobrarJurosProRataPrimeiroMes_vlp").Value)) Then vlpInfo.CobrarJurosProRataPrimeiroMes_Vlp = CBool(vendaLogParcHistorico.Fields("CobrarJurosProRataPrimeiroMes_vlp").Value)

                ' If Insert fails, rows inserted for earlier records stay in place, and the
                ' exception leaves the loop before MoveNext.
                vendaLogParcDal.Insert(vlpInfo)
                vendaLogParcHistorico.MoveNext()
            Loop While Not vendaLogParcHistorico.EOF
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' History columns carry an extra trailing "h" that the live properties lack. For example,
    ''' Empresa_vimph is copied into Empresa_vimp and ValImposto_vimph into ValImposto_vimp.
    ''' </summary>
    Private Sub RestaurarVendaImpostoDoHistorico(vendaImpostoHistorico As DAL.UAUrecordset)
        Dim vendaImpostoDal As New Repositorio.VendaImposto
        Dim vimpInfo As New Repositorio.VendaImpostoInfo

        Try
            Do

                ' A fresh object per row keeps NULL columns at their defaults rather than
                ' inheriting the prior row's values.
                vimpInfo = New Repositorio.VendaImpostoInfo

                ' Like the installment-log restore, this copies only non-NULL columns, and a
                ' failed conversion aborts the restore at the current row.
                If Not (DBNull.Value.Equals(vendaImpostoHistorico.Fields("Empresa_vimph").Value)) Then vimpInfo.Empresa_vimp = CShort(vendaImpostoHistorico.Fields("Empresa_vimph").Value)
                If Not (DBNull.Value.Equals(vendaImpostoHistorico.Fields("Obra_vimph").Value)) Then vimpInfo.Obra_vimp = CStr(vendaImpostoHistorico.Fields("Obra_vimph").Value)
                If Not (DBNull.Value.Equals(vendaImpostoHistorico.Fields("NumVend_vimph").Value)) Then vimpInfo.NumVend_vimp = CInt(vendaImpostoHistorico.Fields("NumVend_vimph").Value)
                If Not (DBNull.Value.Equals(vendaImpostoHistorico.Fields("CodDescCon_vimph").Value)) Then vimpInfo.CodDescCon_vimp = CStr(vendaImpostoHistorico.Fields("CodDescCon_vimph").Value)
                If Not (DBNull.Value.Equals(vendaImpostoHistorico.Fields("CAP_vimph").Value)) Then vimpInfo.CAP_vimp = CStr(vendaImpostoHistorico.Fields("CAP_vimph").Value)
                If Not (DBNull.Value.Equals(vendaImpostoHistorico.Fields("ValBase_vimph").Value)) Then vimpInfo.ValBase_vimp = CDbl(vendaImpostoHistorico.Fields("ValBase_vimph").Value)
                If Not (DBNull.Value.Equals(vendaImpostoHistorico.Fields("PorcImposto_vimph").Value)) Then vimpInfo.PorcImposto_vimp = CDbl(vendaImpostoHistorico.Fields("PorcImposto_vimph").Value)
                If Not (DBNull.Value.Equals(vendaImpostoHistorico.Fields("ValImposto_vimph").Value)) Then vimpInfo.ValImposto_vimp = CDbl(vendaImpostoHistorico.Fields("ValImposto_vimph").Value)
                If Not (DBNull.Value.Equals(vendaImpostoHistorico.Fields("HistLanc_vimph").Value)) Then vimpInfo.HistLanc_vimp = CStr(vendaImpostoHistorico.Fields("HistLanc_vimph").Value)

                ' The insert for the current row happens before advancing, so the last row is
                ' written before EOF ends the loop.
                vendaImpostoDal.Insert(vimpInfo)
                vendaImpostoHistorico.MoveNext()
            Loop While Not vendaImpostoHistorico.EOF
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same row-by-row copy pattern with the "_vsegh" history suffix mapped to "_vseg".
    ''' The recordset must not start at EOF, because the first row is read before EOF is checked.
    ''' </summary>
    Private Sub RestaurarVendasSeguroDoHistorico(vendaSeguroHistorico As DAL.UAUrecordset)
        Dim vendaSeguroDal As New Repositorio.VendasSeguro
        Dim vsegInfo As New Repositorio.VendasSeguroInfo

        Try
            Do

                ' Re-created per row so defaults, not the previous row's values, stand in for NULL
                ' columns.
                vsegInfo = New Repositorio.VendasSeguroInfo

                If Not (DBNull.Value.Equals(vendaSeguroHistorico.Fields("Empresa_vsegh").Value)) Then vsegInfo.Empresa_vseg = CShort(vendaSeguroHistorico.Fields("Empresa_vsegh").Value)
                If Not (DBNull.Value.Equals(vendaSeguroHistorico.Fields("Obra_vsegh").Value)) Then vsegInfo.Obra_vseg = CStr(vendaSeguroHistorico.Fields("Obra_vsegh").Value)
                If Not (DBNull.Value.Equals(vendaSeguroHistorico.Fields("NumVend_vsegh").Value)) Then vsegInfo.NumVend_vseg = CInt(vendaSeguroHistorico.Fields("NumVend_vsegh").Value)
                ' Tipo is stored as a byte and PorTaxa as a boolean, so CBool maps any nonzero
                ' value to True.
                If Not (DBNull.Value.Equals(vendaSeguroHistorico.Fields("Tipo_vsegh").Value)) Then vsegInfo.Tipo_vseg = CByte(vendaSeguroHistorico.Fields("Tipo_vsegh").Value)
                If Not (DBNull.Value.Equals(vendaSeguroHistorico.Fields("PorTaxa_vsegh").Value)) Then vsegInfo.PorTaxa_vseg = CBool(vendaSeguroHistorico.Fields("PorTaxa_vsegh").Value)
                If Not (DBNull.Value.Equals(vendaSeguroHistorico.Fields("Valor_vsegh").Value)) Then vsegInfo.Valor_vseg = CDbl(vendaSeguroHistorico.Fields("Valor_vsegh").Value)
                If Not (DBNull.Value.Equals(vendaSeguroHistorico.Fields("UsrCad_vsegh").Value)) Then vsegInfo.UsrCad_vseg = CStr(vendaSeguroHistorico.Fields("UsrCad_vsegh").Value)
                If Not (DBNull.Value.Equals(vendaSeguroHistorico.Fields("DataCad_vsegh").Value)) Then vsegInfo.DataCad_vseg = CDate(vendaSeguroHistorico.Fields("DataCad_vsegh").Value)
                If Not (DBNull.Value.Equals(vendaSeguroHistorico.Fields("Cap_vsegh").Value)) Then vsegInfo.Cap_vseg = CStr(vendaSeguroHistorico.Fields("Cap_vsegh").Value)

                ' Rows inserted before a failure are not removed here.
                vendaSeguroDal.Insert(vsegInfo)
                vendaSeguroHistorico.MoveNext()
            Loop While Not vendaSeguroHistorico.EOF

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' numeroDistrato is passed only to the first call. Every other call is keyed by empresa, obra,
    ''' numeroVenda and numeroHistorico.
    ''' </summary>
    Private Sub ExcluirDados(empresa As Int16, obra As String, numeroVenda As Int32, numeroHistorico As Int32, numeroDistrato As Int32)
        ' A single GerVenda instance carries out every deletion below.
        Dim gerenciadorVenda As New GerVenda

        Try
            ' The distrato record is removed first. ExcluirVendaHist runs last, after each
            ' dependent history table for the same history number has been cleared.
            gerenciadorVenda.ExcluirDistratoDeVenda(empresa, obra, numeroVenda, numeroHistorico, numeroDistrato)
            ' If any step throws, the remaining deletions are skipped and earlier ones are not
            ' undone by this method.
            gerenciadorVenda.ExcluirVinculoNotaVendaParcelaHist(empresa, obra, numeroVenda, numeroHistorico)
            gerenciadorVenda.ExcluirContasReceberHist(empresa, obra, numeroVenda, numeroHistorico)
            gerenciadorVenda.ExcluirDescontoCondicionalVinculadoHist(empresa, obra, numeroVenda, numeroHistorico)
            gerenciadorVenda.ExcluirItensVendaHist(empresa, obra, numeroVenda, numeroHistorico)
            gerenciadorVenda.ExcluirPlanoIndexadorHist(empresa, obra, numeroVenda, numeroHistorico)
            gerenciadorVenda.ExcluirVendaClienteHist(empresa, obra, numeroVenda, numeroHistorico)
            gerenciadorVenda.ExcluirVendaDescontoImpostoHist(empresa, obra, numeroVenda, numeroHistorico)
            gerenciadorVenda.ExcluirVendasSeguroHist(empresa, obra, numeroVenda, numeroHistorico)
            gerenciadorVenda.ExcluirVendaImpostoHist(empresa, obra, numeroVenda, numeroHistorico)
            gerenciadorVenda.ExcluirVendasLogParcHist(empresa, obra, numeroVenda, numeroHistorico)
            gerenciadorVenda.ExcluirControleComissaoHist(empresa, obra, numeroVenda, numeroHistorico)
            gerenciadorVenda.ExcluirVendaHist(empresa, obra, numeroVenda, numeroHistorico)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The repository's Delete takes its arguments in the order empresa, sale number, obra, which
    ''' differs from this method's parameter order.
    ''' </summary>
    Private Sub ExcluirVendaRecebida(Empresa As Int16, Obra As String, NumeroVenda As Int32)
        Dim vendaRecDal As New Repositorio.VendasRecebidas

        Try
            vendaRecDal.Delete(Empresa, NumeroVenda, Obra)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The INNER JOIN to VendaDistrato limits the delete to items of a sale that has a matching
    ''' VendaDistrato row. If that row is absent, no items are removed.
    ''' </summary>
    Private Sub ExcluirItensRecebidas(Empresa As Int16, Obra As String, NumeroVenda As Int32)
        ' The repository instance is used only to execute the SQL text built below.
        Dim itensRecDal As New Repositorio.ItensRecebidas
        Dim sql As New StringBuilder

        Try
            With sql
                .AppendLine("DELETE itens FROM ItensRecebidas itens ")
                .AppendLine(" INNER JOIN VendaDistrato ")
                .AppendLine("	ON VendaDistrato.Empresa_vdd = itens.Empresa_itr ")
                .AppendLine("	AND VendaDistrato.Obra_vdd = itens.Obra_Itr ")
                .AppendLine("	AND VendaDistrato.NumVend_vdd = itens.NumVend_Itr ")
                ' Empresa and NumeroVenda are numeric and are concatenated as their decimal text,
                ' without quotes.
                .AppendLine(" WHERE itens.Empresa_itr = " & Empresa)
                ' Single quotes in Obra are doubled so the value stays inside the string literal.
                ' For example, O'Neil becomes 'O''Neil'.
                .AppendLine(" AND itens.Obra_Itr = '" & Replace(Obra, "'", "''") & "'")
                .AppendLine(" AND itens.NumVend_Itr = " & NumeroVenda)

                ' The statement is executed as plain command text with no parameter collection.
                itensRecDal.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same DELETE-with-join pattern as ExcluirItensRecebidas, but matches the sale number
    ''' through Num_Vrc. Rows are deleted only when a matching VendaDistrato row exists.
    ''' </summary>
    Private Sub ExcluirVendaRecClientes(Empresa As Int16, Obra As String, NumeroVenda As Int32)
        Dim vendaRecDal As New Repositorio.VendaRecClientes
        Dim sql As New StringBuilder

        Try
            With sql
                .AppendLine("DELETE vendaRec FROM VendaRecClientes vendaRec ")
                .AppendLine(" INNER JOIN VendaDistrato ")
                .AppendLine("	ON VendaDistrato.Empresa_vdd = vendaRec.Empresa_vrc ")
                .AppendLine("	AND VendaDistrato.Obra_vdd = vendaRec.Obra_Vrc ")
                .AppendLine("	AND VendaDistrato.NumVend_vdd = vendaRec.Num_Vrc ")
                .AppendLine(" WHERE vendaRec.Empresa_vrc = " & Empresa)
                ' Doubling quotes keeps an Obra value such as A'B as the literal 'A''B'.
                .AppendLine(" AND vendaRec.Obra_Vrc = '" & Replace(Obra, "'", "''") & "'")
                .AppendLine(" AND vendaRec.Num_Vrc = " & NumeroVenda)

                ' Executed as ad hoc text, so the SQL string is the whole command.
                vendaRecDal.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the received-sale installment log for the sale, joined on NumVen_Vrl. As in the
    ''' other two received-data deletes, nothing is removed unless VendaDistrato holds a row for the
    ''' same empresa, obra and sale.
    ''' </summary>
    Private Sub ExcluirVendaRecLogParc(Empresa As Int16, Obra As String, NumeroVenda As Int32)
        Dim vendaRecLogDal As New Repositorio.VendRecLogParc
        Dim sql As New StringBuilder

        Try
            With sql
                .AppendLine("DELETE vendaRecLog FROM VendRecLogParc vendaRecLog ")
                .AppendLine(" INNER JOIN VendaDistrato ")
                .AppendLine("	ON VendaDistrato.Empresa_vdd = vendaRecLog.Empresa_vrl ")
                .AppendLine("	AND VendaDistrato.Obra_vdd = vendaRecLog.Obra_Vrl ")
                .AppendLine("	AND VendaDistrato.NumVend_vdd = vendaRecLog.NumVen_Vrl ")
                .AppendLine(" WHERE vendaRecLog.Empresa_vrl = " & Empresa)
                ' Obra is embedded as a quoted literal with any single quote doubled.
                .AppendLine(" AND vendaRecLog.Obra_Vrl = '" & Replace(Obra, "'", "''") & "'")
                .AppendLine(" AND vendaRecLog.NumVen_Vrl = " & NumeroVenda)

                ' The command runs as plain text with no parameters, like the other received-data
                ' deletes.
                vendaRecLogDal.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            End With
        Catch ex As Exception
            ' The exception is rethrown unchanged to the caller.
            Throw
        End Try
    End Sub

End Class
End Namespace
