' Deletes MapaProjeto rows and reads them into MapaProjetoInfo transfer objects, as one part of
' the partial _MapaProjeto class built on DAL.SqlClientEntity. Delete validates the key, deletes
' through the base class and, when the base reports affected rows, finds the same key in
' DefaultView and removes that row from the local view too, saving and restoring the view's
' position and filter around the search. GetInfoData copies the current row of DefaultView into a
' new MapaProjetoInfo and leaves nine nullable columns at their defaults when they are null. The
' nested Parameters class builds one typed UAUADODB parameter per column, named with an @ before
' the column name, and MapaProjetoColumnNames returns each column name as a string; both list the
' same columns in the same order as GetInfoData. Option Strict Off allows late binding and
' implicit narrowing conversions throughout.
Option Strict Off
Option Explicit On

Partial Public MustInherit Class _MapaProjeto
	Inherits DAL.SqlClientEntity
	
	''' <summary>
	''' Removes one project row by its Num_mpprj key in two stages: first through the base class,
	''' then from the in-memory DefaultView so the local rows match. Only Num_mpprj of the argument
	''' is read directly here; the whole object is handed to the base Delete.
	''' </summary>
	Public Overloads Sub Delete(ByVal objMapaProjetoInfo As MapaProjetoInfo)
		Dim objMapaProjeto As MapaProjeto = New MapaProjeto
		
		Try
			' Validation runs before anything is deleted, so an exception thrown here leaves both
			' the stored row and the local view untouched.
			Me.ValidaDELETE(objMapaProjetoInfo.Num_mpprj)


			' The base Delete receives the full info object; RowCount is read right after it to
			' decide whether the local view must be synchronised as well.
			MyBase.Delete(objMapaProjetoInfo)
			
			' With a RowCount of zero the method returns at once, skipping the store, search and
			' restore steps entirely, so DefaultView is not moved.
			If MyBase.RowCount = 0 Then
				Exit Sub
			End If
			
			' Saves the view state that RestaurarPosicaoFiltro puts back at the end, so the search
			' below does not leave the caller's DefaultView on a different row.
			MyBase.ArmazenarPosicaoEFiltro()
			
			' A fresh filter object is used instead of the argument so that only the key field is
			' set; every other field stays at its default.
			Dim objFiltroMapaProjetoInfo As New MapaProjetoInfo
			
			objFiltroMapaProjetoInfo.Num_mpprj = objMapaProjetoInfo.Num_mpprj
			
			' Positions DefaultView on the row whose key equals the deleted Num_mpprj, or leaves
			' it at EOF when no such row is in the view.
			MyBase.FindByPrimaryKey(objFiltroMapaProjetoInfo)

            ' EOF is False only when the search found a row. When it is True nothing is removed
            ' locally, and the method still goes on to restore the saved position and filter.
            If DefaultView.EOF = False Then
                ' adAffectCurrent limits both the removal and the following AcceptChanges to the
                ' single row the search landed on; other pending changes in the view are not
                ' touched.
                DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If
			
			' Runs after the local removal, so the restored position refers to the view as it
			' stands without the deleted row.
			MyBase.RestaurarPosicaoFiltro()

		Catch ex As Exception
			' A bare Throw rethrows the same exception with its original stack trace, so callers
			' see exactly what the validation, base delete or search raised.
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Builds a snapshot of the row DefaultView is positioned on, reading each column through this
	''' class's own typed properties. Callers must position the view first, for example with
	''' FindByPrimaryKey; otherwise they get an object holding only defaults.
	''' </summary>
	Public Function GetInfoData() As MapaProjetoInfo
		Dim objMapaProjetoInfo As MapaProjetoInfo = New MapaProjetoInfo
		
        ' The test fails when BOF or EOF is true, that is, when there is no current row. In that
        ' case an empty MapaProjetoInfo with default field values is returned instead of raising
        ' an error.
        If DefaultView.EOF = False AndAlso DefaultView.BOF = False Then
			' Columns copied without an IsColumnNull check are read directly through their
			' properties; only the nine guarded columns below are skipped when null.
			objMapaProjetoInfo.Num_mpprj = Me.Num_mpprj 
			objMapaProjetoInfo.Empresa_mpprj = Me.Empresa_mpprj 
			objMapaProjetoInfo.Descr_mpprj = Me.Descr_mpprj 
			objMapaProjetoInfo.DataCad_mpprj = Me.DataCad_mpprj 
			objMapaProjetoInfo.UsrCad_mpprj = Me.UsrCad_mpprj 
			' Nullable columns are copied only when they hold a value. When the column is null,
			' the field on the transfer object keeps its default.
			If Not Me.IsColumnNull("Anexos_mpprj") Then
				objMapaProjetoInfo.Anexos_mpprj = Me.Anexos_mpprj 
			End If
			objMapaProjetoInfo.CorrigirCustoOrcado_mpprj = Me.CorrigirCustoOrcado_mpprj 
			' The string given to IsColumnNull must match the column name exactly, the same
			' literal that MapaProjetoColumnNames returns, so renaming a column means changing
			' both places.
			If Not Me.IsColumnNull("CodIdx_mpprj") Then
				objMapaProjetoInfo.CodIdx_mpprj = Me.CodIdx_mpprj 
			End If
			objMapaProjetoInfo.RetroagirIdx_mpprj = Me.RetroagirIdx_mpprj 
			objMapaProjetoInfo.PorcProvManutencao_mpprj = Me.PorcProvManutencao_mpprj 
			objMapaProjetoInfo.PorcBaseIRPJ_mpprj = Me.PorcBaseIRPJ_mpprj 
			objMapaProjetoInfo.PorcBaseCSLL_mpprj = Me.PorcBaseCSLL_mpprj 
			objMapaProjetoInfo.PorcAliqIRPJ_mpprj = Me.PorcAliqIRPJ_mpprj 
			objMapaProjetoInfo.PorcAliqCSLL_mpprj = Me.PorcAliqCSLL_mpprj 
			objMapaProjetoInfo.PorcAliqPIS_mpprj = Me.PorcAliqPIS_mpprj 
			objMapaProjetoInfo.PorcAliqCOFINS_mpprj = Me.PorcAliqCOFINS_mpprj 
			objMapaProjetoInfo.ValLimiteAdicIRPJ_mpprj = Me.ValLimiteAdicIRPJ_mpprj 
			objMapaProjetoInfo.PorcAliqAdicIRPJ_mpprj = Me.PorcAliqAdicIRPJ_mpprj 
			If Not Me.IsColumnNull("ObraFiscal_mpprj") Then
				objMapaProjetoInfo.ObraFiscal_mpprj = Me.ObraFiscal_mpprj 
			End If
			objMapaProjetoInfo.CalculoAVPpeloPOC_mpprj = Me.CalculoAVPpeloPOC_mpprj 
			objMapaProjetoInfo.UsarControleFinanceiro_mpprj = Me.UsarControleFinanceiro_mpprj 
			objMapaProjetoInfo.TerrenoNaDataDeLancamento_mpprj = Me.TerrenoNaDataDeLancamento_mpprj 
			objMapaProjetoInfo.TipoProvisaoMntCustoIncorrido_mpprj = Me.TipoProvisaoMntCustoIncorrido_mpprj 
			objMapaProjetoInfo.ProcessoNaoProvisionadoPelaDataPgto_mpprj = Me.ProcessoNaoProvisionadoPelaDataPgto_mpprj 
			objMapaProjetoInfo.DataDeposito_mpprj = Me.DataDeposito_mpprj 
			objMapaProjetoInfo.TerrenoNoCalculoManutencao_mpprj = Me.TerrenoNoCalculoManutencao_mpprj 
			objMapaProjetoInfo.ConsiderarCapDescAcres_mpprj = Me.ConsiderarCapDescAcres_mpprj 
			objMapaProjetoInfo.ConsiderarPermutaBaseImposto_mpprj = Me.ConsiderarPermutaBaseImposto_mpprj 
			objMapaProjetoInfo.UtilizarConfigRETVenda_mpprj = Me.UtilizarConfigRETVenda_mpprj 
			If Not Me.IsColumnNull("NumRet_mpprj") Then
				objMapaProjetoInfo.NumRet_mpprj = Me.NumRet_mpprj 
			End If
			objMapaProjetoInfo.NaoConsiderarUnidadeFracaoIdealZerada_mpprj = Me.NaoConsiderarUnidadeFracaoIdealZerada_mpprj 
			' The three AVP columns are guarded one by one, so any of them can be null while the
			' others are still copied.
			If Not Me.IsColumnNull("AvpAteHabite_mpprj") Then
				objMapaProjetoInfo.AvpAteHabite_mpprj = Me.AvpAteHabite_mpprj 
			End If
			If Not Me.IsColumnNull("AvpTipoDesc_mpprj") Then
				objMapaProjetoInfo.AvpTipoDesc_mpprj = Me.AvpTipoDesc_mpprj 
			End If
			If Not Me.IsColumnNull("ValAvpTaxaDesc_mpprj") Then
				objMapaProjetoInfo.ValAvpTaxaDesc_mpprj = Me.ValAvpTaxaDesc_mpprj 
			End If
			objMapaProjetoInfo.ConsiderarConfigReceitaApuracao_mpprj = Me.ConsiderarConfigReceitaApuracao_mpprj 
			objMapaProjetoInfo.TipoReconhecimentoReceita_mpprj = Me.TipoReconhecimentoReceita_mpprj 
			objMapaProjetoInfo.TipoRegraCurtoLongoPrazo_mpprj = Me.TipoRegraCurtoLongoPrazo_mpprj 
			objMapaProjetoInfo.UsaObraFiscalProcessoPgto_mpprj = Me.UsaObraFiscalProcessoPgto_mpprj 
			If Not Me.IsColumnNull("ManterVendaDistratada_mpprj") Then
				objMapaProjetoInfo.ManterVendaDistratada_mpprj = Me.ManterVendaDistratada_mpprj 
			End If
			objMapaProjetoInfo.ConsiderarCurvaDeObra_mpprj = Me.ConsiderarCurvaDeObra_mpprj 
			objMapaProjetoInfo.AjustarOrcamentoPOC_mpprj = Me.AjustarOrcamentoPOC_mpprj 
			If Not Me.IsColumnNull("DescrAjusteOrcamentoPOC_mpprj") Then
				objMapaProjetoInfo.DescrAjusteOrcamentoPOC_mpprj = Me.DescrAjusteOrcamentoPOC_mpprj 
			End If
			objMapaProjetoInfo.ValLimiteMajoracao_mpprj = Me.ValLimiteMajoracao_mpprj 
			objMapaProjetoInfo.PorcMajoracao_mpprj = Me.PorcMajoracao_mpprj 
		End If
		
		' A new MapaProjetoInfo is created on every call, so two calls never return the same
		' instance.
		Return objMapaProjetoInfo
	End Function
	
	''' <summary>
	''' ComVisible(False) keeps this nested class out of the COM type library, unlike
	''' MapaProjetoColumnNames below, which is marked as a ComClass.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class Parameters

        ''' <summary>
        ''' Each Shared property calls CriaADODBAParameter every time it is read rather than caching
        ''' a result. No value is assigned here; callers set it on the parameter they get back.
        ''' </summary>
        Public Shared ReadOnly Property Num_mpprj() As UAUADODB.Parameter
            Get
                ' Parameter names are the column name with an @ before it; Int is a fixed-width
                ' type, so the size argument is 0.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Num_mpprj", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' SmallInt, so values must lie between -32768 and 32767; NumRet_mpprj and
        ''' AvpTipoDesc_mpprj use the same type.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_mpprj", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_mpprj() As UAUADODB.Parameter
            Get
                ' VarChar parameters pass a nonzero size (255 here, 8 for UsrCad_mpprj, 5 for
                ' CodIdx_mpprj and ObraFiscal_mpprj), while fixed-width types pass 0.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Descr_mpprj", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_mpprj", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_mpprj", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_mpprj() As UAUADODB.Parameter
            Get
                ' TinyInt accepts only 0 to 255; RetroagirIdx_mpprj, DataDeposito_mpprj and the
                ' Tipo and UsaObra columns further down share this type.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_mpprj", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CorrigirCustoOrcado_mpprj() As UAUADODB.Parameter
            Get
                ' Bit parameters carry only 0 or 1; most of the flag columns below use this type.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CorrigirCustoOrcado_mpprj", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodIdx_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodIdx_mpprj", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property RetroagirIdx_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@RetroagirIdx_mpprj", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcProvManutencao_mpprj() As UAUADODB.Parameter
            Get
                ' Double columns use the UAUADODB.DataTypeEnum overload, which takes two numbers
                ' after the type instead of one size. This column passes 8 and 5, while the other
                ' Porc columns pass 18 and 15.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcProvManutencao_mpprj", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseIRPJ_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcBaseIRPJ_mpprj", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCSLL_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcBaseCSLL_mpprj", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property PorcAliqIRPJ_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcAliqIRPJ_mpprj", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property PorcAliqCSLL_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcAliqCSLL_mpprj", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property PorcAliqPIS_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcAliqPIS_mpprj", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property PorcAliqCOFINS_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcAliqCOFINS_mpprj", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property ValLimiteAdicIRPJ_mpprj() As UAUADODB.Parameter
            Get
                ' Val columns pass 18 and 6 to the same overload, unlike the Porc columns, which
                ' pass 18 and 15; ValAvpTaxaDesc_mpprj and ValLimiteMajoracao_mpprj follow the
                ' same pattern.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValLimiteAdicIRPJ_mpprj", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcAliqAdicIRPJ_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcAliqAdicIRPJ_mpprj", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property ObraFiscal_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ObraFiscal_mpprj", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CalculoAVPpeloPOC_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CalculoAVPpeloPOC_mpprj", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsarControleFinanceiro_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@UsarControleFinanceiro_mpprj", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TerrenoNaDataDeLancamento_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TerrenoNaDataDeLancamento_mpprj", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoProvisaoMntCustoIncorrido_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TipoProvisaoMntCustoIncorrido_mpprj", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ProcessoNaoProvisionadoPelaDataPgto_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ProcessoNaoProvisionadoPelaDataPgto_mpprj", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataDeposito_mpprj() As UAUADODB.Parameter
            Get
                ' Declared TinyInt like the other small-code columns, so the values passed must
                ' fit 0 to 255.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataDeposito_mpprj", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TerrenoNoCalculoManutencao_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TerrenoNoCalculoManutencao_mpprj", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ConsiderarCapDescAcres_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ConsiderarCapDescAcres_mpprj", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ConsiderarPermutaBaseImposto_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ConsiderarPermutaBaseImposto_mpprj", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UtilizarConfigRETVenda_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@UtilizarConfigRETVenda_mpprj", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumRet_mpprj() As UAUADODB.Parameter
            Get
                ' SmallInt, matching the type of Empresa_mpprj and AvpTipoDesc_mpprj.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumRet_mpprj", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NaoConsiderarUnidadeFracaoIdealZerada_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NaoConsiderarUnidadeFracaoIdealZerada_mpprj", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AvpAteHabite_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@AvpAteHabite_mpprj", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AvpTipoDesc_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@AvpTipoDesc_mpprj", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValAvpTaxaDesc_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValAvpTaxaDesc_mpprj", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ConsiderarConfigReceitaApuracao_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ConsiderarConfigReceitaApuracao_mpprj", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoReconhecimentoReceita_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TipoReconhecimentoReceita_mpprj", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoRegraCurtoLongoPrazo_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TipoRegraCurtoLongoPrazo_mpprj", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsaObraFiscalProcessoPgto_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@UsaObraFiscalProcessoPgto_mpprj", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ManterVendaDistratada_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ManterVendaDistratada_mpprj", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ConsiderarCurvaDeObra_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ConsiderarCurvaDeObra_mpprj", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AjustarOrcamentoPOC_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@AjustarOrcamentoPOC_mpprj", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DescrAjusteOrcamentoPOC_mpprj() As UAUADODB.Parameter
            Get
                ' Same VarChar size of 255 as Descr_mpprj.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DescrAjusteOrcamentoPOC_mpprj", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property ValLimiteMajoracao_mpprj() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValLimiteMajoracao_mpprj", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcMajoracao_mpprj() As UAUADODB.Parameter
            Get
                ' Last of the Porc columns and again passes 18 and 15; a new column added here
                ' also needs a matching property in MapaProjetoColumnNames and a copy step in
                ' GetInfoData.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcMajoracao_mpprj", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property
	End Class
	
	<Microsoft.VisualBasic.ComClass()> Partial Public Class MapaProjetoColumnNames
		
		''' <summary>
		''' A ComClass must have a public constructor that takes no parameters so that COM clients
		''' can create it; this constructor only calls the base constructor.
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub
		
        ''' <summary>
        ''' Instance rather than Shared properties, since a ComClass exposes only instance members
        ''' to COM clients. Each property returns its own name as a string literal.
        ''' </summary>
        Public ReadOnly Property Num_mpprj() As String
            Get
                Return "Num_mpprj"
            End Get
        End Property

        Public ReadOnly Property Empresa_mpprj() As String
            Get
                Return "Empresa_mpprj"
            End Get
        End Property

        Public ReadOnly Property Descr_mpprj() As String
            Get
                Return "Descr_mpprj"
            End Get
        End Property

        Public ReadOnly Property DataCad_mpprj() As String
            Get
                Return "DataCad_mpprj"
            End Get
        End Property

        Public ReadOnly Property UsrCad_mpprj() As String
            Get
                Return "UsrCad_mpprj"
            End Get
        End Property

        Public ReadOnly Property Anexos_mpprj() As String
            Get
                ' This literal is also passed to IsColumnNull in GetInfoData, so the two must stay
                ' identical.
                Return "Anexos_mpprj"
            End Get
        End Property

        Public ReadOnly Property CorrigirCustoOrcado_mpprj() As String
            Get
                Return "CorrigirCustoOrcado_mpprj"
            End Get
        End Property

        Public ReadOnly Property CodIdx_mpprj() As String
            Get
                Return "CodIdx_mpprj"
            End Get
        End Property

        Public ReadOnly Property RetroagirIdx_mpprj() As String
            Get
                Return "RetroagirIdx_mpprj"
            End Get
        End Property

        Public ReadOnly Property PorcProvManutencao_mpprj() As String
            Get
                Return "PorcProvManutencao_mpprj"
            End Get
        End Property

        Public ReadOnly Property PorcBaseIRPJ_mpprj() As String
            Get
                Return "PorcBaseIRPJ_mpprj"
            End Get
        End Property

        Public ReadOnly Property PorcBaseCSLL_mpprj() As String
            Get
                Return "PorcBaseCSLL_mpprj"
            End Get
        End Property

        Public ReadOnly Property PorcAliqIRPJ_mpprj() As String
            Get
                Return "PorcAliqIRPJ_mpprj"
            End Get
        End Property

        Public ReadOnly Property PorcAliqCSLL_mpprj() As String
            Get
                Return "PorcAliqCSLL_mpprj"
            End Get
        End Property

        Public ReadOnly Property PorcAliqPIS_mpprj() As String
            Get
                Return "PorcAliqPIS_mpprj"
            End Get
        End Property

        Public ReadOnly Property PorcAliqCOFINS_mpprj() As String
            Get
                Return "PorcAliqCOFINS_mpprj"
            End Get
        End Property

        Public ReadOnly Property ValLimiteAdicIRPJ_mpprj() As String
            Get
                Return "ValLimiteAdicIRPJ_mpprj"
            End Get
        End Property

        Public ReadOnly Property PorcAliqAdicIRPJ_mpprj() As String
            Get
                Return "PorcAliqAdicIRPJ_mpprj"
            End Get
        End Property

        ''' <summary>
        ''' One of the nine nullable columns that GetInfoData checks by name before copying.
        ''' </summary>
        Public ReadOnly Property ObraFiscal_mpprj() As String
            Get
                Return "ObraFiscal_mpprj"
            End Get
        End Property

        Public ReadOnly Property CalculoAVPpeloPOC_mpprj() As String
            Get
                Return "CalculoAVPpeloPOC_mpprj"
            End Get
        End Property

        Public ReadOnly Property UsarControleFinanceiro_mpprj() As String
            Get
                Return "UsarControleFinanceiro_mpprj"
            End Get
        End Property

        Public ReadOnly Property TerrenoNaDataDeLancamento_mpprj() As String
            Get
                Return "TerrenoNaDataDeLancamento_mpprj"
            End Get
        End Property

        Public ReadOnly Property TipoProvisaoMntCustoIncorrido_mpprj() As String
            Get
                Return "TipoProvisaoMntCustoIncorrido_mpprj"
            End Get
        End Property

        Public ReadOnly Property ProcessoNaoProvisionadoPelaDataPgto_mpprj() As String
            Get
                Return "ProcessoNaoProvisionadoPelaDataPgto_mpprj"
            End Get
        End Property

        ''' <summary>
        ''' Returns the plain column name without the @ that Parameters adds.
        ''' </summary>
        Public ReadOnly Property DataDeposito_mpprj() As String
            Get
                Return "DataDeposito_mpprj"
            End Get
        End Property

        Public ReadOnly Property TerrenoNoCalculoManutencao_mpprj() As String
            Get
                Return "TerrenoNoCalculoManutencao_mpprj"
            End Get
        End Property

        Public ReadOnly Property ConsiderarCapDescAcres_mpprj() As String
            Get
                Return "ConsiderarCapDescAcres_mpprj"
            End Get
        End Property

        Public ReadOnly Property ConsiderarPermutaBaseImposto_mpprj() As String
            Get
                Return "ConsiderarPermutaBaseImposto_mpprj"
            End Get
        End Property

        Public ReadOnly Property UtilizarConfigRETVenda_mpprj() As String
            Get
                Return "UtilizarConfigRETVenda_mpprj"
            End Get
        End Property

        Public ReadOnly Property NumRet_mpprj() As String
            Get
                Return "NumRet_mpprj"
            End Get
        End Property

        Public ReadOnly Property NaoConsiderarUnidadeFracaoIdealZerada_mpprj() As String
            Get
                Return "NaoConsiderarUnidadeFracaoIdealZerada_mpprj"
            End Get
        End Property

        Public ReadOnly Property AvpAteHabite_mpprj() As String
            Get
                Return "AvpAteHabite_mpprj"
            End Get
        End Property

        Public ReadOnly Property AvpTipoDesc_mpprj() As String
            Get
                Return "AvpTipoDesc_mpprj"
            End Get
        End Property

        Public ReadOnly Property ValAvpTaxaDesc_mpprj() As String
            Get
                Return "ValAvpTaxaDesc_mpprj"
            End Get
        End Property

        Public ReadOnly Property ConsiderarConfigReceitaApuracao_mpprj() As String
            Get
                Return "ConsiderarConfigReceitaApuracao_mpprj"
            End Get
        End Property

        Public ReadOnly Property TipoReconhecimentoReceita_mpprj() As String
            Get
                Return "TipoReconhecimentoReceita_mpprj"
            End Get
        End Property

        Public ReadOnly Property TipoRegraCurtoLongoPrazo_mpprj() As String
            Get
                Return "TipoRegraCurtoLongoPrazo_mpprj"
            End Get
        End Property

        Public ReadOnly Property UsaObraFiscalProcessoPgto_mpprj() As String
            Get
                Return "UsaObraFiscalProcessoPgto_mpprj"
            End Get
        End Property

        ''' <summary>
        ''' Nullable column: GetInfoData checks this exact string before copying the value.
        ''' </summary>
        Public ReadOnly Property ManterVendaDistratada_mpprj() As String
            Get
                Return "ManterVendaDistratada_mpprj"
            End Get
        End Property

        Public ReadOnly Property ConsiderarCurvaDeObra_mpprj() As String
            Get
                Return "ConsiderarCurvaDeObra_mpprj"
            End Get
        End Property

        Public ReadOnly Property AjustarOrcamentoPOC_mpprj() As String
            Get
                Return "AjustarOrcamentoPOC_mpprj"
            End Get
        End Property

        Public ReadOnly Property DescrAjusteOrcamentoPOC_mpprj() As String
            Get
                Return "DescrAjusteOrcamentoPOC_mpprj"
            End Get
        End Property

        Public ReadOnly Property ValLimiteMajoracao_mpprj() As String
            Get
                Return "ValLimiteMajoracao_mpprj"
            End Get
        End Property

        Public ReadOnly Property PorcMajoracao_mpprj() As String
            Get
                ' Last column, in the same position as in Parameters and GetInfoData.
                Return "PorcMajoracao_mpprj"
            End Get
        End Property
	End Class
	
End Class
