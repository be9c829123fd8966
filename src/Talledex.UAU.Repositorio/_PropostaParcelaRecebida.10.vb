' Builds query conditions over the columns of the entity's table in two ways. Each where tear-off
' property creates a new equality WhereParameter for one column and adds it to the owning entity's
' Query under that entity's QuerySource, so reading the property changes the query. The aggregate
' clause stores the entity it was built for and creates one TearOffAggregateParameter the first
' time it is needed. Each aggregate column property then caches the parameter it gets from that
' tear-off in its own private field, so later reads return the same object. The where side builds
' a new condition on every read, while the aggregate side builds at most one parameter per column
' per clause.
#Region "Usings"

Imports Talledex.UAU.DAL
Imports System
Imports System.Data.SqlTypes

#End Region

Partial Public MustInherit Class _PropostaParcelaRecebida
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		Partial Public class TearOffWhereParameter

	
			''' <summary>
			''' Example: reading CapJuros_ppr once adds one Equal condition on the CapJuros_ppr
			''' column to the entity's Query and returns it. Reading it a second time adds a second
			''' condition object for the same column rather than returning the first one.
			''' </summary>
			Public ReadOnly Property CapJuros_ppr() As WhereParameter
				Get
					' The column name is a hand-written literal paired with the matching
					' Parameters member. Renaming the column means changing both together, or the
					' condition and its parameter definition disagree.
					Dim where As WhereParameter = New WhereParameter("CapJuros_ppr", Parameters.CapJuros_ppr, WhereParameter.Operand.Equal)
					' The condition is registered before the getter returns. The caller therefore
					' receives an object that has already been handed to the query, not a detached
					' one it must add itself.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The returned parameter starts with the Equal operand chosen on the line
					' above. Every property in this tear-off uses Equal.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same build-register-return sequence as CapJuros_ppr. Each read adds one more Equal
			''' condition on CapCorrecao_ppr.
			''' </summary>
			Public ReadOnly Property CapCorrecao_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapCorrecao_ppr", Parameters.CapCorrecao_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapMulta_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapMulta_ppr", Parameters.CapMulta_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read adds one Equal condition on CapJurosAtr_ppr. This is a separate column
			''' from CapJuros_ppr, and conditions on the two are registered independently.
			''' </summary>
			Public ReadOnly Property CapJurosAtr_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapJurosAtr_ppr", Parameters.CapJurosAtr_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapAcrescimo_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapAcrescimo_ppr", Parameters.CapAcrescimo_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDesconto_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDesconto_ppr", Parameters.CapDesconto_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read registers an Equal condition on Anexos_ppr. Like every property here,
			''' merely inspecting the property, for example in a watch window, also adds a condition
			''' to the query.
			''' </summary>
			Public ReadOnly Property Anexos_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Anexos_ppr", Parameters.Anexos_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDescontoAntec_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDescontoAntec_ppr", Parameters.CapDescontoAntec_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The literal and the Parameters member must both name VlJurosParcEmb_ppr. The Conf
			''' variant below is a distinct column with its own property.
			''' </summary>
			Public ReadOnly Property VlJurosParcEmb_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlJurosParcEmb_ppr", Parameters.VlJurosParcEmb_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlJurosParcEmbConf_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlJurosParcEmbConf_ppr", Parameters.VlJurosParcEmbConf_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlCorrecaoEmb_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlCorrecaoEmb_ppr", Parameters.VlCorrecaoEmb_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers an Equal condition on VlCorrecaoEmbConf_ppr, not on VlCorrecaoEmb_ppr. The
			''' two neighbouring properties differ only in this suffix, so check which one a caller
			''' reads.
			''' </summary>
			Public ReadOnly Property VlCorrecaoEmbConf_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlCorrecaoEmbConf_ppr", Parameters.VlCorrecaoEmbConf_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapTaxaBol_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapTaxaBol_ppr", Parameters.CapTaxaBol_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlTaxaBol_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlTaxaBol_ppr", Parameters.VlTaxaBol_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlTaxaBolConf_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlTaxaBolConf_ppr", Parameters.VlTaxaBolConf_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read adds an Equal condition on ValDescontoCusta_ppr, built from the Parameters
			''' entry of the same name.
			''' </summary>
			Public ReadOnly Property ValDescontoCusta_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDescontoCusta_ppr", Parameters.ValDescontoCusta_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDescontoCustaConf_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDescontoCustaConf_ppr", Parameters.ValDescontoCustaConf_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDescontoCusta_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDescontoCusta_ppr", Parameters.CapDescontoCusta_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDescontoImposto_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDescontoImposto_ppr", Parameters.ValDescontoImposto_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDescontoImpostoConf_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDescontoImpostoConf_ppr", Parameters.ValDescontoImpostoConf_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read adds an Equal condition on DataCad_ppr. Because the operand is fixed at
			''' Equal here, a date-range filter cannot come from this property as built.
			''' </summary>
			Public ReadOnly Property DataCad_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCad_ppr", Parameters.DataCad_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapRepasse_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapRepasse_ppr", Parameters.CapRepasse_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read adds an Equal condition on NumeroBanco_ppr. Reading it together with
			''' ContaBanco_ppr registers two separate conditions, one per column.
			''' </summary>
			Public ReadOnly Property NumeroBanco_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumeroBanco_ppr", Parameters.NumeroBanco_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaBanco_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ContaBanco_ppr", Parameters.ContaBanco_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoSeguro_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoSeguro_ppr", Parameters.TipoSeguro_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read adds an Equal condition on ValorPrincipalPrice_ppr. ValorJurosPrice_ppr
			''' below follows the same sequence on its own column.
			''' </summary>
			Public ReadOnly Property ValorPrincipalPrice_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorPrincipalPrice_ppr", Parameters.ValorPrincipalPrice_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorJurosPrice_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorJurosPrice_ppr", Parameters.ValorJurosPrice_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read adds an Equal condition on CobrarJurosProRataPrimeiroMes_ppr. The name,
			''' literal and Parameters member are all spelled identically and must stay that way.
			''' </summary>
			Public ReadOnly Property CobrarJurosProRataPrimeiroMes_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CobrarJurosProRataPrimeiroMes_ppr", Parameters.CobrarJurosProRataPrimeiroMes_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDescontoCondicional_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDescontoCondicional_ppr", Parameters.CapDescontoCondicional_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ValDescontoCondicional_ppr and its Conf counterpart below are separate columns. Each
			''' read of either property adds its own Equal condition.
			''' </summary>
			Public ReadOnly Property ValDescontoCondicional_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDescontoCondicional_ppr", Parameters.ValDescontoCondicional_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDescontoCondicionalConf_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDescontoCondicionalConf_ppr", Parameters.ValDescontoCondicionalConf_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Last column in this tear-off. A new column added here needs the same three steps:
			''' build with its literal and Parameters entry, register on Query with QuerySource, and
			''' return.
			''' </summary>
			Public ReadOnly Property NumMdrPreferencial_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumMdrPreferencial_ppr", Parameters.NumMdrPreferencial_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


		End Class
	#End Region	

    End Class	

