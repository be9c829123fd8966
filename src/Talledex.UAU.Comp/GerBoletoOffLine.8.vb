' Reads the records needed for remote boleto reprinting and turns each database row into an XML
' transfer object, one list per record kind. Each function builds a SQL text, runs it through
' DAL.SqlClientEntity.LoadSqlRecordset as a text command, and walks the ADO recordset until EOF.
' It copies columns into a new object per row, so null columns become 0 or the default date, and
' non-nullable casts fail on null. Pending RecebAuto rows and TaxaBoleto rows are both selected
' through the VwRecebAutoTempNovo view. Confirmed rows flagged for exclusion come through
' VwRecebAutoTempExcluir. The functions share no state and none depends on another having run
' first.
Imports UAUADODB

Partial Public Class GerBoletoOffLine

#Region "Metodos para Reimpressão Remota"

    ''' <summary>
    ''' Returns one RecebAutoXML per RecebAuto row that matches the view on all eight key columns;
    ''' if nothing matches, the list comes back empty rather than Nothing.
    ''' </summary>
    Private Function ConsultarRecebAutoExportar() As List(Of ClassesXML.ReimpressaoBoletoOffline.RecebAutoXML)
        ' This first instance is never added; the loop creates a fresh object per row so every
        ' list entry is a separate reference.
        Dim recebAuto As ClassesXML.ReimpressaoBoletoOffline.RecebAutoXML = New ClassesXML.ReimpressaoBoletoOffline.RecebAutoXML()
        Dim listaRecebAuto = New List(Of ClassesXML.ReimpressaoBoletoOffline.RecebAutoXML)()
        Dim strSQL As New Text.StringBuilder()
        Dim rstConsulta As Recordset = New Recordset
        Dim objPersist As DAL.SqlClientEntity = New DAL.SqlClientEntity
        Try

            ' The join requires equality on every key column, so a RecebAuto row is exported only
            ' if the view holds the same SeuNum, Banco, parcel numbers, type, Empresa, Obra and
            ' sale number.
            strSQL.Append("SELECT * FROM RecebAuto ")
            strSQL.Append("INNER JOIN dbo.VwRecebAutoTempNovo as vw ")
            strSQL.Append("ON RecebAuto.SeuNum_Rea = vw.SeuNum_Rea ")
            strSQL.Append("AND RecebAuto.Banco_Rea = vw.Banco_Rea ")
            strSQL.Append("AND RecebAuto.NumParcPrc_Rea = vw.NumParcPrc_Rea ")
            strSQL.Append("AND RecebAuto.TipoPrc_Rea = vw.TipoPrc_Rea ")
            strSQL.Append("AND RecebAuto.NumParcGerPrc_Rea = vw.NumParcGerPrc_Rea ")
            strSQL.Append("AND RecebAuto.Empresa_rea = vw.Empresa_rea ")
            strSQL.Append("AND RecebAuto.ObraPrc_Rea = vw.ObraPrc_Rea ")
            strSQL.Append("AND RecebAuto.NumVendPrc_Rea = vw.NumVendPrc_Rea ")

            objPersist.QuerySource = strSQL.ToString

            ' The query has no parameters, so Nothing is passed for them.
            rstConsulta = objPersist.LoadSqlRecordset(strSQL.ToString, Nothing, CommandTypeEnum.adCmdText)

            ' The loop ends only through MoveNext at its bottom; removing that call would make it
            ' spin forever on the first row.
            While Not rstConsulta.EOF

                recebAuto = New ClassesXML.ReimpressaoBoletoOffline.RecebAutoXML()
                ' The key and flag columns are cast directly with no DBNull check, so a null in
                ' any of them raises InvalidCastException, which the Catch rethrows.
                recebAuto.SeuNumero = CType(rstConsulta.Fields("SeuNum_Rea").Value, Long)
                recebAuto.Banco = CType(rstConsulta.Fields("Banco_Rea").Value, Short)
                recebAuto.NumeroParcPrc = CType(rstConsulta.Fields("NumParcPrc_Rea").Value, Integer)
                recebAuto.TipoPrc = CType(rstConsulta.Fields("TipoPrc_Rea").Value, String)
                recebAuto.NumeroParcGeralPrc = CType(rstConsulta.Fields("NumParcGerPrc_Rea").Value, Integer)
                recebAuto.Empresa = CType(rstConsulta.Fields("Empresa_rea").Value, Short)
                recebAuto.ObraPrc = CType(rstConsulta.Fields("ObraPrc_Rea").Value, String)
                recebAuto.NumeroVendaPrc = CType(rstConsulta.Fields("NumVendPrc_Rea").Value, Integer)
                recebAuto.Agrupado = CType(rstConsulta.Fields("Agrupado_Rea").Value, Byte)
                ' IIf evaluates both branches, and a null date becomes Nothing, which CDate turns
                ' into Date.MinValue rather than an empty value.
                recebAuto.DataEmissao = CDate(IIf(IsDBNull(rstConsulta.Fields("DataEmis_Rea").Value), Nothing, rstConsulta.Fields("DataEmis_Rea").Value))
                ' Null amounts and counters are exported as 0, so a consumer cannot tell a stored
                ' zero from a missing value.
                recebAuto.ValorParcela = CDbl(IIf(IsDBNull(rstConsulta.Fields("ValorPar_Rea").Value) = True, 0, rstConsulta.Fields("ValorPar_Rea").Value))
                recebAuto.Status = CInt(IIf(IsDBNull(rstConsulta.Fields("Status_Rea").Value), 0, rstConsulta.Fields("Status_Rea").Value))
                recebAuto.ComRes = CType(rstConsulta.Fields("ComRes_Rea").Value, Byte)
                ' ValRes_Rea, unlike the other amounts, has no null check and throws if the column
                ' is null.
                recebAuto.ValorRes = CType(rstConsulta.Fields("ValRes_Rea").Value, Double)
                recebAuto.DataGeracao = CDate(IIf(IsDBNull(rstConsulta.Fields("DataGera_REa").Value), Nothing, rstConsulta.Fields("DataGera_REa").Value))
                recebAuto.NumeroArquivo = CInt(IIf(IsDBNull(rstConsulta.Fields("NumArq_Rea").Value), 0, rstConsulta.Fields("NumArq_Rea").Value))
                recebAuto.Antecipado = CType(rstConsulta.Fields("Antecipado_Rea").Value, Byte)
                recebAuto.StatusCarteira = CType(rstConsulta.Fields("StatusCarteira_Rea").Value, Byte)
                recebAuto.ValorDesconto = CDbl(IIf(IsDBNull(rstConsulta.Fields("ValDesc_Rea").Value), 0, rstConsulta.Fields("ValDesc_Rea").Value))
                recebAuto.ValorRecebido = CDbl(IIf(IsDBNull(rstConsulta.Fields("ValRecebido_Rea").Value) = True, 0, rstConsulta.Fields("ValRecebido_Rea").Value))
                recebAuto.ValorDescontoCondicional = CDbl(IIf(IsDBNull(rstConsulta.Fields("ValDescontoCondicional_Rea").Value) = True, 0, rstConsulta.Fields("ValDescontoCondicional_Rea").Value))
                listaRecebAuto.Add(recebAuto)
                rstConsulta.MoveNext()
            End While

            Return listaRecebAuto

        Catch ex As Exception
            ' Rethrows with the original stack trace; the Catch only passes the error up.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Exports only the key columns of confirmed records that the exclusion view matches and that
    ''' carry a non-zero exclusion occurrence.
    ''' </summary>
    Private Function ConsultarBoletosParaExcluirExportar() As List(Of ClassesXML.ReimpressaoBoletoOffline.BoletoParaExcluirXML)
        Dim recebAutoConfirmado As ClassesXML.ReimpressaoBoletoOffline.BoletoParaExcluirXML = New ClassesXML.ReimpressaoBoletoOffline.BoletoParaExcluirXML()
        Dim listaBoletoParaExcluir = New List(Of ClassesXML.ReimpressaoBoletoOffline.BoletoParaExcluirXML)()
        Dim strSQL As New Text.StringBuilder()
        Dim rstConsulta As Recordset = New Recordset
        Dim objPersist As DAL.SqlClientEntity = New DAL.SqlClientEntity
        Try

            strSQL.Append("SELECT * FROM RecebAutoConfirmado ")
            strSQL.Append("INNER JOIN dbo.VwRecebAutoTempExcluir as vw ")
            strSQL.Append("ON RecebAutoConfirmado.SeuNum_Rea = vw.SeuNum_Rea ")
            strSQL.Append("AND RecebAutoConfirmado.Banco_Rea = vw.Banco_Rea ")
            strSQL.Append("AND RecebAutoConfirmado.NumParcPrc_Rea = vw.NumParcPrc_Rea ")
            strSQL.Append("AND RecebAutoConfirmado.TipoPrc_Rea = vw.TipoPrc_Rea ")
            strSQL.Append("AND RecebAutoConfirmado.NumParcGerPrc_Rea = vw.NumParcGerPrc_Rea ")
            strSQL.Append("AND RecebAutoConfirmado.Empresa_rea = vw.Empresa_rea ")
            strSQL.Append("AND RecebAutoConfirmado.ObraPrc_Rea = vw.ObraPrc_Rea ")
            strSQL.Append("AND RecebAutoConfirmado.NumVendPrc_Rea = vw.NumVendPrc_Rea ")

            objPersist.QuerySource = strSQL.ToString

            rstConsulta = objPersist.LoadSqlRecordset(strSQL.ToString, Nothing, CommandTypeEnum.adCmdText)

            While Not rstConsulta.EOF

                ' Rows whose OcorrenciaExclusao_Rea is 0 are read but skipped, so the result can
                ' be shorter than the recordset.
                If rstConsulta.Fields("OcorrenciaExclusao_Rea").Value <> 0 Then

                    recebAutoConfirmado = New ClassesXML.ReimpressaoBoletoOffline.BoletoParaExcluirXML()
                    recebAutoConfirmado.SeuNumero = CType(rstConsulta.Fields("SeuNum_Rea").Value, Long)
                    recebAutoConfirmado.Banco = CType(rstConsulta.Fields("Banco_Rea").Value, Short)
                    recebAutoConfirmado.NumeroParcPrc = CType(rstConsulta.Fields("NumParcPrc_Rea").Value, Integer)
                    recebAutoConfirmado.TipoPrc = CType(rstConsulta.Fields("TipoPrc_Rea").Value, String)
                    recebAutoConfirmado.NumeroParcGeralPrc = CType(rstConsulta.Fields("NumParcGerPrc_Rea").Value, Integer)
                    recebAutoConfirmado.Empresa = CType(rstConsulta.Fields("Empresa_rea").Value, Short)
                    recebAutoConfirmado.ObraPrc = CType(rstConsulta.Fields("ObraPrc_Rea").Value, String)
                    recebAutoConfirmado.NumeroVendaPrc = CType(rstConsulta.Fields("NumVendPrc_Rea").Value, Integer)
                    listaBoletoParaExcluir.Add(recebAutoConfirmado)

                End If

                ' MoveNext sits outside the If so skipped rows still advance the cursor.
                rstConsulta.MoveNext()
            End While

            ' Empty list when no matched row carries an exclusion occurrence.
            Return listaBoletoParaExcluir

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the TaxaBoleto rows of every sale that has at least one row in VwRecebAutoTempNovo.
    ''' </summary>
    Private Function ConsultarTaxaBoletoExportar() As List(Of ClassesXML.ReimpressaoBoletoOffline.TaxaBoletoXML)
        Dim taxaBoleto As ClassesXML.ReimpressaoBoletoOffline.TaxaBoletoXML = New ClassesXML.ReimpressaoBoletoOffline.TaxaBoletoXML()
        Dim listaTaxaBoleto = New List(Of ClassesXML.ReimpressaoBoletoOffline.TaxaBoletoXML)()
        Dim strSQL As New Text.StringBuilder()
        Dim rstConsulta As Recordset = New Recordset
        Dim objPersist As DAL.SqlClientEntity = New DAL.SqlClientEntity
        Try

            ' DISTINCT is needed because the join matches only on Empresa, Obra and sale number.
            ' For example, a sale with three parcels in the view and one fee row yields three
            ' joined rows, and DISTINCT TaxaBoleto.* collapses them back to one.
            strSQL.Append("SELECT DISTINCT TaxaBoleto.* ")
            strSQL.Append("FROM TaxaBoleto ")
            strSQL.Append("INNER JOIN dbo.VwRecebAutoTempNovo ")
            strSQL.Append("ON Empresa_Txb = Empresa_rea ")
            strSQL.Append("AND ObraVen_Txb = ObraPrc_Rea ")
            ' The join uses unqualified column names, relying on the _Txb and _Rea suffixes to
            ' tell the two sides apart.
            strSQL.Append("AND NumVen_Txb = NumVendPrc_Rea")

            objPersist.QuerySource = strSQL.ToString

            rstConsulta = objPersist.LoadSqlRecordset(strSQL.ToString, Nothing, CommandTypeEnum.adCmdText)

            While Not rstConsulta.EOF

                taxaBoleto = New ClassesXML.ReimpressaoBoletoOffline.TaxaBoletoXML()
                taxaBoleto.NumeroTaxa = CType(rstConsulta.Fields("NumTaxa_Txb").Value, Integer)
                taxaBoleto.Empresa = CType(rstConsulta.Fields("Empresa_Txb").Value, Short)
                taxaBoleto.ObraVen = CType(rstConsulta.Fields("ObraVen_Txb").Value, String)
                taxaBoleto.NumeroVenda = CType(rstConsulta.Fields("NumVen_Txb").Value, Integer)
                ' A fee without a bank or SeuNum is exported with 0 in that field.
                taxaBoleto.Banco = CShort(IIf(IsDBNull(rstConsulta.Fields("Banco_Txb").Value), 0, rstConsulta.Fields("Banco_Txb").Value))
                taxaBoleto.TipoPrc = CType(rstConsulta.Fields("TipoPrc_Txb").Value, String)
                taxaBoleto.ValorTaxa = CDbl(IIf(IsDBNull(rstConsulta.Fields("ValTaxa_Txb").Value), 0, rstConsulta.Fields("ValTaxa_Txb").Value))
                taxaBoleto.UsrCad = CType(rstConsulta.Fields("UsrCad_Txb").Value, String)
                taxaBoleto.NumeroParcGeralPrc = CType(rstConsulta.Fields("NumParcGerPrc_Txb").Value, Integer)
                taxaBoleto.NumeroParcPrc = CType(rstConsulta.Fields("NumParcPrc_Txb").Value, Integer)
                taxaBoleto.SeuNumero = CLng(IIf(IsDBNull(rstConsulta.Fields("SeuNum_Txb").Value), 0, rstConsulta.Fields("SeuNum_Txb").Value))
                ' A null registration date becomes Date.MinValue, as in the RecebAuto export.
                taxaBoleto.DataCad = CDate(IIf(IsDBNull(rstConsulta.Fields("DataCad_Txb").Value), Nothing, rstConsulta.Fields("DataCad_Txb").Value))
                ' A null Anexos becomes Nothing, which CByte converts to 0.
                taxaBoleto.Anexos = CByte(IIf(IsDBNull(rstConsulta.Fields("Anexos_Txb").Value), Nothing, rstConsulta.Fields("Anexos_Txb").Value))
                listaTaxaBoleto.Add(taxaBoleto)

                rstConsulta.MoveNext()
            End While

            ' Rows come back in whatever order the database returns them, since the query has no
            ' ORDER BY.
            Return listaTaxaBoleto

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
