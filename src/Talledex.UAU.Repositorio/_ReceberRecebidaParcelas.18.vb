' Builds query pieces for the _ReceberRecebidaParcelas entity on top of the Talledex.UAU.DAL query
' layer. Each tear-off aggregate property creates an AggregateParameter for one column and
' registers it on the owning entity's Query at the moment it is read. JoinClause wraps one
' JoinParameter, which it receives in its constructor and shares with a lazily created
' TearOffJoinParameter. Its column properties fetch a JoinCondition from that tear-off once and
' cache it in a private field. AddJoinCondition stores conditions keyed by column text and reuses
' any already stored under the same key, while ClearJoinConditions empties the store and drops the
' caches so the next property read starts fresh.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ReceberRecebidaParcelas
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Aggregate Clause"
Partial Public Class AggregateClause


#Region "AggregateParameter TearOff's"
Partial Public class TearOffAggregateParameter
#Region "AggregateParameter TearOff's"
''' <summary>
''' Every read of this getter builds a new AggregateParameter and adds it to the entity's Query, so
''' reading it twice registers the column twice. Keep one reference when the same aggregate is
''' needed in several places.
''' </summary>
Public ReadOnly Property DataIniPeriodoAluguel_Prc() As AggregateParameter
Get
	' The first argument is the column name as text and the second is the matching entry from
	' Parameters. Both name DataIniPeriodoAluguel_Prc and must be changed together.
	Dim where As AggregateParameter = New AggregateParameter("DataIniPeriodoAluguel_Prc", Parameters.DataIniPeriodoAluguel_Prc)
	' Registration goes through _clause._entity.Query, so the parameter is added to the query of
	' the entity this clause belongs to before the caller does anything with the returned object.
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

''' <summary>
''' This follows the same build, register and return sequence for FechouVenda_prc. The getter keeps
''' no cache, so each access adds one more aggregate parameter.
''' </summary>
Public ReadOnly Property FechouVenda_prc() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter("FechouVenda_prc", Parameters.FechouVenda_prc)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

''' <summary>
''' Reading DataCadastro_prc adds an aggregate for that column on the spot. A read made only to
''' inspect the value, such as a debugger evaluating the property, registers one as well.
''' </summary>
Public ReadOnly Property DataCadastro_prc() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter("DataCadastro_prc", Parameters.DataCadastro_prc)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

''' <summary>
''' DataVisao_prc follows the same pattern. The column text passed to the constructor is the bare
''' name, with no brackets or alias, unlike the keys AddJoinCondition builds for aliased joins.
''' </summary>
Public ReadOnly Property DataVisao_prc() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter("DataVisao_prc", Parameters.DataVisao_prc)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property


#End Region	

End Class
#End Region	

End Class
#End Region	

#Region "JoinClause Methods"
<System.Runtime.InteropServices.ComVisible(False)> _
Partial Public class JoinClause
''' <summary>
''' The JoinParameter stored here is the one that every member of this clause reads and writes. No
''' check is made, so a Nothing argument surfaces later as a NullReferenceException in members that
''' call into it, such as AddResultColumn.
''' </summary>
Public Sub New(JParameter As Talledex.UAU.DAL.JoinParameter)
Me._joinparameter = JParameter
End Sub

#Region "JoinClause TearOff's"

''' <summary>
''' The tear-off is created on first read and then reused, so all the cached JoinCondition
''' properties below draw from one TearOffJoinParameter built with this clause's _joinparameter.
''' </summary>
Public ReadOnly Property TearOff As TearOffJoinParameter
Get
	' Because creation is lazy, the tear-off receives whatever JoinParameter the field holds at
	' the time of this first read.
	If _tearOff Is Nothing Then
		_tearOff = new TearOffJoinParameter(_joinparameter)
	End If

	Return _tearOff
End Get
End Property

''' <summary>
''' This stays Nothing until TearOff is first read. ClearJoinConditions does not reset it, so the
''' same tear-off serves the conditions requested after a clear.
''' </summary>
Private _tearOff As TearOffJoinParameter
#End Region

''' <summary>
''' The name is forwarded unchanged to the JoinParameter as a column to return from the joined
''' table. This method does no trimming, bracketing or duplicate check.
''' </summary>
Public Sub AddResultColumn(ColumnName As String)
Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
End Sub