#End Region	

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(false)>
	Partial Public Class AggregateClause

		''' <summary>
		''' Only stores the entity. The tear-off and every cached aggregate parameter remain Nothing
		''' until first read, so constructing the clause adds nothing anywhere.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first access and reused afterwards, so every cached column parameter in this
		''' clause comes from the same tear-off instance, which is given this clause as its owner.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' The Nothing check makes creation happen once. A second read finds the field set
				' and skips construction.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Unlike the where tear-off, this caches its result. Example: the first read finds
		''' _Num_ppr_W Nothing, fetches TearOff.Num_ppr and stores it. A second read finds the field
		''' set and returns the same object without touching TearOff again.
		''' </summary>
		Public ReadOnly Property Num_ppr() As AggregateParameter 
			Get
				' Nothing means this column's aggregate has not yet been requested through this
				' clause.
				If _Num_ppr_W Is Nothing Then
					_Num_ppr_W = TearOff.Num_ppr
				End If
				Return _Num_ppr_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern as Num_ppr: TearOff.User_ppr is fetched on first read, then
		''' _User_ppr_W is returned.
		''' </summary>
		Public ReadOnly Property User_ppr() As AggregateParameter 
			Get
				If _User_ppr_W Is Nothing Then
					_User_ppr_W = TearOff.User_ppr
				End If
				Return _User_ppr_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_ppr() As AggregateParameter 
			Get
				If _NumParcGer_ppr_W Is Nothing Then
					_NumParcGer_ppr_W = TearOff.NumParcGer_ppr
				End If
				Return _NumParcGer_ppr_W
			End Get
		End Property

		Public ReadOnly Property Tipo_ppr() As AggregateParameter 
			Get
				If _Tipo_ppr_W Is Nothing Then
					_Tipo_ppr_W = TearOff.Tipo_ppr
				End If
				Return _Tipo_ppr_W
			End Get
		End Property

		''' <summary>
		''' Reading this property forces TearOff to be created first if it does not exist yet, since
		''' the getter goes through the TearOff property rather than the _tearOff field.
		''' </summary>
		Public ReadOnly Property NumParc_ppr() As AggregateParameter 
			Get
				If _NumParc_ppr_W Is Nothing Then
					_NumParc_ppr_W = TearOff.NumParc_ppr
				End If
				Return _NumParc_ppr_W
			End Get
		End Property

		Public ReadOnly Property NumProp_ppr() As AggregateParameter 
			Get
				If _NumProp_ppr_W Is Nothing Then
					_NumProp_ppr_W = TearOff.NumProp_ppr
				End If
				Return _NumProp_ppr_W
			End Get
		End Property

		Public ReadOnly Property NumReceb_ppr() As AggregateParameter 
			Get
				If _NumReceb_ppr_W Is Nothing Then
					_NumReceb_ppr_W = TearOff.NumReceb_ppr
				End If
				Return _NumReceb_ppr_W
			End Get
		End Property

		''' <summary>
		''' Caches TearOff.Data_ppr in _Data_ppr_W on first read. Later reads return that cached
		''' object.
		''' </summary>
		Public ReadOnly Property Data_ppr() As AggregateParameter 
			Get
				If _Data_ppr_W Is Nothing Then
					_Data_ppr_W = TearOff.Data_ppr
				End If
				Return _Data_ppr_W
			End Get
		End Property

		Public ReadOnly Property PorcentVl_ppr() As AggregateParameter 
			Get
				If _PorcentVl_ppr_W Is Nothing Then
					_PorcentVl_ppr_W = TearOff.PorcentVl_ppr
				End If
				Return _PorcentVl_ppr_W
			End Get
		End Property

		''' <summary>
		''' Valor_ppr and ValorConf_ppr below cache into different fields, so each keeps its own
		''' aggregate parameter.
		''' </summary>
		Public ReadOnly Property Valor_ppr() As AggregateParameter 
			Get
				If _Valor_ppr_W Is Nothing Then
					_Valor_ppr_W = TearOff.Valor_ppr
				End If
				Return _Valor_ppr_W
			End Get
		End Property

		Public ReadOnly Property ValorConf_ppr() As AggregateParameter 
			Get
				If _ValorConf_ppr_W Is Nothing Then
					_ValorConf_ppr_W = TearOff.ValorConf_ppr
				End If
				Return _ValorConf_ppr_W
			End Get
		End Property

		Public ReadOnly Property VlCorrecao_ppr() As AggregateParameter 
			Get
				If _VlCorrecao_ppr_W Is Nothing Then
					_VlCorrecao_ppr_W = TearOff.VlCorrecao_ppr
				End If
				Return _VlCorrecao_ppr_W
			End Get
		End Property

		Public ReadOnly Property VlCorrecaoConf_ppr() As AggregateParameter 
			Get
				If _VlCorrecaoConf_ppr_W Is Nothing Then
					_VlCorrecaoConf_ppr_W = TearOff.VlCorrecaoConf_ppr
				End If
				Return _VlCorrecaoConf_ppr_W
			End Get
		End Property

		''' <summary>
		''' Caches TearOff.VlMulta_ppr on first read. Every property in this clause pairs one getter
		''' with one backing field of matching name plus the _W suffix.
		''' </summary>
		Public ReadOnly Property VlMulta_ppr() As AggregateParameter 
			Get
				If _VlMulta_ppr_W Is Nothing Then
					_VlMulta_ppr_W = TearOff.VlMulta_ppr
				End If
				Return _VlMulta_ppr_W
			End Get
		End Property

		Public ReadOnly Property VlMultaConf_ppr() As AggregateParameter 
			Get
				If _VlMultaConf_ppr_W Is Nothing Then
					_VlMultaConf_ppr_W = TearOff.VlMultaConf_ppr
				End If
				Return _VlMultaConf_ppr_W
			End Get
		End Property

		Public ReadOnly Property VlJurosParc_ppr() As AggregateParameter 
			Get
				If _VlJurosParc_ppr_W Is Nothing Then
					_VlJurosParc_ppr_W = TearOff.VlJurosParc_ppr
				End If
				Return _VlJurosParc_ppr_W
			End Get
		End Property

		Public ReadOnly Property VlJurosParcConf_ppr() As AggregateParameter 
			Get
				If _VlJurosParcConf_ppr_W Is Nothing Then
					_VlJurosParcConf_ppr_W = TearOff.VlJurosParcConf_ppr
				End If
				Return _VlJurosParcConf_ppr_W
			End Get
		End Property

		''' <summary>
		''' Last cached property in this part of the clause. It follows the same
		''' check-fetch-store-return order as the others.
		''' </summary>
		Public ReadOnly Property VlJuros_ppr() As AggregateParameter 
			Get
				If _VlJuros_ppr_W Is Nothing Then
					_VlJuros_ppr_W = TearOff.VlJuros_ppr
				End If
				Return _VlJuros_ppr_W
			End Get
		End Property

		''' <summary>
		''' One backing field per column, each starting as Nothing and filled at most once by its
		''' property.
		''' </summary>
		Private _Num_ppr_W As AggregateParameter = Nothing
		Private _User_ppr_W As AggregateParameter = Nothing
		Private _NumParcGer_ppr_W As AggregateParameter = Nothing
		Private _Tipo_ppr_W As AggregateParameter = Nothing
		Private _NumParc_ppr_W As AggregateParameter = Nothing
		Private _NumProp_ppr_W As AggregateParameter = Nothing
		Private _NumReceb_ppr_W As AggregateParameter = Nothing
		Private _Data_ppr_W As AggregateParameter = Nothing
		Private _PorcentVl_ppr_W As AggregateParameter = Nothing
		Private _Valor_ppr_W As AggregateParameter = Nothing
		Private _ValorConf_ppr_W As AggregateParameter = Nothing
		Private _VlCorrecao_ppr_W As AggregateParameter = Nothing
		Private _VlCorrecaoConf_ppr_W As AggregateParameter = Nothing
		Private _VlMulta_ppr_W As AggregateParameter = Nothing
		Private _VlMultaConf_ppr_W As AggregateParameter = Nothing
		Private _VlJurosParc_ppr_W As AggregateParameter = Nothing
		Private _VlJurosParcConf_ppr_W As AggregateParameter = Nothing
		Private _VlJuros_ppr_W As AggregateParameter = Nothing
		''' <summary>
		''' These fields follow the same rule as those above: Nothing until a property stores the
		''' tear-off's parameter for that column.
		''' </summary>
		Private _VlJurosConf_ppr_W As AggregateParameter = Nothing
		Private _VlDesconto_ppr_W As AggregateParameter = Nothing
		Private _VlDescontoConf_ppr_W As AggregateParameter = Nothing
		Private _VlAcresConf_ppr_W As AggregateParameter = Nothing
		Private _VlAcres_ppr_W As AggregateParameter = Nothing
		Private _Status_ppr_W As AggregateParameter = Nothing
		Private _UserDesc_ppr_W As AggregateParameter = Nothing
		Private _EParte_ppr_W As AggregateParameter = Nothing
		Private _Cap_ppr_W As AggregateParameter = Nothing
		Private _ValorResiduo_ppr_W As AggregateParameter = Nothing
		Private _DtCalReaj_ppr_W As AggregateParameter = Nothing
		Private _VlrDescAdiant_ppr_W As AggregateParameter = Nothing
		Private _VlCorrecaoAtrConf_ppr_W As AggregateParameter = Nothing
		Private _VlCorrecaoAtr_ppr_W As AggregateParameter = Nothing
		Private _CapCorrecaoAtr_ppr_W As AggregateParameter = Nothing
		Private _CapJuros_ppr_W As AggregateParameter = Nothing
		Private _CapCorrecao_ppr_W As AggregateParameter = Nothing
		Private _CapMulta_ppr_W As AggregateParameter = Nothing
		Private _CapJurosAtr_ppr_W As AggregateParameter = Nothing
		Private _CapAcrescimo_ppr_W As AggregateParameter = Nothing
		Private _CapDesconto_ppr_W As AggregateParameter = Nothing
		Private _Anexos_ppr_W As AggregateParameter = Nothing
		Private _CapDescontoAntec_ppr_W As AggregateParameter = Nothing
		Private _VlJurosParcEmb_ppr_W As AggregateParameter = Nothing
		Private _VlJurosParcEmbConf_ppr_W As AggregateParameter = Nothing
		Private _VlCorrecaoEmb_ppr_W As AggregateParameter = Nothing
		Private _VlCorrecaoEmbConf_ppr_W As AggregateParameter = Nothing
		Private _CapTaxaBol_ppr_W As AggregateParameter = Nothing
		Private _VlTaxaBol_ppr_W As AggregateParameter = Nothing
		Private _VlTaxaBolConf_ppr_W As AggregateParameter = Nothing
		Private _ValDescontoCusta_ppr_W As AggregateParameter = Nothing
		Private _ValDescontoCustaConf_ppr_W As AggregateParameter = Nothing
		Private _CapDescontoCusta_ppr_W As AggregateParameter = Nothing
		Private _ValDescontoImposto_ppr_W As AggregateParameter = Nothing
		Private _ValDescontoImpostoConf_ppr_W As AggregateParameter = Nothing
		Private _DataCad_ppr_W As AggregateParameter = Nothing
		Private _CapRepasse_ppr_W As AggregateParameter = Nothing
		Private _NumeroBanco_ppr_W As AggregateParameter = Nothing
		Private _ContaBanco_ppr_W As AggregateParameter = Nothing
		Private _TipoSeguro_ppr_W As AggregateParameter = Nothing
		Private _ValorPrincipalPrice_ppr_W As AggregateParameter = Nothing
		Private _ValorJurosPrice_ppr_W As AggregateParameter = Nothing
		Private _CobrarJurosProRataPrimeiroMes_ppr_W As AggregateParameter = Nothing
		Private _CapDescontoCondicional_ppr_W As AggregateParameter = Nothing
		Private _ValDescontoCondicional_ppr_W As AggregateParameter = Nothing
		Private _ValDescontoCondicionalConf_ppr_W As AggregateParameter = Nothing
		Private _NumMdrPreferencial_ppr_W As AggregateParameter = Nothing

		''' <summary>
		''' Holds the entity passed to the constructor. It is the only state the constructor sets.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Backing field for TearOff. It is Nothing until that property is first read, then holds
		''' the single instance shared by all the cached column properties.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
			
    End Class	

#End Region	

End Class
