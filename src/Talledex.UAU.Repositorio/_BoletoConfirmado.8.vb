' Builds query filters and aggregate column selectors for the _BoletoConfirmado entity, which
' inherits SqlClientEntity. Inside WhereClause, each TearOffWhereParameter property creates an
' equality WhereParameter named after its column. It hands that parameter to the owning entity's
' Query through AddWhereParemeter, together with the entity's QuerySource, and returns it to the
' caller. AggregateClause keeps the BusinessEntity it was built for, creates one
' TearOffAggregateParameter when first needed, and exposes column properties that fetch an
' AggregateParameter from that tear-off once and then return the cached object. The two clauses
' differ on repeated reads: a where property registers a new filter every time it is read, while
' an aggregate property does not fetch again.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _BoletoConfirmado
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Partial Public Class WhereClause

#Region "TearOff's"
		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' Reading this property has a side effect: the getter both builds and registers a
			''' filter, so read it once for each condition you mean to add.
			''' </summary>
			Public ReadOnly Property BoletoParcial_Bol() As WhereParameter
				Get
					' The column literal, the matching Parameters entry and Operand.Equal are
					' fixed here, and Equal is the only operand this getter ever supplies.
					Dim where As WhereParameter = New WhereParameter("BoletoParcial_Bol", Parameters.BoletoParcial_Bol, WhereParameter.Operand.Equal)
					' The filter is registered through _clause._entity, so it goes onto the query
					' of the entity that owns this clause, scoped by that entity's QuerySource.
					' For example, reading BoletoParcial_Bol twice passes two separate
					' WhereParameter objects to this call.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Returning the object that was just built lets the caller keep a reference to
					' the filter it added, without reading the property again and registering a
					' second one.
					Return where
				End Get
			End Property

			Public ReadOnly Property LinhaDigitavel_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("LinhaDigitavel_Bol", Parameters.LinhaDigitavel_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEmis_Bol() As WhereParameter
				Get
					' Same three steps as above. Reading DataEmis_Bol inside a loop adds one
					' equality filter on this column for each pass through the loop.
					Dim where As WhereParameter = New WhereParameter("DataEmis_Bol", Parameters.DataEmis_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataGera_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataGera_Bol", Parameters.DataGera_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumArq_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumArq_Bol", Parameters.NumArq_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LocalPgto_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("LocalPgto_Bol", Parameters.LocalPgto_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Instrucao_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Instrucao_Bol", Parameters.Instrucao_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CampoLivre_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CampoLivre_Bol", Parameters.CampoLivre_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' As in every property of this tear-off, the string literal repeats the property name
			''' exactly. If you rename one without the other, the column name handed to the query no
			''' longer matches the property that produced it.
			''' </summary>
			Public ReadOnly Property DataVenc_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataVenc_Bol", Parameters.DataVenc_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDiaAtraso_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDiaAtraso_Bol", Parameters.ValDiaAtraso_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValMultaAtraso_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValMultaAtraso_Bol", Parameters.ValMultaAtraso_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InstrucaoImp_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("InstrucaoImp_Bol", Parameters.InstrucaoImp_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusBanco_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("StatusBanco_Bol", Parameters.StatusBanco_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The literal keeps the lowercase 'bol' suffix of the property name, and the
			''' Parameters member follows the same spelling. Edits should keep the property name,
			''' the literal and the Parameters member in step.
			''' </summary>
			Public ReadOnly Property CedenteRemessa_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CedenteRemessa_bol", Parameters.CedenteRemessa_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EnviaPorEmail_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EnviaPorEmail_bol", Parameters.EnviaPorEmail_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEnvioPorEmail_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataEnvioPorEmail_bol", Parameters.DataEnvioPorEmail_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCobranca_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoCobranca_bol", Parameters.TipoCobranca_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataReenvioPorEmail_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataReenvioPorEmail_bol", Parameters.DataReenvioPorEmail_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaPcb_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EmpresaPcb_bol", Parameters.EmpresaPcb_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPcb_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumPcb_bol", Parameters.NumPcb_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Origem_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Origem_bol", Parameters.Origem_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Agencia_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Agencia_bol", Parameters.Agencia_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Convenio_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Convenio_bol", Parameters.Convenio_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoInsc_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoInsc_bol", Parameters.TipoInsc_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CGC_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CGC_bol", Parameters.CGC_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This one uses an uppercase 'Bol' suffix among neighbours that use lowercase. The
			''' literal and the Parameters member match it, so leave that spelling as it stands.
			''' </summary>
			Public ReadOnly Property RegistroOnLine_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("RegistroOnLine_Bol", Parameters.RegistroOnLine_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrigemBoleto_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("OrigemBoleto_bol", Parameters.OrigemBoleto_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataAlt_bol", Parameters.DataAlt_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ididc_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Ididc_bol", Parameters.Ididc_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BoletoBase64_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("BoletoBase64_bol", Parameters.BoletoBase64_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdUnicoIntermediario_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IdUnicoIntermediario_bol", Parameters.IdUnicoIntermediario_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDeBarras_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodigoDeBarras_Bol", Parameters.CodigoDeBarras_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Last where property here. A new column follows the same pattern: build the parameter
			''' with the column literal and its Parameters entry, register it on the entity's query,
			''' then return it.
			''' </summary>
			Public ReadOnly Property IdUnicoCancelamento_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IdUnicoCancelamento_bol", Parameters.IdUnicoCancelamento_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		End Class
		#End Region	

	End Class

	<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class AggregateClause
    	
		''' <summary>
		''' Stores the entity this clause works for. Nothing else is set here, so the tear-off and
		''' every cached aggregate parameter start as Nothing.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Creates the tear-off on its first read and reuses it afterwards, so all aggregate
		''' properties of one clause instance draw from a single TearOffAggregateParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					' Passing Me ties the new tear-off to this clause instance, so a different
					' AggregateClause builds and keeps its own tear-off.
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Works as a read-through cache: the first read asks the tear-off for SeuNum_Bol and keeps
		''' the answer in _SeuNum_Bol_W, and later reads return that stored object. For example, two
		''' reads on one clause call TearOff.SeuNum_Bol once, whereas two reads of a where property
		''' register two filters.
		''' </summary>
		Public ReadOnly Property SeuNum_Bol() As AggregateParameter 
			Get
				' The test is against Nothing, so if the tear-off ever returned Nothing, the next
				' read would ask it again instead of caching the empty result.
				If _SeuNum_Bol_W Is Nothing Then
					' Reading TearOff here is also what creates the tear-off, if no aggregate
					' property of this clause has been read yet.
					_SeuNum_Bol_W = TearOff.SeuNum_Bol
				End If
				' Every caller reading this property on the same clause receives the same cached
				' parameter object.
				Return _SeuNum_Bol_W
			End Get
		End Property

		Public ReadOnly Property Banco_Bol() As AggregateParameter 
			Get
				If _Banco_Bol_W Is Nothing Then
					_Banco_Bol_W = TearOff.Banco_Bol
				End If
				Return _Banco_Bol_W
			End Get
		End Property

		Public ReadOnly Property Num_Bol() As AggregateParameter 
			Get
				If _Num_Bol_W Is Nothing Then
					_Num_Bol_W = TearOff.Num_Bol
				End If
				Return _Num_Bol_W
			End Get
		End Property

		Public ReadOnly Property NumDoc_Bol() As AggregateParameter 
			Get
				If _NumDoc_Bol_W Is Nothing Then
					_NumDoc_Bol_W = TearOff.NumDoc_Bol
				End If
				Return _NumDoc_Bol_W
			End Get
		End Property

		Public ReadOnly Property Aceite_Bol() As AggregateParameter 
			Get
				If _Aceite_Bol_W Is Nothing Then
					_Aceite_Bol_W = TearOff.Aceite_Bol
				End If
				Return _Aceite_Bol_W
			End Get
		End Property

		Public ReadOnly Property Especie_Bol() As AggregateParameter 
			Get
				If _Especie_Bol_W Is Nothing Then
					_Especie_Bol_W = TearOff.Especie_Bol
				End If
				Return _Especie_Bol_W
			End Get
		End Property

		Public ReadOnly Property Carteira_Bol() As AggregateParameter 
			Get
				If _Carteira_Bol_W Is Nothing Then
					_Carteira_Bol_W = TearOff.Carteira_Bol
				End If
				Return _Carteira_Bol_W
			End Get
		End Property

		Public ReadOnly Property EspecieDoc_Bol() As AggregateParameter 
			Get
				If _EspecieDoc_Bol_W Is Nothing Then
					_EspecieDoc_Bol_W = TearOff.EspecieDoc_Bol
				End If
				Return _EspecieDoc_Bol_W
			End Get
		End Property

		Public ReadOnly Property AgCodCed_Bol() As AggregateParameter 
			Get
				If _AgCodCed_Bol_W Is Nothing Then
					_AgCodCed_Bol_W = TearOff.AgCodCed_Bol
				End If
				Return _AgCodCed_Bol_W
			End Get
		End Property

		Public ReadOnly Property NossoNum_Bol() As AggregateParameter 
			Get
				If _NossoNum_Bol_W Is Nothing Then
					_NossoNum_Bol_W = TearOff.NossoNum_Bol
				End If
				Return _NossoNum_Bol_W
			End Get
		End Property

		Public ReadOnly Property ValDesconto_Bol() As AggregateParameter 
			Get
				If _ValDesconto_Bol_W Is Nothing Then
					_ValDesconto_Bol_W = TearOff.ValDesconto_Bol
				End If
				Return _ValDesconto_Bol_W
			End Get
		End Property

		Public ReadOnly Property ValDeducao_Bol() As AggregateParameter 
			Get
				If _ValDeducao_Bol_W Is Nothing Then
					_ValDeducao_Bol_W = TearOff.ValDeducao_Bol
				End If
				Return _ValDeducao_Bol_W
			End Get
		End Property

		Public ReadOnly Property ValMoraMulta_Bol() As AggregateParameter 
			Get
				If _ValMoraMulta_Bol_W Is Nothing Then
					_ValMoraMulta_Bol_W = TearOff.ValMoraMulta_Bol
				End If
				Return _ValMoraMulta_Bol_W
			End Get
		End Property

		Public ReadOnly Property ValAcrescimo_Bol() As AggregateParameter 
			Get
				If _ValAcrescimo_Bol_W Is Nothing Then
					_ValAcrescimo_Bol_W = TearOff.ValAcrescimo_Bol
				End If
				Return _ValAcrescimo_Bol_W
			End Get
		End Property

		''' <summary>
		''' Follows the same caching rule; ValCobrado_Bol is fetched from the tear-off only on the
		''' first read that finds _ValCobrado_Bol_W still Nothing.
		''' </summary>
		Public ReadOnly Property ValCobrado_Bol() As AggregateParameter 
			Get
				If _ValCobrado_Bol_W Is Nothing Then
					_ValCobrado_Bol_W = TearOff.ValCobrado_Bol
				End If
				Return _ValCobrado_Bol_W
			End Get
		End Property

		Public ReadOnly Property ValDoc_Bol() As AggregateParameter 
			Get
				If _ValDoc_Bol_W Is Nothing Then
					_ValDoc_Bol_W = TearOff.ValDoc_Bol
				End If
				Return _ValDoc_Bol_W
			End Get
		End Property

		Public ReadOnly Property DataCorrecao_Bol() As AggregateParameter 
			Get
				If _DataCorrecao_Bol_W Is Nothing Then
					_DataCorrecao_Bol_W = TearOff.DataCorrecao_Bol
				End If
				Return _DataCorrecao_Bol_W
			End Get
		End Property

		Public ReadOnly Property UsoBanco_Bol() As AggregateParameter 
			Get
				If _UsoBanco_Bol_W Is Nothing Then
					_UsoBanco_Bol_W = TearOff.UsoBanco_Bol
				End If
				Return _UsoBanco_Bol_W
			End Get
		End Property

		Public ReadOnly Property ClienteVen_Bol() As AggregateParameter 
			Get
				If _ClienteVen_Bol_W Is Nothing Then
					_ClienteVen_Bol_W = TearOff.ClienteVen_Bol
				End If
				Return _ClienteVen_Bol_W
			End Get
		End Property

		Public ReadOnly Property Empresa_Bol() As AggregateParameter 
			Get
				If _Empresa_Bol_W Is Nothing Then
					_Empresa_Bol_W = TearOff.Empresa_Bol
				End If
				Return _Empresa_Bol_W
			End Get
		End Property

		Public ReadOnly Property ContaBanco_Bol() As AggregateParameter 
			Get
				If _ContaBanco_Bol_W Is Nothing Then
					_ContaBanco_Bol_W = TearOff.ContaBanco_Bol
				End If
				Return _ContaBanco_Bol_W
			End Get
		End Property

		''' <summary>
		''' The backing field belongs to each clause instance, so a new AggregateClause fetches a
		''' fresh parameter from its own tear-off instead of sharing this one.
		''' </summary>
		Public ReadOnly Property BoletoParcial_Bol() As AggregateParameter 
			Get
				If _BoletoParcial_Bol_W Is Nothing Then
					_BoletoParcial_Bol_W = TearOff.BoletoParcial_Bol
				End If
				Return _BoletoParcial_Bol_W
			End Get
		End Property

		Public ReadOnly Property LinhaDigitavel_Bol() As AggregateParameter 
			Get
				If _LinhaDigitavel_Bol_W Is Nothing Then
					_LinhaDigitavel_Bol_W = TearOff.LinhaDigitavel_Bol
				End If
				Return _LinhaDigitavel_Bol_W
			End Get
		End Property

		Public ReadOnly Property DataEmis_Bol() As AggregateParameter 
			Get
				If _DataEmis_Bol_W Is Nothing Then
					_DataEmis_Bol_W = TearOff.DataEmis_Bol
				End If
				Return _DataEmis_Bol_W
			End Get
		End Property

		''' <summary>
		''' Each aggregate property pairs with a backing field declared below, whose name is the
		''' property name with _W appended.
		''' </summary>
		Public ReadOnly Property DataGera_Bol() As AggregateParameter 
			Get
				If _DataGera_Bol_W Is Nothing Then
					_DataGera_Bol_W = TearOff.DataGera_Bol
				End If
				Return _DataGera_Bol_W
			End Get
		End Property

		''' <summary>
		''' Backing fields for the cached aggregate parameters, one per column name. Each stays
		''' Nothing until its property is first read, then keeps the object the tear-off returned
		''' for the life of the clause.
		''' </summary>
		Private _SeuNum_Bol_W As AggregateParameter = Nothing
		Private _Banco_Bol_W As AggregateParameter = Nothing
		Private _Num_Bol_W As AggregateParameter = Nothing
		Private _NumDoc_Bol_W As AggregateParameter = Nothing
		Private _Aceite_Bol_W As AggregateParameter = Nothing
		Private _Especie_Bol_W As AggregateParameter = Nothing
		Private _Carteira_Bol_W As AggregateParameter = Nothing
		Private _EspecieDoc_Bol_W As AggregateParameter = Nothing
		Private _AgCodCed_Bol_W As AggregateParameter = Nothing
		Private _NossoNum_Bol_W As AggregateParameter = Nothing
		Private _ValDesconto_Bol_W As AggregateParameter = Nothing
		Private _ValDeducao_Bol_W As AggregateParameter = Nothing
		Private _ValMoraMulta_Bol_W As AggregateParameter = Nothing
		Private _ValAcrescimo_Bol_W As AggregateParameter = Nothing
		Private _ValCobrado_Bol_W As AggregateParameter = Nothing
		Private _ValDoc_Bol_W As AggregateParameter = Nothing
		Private _DataCorrecao_Bol_W As AggregateParameter = Nothing
		Private _UsoBanco_Bol_W As AggregateParameter = Nothing
		Private _ClienteVen_Bol_W As AggregateParameter = Nothing
		Private _Empresa_Bol_W As AggregateParameter = Nothing
		Private _ContaBanco_Bol_W As AggregateParameter = Nothing
		Private _BoletoParcial_Bol_W As AggregateParameter = Nothing
		Private _LinhaDigitavel_Bol_W As AggregateParameter = Nothing
		Private _DataEmis_Bol_W As AggregateParameter = Nothing
		Private _DataGera_Bol_W As AggregateParameter = Nothing
		Private _NumArq_Bol_W As AggregateParameter = Nothing
		Private _LocalPgto_Bol_W As AggregateParameter = Nothing
		Private _Instrucao_Bol_W As AggregateParameter = Nothing
		Private _CampoLivre_Bol_W As AggregateParameter = Nothing
		Private _DataVenc_Bol_W As AggregateParameter = Nothing
		Private _ValDiaAtraso_Bol_W As AggregateParameter = Nothing
		Private _ValMultaAtraso_Bol_W As AggregateParameter = Nothing
		Private _InstrucaoImp_Bol_W As AggregateParameter = Nothing
		Private _StatusBanco_Bol_W As AggregateParameter = Nothing
		Private _CedenteRemessa_bol_W As AggregateParameter = Nothing
		Private _EnviaPorEmail_bol_W As AggregateParameter = Nothing
		Private _DataEnvioPorEmail_bol_W As AggregateParameter = Nothing
		Private _TipoCobranca_bol_W As AggregateParameter = Nothing
		Private _DataReenvioPorEmail_bol_W As AggregateParameter = Nothing
		Private _EmpresaPcb_bol_W As AggregateParameter = Nothing
		Private _NumPcb_bol_W As AggregateParameter = Nothing
		Private _Origem_bol_W As AggregateParameter = Nothing
		Private _Agencia_bol_W As AggregateParameter = Nothing
		Private _Convenio_bol_W As AggregateParameter = Nothing
		Private _TipoInsc_bol_W As AggregateParameter = Nothing
		Private _CGC_bol_W As AggregateParameter = Nothing
		Private _RegistroOnLine_Bol_W As AggregateParameter = Nothing
		Private _OrigemBoleto_bol_W As AggregateParameter = Nothing
		Private _DataAlt_bol_W As AggregateParameter = Nothing
		Private _Ididc_bol_W As AggregateParameter = Nothing
		Private _BoletoBase64_bol_W As AggregateParameter = Nothing
		Private _IdUnicoIntermediario_bol_W As AggregateParameter = Nothing
		Private _CodigoDeBarras_Bol_W As AggregateParameter = Nothing
		Private _IdUnicoCancelamento_bol_W As AggregateParameter = Nothing
		''' <summary>
		''' Holds the entity passed to the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Stays Nothing until TearOff is first read; after that, the TearOff property keeps
		''' returning this same instance.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	End Class


End Class
