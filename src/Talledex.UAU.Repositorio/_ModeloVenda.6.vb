' Declares column Field slots for the _ModeloVenda entity and a WhereClause type that hands out
' one cached WhereParameter per column name. A WhereClause is created around a BusinessEntity and
' builds a single TearOffWhereParameter when it is first needed. Each parameter property asks that
' tear-off for its parameter once, then keeps it in a private field. Because of that caching, a
' caller can read a property, set a value or operator on the returned parameter, and later reads
' return the same object. No call order is required, since the first parameter read also builds
' the tear-off.
Imports System
Imports System.Data
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _ModeloVenda
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Private class MyFields
        ''' <summary>
        ''' Each column of the model gets one UAUADODB.Field. These auto-properties have no
        ''' initializers, so each one stays Nothing until something assigns it.
        ''' </summary>
        Public Property CobrarTaxaBol_Mven As UAUADODB.Field
        ''' <summary>
        ''' Auto-properties like this one have public setters, so any code that can reach MyFields
        ''' may replace a Field at any time; nothing here checks what is assigned.
        ''' </summary>
        Public Property CapProvisaoCurto_Mven As UAUADODB.Field
        Public Property CapProvisaoLongo_Mven As UAUADODB.Field
        Public Property CarenciaAtrasoCorrecao_Mven As UAUADODB.Field
        Public Property AntecipaCorrecao_Mven As UAUADODB.Field
        Public Property CobrarJurosRecPosChave_Mven As UAUADODB.Field
        Public Property MultaFracionada_Mven As UAUADODB.Field
        Public Property AntecipaJurosLinear_mven As UAUADODB.Field
        Public Property PeriodoMesReajuste_Mven As UAUADODB.Field
        Public Property ZerarCorrecaoNegativa_Mven As UAUADODB.Field
        Public Property JuroAtrasoMensal_mven As UAUADODB.Field
        Public Property CorrecaoCrescente_Mven As UAUADODB.Field
        Public Property CorrecaoAtrasoPerson_mven As UAUADODB.Field
        Public Property DiaRepasse_Mven As UAUADODB.Field
        Public Property Anexos_mven As UAUADODB.Field
        Public Property PendAprov_mven As UAUADODB.Field
        Public Property JurosAnual_Mven As UAUADODB.Field
        Public Property PeriodoMesJuros_Mven As UAUADODB.Field
        ''' <summary>
        ''' Visual Basic names are case-insensitive, so the lowercase _mven suffix on this and the
        ''' next two names has no effect on how they are referenced in source.
        ''' </summary>
        Public Property BuscaDtContrDataBaseResiduo_mven As UAUADODB.Field
        Public Property DataBaseResiduo_mven As UAUADODB.Field
        Public Property QtdDifMesesDataBaseResiduo_mven As UAUADODB.Field
        Public Property AnteciparCorrecaoProxPer_Mven As UAUADODB.Field
        ''' <summary>
        ''' The four HistLanc properties follow one another here and keep the same order among the
        ''' WhereClause backing fields below, so adding a column means editing both lists in step.
        ''' </summary>
        Public Property HistLancVenda_mven As UAUADODB.Field
        Public Property HistLancRecebidas_mven As UAUADODB.Field
        Public Property HistLancProvJurosCorre_mven As UAUADODB.Field
        Public Property HistLancImposto_mven As UAUADODB.Field
        Public Property CobrarHonorario_Mven As UAUADODB.Field
        Public Property PercentHonorario_Mven As UAUADODB.Field
        Public Property TipoContrato_Mven As UAUADODB.Field
        Public Property MetodoAmortizacao_Mven As UAUADODB.Field
        Public Property IndicePrecoPreObra_Mven As UAUADODB.Field
        Public Property IndicePrecoPosObra_Mven As UAUADODB.Field
        Public Property JurosAnualPercent_Mven As UAUADODB.Field
        ''' <summary>
        ''' This last Field pairs with _AplicacaoJuros_Mven_W, the last backing field of
        ''' WhereClause.
        ''' </summary>
        Public Property AplicacaoJuros_Mven As UAUADODB.Field
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Partial class WhereClause

        ''' <summary>
        ''' The constructor only stores the reference. Nothing is read from the entity when the
        ''' clause is built.
        ''' </summary>
        Public Sub New(entity As BusinessEntity)
            ' The entity is kept as given, with no check for Nothing; the parameter properties
            ' below get their objects through TearOff, which is built from this clause rather than
            ' read from the entity.
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' TearOff is built on the first read and then kept, so every parameter property below
        ''' comes from one TearOffWhereParameter. That object is built with Me, so it is tied to
        ''' this WhereClause. Reading any parameter property builds it as a side effect.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter 
            Get
                ' Nothing is the only marker for "not built yet". No code here resets _tearOff, so
                ' once built, the instance stays for as long as this WhereClause exists.
                If _tearOff is Nothing Then
                    ' Each WhereClause builds its own tear-off instance, so a second clause over
                    ' the same entity does not reuse this one.
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                ' Example: the first read creates the tear-off and returns it; a second read skips
                ' the If and returns the same reference.
                Return _tearOff
            End Get
        End Property

		''' <summary>
		''' Every parameter property follows the same pattern. The first read takes the parameter
		''' from TearOff and stores it in the backing field. Later reads return that same stored
		''' instance, so values or operators set on it stay in place for the life of this
		''' WhereClause. If TearOff returns Nothing, the field stays Nothing and the lookup runs
		''' again on the next read.
		''' </summary>
		Public ReadOnly Property Num_Mven() As WhereParameter 
			Get
				' Is Nothing compares only the reference, so once a parameter is stored it is
				' returned as is, even if TearOff.Num_Mven would yield a different object on a
				' later call.
				if _Num_Mven_W Is Nothing then
					' This goes through the TearOff property rather than _tearOff, so the tear-off
					' is built here if it does not exist yet. Reading _tearOff directly before the
					' first access would give Nothing.
					_Num_Mven_W = TearOff.Num_Mven
				End If
				' Returning the stored reference is what lets a caller set a value on Num_Mven in
				' one statement and find it still there when reading Num_Mven again.
				return _Num_Mven_W
			End Get
		End Property

		Public ReadOnly Property Descricao_Mven() As WhereParameter 
			Get
				if _Descricao_Mven_W Is Nothing then
					' This is the same lookup as Num_Mven, with only the tear-off member and
					' backing field names changed; all three must stay matched when a column is
					' renamed.
					_Descricao_Mven_W = TearOff.Descricao_Mven
				End If
				return _Descricao_Mven_W
			End Get
		End Property

		''' <summary>
		''' The name uses MVen while its neighbours use Mven; because Visual Basic ignores case,
		''' another property differing only in casing would be a duplicate declaration.
		''' </summary>
		Public ReadOnly Property GerarResiduo_MVen() As WhereParameter 
			Get
				if _GerarResiduo_MVen_W Is Nothing then
					_GerarResiduo_MVen_W = TearOff.GerarResiduo_MVen
				End If
				return _GerarResiduo_MVen_W
			End Get
		End Property

		Public ReadOnly Property ReajusteAnual_Mven() As WhereParameter 
			Get
				if _ReajusteAnual_Mven_W Is Nothing then
					_ReajusteAnual_Mven_W = TearOff.ReajusteAnual_Mven
				End If
				return _ReajusteAnual_Mven_W
			End Get
		End Property

		Public ReadOnly Property CorrecaoAtr_Mven() As WhereParameter 
			Get
				if _CorrecaoAtr_Mven_W Is Nothing then
					_CorrecaoAtr_Mven_W = TearOff.CorrecaoAtr_Mven
				End If
				return _CorrecaoAtr_Mven_W
			End Get
		End Property

		Public ReadOnly Property RetroagirIdx_Mven() As WhereParameter 
			Get
				if _RetroagirIdx_Mven_W Is Nothing then
					_RetroagirIdx_Mven_W = TearOff.RetroagirIdx_Mven
				End If
				return _RetroagirIdx_Mven_W
			End Get
		End Property

		Public ReadOnly Property JurContrato_Mven() As WhereParameter 
			Get
				if _JurContrato_Mven_W Is Nothing then
					_JurContrato_Mven_W = TearOff.JurContrato_Mven
				End If
				return _JurContrato_Mven_W
			End Get
		End Property

		Public ReadOnly Property CorrecaoProRata_Mven() As WhereParameter 
			Get
				if _CorrecaoProRata_Mven_W Is Nothing then
					_CorrecaoProRata_Mven_W = TearOff.CorrecaoProRata_Mven
				End If
				return _CorrecaoProRata_Mven_W
			End Get
		End Property

		Public ReadOnly Property Adiantamento_Mven() As WhereParameter 
			Get
				' A read of Adiantamento_Mven fills no other backing field; each property caches
				' only its own parameter, so columns that are never read keep Nothing.
				if _Adiantamento_Mven_W Is Nothing then
					_Adiantamento_Mven_W = TearOff.Adiantamento_Mven
				End If
				return _Adiantamento_Mven_W
			End Get
		End Property

		Public ReadOnly Property Multa_Mven() As WhereParameter 
			Get
				if _Multa_Mven_W Is Nothing then
					_Multa_Mven_W = TearOff.Multa_Mven
				End If
				return _Multa_Mven_W
			End Get
		End Property

		Public ReadOnly Property Juros_Mven() As WhereParameter 
			Get
				if _Juros_Mven_W Is Nothing then
					_Juros_Mven_W = TearOff.Juros_Mven
				End If
				return _Juros_Mven_W
			End Get
		End Property

		Public ReadOnly Property CarenciaAtraso_Mven() As WhereParameter 
			Get
				if _CarenciaAtraso_Mven_W Is Nothing then
					' CarenciaAtraso_Mven and CarenciaAtrasoCorrecao_Mven share a prefix but have
					' separate backing fields and separate tear-off members, so reading one does
					' not touch the other.
					_CarenciaAtraso_Mven_W = TearOff.CarenciaAtraso_Mven
				End If
				return _CarenciaAtraso_Mven_W
			End Get
		End Property

		Public ReadOnly Property PlanoIndexador_Mven() As WhereParameter 
			Get
				if _PlanoIndexador_Mven_W Is Nothing then
					_PlanoIndexador_Mven_W = TearOff.PlanoIndexador_Mven
				End If
				return _PlanoIndexador_Mven_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Mven() As WhereParameter 
			Get
				if _UsrCad_Mven_W Is Nothing then
					' The property is read-only, so the stored parameter cannot be swapped from
					' outside; callers can only change state on the object it returns.
					_UsrCad_Mven_W = TearOff.UsrCad_Mven
				End If
				return _UsrCad_Mven_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Mven() As WhereParameter 
			Get
				if _DataCad_Mven_W Is Nothing then
					_DataCad_Mven_W = TearOff.DataCad_Mven
				End If
				return _DataCad_Mven_W
			End Get
		End Property

		Public ReadOnly Property Atinat_Mven() As WhereParameter 
			Get
				if _Atinat_Mven_W Is Nothing then
					' Every getter here reaches the tear-off through the TearOff property, never
					' through _tearOff, and that is what makes sure the tear-off exists before its
					' member is read.
					_Atinat_Mven_W = TearOff.Atinat_Mven
				End If
				return _Atinat_Mven_W
			End Get
		End Property

		Public ReadOnly Property AniversarioContr_Mven() As WhereParameter 
			Get
				if _AniversarioContr_Mven_W Is Nothing then
					_AniversarioContr_Mven_W = TearOff.AniversarioContr_Mven
				End If
				return _AniversarioContr_Mven_W
			End Get
		End Property

		''' <summary>
		''' From here through QtdDifMesesDataBaseResiduo_mven the properties appear in the same
		''' order as the Field properties in MyFields, so the two lists can be compared line by
		''' line.
		''' </summary>
		Public ReadOnly Property CobrarTaxaBol_Mven() As WhereParameter 
			Get
				if _CobrarTaxaBol_Mven_W Is Nothing then
					_CobrarTaxaBol_Mven_W = TearOff.CobrarTaxaBol_Mven
				End If
				return _CobrarTaxaBol_Mven_W
			End Get
		End Property

		Public ReadOnly Property CapProvisaoCurto_Mven() As WhereParameter 
			Get
				if _CapProvisaoCurto_Mven_W Is Nothing then
					_CapProvisaoCurto_Mven_W = TearOff.CapProvisaoCurto_Mven
				End If
				return _CapProvisaoCurto_Mven_W
			End Get
		End Property

		Public ReadOnly Property CapProvisaoLongo_Mven() As WhereParameter 
			Get
				if _CapProvisaoLongo_Mven_W Is Nothing then
					_CapProvisaoLongo_Mven_W = TearOff.CapProvisaoLongo_Mven
				End If
				return _CapProvisaoLongo_Mven_W
			End Get
		End Property

		Public ReadOnly Property CarenciaAtrasoCorrecao_Mven() As WhereParameter 
			Get
				if _CarenciaAtrasoCorrecao_Mven_W Is Nothing then
					_CarenciaAtrasoCorrecao_Mven_W = TearOff.CarenciaAtrasoCorrecao_Mven
				End If
				return _CarenciaAtrasoCorrecao_Mven_W
			End Get
		End Property

		Public ReadOnly Property AntecipaCorrecao_Mven() As WhereParameter 
			Get
				if _AntecipaCorrecao_Mven_W Is Nothing then
					_AntecipaCorrecao_Mven_W = TearOff.AntecipaCorrecao_Mven
				End If
				return _AntecipaCorrecao_Mven_W
			End Get
		End Property

		Public ReadOnly Property CobrarJurosRecPosChave_Mven() As WhereParameter 
			Get
				if _CobrarJurosRecPosChave_Mven_W Is Nothing then
					_CobrarJurosRecPosChave_Mven_W = TearOff.CobrarJurosRecPosChave_Mven
				End If
				return _CobrarJurosRecPosChave_Mven_W
			End Get
		End Property

		Public ReadOnly Property MultaFracionada_Mven() As WhereParameter 
			Get
				if _MultaFracionada_Mven_W Is Nothing then
					_MultaFracionada_Mven_W = TearOff.MultaFracionada_Mven
				End If
				return _MultaFracionada_Mven_W
			End Get
		End Property

		''' <summary>
		''' The lowercase mven is used the same way in the property, the tear-off member and the
		''' backing field; changing the casing alone renames nothing in Visual Basic.
		''' </summary>
		Public ReadOnly Property AntecipaJurosLinear_mven() As WhereParameter 
			Get
				if _AntecipaJurosLinear_mven_W Is Nothing then
					_AntecipaJurosLinear_mven_W = TearOff.AntecipaJurosLinear_mven
				End If
				return _AntecipaJurosLinear_mven_W
			End Get
		End Property

		Public ReadOnly Property PeriodoMesReajuste_Mven() As WhereParameter 
			Get
				if _PeriodoMesReajuste_Mven_W Is Nothing then
					_PeriodoMesReajuste_Mven_W = TearOff.PeriodoMesReajuste_Mven
				End If
				return _PeriodoMesReajuste_Mven_W
			End Get
		End Property

		Public ReadOnly Property ZerarCorrecaoNegativa_Mven() As WhereParameter 
			Get
				if _ZerarCorrecaoNegativa_Mven_W Is Nothing then
					_ZerarCorrecaoNegativa_Mven_W = TearOff.ZerarCorrecaoNegativa_Mven
				End If
				return _ZerarCorrecaoNegativa_Mven_W
			End Get
		End Property

		Public ReadOnly Property JuroAtrasoMensal_mven() As WhereParameter 
			Get
				if _JuroAtrasoMensal_mven_W Is Nothing then
					_JuroAtrasoMensal_mven_W = TearOff.JuroAtrasoMensal_mven
				End If
				return _JuroAtrasoMensal_mven_W
			End Get
		End Property

		Public ReadOnly Property CorrecaoCrescente_Mven() As WhereParameter 
			Get
				if _CorrecaoCrescente_Mven_W Is Nothing then
					_CorrecaoCrescente_Mven_W = TearOff.CorrecaoCrescente_Mven
				End If
				return _CorrecaoCrescente_Mven_W
			End Get
		End Property

		Public ReadOnly Property CorrecaoAtrasoPerson_mven() As WhereParameter 
			Get
				if _CorrecaoAtrasoPerson_mven_W Is Nothing then
					_CorrecaoAtrasoPerson_mven_W = TearOff.CorrecaoAtrasoPerson_mven
				End If
				return _CorrecaoAtrasoPerson_mven_W
			End Get
		End Property

		Public ReadOnly Property DiaRepasse_Mven() As WhereParameter 
			Get
				if _DiaRepasse_Mven_W Is Nothing then
					' The first read has a side effect on up to two fields: this backing field
					' and, if it is still empty, _tearOff. Later reads change nothing.
					_DiaRepasse_Mven_W = TearOff.DiaRepasse_Mven
				End If
				return _DiaRepasse_Mven_W
			End Get
		End Property

		Public ReadOnly Property Anexos_mven() As WhereParameter 
			Get
				if _Anexos_mven_W Is Nothing then
					_Anexos_mven_W = TearOff.Anexos_mven
				End If
				return _Anexos_mven_W
			End Get
		End Property

		Public ReadOnly Property PendAprov_mven() As WhereParameter 
			Get
				if _PendAprov_mven_W Is Nothing then
					_PendAprov_mven_W = TearOff.PendAprov_mven
				End If
				return _PendAprov_mven_W
			End Get
		End Property

		Public ReadOnly Property JurosAnual_Mven() As WhereParameter 
			Get
				if _JurosAnual_Mven_W Is Nothing then
					_JurosAnual_Mven_W = TearOff.JurosAnual_Mven
				End If
				return _JurosAnual_Mven_W
			End Get
		End Property

		Public ReadOnly Property PeriodoMesJuros_Mven() As WhereParameter 
			Get
				if _PeriodoMesJuros_Mven_W Is Nothing then
					_PeriodoMesJuros_Mven_W = TearOff.PeriodoMesJuros_Mven
				End If
				return _PeriodoMesJuros_Mven_W
			End Get
		End Property

		Public ReadOnly Property BuscaDtContrDataBaseResiduo_mven() As WhereParameter 
			Get
				' If no earlier property has built the tear-off, a first read here builds it, so
				' the cost of creating TearOffWhereParameter falls on whichever parameter is read
				' first.
				if _BuscaDtContrDataBaseResiduo_mven_W Is Nothing then
					_BuscaDtContrDataBaseResiduo_mven_W = TearOff.BuscaDtContrDataBaseResiduo_mven
				End If
				return _BuscaDtContrDataBaseResiduo_mven_W
			End Get
		End Property

		Public ReadOnly Property DataBaseResiduo_mven() As WhereParameter 
			Get
				if _DataBaseResiduo_mven_W Is Nothing then
					_DataBaseResiduo_mven_W = TearOff.DataBaseResiduo_mven
				End If
				return _DataBaseResiduo_mven_W
			End Get
		End Property

		Public ReadOnly Property QtdDifMesesDataBaseResiduo_mven() As WhereParameter 
			Get
				if _QtdDifMesesDataBaseResiduo_mven_W Is Nothing then
					' Like the other getters, this reads nothing from _entity; the result depends
					' only on what the tear-off returns for this member.
					_QtdDifMesesDataBaseResiduo_mven_W = TearOff.QtdDifMesesDataBaseResiduo_mven
				End If
				return _QtdDifMesesDataBaseResiduo_mven_W
			End Get
		End Property

		''' <summary>
		''' Every backing field starts as Nothing. The matching property fills it on its first read,
		''' and nothing here clears it afterwards.
		''' </summary>
		Private _Num_Mven_W As WhereParameter = Nothing
		''' <summary>
		''' The explicit = Nothing matches the default Visual Basic already gives a reference field,
		''' so it documents the start state without changing behaviour.
		''' </summary>
		Private _Descricao_Mven_W As WhereParameter = Nothing
		Private _GerarResiduo_MVen_W As WhereParameter = Nothing
		Private _ReajusteAnual_Mven_W As WhereParameter = Nothing
		Private _CorrecaoAtr_Mven_W As WhereParameter = Nothing
		Private _RetroagirIdx_Mven_W As WhereParameter = Nothing
		Private _JurContrato_Mven_W As WhereParameter = Nothing
		Private _CorrecaoProRata_Mven_W As WhereParameter = Nothing
		Private _Adiantamento_Mven_W As WhereParameter = Nothing
		Private _Multa_Mven_W As WhereParameter = Nothing
		Private _Juros_Mven_W As WhereParameter = Nothing
		Private _CarenciaAtraso_Mven_W As WhereParameter = Nothing
		Private _PlanoIndexador_Mven_W As WhereParameter = Nothing
		Private _UsrCad_Mven_W As WhereParameter = Nothing
		Private _DataCad_Mven_W As WhereParameter = Nothing
		Private _Atinat_Mven_W As WhereParameter = Nothing
		Private _AniversarioContr_Mven_W As WhereParameter = Nothing
		''' <summary>
		''' Fields from here on carry the same base names as the MyFields properties, in the same
		''' order, each with a _W suffix.
		''' </summary>
		Private _CobrarTaxaBol_Mven_W As WhereParameter = Nothing
		Private _CapProvisaoCurto_Mven_W As WhereParameter = Nothing
		Private _CapProvisaoLongo_Mven_W As WhereParameter = Nothing
		Private _CarenciaAtrasoCorrecao_Mven_W As WhereParameter = Nothing
		Private _AntecipaCorrecao_Mven_W As WhereParameter = Nothing
		Private _CobrarJurosRecPosChave_Mven_W As WhereParameter = Nothing
		Private _MultaFracionada_Mven_W As WhereParameter = Nothing
		Private _AntecipaJurosLinear_mven_W As WhereParameter = Nothing
		Private _PeriodoMesReajuste_Mven_W As WhereParameter = Nothing
		Private _ZerarCorrecaoNegativa_Mven_W As WhereParameter = Nothing
		Private _JuroAtrasoMensal_mven_W As WhereParameter = Nothing
		Private _CorrecaoCrescente_Mven_W As WhereParameter = Nothing
		Private _CorrecaoAtrasoPerson_mven_W As WhereParameter = Nothing
		Private _DiaRepasse_Mven_W As WhereParameter = Nothing
		Private _Anexos_mven_W As WhereParameter = Nothing
		Private _PendAprov_mven_W As WhereParameter = Nothing
		Private _JurosAnual_Mven_W As WhereParameter = Nothing
		Private _PeriodoMesJuros_Mven_W As WhereParameter = Nothing
		Private _BuscaDtContrDataBaseResiduo_mven_W As WhereParameter = Nothing
		Private _DataBaseResiduo_mven_W As WhereParameter = Nothing
		Private _QtdDifMesesDataBaseResiduo_mven_W As WhereParameter = Nothing
		''' <summary>
		''' These fields continue the MyFields order through AplicacaoJuros_Mven, and each one holds
		''' Nothing until it is assigned.
		''' </summary>
		Private _AnteciparCorrecaoProxPer_Mven_W As WhereParameter = Nothing
		Private _HistLancVenda_mven_W As WhereParameter = Nothing
		Private _HistLancRecebidas_mven_W As WhereParameter = Nothing
		Private _HistLancProvJurosCorre_mven_W As WhereParameter = Nothing
		Private _HistLancImposto_mven_W As WhereParameter = Nothing
		Private _CobrarHonorario_Mven_W As WhereParameter = Nothing
		Private _PercentHonorario_Mven_W As WhereParameter = Nothing
		Private _TipoContrato_Mven_W As WhereParameter = Nothing
		Private _MetodoAmortizacao_Mven_W As WhereParameter = Nothing
		Private _IndicePrecoPreObra_Mven_W As WhereParameter = Nothing
		Private _IndicePrecoPosObra_Mven_W As WhereParameter = Nothing
		Private _JurosAnualPercent_Mven_W As WhereParameter = Nothing
		''' <summary>
		''' This is the last cached parameter. A new column needs a backing field here, a Field in
		''' MyFields and a property following the Num_Mven pattern, with matching names in all
		''' three.
		''' </summary>
		Private _AplicacaoJuros_Mven_W As WhereParameter = Nothing

		''' <summary>
		''' The entity this clause was created for. It is assigned in the constructor.
		''' </summary>
		Private _entity as BusinessEntity
		''' <summary>
		''' Backing field for TearOff. It stays Nothing until that property is first read.
		''' </summary>
		Private _tearOff as TearOffWhereParameter
    End Class

#End Region	

End Class
