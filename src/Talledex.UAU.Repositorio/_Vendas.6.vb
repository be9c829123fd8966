' Keeps a sales table's loaded rows and its database operations in step, taking each record as a
' VendasInfo object. AddNew runs ValidaDados, then either writes onto the row a key search lands
' on or appends a new row, and copies every column from the info object, turning source nulls into
' column nulls. Insert and Alter run the same validation and then pass the object, upcast to
' DAL.Info, to the base class. Delete runs ValidaDELETE, deletes through the base class, and then
' removes the matching loaded row, saving the view's position and filter before the search and
' restoring them after. Every catch block only rethrows, so each caller sees the original
' exception.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Vendas
   Inherits SqlClientEntity

#Region "Adds"

    ''' <summary>
    ''' Works as an upsert on the rows already loaded. ValidaDados runs before any row is touched,
    ''' so invalid data throws before a blank row can be appended. For example, with 3 loaded rows
    ''' and a key that is not found, the view reports EOF and a fourth row is appended. If the key
    ''' is found, the count stays at 3 and the assignments below overwrite the row the view is on.
    ''' AddNew itself never calls Insert, Alter or Save.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVendasInfo As VendasInfo)
        Try


            'Valida os dados antes de inserir
            ValidaDados(objVendasInfo)

            'Se existir registros, pesquisar o valor

            If RowCount <> 0 Then

                ' The search gets the whole incoming object but is only reached when rows exist.
                ' With an empty table, control goes straight to the append at the Else branch.
                FindByPrimaryKey(objVendasInfo)

                'Se chegar ao final dos dados
                If Me.DefaultView.EOF Then
                    ' The EOF check after the search is the only thing that decides between
                    ' appending and overwriting. Dropping it would overwrite whatever row is
                    ' current, or append a duplicate for a key that is already loaded.
                    MyBase.AddNew()
                End If
            Else
                ' With RowCount 0 no search is made, because there is nothing to find and a new
                ' row is always needed.
                MyBase.AddNew()
            End If


            ' The three key columns (Empresa_ven, Obra_Ven, Num_Ven) are copied with no null test.
            ' On the overwrite path they get the same values the row already had. The Delete
            ' overloads use these same three fields as the lookup key.
            Me.Empresa_ven = objVendasInfo.Empresa_ven
            Me.Obra_Ven = objVendasInfo.Obra_Ven
            Me.Num_Ven = objVendasInfo.Num_Ven
            ' This is the pattern for nullable columns. The source's null flag is checked first.
            ' If it is set, SetColumnNull marks the target column null and the typed property of
            ' the source is never read. Only a non-null column is read and copied as a value.
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.Contrato_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.Contrato_Ven)
            Else
                Me.Contrato_Ven = objVendasInfo.Contrato_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.Vendedor_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.Vendedor_Ven)
            Else
                Me.Vendedor_Ven = objVendasInfo.Vendedor_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.Cliente_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.Cliente_Ven)
            Else
                Me.Cliente_Ven = objVendasInfo.Cliente_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.ValorTot_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.ValorTot_Ven)
            Else
                Me.ValorTot_Ven = objVendasInfo.ValorTot_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.Juros_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.Juros_Ven)
            Else
                Me.Juros_Ven = objVendasInfo.Juros_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.Multa_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.Multa_Ven)
            Else
                Me.Multa_Ven = objVendasInfo.Multa_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.Desconto_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.Desconto_Ven)
            Else
                Me.Desconto_Ven = objVendasInfo.Desconto_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.User_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.User_Ven)
            Else
                Me.User_Ven = objVendasInfo.User_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.IntExt_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.IntExt_Ven)
            Else
                Me.IntExt_Ven = objVendasInfo.IntExt_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.Data_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.Data_Ven)
            Else
                Me.Data_Ven = objVendasInfo.Data_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.Status_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.Status_Ven)
            Else
                Me.Status_Ven = objVendasInfo.Status_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.UserStatus_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.UserStatus_Ven)
            Else
                Me.UserStatus_Ven = objVendasInfo.UserStatus_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.Acrescimo_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.Acrescimo_Ven)
            Else
                Me.Acrescimo_Ven = objVendasInfo.Acrescimo_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.PlanoIndexador_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.PlanoIndexador_Ven)
            Else
                Me.PlanoIndexador_Ven = objVendasInfo.PlanoIndexador_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.JurContrato_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.JurContrato_ven)
            Else
                Me.JurContrato_ven = objVendasInfo.JurContrato_ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.Adiantamento_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.Adiantamento_ven)
            Else
                Me.Adiantamento_ven = objVendasInfo.Adiantamento_ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.StatusEscritura_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.StatusEscritura_Ven)
            Else
                Me.StatusEscritura_Ven = objVendasInfo.StatusEscritura_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.StatusCobranca_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.StatusCobranca_Ven)
            Else
                Me.StatusCobranca_Ven = objVendasInfo.StatusCobranca_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.VlrCorretagem_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.VlrCorretagem_Ven)
            Else
                Me.VlrCorretagem_Ven = objVendasInfo.VlrCorretagem_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.VlrLiberarCorretor_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.VlrLiberarCorretor_Ven)
            Else
                Me.VlrLiberarCorretor_Ven = objVendasInfo.VlrLiberarCorretor_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.ReajusteAnual_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.ReajusteAnual_Ven)
            Else
                Me.ReajusteAnual_Ven = objVendasInfo.ReajusteAnual_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.GerarResiduo_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.GerarResiduo_Ven)
            Else
                Me.GerarResiduo_Ven = objVendasInfo.GerarResiduo_Ven
            End If
            ' CarenciaAtraso_Ven and RetroagirIdx_Ven have no null test. Whatever the source
            ' property returns is stored as a value, and these columns never get SetColumnNull
            ' here.
            Me.CarenciaAtraso_Ven = objVendasInfo.CarenciaAtraso_Ven
            Me.RetroagirIdx_Ven = objVendasInfo.RetroagirIdx_Ven
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.DataBaseResiduo_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.DataBaseResiduo_Ven)
            Else
                Me.DataBaseResiduo_Ven = objVendasInfo.DataBaseResiduo_Ven
            End If
            ' Both correction columns are copied directly, like the two just above. Only the
            ' DataBaseResiduo_Ven check separates them.
            Me.CorrecaoAtr_Ven = objVendasInfo.CorrecaoAtr_Ven
            Me.CorrecaoProRata_Ven = objVendasInfo.CorrecaoProRata_Ven
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.Anexos_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.Anexos_ven)
            Else
                Me.Anexos_ven = objVendasInfo.Anexos_ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.DataCessao_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.DataCessao_Ven)
            Else
                Me.DataCessao_Ven = objVendasInfo.DataCessao_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.DataCancel_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.DataCancel_Ven)
            Else
                Me.DataCancel_Ven = objVendasInfo.DataCancel_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.CodDvg_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.CodDvg_Ven)
            Else
                Me.CodDvg_Ven = objVendasInfo.CodDvg_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.NumFin_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.NumFin_Ven)
            Else
                Me.NumFin_Ven = objVendasInfo.NumFin_Ven
            End If
            ' This run of columns, through ValProvisaoLongo_Ven, is copied directly with no null
            ' handling. A change to whether any of them may be null means adding an
            ' IsColumnNull/SetColumnNull pair like the ones around it.
            Me.AniversarioContr_Ven = objVendasInfo.AniversarioContr_Ven
            Me.CobrarTaxaBol_Ven = objVendasInfo.CobrarTaxaBol_Ven
            Me.DataCad_Ven = objVendasInfo.DataCad_Ven
            Me.AlmoxCentral_Ven = objVendasInfo.AlmoxCentral_Ven
            Me.ObraFiscal_Ven = objVendasInfo.ObraFiscal_Ven
            Me.TipoVenda_Ven = objVendasInfo.TipoVenda_Ven
            Me.DiaRepasse_Ven = objVendasInfo.DiaRepasse_Ven
            Me.ValProvisaoCurto_Ven = objVendasInfo.ValProvisaoCurto_Ven
            Me.ValProvisaoLongo_Ven = objVendasInfo.ValProvisaoLongo_Ven
            ' The two CapProvisao columns are nullable, while the ValProvisao values just above
            ' are always copied as values.
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.CapProvisaoCurto_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.CapProvisaoCurto_Ven)
            Else
                Me.CapProvisaoCurto_Ven = objVendasInfo.CapProvisaoCurto_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.CapProvisaoLongo_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.CapProvisaoLongo_Ven)
            Else
                Me.CapProvisaoLongo_Ven = objVendasInfo.CapProvisaoLongo_Ven
            End If
            ' Three more columns are copied without a null test. Then come the contract start and
            ' end dates, which may each be null on their own.
            Me.CarenciaAtrasoCorrecao_ven = objVendasInfo.CarenciaAtrasoCorrecao_ven
            Me.AntecipaCorrecao_ven = objVendasInfo.AntecipaCorrecao_ven
            Me.CobrarJurosRecPosChave_ven = objVendasInfo.CobrarJurosRecPosChave_ven
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.DataIniContrato_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.DataIniContrato_Ven)
            Else
                Me.DataIniContrato_Ven = objVendasInfo.DataIniContrato_Ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.DataFimContrato_Ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.DataFimContrato_Ven)
            Else
                Me.DataFimContrato_Ven = objVendasInfo.DataFimContrato_Ven
            End If
            ' TipoFianca_ven is always copied. The texts, date and value that follow it can each
            ' be null.
            Me.TipoFianca_ven = objVendasInfo.TipoFianca_ven
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.Txt1Fianca_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.Txt1Fianca_ven)
            Else
                Me.Txt1Fianca_ven = objVendasInfo.Txt1Fianca_ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.Txt2Fianca_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.Txt2Fianca_ven)
            Else
                Me.Txt2Fianca_ven = objVendasInfo.Txt2Fianca_ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.Txt3Fianca_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.Txt3Fianca_ven)
            Else
                Me.Txt3Fianca_ven = objVendasInfo.Txt3Fianca_ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.DataFianca_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.DataFianca_ven)
            Else
                Me.DataFianca_ven = objVendasInfo.DataFianca_ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.ValFianca_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.ValFianca_ven)
            Else
                Me.ValFianca_ven = objVendasInfo.ValFianca_ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.NomeSegIncendio_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.NomeSegIncendio_ven)
            Else
                Me.NomeSegIncendio_ven = objVendasInfo.NomeSegIncendio_ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.ApoliceSegIncendio_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.ApoliceSegIncendio_ven)
            Else
                Me.ApoliceSegIncendio_ven = objVendasInfo.ApoliceSegIncendio_ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.ValSegIncendio_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.ValSegIncendio_ven)
            Else
                Me.ValSegIncendio_ven = objVendasInfo.ValSegIncendio_ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.DataVencSegIncendio_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.DataVencSegIncendio_ven)
            Else
                Me.DataVencSegIncendio_ven = objVendasInfo.DataVencSegIncendio_ven
            End If
            ' These three columns are written directly, between the nullable fire-insurance
            ' columns and the nullable period and history columns.
            Me.MultaFracionada_ven = objVendasInfo.MultaFracionada_ven
            Me.AntecipaJurosLinear_ven = objVendasInfo.AntecipaJurosLinear_ven
            Me.ValDescontoImposto_ven = objVendasInfo.ValDescontoImposto_ven
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.PeriodoMesReajuste_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.PeriodoMesReajuste_ven)
            Else
                Me.PeriodoMesReajuste_ven = objVendasInfo.PeriodoMesReajuste_ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.HistLanc_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.HistLanc_ven)
            Else
                Me.HistLanc_ven = objVendasInfo.HistLanc_ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.HistLancRec_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.HistLancRec_ven)
            Else
                Me.HistLancRec_ven = objVendasInfo.HistLancRec_ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.HistLancJurosCorrecao_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.HistLancJurosCorrecao_ven)
            Else
                Me.HistLancJurosCorrecao_ven = objVendasInfo.HistLancJurosCorrecao_ven
            End If
            ' Five direct copies come before the nullable ContratoCEF_ven.
            Me.ZerarCorrecaoNegativa_ven = objVendasInfo.ZerarCorrecaoNegativa_ven
            Me.JuroAtrasoMensal_ven = objVendasInfo.JuroAtrasoMensal_ven
            Me.CorrecaoCrescente_ven = objVendasInfo.CorrecaoCrescente_ven
            Me.SPEDPisCofins_ven = objVendasInfo.SPEDPisCofins_ven
            Me.CorrecaoAtrasoPerson_ven = objVendasInfo.CorrecaoAtrasoPerson_ven
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.ContratoCEF_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.ContratoCEF_ven)
            Else
                Me.ContratoCEF_ven = objVendasInfo.ContratoCEF_ven
            End If
            ' Atividade_ven and the four provision Baixa/Cessao value columns are copied as
            ' values. Only their Cap counterparts and the history column below them go through the
            ' null check.
            Me.Atividade_ven = objVendasInfo.Atividade_ven
            Me.ValProvisaoCurtoBaixa_ven = objVendasInfo.ValProvisaoCurtoBaixa_ven
            Me.ValProvisaoLongoBaixa_ven = objVendasInfo.ValProvisaoLongoBaixa_ven
            Me.ValProvisaoCurtoCessao_ven = objVendasInfo.ValProvisaoCurtoCessao_ven
            Me.ValProvisaoLongoCessao_ven = objVendasInfo.ValProvisaoLongoCessao_ven
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.CapProvisaoCurtoBaixa_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.CapProvisaoCurtoBaixa_ven)
            Else
                Me.CapProvisaoCurtoBaixa_ven = objVendasInfo.CapProvisaoCurtoBaixa_ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.CapProvisaoLongoBaixa_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.CapProvisaoLongoBaixa_ven)
            Else
                Me.CapProvisaoLongoBaixa_ven = objVendasInfo.CapProvisaoLongoBaixa_ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.HistLancBaixaProvisao_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.HistLancBaixaProvisao_ven)
            Else
                Me.HistLancBaixaProvisao_ven = objVendasInfo.HistLancBaixaProvisao_ven
            End If
            ' A group of six direct copies sits between the nullable history column and the two
            ' nullable numbering columns below.
            Me.Validador_ven = objVendasInfo.Validador_ven
            Me.JurosAnual_ven = objVendasInfo.JurosAnual_ven
            Me.PeriodoMesJuros_ven = objVendasInfo.PeriodoMesJuros_ven
            Me.ValPrestServico_ven = objVendasInfo.ValPrestServico_ven
            Me.AnteciparCorrecaoProxPer_ven = objVendasInfo.AnteciparCorrecaoProxPer_ven
            Me.RET_ven = objVendasInfo.RET_ven
            ' NumRet_ven and NumCsf_ven are nullable and checked on their own, separately from
            ' RET_ven, which was copied without a test on the line above.
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.NumRet_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.NumRet_ven)
            Else
                Me.NumRet_ven = objVendasInfo.NumRet_ven
            End If
            If objVendasInfo.IsColumnNull(objVendasInfo.ColumnNames.NumCsf_ven) Then
                SetColumnNull(objVendasInfo.ColumnNames.NumCsf_ven)
            Else
                Me.NumCsf_ven = objVendasInfo.NumCsf_ven
            End If
            ' This is the last column copied. The row is left holding the assigned values, and
            ' writing it to the database is up to the caller.
            Me.UtilizarDescUltimaParc_ven = objVendasInfo.UtilizarDescUltimaParc_ven
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its stack trace. This includes a
            ' validation failure from ValidaDados, which reaches the caller before any row is
            ' appended.
            Throw
        End Try

    End Sub

