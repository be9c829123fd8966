' Reads three cost and discount tables into lists of CustasTipoXML, DescontoContratoXML and
' DescontoCustasXML for export. Each function builds its SQL, loads a recordset through a new
' DAL.SqlClientEntity, copies each row's columns into a fresh item and returns the list.
' CustasTipo is read whole. DescontoContrato and DescontoCustas rows are kept only when they match
' an installment in dbo.VwRecebAutoTempNovo. The functions share no state and can be called in any
' order.
Imports System.Text
Imports Talledex.UAU.DAL
Imports System.Collections.Generic
Imports System
Imports System.Math
Imports Talledex.UAU.Comp.ClassesXML.OperacoesMatematicas
Imports Talledex.UAU.Comp.ClassesXML.ReimpressaoBoletoOffline

Partial Public Class GerBoletoOffLine

#Region "Métodos Exportar"

#Region "Métodos Exportar Consultar"

#Region "CustasTipoXML"

    ''' <summary>
    ''' Returns every cost type with no filter. DISTINCT over all columns removes only rows that are
    ''' identical in every column.
    ''' </summary>
    Private Function ConsultarCustasTipoExportar() As List(Of CustasTipoXML)

        Dim _Item As New CustasTipoXML
        Dim _Itens As New List(Of CustasTipoXML)
        Dim _SQL As New StringBuilder
        Dim _RSTemp As New UAUADODB.Recordset
        Dim _Conn As New DAL.SqlClientEntity
        Try

            With _SQL
                .Append("SELECT DISTINCT CustasTipo.* ")
                .Append("FROM CustasTipo ")
            End With
            _Conn.QuerySource = _SQL.ToString
            _RSTemp = _Conn.LoadSqlRecordset(_SQL.ToString)
            ' An empty table skips the loop, so the caller gets an empty list rather than Nothing.
            Do While Not _RSTemp.EOF

                ' A new instance for each row keeps the list entries separate. Reusing one object
                ' would leave every entry holding the last row's values.
                _Item = New CustasTipoXML
                _Item.Numero = _RSTemp.Fields("Num_Ctp").Value
                _Item.Descricao = _RSTemp.Fields("Descr_Ctp").Value
                _Item.DataCad = _RSTemp.Fields("DataCad_Ctp").Value
                _Item.UsrCad = _RSTemp.Fields("UsrCad_Ctp").Value
                _Item.CobrarTaxaAdm = _RSTemp.Fields("CobrarTxAdm_Ctp").Value
                _Item.CobrarJuros = _RSTemp.Fields("CobrarJuros_Ctp").Value
                _Item.CobrarMulta = _RSTemp.Fields("CobrarMulta_Ctp").Value
                _Item.CobrarImposto = _RSTemp.Fields("CobrarImposto_Ctp").Value
                _Item.AtInat = _RSTemp.Fields("AtInat_Ctp").Value
                ' Only this column falls back when null, to CByte(0). The other columns here are
                ' assigned exactly as read, with no null handling.
                _Item.CobrarCorrecao = IIf(IsDBNull(_RSTemp.Fields("CobrarCorrecao_Ctp").Value), CByte(0), _RSTemp.Fields("CobrarCorrecao_Ctp").Value)
                _Item.CobrarCPMF = _RSTemp.Fields("CobrarCPMF_Ctp").Value
                _Item.RepassarLocador = _RSTemp.Fields("RepassarLocador_Ctp").Value

                _Itens.Add(_Item)

                ' Without MoveNext the EOF test never changes and the loop never ends.
                _RSTemp.MoveNext()
            Loop

            ' Assigning to the function name sets the return value that the function hands back
            ' when it exits.
            ConsultarCustasTipoExportar = _Itens

        Catch ex As Exception
            ' The bare Throw rethrows the original exception with its stack trace, so this catch
            ' passes every error on to the caller unchanged.
            Throw
        End Try
    End Function

#End Region