''' <summary>
''' Clearing the joined-table result columns is handed to the JoinParameter. Join conditions and the
''' cached condition properties are not affected by this call, so use ClearJoinConditions for those.
''' </summary>
Public Sub ClearResultColumn() 
Me._joinparameter.ClearResultColumnFromJoinedTable()
End Sub

''' <summary>
''' This clears the stored conditions directly and sets the cached _..._J fields below
''' back to Nothing, so a property read after the clear registers a new JoinCondition.
''' </summary>
Protected Sub ClearJoinConditions()
' The store is emptied and then every cache field is reset. Any cache field added to this class
' must also be set to Nothing here. Otherwise its property would keep returning a condition that
' JoinConditions no longer holds.
Me._joinparameter.JoinConditions.Clear()
' The order of these assignments has no effect. What matters is that each _..._J field declared in
' this class appears once.
Me._Num_rrc_J = Nothing
Me._Empresa_prc_J = Nothing
Me._Obra_Prc_J = Nothing
Me._NumVend_prc_J = Nothing
Me._ValorCorrecao_prcVenda_J = Nothing
Me._ValorCorrecaoAtr_prcVenda_J = Nothing
Me._ValorJurosParc_prcVenda_J = Nothing
Me._ValorMulta_prcVenda_J = Nothing
Me._ValorJuros_prcVenda_J = Nothing
Me._ValorAcres_prcVenda_J = Nothing
Me._ValorDesconto_prcVenda_J = Nothing
Me._VlrDescAdiant_prcVenda_J = Nothing
Me._ValDescontoCusta_prc_J = Nothing
Me._ValDescontoImposto_prc_J = Nothing
Me._VlCorrecaoEmb_prcVenda_J = Nothing
Me._ValorResiduo_Prc_J = Nothing
Me._Valor_PrcVenda_J = Nothing
Me._Tipo_Prc_J = Nothing
Me._NumParc_prc_J = Nothing
Me._NumParcGer_prc_J = Nothing
Me._IdxReaj_Prc_J = Nothing
Me._Multa_ven_J = Nothing
Me._MultaFracionada_ven_J = Nothing
Me._Juros_ven_J = Nothing
Me._ComoParc_Prc_J = Nothing
Me._TotParc_Prc_J = Nothing
Me._ValorTaxaBol_Prc_J = Nothing
Me._JurosParc_Prc_J = Nothing
Me._AmortParc_Prc_J = Nothing
Me._GrupoIdx_Prc_J = Nothing
Me._Data_Prc_J = Nothing
Me._DataCad_ven_J = Nothing
Me._Data_ven_J = Nothing
Me._DataCancel_ven_J = Nothing
Me._DataCessao_ven_J = Nothing
Me._DtIdxParc_Prc_J = Nothing
Me._DtJurParc_Prc_J = Nothing
Me._DataPror_prc_J = Nothing
Me._DtParc_Prc_J = Nothing
Me._BegEndParc_Prc_J = Nothing
Me._CobrarMulta_prc_J = Nothing
Me._CobrarCorrecao_prc_J = Nothing
Me._CobrarJurosAtr_prc_J = Nothing
Me._ValPrincipalReal_PrcVenda_J = Nothing
Me._ValJurosReal_PrcVenda_J = Nothing
Me._Cliente_Prc_J = Nothing
Me._NomeCliente_ven_J = Nothing
Me._Calculado_ven_J = Nothing
Me._TIPO_ven_J = Nothing
Me._Cap_Prc_J = Nothing
Me._CapCorrecaoAtr_Prc_J = Nothing
Me._CapJuros_Prc_J = Nothing
Me._CapCorrecao_Prc_J = Nothing
Me._CapMulta_Prc_J = Nothing
Me._CapJurosAtr_Prc_J = Nothing
Me._CapAcrescimo_Prc_J = Nothing
Me._CapDesconto_Prc_J = Nothing
Me._CapDescontoAntec_Prc_J = Nothing
Me._CapTaxaBol_prc_J = Nothing
Me._CapDescontoCusta_prc_J = Nothing
Me._ObraFiscal_Ven_J = Nothing
Me._ValorTot_Ven_J = Nothing
Me._VlrVendLiq_Ven_J = Nothing
Me._ValorDeposito_Venda_J = Nothing
Me._AntecipaJurosLinear_ven_J = Nothing
Me._PeriodoMesReajuste_ven_J = Nothing
Me._ZerarCorrecaoNegativa_ven_J = Nothing
Me._JuroAtrasoMensal_ven_J = Nothing
Me._CapRepasse_Prc_J = Nothing
Me._CorrecaoCrescente_ven_J = Nothing
Me._Data_Dep_J = Nothing
Me._SPEDPisCofins_ven_J = Nothing
Me._ValProvisaoCurto_Ven_J = Nothing
Me._ValProvisaoLongo_Ven_J = Nothing
Me._CorrecaoAtrasoPerson_ven_J = Nothing
Me._VlrPrincipal_PrcVenda_J = Nothing
Me._PorcSegJuros_prc_J = Nothing
Me._DataSegJuros_prc_J = Nothing
Me._CarenciaAtraso_prc_J = Nothing
Me._CarenciaAtrasoCorrecao_prc_J = Nothing
Me._CobrarJurosProRata_prc_J = Nothing
Me._CobrarJurosProRataPrimeiroMes_prc_J = Nothing
Me._StatusVenda_ven_J = Nothing
Me._JurosAnual_ven_J = Nothing
Me._PeriodoMesJuros_ven_J = Nothing
Me._ParcelaReceberExcluidaVendaCancelada_prc_J = Nothing
Me._VlrDistDescAntecipAVP_J = Nothing
Me._DataProrrogacao_Prc_J = Nothing
Me._NumCtp_Prc_J = Nothing
Me._DataCad_Prc_J = Nothing
Me._DataIniPeriodoAluguel_Prc_J = Nothing
Me._FechouVenda_prc_J = Nothing
Me._DataCadastro_prc_J = Nothing
Me._DataVisao_prc_J = Nothing
End Sub

Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
Dim CondColumn As String
' Nothing here means the column is written without an alias. ColumnParameter is dereferenced in
' both branches, so passing Nothing for it raises a NullReferenceException.
If FromJoinClause Is Nothing Then
	CondColumn = ColumnParameter.Name.Replace("@","")
