' Supplies per-column query pieces for a sales record entity: filter conditions in
' TearOffWhereParameter and aggregate parameters in AggregateClause. Each where property builds a
' WhereParameter from a column name and the matching Parameters entry, then registers it on the
' owning entity's Query under its QuerySource before returning it. Reading a where property is
' therefore itself the act of adding a filter. AggregateClause keeps the entity it was built for
' and creates one TearOffAggregateParameter on demand. It asks the tear-off for a column's
' parameter only the first time that column's property is read, and caches the result in a field
' for that column. Where conditions pile up on the entity's shared Query, while aggregate
' parameters stay in the clause instance that cached them.
#Region "Imports"
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
#End Region

Partial Public MustInherit Class _Vendas
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

       Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Each read of this property adds a new condition to the query rather than returning
            ''' an existing one. Reading it twice filters the same column twice, so keep the
            ''' returned object when it must be changed after the first read.
            ''' </summary>
            Public ReadOnly Property PeriodoMesJuros_ven() As WhereParameter
                Get
                    ' The operand starts as Equal. Any other comparison has to be set on the
                    ' returned object.
                    Dim where As WhereParameter = New WhereParameter("PeriodoMesJuros_ven", Parameters.PeriodoMesJuros_ven, WhereParameter.Operand.Equal)
                    ' The condition is registered on the entity's query before the caller sees it.
                    ' It therefore takes part even if the returned value is discarded, and changes
                    ' made later go to the instance already in the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Returns the same instance that was just added, so that settings made by the
                    ' caller reach the registered condition.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like the property above, this appends a new condition on every read. The other
            ''' tear-off properties in this class follow the same pattern.
            ''' </summary>
            Public ReadOnly Property ValPrestServico_ven() As WhereParameter
                Get
                    ' The name string and the Parameters member both name ValPrestServico_ven, and
                    ' they must agree. A property that paired one column's name with another
                    ' column's Parameters entry would build a mismatched condition, and nothing
                    ' here would detect it.
                    Dim where As WhereParameter = New WhereParameter("ValPrestServico_ven", Parameters.ValPrestServico_ven, WhereParameter.Operand.Equal)
                    ' The entity is reached through the owning clause, so every tear-off property
                    ' of one clause writes to the same Query object, and all conditions it
                    ' registers build up there together.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: reading AnteciparCorrecaoProxPer_ven once to set a value and again to
            ''' change its operand leaves two registered conditions, each carrying only what was set
            ''' on it. Holding the first result in a local avoids the extra condition.
            ''' </summary>
            Public ReadOnly Property AnteciparCorrecaoProxPer_ven() As WhereParameter
                Get
                    ' Equal is the only operand supplied here, so a condition that is left
                    ' untouched compares the column for equality.
                    Dim where As WhereParameter = New WhereParameter("AnteciparCorrecaoProxPer_ven", Parameters.AnteciparCorrecaoProxPer_ven, WhereParameter.Operand.Equal)
                    ' The property does not look for an existing condition on this column before
                    ' adding one, so duplicates are never merged at this point.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RET_ven() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("RET_ven", Parameters.RET_ven, WhereParameter.Operand.Equal)
                    ' If _clause, its _entity or that entity's Query is Nothing, this member
                    ' access throws NullReferenceException. The WhereParameter built on the
                    ' previous line is then dropped and the query stays unchanged.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter keeps no state of its own. It behaves the same on every read and from
            ''' every TearOffWhereParameter instance that shares a clause.
            ''' </summary>
            Public ReadOnly Property NumRet_ven() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumRet_ven", Parameters.NumRet_ven, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Parameters.NumCsf_ven is evaluated on each call rather than captured once, so
            ''' whatever it yields at that moment goes into the new condition.
            ''' </summary>
            Public ReadOnly Property NumCsf_ven() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCsf_ven", Parameters.NumCsf_ven, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' To add a where column, copy this block and change both the name string and the
            ''' Parameters member. Changing only one of them gives the mismatch described for
            ''' ValPrestServico_ven.
            ''' </summary>
            Public ReadOnly Property UtilizarDescUltimaParc_ven() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UtilizarDescUltimaParc_ven", Parameters.UtilizarDescUltimaParc_ven, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class

    End Class
#End Region

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class AggregateClause

		''' <summary>
		''' The entity is stored without a check for Nothing.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' None of the column properties below reads _entity. The tear-off is handed the clause
			' itself, not this entity.
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The tear-off is built on first use and then kept. Every aggregate property below goes
		''' through this one instance.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' The test and the assignment are not locked. Two threads reading at the same
				' moment can each build a tear-off, and only the last assignment is kept.
				If _tearOff Is Nothing Then
					' The tear-off receives this clause as its owner.
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				' After the If block the field cannot be Nothing. Either it was already set, or
				' the constructor has just assigned it, and a constructor that throws leaves the
				' getter before this line.
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Unlike the where properties, aggregate properties are cached. The first read creates the
		''' parameter, and later reads return that same object, so settings made on it persist for
		''' the life of this clause.
		''' </summary>
		Public ReadOnly Property Empresa_ven() As AggregateParameter 
			Get
				' Nothing marks a column whose parameter has not been requested yet. There is no
				' way shown here to clear a slot once it is filled.
				If _Empresa_ven_W Is Nothing Then
					' Creating the parameter happens only in the tear-off. This property just
					' remembers the result.
					_Empresa_ven_W = TearOff.Empresa_ven
				End If
				' Always the cached instance once it has been created. Callers that need separate
				' settings for the same column cannot get a second instance through this property.
				Return _Empresa_ven_W
			End Get
		End Property

		''' <summary>
		''' Same lazy-cache pattern as Empresa_ven. Each column property below reads and writes only
		''' its own _W field.
		''' </summary>
		Public ReadOnly Property Obra_Ven() As AggregateParameter 
			Get
				' The Nothing test is the only cache check. TearOff.Obra_Ven is consulted on the
				' first read of this property for each clause instance, and never again once a
				' value is stored.
				If _Obra_Ven_W Is Nothing Then
					' Reading TearOff here creates the shared tear-off if no other column property
					' has been read yet on this clause.
					_Obra_Ven_W = TearOff.Obra_Ven
				End If
				Return _Obra_Ven_W
			End Get
		End Property

		Public ReadOnly Property Num_Ven() As AggregateParameter 
			Get
				' Example: reading Num_Ven three times calls TearOff.Num_Ven once, and the second
				' and third reads return the object stored on the first.
				If _Num_Ven_W Is Nothing Then
					_Num_Ven_W = TearOff.Num_Ven
				End If
				Return _Num_Ven_W
			End Get
		End Property

		Public ReadOnly Property Contrato_Ven() As AggregateParameter 
			Get
				' Contrato_Ven and Num_Ven keep separate slots, so caching one column never
				' satisfies a read of another.
				If _Contrato_Ven_W Is Nothing Then
					_Contrato_Ven_W = TearOff.Contrato_Ven
				End If
				Return _Contrato_Ven_W
			End Get
		End Property

		Public ReadOnly Property Vendedor_Ven() As AggregateParameter 
			Get
				If _Vendedor_Ven_W Is Nothing Then
					_Vendedor_Ven_W = TearOff.Vendedor_Ven
				End If
				Return _Vendedor_Ven_W
			End Get
		End Property

		Public ReadOnly Property Cliente_Ven() As AggregateParameter 
			Get
				If _Cliente_Ven_W Is Nothing Then
					_Cliente_Ven_W = TearOff.Cliente_Ven
				End If
				Return _Cliente_Ven_W
			End Get
		End Property

		Public ReadOnly Property ValorTot_Ven() As AggregateParameter 
			Get
				' If TearOff.ValorTot_Ven returned Nothing, the slot would stay Nothing, and every
				' later read would call the tear-off again instead of using the cache.
				If _ValorTot_Ven_W Is Nothing Then
					_ValorTot_Ven_W = TearOff.ValorTot_Ven
				End If
				Return _ValorTot_Ven_W
			End Get
		End Property

		Public ReadOnly Property Juros_Ven() As AggregateParameter 
			Get
				' Like the tear-off creation, this test-then-assign is not locked. Two threads
				' reading Juros_Ven for the first time may each receive a different object, and
				' only the later assignment stays cached.
				If _Juros_Ven_W Is Nothing Then
					_Juros_Ven_W = TearOff.Juros_Ven
				End If
				Return _Juros_Ven_W
			End Get
		End Property

		Public ReadOnly Property Multa_Ven() As AggregateParameter 
			Get
				If _Multa_Ven_W Is Nothing Then
					_Multa_Ven_W = TearOff.Multa_Ven
				End If
				Return _Multa_Ven_W
			End Get
		End Property

		Public ReadOnly Property Desconto_Ven() As AggregateParameter 
			Get
				If _Desconto_Ven_W Is Nothing Then
					_Desconto_Ven_W = TearOff.Desconto_Ven
				End If
				Return _Desconto_Ven_W
			End Get
		End Property

		Public ReadOnly Property User_Ven() As AggregateParameter 
			Get
				' The cached object is shared. A setting applied through one caller's reference is
				' seen by every later reader of User_Ven on this clause.
				If _User_Ven_W Is Nothing Then
					_User_Ven_W = TearOff.User_Ven
				End If
				Return _User_Ven_W
			End Get
		End Property

		Public ReadOnly Property IntExt_Ven() As AggregateParameter 
			Get
				If _IntExt_Ven_W Is Nothing Then
					_IntExt_Ven_W = TearOff.IntExt_Ven
				End If
				Return _IntExt_Ven_W
			End Get
		End Property

		Public ReadOnly Property Data_Ven() As AggregateParameter 
			Get
				' Data_Ven, DataCad_Ven, DataCessao_Ven and DataCancel_Ven are distinct properties
				' with distinct slots, so similar names never share a cache entry.
				If _Data_Ven_W Is Nothing Then
					_Data_Ven_W = TearOff.Data_Ven
				End If
				Return _Data_Ven_W
			End Get
		End Property

		Public ReadOnly Property Status_Ven() As AggregateParameter 
			Get
				If _Status_Ven_W Is Nothing Then
					_Status_Ven_W = TearOff.Status_Ven
				End If
				Return _Status_Ven_W
			End Get
		End Property

		Public ReadOnly Property UserStatus_Ven() As AggregateParameter 
			Get
				If _UserStatus_Ven_W Is Nothing Then
					_UserStatus_Ven_W = TearOff.UserStatus_Ven
				End If
				Return _UserStatus_Ven_W
			End Get
		End Property

		Public ReadOnly Property Acrescimo_Ven() As AggregateParameter 
			Get
				If _Acrescimo_Ven_W Is Nothing Then
					_Acrescimo_Ven_W = TearOff.Acrescimo_Ven
				End If
				Return _Acrescimo_Ven_W
			End Get
		End Property

		Public ReadOnly Property PlanoIndexador_Ven() As AggregateParameter 
			Get
				' Slot names keep each column's own casing, such as _Ven here and _ven for
				' JurContrato_ven below. Visual Basic identifiers ignore case, so that casing
				' cannot be what tells two members apart.
				If _PlanoIndexador_Ven_W Is Nothing Then
					_PlanoIndexador_Ven_W = TearOff.PlanoIndexador_Ven
				End If
				Return _PlanoIndexador_Ven_W
			End Get
		End Property

		Public ReadOnly Property JurContrato_ven() As AggregateParameter 
			Get
				If _JurContrato_ven_W Is Nothing Then
					_JurContrato_ven_W = TearOff.JurContrato_ven
				End If
				Return _JurContrato_ven_W
			End Get
		End Property

		Public ReadOnly Property Adiantamento_ven() As AggregateParameter 
			Get
				If _Adiantamento_ven_W Is Nothing Then
					_Adiantamento_ven_W = TearOff.Adiantamento_ven
				End If
				Return _Adiantamento_ven_W
			End Get
		End Property

		Public ReadOnly Property StatusEscritura_Ven() As AggregateParameter 
			Get
				' The same pattern holds for the two status columns that follow: a status column
				' read only after others still creates its parameter through the tear-off that was
				' built first.
				If _StatusEscritura_Ven_W Is Nothing Then
					_StatusEscritura_Ven_W = TearOff.StatusEscritura_Ven
				End If
				Return _StatusEscritura_Ven_W
			End Get
		End Property

		Public ReadOnly Property StatusCobranca_Ven() As AggregateParameter 
			Get
				If _StatusCobranca_Ven_W Is Nothing Then
					_StatusCobranca_Ven_W = TearOff.StatusCobranca_Ven
				End If
				Return _StatusCobranca_Ven_W
			End Get
		End Property

		Public ReadOnly Property VlrCorretagem_Ven() As AggregateParameter 
			Get
				If _VlrCorretagem_Ven_W Is Nothing Then
					_VlrCorretagem_Ven_W = TearOff.VlrCorretagem_Ven
				End If
				Return _VlrCorretagem_Ven_W
			End Get
		End Property

		Public ReadOnly Property VlrLiberarCorretor_Ven() As AggregateParameter 
			Get
				If _VlrLiberarCorretor_Ven_W Is Nothing Then
					_VlrLiberarCorretor_Ven_W = TearOff.VlrLiberarCorretor_Ven
				End If
				Return _VlrLiberarCorretor_Ven_W
			End Get
		End Property

		Public ReadOnly Property ReajusteAnual_Ven() As AggregateParameter 
			Get
				If _ReajusteAnual_Ven_W Is Nothing Then
					' Reading ReajusteAnual_Ven has no effect on any other slot or on the tear-off
					' beyond the tear-off's own creation on first use.
					_ReajusteAnual_Ven_W = TearOff.ReajusteAnual_Ven
				End If
				Return _ReajusteAnual_Ven_W
			End Get
		End Property

		Public ReadOnly Property GerarResiduo_Ven() As AggregateParameter 
			Get
				If _GerarResiduo_Ven_W Is Nothing Then
					_GerarResiduo_Ven_W = TearOff.GerarResiduo_Ven
				End If
				Return _GerarResiduo_Ven_W
			End Get
		End Property

		Public ReadOnly Property CarenciaAtraso_Ven() As AggregateParameter 
			Get
				If _CarenciaAtraso_Ven_W Is Nothing Then
					_CarenciaAtraso_Ven_W = TearOff.CarenciaAtraso_Ven
				End If
				Return _CarenciaAtraso_Ven_W
			End Get
		End Property

		Public ReadOnly Property RetroagirIdx_Ven() As AggregateParameter 
			Get
				If _RetroagirIdx_Ven_W Is Nothing Then
					_RetroagirIdx_Ven_W = TearOff.RetroagirIdx_Ven
				End If
				Return _RetroagirIdx_Ven_W
			End Get
		End Property

		Public ReadOnly Property DataBaseResiduo_Ven() As AggregateParameter 
			Get
				If _DataBaseResiduo_Ven_W Is Nothing Then
					_DataBaseResiduo_Ven_W = TearOff.DataBaseResiduo_Ven
				End If
				Return _DataBaseResiduo_Ven_W
			End Get
		End Property

		Public ReadOnly Property CorrecaoAtr_Ven() As AggregateParameter 
			Get
				If _CorrecaoAtr_Ven_W Is Nothing Then
					_CorrecaoAtr_Ven_W = TearOff.CorrecaoAtr_Ven
				End If
				Return _CorrecaoAtr_Ven_W
			End Get
		End Property

		Public ReadOnly Property CorrecaoProRata_Ven() As AggregateParameter 
			Get
				If _CorrecaoProRata_Ven_W Is Nothing Then
					_CorrecaoProRata_Ven_W = TearOff.CorrecaoProRata_Ven
				End If
				Return _CorrecaoProRata_Ven_W
			End Get
		End Property

		Public ReadOnly Property Anexos_ven() As AggregateParameter 
			Get
				' The order of reads across columns does not matter. Each property touches only
				' TearOff and its own slot, so Anexos_ven can be read before or after any other
				' column.
				If _Anexos_ven_W Is Nothing Then
					_Anexos_ven_W = TearOff.Anexos_ven
				End If
				Return _Anexos_ven_W
			End Get
		End Property

		Public ReadOnly Property DataCessao_Ven() As AggregateParameter 
			Get
				If _DataCessao_Ven_W Is Nothing Then
					_DataCessao_Ven_W = TearOff.DataCessao_Ven
				End If
				Return _DataCessao_Ven_W
			End Get
		End Property

		Public ReadOnly Property DataCancel_Ven() As AggregateParameter 
			Get
				If _DataCancel_Ven_W Is Nothing Then
					_DataCancel_Ven_W = TearOff.DataCancel_Ven
				End If
				Return _DataCancel_Ven_W
			End Get
		End Property

		Public ReadOnly Property CodDvg_Ven() As AggregateParameter 
			Get
				If _CodDvg_Ven_W Is Nothing Then
					_CodDvg_Ven_W = TearOff.CodDvg_Ven
				End If
				Return _CodDvg_Ven_W
			End Get
		End Property

		Public ReadOnly Property NumFin_Ven() As AggregateParameter 
			Get
				If _NumFin_Ven_W Is Nothing Then
					' If TearOff.NumFin_Ven throws, the assignment never runs and _NumFin_Ven_W
					' stays Nothing, so the next read calls the tear-off again.
					_NumFin_Ven_W = TearOff.NumFin_Ven
				End If
				Return _NumFin_Ven_W
			End Get
		End Property

		Public ReadOnly Property AniversarioContr_Ven() As AggregateParameter 
			Get
				If _AniversarioContr_Ven_W Is Nothing Then
					_AniversarioContr_Ven_W = TearOff.AniversarioContr_Ven
				End If
				Return _AniversarioContr_Ven_W
			End Get
		End Property

		Public ReadOnly Property CobrarTaxaBol_Ven() As AggregateParameter 
			Get
				If _CobrarTaxaBol_Ven_W Is Nothing Then
					_CobrarTaxaBol_Ven_W = TearOff.CobrarTaxaBol_Ven
				End If
				Return _CobrarTaxaBol_Ven_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Ven() As AggregateParameter 
			Get
				If _DataCad_Ven_W Is Nothing Then
					_DataCad_Ven_W = TearOff.DataCad_Ven
				End If
				Return _DataCad_Ven_W
			End Get
		End Property

		Public ReadOnly Property AlmoxCentral_Ven() As AggregateParameter 
			Get
				If _AlmoxCentral_Ven_W Is Nothing Then
					' Every getter in this clause follows this exact two-step shape, test then
					' fill. A getter that skipped the test would replace the cached parameter on
					' each read and lose earlier settings.
					_AlmoxCentral_Ven_W = TearOff.AlmoxCentral_Ven
				End If
				Return _AlmoxCentral_Ven_W
			End Get
		End Property

		Public ReadOnly Property ObraFiscal_Ven() As AggregateParameter 
			Get
				If _ObraFiscal_Ven_W Is Nothing Then
					_ObraFiscal_Ven_W = TearOff.ObraFiscal_Ven
				End If
				Return _ObraFiscal_Ven_W
			End Get
		End Property

		Public ReadOnly Property TipoVenda_Ven() As AggregateParameter 
			Get
				If _TipoVenda_Ven_W Is Nothing Then
					_TipoVenda_Ven_W = TearOff.TipoVenda_Ven
				End If
				Return _TipoVenda_Ven_W
			End Get
		End Property

		Public ReadOnly Property DiaRepasse_Ven() As AggregateParameter 
			Get
				If _DiaRepasse_Ven_W Is Nothing Then
					_DiaRepasse_Ven_W = TearOff.DiaRepasse_Ven
				End If
				Return _DiaRepasse_Ven_W
			End Get
		End Property

		Public ReadOnly Property ValProvisaoCurto_Ven() As AggregateParameter 
			Get
				If _ValProvisaoCurto_Ven_W Is Nothing Then
					' ValProvisaoCurto_Ven and ValProvisaoLongo_Ven, like the CapProvisao pair
					' below, each map to their own tear-off member. Swapping Curto and Longo in
					' one line would quietly return the other column's parameter.
					_ValProvisaoCurto_Ven_W = TearOff.ValProvisaoCurto_Ven
				End If
				Return _ValProvisaoCurto_Ven_W
			End Get
		End Property

		Public ReadOnly Property ValProvisaoLongo_Ven() As AggregateParameter 
			Get
				If _ValProvisaoLongo_Ven_W Is Nothing Then
					_ValProvisaoLongo_Ven_W = TearOff.ValProvisaoLongo_Ven
				End If
				Return _ValProvisaoLongo_Ven_W
			End Get
		End Property

		Public ReadOnly Property CapProvisaoCurto_Ven() As AggregateParameter 
			Get
				If _CapProvisaoCurto_Ven_W Is Nothing Then
					_CapProvisaoCurto_Ven_W = TearOff.CapProvisaoCurto_Ven
				End If
				Return _CapProvisaoCurto_Ven_W
			End Get
		End Property

		Public ReadOnly Property CapProvisaoLongo_Ven() As AggregateParameter 
			Get
				If _CapProvisaoLongo_Ven_W Is Nothing Then
					_CapProvisaoLongo_Ven_W = TearOff.CapProvisaoLongo_Ven
				End If
				Return _CapProvisaoLongo_Ven_W
			End Get
		End Property

		Public ReadOnly Property CarenciaAtrasoCorrecao_ven() As AggregateParameter 
			Get
				If _CarenciaAtrasoCorrecao_ven_W Is Nothing Then
					' CarenciaAtrasoCorrecao_ven has a slot separate from CarenciaAtraso_Ven, even
					' though one name contains the other.
					_CarenciaAtrasoCorrecao_ven_W = TearOff.CarenciaAtrasoCorrecao_ven
				End If
				Return _CarenciaAtrasoCorrecao_ven_W
			End Get
		End Property

		Public ReadOnly Property AntecipaCorrecao_ven() As AggregateParameter 
			Get
				If _AntecipaCorrecao_ven_W Is Nothing Then
					' This is the last column property in the clause. Its slot is the last field
					' of the group below that has a getter.
					_AntecipaCorrecao_ven_W = TearOff.AntecipaCorrecao_ven
				End If
				Return _AntecipaCorrecao_ven_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column, all starting as Nothing. A property and its slot must use
		''' matching names, because a property that pointed at another column's slot would return
		''' that column's parameter.
		''' </summary>
		Private _Empresa_ven_W As AggregateParameter = Nothing
		''' <summary>
		''' Each field in this group is assigned only by the getter of the same name, which is also
		''' the only place in this class that reads it.
		''' </summary>
		Private _Obra_Ven_W As AggregateParameter = Nothing
		Private _Num_Ven_W As AggregateParameter = Nothing
		Private _Contrato_Ven_W As AggregateParameter = Nothing
		Private _Vendedor_Ven_W As AggregateParameter = Nothing
		Private _Cliente_Ven_W As AggregateParameter = Nothing
		''' <summary>
		''' The Nothing initializer matches the default for a reference field. What matters is that
		''' the getters treat Nothing as meaning not yet fetched.
		''' </summary>
		Private _ValorTot_Ven_W As AggregateParameter = Nothing
		Private _Juros_Ven_W As AggregateParameter = Nothing
		Private _Multa_Ven_W As AggregateParameter = Nothing
		Private _Desconto_Ven_W As AggregateParameter = Nothing
		Private _User_Ven_W As AggregateParameter = Nothing
		Private _IntExt_Ven_W As AggregateParameter = Nothing
		Private _Data_Ven_W As AggregateParameter = Nothing
		Private _Status_Ven_W As AggregateParameter = Nothing
		Private _UserStatus_Ven_W As AggregateParameter = Nothing
		Private _Acrescimo_Ven_W As AggregateParameter = Nothing
		Private _PlanoIndexador_Ven_W As AggregateParameter = Nothing
		Private _JurContrato_ven_W As AggregateParameter = Nothing
		Private _Adiantamento_ven_W As AggregateParameter = Nothing
		Private _StatusEscritura_Ven_W As AggregateParameter = Nothing
		Private _StatusCobranca_Ven_W As AggregateParameter = Nothing
		Private _VlrCorretagem_Ven_W As AggregateParameter = Nothing
		Private _VlrLiberarCorretor_Ven_W As AggregateParameter = Nothing
		Private _ReajusteAnual_Ven_W As AggregateParameter = Nothing
		Private _GerarResiduo_Ven_W As AggregateParameter = Nothing
		Private _CarenciaAtraso_Ven_W As AggregateParameter = Nothing
		Private _RetroagirIdx_Ven_W As AggregateParameter = Nothing
		Private _DataBaseResiduo_Ven_W As AggregateParameter = Nothing
		Private _CorrecaoAtr_Ven_W As AggregateParameter = Nothing
		Private _CorrecaoProRata_Ven_W As AggregateParameter = Nothing
		Private _Anexos_ven_W As AggregateParameter = Nothing
		Private _DataCessao_Ven_W As AggregateParameter = Nothing
		Private _DataCancel_Ven_W As AggregateParameter = Nothing
		Private _CodDvg_Ven_W As AggregateParameter = Nothing
		Private _NumFin_Ven_W As AggregateParameter = Nothing
		Private _AniversarioContr_Ven_W As AggregateParameter = Nothing
		Private _CobrarTaxaBol_Ven_W As AggregateParameter = Nothing
		Private _DataCad_Ven_W As AggregateParameter = Nothing
		Private _AlmoxCentral_Ven_W As AggregateParameter = Nothing
		Private _ObraFiscal_Ven_W As AggregateParameter = Nothing
		Private _TipoVenda_Ven_W As AggregateParameter = Nothing
		Private _DiaRepasse_Ven_W As AggregateParameter = Nothing
		Private _ValProvisaoCurto_Ven_W As AggregateParameter = Nothing
		Private _ValProvisaoLongo_Ven_W As AggregateParameter = Nothing
		Private _CapProvisaoCurto_Ven_W As AggregateParameter = Nothing
		Private _CapProvisaoLongo_Ven_W As AggregateParameter = Nothing
		Private _CarenciaAtrasoCorrecao_ven_W As AggregateParameter = Nothing
		''' <summary>
		''' _AntecipaCorrecao_ven_W closes the group of slots that have getters above. The
		''' declarations that follow have no getter in this class.
		''' </summary>
		Private _AntecipaCorrecao_ven_W As AggregateParameter = Nothing
		''' <summary>
		''' These slots follow the same naming rule. In the code shown here, no property reads or
		''' fills them, so they stay Nothing.
		''' </summary>
		Private _CobrarJurosRecPosChave_ven_W As AggregateParameter = Nothing
		Private _DataIniContrato_Ven_W As AggregateParameter = Nothing
		Private _DataFimContrato_Ven_W As AggregateParameter = Nothing
		Private _TipoFianca_ven_W As AggregateParameter = Nothing
		Private _Txt1Fianca_ven_W As AggregateParameter = Nothing
		Private _Txt2Fianca_ven_W As AggregateParameter = Nothing
		Private _Txt3Fianca_ven_W As AggregateParameter = Nothing
		Private _DataFianca_ven_W As AggregateParameter = Nothing
		Private _ValFianca_ven_W As AggregateParameter = Nothing
		Private _NomeSegIncendio_ven_W As AggregateParameter = Nothing
		Private _ApoliceSegIncendio_ven_W As AggregateParameter = Nothing
		Private _ValSegIncendio_ven_W As AggregateParameter = Nothing
		Private _DataVencSegIncendio_ven_W As AggregateParameter = Nothing
		Private _MultaFracionada_ven_W As AggregateParameter = Nothing
		''' <summary>
		''' These declarations only reserve storage, but each one still adds a reference-sized field
		''' to every AggregateClause instance.
		''' </summary>
		Private _AntecipaJurosLinear_ven_W As AggregateParameter = Nothing
		Private _ValDescontoImposto_ven_W As AggregateParameter = Nothing
		Private _PeriodoMesReajuste_ven_W As AggregateParameter = Nothing
		Private _HistLanc_ven_W As AggregateParameter = Nothing
		Private _HistLancRec_ven_W As AggregateParameter = Nothing
		Private _HistLancJurosCorrecao_ven_W As AggregateParameter = Nothing
		Private _ZerarCorrecaoNegativa_ven_W As AggregateParameter = Nothing
		Private _JuroAtrasoMensal_ven_W As AggregateParameter = Nothing
		Private _CorrecaoCrescente_ven_W As AggregateParameter = Nothing
		Private _SPEDPisCofins_ven_W As AggregateParameter = Nothing
		Private _CorrecaoAtrasoPerson_ven_W As AggregateParameter = Nothing
		Private _ContratoCEF_ven_W As AggregateParameter = Nothing
		Private _Atividade_ven_W As AggregateParameter = Nothing
		Private _ValProvisaoCurtoBaixa_ven_W As AggregateParameter = Nothing
		Private _ValProvisaoLongoBaixa_ven_W As AggregateParameter = Nothing
		Private _ValProvisaoCurtoCessao_ven_W As AggregateParameter = Nothing
		Private _ValProvisaoLongoCessao_ven_W As AggregateParameter = Nothing
		Private _CapProvisaoCurtoBaixa_ven_W As AggregateParameter = Nothing
		Private _CapProvisaoLongoBaixa_ven_W As AggregateParameter = Nothing
		Private _HistLancBaixaProvisao_ven_W As AggregateParameter = Nothing
		Private _Validador_ven_W As AggregateParameter = Nothing
		Private _JurosAnual_ven_W As AggregateParameter = Nothing
		''' <summary>
		''' _PeriodoMesJuros_ven_W through _UtilizarDescUltimaParc_ven_W match the seven columns
		''' that have where properties in TearOffWhereParameter above.
		''' </summary>
		Private _PeriodoMesJuros_ven_W As AggregateParameter = Nothing
		Private _ValPrestServico_ven_W As AggregateParameter = Nothing
		Private _AnteciparCorrecaoProxPer_ven_W As AggregateParameter = Nothing
		Private _RET_ven_W As AggregateParameter = Nothing
		Private _NumRet_ven_W As AggregateParameter = Nothing
		Private _NumCsf_ven_W As AggregateParameter = Nothing
		''' <summary>
		''' A getter added for this column would need to read and fill this exact slot, in the same
		''' way Empresa_ven uses _Empresa_ven_W.
		''' </summary>
		Private _UtilizarDescUltimaParc_ven_W As AggregateParameter = Nothing
	
		''' <summary>
		''' Set once by the constructor and not reassigned anywhere in this class.
		''' </summary>
		Private _entity as BusinessEntity
		''' <summary>
		''' Cached by TearOff. Nothing until that property is first read.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
    End Class		
#End Region	

End Class