#Region "DescontoContratoXML"

    ''' <summary>
    ''' Returns only the contract discounts linked through VendaDescontoImposto to at least one
    ''' installment in dbo.VwRecebAutoTempNovo.
    ''' </summary>
    Private Function ConsultarDescontoContratoExportar() As List(Of DescontoContratoXML)

        Dim _Item As New DescontoContratoXML
        Dim _Itens As New List(Of DescontoContratoXML)
        Dim _SQL As New StringBuilder
        Dim _RSTemp As New UAUADODB.Recordset
        Dim _Conn As New DAL.SqlClientEntity
        Try

            With _SQL
                .Append("SELECT DISTINCT DescontoContrato.* ")
                .Append("FROM DescontoContrato ")
                ' The joins match on six keys: company, obra, sale number, installment type,
                ' installment number and general installment number. A discount linked to three
                ' installments in the view produces three joined rows, and DISTINCT reduces them
                ' to one.
                .Append("INNER JOIN VendaDescontoImposto ")
                .Append("ON VendaDescontoImposto.CodDescCon_vdi = DescontoContrato.Cod_DescCon ")
                .Append("INNER JOIN dbo.VwRecebAutoTempNovo ")
                .Append("ON VendaDescontoImposto.Empresa_vdi = Empresa_Rea ")
                .Append("AND VendaDescontoImposto.Obra_vdi = ObraPrc_Rea ")
                .Append("AND VendaDescontoImposto.NumVend_vdi = NumVendPrc_Rea ")
                .Append("AND VendaDescontoImposto.TipoParc_vdi = TipoPrc_Rea ")
                .Append("AND VendaDescontoImposto.NumParc_vdi = NumParcPrc_Rea ")
                .Append("AND VendaDescontoImposto.NumParcGer_vdi = NumParcGerPrc_Rea")
            End With
            _Conn.QuerySource = _SQL.ToString
            _RSTemp = _Conn.LoadSqlRecordset(_SQL.ToString)
            Do While Not _RSTemp.EOF

                _Item = New DescontoContratoXML
                _Item.Codigo = _RSTemp.Fields("Cod_DescCon").Value
                ' Columns that may be null get a default: empty string for text, 0 for numbers and
                ' Nothing for DataCad. IIf evaluates both branches, which only means reading the
                ' field value twice.
                _Item.Descricao = IIf(IsDBNull(_RSTemp.Fields("Descr_DescCon").Value), String.Empty, _RSTemp.Fields("Descr_DescCon").Value)
                _Item.AtInat = _RSTemp.Fields("AtInat_DescCon").Value
                _Item.Taxa = IIf(IsDBNull(_RSTemp.Fields("Taxa_DescCon").Value), 0, _RSTemp.Fields("Taxa_DescCon").Value)
                _Item.Vencimento = IIf(IsDBNull(_RSTemp.Fields("Venc_DescCon").Value), String.Empty, _RSTemp.Fields("Venc_DescCon").Value)
                _Item.ItemProc = IIf(IsDBNull(_RSTemp.Fields("ItemProc_DescCon").Value), String.Empty, _RSTemp.Fields("ItemProc_DescCon").Value)
                _Item.Forn = IIf(IsDBNull(_RSTemp.Fields("Forn_DescCon").Value), 0, _RSTemp.Fields("Forn_DescCon").Value)
                _Item.Cap = IIf(IsDBNull(_RSTemp.Fields("Cap_DescCon").Value), String.Empty, _RSTemp.Fields("Cap_DescCon").Value)
                _Item.DataCad = IIf(IsDBNull(_RSTemp.Fields("DataCad_DescCon").Value), Nothing, _RSTemp.Fields("DataCad_DescCon").Value)
                _Item.UsrCad = IIf(IsDBNull(_RSTemp.Fields("UsrCad_DescCon").Value), String.Empty, _RSTemp.Fields("UsrCad_DescCon").Value)
                ' Tipo, Valor, TipoPgto, FornProcPrincipal and AtInat are assigned with no null
                ' check, so these columns are expected to hold values.
                _Item.Tipo = _RSTemp.Fields("Tipo_DescCon").Value
                _Item.CodigoCmf = IIf(IsDBNull(_RSTemp.Fields("CodigoCmf_DescCon").Value), String.Empty, _RSTemp.Fields("CodigoCmf_DescCon").Value)
                _Item.ChqNominal = IIf(IsDBNull(_RSTemp.Fields("ChqNominal_DescCon").Value), String.Empty, _RSTemp.Fields("ChqNominal_DescCon").Value)
                _Item.Valor = _RSTemp.Fields("Valor_DescCon").Value
                _Item.TipoPgto = _RSTemp.Fields("TipoPgto_DescCon").Value
                _Item.NumeroImp = IIf(IsDBNull(_RSTemp.Fields("NumImp_DescCon").Value), 0, _RSTemp.Fields("NumImp_DescCon").Value)
                _Item.FornProcPrincipal = _RSTemp.Fields("FornProcPrincipal_DescCon").Value
                _Item.HistLanc = IIf(IsDBNull(_RSTemp.Fields("HistLanc_DescCon").Value), String.Empty, _RSTemp.Fields("HistLanc_DescCon").Value)
                _Item.HistLancPago = IIf(IsDBNull(_RSTemp.Fields("HistLancPago_DescCon").Value), String.Empty, _RSTemp.Fields("HistLancPago_DescCon").Value)

                _Itens.Add(_Item)

                _RSTemp.MoveNext()
            Loop

            ConsultarDescontoContratoExportar = _Itens

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "DescontoCustasXML"

    ''' <summary>
    ''' Returns cost discounts whose own six key columns match an installment in
    ''' dbo.VwRecebAutoTempNovo. DISTINCT collapses the copies that appear when the view holds more
    ''' than one row for the same installment.
    ''' </summary>
    Private Function ConsultarDescontoCustasExportar() As List(Of DescontoCustasXML)

        Dim _Item As New DescontoCustasXML
        Dim _Itens As New List(Of DescontoCustasXML)
        Dim _SQL As New StringBuilder
        Dim _RSTemp As New UAUADODB.Recordset
        Dim _Conn As New DAL.SqlClientEntity
        Try

            With _SQL
                .Append("SELECT DISTINCT DescontoCustas.* ")
                .Append("FROM DescontoCustas ")
                .Append("INNER JOIN dbo.VwRecebAutoTempNovo ")
                .Append("ON Empresa_Dct = Empresa_Rea ")
                .Append("AND Obra_Dct = ObraPrc_Rea ")
                .Append("AND NumVend_Dct = NumVendPrc_Rea ")
                .Append("AND Tipo_Dct = TipoPrc_Rea ")
                .Append("AND NumParc_Dct = NumParcPrc_Rea ")
                ' Unlike the DescontoContrato query, there is no intermediate table here.
                ' DescontoCustas carries the installment keys itself, so it joins straight to the
                ' view.
                .Append("AND NumParcGer_Dct = NumParcGerPrc_Rea ")
            End With
            _Conn.QuerySource = _SQL.ToString
            _RSTemp = _Conn.LoadSqlRecordset(_SQL.ToString)
            Do While Not _RSTemp.EOF

                _Item = New DescontoCustasXML
                _Item.Empresa = _RSTemp.Fields("Empresa_Dct").Value
                _Item.Obra = _RSTemp.Fields("Obra_Dct").Value
                _Item.NumeroVenda = _RSTemp.Fields("NumVend_Dct").Value
                _Item.Tipo = _RSTemp.Fields("Tipo_Dct").Value
                _Item.NumeroParcela = _RSTemp.Fields("NumParc_Dct").Value
                _Item.NumeroParcelaGeral = _RSTemp.Fields("NumParcGer_Dct").Value
                _Item.Numero = _RSTemp.Fields("Num_Dct").Value
                _Item.ValorCustas = _RSTemp.Fields("ValCustas_Dct").Value
                _Item.UsrCad = _RSTemp.Fields("UsrCad_Dct").Value
                _Item.DataCad = _RSTemp.Fields("DataCad_Dct").Value
                _Item.NumeroCtp = _RSTemp.Fields("NumCtp_Dct").Value
                _Item.CobrarTaxaAdm = _RSTemp.Fields("CobrarTxAdm_Dct").Value
                _Item.RepassarLocador = _RSTemp.Fields("RepassarLocador_Dct").Value
                _Item.CobrarCPMF = _RSTemp.Fields("CobrarCPMF_Dct").Value
                ' Obs is the only column in this function with a null fallback, which is an empty
                ' string.
                _Item.Obs = IIf(IsDBNull(_RSTemp.Fields("Obs_Dct").Value), String.Empty, _RSTemp.Fields("Obs_Dct").Value)
                ' CapRepasse is the last field copied. The item is added to the list only once
                ' every column has been read.
                _Item.CapRepasse = _RSTemp.Fields("CapRepasse_Dct").Value

                _Itens.Add(_Item)

                _RSTemp.MoveNext()
            Loop

            ConsultarDescontoCustasExportar = _Itens

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

#End Region

End Class
