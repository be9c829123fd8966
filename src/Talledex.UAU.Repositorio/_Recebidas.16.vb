' Gives the nested AggregateClause of _Recebidas one AggregateParameter per column, taken from the
' TearOff member of the same name and held in a field kept for that column. A read goes from the
' caller into the getter. The getter tests its field, reaches TearOff only while that field is
' still Nothing, stores the result and returns the field. These fields are the only state the
' getters change, and each getter touches just its own field, so no call order between properties
' is needed. _Recebidas is MustInherit and can only be instantiated through a derived class, and
' both classes are partial, so these members join the other declarations of the same classes when
' compiled.
Imports Talledex.UAU.DAL
Imports Microsoft.VisualBasic

Partial Public MustInherit Class _Recebidas
	Inherits SqlClientEntity

#Region " Aggregate Clause "
	Partial Public Class AggregateClause
	
		#Region "NumParcGer_Rec"

		''' <summary>
		''' Every property in this class follows one pattern. The first read takes the matching
		''' member of TearOff and stores it in a private field. Each later read on the same
		''' AggregateClause returns that stored object. AggregateParameter is tested with Is Nothing
		''' and is not declared nullable, so it is a reference type. All callers therefore share one
		''' parameter object per column, and a setting made through one read is visible through
		''' every later read.
		''' </summary>
		Public ReadOnly Property NumParcGer_Rec() As AggregateParameter
			Get
				' The field is Nothing until the first read, so this branch runs once in the
				' normal case. If TearOff.NumParcGer_Rec itself yields Nothing, the field stays
				' Nothing. The branch then runs again on every read, and Nothing is returned to
				' the caller.
				If _NumParcGer_Rec_W Is Nothing Then
					' TearOff is consulted only while the field is still empty. After the first
					' read, anything TearOff.NumParcGer_Rec would return on a later call is never
					' seen through this property.
					_NumParcGer_Rec_W = TearOff.NumParcGer_Rec
				End If
				' The stored field is returned instead of reading TearOff again, which keeps
				' object identity stable. Comparing two reads of this property with Is gives True
				' once the field has been set.
				Return _NumParcGer_Rec_W
			End Get
		End Property

		#End Region

		#Region "NumReceb_Rec"

		''' <summary>
		''' Same lazy pattern as NumParcGer_Rec. In each block the field and the TearOff member must
		''' both carry this property's own name. A block copied from another column and left
		''' half-renamed would still compile, but it would quietly return or overwrite the other
		''' column's parameter.
		''' </summary>
		Public ReadOnly Property NumReceb_Rec() As AggregateParameter
			Get
				' An exception thrown inside TearOff.NumReceb_Rec stops the assignment below from
				' running. The field then keeps Nothing, and the next read calls TearOff again
				' instead of keeping a failed result.
				If _NumReceb_Rec_W Is Nothing Then
					_NumReceb_Rec_W = TearOff.NumReceb_Rec
				End If
				' Worked trace: the first read finds Nothing, stores the object TearOff yields
				' (call it P) and returns P. The second read skips the If body and returns P
				' without calling TearOff.
				Return _NumReceb_Rec_W
			End Get
		End Property

		#End Region

		#Region "Data_Rec"

		''' <summary>
		''' Each property checks and fills only its own field. Reading one column's parameter never
		''' creates or resets another's, so reading them in any order gives the same result.
		''' </summary>
		Public ReadOnly Property Data_Rec() As AggregateParameter
			Get
				' Is Nothing compares the reference itself, so no Equals override or = operator
				' declared on AggregateParameter has any say in whether this cache counts as
				' filled.
				If _Data_Rec_W Is Nothing Then
					_Data_Rec_W = TearOff.Data_Rec
				End If
				' The freshly filled path and the cached path both leave through this one Return,
				' so both hand back the same field and cannot diverge.
				Return _Data_Rec_W
			End Get
		End Property

		#End Region

		#Region "PorcentVl_Rec"

		''' <summary>
		''' The property has a Get only, so no caller can put a different parameter in place of the
		''' one PorcentVl_Rec stores; callers can only work with the object it returns.
		''' </summary>
		Public ReadOnly Property PorcentVl_Rec() As AggregateParameter
			Get
				' Without this test every read would run TearOff.PorcentVl_Rec and overwrite the
				' stored field on each call.
				If _PorcentVl_Rec_W Is Nothing Then
					_PorcentVl_Rec_W = TearOff.PorcentVl_Rec
				End If
				' Worked trace: if TearOff yields Nothing on the first two reads and an object Q
				' on the third, reads one and two return Nothing. Read three stores and returns Q,
				' and every later read returns Q without consulting TearOff.
				Return _PorcentVl_Rec_W
			End Get
		End Property

		#End Region

		#Region "Valor_Rec"

		''' <summary>
		''' The empty parentheses mean the property takes no arguments. Visual Basic accepts both
		''' Valor_Rec and Valor_Rec() at a call site, and both run this same getter.
		''' </summary>
		Public ReadOnly Property Valor_Rec() As AggregateParameter
			Get
				If _Valor_Rec_W Is Nothing Then
					_Valor_Rec_W = TearOff.Valor_Rec
				End If
				Return _Valor_Rec_W
			End Get
		End Property

		#End Region

		#Region "ValorConf_Rec"

		''' <summary>
		''' Evaluating ValorConf_Rec in a debugger watch or tooltip runs this getter, so merely
		''' inspecting it can fill the field and call TearOff earlier than the program itself would.
		''' </summary>
		Public ReadOnly Property ValorConf_Rec() As AggregateParameter
			Get
				' The field is written only inside this If, which runs only while the field is
				' Nothing. Once the field holds an object, this getter never replaces it; only
				' some other assignment to the field could.
				If _ValorConf_Rec_W Is Nothing Then
					_ValorConf_Rec_W = TearOff.ValorConf_Rec
				End If
				Return _ValorConf_Rec_W
			End Get
		End Property

		#End Region

		#Region "VlCorrecao_Rec"

		Public ReadOnly Property VlCorrecao_Rec() As AggregateParameter
			Get
				' When the field is already set, control skips the assignment and falls straight
				' through to the Return, which is why no Else branch is needed.
				If _VlCorrecao_Rec_W Is Nothing Then
					_VlCorrecao_Rec_W = TearOff.VlCorrecao_Rec
				End If
				Return _VlCorrecao_Rec_W
			End Get
		End Property

		#End Region

		#Region "VlCorrecaoConf_Rec"

		Public ReadOnly Property VlCorrecaoConf_Rec() As AggregateParameter
			Get
				If _VlCorrecaoConf_Rec_W Is Nothing Then
					_VlCorrecaoConf_Rec_W = TearOff.VlCorrecaoConf_Rec
				End If
				Return _VlCorrecaoConf_Rec_W
			End Get
		End Property

		#End Region

		#Region "VlMulta_Rec"

		''' <summary>
		''' Whatever TearOff.VlMulta_Rec yields is passed on without checks or wrapping, so any
		''' initial settings on that parameter come from TearOff, not from this getter.
		''' </summary>
		Public ReadOnly Property VlMulta_Rec() As AggregateParameter
			Get
				If _VlMulta_Rec_W Is Nothing Then
					_VlMulta_Rec_W = TearOff.VlMulta_Rec
				End If
				Return _VlMulta_Rec_W
			End Get
		End Property

		#End Region

		#Region "VlMultaConf_Rec"

		''' <summary>
		''' A caller that uses the result without testing it for Nothing gets a
		''' NullReferenceException on any read where TearOff.VlMultaConf_Rec has so far yielded only
		''' Nothing.
		''' </summary>
		Public ReadOnly Property VlMultaConf_Rec() As AggregateParameter
			Get
				If _VlMultaConf_Rec_W Is Nothing Then
					_VlMultaConf_Rec_W = TearOff.VlMultaConf_Rec
				End If
				Return _VlMultaConf_Rec_W
			End Get
		End Property

		#End Region

		#Region "VlJurosParc_Rec"

		Public ReadOnly Property VlJurosParc_Rec() As AggregateParameter
			Get
				' A cached read costs one reference comparison and a return. Reading
				' VlJurosParc_Rec repeatedly, for example inside a loop, calls TearOff only until
				' the first non-Nothing result is stored.
				If _VlJurosParc_Rec_W Is Nothing Then
					_VlJurosParc_Rec_W = TearOff.VlJurosParc_Rec
				End If
				Return _VlJurosParc_Rec_W
			End Get
		End Property

		#End Region

		#Region "VlJurosParcConf_Rec"

		Public ReadOnly Property VlJurosParcConf_Rec() As AggregateParameter
			Get
				If _VlJurosParcConf_Rec_W Is Nothing Then
					_VlJurosParcConf_Rec_W = TearOff.VlJurosParcConf_Rec
				End If
				Return _VlJurosParcConf_Rec_W
			End Get
		End Property

		#End Region

		#Region "VlJuros_Rec"

		''' <summary>
		''' The #Region lines around each property only group code in the editor; removing or
		''' renaming them changes nothing about how this getter compiles or runs.
		''' </summary>
		Public ReadOnly Property VlJuros_Rec() As AggregateParameter
			Get
				If _VlJuros_Rec_W Is Nothing Then
					_VlJuros_Rec_W = TearOff.VlJuros_Rec
				End If
				Return _VlJuros_Rec_W
			End Get
		End Property

		#End Region

		#Region "VlJurosConf_Rec"

		Public ReadOnly Property VlJurosConf_Rec() As AggregateParameter
			Get
				If _VlJurosConf_Rec_W Is Nothing Then
					_VlJurosConf_Rec_W = TearOff.VlJurosConf_Rec
				End If
				Return _VlJurosConf_Rec_W
			End Get
		End Property

		#End Region

		#Region "VlDesconto_Rec"

		Public ReadOnly Property VlDesconto_Rec() As AggregateParameter
			Get
				' The field tested here, the field written here and the field returned below must
				' be one and the same. If they differed, the object stored would not be the one
				' checked or returned, and reads would no longer share one cached object.
				If _VlDesconto_Rec_W Is Nothing Then
					_VlDesconto_Rec_W = TearOff.VlDesconto_Rec
				End If
				Return _VlDesconto_Rec_W
			End Get
		End Property

		#End Region

		#Region "VlDescontoConf_Rec"

		Public ReadOnly Property VlDescontoConf_Rec() As AggregateParameter
			Get
				If _VlDescontoConf_Rec_W Is Nothing Then
					_VlDescontoConf_Rec_W = TearOff.VlDescontoConf_Rec
				End If
				Return _VlDescontoConf_Rec_W
			End Get
		End Property

		#End Region

		#Region "VlAcresConf_Rec"

		''' <summary>
		''' VlAcresConf_Rec is listed before VlAcres_Rec, the reverse of the other value pairs.
		''' Because each property is created independently on its own first read, the order of
		''' declaration has no effect on behaviour.
		''' </summary>
		Public ReadOnly Property VlAcresConf_Rec() As AggregateParameter
			Get
				If _VlAcresConf_Rec_W Is Nothing Then
					_VlAcresConf_Rec_W = TearOff.VlAcresConf_Rec
				End If
				Return _VlAcresConf_Rec_W
			End Get
		End Property

		#End Region

		#Region "VlAcres_Rec"

		Public ReadOnly Property VlAcres_Rec() As AggregateParameter
			Get
				If _VlAcres_Rec_W Is Nothing Then
					_VlAcres_Rec_W = TearOff.VlAcres_Rec
				End If
				Return _VlAcres_Rec_W
			End Get
		End Property

		#End Region

		#Region "Status_Rec"

		''' <summary>
		''' Status_Rec returns the same AggregateParameter type as the columns above, and the getter
		''' has no branch that depends on what the column contains.
		''' </summary>
		Public ReadOnly Property Status_Rec() As AggregateParameter
			Get
				If _Status_Rec_W Is Nothing Then
					_Status_Rec_W = TearOff.Status_Rec
				End If
				Return _Status_Rec_W
			End Get
		End Property

		#End Region

		#Region "User_Rec"

		Public ReadOnly Property User_Rec() As AggregateParameter
			Get
				If _User_Rec_W Is Nothing Then
					' The only call this getter makes is to TearOff.User_Rec, and it is made only
					' while the field is empty. A costly TearOff member is therefore paid for only
					' until the first non-Nothing result is stored.
					_User_Rec_W = TearOff.User_Rec
				End If
				Return _User_Rec_W
			End Get
		End Property

		#End Region

		#Region "UserDesc_Rec"

		Public ReadOnly Property UserDesc_Rec() As AggregateParameter
			Get
				If _UserDesc_Rec_W Is Nothing Then
					_UserDesc_Rec_W = TearOff.UserDesc_Rec
				End If
				Return _UserDesc_Rec_W
			End Get
		End Property

		#End Region

		#Region "OrigParc_Rec"

		Public ReadOnly Property OrigParc_Rec() As AggregateParameter
			Get
				If _OrigParc_Rec_W Is Nothing Then
					_OrigParc_Rec_W = TearOff.OrigParc_Rec
				End If
				Return _OrigParc_Rec_W
			End Get
		End Property

		#End Region

		#Region "DataVenci_Rec"

		Public ReadOnly Property DataVenci_Rec() As AggregateParameter
			Get
				If _DataVenci_Rec_W Is Nothing Then
					' Worked trace: reading DataVenci_Rec three times in a row, with TearOff
					' yielding an object on the first call, makes one TearOff call and returns
					' that same object all three times.
					_DataVenci_Rec_W = TearOff.DataVenci_Rec
				End If
				Return _DataVenci_Rec_W
			End Get
		End Property

		#End Region

		#Region "Cliente_Rec"

		Public ReadOnly Property Cliente_Rec() As AggregateParameter
			Get
				If _Cliente_Rec_W Is Nothing Then
					_Cliente_Rec_W = TearOff.Cliente_Rec
				End If
				Return _Cliente_Rec_W
			End Get
		End Property

		#End Region

		#Region "EParte_Rec"

		Public ReadOnly Property EParte_Rec() As AggregateParameter
			Get
				If _EParte_Rec_W Is Nothing Then
					_EParte_Rec_W = TearOff.EParte_Rec
				End If
				Return _EParte_Rec_W
			End Get
		End Property

		#End Region

		#Region "JurosParc_Rec"

		Public ReadOnly Property JurosParc_Rec() As AggregateParameter
			Get
				If _JurosParc_Rec_W Is Nothing Then
					' If TearOff.JurosParc_Rec in turn read this property, the field would still
					' be Nothing during that inner read. The inner read would then call
					' TearOff.JurosParc_Rec again before either store happened.
					_JurosParc_Rec_W = TearOff.JurosParc_Rec
				End If
				Return _JurosParc_Rec_W
			End Get
		End Property

		#End Region

		#Region "ComoParc_Rec"

		Public ReadOnly Property ComoParc_Rec() As AggregateParameter
			Get
				If _ComoParc_Rec_W Is Nothing Then
					_ComoParc_Rec_W = TearOff.ComoParc_Rec
				End If
				Return _ComoParc_Rec_W
			End Get
		End Property

		#End Region

		#Region "IdxReaj_Rec"

		Public ReadOnly Property IdxReaj_Rec() As AggregateParameter
			Get
				' No conversion or copy step sits between the TearOff result and the declared
				' return type; the object stored in the field is exactly the one returned.
				If _IdxReaj_Rec_W Is Nothing Then
					_IdxReaj_Rec_W = TearOff.IdxReaj_Rec
				End If
				Return _IdxReaj_Rec_W
			End Get
		End Property

		#End Region

		#Region "AmortParc_Rec"

		Public ReadOnly Property AmortParc_Rec() As AggregateParameter
			Get
				If _AmortParc_Rec_W Is Nothing Then
					_AmortParc_Rec_W = TearOff.AmortParc_Rec
				End If
				Return _AmortParc_Rec_W
			End Get
		End Property

		#End Region

		#Region "BegEndParc_Rec"

		Public ReadOnly Property BegEndParc_Rec() As AggregateParameter
			Get
				If _BegEndParc_Rec_W Is Nothing Then
					' To make this getter fetch BegEndParc_Rec from TearOff again, the field must
					' first be set back to Nothing, because this line is reached only while the
					' field is empty.
					_BegEndParc_Rec_W = TearOff.BegEndParc_Rec
				End If
				Return _BegEndParc_Rec_W
			End Get
		End Property

		#End Region

		#Region "DtIdxParc_Rec"

		Public ReadOnly Property DtIdxParc_Rec() As AggregateParameter
			Get
				If _DtIdxParc_Rec_W Is Nothing Then
					_DtIdxParc_Rec_W = TearOff.DtIdxParc_Rec
				End If
				Return _DtIdxParc_Rec_W
			End Get
		End Property

		#End Region

		#Region "DtJurParc_Rec"

		Public ReadOnly Property DtJurParc_Rec() As AggregateParameter
			Get
				If _DtJurParc_Rec_W Is Nothing Then
					_DtJurParc_Rec_W = TearOff.DtJurParc_Rec
				End If
				Return _DtJurParc_Rec_W
			End Get
		End Property

		#End Region

		#Region "Cap_Rec"

		Public ReadOnly Property Cap_Rec() As AggregateParameter
			Get
				If _Cap_Rec_W Is Nothing Then
					_Cap_Rec_W = TearOff.Cap_Rec
				End If
				Return _Cap_Rec_W
			End Get
		End Property

		#End Region

		#Region "TotParc_Rec"

		Public ReadOnly Property TotParc_Rec() As AggregateParameter
			Get
				If _TotParc_Rec_W Is Nothing Then
					_TotParc_Rec_W = TearOff.TotParc_Rec
				End If
				Return _TotParc_Rec_W
			End Get
		End Property

		#End Region

		#Region "DtParc_Rec"

		Public ReadOnly Property DtParc_Rec() As AggregateParameter
			Get
				If _DtParc_Rec_W Is Nothing Then
					_DtParc_Rec_W = TearOff.DtParc_Rec
				End If
				Return _DtParc_Rec_W
			End Get
		End Property

		#End Region

		#Region "ValorResiduo_Rec"

		Public ReadOnly Property ValorResiduo_Rec() As AggregateParameter
			Get
				If _ValorResiduo_Rec_W Is Nothing Then
					_ValorResiduo_Rec_W = TearOff.ValorResiduo_Rec
				End If
				Return _ValorResiduo_Rec_W
			End Get
		End Property

		#End Region

		#Region "GrupoIdx_Rec"

		Public ReadOnly Property GrupoIdx_Rec() As AggregateParameter
			Get
				If _GrupoIdx_Rec_W Is Nothing Then
					_GrupoIdx_Rec_W = TearOff.GrupoIdx_Rec
				End If
				Return _GrupoIdx_Rec_W
			End Get
		End Property

		#End Region

		#Region "GrupoParc_Rec"

		Public ReadOnly Property GrupoParc_Rec() As AggregateParameter
			Get
				If _GrupoParc_Rec_W Is Nothing Then
					' The property is Public on a Public nested class, so any code holding an
					' AggregateClause can read GrupoParc_Rec and receive the stored parameter.
					_GrupoParc_Rec_W = TearOff.GrupoParc_Rec
				End If
				Return _GrupoParc_Rec_W
			End Get
		End Property

		#End Region

		#Region "DtCalReaj_Rec"

		Public ReadOnly Property DtCalReaj_Rec() As AggregateParameter
			Get
				If _DtCalReaj_Rec_W Is Nothing Then
					_DtCalReaj_Rec_W = TearOff.DtCalReaj_Rec
				End If
				Return _DtCalReaj_Rec_W
			End Get
		End Property

		#End Region

		#Region "VlrDescAdiant_Rec"

		Public ReadOnly Property VlrDescAdiant_Rec() As AggregateParameter
			Get
				If _VlrDescAdiant_Rec_W Is Nothing Then
					' Worked trace: if the first read throws inside TearOff.VlrDescAdiant_Rec and
					' the second succeeds with P, only the second read stores P, and every read
					' after it returns P.
					_VlrDescAdiant_Rec_W = TearOff.VlrDescAdiant_Rec
				End If
				Return _VlrDescAdiant_Rec_W
			End Get
		End Property

		#End Region

		#Region "VlCorrecaoAtrConf_Rec"

		Public ReadOnly Property VlCorrecaoAtrConf_Rec() As AggregateParameter
			Get
				If _VlCorrecaoAtrConf_Rec_W Is Nothing Then
					_VlCorrecaoAtrConf_Rec_W = TearOff.VlCorrecaoAtrConf_Rec
				End If
				Return _VlCorrecaoAtrConf_Rec_W
			End Get
		End Property

		#End Region

		#Region "VlCorrecaoAtr_Rec"

		Public ReadOnly Property VlCorrecaoAtr_Rec() As AggregateParameter
			Get
				If _VlCorrecaoAtr_Rec_W Is Nothing Then
					' A single read evaluates TearOff.VlCorrecaoAtr_Rec at most once, since the
					' member appears only on this line and this line runs at most once per read.
					_VlCorrecaoAtr_Rec_W = TearOff.VlCorrecaoAtr_Rec
				End If
				Return _VlCorrecaoAtr_Rec_W
			End Get
		End Property

		#End Region

		#Region "CapCorrecaoAtr_Rec"

		Public ReadOnly Property CapCorrecaoAtr_Rec() As AggregateParameter
			Get
				If _CapCorrecaoAtr_Rec_W Is Nothing Then
					_CapCorrecaoAtr_Rec_W = TearOff.CapCorrecaoAtr_Rec
				End If
				Return _CapCorrecaoAtr_Rec_W
			End Get
		End Property

		#End Region

		#Region "CapJuros_Rec"

		Public ReadOnly Property CapJuros_Rec() As AggregateParameter
			Get
				If _CapJuros_Rec_W Is Nothing Then
					_CapJuros_Rec_W = TearOff.CapJuros_Rec
				End If
				Return _CapJuros_Rec_W
			End Get
		End Property

		#End Region

		#Region "CapCorrecao_Rec"

		Public ReadOnly Property CapCorrecao_Rec() As AggregateParameter
			Get
				If _CapCorrecao_Rec_W Is Nothing Then
					_CapCorrecao_Rec_W = TearOff.CapCorrecao_Rec
				End If
				Return _CapCorrecao_Rec_W
			End Get
		End Property

		#End Region

		#Region "CapMulta_Rec"

		Public ReadOnly Property CapMulta_Rec() As AggregateParameter
			Get
				If _CapMulta_Rec_W Is Nothing Then
					_CapMulta_Rec_W = TearOff.CapMulta_Rec
				End If
				Return _CapMulta_Rec_W
			End Get
		End Property

		#End Region

		#Region "CapJurosAtr_Rec"

		Public ReadOnly Property CapJurosAtr_Rec() As AggregateParameter
			Get
				If _CapJurosAtr_Rec_W Is Nothing Then
					_CapJurosAtr_Rec_W = TearOff.CapJurosAtr_Rec
				End If
				Return _CapJurosAtr_Rec_W
			End Get
		End Property

		#End Region

		#Region "CapAcrescimo_Rec"

		Public ReadOnly Property CapAcrescimo_Rec() As AggregateParameter
			Get
				If _CapAcrescimo_Rec_W Is Nothing Then
					_CapAcrescimo_Rec_W = TearOff.CapAcrescimo_Rec
				End If
				Return _CapAcrescimo_Rec_W
			End Get
		End Property

		#End Region

		#Region "CapDesconto_Rec"

		Public ReadOnly Property CapDesconto_Rec() As AggregateParameter
			Get
				If _CapDesconto_Rec_W Is Nothing Then
					_CapDesconto_Rec_W = TearOff.CapDesconto_Rec
				End If
				Return _CapDesconto_Rec_W
			End Get
		End Property

		#End Region

		#Region "Anexos_Rec"

		Public ReadOnly Property Anexos_Rec() As AggregateParameter
			Get
				If _Anexos_Rec_W Is Nothing Then
					_Anexos_Rec_W = TearOff.Anexos_Rec
				End If
				Return _Anexos_Rec_W
			End Get
		End Property

		#End Region

		#Region "CapDescontoAntec_Rec"

		Public ReadOnly Property CapDescontoAntec_Rec() As AggregateParameter
			Get
				If _CapDescontoAntec_Rec_W Is Nothing Then
					_CapDescontoAntec_Rec_W = TearOff.CapDescontoAntec_Rec
				End If
				Return _CapDescontoAntec_Rec_W
			End Get
		End Property

		#End Region

		#Region "VlJurosParcEmb_Rec"

		Public ReadOnly Property VlJurosParcEmb_Rec() As AggregateParameter
			Get
				If _VlJurosParcEmb_Rec_W Is Nothing Then
					_VlJurosParcEmb_Rec_W = TearOff.VlJurosParcEmb_Rec
				End If
				Return _VlJurosParcEmb_Rec_W
			End Get
		End Property

		#End Region

		#Region "VlJurosParcEmbConf_Rec"

		Public ReadOnly Property VlJurosParcEmbConf_Rec() As AggregateParameter
			Get
				If _VlJurosParcEmbConf_Rec_W Is Nothing Then
					_VlJurosParcEmbConf_Rec_W = TearOff.VlJurosParcEmbConf_Rec
				End If
				Return _VlJurosParcEmbConf_Rec_W
			End Get
		End Property

		#End Region

		#Region "VlCorrecaoEmb_Rec"

		Public ReadOnly Property VlCorrecaoEmb_Rec() As AggregateParameter
			Get
				If _VlCorrecaoEmb_Rec_W Is Nothing Then
					_VlCorrecaoEmb_Rec_W = TearOff.VlCorrecaoEmb_Rec
				End If
				Return _VlCorrecaoEmb_Rec_W
			End Get
		End Property

		#End Region

		#Region "VlCorrecaoEmbConf_Rec"

		Public ReadOnly Property VlCorrecaoEmbConf_Rec() As AggregateParameter
			Get
				If _VlCorrecaoEmbConf_Rec_W Is Nothing Then
					_VlCorrecaoEmbConf_Rec_W = TearOff.VlCorrecaoEmbConf_Rec
				End If
				Return _VlCorrecaoEmbConf_Rec_W
			End Get
		End Property

		#End Region

		#Region "CapTaxaBol_Rec"

		Public ReadOnly Property CapTaxaBol_Rec() As AggregateParameter
			Get
				If _CapTaxaBol_Rec_W Is Nothing Then
					_CapTaxaBol_Rec_W = TearOff.CapTaxaBol_Rec
				End If
				Return _CapTaxaBol_Rec_W
			End Get
		End Property

		#End Region

		#Region "VlTaxaBol_Rec"

		Public ReadOnly Property VlTaxaBol_Rec() As AggregateParameter
			Get
				If _VlTaxaBol_Rec_W Is Nothing Then
					_VlTaxaBol_Rec_W = TearOff.VlTaxaBol_Rec
				End If
				Return _VlTaxaBol_Rec_W
			End Get
		End Property

		#End Region

		#Region "VlTaxaBolConf_Rec"

		Public ReadOnly Property VlTaxaBolConf_Rec() As AggregateParameter
			Get
				If _VlTaxaBolConf_Rec_W Is Nothing Then
					_VlTaxaBolConf_Rec_W = TearOff.VlTaxaBolConf_Rec
				End If
				Return _VlTaxaBolConf_Rec_W
			End Get
		End Property

		#End Region

		#Region "NumCtp_Rec"

		Public ReadOnly Property NumCtp_Rec() As AggregateParameter
			Get
				If _NumCtp_Rec_W Is Nothing Then
					_NumCtp_Rec_W = TearOff.NumCtp_Rec
				End If
				Return _NumCtp_Rec_W
			End Get
		End Property

		#End Region

		#Region "OrigemCusta_Rec"

		Public ReadOnly Property OrigemCusta_Rec() As AggregateParameter
			Get
				If _OrigemCusta_Rec_W Is Nothing Then
					_OrigemCusta_Rec_W = TearOff.OrigemCusta_Rec
				End If
				Return _OrigemCusta_Rec_W
			End Get
		End Property

		#End Region

		#Region "CobrarMulta_rec"

		''' <summary>
		''' From here on several names end in a lowercase rec. Visual Basic compares identifiers
		''' without regard to case, so _CobrarMulta_rec_W and TearOff.CobrarMulta_rec bind the same
		''' way whichever casing is used. Two members that differ only in the case of this suffix
		''' cannot coexist in one class.
		''' </summary>
		Public ReadOnly Property CobrarMulta_rec() As AggregateParameter
			Get
				If _CobrarMulta_rec_W Is Nothing Then
					_CobrarMulta_rec_W = TearOff.CobrarMulta_rec
				End If
				Return _CobrarMulta_rec_W
			End Get
		End Property

		#End Region

		#Region "CobrarJurosAtr_rec"

		Public ReadOnly Property CobrarJurosAtr_rec() As AggregateParameter
			Get
				If _CobrarJurosAtr_rec_W Is Nothing Then
					_CobrarJurosAtr_rec_W = TearOff.CobrarJurosAtr_rec
				End If
				' The store happens before this Return, so a second read started while the caller
				' is still handling the first result already finds the field filled and skips
				' TearOff.
				Return _CobrarJurosAtr_rec_W
			End Get
		End Property

		#End Region

		#Region "CobrarTxAdm_rec"

		Public ReadOnly Property CobrarTxAdm_rec() As AggregateParameter
			Get
				If _CobrarTxAdm_rec_W Is Nothing Then
					_CobrarTxAdm_rec_W = TearOff.CobrarTxAdm_rec
				End If
				Return _CobrarTxAdm_rec_W
			End Get
		End Property

		#End Region

		#Region "CobrarImposto_rec"

		Public ReadOnly Property CobrarImposto_rec() As AggregateParameter
			Get
				If _CobrarImposto_rec_W Is Nothing Then
					_CobrarImposto_rec_W = TearOff.CobrarImposto_rec
				End If
				Return _CobrarImposto_rec_W
			End Get
		End Property

		#End Region

		#Region "CobrarCorrecao_rec"

		Public ReadOnly Property CobrarCorrecao_rec() As AggregateParameter
			Get
				If _CobrarCorrecao_rec_W Is Nothing Then
					_CobrarCorrecao_rec_W = TearOff.CobrarCorrecao_rec
				End If
				Return _CobrarCorrecao_rec_W
			End Get
		End Property

		#End Region

		#Region "CobrarCPMF_rec"

		Public ReadOnly Property CobrarCPMF_rec() As AggregateParameter
			Get
				If _CobrarCPMF_rec_W Is Nothing Then
					_CobrarCPMF_rec_W = TearOff.CobrarCPMF_rec
				End If
				Return _CobrarCPMF_rec_W
			End Get
		End Property

		#End Region

		#Region "RepassarLocador_rec"

		Public ReadOnly Property RepassarLocador_rec() As AggregateParameter
			Get
				If _RepassarLocador_rec_W Is Nothing Then
					_RepassarLocador_rec_W = TearOff.RepassarLocador_rec
				End If
				Return _RepassarLocador_rec_W
			End Get
		End Property

		#End Region

		#Region "ValDescontoCusta_rec"

		Public ReadOnly Property ValDescontoCusta_rec() As AggregateParameter
			Get
				If _ValDescontoCusta_rec_W Is Nothing Then
					_ValDescontoCusta_rec_W = TearOff.ValDescontoCusta_rec
				End If
				Return _ValDescontoCusta_rec_W
			End Get
		End Property

		#End Region

		#Region "ValDescontoCustaConf_rec"

		Public ReadOnly Property ValDescontoCustaConf_rec() As AggregateParameter
			Get
				If _ValDescontoCustaConf_rec_W Is Nothing Then
					_ValDescontoCustaConf_rec_W = TearOff.ValDescontoCustaConf_rec
				End If
				Return _ValDescontoCustaConf_rec_W
			End Get
		End Property

		#End Region

		#Region "CapDescontoCusta_rec"

		Public ReadOnly Property CapDescontoCusta_rec() As AggregateParameter
			Get
				If _CapDescontoCusta_rec_W Is Nothing Then
					_CapDescontoCusta_rec_W = TearOff.CapDescontoCusta_rec
				End If
				Return _CapDescontoCusta_rec_W
			End Get
		End Property

		#End Region

		#Region "ValDescontoImposto_rec"

		Public ReadOnly Property ValDescontoImposto_rec() As AggregateParameter
			Get
				If _ValDescontoImposto_rec_W Is Nothing Then
					_ValDescontoImposto_rec_W = TearOff.ValDescontoImposto_rec
				End If
				Return _ValDescontoImposto_rec_W
			End Get
		End Property

		#End Region

		#Region "ValDescontoImpostoConf_rec"

		Public ReadOnly Property ValDescontoImpostoConf_rec() As AggregateParameter
			Get
				If _ValDescontoImpostoConf_rec_W Is Nothing Then
					_ValDescontoImpostoConf_rec_W = TearOff.ValDescontoImpostoConf_rec
				End If
				Return _ValDescontoImpostoConf_rec_W
			End Get
		End Property

		#End Region

		#Region "TotParcGrupo_rec"

		''' <summary>
		''' TotParcGrupo_rec sits apart from TotParc_Rec and GrupoParc_Rec and has its own field and
		''' TearOff member. Reading it does not create either of those parameters, and they do not
		''' create it.
		''' </summary>
		Public ReadOnly Property TotParcGrupo_rec() As AggregateParameter
			Get
				If _TotParcGrupo_rec_W Is Nothing Then
					_TotParcGrupo_rec_W = TearOff.TotParcGrupo_rec
				End If
				Return _TotParcGrupo_rec_W
			End Get
		End Property

		#End Region

		#Region "DataCad_Rec"

		Public ReadOnly Property DataCad_Rec() As AggregateParameter
			Get
				If _DataCad_Rec_W Is Nothing Then
					_DataCad_Rec_W = TearOff.DataCad_Rec
				End If
				Return _DataCad_Rec_W
			End Get
		End Property

		#End Region

		#Region "DtJurosComJuros_Rec"

		Public ReadOnly Property DtJurosComJuros_Rec() As AggregateParameter
			Get
				If _DtJurosComJuros_Rec_W Is Nothing Then
					_DtJurosComJuros_Rec_W = TearOff.DtJurosComJuros_Rec
				End If
				Return _DtJurosComJuros_Rec_W
			End Get
		End Property

		#End Region

		#Region "Obs_rec"

		Public ReadOnly Property Obs_rec() As AggregateParameter
			Get
				' Nothing here inspects the parameter's contents; the getter only checks whether
				' its field refers to an object.
				If _Obs_rec_W Is Nothing Then
					_Obs_rec_W = TearOff.Obs_rec
				End If
				Return _Obs_rec_W
			End Get
		End Property

		#End Region

		#Region "DataIniPeriodoAluguel_rec"

		''' <summary>
		''' The same pattern applies to this longer name. The field, the TearOff member and the
		''' property must spell the name the same way, apart from letter case, or the block will not
		''' compile.
		''' </summary>
		Public ReadOnly Property DataIniPeriodoAluguel_rec() As AggregateParameter
			Get
				If _DataIniPeriodoAluguel_rec_W Is Nothing Then
					_DataIniPeriodoAluguel_rec_W = TearOff.DataIniPeriodoAluguel_rec
				End If
				Return _DataIniPeriodoAluguel_rec_W
			End Get
		End Property

		#End Region

		#Region "CapRepasse_Rec"

		Public ReadOnly Property CapRepasse_Rec() As AggregateParameter
			Get
				If _CapRepasse_Rec_W Is Nothing Then
					_CapRepasse_Rec_W = TearOff.CapRepasse_Rec
				End If
				Return _CapRepasse_Rec_W
			End Get
		End Property

		#End Region

		#Region "NumeroBanco_rec"

		Public ReadOnly Property NumeroBanco_rec() As AggregateParameter
			Get
				If _NumeroBanco_rec_W Is Nothing Then
					_NumeroBanco_rec_W = TearOff.NumeroBanco_rec
				End If
				Return _NumeroBanco_rec_W
			End Get
		End Property

		#End Region

		#Region "ContaBanco_rec"

		Public ReadOnly Property ContaBanco_rec() As AggregateParameter
			Get
				If _ContaBanco_rec_W Is Nothing Then
					_ContaBanco_rec_W = TearOff.ContaBanco_rec
				End If
				Return _ContaBanco_rec_W
			End Get
		End Property

		#End Region

		#Region "NumPcb_rec"

		Public ReadOnly Property NumPcb_rec() As AggregateParameter
			Get
				If _NumPcb_rec_W Is Nothing Then
					_NumPcb_rec_W = TearOff.NumPcb_rec
				End If
				Return _NumPcb_rec_W
			End Get
		End Property

		#End Region

		#Region "DataSegJuros_rec"

		Public ReadOnly Property DataSegJuros_rec() As AggregateParameter
			Get
				If _DataSegJuros_rec_W Is Nothing Then
					_DataSegJuros_rec_W = TearOff.DataSegJuros_rec
				End If
				Return _DataSegJuros_rec_W
			End Get
		End Property

		#End Region

		#Region "PorcSegJuros_rec"

		Public ReadOnly Property PorcSegJuros_rec() As AggregateParameter
			Get
				If _PorcSegJuros_rec_W Is Nothing Then
					_PorcSegJuros_rec_W = TearOff.PorcSegJuros_rec
				End If
				Return _PorcSegJuros_rec_W
			End Get
		End Property

		#End Region

		#Region "CarenciaAtraso_rec"

		Public ReadOnly Property CarenciaAtraso_rec() As AggregateParameter
			Get
				If _CarenciaAtraso_rec_W Is Nothing Then
					_CarenciaAtraso_rec_W = TearOff.CarenciaAtraso_rec
				End If
				Return _CarenciaAtraso_rec_W
			End Get
		End Property

		#End Region

		#Region "CarenciaAtrasoCorrecao_rec"

		Public ReadOnly Property CarenciaAtrasoCorrecao_rec() As AggregateParameter
			Get
				If _CarenciaAtrasoCorrecao_rec_W Is Nothing Then
					' The field name is the property name with a leading underscore and a trailing
					' _W, the naming rule every block in this clause keeps for its field.
					_CarenciaAtrasoCorrecao_rec_W = TearOff.CarenciaAtrasoCorrecao_rec
				End If
				Return _CarenciaAtrasoCorrecao_rec_W
			End Get
		End Property

		#End Region

		#Region "CobrarJurosProRata_rec"

		Public ReadOnly Property CobrarJurosProRata_rec() As AggregateParameter
			Get
				If _CobrarJurosProRata_rec_W Is Nothing Then
					_CobrarJurosProRata_rec_W = TearOff.CobrarJurosProRata_rec
				End If
				Return _CobrarJurosProRata_rec_W
			End Get
		End Property

		#End Region

		#Region "TipoSeguro_rec"

		Public ReadOnly Property TipoSeguro_rec() As AggregateParameter
			Get
				If _TipoSeguro_rec_W Is Nothing Then
					' Is Nothing is True only for a missing reference, never for an object whose
					' own settings are empty. A parameter that carries no settings still counts as
					' cached.
					_TipoSeguro_rec_W = TearOff.TipoSeguro_rec
				End If
				Return _TipoSeguro_rec_W
			End Get
		End Property

		#End Region

		#Region "ValorPrincipalPrice_rec"

		Public ReadOnly Property ValorPrincipalPrice_rec() As AggregateParameter
			Get
				If _ValorPrincipalPrice_rec_W Is Nothing Then
					_ValorPrincipalPrice_rec_W = TearOff.ValorPrincipalPrice_rec
				End If
				Return _ValorPrincipalPrice_rec_W
			End Get
		End Property

		#End Region

		#Region "ValorJurosPrice_rec"

		Public ReadOnly Property ValorJurosPrice_rec() As AggregateParameter
			Get
				If _ValorJurosPrice_rec_W Is Nothing Then
					_ValorJurosPrice_rec_W = TearOff.ValorJurosPrice_rec
				End If
				Return _ValorJurosPrice_rec_W
			End Get
		End Property

		#End Region

		#Region "CobrarJurosProRataPrimeiroMes_rec"

		Public ReadOnly Property CobrarJurosProRataPrimeiroMes_rec() As AggregateParameter
			Get
				If _CobrarJurosProRataPrimeiroMes_rec_W Is Nothing Then
					_CobrarJurosProRataPrimeiroMes_rec_W = TearOff.CobrarJurosProRataPrimeiroMes_rec
				End If
				Return _CobrarJurosProRataPrimeiroMes_rec_W
			End Get
		End Property

		#End Region

		#Region "CapDescontoCondicional_rec"

		Public ReadOnly Property CapDescontoCondicional_rec() As AggregateParameter
			Get
				If _CapDescontoCondicional_rec_W Is Nothing Then
					' Worked trace: reading this property, then ValDescontoCondicional_rec, then
					' this property again calls TearOff twice in all, once per column. The third
					' read returns the object stored by the first.
					_CapDescontoCondicional_rec_W = TearOff.CapDescontoCondicional_rec
				End If
				Return _CapDescontoCondicional_rec_W
			End Get
		End Property

		#End Region

		#Region "ValDescontoCondicional_rec"

		Public ReadOnly Property ValDescontoCondicional_rec() As AggregateParameter
			Get
				If _ValDescontoCondicional_rec_W Is Nothing Then
					_ValDescontoCondicional_rec_W = TearOff.ValDescontoCondicional_rec
				End If
				Return _ValDescontoCondicional_rec_W
			End Get
		End Property

		#End Region

		#Region "ValDescontoCondicionalConf_rec"

		Public ReadOnly Property ValDescontoCondicionalConf_rec() As AggregateParameter
			Get
				If _ValDescontoCondicionalConf_rec_W Is Nothing Then
					_ValDescontoCondicionalConf_rec_W = TearOff.ValDescontoCondicionalConf_rec
				End If
				Return _ValDescontoCondicionalConf_rec_W
			End Get
		End Property

		#End Region

		#Region "NumMdrPreferencial_rec"

		''' <summary>
		''' Last property of the clause. A new column added below must follow the same three steps:
		''' test its own field for Nothing, fill it from its own TearOff member, and return the
		''' field. Otherwise its reads will not share one object like the other columns.
		''' </summary>
		Public ReadOnly Property NumMdrPreferencial_rec() As AggregateParameter
			Get
				' The If, the assignment and the Return must stay in this order. A store placed
				' after the Return would never run, since Return leaves the getter at once.
				If _NumMdrPreferencial_rec_W Is Nothing Then
					_NumMdrPreferencial_rec_W = TearOff.NumMdrPreferencial_rec
				End If
				' After the first non-Nothing result is stored, the If test and this Return are
				' the only lines of the getter that run on each call.
				Return _NumMdrPreferencial_rec_W
			End Get
		End Property

		#End Region


	End Class
	#End Region	

End Class
