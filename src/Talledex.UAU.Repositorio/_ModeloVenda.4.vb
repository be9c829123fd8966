' Maps rows of one table onto an in-memory entity and moves them to and from a ModeloVendaInfo
' transfer object. AddNew, Insert and Alter first run ValidaDados. AddNew then fills the entity's
' current row field by field, while Insert and Alter hand the whole object to the base class.
' Deletes run ValidaDELETE, remove the record through the base class and then drop the matching
' locally held row. GetInfoData copies the current row back into a new transfer object, and the
' nested Parameters class builds the named, typed parameters for the insert/alter procedure. The
' cursor left by FindByPrimaryKey is shared state: AddNew writes into whatever row it leaves
' current, and Delete saves and restores it around its own lookup.
Imports Talledex.UAU.DAL

''' <summary>
'''	Classe de mapeamento para a tabela "ModeloVenda"
'''</summary>	
Partial Public MustInherit Class _ModeloVenda
    Inherits SqlClientEntity

#Region "Métodos Incluir Registro - AddNew, Insert"

#Region "Método AddNew"
    ''' <summary>
    '''	Adiciona um novo registro à esta tabela
    ''' </summary>
    ''' <param name='objModeloVendaInfo'>Objeto de transferência de dados da classe ModeloVendaInfo</param>
    Public Overloads Sub AddNew(ByVal objModeloVendaInfo As ModeloVendaInfo)
        ' AddNew works as an upsert on the locally loaded rows: it reuses the row whose key
        ' matches objModeloVendaInfo, or appends a new one, then overwrites every column from the
        ' info object.
        Try

            ' Validation runs before any lookup or append, so if ValidaDados throws, no row has
            ' been added or repositioned.
            ValidaDados(objModeloVendaInfo)

            ' With no rows loaded there is nothing to search, so a new row is appended directly.
            ' For example, with 3 rows loaded and key 5 among them, FindByPrimaryKey lands on key
            ' 5, EOF is False and that row is overwritten; with key 9 absent, EOF is True and a
            ' row is appended.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objModeloVendaInfo)
                ' The call without arguments is the inherited overload, not this method, so it
                ' does not recurse; it leaves the new row current for the assignments below.
                If Me.DefaultView.EOF Then Me.AddNew()
            Else
                Me.AddNew()
            End If

            ' Each assignment from here on writes into the row made current by the branch above,
            ' so that branch must run first. When an existing row was found, Num_Mven is rewritten
            ' with the same key it already held.
            Me.Num_Mven = objModeloVendaInfo.Num_Mven
            Me.Descricao_Mven = objModeloVendaInfo.Descricao_Mven
            Me.GerarResiduo_MVen = objModeloVendaInfo.GerarResiduo_MVen
            Me.ReajusteAnual_Mven = objModeloVendaInfo.ReajusteAnual_Mven
            Me.CorrecaoAtr_Mven = objModeloVendaInfo.CorrecaoAtr_Mven
            Me.RetroagirIdx_Mven = objModeloVendaInfo.RetroagirIdx_Mven
            Me.JurContrato_Mven = objModeloVendaInfo.JurContrato_Mven
            Me.CorrecaoProRata_Mven = objModeloVendaInfo.CorrecaoProRata_Mven
            Me.Adiantamento_Mven = objModeloVendaInfo.Adiantamento_Mven
            Me.Multa_Mven = objModeloVendaInfo.Multa_Mven
            Me.Juros_Mven = objModeloVendaInfo.Juros_Mven
            Me.CarenciaAtraso_Mven = objModeloVendaInfo.CarenciaAtraso_Mven
            Me.PlanoIndexador_Mven = objModeloVendaInfo.PlanoIndexador_Mven
            Me.UsrCad_Mven = objModeloVendaInfo.UsrCad_Mven
            Me.DataCad_Mven = objModeloVendaInfo.DataCad_Mven
            Me.Atinat_Mven = objModeloVendaInfo.Atinat_Mven
            Me.AniversarioContr_Mven = objModeloVendaInfo.AniversarioContr_Mven
            Me.CobrarTaxaBol_Mven = objModeloVendaInfo.CobrarTaxaBol_Mven

            ' Nullable columns are checked through the info object's own null flag, looked up by
            ' its ColumnNames entry. A null is then carried over with SetColumnNull instead of
            ' being read through the typed property.
            If objModeloVendaInfo.IsColumnNull(objModeloVendaInfo.ColumnNames().CapProvisaoCurto_Mven) Then
                Me.SetColumnNull(objModeloVendaInfo.ColumnNames().CapProvisaoCurto_Mven)
            Else
                Me.CapProvisaoCurto_Mven = objModeloVendaInfo.CapProvisaoCurto_Mven
            End If

            If objModeloVendaInfo.IsColumnNull(objModeloVendaInfo.ColumnNames().CapProvisaoLongo_Mven) Then
                Me.SetColumnNull(objModeloVendaInfo.ColumnNames().CapProvisaoLongo_Mven)
            Else
                Me.CapProvisaoLongo_Mven = objModeloVendaInfo.CapProvisaoLongo_Mven
            End If

            ' These columns are copied without a null check, so whatever value the info object
            ' holds, including its default, lands in the row.
            Me.CarenciaAtrasoCorrecao_Mven = objModeloVendaInfo.CarenciaAtrasoCorrecao_Mven
            Me.AntecipaCorrecao_Mven = objModeloVendaInfo.AntecipaCorrecao_Mven
            Me.CobrarJurosRecPosChave_Mven = objModeloVendaInfo.CobrarJurosRecPosChave_Mven
            Me.MultaFracionada_Mven = objModeloVendaInfo.MultaFracionada_Mven
            Me.AntecipaJurosLinear_mven = objModeloVendaInfo.AntecipaJurosLinear_mven

            ' PeriodoMesReajuste_Mven gets the same null handling as the CapProvisao columns,
            ' unlike the neighbouring flags copied directly.
            If objModeloVendaInfo.IsColumnNull(objModeloVendaInfo.ColumnNames().PeriodoMesReajuste_Mven) Then
                Me.SetColumnNull(objModeloVendaInfo.ColumnNames().PeriodoMesReajuste_Mven)
            Else
                Me.PeriodoMesReajuste_Mven = objModeloVendaInfo.PeriodoMesReajuste_Mven
            End If

            Me.ZerarCorrecaoNegativa_Mven = objModeloVendaInfo.ZerarCorrecaoNegativa_Mven
            Me.JuroAtrasoMensal_mven = objModeloVendaInfo.JuroAtrasoMensal_mven
            Me.CorrecaoCrescente_Mven = objModeloVendaInfo.CorrecaoCrescente_Mven
            Me.CorrecaoAtrasoPerson_mven = objModeloVendaInfo.CorrecaoAtrasoPerson_mven

            If objModeloVendaInfo.IsColumnNull(objModeloVendaInfo.ColumnNames().DiaRepasse_Mven) Then
                Me.SetColumnNull(objModeloVendaInfo.ColumnNames().DiaRepasse_Mven)
            Else
                Me.DiaRepasse_Mven = objModeloVendaInfo.DiaRepasse_Mven
            End If

            If objModeloVendaInfo.IsColumnNull(objModeloVendaInfo.ColumnNames().Anexos_mven) Then
                Me.SetColumnNull(objModeloVendaInfo.ColumnNames().Anexos_mven)
            Else
                Me.Anexos_mven = objModeloVendaInfo.Anexos_mven
            End If

            ' PendAprov_mven, JurosAnual_Mven and PeriodoMesJuros_Mven are copied unconditionally,
            ' while DataBaseResiduo_mven below is guarded. A row can therefore have
            ' BuscaDtContrDataBaseResiduo_mven and QtdDifMesesDataBaseResiduo_mven set with a null
            ' DataBaseResiduo_mven.
            Me.PendAprov_mven = objModeloVendaInfo.PendAprov_mven
            Me.JurosAnual_Mven = objModeloVendaInfo.JurosAnual_Mven
            Me.PeriodoMesJuros_Mven = objModeloVendaInfo.PeriodoMesJuros_Mven
            Me.BuscaDtContrDataBaseResiduo_mven = objModeloVendaInfo.BuscaDtContrDataBaseResiduo_mven

            If objModeloVendaInfo.IsColumnNull(objModeloVendaInfo.ColumnNames().DataBaseResiduo_mven) Then
                Me.SetColumnNull(objModeloVendaInfo.ColumnNames().DataBaseResiduo_mven)
            Else
                Me.DataBaseResiduo_mven = objModeloVendaInfo.DataBaseResiduo_mven
            End If

            Me.QtdDifMesesDataBaseResiduo_mven = objModeloVendaInfo.QtdDifMesesDataBaseResiduo_mven
            Me.AnteciparCorrecaoProxPer_Mven = objModeloVendaInfo.AnteciparCorrecaoProxPer_Mven

            If objModeloVendaInfo.IsColumnNull(objModeloVendaInfo.ColumnNames().HistLancVenda_mven) Then
                Me.SetColumnNull(objModeloVendaInfo.ColumnNames().HistLancVenda_mven)
            Else
                Me.HistLancVenda_mven = objModeloVendaInfo.HistLancVenda_mven
            End If

            If objModeloVendaInfo.IsColumnNull(objModeloVendaInfo.ColumnNames().HistLancRecebidas_mven) Then
                Me.SetColumnNull(objModeloVendaInfo.ColumnNames().HistLancRecebidas_mven)
            Else
                Me.HistLancRecebidas_mven = objModeloVendaInfo.HistLancRecebidas_mven
            End If

            If objModeloVendaInfo.IsColumnNull(objModeloVendaInfo.ColumnNames().HistLancProvJurosCorre_mven) Then
                Me.SetColumnNull(objModeloVendaInfo.ColumnNames().HistLancProvJurosCorre_mven)
            Else
                Me.HistLancProvJurosCorre_mven = objModeloVendaInfo.HistLancProvJurosCorre_mven
            End If

            If objModeloVendaInfo.IsColumnNull(objModeloVendaInfo.ColumnNames().HistLancImposto_mven) Then
                Me.SetColumnNull(objModeloVendaInfo.ColumnNames().HistLancImposto_mven)
            Else
                Me.HistLancImposto_mven = objModeloVendaInfo.HistLancImposto_mven
            End If

            ' CobrarHonorario_Mven is copied unconditionally but PercentHonorario_Mven goes
            ' through the null check. The flag can therefore be set while the percentage stays
            ' null.
            Me.CobrarHonorario_Mven = objModeloVendaInfo.CobrarHonorario_Mven

            If objModeloVendaInfo.IsColumnNull(objModeloVendaInfo.ColumnNames().PercentHonorario_Mven) Then
                Me.SetColumnNull(objModeloVendaInfo.ColumnNames().PercentHonorario_Mven)
            Else
                Me.PercentHonorario_Mven = objModeloVendaInfo.PercentHonorario_Mven
            End If

            If objModeloVendaInfo.IsColumnNull(objModeloVendaInfo.ColumnNames().TipoContrato_Mven) Then
                Me.SetColumnNull(objModeloVendaInfo.ColumnNames().TipoContrato_Mven)
            Else
                Me.TipoContrato_Mven = objModeloVendaInfo.TipoContrato_Mven
            End If

            If objModeloVendaInfo.IsColumnNull(objModeloVendaInfo.ColumnNames().MetodoAmortizacao_Mven) Then
                Me.SetColumnNull(objModeloVendaInfo.ColumnNames().MetodoAmortizacao_Mven)
            Else
                Me.MetodoAmortizacao_Mven = objModeloVendaInfo.MetodoAmortizacao_Mven
            End If

            ' The two price-index columns and the two interest columns that follow are only
            ' carried between the info object and the row here. No parameter is built for them in
            ' the Parameters class below.
            If objModeloVendaInfo.IsColumnNull(objModeloVendaInfo.ColumnNames().IndicePrecoPreObra_Mven) Then
                Me.SetColumnNull(objModeloVendaInfo.ColumnNames().IndicePrecoPreObra_Mven)
            Else
                Me.IndicePrecoPreObra_Mven = objModeloVendaInfo.IndicePrecoPreObra_Mven
            End If

            If objModeloVendaInfo.IsColumnNull(objModeloVendaInfo.ColumnNames().IndicePrecoPosObra_Mven) Then
                Me.SetColumnNull(objModeloVendaInfo.ColumnNames().IndicePrecoPosObra_Mven)
            Else
                Me.IndicePrecoPosObra_Mven = objModeloVendaInfo.IndicePrecoPosObra_Mven
            End If

            If objModeloVendaInfo.IsColumnNull(objModeloVendaInfo.ColumnNames().JurosAnualPercent_Mven) Then
                Me.SetColumnNull(objModeloVendaInfo.ColumnNames().JurosAnualPercent_Mven)
            Else
                Me.JurosAnualPercent_Mven = objModeloVendaInfo.JurosAnualPercent_Mven
            End If

            If objModeloVendaInfo.IsColumnNull(objModeloVendaInfo.ColumnNames().AplicacaoJuros_Mven) Then
                Me.SetColumnNull(objModeloVendaInfo.ColumnNames().AplicacaoJuros_Mven)
            Else
                Me.AplicacaoJuros_Mven = objModeloVendaInfo.AplicacaoJuros_Mven
            End If

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace, so callers
            ' see exactly what ValidaDados or a property setter raised.
            Throw
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Unlike AddNew, Insert does not touch the current row; it passes the whole info object to the
    ''' base class after the same ValidaDados check. Both paths therefore reject the same input.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objModeloVendaInfo As ModeloVendaInfo)
        Try

            ValidaDados(objModeloVendaInfo)

            ' Reached only when ValidaDados returned without throwing.
            MyBase.Insert(objModeloVendaInfo)

        Catch ex As Exception
            ' Rethrows unchanged; the Try block adds no handling of its own.
            Throw
        End Try
    End Sub

