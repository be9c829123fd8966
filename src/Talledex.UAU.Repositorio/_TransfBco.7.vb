' Supplies column-level join conditions for TransfBco queries built with the DAL's dynamic query
' types. A JoinsProxy indexer, keyed by join alias, wraps an existing join entry in a JoinClause.
' Each JoinClause property hands back a JoinCondition that it fetches once through its TearOff
' member and then keeps in a field. TearOffJoinParameter does the work against one JoinParameter:
' each of its properties either registers a new equality condition for its column in that
' parameter's JoinConditions collection, or returns the one already registered under that name.
' That collection is the shared state, and any property may grow it on first read.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.StoreProcedure
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _TransfBco
    Inherits SqlClientEntity

#Region "Query Logic"
Partial Public Class JoinClause


''' <summary>
''' Fetches the CapDebito_tb condition from TearOff on the first read and returns the same object on
''' later reads, so repeated use of this property on one JoinClause works on a single condition.
''' </summary>
Public ReadOnly Property CapDebito_tb() As JoinCondition
Get
' Only this Nothing test keeps TearOff from being consulted again; if _CapDebito_tb_J were reset
' to Nothing, the next read would fetch from TearOff anew.
If _CapDebito_tb_J Is Nothing Then
	_CapDebito_tb_J = Me.TearOff.CapDebito_tb
End If
Return _CapDebito_tb_J
End Get
End Property

''' <summary>
''' Same fetch-once pattern as CapDebito_tb, cached in _CapCredito_tb_J.
''' </summary>
Public ReadOnly Property CapCredito_tb() As JoinCondition
Get
If _CapCredito_tb_J Is Nothing Then
	_CapCredito_tb_J = Me.TearOff.CapCredito_tb
End If
Return _CapCredito_tb_J
End Get
End Property

''' <summary>
''' Fetch-once access to the EmpresaCred_tb condition; the cache field and the TearOff member share
''' the column's name, and a new column needs both.
''' </summary>
Public ReadOnly Property EmpresaCred_tb() As JoinCondition
Get
If _EmpresaCred_tb_J Is Nothing Then
	_EmpresaCred_tb_J = Me.TearOff.EmpresaCred_tb
End If
Return _EmpresaCred_tb_J
End Get
End Property

''' <summary>
''' Fetch-once access to HistLancCred_tb, cached in _HistLancCred_tb_J.
''' </summary>
Public ReadOnly Property HistLancCred_tb() As JoinCondition
Get
If _HistLancCred_tb_J Is Nothing Then
	_HistLancCred_tb_J = Me.TearOff.HistLancCred_tb
End If
Return _HistLancCred_tb_J
End Get
End Property

Public ReadOnly Property TipoTransf_tb() As JoinCondition
Get
If _TipoTransf_tb_J Is Nothing Then
	_TipoTransf_tb_J = Me.TearOff.TipoTransf_tb
End If
Return _TipoTransf_tb_J
End Get
End Property

''' <summary>
''' Fetch-once access to Externa_tb; like the others, the getter never returns a value it did not
''' get from TearOff.
''' </summary>
Public ReadOnly Property Externa_tb() As JoinCondition
Get
If _Externa_tb_J Is Nothing Then
	_Externa_tb_J = Me.TearOff.Externa_tb
End If
Return _Externa_tb_J
End Get
End Property

''' <summary>
''' ObraDeb_tb and ObraCred_tb below follow the same debit/credit pairing as CapDebito_tb and
''' CapCredito_tb, each with its own cache field.
''' </summary>
Public ReadOnly Property ObraDeb_tb() As JoinCondition
Get
If _ObraDeb_tb_J Is Nothing Then
	_ObraDeb_tb_J = Me.TearOff.ObraDeb_tb
End If
Return _ObraDeb_tb_J
End Get
End Property

Public ReadOnly Property ObraCred_tb() As JoinCondition
Get
If _ObraCred_tb_J Is Nothing Then
	_ObraCred_tb_J = Me.TearOff.ObraCred_tb
End If
Return _ObraCred_tb_J
End Get
End Property