#End Region

#Region "Inserts"

    ''' <summary>
    ''' Validates, then hands the object to the base Insert as DAL.Info. Unlike AddNew, nothing in
    ''' this method reads or changes the loaded rows.
    ''' </summary>
    Public Sub Insert(ByVal objVendasInfo As VendasInfo)

        ' Because validation runs first, a ValidaDados exception stops the method before the base
        ' Insert is reached.
        Try
            'Valida os dados
            Me.ValidaDados(objVendasInfo)

            'Insere a nova informação
            MyBase.Insert(DirectCast(objVendasInfo, DAL.Info))

        Catch ex As Exception
            ' Rethrows the original exception, whether it came from validation or from the base
            ' Insert.
            Throw

        End Try

    End Sub

#End Region

#Region "Updates"

    ''' <summary>
    ''' This is the update counterpart of Insert. It runs the same ValidaDados and passes the object
    ''' to the base Alter as DAL.Info. Loaded rows are not touched here.
    ''' </summary>
    Public Sub Alter(ByVal objVendasInfo As VendasInfo)

        ' As in Insert, validation comes first, so an invalid object never reaches the base Alter.
        Try
            'Valida os dados
            ValidaDados(objVendasInfo)

            'Altera a informação
            MyBase.Alter(DirectCast(objVendasInfo, DAL.Info))

        Catch ex As Exception
            ' Rethrows unchanged, so the caller cannot tell from the exception whether it came
            ' from validation or from the base class.
            Throw
        End Try

    End Sub