#End Region

#Region "Métodos de Alterar registro - Alter, Update"
    ''' <summary>
    ''' Alter has the same shape as Insert: validate first, then delegate the whole object to the
    ''' base class, with the local cursor left alone.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objModeloVendaInfo As ModeloVendaInfo)
        Try
            ValidaDados(objModeloVendaInfo)

            ' Reached only after ValidaDados accepts the object, so a rejected update never
            ' reaches the base class.
            MyBase.Alter(objModeloVendaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Métodos Delete"
    'Delete usando pk da tabela
    Public Overloads Sub Delete(ByVal Num_Mven As Int32)
        ' Builds an info object holding only the key and delegates to the overload below. Every
        ' other field keeps the default of a new ModeloVendaInfo.
        Try

            ' Validation runs here and again inside the overload with the same Num_Mven, so
            ' ValidaDELETE is called twice for one delete by key.
            ValidaDELETE(Num_Mven)

            Dim objModeloVendaInfo As New ModeloVendaInfo
            objModeloVendaInfo.Num_Mven = Num_Mven

            ' Resolves to the ModeloVendaInfo overload, which performs both the table delete and
            ' the local row removal.
            Delete(objModeloVendaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal objModeloVendaInfo As ModeloVendaInfo)
        Dim objModeloVendaRepositorio As New ModeloVenda

        ' Removal happens in a fixed order: validate, delete through the base class, then drop the
        ' locally held copy. If validation or the base delete throws, the exception propagates
        ' before the local row is touched, so the loaded rows still contain it.
        Try
            ' Only Num_Mven is read for validation, so an info object carrying just the key, as
            ' built by the overload above, is enough here.
            ValidaDELETE(objModeloVendaInfo.Num_Mven)

            ' Apaga o registro da tabela
            MyBase.Delete(objModeloVendaInfo)

            'Apaga o registro do xml
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey below moves the cursor, so the caller's position and filter are
                ' saved first and restored afterwards. Without this, the current row would
                ' silently change after a delete.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A separate info object with just the key is used for the lookup, so the search
                ' depends only on Num_Mven, not on the other fields of the argument.
                Dim objInfo As New ModeloVendaInfo
                objInfo.Num_Mven = objModeloVendaInfo.Num_Mven

                MyBase.FindByPrimaryKey(objInfo)
                ' When the key is not among the loaded rows (EOF True), nothing is removed locally
                ' and only the position is restored.
                If Me.DefaultView.EOF = False Then
                    Me.DefaultView.Delete()
                    ' AcceptChanges follows the view delete so that the row's removal takes effect
                    ' in the local copy rather than remaining as a pending change.
                    Me.AcceptChanges()
                End If
                ' Restores the position and filter saved before the lookup, so the caller's
                ' current row is the same as before, except when that row was the one just
                ' deleted.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Método GetInfoData - Obtém informações do registro corrente"
    ''' <summary>
    ''' Método GetInfoData - Obtém informações do registro corrente
    ''' </summary>
    ''' <return>Retorna um objeto ModeloVendaInfo</return>
    Public Function GetInfoData() As ModeloVendaInfo
        ' A fresh info object is created on every call, so changing the returned object does not
        ' write back into the entity.
        Dim objModeloVendaInfo As New ModeloVendaInfo
        ' A view at EOF or BOF, meaning it has no current row, skips the copy. The caller
        ' then gets a new, unfilled ModeloVendaInfo, never Nothing.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

            ' Non-nullable columns are copied straight from the current row. The nullable ones
            ' further down are copied only when the row holds a value.
            objModeloVendaInfo.Num_Mven = Me.Num_Mven
            objModeloVendaInfo.Descricao_Mven = Me.Descricao_Mven
            objModeloVendaInfo.GerarResiduo_MVen = Me.GerarResiduo_MVen
            objModeloVendaInfo.ReajusteAnual_Mven = Me.ReajusteAnual_Mven
            objModeloVendaInfo.CorrecaoAtr_Mven = Me.CorrecaoAtr_Mven
            objModeloVendaInfo.RetroagirIdx_Mven = Me.RetroagirIdx_Mven
            objModeloVendaInfo.JurContrato_Mven = Me.JurContrato_Mven
            objModeloVendaInfo.CorrecaoProRata_Mven = Me.CorrecaoProRata_Mven
            objModeloVendaInfo.Adiantamento_Mven = Me.Adiantamento_Mven
            objModeloVendaInfo.Multa_Mven = Me.Multa_Mven
            objModeloVendaInfo.Juros_Mven = Me.Juros_Mven
            objModeloVendaInfo.CarenciaAtraso_Mven = Me.CarenciaAtraso_Mven
            objModeloVendaInfo.PlanoIndexador_Mven = Me.PlanoIndexador_Mven
            objModeloVendaInfo.UsrCad_Mven = Me.UsrCad_Mven
            objModeloVendaInfo.DataCad_Mven = Me.DataCad_Mven
            objModeloVendaInfo.Atinat_Mven = Me.Atinat_Mven
            objModeloVendaInfo.AniversarioContr_Mven = Me.AniversarioContr_Mven
            objModeloVendaInfo.CobrarTaxaBol_Mven = Me.CobrarTaxaBol_Mven

            ' These guards look columns up by string literals, while AddNew uses the ColumnNames()
            ' entries. The literal must spell the same column for the null check to apply to the
            ' right field.
            If Not IsColumnNull("CapProvisaoCurto_Mven") Then
                objModeloVendaInfo.CapProvisaoCurto_Mven = Me.CapProvisaoCurto_Mven
            End If

            ' When the column is null, the info property is skipped and keeps whatever a new
            ' ModeloVendaInfo starts with.
            If Not IsColumnNull("CapProvisaoLongo_Mven") Then
                objModeloVendaInfo.CapProvisaoLongo_Mven = Me.CapProvisaoLongo_Mven
            End If

            objModeloVendaInfo.CarenciaAtrasoCorrecao_Mven = Me.CarenciaAtrasoCorrecao_Mven
            objModeloVendaInfo.AntecipaCorrecao_Mven = Me.AntecipaCorrecao_Mven
            objModeloVendaInfo.CobrarJurosRecPosChave_Mven = Me.CobrarJurosRecPosChave_Mven
            objModeloVendaInfo.MultaFracionada_Mven = Me.MultaFracionada_Mven
            objModeloVendaInfo.AntecipaJurosLinear_mven = Me.AntecipaJurosLinear_mven

            If Not IsColumnNull("PeriodoMesReajuste_Mven") Then
                objModeloVendaInfo.PeriodoMesReajuste_Mven = Me.PeriodoMesReajuste_Mven
            End If

            objModeloVendaInfo.ZerarCorrecaoNegativa_Mven = Me.ZerarCorrecaoNegativa_Mven
            objModeloVendaInfo.JuroAtrasoMensal_mven = Me.JuroAtrasoMensal_mven
            objModeloVendaInfo.CorrecaoCrescente_Mven = Me.CorrecaoCrescente_Mven
            objModeloVendaInfo.CorrecaoAtrasoPerson_mven = Me.CorrecaoAtrasoPerson_mven

            If Not IsColumnNull("DiaRepasse_Mven") Then
                objModeloVendaInfo.DiaRepasse_Mven = Me.DiaRepasse_Mven
            End If

            If Not IsColumnNull("Anexos_mven") Then
                objModeloVendaInfo.Anexos_mven = Me.Anexos_mven
            End If

            objModeloVendaInfo.PendAprov_mven = Me.PendAprov_mven
            objModeloVendaInfo.JurosAnual_Mven = Me.JurosAnual_Mven
            objModeloVendaInfo.PeriodoMesJuros_Mven = Me.PeriodoMesJuros_Mven
            objModeloVendaInfo.BuscaDtContrDataBaseResiduo_mven = Me.BuscaDtContrDataBaseResiduo_mven

            If Not IsColumnNull("DataBaseResiduo_mven") Then
                objModeloVendaInfo.DataBaseResiduo_mven = Me.DataBaseResiduo_mven
            End If

            objModeloVendaInfo.QtdDifMesesDataBaseResiduo_mven = Me.QtdDifMesesDataBaseResiduo_mven
            objModeloVendaInfo.AnteciparCorrecaoProxPer_Mven = Me.AnteciparCorrecaoProxPer_Mven

            ' The four HistLanc columns are each guarded separately, so any mix of null and filled
            ' histories is carried over as it stands.
            If Not IsColumnNull("HistLancVenda_mven") Then
                objModeloVendaInfo.HistLancVenda_mven = Me.HistLancVenda_mven
            End If

            If Not IsColumnNull("HistLancRecebidas_mven") Then
                objModeloVendaInfo.HistLancRecebidas_mven = Me.HistLancRecebidas_mven
            End If

            If Not IsColumnNull("HistLancProvJurosCorre_mven") Then
                objModeloVendaInfo.HistLancProvJurosCorre_mven = Me.HistLancProvJurosCorre_mven
            End If

            If Not IsColumnNull("HistLancImposto_mven") Then
                objModeloVendaInfo.HistLancImposto_mven = Me.HistLancImposto_mven
            End If

            objModeloVendaInfo.CobrarHonorario_Mven = Me.CobrarHonorario_Mven

            ' PercentHonorario_Mven is read only when not null, mirroring the null handling AddNew
            ' applies to the same column.
            If Not IsColumnNull("PercentHonorario_Mven") Then
                objModeloVendaInfo.PercentHonorario_Mven = Me.PercentHonorario_Mven
            End If

            If Not IsColumnNull("TipoContrato_Mven") Then
                objModeloVendaInfo.TipoContrato_Mven = Me.TipoContrato_Mven
            End If

            If Not IsColumnNull("MetodoAmortizacao_Mven") Then
                objModeloVendaInfo.MetodoAmortizacao_Mven = Me.MetodoAmortizacao_Mven
            End If

            If Not IsColumnNull("IndicePrecoPreObra_Mven") Then
                objModeloVendaInfo.IndicePrecoPreObra_Mven = Me.IndicePrecoPreObra_Mven
            End If

            If Not IsColumnNull("IndicePrecoPosObra_Mven") Then
                objModeloVendaInfo.IndicePrecoPosObra_Mven = Me.IndicePrecoPosObra_Mven
            End If

            If Not IsColumnNull("JurosAnualPercent_Mven") Then
                objModeloVendaInfo.JurosAnualPercent_Mven = Me.JurosAnualPercent_Mven
            End If

            ' AplicacaoJuros_Mven is the last guarded column; its handling matches the last branch
            ' of AddNew.
            If Not IsColumnNull("AplicacaoJuros_Mven") Then
                objModeloVendaInfo.AplicacaoJuros_Mven = Me.AplicacaoJuros_Mven
            End If

        End If

        ' Returned whether or not a row was current; see the EOF/BOF check above.
        Return objModeloVendaInfo

    End Function
#End Region

#Region "Classe estática Parameters - Nome de parâmetros e tipos da SP Incluir/Alterar"
    ''' <summary>
    ''' Classe estática Parameters - Nome de parâmetros e tipos da SP Incluir/Alterar
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class Parameters
        ''' <summary>
        ''' Each property calls the helper on every read instead of caching a parameter, so each
        ''' access yields whatever that call returns. The name string is what identifies the
        ''' parameter to the procedure: renaming the property without changing the "@..." text
        ''' leaves the bound name unchanged. Fixed-size types such as Int pass 0 as the size
        ''' argument.
        ''' </summary>
        Public Shared ReadOnly Property Num_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Mven", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_Mven() As UAUADODB.Parameter
            Get
                ' 75 is the length argument for this VarChar parameter; the other VarChar
                ' parameters in this class use 8, 30 and 500.
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_Mven", SqlDbType.VarChar, 75)
            End Get
        End Property

        Public Shared ReadOnly Property GerarResiduo_MVen() As UAUADODB.Parameter
            Get
                ' Several flag columns are sent as TinyInt with size 0, while later flags such as
                ' MultaFracionada_Mven use Bit.
                Return UAUADODBUtil.CriaADODBAParameter("@GerarResiduo_MVen", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ReajusteAnual_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ReajusteAnual_Mven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CorrecaoAtr_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CorrecaoAtr_Mven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property RetroagirIdx_Mven() As UAUADODB.Parameter
            Get
                ' RetroagirIdx_Mven is sent as SmallInt, not TinyInt like the flags around it.
                Return UAUADODBUtil.CriaADODBAParameter("@RetroagirIdx_Mven", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property JurContrato_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@JurContrato_Mven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CorrecaoProRata_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CorrecaoProRata_Mven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Adiantamento_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Adiantamento_Mven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Multa_Mven() As UAUADODB.Parameter
            Get
                ' Uses the helper overload that takes an ADODB DataTypeEnum and a fourth Short
                ' argument (6S). That argument is the only difference from Juros_Mven (15S) and
                ' PercentHonorario_Mven (2S).
                Return UAUADODBUtil.CriaADODBAParameter("@Multa_Mven", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property Juros_Mven() As UAUADODB.Parameter
            Get
                ' Same adDouble overload as Multa_Mven, with 15S as the Short argument in place of
                ' 6S.
                Return UAUADODBUtil.CriaADODBAParameter("@Juros_Mven", UAUADODB.DataTypeEnum.adDouble, 18, 15S)
            End Get
        End Property

        Public Shared ReadOnly Property CarenciaAtraso_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CarenciaAtraso_Mven", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PlanoIndexador_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PlanoIndexador_Mven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_Mven() As UAUADODB.Parameter
            Get
                ' UsrCad_Mven is passed with length 8, the shortest VarChar in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Mven", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_Mven() As UAUADODB.Parameter
            Get
                ' DateTime parameters pass 0 as the size, like the other fixed-size types.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Mven", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Atinat_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Atinat_Mven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AniversarioContr_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AniversarioContr_Mven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarTaxaBol_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarTaxaBol_Mven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CapProvisaoCurto_Mven() As UAUADODB.Parameter
            Get
                ' The two CapProvisao parameters share length 30; AddNew and GetInfoData treat
                ' both columns as nullable.
                Return UAUADODBUtil.CriaADODBAParameter("@CapProvisaoCurto_Mven", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapProvisaoLongo_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapProvisaoLongo_Mven", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CarenciaAtrasoCorrecao_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CarenciaAtrasoCorrecao_Mven", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AntecipaCorrecao_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AntecipaCorrecao_Mven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarJurosRecPosChave_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarJurosRecPosChave_Mven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MultaFracionada_Mven() As UAUADODB.Parameter
            Get
                ' From here on several switches are sent as Bit, not TinyInt, so the value type
                ' for each column has to match the SqlDbType chosen here.
                Return UAUADODBUtil.CriaADODBAParameter("@MultaFracionada_Mven", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AntecipaJurosLinear_mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AntecipaJurosLinear_mven", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PeriodoMesReajuste_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PeriodoMesReajuste_Mven", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ZerarCorrecaoNegativa_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ZerarCorrecaoNegativa_Mven", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property JuroAtrasoMensal_mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@JuroAtrasoMensal_mven", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CorrecaoCrescente_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CorrecaoCrescente_Mven", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CorrecaoAtrasoPerson_mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CorrecaoAtrasoPerson_mven", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DiaRepasse_Mven() As UAUADODB.Parameter
            Get
                ' DiaRepasse_Mven is nullable in AddNew and GetInfoData, but its parameter is
                ' declared like any other TinyInt; the type says nothing about nullability.
                Return UAUADODBUtil.CriaADODBAParameter("@DiaRepasse_Mven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_mven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PendAprov_mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PendAprov_mven", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property JurosAnual_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@JurosAnual_Mven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PeriodoMesJuros_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PeriodoMesJuros_Mven", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BuscaDtContrDataBaseResiduo_mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BuscaDtContrDataBaseResiduo_mven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataBaseResiduo_mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataBaseResiduo_mven", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdDifMesesDataBaseResiduo_mven() As UAUADODB.Parameter
            Get
                ' QtdDifMesesDataBaseResiduo_mven is sent as Int, the only Int here besides the
                ' key Num_Mven.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdDifMesesDataBaseResiduo_mven", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AnteciparCorrecaoProxPer_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AnteciparCorrecaoProxPer_Mven", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property HistLancVenda_mven() As UAUADODB.Parameter
            Get
                ' The four HistLanc parameters share length 500, the longest VarChar in this
                ' class.
                Return UAUADODBUtil.CriaADODBAParameter("@HistLancVenda_mven", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property HistLancRecebidas_mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HistLancRecebidas_mven", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property HistLancProvJurosCorre_mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HistLancProvJurosCorre_mven", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property HistLancImposto_mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HistLancImposto_mven", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarHonorario_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarHonorario_Mven", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PercentHonorario_Mven() As UAUADODB.Parameter
            Get
                ' PercentHonorario_Mven uses the same adDouble overload as Multa_Mven and
                ' Juros_Mven, with 2S as the Short argument.
                Return UAUADODBUtil.CriaADODBAParameter("@PercentHonorario_Mven", UAUADODB.DataTypeEnum.adDouble, 18, 2S)
            End Get
        End Property

        Public Shared ReadOnly Property TipoContrato_Mven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoContrato_Mven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MetodoAmortizacao_Mven() As UAUADODB.Parameter
            Get
                ' MetodoAmortizacao_Mven is the last parameter this class builds. Like
                ' TipoContrato_Mven, it is TinyInt and nullable in the copy methods above.
                Return UAUADODBUtil.CriaADODBAParameter("@MetodoAmortizacao_Mven", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region

End Class
