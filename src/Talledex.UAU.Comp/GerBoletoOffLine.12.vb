' Reads each sale record from VendasRecebidas that has a matching row in the VwRecebAutoTempNovo
' view, and turns each one into a VendasRecebidasXML object for export. The single function builds
' a SELECT and runs it through SqlClientEntity into an ADODB Recordset. It then walks the
' recordset forward and copies every column into a new object, which is added to the returned
' list. Null columns become 0, an empty string or Nothing, depending on the field; the other
' columns are copied exactly as read. No state is kept between calls.
Imports System.Text
Imports Talledex.UAU.Comp.Classes
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Utils.Excel
Imports Talledex.UAU.BoletoRegistroOnLine
Imports UAUADODB

Partial Public Class GerBoletoOffLine

    ''' <summary>
    ''' Returns one entry per distinct VendasRecebidas row that joins to the view. When nothing
    ''' matches, the loop never runs and an empty list is returned, not Nothing.
    ''' </summary>
    Private Function ConsultarVendasRecebidasExportar() As List(Of ClassesXML.ReimpressaoBoletoOffline.VendasRecebidasXML)
        ' This first instance is never filled. Each row replaces it with a new object at the top
        ' of the loop.
        Dim VendasRecebidasXML As New ClassesXML.ReimpressaoBoletoOffline.VendasRecebidasXML
        Dim lst As New List(Of ClassesXML.ReimpressaoBoletoOffline.VendasRecebidasXML)
        Dim str_SQL As New StringBuilder
        ' Holds the query result and is read forward only, by EOF and MoveNext.
        Dim rs As New Recordset
        Dim BE As New SqlClientEntity

        Try
            With str_SQL
                ' DISTINCT is needed because the join can repeat a sale. For example, if the view
                ' holds three rows with the same Empresa, Obra and sale number, the join returns
                ' three identical VendasRecebidas.* rows, and DISTINCT reduces them to one.
                .Append("SELECT DISTINCT VendasRecebidas.* ")
                .Append("FROM VendasRecebidas ")
                ' Every Append fragment ends with a space so the clauses stay apart when joined.
                ' Without it, "VendasRecebidas" and "INNER JOIN" would run together into one
                ' invalid token.
                .Append("INNER JOIN dbo.VwRecebAutoTempNovo ")
                ' The join matches on company, work (obra) and sale number together. Columns
                ' ending in _vrec belong to VendasRecebidas and columns ending in _Rea belong to
                ' the view.
                .Append("ON Empresa_vrec = Empresa_rea ")
                .Append("AND Obra_Vrec = ObraPrc_Rea ")
                .Append("AND Num_vrec = NumVendPrc_Rea ")
            End With

            ' The same SQL text is stored on the entity and is also passed directly to
            ' LoadSqlRecordset on the next line.
            BE.QuerySource = str_SQL.ToString()
            ' No parameters are passed (Nothing), and the text runs as a plain command
            ' (adCmdText).
            rs = BE.LoadSqlRecordset(str_SQL.ToString(), Nothing, CommandTypeEnum.adCmdText)
            While Not rs.EOF
                ' A new object is needed for every row. If one instance were reused, every list
                ' entry would point to the same object and hold the values of the last row read.
                VendasRecebidasXML = New ClassesXML.ReimpressaoBoletoOffline.VendasRecebidasXML
                With VendasRecebidasXML
                    ' Empresa, Obra and Numero are the join keys, so they are copied without a
                    ' DBNull check.
                    .Empresa = rs.Fields("Empresa_vrec").Value
                    .Obra = rs.Fields("Obra_vrec").Value
                    .Numero = rs.Fields("Num_vrec").Value
                    ' IIf evaluates both branches before choosing one, so the field is always read
                    ' twice. That is harmless here because both branches only read Value. Nullable
                    ' numeric columns such as this one fall back to 0.
                    .Contrato = IIf(IsDBNull(rs.Fields("Contrato_vrec").Value), 0, rs.Fields("Contrato_vrec").Value)
                    .Vendedor = IIf(IsDBNull(rs.Fields("Vendedor_vrec").Value), 0, rs.Fields("Vendedor_vrec").Value)
                    ' Nullable text columns fall back to String.Empty, so the export never
                    ' receives a DBNull for these fields.
                    .Cliente = IIf(IsDBNull(rs.Fields("Cliente_vrec").Value), String.Empty, rs.Fields("Cliente_vrec").Value)
                    .ValorTotal = rs.Fields("ValorTot_vrec").Value
                    .Juros = IIf(IsDBNull(rs.Fields("Juros_vrec").Value), 0, rs.Fields("Juros_vrec").Value)
                    .Multa = IIf(IsDBNull(rs.Fields("Multa_vrec").Value), 0, rs.Fields("Multa_vrec").Value)
                    .Desconto = IIf(IsDBNull(rs.Fields("Desconto_vrec").Value), 0, rs.Fields("Desconto_vrec").Value)
                    .User = IIf(IsDBNull(rs.Fields("User_vrec").Value), String.Empty, rs.Fields("User_vrec").Value)
                    .IntExt = IIf(IsDBNull(rs.Fields("IntExt_vrec").Value), String.Empty, rs.Fields("IntExt_vrec").Value)
                    ' Nullable dates and flags fall back to Nothing rather than 0 or an empty
                    ' string. The property's own type decides what Nothing becomes.
                    .Data = IIf(IsDBNull(rs.Fields("Data_vrec").Value), Nothing, rs.Fields("Data_vrec").Value)
                    .Status = IIf(IsDBNull(rs.Fields("Status_vrec").Value), Nothing, rs.Fields("Status_vrec").Value)
                    .UserStatus = IIf(IsDBNull(rs.Fields("UserStatus_vrec").Value), String.Empty, rs.Fields("UserStatus_vrec").Value)
                    .Acrescimo = IIf(IsDBNull(rs.Fields("Acrescimo_vrec").Value), 0, rs.Fields("Acrescimo_vrec").Value)
                    .PlanoIndexador = IIf(IsDBNull(rs.Fields("PlanoIndexador_vrec").Value), Nothing, rs.Fields("PlanoIndexador_vrec").Value)
                    .JurContrato = IIf(IsDBNull(rs.Fields("JurContrato_vrec").Value), Nothing, rs.Fields("JurContrato_vrec").Value)
                    .Adiantamento = IIf(IsDBNull(rs.Fields("Adiantamento_vrec").Value), Nothing, rs.Fields("Adiantamento_vrec").Value)
                    .StatusEscritura = IIf(IsDBNull(rs.Fields("StatusEscritura_vrec").Value), String.Empty, rs.Fields("StatusEscritura_vrec").Value)
                    .StatusCobranca = IIf(IsDBNull(rs.Fields("StatusCobranca_vrec").Value), String.Empty, rs.Fields("StatusCobranca_vrec").Value)
                    .ValorCorretagem = IIf(IsDBNull(rs.Fields("VlrCorretagem_vrec").Value), 0, rs.Fields("VlrCorretagem_vrec").Value)
                    .ValorLiberarCorretor = IIf(IsDBNull(rs.Fields("VlrLiberarCorretor_vrec").Value), 0, rs.Fields("VlrLiberarCorretor_vrec").Value)
                    .ReajusteAnual = IIf(IsDBNull(rs.Fields("ReajusteAnual_vrec").Value), Nothing, rs.Fields("ReajusteAnual_vrec").Value)
                    .GerarResiduo = IIf(IsDBNull(rs.Fields("GerarResiduo_vrec").Value), Nothing, rs.Fields("GerarResiduo_vrec").Value)
                    ' Columns copied without IsDBNull, like this one, are assigned as read. A
                    ' DBNull here is not replaced with a default the way the checked columns are.
                    .CarenciaAtraso = rs.Fields("CarenciaAtraso_vrec").Value
                    .RetroagirIdx = rs.Fields("RetroagirIdx_vrec").Value
                    .DataBaseResiduo = IIf(IsDBNull(rs.Fields("DataBaseResiduo_vrec").Value), Nothing, rs.Fields("DataBaseResiduo_vrec").Value)
                    .CorrecaoAtr = rs.Fields("CorrecaoAtr_vrec").Value
                    .CorrecaoProRata = rs.Fields("CorrecaoProRata_vrec").Value
                    .Anexos = IIf(IsDBNull(rs.Fields("Anexos_vrec").Value), Nothing, rs.Fields("Anexos_vrec").Value)
                    .DataCessao = IIf(IsDBNull(rs.Fields("DataCessao_vrec").Value), Nothing, rs.Fields("DataCessao_vrec").Value)
                    .DataCancel = IIf(IsDBNull(rs.Fields("DataCancel_vrec").Value), Nothing, rs.Fields("DataCancel_vrec").Value)

                    ' CodDvg and NumFin fall back to 0 when the column is null.
                    .CodDvg = IIf(IsDBNull(rs.Fields("CodDvg_vrec").Value), 0, rs.Fields("CodDvg_vrec").Value)
                    .NumFin = IIf(IsDBNull(rs.Fields("NumFin_vrec").Value), 0, rs.Fields("NumFin_vrec").Value)

                    .AniversarioContr = rs.Fields("AniversarioContr_vrec").Value
                    .CobrarTaxaBoleto = rs.Fields("CobrarTaxaBol_vrec").Value
                    .DataCad = IIf(IsDBNull(rs.Fields("DataCad_vrec").Value), Nothing, rs.Fields("DataCad_vrec").Value)
                    .AlmoxCentral = rs.Fields("AlmoxCentral_vrec").Value
                    .ObraFiscal = rs.Fields("ObraFiscal_vrec").Value
                    .TipoVenda = rs.Fields("TipoVenda_vrec").Value
                    .DiaRepasse = rs.Fields("DiaRepasse_vrec").Value
                    .ValorProvisaoCurto = rs.Fields("ValProvisaoCurto_vrec").Value
                    .ValorProvisaoLongo = rs.Fields("ValProvisaoLongo_vrec").Value
                    .CapProvisaoCurto = IIf(IsDBNull(rs.Fields("CapProvisaoCurto_vrec").Value), String.Empty, rs.Fields("CapProvisaoCurto_vrec").Value)
                    .CapProvisaoLongo = IIf(IsDBNull(rs.Fields("CapProvisaoLongo_vrec").Value), String.Empty, rs.Fields("CapProvisaoLongo_vrec").Value)
                    .CarenciaAtrasoCorrecao = rs.Fields("CarenciaAtrasoCorrecao_vrec").Value
                    .AntecipaCorrecao = rs.Fields("AntecipaCorrecao_vrec").Value
                    .CobrarJurosRecPosChave = rs.Fields("CobrarJurosRecPosChave_vrec").Value
                    .DataIniContrato = IIf(IsDBNull(rs.Fields("DataIniContrato_vrec").Value), Nothing, rs.Fields("DataIniContrato_vrec").Value)
                    .DataFimContrato = IIf(IsDBNull(rs.Fields("DataFimContrato_vrec").Value), Nothing, rs.Fields("DataFimContrato_vrec").Value)
                    .TipoFianca = rs.Fields("TipoFianca_vrec").Value
                    .Txt1Fianca = IIf(IsDBNull(rs.Fields("Txt1Fianca_vrec").Value), String.Empty, rs.Fields("Txt1Fianca_vrec").Value)
                    .Txt2Fianca = IIf(IsDBNull(rs.Fields("Txt2Fianca_vrec").Value), String.Empty, rs.Fields("Txt2Fianca_vrec").Value)
                    .Txt3Fianca = IIf(IsDBNull(rs.Fields("Txt3Fianca_vrec").Value), String.Empty, rs.Fields("Txt3Fianca_vrec").Value)
                    .DataFianca = IIf(IsDBNull(rs.Fields("DataFianca_vrec").Value), Nothing, rs.Fields("DataFianca_vrec").Value)

                    .ValorFianca = IIf(IsDBNull(rs.Fields("ValFianca_vrec").Value), 0, rs.Fields("ValFianca_vrec").Value)
                    .NomeSegIncendio = IIf(IsDBNull(rs.Fields("NomeSegIncendio_vrec").Value), String.Empty, rs.Fields("NomeSegIncendio_vrec").Value)
                    .ApoliceSegIncendio = IIf(IsDBNull(rs.Fields("ApoliceSegIncendio_vrec").Value), String.Empty, rs.Fields("ApoliceSegIncendio_vrec").Value)

                    .ValorSegIncendio = IIf(IsDBNull(rs.Fields("ValSegIncendio_vrec").Value), 0, rs.Fields("ValSegIncendio_vrec").Value)
                    .DataVencimentoSegIncendio = IIf(IsDBNull(rs.Fields("DataVencSegIncendio_vrec").Value), Nothing, rs.Fields("DataVencSegIncendio_vrec").Value)
                    ' These flag columns are converted to Boolean with CType. A DBNull in any of
                    ' them cannot be converted and raises an exception, which ends the whole
                    ' export through the Catch block.
                    .MultaFracionada = CType(rs.Fields("MultaFracionada_vrec").Value, Boolean)
                    .AntecipaJurosLinear = CType(rs.Fields("AntecipaJurosLinear_vrec").Value, Boolean)
                    .ValorDescontoImposto = rs.Fields("ValDescontoImposto_vrec").Value
                    .PeriodoMesReajuste = IIf(IsDBNull(rs.Fields("PeriodoMesReajuste_vrec").Value), 0, rs.Fields("PeriodoMesReajuste_vrec").Value)
                    .HistLanc = IIf(IsDBNull(rs.Fields("HistLanc_vrec").Value), String.Empty, rs.Fields("HistLanc_vrec").Value)
                    .HistLancRec = IIf(IsDBNull(rs.Fields("HistLancRec_vrec").Value), String.Empty, rs.Fields("HistLancRec_vrec").Value)
                    .HistLancJurosCorrecao = IIf(IsDBNull(rs.Fields("HistLancJurosCorrecao_vrec").Value), String.Empty, rs.Fields("HistLancJurosCorrecao_vrec").Value)
                    .ZerarCorrecaoNegativa = CType(rs.Fields("ZerarCorrecaoNegativa_vrec").Value, Boolean)
                    .JuroAtrasoMensal = CType(rs.Fields("JuroAtrasoMensal_vrec").Value, Boolean)
                    .CorrecaoCrescente = CType(rs.Fields("CorrecaoCrescente_vrec").Value, Boolean)
                    .SPEDPisCofins = CType(rs.Fields("SPEDPisCofins_vrec").Value, Boolean)
                    .CorrecaoAtrasoPerson = CType(rs.Fields("CorrecaoAtrasoPerson_vrec").Value, Boolean)
                    .ContratoCEF = IIf(IsDBNull(rs.Fields("ContratoCEF_vrec").Value), String.Empty, rs.Fields("ContratoCEF_vrec").Value)
                    .Atividade = rs.Fields("Atividade_vrec").Value
                    .ValorProvisaoCurtoBaixa = rs.Fields("ValProvisaoCurtoBaixa_vrec").Value
                    .ValorProvisaoLongoBaixa = rs.Fields("ValProvisaoLongoBaixa_vrec").Value
                    .ValorProvisaoCurtoCessao = rs.Fields("ValProvisaoCurtoCessao_vrec").Value
                    .ValorProvisaoLongoCessao = rs.Fields("ValProvisaoLongoCessao_vrec").Value
                    .CapProvisaoCurtoBaixa = IIf(IsDBNull(rs.Fields("CapProvisaoCurtoBaixa_vrec").Value), String.Empty, rs.Fields("CapProvisaoCurtoBaixa_vrec").Value)
                    .CapProvisaoLongoBaixa = IIf(IsDBNull(rs.Fields("CapProvisaoLongoBaixa_vrec").Value), String.Empty, rs.Fields("CapProvisaoLongoBaixa_vrec").Value)
                    .HistLancBaixaProvisao = IIf(IsDBNull(rs.Fields("HistLancBaixaProvisao_vrec").Value), String.Empty, rs.Fields("HistLancBaixaProvisao_vrec").Value)
                    ' Validador falls back to 0 when null. The fields from JurosAnual to the end
                    ' of the block are copied directly, without a null check.
                    .Validador = IIf(IsDBNull(rs.Fields("Validador_vrec").Value), 0, rs.Fields("Validador_vrec").Value)
                    .JurosAnual = rs.Fields("JurosAnual_vrec").Value
                    .PeriodoMesJuros = rs.Fields("PeriodoMesJuros_vrec").Value
                    .ValorPrestacaoServico = rs.Fields("ValPrestServico_vrec").Value
                    .AnteciparCorrecaoProximoPeriodo = rs.Fields("AnteciparCorrecaoProxPer_vrec").Value
                End With
                ' The object is added only after every field has been set. A conversion error
                ' partway through the row means that row is never added.
                lst.Add(VendasRecebidasXML)
                ' MoveNext must follow the Add. Without it, EOF never becomes true and the loop
                ' repeats the same row forever.
                rs.MoveNext()
            End While

            ' The list keeps the order in which the recordset returned the rows. The query has no
            ' ORDER BY, so that order is not fixed.
            Return lst


        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its stack trace intact. The
            ' caller receives any failure, whether from the query or from a field conversion, and
            ' no partial list is returned.
            Throw
        End Try
    End Function

End Class
