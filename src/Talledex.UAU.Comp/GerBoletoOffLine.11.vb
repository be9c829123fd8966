' Reads every sale row that has a match in the dbo.VwRecebAutoTempNovo view and copies its columns
' into VendasXML objects for export. One SQL text is built, run through SqlClientEntity as an
' ADO-style recordset, and walked forward once, with each row becoming a new object appended to
' the returned list. Columns that may be NULL are mapped to 0, an empty string or Nothing, while
' the rest are copied as they are. Any exception from the query or from a conversion goes back to
' the caller unchanged.
Partial Public Class GerBoletoOffLine

    ''' <summary>
    ''' Returns an empty list, not Nothing, when no sale matches, because the list is created before
    ''' the query and the loop body never runs when the recordset starts at EOF.
    ''' </summary>
    Private Function ConsultarVendasExportar() As List(Of Talledex.UAU.Comp.ClassesXML.ReimpressaoBoletoOffline.VendasXML)
        ' This first instance is never added to the list, because the loop replaces it with a
        ' fresh object before each row is filled.
        Dim Vendas As New Talledex.UAU.Comp.ClassesXML.ReimpressaoBoletoOffline.VendasXML
        Dim ListaVendas As New List(Of Talledex.UAU.Comp.ClassesXML.ReimpressaoBoletoOffline.VendasXML)
        Dim SqlQuery As New System.Text.StringBuilder
        ' The Recordset created here is replaced by the one LoadSqlRecordset returns.
        Dim rs As UAUADODB.Recordset = New UAUADODB.Recordset
        Dim objBusiness As New Talledex.UAU.DAL.SqlClientEntity

        Try
            With SqlQuery
                ' DISTINCT is needed because the join yields one row per matching view row; a sale
                ' matched by three view rows would otherwise appear three times. Since only Vendas
                ' columns are selected, those copies are identical and collapse into one.
                .Append("SELECT DISTINCT Vendas.* ")
                .Append("FROM Vendas ")
                ' The join only filters. A sale is kept when its company, obra and sale number
                ' equal the view's Empresa_rea, ObraPrc_Rea and NumVendPrc_Rea, and no view column
                ' is read.
                .Append("INNER JOIN dbo.VwRecebAutoTempNovo ")
                .Append("ON Empresa_ven = Empresa_rea ")
                .Append("AND Obra_Ven = ObraPrc_Rea ")
                .Append("AND Num_Ven = NumVendPrc_Rea ")
            End With

            ' The same SQL text is stored in QuerySource and passed to LoadSqlRecordset, where
            ' adCmdText marks it as a plain SQL text command.
            objBusiness.QuerySource = SqlQuery.ToString
            rs = objBusiness.LoadSqlRecordset(SqlQuery.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

            ' This is a forward-only walk. The loop stops at EOF, and MoveNext at the end of the
            ' body is the only advance, so removing it would repeat the first row forever.
            Do While Not rs.EOF

                ' A new object per row is required because the list stores references; reusing one
                ' instance would leave every entry holding the last row's values.
                Vendas = New Talledex.UAU.Comp.ClassesXML.ReimpressaoBoletoOffline.VendasXML
                ' Empresa_ven, Obra_ven and Num_ven are copied without a DBNull check. They are
                ' the join columns, and an equality join never matches NULL, so every returned row
                ' has values there.
                Vendas.Empresa = rs.Fields("Empresa_ven").Value
                Vendas.Obra = rs.Fields("Obra_ven").Value
                Vendas.Numero = rs.Fields("Num_ven").Value
                ' IIf evaluates both branches and returns Object, so the column is read twice. For
                ' a NULL column, the fallback 0 or String.Empty is what gets converted to the
                ' property's type.
                Vendas.Contrato = IIf(IsDBNull(rs.Fields("Contrato_ven").Value), 0, rs.Fields("Contrato_ven").Value)
                Vendas.Vendedor = IIf(IsDBNull(rs.Fields("Vendedor_ven").Value), 0, rs.Fields("Vendedor_ven").Value)
                Vendas.Cliente = IIf(IsDBNull(rs.Fields("Cliente_ven").Value), String.Empty, rs.Fields("Cliente_ven").Value)
                ' ValorTot_ven and the other columns copied without IsDBNull rely on never being
                ' NULL. A DBNull reaching a property that isn't typed Object fails the conversion,
                ' and that error leaves through the Catch.
                Vendas.ValorTotal = rs.Fields("ValorTot_ven").Value
                Vendas.Juros = IIf(IsDBNull(rs.Fields("Juros_ven").Value), 0, rs.Fields("Juros_ven").Value)
                Vendas.Multa = IIf(IsDBNull(rs.Fields("Multa_ven").Value), 0, rs.Fields("Multa_ven").Value)
                Vendas.Desconto = IIf(IsDBNull(rs.Fields("Desconto_ven").Value), 0, rs.Fields("Desconto_ven").Value)
                Vendas.User = IIf(IsDBNull(rs.Fields("User_ven").Value), String.Empty, rs.Fields("User_ven").Value)
                Vendas.IntExt = IIf(IsDBNull(rs.Fields("IntExt_ven").Value), String.Empty, rs.Fields("IntExt_ven").Value)
                ' A Nothing fallback becomes the property type's default when that type is a value
                ' type, for example Date.MinValue for a Date property, not a null marker.
                Vendas.Data = IIf(IsDBNull(rs.Fields("Data_ven").Value), Nothing, rs.Fields("Data_ven").Value)
                Vendas.Status = IIf(IsDBNull(rs.Fields("Status_ven").Value), Nothing, rs.Fields("Status_ven").Value)
                Vendas.UserStatus = IIf(IsDBNull(rs.Fields("UserStatus_ven").Value), String.Empty, rs.Fields("UserStatus_ven").Value)
                Vendas.Acrescimo = IIf(IsDBNull(rs.Fields("Acrescimo_ven").Value), 0, rs.Fields("Acrescimo_ven").Value)
                Vendas.PlanoIndexador = IIf(IsDBNull(rs.Fields("PlanoIndexador_ven").Value), Nothing, rs.Fields("PlanoIndexador_ven").Value)
                Vendas.JurContrato = IIf(IsDBNull(rs.Fields("JurContrato_ven").Value), Nothing, rs.Fields("JurContrato_ven").Value)
                Vendas.Adiantamento = IIf(IsDBNull(rs.Fields("Adiantamento_ven").Value), Nothing, rs.Fields("Adiantamento_ven").Value)
                Vendas.StatusEscritura = IIf(IsDBNull(rs.Fields("StatusEscritura_ven").Value), String.Empty, rs.Fields("StatusEscritura_ven").Value)
                Vendas.StatusCobranca = IIf(IsDBNull(rs.Fields("StatusCobranca_ven").Value), String.Empty, rs.Fields("StatusCobranca_ven").Value)
                ' Column and property names differ in places: VlrCorretagem_ven feeds
                ' ValorCorretagem and VlrLiberarCorretor_ven feeds ValorLiberarCorretor. Later,
                ' CobrarTaxaBol_ven, ValFianca_ven and AnteciparCorrecaoProxPer_ven are shortened
                ' the same way, so a rename must be matched on both sides of the line.
                Vendas.ValorCorretagem = IIf(IsDBNull(rs.Fields("VlrCorretagem_ven").Value), 0, rs.Fields("VlrCorretagem_ven").Value)
                Vendas.ValorLiberarCorretor = IIf(IsDBNull(rs.Fields("VlrLiberarCorretor_ven").Value), 0, rs.Fields("VlrLiberarCorretor_ven").Value)
                Vendas.ReajusteAnual = IIf(IsDBNull(rs.Fields("ReajusteAnual_ven").Value), Nothing, rs.Fields("ReajusteAnual_ven").Value)
                Vendas.GerarResiduo = IIf(IsDBNull(rs.Fields("GerarResiduo_ven").Value), Nothing, rs.Fields("GerarResiduo_ven").Value)
                Vendas.CarenciaAtraso = rs.Fields("CarenciaAtraso_ven").Value
                Vendas.RetroagirIdx = rs.Fields("RetroagirIdx_ven").Value
                Vendas.DataBaseResiduo = IIf(IsDBNull(rs.Fields("DataBaseResiduo_ven").Value), Nothing, rs.Fields("DataBaseResiduo_ven").Value)
                Vendas.CorrecaoAtr = rs.Fields("CorrecaoAtr_ven").Value
                Vendas.CorrecaoProRata = rs.Fields("CorrecaoProRata_ven").Value
                Vendas.Anexos = IIf(IsDBNull(rs.Fields("Anexos_ven").Value), Nothing, rs.Fields("Anexos_ven").Value)
                Vendas.DataCessao = IIf(IsDBNull(rs.Fields("DataCessao_ven").Value), Nothing, rs.Fields("DataCessao_ven").Value)
                Vendas.DataCancel = IIf(IsDBNull(rs.Fields("DataCancel_ven").Value), Nothing, rs.Fields("DataCancel_ven").Value)
                Vendas.CodDvg = IIf(IsDBNull(rs.Fields("CodDvg_ven").Value), 0, rs.Fields("CodDvg_ven").Value)
                Vendas.NumFin = IIf(IsDBNull(rs.Fields("NumFin_ven").Value), 0, rs.Fields("NumFin_ven").Value)
                ' AniversarioContr_ven through DiaRepasse_ven are read directly with no NULL
                ' fallback, like ValorTot_ven above.
                Vendas.AniversarioContr = rs.Fields("AniversarioContr_ven").Value
                Vendas.CobrarTaxaBoleto = rs.Fields("CobrarTaxaBol_ven").Value
                Vendas.DataCad = IIf(IsDBNull(rs.Fields("DataCad_ven").Value), Nothing, rs.Fields("DataCad_ven").Value)
                Vendas.AlmoxCentral = rs.Fields("AlmoxCentral_ven").Value
                Vendas.ObraFiscal = rs.Fields("ObraFiscal_ven").Value
                Vendas.TipoVenda = rs.Fields("TipoVenda_ven").Value
                Vendas.DiaRepasse = rs.Fields("DiaRepasse_ven").Value
                Vendas.ValorProvisaoCurto = rs.Fields("ValProvisaoCurto_ven").Value
                Vendas.ValorProvisaoLongo = rs.Fields("ValProvisaoLongo_ven").Value
                Vendas.CapProvisaoCurto = IIf(IsDBNull(rs.Fields("CapProvisaoCurto_ven").Value), String.Empty, rs.Fields("CapProvisaoCurto_ven").Value)
                Vendas.CapProvisaoLongo = IIf(IsDBNull(rs.Fields("CapProvisaoLongo_ven").Value), String.Empty, rs.Fields("CapProvisaoLongo_ven").Value)
                Vendas.CarenciaAtrasoCorrecao = rs.Fields("CarenciaAtrasoCorrecao_ven").Value
                Vendas.AntecipaCorrecao = rs.Fields("AntecipaCorrecao_ven").Value
                Vendas.CobrarJurosRecPosChave = rs.Fields("CobrarJurosRecPosChave_ven").Value
                Vendas.DataIniContrato = IIf(IsDBNull(rs.Fields("DataIniContrato_ven").Value), Nothing, rs.Fields("DataIniContrato_ven").Value)
                Vendas.DataFimContrato = IIf(IsDBNull(rs.Fields("DataFimContrato_ven").Value), Nothing, rs.Fields("DataFimContrato_ven").Value)
                Vendas.TipoFianca = rs.Fields("TipoFianca_ven").Value
                Vendas.Txt1Fianca = IIf(IsDBNull(rs.Fields("Txt1Fianca_ven").Value), String.Empty, rs.Fields("Txt1Fianca_ven").Value)
                Vendas.Txt2Fianca = IIf(IsDBNull(rs.Fields("Txt2Fianca_ven").Value), String.Empty, rs.Fields("Txt2Fianca_ven").Value)
                Vendas.Txt3Fianca = IIf(IsDBNull(rs.Fields("Txt3Fianca_ven").Value), String.Empty, rs.Fields("Txt3Fianca_ven").Value)
                Vendas.DataFianca = IIf(IsDBNull(rs.Fields("DataFianca_ven").Value), Nothing, rs.Fields("DataFianca_ven").Value)
                ' The fianca and fire-insurance group mixes guarded text, date and amount columns
                ' with the unguarded TipoFianca_ven above, so only some of these fields get
                ' defaults.
                Vendas.ValorFianca = IIf(IsDBNull(rs.Fields("ValFianca_ven").Value), 0, rs.Fields("ValFianca_ven").Value)
                Vendas.NomeSegIncendio = IIf(IsDBNull(rs.Fields("NomeSegIncendio_ven").Value), String.Empty, rs.Fields("NomeSegIncendio_ven").Value)
                Vendas.ApoliceSegIncendio = IIf(IsDBNull(rs.Fields("ApoliceSegIncendio_ven").Value), String.Empty, rs.Fields("ApoliceSegIncendio_ven").Value)
                Vendas.ValorSegIncendio = IIf(IsDBNull(rs.Fields("ValSegIncendio_ven").Value), 0, rs.Fields("ValSegIncendio_ven").Value)
                Vendas.DataVencimentoSegIncendio = IIf(IsDBNull(rs.Fields("DataVencSegIncendio_ven").Value), Nothing, rs.Fields("DataVencSegIncendio_ven").Value)
                Vendas.MultaFracionada = rs.Fields("MultaFracionada_ven").Value
                Vendas.AntecipaJurosLinear = rs.Fields("AntecipaJurosLinear_ven").Value
                Vendas.ValorDescontoImposto = rs.Fields("ValDescontoImposto_ven").Value
                Vendas.PeriodoMesReajuste = IIf(IsDBNull(rs.Fields("PeriodoMesReajuste_ven").Value), 0, rs.Fields("PeriodoMesReajuste_ven").Value)
                Vendas.HistLanc = IIf(IsDBNull(rs.Fields("HistLanc_ven").Value), String.Empty, rs.Fields("HistLanc_ven").Value)
                Vendas.HistLancRec = IIf(IsDBNull(rs.Fields("HistLancRec_ven").Value), String.Empty, rs.Fields("HistLancRec_ven").Value)
                Vendas.HistLancJurosCorrecao = IIf(IsDBNull(rs.Fields("HistLancJurosCorrecao_ven").Value), String.Empty, rs.Fields("HistLancJurosCorrecao_ven").Value)
                Vendas.ZerarCorrecaoNegativa = rs.Fields("ZerarCorrecaoNegativa_ven").Value
                Vendas.JuroAtrasoMensal = rs.Fields("JuroAtrasoMensal_ven").Value
                Vendas.CorrecaoCrescente = rs.Fields("CorrecaoCrescente_ven").Value
                Vendas.SPEDPisCofins = rs.Fields("SPEDPisCofins_ven").Value
                Vendas.CorrecaoAtrasoPerson = rs.Fields("CorrecaoAtrasoPerson_ven").Value
                Vendas.ContratoCEF = IIf(IsDBNull(rs.Fields("ContratoCEF_ven").Value), String.Empty, rs.Fields("ContratoCEF_ven").Value)
                Vendas.Atividade = rs.Fields("Atividade_ven").Value
                Vendas.ValorProvisaoCurtoBaixa = rs.Fields("ValProvisaoCurtoBaixa_ven").Value
                Vendas.ValorProvisaoLongoBaixa = rs.Fields("ValProvisaoLongoBaixa_ven").Value
                Vendas.ValorProvisaoCurtoCessao = rs.Fields("ValProvisaoCurtoCessao_ven").Value
                Vendas.ValorProvisaoLongoCessao = rs.Fields("ValProvisaoLongoCessao_ven").Value
                Vendas.CapProvisaoCurtoBaixa = IIf(IsDBNull(rs.Fields("CapProvisaoCurtoBaixa_ven").Value), String.Empty, rs.Fields("CapProvisaoCurtoBaixa_ven").Value)
                Vendas.CapProvisaoLongoBaixa = IIf(IsDBNull(rs.Fields("CapProvisaoLongoBaixa_ven").Value), String.Empty, rs.Fields("CapProvisaoLongoBaixa_ven").Value)
                Vendas.HistLancBaixaProvisao = IIf(IsDBNull(rs.Fields("HistLancBaixaProvisao_ven").Value), String.Empty, rs.Fields("HistLancBaixaProvisao_ven").Value)
                ' Validador_ven falls back to 0, while the juros and period columns that follow
                ' are copied directly.
                Vendas.Validador = IIf(IsDBNull(rs.Fields("Validador_ven").Value), 0, rs.Fields("Validador_ven").Value)
                Vendas.JurosAnual = rs.Fields("JurosAnual_ven").Value
                Vendas.PeriodoMesJuros = rs.Fields("PeriodoMesJuros_ven").Value
                Vendas.ValorPrestacaoServico = rs.Fields("ValPrestServico_ven").Value
                Vendas.AnteciparCorrecaoProximoPeriodo = rs.Fields("AnteciparCorrecaoProxPer_ven").Value
                ' The row is appended only after every field is set, so a failing conversion on
                ' any column aborts the whole call rather than adding a partial object.
                ListaVendas.Add(Vendas)
                rs.MoveNext()
            Loop
            Return ListaVendas
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
