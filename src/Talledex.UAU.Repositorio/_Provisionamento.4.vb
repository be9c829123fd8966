' Gives the _Provisionamento entity typed access to its column fields and a builder for equality
' filters on those columns. MyFields stores one UAUADODB.Field per column in a backing field, with
' plain get and set. WhereClause is bound to one BusinessEntity. Its per-column properties all go
' through a single lazily built TearOffWhereParameter, which creates a WhereParameter and
' registers it on the entity's Query against its QuerySource. Each WhereClause property caches the
' parameter it received, so a column is registered once until WhereClauseReset clears the caches
' and flushes the query's where parameters.
Option Strict On
Option Explicit On

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Provisionamento
    Inherits SqlClientEntity

Partial Private Class MyFields

#Region "CAPINSS_Prov"

''' <summary>
''' MyFields properties hold UAUADODB.Field objects, not column values. The getter returns the
''' stored field object itself and the setter replaces it, so reads and writes of the column value
''' happen through the object returned here. Nothing is validated: assigning Nothing stores Nothing,
''' and a later read returns Nothing.
''' </summary>
Public Property CAPINSS_Prov() As UAUADODB.Field
Get
	Return _CAPINSS_Prov
End Get
Set(ByVal Value As UAUADODB.Field)
	_CAPINSS_Prov = Value
End Set
End Property

#End Region	

#Region "ValorFGTSAcum_Prov"

''' <summary>
''' This property and the next three (the FGTS and INSS amounts) follow the same pass-through
''' pattern. No MyFields property reads or depends on another, so they can be assigned in any order.
''' </summary>
Public Property ValorFGTSAcum_Prov() As UAUADODB.Field
Get
	Return _ValorFGTSAcum_Prov
End Get
Set(ByVal Value As UAUADODB.Field)
	_ValorFGTSAcum_Prov = Value
End Set
End Property

#End Region	

#Region "ValorInssAcum_Prov"

Public Property ValorInssAcum_Prov() As UAUADODB.Field
Get
	Return _ValorInssAcum_Prov
End Get
Set(ByVal Value As UAUADODB.Field)
	_ValorInssAcum_Prov = Value
End Set
End Property

#End Region	

#Region "ValorFGTSMes_Prov"

Public Property ValorFGTSMes_Prov() As UAUADODB.Field
Get
	Return _ValorFGTSMes_Prov
End Get
Set(ByVal Value As UAUADODB.Field)
	_ValorFGTSMes_Prov = Value
End Set
End Property

#End Region	

#Region "ValorInssMes_Prov"

Public Property ValorInssMes_Prov() As UAUADODB.Field
Get
	Return _ValorInssMes_Prov
End Get
Set(ByVal Value As UAUADODB.Field)
	_ValorInssMes_Prov = Value
End Set
End Property

#End Region	

#Region "ValorBaixaMes_Prov"

Public Property ValorBaixaMes_Prov() As UAUADODB.Field
Get
	Return _ValorBaixaMes_Prov
End Get
Set(ByVal Value As UAUADODB.Field)
	_ValorBaixaMes_Prov = Value
End Set
End Property

#End Region	

#Region "BaseRemuneracao_Prov"

Public Property BaseRemuneracao_Prov() As UAUADODB.Field
Get
	Return _BaseRemuneracao_Prov
End Get
Set(ByVal Value As UAUADODB.Field)
	_BaseRemuneracao_Prov = Value
End Set
End Property

#End Region	

#Region "ValorVerbasFixas_Prov"

Public Property ValorVerbasFixas_Prov() As UAUADODB.Field
Get
	Return _ValorVerbasFixas_Prov
End Get
Set(ByVal Value As UAUADODB.Field)
	_ValorVerbasFixas_Prov = Value
End Set
End Property

#End Region	

#Region "ValorMedias_Prov"

Public Property ValorMedias_Prov() As UAUADODB.Field
Get
	Return _ValorMedias_Prov
End Get
Set(ByVal Value As UAUADODB.Field)
	_ValorMedias_Prov = Value
End Set
End Property

#End Region	

#Region "ValorSalario_Prov"