Else
	' FromJoinClause._joinparameter is private, but reading it is allowed because in Visual Basic
	' private access is granted per type, and both objects are JoinClause instances.
	CondColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
End If

' The key text decides reuse. A second call with the same column and alias returns the stored
' condition, and the Operand and ColumnParameter passed on that call are ignored. The bracketed
' form and the bare form make different keys, so they never match each other.
If Me._joinparameter.JoinConditions.ContainsKey(CondColumn) Then
	AddJoinCondition = Me._joinparameter.JoinConditions.Item(CondColumn)
Else
	' A new condition gets the key, the parameter and the operand, which defaults to Equal. The
	' remaining constructor arguments are fixed values.
	AddJoinCondition = New JoinCondition(CondColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
	' The condition is added through the JoinParameter's AddJoinCondition. The ContainsKey test
	' just above is what keeps this method to one condition per key.
	Me._joinparameter.AddJoinCondition(AddJoinCondition)
End If
End Function
#Region "JoinConditions"
''' <summary>
''' This returns the cached condition for Num_rrc when there is one. Otherwise it asks the tear-off,
''' stores the answer and returns it, so later reads return the same object until
''' ClearJoinConditions resets the field.
''' </summary>
Public ReadOnly Property Num_rrc() As Talledex.UAU.DAL.JoinCondition
Get
	' The test only checks whether the field is Nothing. A condition that is changed after it was
	' cached is still the object returned.
	If Not Me._Num_rrc_J Is Nothing Then
		Return Me._Num_rrc_J
	Else
		' If the tear-off yields Nothing, the field stays Nothing and the next read asks the
		' tear-off again.
		Me._Num_rrc_J = Me.TearOff.Num_rrc
		Return Me._Num_rrc_J
	End If
End Get
End Property
''' <summary>
''' This cache is filled on the first read of Num_rrc and set back to Nothing by
''' ClearJoinConditions.
''' </summary>
Private _Num_rrc_J As Talledex.UAU.DAL.JoinCondition = Nothing

''' <summary>
''' Empresa_prc uses its own cache field, so its JoinCondition is fetched from the tear-off
''' independently of the other columns.
''' </summary>
Public ReadOnly Property Empresa_prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._Empresa_prc_J Is Nothing Then
		Return Me._Empresa_prc_J
	Else
		Me._Empresa_prc_J = Me.TearOff.Empresa_prc
		Return Me._Empresa_prc_J
	End If
End Get
End Property
Private _Empresa_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property Obra_Prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._Obra_Prc_J Is Nothing Then
		Return Me._Obra_Prc_J
	Else
		Me._Obra_Prc_J = Me.TearOff.Obra_Prc
		Return Me._Obra_Prc_J
	End If
End Get
End Property
Private _Obra_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

''' <summary>
''' NumVend_prc follows the same check, fetch and store sequence. Each getter must read and write
''' only its own field, or one column's condition would be returned for another.
''' </summary>
Public ReadOnly Property NumVend_prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._NumVend_prc_J Is Nothing Then
		Return Me._NumVend_prc_J
	Else
		Me._NumVend_prc_J = Me.TearOff.NumVend_prc
		Return Me._NumVend_prc_J
	End If
End Get
End Property
Private _NumVend_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property ValorCorrecao_prcVenda() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._ValorCorrecao_prcVenda_J Is Nothing Then
		Return Me._ValorCorrecao_prcVenda_J
	Else
		Me._ValorCorrecao_prcVenda_J = Me.TearOff.ValorCorrecao_prcVenda
		Return Me._ValorCorrecao_prcVenda_J
	End If
End Get
End Property
Private _ValorCorrecao_prcVenda_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property ValorCorrecaoAtr_prcVenda() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._ValorCorrecaoAtr_prcVenda_J Is Nothing Then
		Return Me._ValorCorrecaoAtr_prcVenda_J
	Else
		Me._ValorCorrecaoAtr_prcVenda_J = Me.TearOff.ValorCorrecaoAtr_prcVenda
		Return Me._ValorCorrecaoAtr_prcVenda_J
	End If
End Get
End Property
Private _ValorCorrecaoAtr_prcVenda_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property ValorJurosParc_prcVenda() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._ValorJurosParc_prcVenda_J Is Nothing Then
		Return Me._ValorJurosParc_prcVenda_J
	Else
		Me._ValorJurosParc_prcVenda_J = Me.TearOff.ValorJurosParc_prcVenda
		Return Me._ValorJurosParc_prcVenda_J
	End If
End Get
End Property
Private _ValorJurosParc_prcVenda_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property ValorMulta_prcVenda() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._ValorMulta_prcVenda_J Is Nothing Then
		Return Me._ValorMulta_prcVenda_J
	Else
		Me._ValorMulta_prcVenda_J = Me.TearOff.ValorMulta_prcVenda
		Return Me._ValorMulta_prcVenda_J
	End If
End Get
End Property
Private _ValorMulta_prcVenda_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property ValorJuros_prcVenda() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._ValorJuros_prcVenda_J Is Nothing Then
		Return Me._ValorJuros_prcVenda_J
	Else
		Me._ValorJuros_prcVenda_J = Me.TearOff.ValorJuros_prcVenda
		Return Me._ValorJuros_prcVenda_J
	End If
End Get
End Property
Private _ValorJuros_prcVenda_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property ValorAcres_prcVenda() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._ValorAcres_prcVenda_J Is Nothing Then
		Return Me._ValorAcres_prcVenda_J
	Else
		Me._ValorAcres_prcVenda_J = Me.TearOff.ValorAcres_prcVenda
		Return Me._ValorAcres_prcVenda_J
	End If
End Get
End Property
Private _ValorAcres_prcVenda_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property ValorDesconto_prcVenda() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._ValorDesconto_prcVenda_J Is Nothing Then
		Return Me._ValorDesconto_prcVenda_J
	Else
		Me._ValorDesconto_prcVenda_J = Me.TearOff.ValorDesconto_prcVenda
		Return Me._ValorDesconto_prcVenda_J
	End If
End Get
End Property
Private _ValorDesconto_prcVenda_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property VlrDescAdiant_prcVenda() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._VlrDescAdiant_prcVenda_J Is Nothing Then
		Return Me._VlrDescAdiant_prcVenda_J
	Else
		Me._VlrDescAdiant_prcVenda_J = Me.TearOff.VlrDescAdiant_prcVenda
		Return Me._VlrDescAdiant_prcVenda_J
	End If
End Get
End Property
Private _VlrDescAdiant_prcVenda_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property ValDescontoCusta_prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._ValDescontoCusta_prc_J Is Nothing Then
		Return Me._ValDescontoCusta_prc_J
	Else
		Me._ValDescontoCusta_prc_J = Me.TearOff.ValDescontoCusta_prc
		Return Me._ValDescontoCusta_prc_J
	End If
End Get
End Property
Private _ValDescontoCusta_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property ValDescontoImposto_prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._ValDescontoImposto_prc_J Is Nothing Then
		Return Me._ValDescontoImposto_prc_J
	Else
		Me._ValDescontoImposto_prc_J = Me.TearOff.ValDescontoImposto_prc
		Return Me._ValDescontoImposto_prc_J
	End If
End Get
End Property
Private _ValDescontoImposto_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property VlCorrecaoEmb_prcVenda() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._VlCorrecaoEmb_prcVenda_J Is Nothing Then
		Return Me._VlCorrecaoEmb_prcVenda_J
	Else
		Me._VlCorrecaoEmb_prcVenda_J = Me.TearOff.VlCorrecaoEmb_prcVenda
		Return Me._VlCorrecaoEmb_prcVenda_J
	End If
End Get
End Property
Private _VlCorrecaoEmb_prcVenda_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property ValorResiduo_Prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._ValorResiduo_Prc_J Is Nothing Then
		Return Me._ValorResiduo_Prc_J
	Else
		Me._ValorResiduo_Prc_J = Me.TearOff.ValorResiduo_Prc
		Return Me._ValorResiduo_Prc_J
	End If
End Get
End Property
Private _ValorResiduo_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

''' <summary>
''' Valor_PrcVenda and ValorResiduo_Prc have separate fields even though their names are close. Keep
''' each getter tied to the field and tear-off member with the matching name.
''' </summary>
Public ReadOnly Property Valor_PrcVenda() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._Valor_PrcVenda_J Is Nothing Then
		Return Me._Valor_PrcVenda_J
	Else
		Me._Valor_PrcVenda_J = Me.TearOff.Valor_PrcVenda
		Return Me._Valor_PrcVenda_J
	End If
End Get
End Property
Private _Valor_PrcVenda_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property Tipo_Prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._Tipo_Prc_J Is Nothing Then
		Return Me._Tipo_Prc_J
	Else
		Me._Tipo_Prc_J = Me.TearOff.Tipo_Prc
		Return Me._Tipo_Prc_J
	End If
End Get
End Property
Private _Tipo_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

''' <summary>
''' NumParc_prc and NumParcGer_prc have separate caches, so each gets its own JoinCondition from the
''' tear-off.
''' </summary>
Public ReadOnly Property NumParc_prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._NumParc_prc_J Is Nothing Then
		Return Me._NumParc_prc_J
	Else
		Me._NumParc_prc_J = Me.TearOff.NumParc_prc
		Return Me._NumParc_prc_J
	End If
End Get
End Property
Private _NumParc_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property NumParcGer_prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._NumParcGer_prc_J Is Nothing Then
		Return Me._NumParcGer_prc_J
	Else
		Me._NumParcGer_prc_J = Me.TearOff.NumParcGer_prc
		Return Me._NumParcGer_prc_J
	End If
End Get
End Property
Private _NumParcGer_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property IdxReaj_Prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._IdxReaj_Prc_J Is Nothing Then
		Return Me._IdxReaj_Prc_J
	Else
		Me._IdxReaj_Prc_J = Me.TearOff.IdxReaj_Prc
		Return Me._IdxReaj_Prc_J
	End If
End Get
End Property
Private _IdxReaj_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property Multa_ven() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._Multa_ven_J Is Nothing Then
		Return Me._Multa_ven_J
	Else
		Me._Multa_ven_J = Me.TearOff.Multa_ven
		Return Me._Multa_ven_J
	End If
End Get
End Property
Private _Multa_ven_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property MultaFracionada_ven() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._MultaFracionada_ven_J Is Nothing Then
		Return Me._MultaFracionada_ven_J
	Else
		Me._MultaFracionada_ven_J = Me.TearOff.MultaFracionada_ven
		Return Me._MultaFracionada_ven_J
	End If
End Get
End Property
Private _MultaFracionada_ven_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property Juros_ven() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._Juros_ven_J Is Nothing Then
		Return Me._Juros_ven_J
	Else
		Me._Juros_ven_J = Me.TearOff.Juros_ven
		Return Me._Juros_ven_J
	End If
End Get
End Property
Private _Juros_ven_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property ComoParc_Prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._ComoParc_Prc_J Is Nothing Then
		Return Me._ComoParc_Prc_J
	Else
		Me._ComoParc_Prc_J = Me.TearOff.ComoParc_Prc
		Return Me._ComoParc_Prc_J
	End If
End Get
End Property
Private _ComoParc_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property TotParc_Prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._TotParc_Prc_J Is Nothing Then
		Return Me._TotParc_Prc_J
	Else
		Me._TotParc_Prc_J = Me.TearOff.TotParc_Prc
		Return Me._TotParc_Prc_J
	End If
End Get
End Property
Private _TotParc_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property ValorTaxaBol_Prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._ValorTaxaBol_Prc_J Is Nothing Then
		Return Me._ValorTaxaBol_Prc_J
	Else
		Me._ValorTaxaBol_Prc_J = Me.TearOff.ValorTaxaBol_Prc
		Return Me._ValorTaxaBol_Prc_J
	End If
End Get
End Property
Private _ValorTaxaBol_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property JurosParc_Prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._JurosParc_Prc_J Is Nothing Then
		Return Me._JurosParc_Prc_J
	Else
		Me._JurosParc_Prc_J = Me.TearOff.JurosParc_Prc
		Return Me._JurosParc_Prc_J
	End If
End Get
End Property
Private _JurosParc_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property AmortParc_Prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._AmortParc_Prc_J Is Nothing Then
		Return Me._AmortParc_Prc_J
	Else
		Me._AmortParc_Prc_J = Me.TearOff.AmortParc_Prc
		Return Me._AmortParc_Prc_J
	End If
End Get
End Property
Private _AmortParc_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property GrupoIdx_Prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._GrupoIdx_Prc_J Is Nothing Then
		Return Me._GrupoIdx_Prc_J
	Else
		Me._GrupoIdx_Prc_J = Me.TearOff.GrupoIdx_Prc
		Return Me._GrupoIdx_Prc_J
	End If
End Get
End Property
Private _GrupoIdx_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

''' <summary>
''' Data_Prc, DataCad_ven and Data_ven are distinct columns with distinct caches. After
''' ClearJoinConditions, each is fetched again on its next read.
''' </summary>
Public ReadOnly Property Data_Prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._Data_Prc_J Is Nothing Then
		Return Me._Data_Prc_J
	Else
		Me._Data_Prc_J = Me.TearOff.Data_Prc
		Return Me._Data_Prc_J
	End If
End Get
End Property
Private _Data_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property DataCad_ven() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._DataCad_ven_J Is Nothing Then
		Return Me._DataCad_ven_J
	Else
		Me._DataCad_ven_J = Me.TearOff.DataCad_ven
		Return Me._DataCad_ven_J
	End If
End Get
End Property
Private _DataCad_ven_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property Data_ven() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._Data_ven_J Is Nothing Then
		Return Me._Data_ven_J
	Else
		Me._Data_ven_J = Me.TearOff.Data_ven
		Return Me._Data_ven_J
	End If
End Get
End Property
Private _Data_ven_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property DataCancel_ven() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._DataCancel_ven_J Is Nothing Then
		Return Me._DataCancel_ven_J
	Else
		Me._DataCancel_ven_J = Me.TearOff.DataCancel_ven
		Return Me._DataCancel_ven_J
	End If
End Get
End Property
Private _DataCancel_ven_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property DataCessao_ven() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._DataCessao_ven_J Is Nothing Then
		Return Me._DataCessao_ven_J
	Else
		Me._DataCessao_ven_J = Me.TearOff.DataCessao_ven
		Return Me._DataCessao_ven_J
	End If
End Get
End Property
Private _DataCessao_ven_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property DtIdxParc_Prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._DtIdxParc_Prc_J Is Nothing Then
		Return Me._DtIdxParc_Prc_J
	Else
		Me._DtIdxParc_Prc_J = Me.TearOff.DtIdxParc_Prc
		Return Me._DtIdxParc_Prc_J
	End If
End Get
End Property
Private _DtIdxParc_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property DtJurParc_Prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._DtJurParc_Prc_J Is Nothing Then
		Return Me._DtJurParc_Prc_J
	Else
		Me._DtJurParc_Prc_J = Me.TearOff.DtJurParc_Prc
		Return Me._DtJurParc_Prc_J
	End If
End Get
End Property
Private _DtJurParc_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property DataPror_prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._DataPror_prc_J Is Nothing Then
		Return Me._DataPror_prc_J
	Else
		Me._DataPror_prc_J = Me.TearOff.DataPror_prc
		Return Me._DataPror_prc_J
	End If
End Get
End Property
Private _DataPror_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property DtParc_Prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._DtParc_Prc_J Is Nothing Then
		Return Me._DtParc_Prc_J
	Else
		Me._DtParc_Prc_J = Me.TearOff.DtParc_Prc
		Return Me._DtParc_Prc_J
	End If
End Get
End Property
Private _DtParc_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property BegEndParc_Prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._BegEndParc_Prc_J Is Nothing Then
		Return Me._BegEndParc_Prc_J
	Else
		Me._BegEndParc_Prc_J = Me.TearOff.BegEndParc_Prc
		Return Me._BegEndParc_Prc_J
	End If
End Get
End Property
Private _BegEndParc_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

''' <summary>
''' The three Cobrar properties each cache their own condition. Reading one does not fetch the
''' others.
''' </summary>
Public ReadOnly Property CobrarMulta_prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._CobrarMulta_prc_J Is Nothing Then
		Return Me._CobrarMulta_prc_J
	Else
		Me._CobrarMulta_prc_J = Me.TearOff.CobrarMulta_prc
		Return Me._CobrarMulta_prc_J
	End If
End Get
End Property
Private _CobrarMulta_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property CobrarCorrecao_prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._CobrarCorrecao_prc_J Is Nothing Then
		Return Me._CobrarCorrecao_prc_J
	Else
		Me._CobrarCorrecao_prc_J = Me.TearOff.CobrarCorrecao_prc
		Return Me._CobrarCorrecao_prc_J
	End If
End Get
End Property
Private _CobrarCorrecao_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property CobrarJurosAtr_prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._CobrarJurosAtr_prc_J Is Nothing Then
		Return Me._CobrarJurosAtr_prc_J
	Else
		Me._CobrarJurosAtr_prc_J = Me.TearOff.CobrarJurosAtr_prc
		Return Me._CobrarJurosAtr_prc_J
	End If
End Get
End Property
Private _CobrarJurosAtr_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property ValPrincipalReal_PrcVenda() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._ValPrincipalReal_PrcVenda_J Is Nothing Then
		Return Me._ValPrincipalReal_PrcVenda_J
	Else
		Me._ValPrincipalReal_PrcVenda_J = Me.TearOff.ValPrincipalReal_PrcVenda
		Return Me._ValPrincipalReal_PrcVenda_J
	End If
End Get
End Property
Private _ValPrincipalReal_PrcVenda_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property ValJurosReal_PrcVenda() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._ValJurosReal_PrcVenda_J Is Nothing Then
		Return Me._ValJurosReal_PrcVenda_J
	Else
		Me._ValJurosReal_PrcVenda_J = Me.TearOff.ValJurosReal_PrcVenda
		Return Me._ValJurosReal_PrcVenda_J
	End If
End Get
End Property
Private _ValJurosReal_PrcVenda_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property Cliente_Prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._Cliente_Prc_J Is Nothing Then
		Return Me._Cliente_Prc_J
	Else
		Me._Cliente_Prc_J = Me.TearOff.Cliente_Prc
		Return Me._Cliente_Prc_J
	End If
End Get
End Property
Private _Cliente_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property NomeCliente_ven() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._NomeCliente_ven_J Is Nothing Then
		Return Me._NomeCliente_ven_J
	Else
		Me._NomeCliente_ven_J = Me.TearOff.NomeCliente_ven
		Return Me._NomeCliente_ven_J
	End If
End Get
End Property
Private _NomeCliente_ven_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property Calculado_ven() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._Calculado_ven_J Is Nothing Then
		Return Me._Calculado_ven_J
	Else
		Me._Calculado_ven_J = Me.TearOff.Calculado_ven
		Return Me._Calculado_ven_J
	End If
End Get
End Property
Private _Calculado_ven_J As Talledex.UAU.DAL.JoinCondition = Nothing

Public ReadOnly Property TIPO_ven() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._TIPO_ven_J Is Nothing Then
		Return Me._TIPO_ven_J
	Else
		Me._TIPO_ven_J = Me.TearOff.TIPO_ven
		Return Me._TIPO_ven_J
	End If
End Get
End Property
Private _TIPO_ven_J As Talledex.UAU.DAL.JoinCondition = Nothing

''' <summary>
''' Cap_Prc is the last column in this region with a cached property. The fields declared after it
''' use the same Nothing-initialized form.
''' </summary>
Public ReadOnly Property Cap_Prc() As Talledex.UAU.DAL.JoinCondition
Get
	If Not Me._Cap_Prc_J Is Nothing Then
		Return Me._Cap_Prc_J
	Else
		Me._Cap_Prc_J = Me.TearOff.Cap_Prc
		Return Me._Cap_Prc_J
	End If
End Get
End Property
Private _Cap_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

''' <summary>
''' Each of these fields starts as Nothing and is set back to Nothing by ClearJoinConditions,
''' together with the fields above.
''' </summary>
Private _CapCorrecaoAtr_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _CapJuros_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _CapCorrecao_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _CapMulta_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _CapJurosAtr_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _CapAcrescimo_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _CapDesconto_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _CapDescontoAntec_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _CapTaxaBol_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _CapDescontoCusta_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _ObraFiscal_Ven_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _ValorTot_Ven_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _VlrVendLiq_Ven_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _ValorDeposito_Venda_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _AntecipaJurosLinear_ven_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _PeriodoMesReajuste_ven_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _ZerarCorrecaoNegativa_ven_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _JuroAtrasoMensal_ven_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _CapRepasse_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _CorrecaoCrescente_ven_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _Data_Dep_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _SPEDPisCofins_ven_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _ValProvisaoCurto_Ven_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _ValProvisaoLongo_Ven_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _CorrecaoAtrasoPerson_ven_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _VlrPrincipal_PrcVenda_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _PorcSegJuros_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _DataSegJuros_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _CarenciaAtraso_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _CarenciaAtrasoCorrecao_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _CobrarJurosProRata_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _CobrarJurosProRataPrimeiroMes_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _StatusVenda_ven_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _JurosAnual_ven_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _PeriodoMesJuros_ven_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _ParcelaReceberExcluidaVendaCancelada_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _VlrDistDescAntecipAVP_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _DataProrrogacao_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _NumCtp_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _DataCad_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
''' <summary>
''' Like every cache field, this one must stay in the reset list in ClearJoinConditions whenever it
''' is renamed.
''' </summary>
Private _DataIniPeriodoAluguel_Prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _FechouVenda_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _DataCadastro_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _DataVisao_prc_J As Talledex.UAU.DAL.JoinCondition = Nothing

#End Region			

''' <summary>
''' The constructor sets this field, and TearOff passes it to the tear-off. AddJoinCondition,
''' AddResultColumn, ClearResultColumn and ClearJoinConditions all act on it, and AddJoinCondition
''' also reads it from the FromJoinClause argument to get that clause's alias.
''' </summary>
Private _joinparameter As Talledex.UAU.DAL.JoinParameter
End Class

#End Region	

End Class