#End Region

#Region "Deletes"

    ''' <summary>
    ''' Builds a key-only VendasInfo and forwards it to the object overload. For example, Delete(1,
    ''' 25, "A1") fills Empresa_ven 1, Obra_Ven "A1" and Num_Ven 25. The parameter order (Empresa,
    ''' Num, Obra) differs from the assignment order below.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_ven As Short, ByVal Num_Ven As Integer, ByVal Obra_Ven As String)

        Try
            ' This validation runs here and again in the overload. With the example above,
            ' ValidaDELETE(1, 25, "A1") is called twice.
            ValidaDELETE(Empresa_ven, Num_Ven, Obra_Ven)

            ' Only the three key fields are set. Every other field of the new object stays at its
            ' default, and the overload uses only these three.
            Dim objVendasInfo As New VendasInfo
            objVendasInfo.Empresa_ven = Empresa_ven
            objVendasInfo.Obra_Ven = Obra_Ven
            objVendasInfo.Num_Ven = Num_Ven

            ' Passing the object calls the VendasInfo overload below, not the base class's Delete.
            Me.Delete(objVendasInfo)

        Catch ex As Exception
            ' Rethrows, so a failure in either validation or in the overload reaches the caller
            ' unchanged.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class first, then removes the same record from the loaded rows so
    ''' they match the database. The loaded-row step is skipped entirely when nothing is loaded.
    ''' </summary>
    Public Sub Delete(ByVal objVendasInfo As VendasInfo)
        Dim objVendas As New Vendas
        Try

            ' Validation comes before the base Delete, so a rejected key never reaches it.
            ValidaDELETE(objVendasInfo.Empresa_ven, objVendasInfo.Num_Ven, objVendasInfo.Obra_Ven)

            ' The base delete happens before the local lookup. If it throws, the loaded rows are
            ' left as they were.
            MyBase.Delete(objVendasInfo)

            ' With zero loaded rows there is nothing to search, so the position, filter and lookup
            ' steps are skipped.
            If Me.RowCount <> 0 Then

                ' The position and filter are saved because the key search below moves the view.
                ' This call pairs with RestaurarPosicaoFiltro further down.
                Me.ArmazenarPosicaoEFiltro()

                'Coloca na própria instancia do objeto o registro no qual foram preenchidas as outras infos 
                Dim objVendasPesquisaChave As New VendasInfo

                ' Only the key fields are copied into a new object, so the search matches on
                ' Empresa_ven, Obra_Ven and Num_Ven alone, whatever else the caller's object
                ' holds.
                objVendasPesquisaChave.Empresa_ven = objVendasInfo.Empresa_ven
                objVendasPesquisaChave.Obra_Ven = objVendasInfo.Obra_Ven
                objVendasPesquisaChave.Num_Ven = objVendasInfo.Num_Ven

                ' The view stops on the matching row if one is loaded. Otherwise it reports EOF.
                Me.FindByPrimaryKey(objVendasPesquisaChave)

                ' When the deleted record was never loaded, the search ends at EOF and the loaded
                ' rows are left as they are.
                If Not Me.DefaultView.EOF Then
                    ' Removes the matching row through the view and then calls AcceptChanges on
                    ' this object, only when a match was found.
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If

                ' Puts the saved position and filter back, so a caller iterating the loaded rows
                ' continues from where it was before the delete.
                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            ' Rethrows whatever the validation, the base delete or the local row removal raised.
            Throw
        End Try

    End Sub

#End Region

End Class