Public Property ValorSalario_Prov() As UAUADODB.Field
Get
	Return _ValorSalario_Prov
End Get
Set(ByVal Value As UAUADODB.Field)
	_ValorSalario_Prov = Value
End Set
End Property

#End Region	

#Region "DataCad_Prov"

''' <summary>
''' DataCad_Prov and UsrCad_Prov use the same UAUADODB.Field type as the monetary columns, so
''' nothing at this level tells a date or text column apart from a numeric one.
''' </summary>
Public Property DataCad_Prov() As UAUADODB.Field
Get
	Return _DataCad_Prov
End Get
Set(ByVal Value As UAUADODB.Field)
	_DataCad_Prov = Value
End Set
End Property

#End Region	

#Region "UsrCad_Prov"

Public Property UsrCad_Prov() As UAUADODB.Field
Get
	Return _UsrCad_Prov
End Get
Set(ByVal Value As UAUADODB.Field)
	_UsrCad_Prov = Value
End Set
End Property

#End Region	

#Region "ValorCalculo_Prov"

''' <summary>
''' The four ValorCalculo fields are independent stores. No property here computes one from another,
''' so each must be assigned on its own.
''' </summary>
Public Property ValorCalculo_Prov() As UAUADODB.Field
Get
	Return _ValorCalculo_Prov
End Get
Set(ByVal Value As UAUADODB.Field)
	_ValorCalculo_Prov = Value
End Set
End Property

#End Region	

#Region "ValorCalculoTerco_Prov"

Public Property ValorCalculoTerco_Prov() As UAUADODB.Field
Get
	Return _ValorCalculoTerco_Prov
End Get
Set(ByVal Value As UAUADODB.Field)
	_ValorCalculoTerco_Prov = Value
End Set
End Property

#End Region	

#Region "ValorCalculoDobro_Prov"

Public Property ValorCalculoDobro_Prov() As UAUADODB.Field
Get
	Return _ValorCalculoDobro_Prov
End Get
Set(ByVal Value As UAUADODB.Field)
	_ValorCalculoDobro_Prov = Value
End Set
End Property

#End Region	

#Region "ValorCalculoDobroTerco_Prov"

Public Property ValorCalculoDobroTerco_Prov() As UAUADODB.Field
Get
	Return _ValorCalculoDobroTerco_Prov
End Get
Set(ByVal Value As UAUADODB.Field)
	_ValorCalculoDobroTerco_Prov = Value
End Set
End Property

#End Region	

#Region "Num_Prov"

''' <summary>
''' Num_Prov, EmpresaProc_Prov and ObraProc_Prov are plain slots like the rest. Replacing one of
''' them does not touch the WhereClause conditions for the same column.
''' </summary>
Public Property Num_Prov() As UAUADODB.Field
Get
	Return _Num_Prov
End Get
Set(ByVal Value As UAUADODB.Field)
	_Num_Prov = Value
End Set
End Property

#End Region	

#Region "EmpresaProc_Prov"

Public Property EmpresaProc_Prov() As UAUADODB.Field
Get
	Return _EmpresaProc_Prov
End Get
Set(ByVal Value As UAUADODB.Field)
	_EmpresaProc_Prov = Value
End Set
End Property

#End Region	

#Region "ObraProc_Prov"

Public Property ObraProc_Prov() As UAUADODB.Field
Get
	Return _ObraProc_Prov
End Get
Set(ByVal Value As UAUADODB.Field)
	_ObraProc_Prov = Value
End Set
End Property

#End Region	

#Region "QtdeAvosUmTerco_Prov"

Public Property QtdeAvosUmTerco_Prov() As UAUADODB.Field
Get
	Return _QtdeAvosUmTerco_Prov
End Get
Set(ByVal Value As UAUADODB.Field)
	_QtdeAvosUmTerco_Prov = Value
End Set
End Property

#End Region	

End Class

<System.Runtime.InteropServices.ComVisible(False)>
Partial Public Class WhereClause