Public ReadOnly Property ConvenioConta_tb() As JoinCondition
Get
If _ConvenioConta_tb_J Is Nothing Then
	_ConvenioConta_tb_J = Me.TearOff.ConvenioConta_tb
End If
Return _ConvenioConta_tb_J
End Get
End Property

''' <summary>
''' Fetch-once access to CategMovFinDebito_tb, cached separately from any CategMovFin_tb condition.
''' </summary>
Public ReadOnly Property CategMovFinDebito_tb() As JoinCondition
Get
If _CategMovFinDebito_tb_J Is Nothing Then
	_CategMovFinDebito_tb_J = Me.TearOff.CategMovFinDebito_tb
End If
Return _CategMovFinDebito_tb_J
End Get
End Property

Public ReadOnly Property DataExtratoAud_tb() As JoinCondition
Get
If _DataExtratoAud_tb_J Is Nothing Then
	_DataExtratoAud_tb_J = Me.TearOff.DataExtratoAud_tb
End If
Return _DataExtratoAud_tb_J
End Get
End Property

''' <summary>
''' Fetch-once access to EnviarSPEDReinf_tb, cached in _EnviarSPEDReinf_tb_J.
''' </summary>
Public ReadOnly Property EnviarSPEDReinf_tb() As JoinCondition
Get
If _EnviarSPEDReinf_tb_J Is Nothing Then
	_EnviarSPEDReinf_tb_J = Me.TearOff.EnviarSPEDReinf_tb
End If
Return _EnviarSPEDReinf_tb_J
End Get
End Property

''' <summary>
''' Fetch-once access to CodigoTnrr_tb; it follows the same pattern as every other property in this
''' class.
''' </summary>
Public ReadOnly Property CodigoTnrr_tb() As JoinCondition
Get
If _CodigoTnrr_tb_J Is Nothing Then
	_CodigoTnrr_tb_J = Me.TearOff.CodigoTnrr_tb
End If
Return _CodigoTnrr_tb_J
End Get
End Property


''' <summary>
''' Wraps one JoinParameter and exposes one property per TransfBco column. Reading a property is not
''' free of side effects, because the first read of a column adds a condition to the wrapped
''' parameter.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TearOffJoinParameter

''' <summary>
''' Stores the given JoinParameter unchecked, so a Nothing argument fails only when a property first
''' reads _clause.JoinConditions.
''' </summary>
Public Sub New(ByVal clause As JoinParameter)
	Me._clause = clause
End Sub