''' <summary>
''' Binds the clause to the entity whose Query receives every condition created through it. All
''' tear-off properties reach the query through this reference, so a clause built with Nothing
''' throws a NullReferenceException on the first condition accessed.
''' </summary>
Public Sub New(ByVal entity As BusinessEntity)
Me._entity = entity
End Sub

Public ReadOnly Property TearOff As TearOffWhereParameter
Get

	' Built on first use and reused afterwards, so every cached property in this clause shares one
	' TearOffWhereParameter.
	If _tearOff Is Nothing Then
		_tearOff = new TearOffWhereParameter(Me)
	End If

	Return _tearOff
End Get
End Property

#Region "TearOff's"
<System.Runtime.InteropServices.ComVisible(False)>
Partial Public Class TearOffWhereParameter

''' <summary>
''' TearOffWhereParameter is the uncached layer: it keeps only a reference to its owning WhereClause
''' and builds and registers a fresh condition on every property read. Reading the same property
''' here twice adds two equality conditions for one column to the query.
''' </summary>
Public Sub New(ByVal clause As WhereClause)
	Me._clause = clause
End Sub


	Public ReadOnly Property Empresa_Prov() As WhereParameter
		Get
			' The condition is registered before it is returned, so the query already holds it
			' even if the caller discards the result.
			Dim where As WhereParameter = New WhereParameter("Empresa_Prov", Parameters.Empresa_Prov, WhereParameter.Operand.Equal)
			' Registration targets the entity's QuerySource within its Query, so the condition
			' applies to that source of the entity passed to the WhereClause constructor.
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Obra_Prov() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Obra_Prov", Parameters.Obra_Prov, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumCapRH_Prov() As WhereParameter
		Get
			' Each tear-off property pairs a column name string with the Parameters entry of the
			' same name. Adding a column means adding a property here with both, a cached property
			' and _W field in WhereClause, and a reset line in WhereClauseReset.
			Dim where As WhereParameter = New WhereParameter("NumCapRH_Prov", Parameters.NumCapRH_Prov, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataFolha_Prov() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("DataFolha_Prov", Parameters.DataFolha_Prov, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Tipo_Prov() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Tipo_Prov", Parameters.Tipo_Prov, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Every condition built here uses WhereParameter.Operand.Equal. Any other comparison has to be
	''' set on the returned parameter by the caller.
	''' </summary>
	Public ReadOnly Property QtdeAvos_Prov() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("QtdeAvos_Prov", Parameters.QtdeAvos_Prov, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValorRemuneracao_Prov() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("ValorRemuneracao_Prov", Parameters.ValorRemuneracao_Prov, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ProvisaoRemuneracaoMes_Prov() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("ProvisaoRemuneracaoMes_Prov", Parameters.ProvisaoRemuneracaoMes_Prov, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ProvisaoRemuneracaoAcum_Prov() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("ProvisaoRemuneracaoAcum_Prov", Parameters.ProvisaoRemuneracaoAcum_Prov, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CAPRemuneracao_Prov() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("CAPRemuneracao_Prov", Parameters.CAPRemuneracao_Prov, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CAPFGTS_Prov() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("CAPFGTS_Prov", Parameters.CAPFGTS_Prov, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	''' <summary>
	''' CAPINSS_Prov exists both as a MyFields property and as a condition here. They are unrelated
	''' objects: a Field holding the value and a WhereParameter used for filtering.
	''' </summary>
	Public ReadOnly Property CAPINSS_Prov() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("CAPINSS_Prov", Parameters.CAPINSS_Prov, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValorFGTSAcum_Prov() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("ValorFGTSAcum_Prov", Parameters.ValorFGTSAcum_Prov, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValorInssAcum_Prov() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("ValorInssAcum_Prov", Parameters.ValorInssAcum_Prov, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValorFGTSMes_Prov() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("ValorFGTSMes_Prov", Parameters.ValorFGTSMes_Prov, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValorInssMes_Prov() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("ValorInssMes_Prov", Parameters.ValorInssMes_Prov, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValorBaixaMes_Prov() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("ValorBaixaMes_Prov", Parameters.ValorBaixaMes_Prov, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


''' <summary>
''' Back-reference to the owning clause, used only to reach its private _entity. This compiles
''' because the class is nested inside WhereClause, which gives it access to the clause's private
''' members.
''' </summary>
Private _clause as WhereClause
End Class
#End Region	

''' <summary>
''' Cached access: the first read goes through TearOff, which registers an Equal condition on
''' Empresa_Prov; later reads return the same WhereParameter without adding another. For example,
''' reading Empresa_Prov three times leaves one condition in the query, while reading
''' TearOff.Empresa_Prov three times adds three.
''' </summary>
Public ReadOnly Property Empresa_Prov() As WhereParameter 
Get
	' Nothing here means the condition was never requested since construction or the last
	' WhereClauseReset. Only then is the tear-off, and with it query registration, invoked.
	If _Empresa_Prov_W Is Nothing Then
		_Empresa_Prov_W = TearOff.Empresa_Prov
	End If
	Return _Empresa_Prov_W
End Get
End Property

Public ReadOnly Property Obra_Prov() As WhereParameter 
Get
	If _Obra_Prov_W Is Nothing Then
		_Obra_Prov_W = TearOff.Obra_Prov
	End If
	Return _Obra_Prov_W
End Get
End Property

Public ReadOnly Property NumCapRH_Prov() As WhereParameter 
Get
	If _NumCapRH_Prov_W Is Nothing Then
		_NumCapRH_Prov_W = TearOff.NumCapRH_Prov
	End If
	Return _NumCapRH_Prov_W
End Get
End Property

Public ReadOnly Property DataFolha_Prov() As WhereParameter 
Get
	If _DataFolha_Prov_W Is Nothing Then
		_DataFolha_Prov_W = TearOff.DataFolha_Prov
	End If
	Return _DataFolha_Prov_W
End Get
End Property

Public ReadOnly Property Tipo_Prov() As WhereParameter 
Get
	If _Tipo_Prov_W Is Nothing Then
		_Tipo_Prov_W = TearOff.Tipo_Prov
	End If
	Return _Tipo_Prov_W
End Get
End Property

''' <summary>
''' Same test-then-fill pattern, keyed on this column's own _W field. The caches are independent, so
''' filtering on one column never registers another.
''' </summary>
Public ReadOnly Property QtdeAvos_Prov() As WhereParameter 
Get
	If _QtdeAvos_Prov_W Is Nothing Then
		_QtdeAvos_Prov_W = TearOff.QtdeAvos_Prov
	End If
	Return _QtdeAvos_Prov_W
End Get
End Property

Public ReadOnly Property ValorRemuneracao_Prov() As WhereParameter 
Get
	If _ValorRemuneracao_Prov_W Is Nothing Then
		_ValorRemuneracao_Prov_W = TearOff.ValorRemuneracao_Prov
	End If
	Return _ValorRemuneracao_Prov_W
End Get
End Property

Public ReadOnly Property ProvisaoRemuneracaoMes_Prov() As WhereParameter 
Get
	If _ProvisaoRemuneracaoMes_Prov_W Is Nothing Then
		_ProvisaoRemuneracaoMes_Prov_W = TearOff.ProvisaoRemuneracaoMes_Prov
	End If
	Return _ProvisaoRemuneracaoMes_Prov_W
End Get
End Property

Public ReadOnly Property ProvisaoRemuneracaoAcum_Prov() As WhereParameter 
Get
	If _ProvisaoRemuneracaoAcum_Prov_W Is Nothing Then
		_ProvisaoRemuneracaoAcum_Prov_W = TearOff.ProvisaoRemuneracaoAcum_Prov
	End If
	Return _ProvisaoRemuneracaoAcum_Prov_W
End Get
End Property

Public ReadOnly Property CAPRemuneracao_Prov() As WhereParameter 
Get
	If _CAPRemuneracao_Prov_W Is Nothing Then
		_CAPRemuneracao_Prov_W = TearOff.CAPRemuneracao_Prov
	End If
	Return _CAPRemuneracao_Prov_W
End Get
End Property

Public ReadOnly Property CAPFGTS_Prov() As WhereParameter 
Get
	If _CAPFGTS_Prov_W Is Nothing Then
		_CAPFGTS_Prov_W = TearOff.CAPFGTS_Prov
	End If
	Return _CAPFGTS_Prov_W
End Get
End Property

''' <summary>
''' The first read both creates the CAPINSS_Prov condition and adds it to the query. Merely
''' inspecting this property therefore changes the query's filters.
''' </summary>
Public ReadOnly Property CAPINSS_Prov() As WhereParameter 
Get
	If _CAPINSS_Prov_W Is Nothing Then
		_CAPINSS_Prov_W = TearOff.CAPINSS_Prov
	End If
	Return _CAPINSS_Prov_W
End Get
End Property

Public ReadOnly Property ValorFGTSAcum_Prov() As WhereParameter 
Get
	If _ValorFGTSAcum_Prov_W Is Nothing Then
		_ValorFGTSAcum_Prov_W = TearOff.ValorFGTSAcum_Prov
	End If
	Return _ValorFGTSAcum_Prov_W
End Get
End Property

Public ReadOnly Property ValorInssAcum_Prov() As WhereParameter 
Get
	If _ValorInssAcum_Prov_W Is Nothing Then
		_ValorInssAcum_Prov_W = TearOff.ValorInssAcum_Prov
	End If
	Return _ValorInssAcum_Prov_W
End Get
End Property

Public ReadOnly Property ValorFGTSMes_Prov() As WhereParameter 
Get
	If _ValorFGTSMes_Prov_W Is Nothing Then
		_ValorFGTSMes_Prov_W = TearOff.ValorFGTSMes_Prov
	End If
	Return _ValorFGTSMes_Prov_W
End Get
End Property

Public ReadOnly Property ValorInssMes_Prov() As WhereParameter 
Get
	If _ValorInssMes_Prov_W Is Nothing Then
		_ValorInssMes_Prov_W = TearOff.ValorInssMes_Prov
	End If
	Return _ValorInssMes_Prov_W
End Get
End Property

Public ReadOnly Property ValorBaixaMes_Prov() As WhereParameter 
Get
	If _ValorBaixaMes_Prov_W Is Nothing Then
		_ValorBaixaMes_Prov_W = TearOff.ValorBaixaMes_Prov
	End If
	Return _ValorBaixaMes_Prov_W
End Get
End Property

''' <summary>
''' Reads TearOff.BaseRemuneracao_Prov and caches the result like the properties above it. From here
''' on, each property mirrors a column held in MyFields.
''' </summary>
Public ReadOnly Property BaseRemuneracao_Prov() As WhereParameter 
Get
	If _BaseRemuneracao_Prov_W Is Nothing Then
		_BaseRemuneracao_Prov_W = TearOff.BaseRemuneracao_Prov
	End If
	Return _BaseRemuneracao_Prov_W
End Get
End Property

Public ReadOnly Property ValorVerbasFixas_Prov() As WhereParameter 
Get
	If _ValorVerbasFixas_Prov_W Is Nothing Then
		_ValorVerbasFixas_Prov_W = TearOff.ValorVerbasFixas_Prov
	End If
	Return _ValorVerbasFixas_Prov_W
End Get
End Property

Public ReadOnly Property ValorMedias_Prov() As WhereParameter 
Get
	If _ValorMedias_Prov_W Is Nothing Then
		_ValorMedias_Prov_W = TearOff.ValorMedias_Prov
	End If
	Return _ValorMedias_Prov_W
End Get
End Property

Public ReadOnly Property ValorSalario_Prov() As WhereParameter 
Get
	If _ValorSalario_Prov_W Is Nothing Then
		_ValorSalario_Prov_W = TearOff.ValorSalario_Prov
	End If
	Return _ValorSalario_Prov_W
End Get
End Property

''' <summary>
''' The cache makes repeated reads idempotent in the query. Code that needs a second, separate
''' DataCad_Prov condition must call TearOff.DataCad_Prov directly.
''' </summary>
Public ReadOnly Property DataCad_Prov() As WhereParameter 
Get
	If _DataCad_Prov_W Is Nothing Then
		_DataCad_Prov_W = TearOff.DataCad_Prov
	End If
	Return _DataCad_Prov_W
End Get
End Property

Public ReadOnly Property UsrCad_Prov() As WhereParameter 
Get
	If _UsrCad_Prov_W Is Nothing Then
		_UsrCad_Prov_W = TearOff.UsrCad_Prov
	End If
	Return _UsrCad_Prov_W
End Get
End Property

Public ReadOnly Property ValorCalculo_Prov() As WhereParameter 
Get
	If _ValorCalculo_Prov_W Is Nothing Then
		_ValorCalculo_Prov_W = TearOff.ValorCalculo_Prov
	End If
	Return _ValorCalculo_Prov_W
End Get
End Property

Public ReadOnly Property ValorCalculoTerco_Prov() As WhereParameter 
Get
	If _ValorCalculoTerco_Prov_W Is Nothing Then
		_ValorCalculoTerco_Prov_W = TearOff.ValorCalculoTerco_Prov
	End If
	Return _ValorCalculoTerco_Prov_W
End Get
End Property

Public ReadOnly Property ValorCalculoDobro_Prov() As WhereParameter 
Get
	If _ValorCalculoDobro_Prov_W Is Nothing Then
		_ValorCalculoDobro_Prov_W = TearOff.ValorCalculoDobro_Prov
	End If
	Return _ValorCalculoDobro_Prov_W
End Get
End Property

Public ReadOnly Property ValorCalculoDobroTerco_Prov() As WhereParameter 
Get
	If _ValorCalculoDobroTerco_Prov_W Is Nothing Then
		_ValorCalculoDobroTerco_Prov_W = TearOff.ValorCalculoDobroTerco_Prov
	End If
	Return _ValorCalculoDobroTerco_Prov_W
End Get
End Property

Public ReadOnly Property Num_Prov() As WhereParameter 
Get
	If _Num_Prov_W Is Nothing Then
		_Num_Prov_W = TearOff.Num_Prov
	End If
	Return _Num_Prov_W
End Get
End Property

Public ReadOnly Property EmpresaProc_Prov() As WhereParameter 
Get
	If _EmpresaProc_Prov_W Is Nothing Then
		_EmpresaProc_Prov_W = TearOff.EmpresaProc_Prov
	End If
	Return _EmpresaProc_Prov_W
End Get
End Property

Public ReadOnly Property ObraProc_Prov() As WhereParameter 
Get
	If _ObraProc_Prov_W Is Nothing Then
		_ObraProc_Prov_W = TearOff.ObraProc_Prov
	End If
	Return _ObraProc_Prov_W
End Get
End Property

''' <summary>
''' Last cached property. Each one added above needs its _W field declared below and cleared in
''' WhereClauseReset; otherwise a reset leaves it returning its old parameter.
''' </summary>
Public ReadOnly Property QtdeAvosUmTerco_Prov() As WhereParameter 
Get
	If _QtdeAvosUmTerco_Prov_W Is Nothing Then
		_QtdeAvosUmTerco_Prov_W = TearOff.QtdeAvosUmTerco_Prov
	End If
	Return _QtdeAvosUmTerco_Prov_W
End Get
End Property

''' <summary>
''' One cache per cached property, all starting as Nothing. A non-Nothing value means that property
''' has already registered its condition, and later reads skip registration.
''' </summary>
Private _Empresa_Prov_W As WhereParameter = Nothing
Private _Obra_Prov_W As WhereParameter = Nothing
Private _NumCapRH_Prov_W As WhereParameter = Nothing
Private _DataFolha_Prov_W As WhereParameter = Nothing
Private _Tipo_Prov_W As WhereParameter = Nothing
Private _QtdeAvos_Prov_W As WhereParameter = Nothing
Private _ValorRemuneracao_Prov_W As WhereParameter = Nothing
Private _ProvisaoRemuneracaoMes_Prov_W As WhereParameter = Nothing
Private _ProvisaoRemuneracaoAcum_Prov_W As WhereParameter = Nothing
Private _CAPRemuneracao_Prov_W As WhereParameter = Nothing
Private _CAPFGTS_Prov_W As WhereParameter = Nothing
Private _CAPINSS_Prov_W As WhereParameter = Nothing
Private _ValorFGTSAcum_Prov_W As WhereParameter = Nothing
Private _ValorInssAcum_Prov_W As WhereParameter = Nothing
Private _ValorFGTSMes_Prov_W As WhereParameter = Nothing
Private _ValorInssMes_Prov_W As WhereParameter = Nothing
Private _ValorBaixaMes_Prov_W As WhereParameter = Nothing
Private _BaseRemuneracao_Prov_W As WhereParameter = Nothing
Private _ValorVerbasFixas_Prov_W As WhereParameter = Nothing
Private _ValorMedias_Prov_W As WhereParameter = Nothing
Private _ValorSalario_Prov_W As WhereParameter = Nothing
Private _DataCad_Prov_W As WhereParameter = Nothing
Private _UsrCad_Prov_W As WhereParameter = Nothing
Private _ValorCalculo_Prov_W As WhereParameter = Nothing
Private _ValorCalculoTerco_Prov_W As WhereParameter = Nothing
Private _ValorCalculoDobro_Prov_W As WhereParameter = Nothing
Private _ValorCalculoDobroTerco_Prov_W As WhereParameter = Nothing
Private _Num_Prov_W As WhereParameter = Nothing
Private _EmpresaProc_Prov_W As WhereParameter = Nothing
Private _ObraProc_Prov_W As WhereParameter = Nothing
Private _QtdeAvosUmTerco_Prov_W As WhereParameter = Nothing

''' <summary>
''' Clears every cache and then flushes the query's where parameters, so the next read of any cached
''' property registers a new condition. Both halves are needed. Clearing only the caches leaves the
''' earlier conditions in the query, so the next read adds a duplicate. Flushing only the query
''' leaves cached properties returning without registering anything.
''' </summary>
Public Sub WhereClauseReset()

_Empresa_Prov_W = Nothing
_Obra_Prov_W = Nothing
_NumCapRH_Prov_W = Nothing
_DataFolha_Prov_W = Nothing
_Tipo_Prov_W = Nothing
_QtdeAvos_Prov_W = Nothing
_ValorRemuneracao_Prov_W = Nothing
_ProvisaoRemuneracaoMes_Prov_W = Nothing
_ProvisaoRemuneracaoAcum_Prov_W = Nothing
_CAPRemuneracao_Prov_W = Nothing
_CAPFGTS_Prov_W = Nothing
_CAPINSS_Prov_W = Nothing
_ValorFGTSAcum_Prov_W = Nothing
_ValorInssAcum_Prov_W = Nothing
_ValorFGTSMes_Prov_W = Nothing
_ValorInssMes_Prov_W = Nothing
_ValorBaixaMes_Prov_W = Nothing
_BaseRemuneracao_Prov_W = Nothing
_ValorVerbasFixas_Prov_W = Nothing
_ValorMedias_Prov_W = Nothing
_ValorSalario_Prov_W = Nothing
_DataCad_Prov_W = Nothing
_UsrCad_Prov_W = Nothing
_ValorCalculo_Prov_W = Nothing
_ValorCalculoTerco_Prov_W = Nothing
_ValorCalculoDobro_Prov_W = Nothing
_ValorCalculoDobroTerco_Prov_W = Nothing
_Num_Prov_W = Nothing
_EmpresaProc_Prov_W = Nothing
_ObraProc_Prov_W = Nothing
_QtdeAvosUmTerco_Prov_W = Nothing
' Runs after every cache is Nothing. Registration and this flush both go through _entity.Query, so
' the reset concerns the query of the entity passed to the constructor.
Me._entity.Query.FlushWhereParameters()

End Sub

''' <summary>
''' Assigned only in the constructor. It is the target of every registration and of the flush.
''' </summary>
Private _entity As BusinessEntity
''' <summary>
''' Nothing until TearOff is first read, then kept for the clause's lifetime.
''' </summary>
Private _tearOff As TearOffWhereParameter
End Class

End Class