''' <summary>
''' Registers on first use. If no condition named Empresa_tb exists yet, builds one bound to
''' _TransfBco.Parameters.Empresa_tb with the Equal operand and adds it; otherwise returns the
''' registered one. Example: reading Empresa_tb twice on one wrapper adds a condition on the first
''' read and returns that same object on the second, so this property never adds a second Empresa_tb
''' entry.
''' </summary>
Public ReadOnly Property Empresa_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		' The literal "Empresa_tb" appears in the check, the constructor and the lookup; all three
		' must stay identical, or a read could add a condition the check never finds.
		If(Not Me._clause.JoinConditions.ContainsKey("Empresa_tb")) Then
			' Every condition created in this class starts with WhereParameter.Operand.Equal and
			' "TransfBco" as its last argument; nothing here changes them afterwards.
			where = New JoinCondition("Empresa_tb", _TransfBco.Parameters.Empresa_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			' This branch is taken whenever the name is already present, no matter which code
			' added it, so the returned object may already carry state set elsewhere.
			where = Me._clause.JoinConditions("Empresa_tb")
		End If

		' The caller gets the very object held in the collection, so changes made through it show
		' up in the JoinParameter too.
		Return where
	End Get
End Property

''' <summary>
''' Same register-or-reuse logic keyed by "NumDoc_tb" and bound to _TransfBco.Parameters.NumDoc_tb.
''' </summary>
Public ReadOnly Property NumDoc_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("NumDoc_tb")) Then
			where = New JoinCondition("NumDoc_tb", _TransfBco.Parameters.NumDoc_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("NumDoc_tb")
		End If

		Return where
	End Get
End Property

''' <summary>
''' Register-or-reuse for Data_tb; a single Equal condition is created, so the column gets no range
''' form from this property.
''' </summary>
Public ReadOnly Property Data_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("Data_tb")) Then
			where = New JoinCondition("Data_tb", _TransfBco.Parameters.Data_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("Data_tb")
		End If

		Return where
	End Get
End Property

''' <summary>
''' BcoDeb_tb and ContaDeb_tb, and BcoCred_tb and ContaCred_tb below, are separate keys, so
''' debit-side and credit-side conditions never overwrite each other.
''' </summary>
Public ReadOnly Property BcoDeb_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("BcoDeb_tb")) Then
			where = New JoinCondition("BcoDeb_tb", _TransfBco.Parameters.BcoDeb_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("BcoDeb_tb")
		End If

		Return where
	End Get
End Property

Public ReadOnly Property ContaDeb_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("ContaDeb_tb")) Then
			where = New JoinCondition("ContaDeb_tb", _TransfBco.Parameters.ContaDeb_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("ContaDeb_tb")
		End If

		Return where
	End Get
End Property

Public ReadOnly Property BcoCred_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("BcoCred_tb")) Then
			where = New JoinCondition("BcoCred_tb", _TransfBco.Parameters.BcoCred_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("BcoCred_tb")
		End If

		Return where
	End Get
End Property

Public ReadOnly Property ContaCred_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("ContaCred_tb")) Then
			where = New JoinCondition("ContaCred_tb", _TransfBco.Parameters.ContaCred_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("ContaCred_tb")
		End If

		Return where
	End Get
End Property

''' <summary>
''' Register-or-reuse for Valor_tb, bound to _TransfBco.Parameters.Valor_tb.
''' </summary>
Public ReadOnly Property Valor_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("Valor_tb")) Then
			where = New JoinCondition("Valor_tb", _TransfBco.Parameters.Valor_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("Valor_tb")
		End If

		Return where
	End Get
End Property

''' <summary>
''' Register-or-reuse for UsrAlt_tb; the key and Parameters member must match the column name
''' exactly.
''' </summary>
Public ReadOnly Property UsrAlt_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("UsrAlt_tb")) Then
			where = New JoinCondition("UsrAlt_tb", _TransfBco.Parameters.UsrAlt_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("UsrAlt_tb")
		End If

		Return where
	End Get
End Property

Public ReadOnly Property Obs_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("Obs_tb")) Then
			where = New JoinCondition("Obs_tb", _TransfBco.Parameters.Obs_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("Obs_tb")
		End If

		Return where
	End Get
End Property

''' <summary>
''' Register-or-reuse for Tipo_tb; this key is distinct from TipoTransf_tb and TipoPgto_tb, which
''' get their own entries.
''' </summary>
Public ReadOnly Property Tipo_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("Tipo_tb")) Then
			where = New JoinCondition("Tipo_tb", _TransfBco.Parameters.Tipo_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("Tipo_tb")
		End If

		Return where
	End Get
End Property

Public ReadOnly Property Status_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("Status_tb")) Then
			where = New JoinCondition("Status_tb", _TransfBco.Parameters.Status_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("Status_tb")
		End If

		Return where
	End Get
End Property

''' <summary>
''' Register-or-reuse for HistLanc_tb, kept apart from HistLancCred_tb further down.
''' </summary>
Public ReadOnly Property HistLanc_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("HistLanc_tb")) Then
			where = New JoinCondition("HistLanc_tb", _TransfBco.Parameters.HistLanc_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("HistLanc_tb")
		End If

		Return where
	End Get
End Property

''' <summary>
''' Register-or-reuse for CategMovFin_tb, kept apart from CategMovFinDebito_tb.
''' </summary>
Public ReadOnly Property CategMovFin_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("CategMovFin_tb")) Then
			where = New JoinCondition("CategMovFin_tb", _TransfBco.Parameters.CategMovFin_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("CategMovFin_tb")
		End If

		Return where
	End Get
End Property

''' <summary>
''' This key is spelled with an upper-case T, matching _TransfBco.Parameters.Anexos_Tb; any new
''' lookup must use the same spelling.
''' </summary>
Public ReadOnly Property Anexos_Tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("Anexos_Tb")) Then
			where = New JoinCondition("Anexos_Tb", _TransfBco.Parameters.Anexos_Tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("Anexos_Tb")
		End If

		Return where
	End Get
End Property

''' <summary>
''' UsrCad_tb and DataCad_tb, and DataAlt_tb below, each get their own entry through the same
''' register-or-reuse steps.
''' </summary>
Public ReadOnly Property UsrCad_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("UsrCad_tb")) Then
			where = New JoinCondition("UsrCad_tb", _TransfBco.Parameters.UsrCad_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("UsrCad_tb")
		End If

		Return where
	End Get
End Property

Public ReadOnly Property DataCad_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("DataCad_tb")) Then
			where = New JoinCondition("DataCad_tb", _TransfBco.Parameters.DataCad_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("DataCad_tb")
		End If

		Return where
	End Get
End Property

Public ReadOnly Property DataAlt_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("DataAlt_tb")) Then
			where = New JoinCondition("DataAlt_tb", _TransfBco.Parameters.DataAlt_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("DataAlt_tb")
		End If

		Return where
	End Get
End Property

''' <summary>
''' Register-or-reuse for NossoNumero_tb, bound to _TransfBco.Parameters.NossoNumero_tb.
''' </summary>
Public ReadOnly Property NossoNumero_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("NossoNumero_tb")) Then
			where = New JoinCondition("NossoNumero_tb", _TransfBco.Parameters.NossoNumero_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("NossoNumero_tb")
		End If

		Return where
	End Get
End Property

''' <summary>
''' FormaPgto_tb and TipoPgto_tb are independent keys, so setting one condition leaves the other
''' unregistered until it is read.
''' </summary>
Public ReadOnly Property FormaPgto_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("FormaPgto_tb")) Then
			where = New JoinCondition("FormaPgto_tb", _TransfBco.Parameters.FormaPgto_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("FormaPgto_tb")
		End If

		Return where
	End Get
End Property

Public ReadOnly Property TipoPgto_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("TipoPgto_tb")) Then
			where = New JoinCondition("TipoPgto_tb", _TransfBco.Parameters.TipoPgto_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("TipoPgto_tb")
		End If

		Return where
	End Get
End Property

''' <summary>
''' Register-or-reuse for CapDebito_tb, under the same key name as the JoinClause property of that
''' name.
''' </summary>
Public ReadOnly Property CapDebito_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("CapDebito_tb")) Then
			where = New JoinCondition("CapDebito_tb", _TransfBco.Parameters.CapDebito_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("CapDebito_tb")
		End If

		Return where
	End Get
End Property

Public ReadOnly Property CapCredito_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("CapCredito_tb")) Then
			where = New JoinCondition("CapCredito_tb", _TransfBco.Parameters.CapCredito_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("CapCredito_tb")
		End If

		Return where
	End Get
End Property

''' <summary>
''' Register-or-reuse for EmpresaCred_tb, separate from the Empresa_tb entry.
''' </summary>
Public ReadOnly Property EmpresaCred_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("EmpresaCred_tb")) Then
			where = New JoinCondition("EmpresaCred_tb", _TransfBco.Parameters.EmpresaCred_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("EmpresaCred_tb")
		End If

		Return where
	End Get
End Property

Public ReadOnly Property HistLancCred_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("HistLancCred_tb")) Then
			where = New JoinCondition("HistLancCred_tb", _TransfBco.Parameters.HistLancCred_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("HistLancCred_tb")
		End If

		Return where
	End Get
End Property

''' <summary>
''' Register-or-reuse for TipoTransf_tb, keyed and bound by the same literal as every other property
''' here.
''' </summary>
Public ReadOnly Property TipoTransf_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("TipoTransf_tb")) Then
			where = New JoinCondition("TipoTransf_tb", _TransfBco.Parameters.TipoTransf_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("TipoTransf_tb")
		End If

		Return where
	End Get
End Property

Public ReadOnly Property Externa_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("Externa_tb")) Then
			where = New JoinCondition("Externa_tb", _TransfBco.Parameters.Externa_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("Externa_tb")
		End If

		Return where
	End Get
End Property

''' <summary>
''' ObraDeb_tb and ObraCred_tb register separate entries, so a join on both sides needs both reads.
''' </summary>
Public ReadOnly Property ObraDeb_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("ObraDeb_tb")) Then
			where = New JoinCondition("ObraDeb_tb", _TransfBco.Parameters.ObraDeb_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("ObraDeb_tb")
		End If

		Return where
	End Get
End Property

Public ReadOnly Property ObraCred_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("ObraCred_tb")) Then
			where = New JoinCondition("ObraCred_tb", _TransfBco.Parameters.ObraCred_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("ObraCred_tb")
		End If

		Return where
	End Get
End Property

''' <summary>
''' Register-or-reuse for ConvenioConta_tb, bound to _TransfBco.Parameters.ConvenioConta_tb.
''' </summary>
Public ReadOnly Property ConvenioConta_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("ConvenioConta_tb")) Then
			where = New JoinCondition("ConvenioConta_tb", _TransfBco.Parameters.ConvenioConta_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("ConvenioConta_tb")
		End If

		Return where
	End Get
End Property

Public ReadOnly Property CategMovFinDebito_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("CategMovFinDebito_tb")) Then
			where = New JoinCondition("CategMovFinDebito_tb", _TransfBco.Parameters.CategMovFinDebito_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("CategMovFinDebito_tb")
		End If

		Return where
	End Get
End Property

''' <summary>
''' Register-or-reuse for DataExtratoAud_tb; like Data_tb, it starts with Equal.
''' </summary>
Public ReadOnly Property DataExtratoAud_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("DataExtratoAud_tb")) Then
			where = New JoinCondition("DataExtratoAud_tb", _TransfBco.Parameters.DataExtratoAud_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("DataExtratoAud_tb")
		End If

		Return where
	End Get
End Property

''' <summary>
''' Register-or-reuse for EnviarSPEDReinf_tb.
''' </summary>
Public ReadOnly Property EnviarSPEDReinf_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("EnviarSPEDReinf_tb")) Then
			where = New JoinCondition("EnviarSPEDReinf_tb", _TransfBco.Parameters.EnviarSPEDReinf_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("EnviarSPEDReinf_tb")
		End If

		Return where
	End Get
End Property

''' <summary>
''' Register-or-reuse for CodigoTnrr_tb, which closes the per-column properties of this wrapper.
''' </summary>
Public ReadOnly Property CodigoTnrr_tb() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If(Not Me._clause.JoinConditions.ContainsKey("CodigoTnrr_tb")) Then
			where = New JoinCondition("CodigoTnrr_tb", _TransfBco.Parameters.CodigoTnrr_tb, "", WhereParameter.Operand.Equal, False, Nothing, "TransfBco")
			Me._clause.AddJoinCondition(where)
		Else
			where = Me._clause.JoinConditions("CodigoTnrr_tb")
		End If

		Return where
	End Get
End Property

''' <summary>
''' The JoinParameter that every property reads and adds to. It is set only in the constructor, so
''' all conditions from one wrapper land in the same collection.
''' </summary>
Private _clause as JoinParameter
End Class
End Class

''' <summary>
''' Typed view over ListJoinsParameter that turns an alias lookup into a JoinClause for TransfBco
''' columns.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class JoinsProxy
Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter


''' <summary>
''' Returns Nothing rather than throwing for an unknown alias, so callers must test the result
''' before reading any column property. Example: looking up an alias that was never added yields
''' Nothing, and reading .CapDebito_tb on it raises a NullReferenceException.
''' </summary>
Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
Get
	' Contains is checked first, so an absent alias gives Nothing instead of whatever the base
	' Item does for a missing key.
	If(MyBase.Contains(JoinedAlias)) Then
		' Builds a new JoinClause on every call rather than reusing one, so per-instance state of
		' JoinClause is not kept between two lookups of the same alias.
		Return New JoinClause(MyBase.Item(JoinedAlias))
	Else
		' The Nothing result is the only signal of a missing alias, because no exception or flag
		' is raised.
		Return Nothing
	End If
End Get
End Property	
End Class

#End Region	

End Class
