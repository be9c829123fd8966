' Maps the CodigoServicoFiscalPrefeitura table onto an entity built on SqlClientEntity. Typed and
' string column properties read and write the current row of the loaded recordset, and the Load
' methods fill that recordset from SQL. Queries are built through three lazily created helpers,
' WhereClause, AggregateClause and JoinClause (reached through JoinsProxy), which register
' parameters or conditions on the entity's shared Query object and cache one per column until
' reset. Writes go through info objects: AddNew copies one into a row, Insert and Alter validate
' it and then hand it to the base, and Delete removes the row from the database and then from the
' loaded view. The base builds commands from the overrides here, where CreateParameters fixes the
' parameter order that the positional placeholders in the insert text rely on, and Num_csfp is
' both the primary key and the identity column.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports System.Text

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Encapsulates the '[dbo].[CodigoServicoFiscalPrefeitura]' table
''' </summary>

Public MustInherit Class _CodigoServicoFiscalPrefeitura
Inherits SqlClientEntity

''' <summary>
''' One holder of per-column Field slots is created with each entity instance and lives as long as
''' the entity does.
''' </summary>
Private fields As MyFields = New MyFields()

''' <summary>
''' Runs before any query helper can be used, so QuerySource is always set when the Load methods,
''' the command builders or the where registrations read it.
''' </summary>
Public Sub New()
' Every SQL text built below and every where-parameter registration uses this table name, so
' changing it redirects all reads and writes of the entity.
Me.QuerySource = "CodigoServicoFiscalPrefeitura"
End Sub

#Region "Where Clause"
''' <summary>
''' Builds equality filters on this table's columns against the owning entity's Query object. The
''' cached column properties below hand out one WhereParameter per column, created on first read,
''' and WhereClauseReset drops both the caches and the registered parameters.
''' </summary>
<ComVisible(False)> _
Public Class WhereClause

''' <summary>
''' The entity is kept so both the tear-off and the reset can reach entity.Query and
''' entity.QuerySource.
''' </summary>
Public Sub New(ByVal entity As BusinessEntity)
Me._entity = entity
End Sub

#Region "TearOff's"
''' <summary>
''' Unlike the cached properties of WhereClause, every getter here builds a new WhereParameter with
''' operand Equal and registers it on the query under QuerySource each time it is read. Reading the
''' same property twice therefore adds two conditions on that column.
''' </summary>
<ComVisible(False)> _
Public Class TearOffWhereParameter

''' <summary>
''' The clause is stored rather than the entity, and the getters go through _clause._entity to reach
''' the query.
''' </summary>
Public Sub New(ByVal clause As WhereClause)
	Me._clause = clause
End Sub

#Region "WhereParameter TearOff's"
''' <summary>
''' ColumnNames supplies the column text and Parameters a newly built typed parameter for that
''' column, so the condition carries both the name and the parameter type.
''' </summary>
Public ReadOnly Property NumCsf_csfp() As WhereParameter
	Get
		' Operand.Equal is the starting operand for every where parameter built in this file.
		Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCsf_csfp, Parameters.NumCsf_csfp, WhereParameter.Operand.Equal)
		' Registration happens inside the getter, so merely reading this property changes the
		' query being built; the returned object is the same one now held by the query.
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property NumCid_csfp() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCid_csfp, Parameters.NumCid_csfp, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

''' <summary>
''' This column's parameter is built as a double, so a condition on it carries a floating-point type
''' rather than an integer one.
''' </summary>
Public ReadOnly Property PorcBaseCalculoISS_csfp() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcBaseCalculoISS_csfp, Parameters.PorcBaseCalculoISS_csfp, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property PorcISS_csfp() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcISS_csfp, Parameters.PorcISS_csfp, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

''' <summary>
''' DeduzirNfISS_csfp, ReterISSNoMunicipio_csfp and CarregarCEIDaObra_csfp are bit parameters, so
''' their conditions compare against Boolean column values.
''' </summary>
Public ReadOnly Property DeduzirNfISS_csfp() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.DeduzirNfISS_csfp, Parameters.DeduzirNfISS_csfp, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

''' <summary>
''' CodServico_csfp is a string parameter, so its condition compares text.
''' </summary>
Public ReadOnly Property CodServico_csfp() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.CodServico_csfp, Parameters.CodServico_csfp, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property CodTributacaoMunicipio_csfp() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTributacaoMunicipio_csfp, Parameters.CodTributacaoMunicipio_csfp, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property NaturezaOperacao_csfp() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.NaturezaOperacao_csfp, Parameters.NaturezaOperacao_csfp, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property RegimeEspecialTributacao_csfp() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.RegimeEspecialTributacao_csfp, Parameters.RegimeEspecialTributacao_csfp, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property ReterISSNoMunicipio_csfp() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.ReterISSNoMunicipio_csfp, Parameters.ReterISSNoMunicipio_csfp, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

''' <summary>
''' Num_csfp is the key column, so a single equality condition on it narrows the load to at most one
''' row.
''' </summary>
Public ReadOnly Property Num_csfp() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_csfp, Parameters.Num_csfp, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property CarregarCEIDaObra_csfp() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.CarregarCEIDaObra_csfp, Parameters.CarregarCEIDaObra_csfp, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property


''' <summary>
''' Back-reference to the owning WhereClause, used only to get to the entity's Query and
''' QuerySource.
''' </summary>
Private _clause as WhereClause
#End Region	

End Class

''' <summary>
''' The tear-off is created on first use and then reused; it holds no per-column state of its own,
''' so sharing it is harmless.
''' </summary>
Public ReadOnly Property TearOff As TearOffWhereParameter
Get
	If _tearOff Is Nothing Then
		_tearOff = new TearOffWhereParameter(Me)
	End If

	Return _tearOff
End Get
End Property

Private _tearOff As TearOffWhereParameter
#End Region	

''' <summary>
''' Caches per column: the first read creates and registers a condition through the tear-off, and
''' later reads return that same object. Repeated use of Where.NumCsf_csfp thus adds only one
''' condition until WhereClauseReset clears the cache.
''' </summary>
Public ReadOnly Property NumCsf_csfp() As WhereParameter 
Get
	If _NumCsf_csfp_W Is Nothing Then
		_NumCsf_csfp_W = TearOff.NumCsf_csfp
	End If
	Return _NumCsf_csfp_W
End Get
End Property

''' <summary>
''' Same cache-on-first-read pattern as NumCsf_csfp; the cached parameter stays registered until
''' WhereClauseReset.
''' </summary>
Public ReadOnly Property NumCid_csfp() As WhereParameter 
Get
	If _NumCid_csfp_W Is Nothing Then
		_NumCid_csfp_W = TearOff.NumCid_csfp
	End If
	Return _NumCid_csfp_W
End Get
End Property

''' <summary>
''' Cached double-typed condition; the first read registers it and later reads reuse it.
''' </summary>
Public ReadOnly Property PorcBaseCalculoISS_csfp() As WhereParameter 
Get
	If _PorcBaseCalculoISS_csfp_W Is Nothing Then
		_PorcBaseCalculoISS_csfp_W = TearOff.PorcBaseCalculoISS_csfp
	End If
	Return _PorcBaseCalculoISS_csfp_W
End Get
End Property

Public ReadOnly Property PorcISS_csfp() As WhereParameter 
Get
	If _PorcISS_csfp_W Is Nothing Then
		_PorcISS_csfp_W = TearOff.PorcISS_csfp
	End If
	Return _PorcISS_csfp_W
End Get
End Property

Public ReadOnly Property DeduzirNfISS_csfp() As WhereParameter 
Get
	If _DeduzirNfISS_csfp_W Is Nothing Then
		_DeduzirNfISS_csfp_W = TearOff.DeduzirNfISS_csfp
	End If
	Return _DeduzirNfISS_csfp_W
End Get
End Property

''' <summary>
''' Cached text condition on CodServico_csfp; the first read registers it and later reads reuse it.
''' </summary>
Public ReadOnly Property CodServico_csfp() As WhereParameter 
Get
	If _CodServico_csfp_W Is Nothing Then
		_CodServico_csfp_W = TearOff.CodServico_csfp
	End If
	Return _CodServico_csfp_W
End Get
End Property

Public ReadOnly Property CodTributacaoMunicipio_csfp() As WhereParameter 
Get
	If _CodTributacaoMunicipio_csfp_W Is Nothing Then
		_CodTributacaoMunicipio_csfp_W = TearOff.CodTributacaoMunicipio_csfp
	End If
	Return _CodTributacaoMunicipio_csfp_W
End Get
End Property

Public ReadOnly Property NaturezaOperacao_csfp() As WhereParameter 
Get
	If _NaturezaOperacao_csfp_W Is Nothing Then
		_NaturezaOperacao_csfp_W = TearOff.NaturezaOperacao_csfp
	End If
	Return _NaturezaOperacao_csfp_W
End Get
End Property

Public ReadOnly Property RegimeEspecialTributacao_csfp() As WhereParameter 
Get
	If _RegimeEspecialTributacao_csfp_W Is Nothing Then
		_RegimeEspecialTributacao_csfp_W = TearOff.RegimeEspecialTributacao_csfp
	End If
	Return _RegimeEspecialTributacao_csfp_W
End Get
End Property

Public ReadOnly Property ReterISSNoMunicipio_csfp() As WhereParameter 
Get
	If _ReterISSNoMunicipio_csfp_W Is Nothing Then
		_ReterISSNoMunicipio_csfp_W = TearOff.ReterISSNoMunicipio_csfp
	End If
	Return _ReterISSNoMunicipio_csfp_W
End Get
End Property

''' <summary>
''' Cached condition on the key column; combine it with LoadByPrimaryKey only with care, since both
''' contribute to how rows are selected.
''' </summary>
Public ReadOnly Property Num_csfp() As WhereParameter 
Get
	If _Num_csfp_W Is Nothing Then
		_Num_csfp_W = TearOff.Num_csfp
	End If
	Return _Num_csfp_W
End Get
End Property

Public ReadOnly Property CarregarCEIDaObra_csfp() As WhereParameter 
Get
	If _CarregarCEIDaObra_csfp_W Is Nothing Then
		_CarregarCEIDaObra_csfp_W = TearOff.CarregarCEIDaObra_csfp
	End If
	Return _CarregarCEIDaObra_csfp_W
End Get
End Property

''' <summary>
''' Nothing in any of these fields means no condition has yet been registered for that column
''' through the cached properties.
''' </summary>
Private _NumCsf_csfp_W As WhereParameter = Nothing
Private _NumCid_csfp_W As WhereParameter = Nothing
Private _PorcBaseCalculoISS_csfp_W As WhereParameter = Nothing
Private _PorcISS_csfp_W As WhereParameter = Nothing
Private _DeduzirNfISS_csfp_W As WhereParameter = Nothing
Private _CodServico_csfp_W As WhereParameter = Nothing
Private _CodTributacaoMunicipio_csfp_W As WhereParameter = Nothing
Private _NaturezaOperacao_csfp_W As WhereParameter = Nothing
Private _RegimeEspecialTributacao_csfp_W As WhereParameter = Nothing
Private _ReterISSNoMunicipio_csfp_W As WhereParameter = Nothing
Private _Num_csfp_W As WhereParameter = Nothing
Private _CarregarCEIDaObra_csfp_W As WhereParameter = Nothing

''' <summary>
''' Both halves are needed. Clearing only the caches would leave the old conditions in the query.
''' Flushing only the query would leave cached properties returning parameters no longer registered,
''' and later reads would not add them back.
''' </summary>
Public Sub WhereClauseReset()

_NumCsf_csfp_W = Nothing
_NumCid_csfp_W = Nothing
_PorcBaseCalculoISS_csfp_W = Nothing
_PorcISS_csfp_W = Nothing
_DeduzirNfISS_csfp_W = Nothing
_CodServico_csfp_W = Nothing
_CodTributacaoMunicipio_csfp_W = Nothing
_NaturezaOperacao_csfp_W = Nothing
_RegimeEspecialTributacao_csfp_W = Nothing
_ReterISSNoMunicipio_csfp_W = Nothing
_Num_csfp_W = Nothing
_CarregarCEIDaObra_csfp_W = Nothing
' Flushes every where parameter on the entity's query, including any added directly through the
' tear-off rather than the cached properties.
Me._entity.Query.FlushWhereParameters()

End Sub

''' <summary>
''' The entity this clause filters; set once in the constructor.
''' </summary>
Private _entity As BusinessEntity
End Class

''' <summary>
''' One WhereClause per entity, created on first access, so the per-column caches are shared by
''' every caller that goes through Where.
''' </summary>
Public ReadOnly Property Where() As WhereClause
Get
If _whereClause Is Nothing Then
	_whereClause = New WhereClause(Me)
End If

Return _whereClause
End Get
End Property

Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
''' <summary>
''' Same structure as WhereClause but for aggregate columns. Each new AggregateParameter is added to
''' the query with AddAggregateParameter, which is called without QuerySource, unlike the where
''' registration.
''' </summary>
<ComVisible(False)> _
Public Class AggregateClause

Public Sub New(ByVal entity As BusinessEntity)
Me._entity = entity
End Sub

#Region "AggregateParameter TearOff's"
''' <summary>
''' Each getter here creates and registers a new AggregateParameter on every read, so two reads add
''' two aggregate entries for the same column.
''' </summary>
<ComVisible(False)> _
Public class TearOffAggregateParameter

Public Sub New(ByVal clause As AggregateClause)
Me._clause = clause
End Sub


''' <summary>
''' The local is named where but holds an aggregate parameter; it pairs the column name with a typed
''' parameter for that column.
''' </summary>
Public ReadOnly Property NumCsf_csfp() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCsf_csfp, Parameters.NumCsf_csfp)
	' Registration happens on read, exactly as in the where tear-off.
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property NumCid_csfp() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCid_csfp, Parameters.NumCid_csfp)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property PorcBaseCalculoISS_csfp() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcBaseCalculoISS_csfp, Parameters.PorcBaseCalculoISS_csfp)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property PorcISS_csfp() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcISS_csfp, Parameters.PorcISS_csfp)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property DeduzirNfISS_csfp() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DeduzirNfISS_csfp, Parameters.DeduzirNfISS_csfp)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property CodServico_csfp() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodServico_csfp, Parameters.CodServico_csfp)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property CodTributacaoMunicipio_csfp() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTributacaoMunicipio_csfp, Parameters.CodTributacaoMunicipio_csfp)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property NaturezaOperacao_csfp() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NaturezaOperacao_csfp, Parameters.NaturezaOperacao_csfp)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property RegimeEspecialTributacao_csfp() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RegimeEspecialTributacao_csfp, Parameters.RegimeEspecialTributacao_csfp)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property ReterISSNoMunicipio_csfp() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ReterISSNoMunicipio_csfp, Parameters.ReterISSNoMunicipio_csfp)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property Num_csfp() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_csfp, Parameters.Num_csfp)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property CarregarCEIDaObra_csfp() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CarregarCEIDaObra_csfp, Parameters.CarregarCEIDaObra_csfp)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property


''' <summary>
''' Back-reference used to reach the entity's Query.
''' </summary>
Private _clause as AggregateClause
End Class

''' <summary>
''' Created lazily and kept for the life of the AggregateClause.
''' </summary>
Public ReadOnly Property TearOff() As TearOffAggregateParameter
Get
If _tearOff Is Nothing Then
	_tearOff = new TearOffAggregateParameter(Me)
End If

Return _tearOff
End Get
End Property

Private _tearOff As TearOffAggregateParameter
#End Region

''' <summary>
''' Cached per column, so Aggregate.NumCsf_csfp registers one aggregate for this column until
''' AggregateClauseReset.
''' </summary>
Public ReadOnly Property NumCsf_csfp() As AggregateParameter 
Get
	If _NumCsf_csfp_W Is Nothing Then
		_NumCsf_csfp_W = TearOff.NumCsf_csfp
	End If
	Return _NumCsf_csfp_W
End Get
End Property

Public ReadOnly Property NumCid_csfp() As AggregateParameter 
Get
	If _NumCid_csfp_W Is Nothing Then
		_NumCid_csfp_W = TearOff.NumCid_csfp
	End If
	Return _NumCid_csfp_W
End Get
End Property

Public ReadOnly Property PorcBaseCalculoISS_csfp() As AggregateParameter 
Get
	If _PorcBaseCalculoISS_csfp_W Is Nothing Then
		_PorcBaseCalculoISS_csfp_W = TearOff.PorcBaseCalculoISS_csfp
	End If
	Return _PorcBaseCalculoISS_csfp_W
End Get
End Property

Public ReadOnly Property PorcISS_csfp() As AggregateParameter 
Get
	If _PorcISS_csfp_W Is Nothing Then
		_PorcISS_csfp_W = TearOff.PorcISS_csfp
	End If
	Return _PorcISS_csfp_W
End Get
End Property

Public ReadOnly Property DeduzirNfISS_csfp() As AggregateParameter 
Get
	If _DeduzirNfISS_csfp_W Is Nothing Then
		_DeduzirNfISS_csfp_W = TearOff.DeduzirNfISS_csfp
	End If
	Return _DeduzirNfISS_csfp_W
End Get
End Property

Public ReadOnly Property CodServico_csfp() As AggregateParameter 
Get
	If _CodServico_csfp_W Is Nothing Then
		_CodServico_csfp_W = TearOff.CodServico_csfp
	End If
	Return _CodServico_csfp_W
End Get
End Property

Public ReadOnly Property CodTributacaoMunicipio_csfp() As AggregateParameter 
Get
	If _CodTributacaoMunicipio_csfp_W Is Nothing Then
		_CodTributacaoMunicipio_csfp_W = TearOff.CodTributacaoMunicipio_csfp
	End If
	Return _CodTributacaoMunicipio_csfp_W
End Get
End Property

Public ReadOnly Property NaturezaOperacao_csfp() As AggregateParameter 
Get
	If _NaturezaOperacao_csfp_W Is Nothing Then
		_NaturezaOperacao_csfp_W = TearOff.NaturezaOperacao_csfp
	End If
	Return _NaturezaOperacao_csfp_W
End Get
End Property

Public ReadOnly Property RegimeEspecialTributacao_csfp() As AggregateParameter 
Get
	If _RegimeEspecialTributacao_csfp_W Is Nothing Then
		_RegimeEspecialTributacao_csfp_W = TearOff.RegimeEspecialTributacao_csfp
	End If
	Return _RegimeEspecialTributacao_csfp_W
End Get
End Property

Public ReadOnly Property ReterISSNoMunicipio_csfp() As AggregateParameter 
Get
	If _ReterISSNoMunicipio_csfp_W Is Nothing Then
		_ReterISSNoMunicipio_csfp_W = TearOff.ReterISSNoMunicipio_csfp
	End If
	Return _ReterISSNoMunicipio_csfp_W
End Get
End Property

''' <summary>
''' Cached aggregate on the key column; later reads return the same object until the reset.
''' </summary>
Public ReadOnly Property Num_csfp() As AggregateParameter 
Get
	If _Num_csfp_W Is Nothing Then
		_Num_csfp_W = TearOff.Num_csfp
	End If
	Return _Num_csfp_W
End Get
End Property

Public ReadOnly Property CarregarCEIDaObra_csfp() As AggregateParameter 
Get
	If _CarregarCEIDaObra_csfp_W Is Nothing Then
		_CarregarCEIDaObra_csfp_W = TearOff.CarregarCEIDaObra_csfp
	End If
	Return _CarregarCEIDaObra_csfp_W
End Get
End Property

''' <summary>
''' Nothing in any of these fields means no aggregate has been registered for that column through
''' the cached properties.
''' </summary>
Private _NumCsf_csfp_W As AggregateParameter = Nothing
Private _NumCid_csfp_W As AggregateParameter = Nothing
Private _PorcBaseCalculoISS_csfp_W As AggregateParameter = Nothing
Private _PorcISS_csfp_W As AggregateParameter = Nothing
Private _DeduzirNfISS_csfp_W As AggregateParameter = Nothing
Private _CodServico_csfp_W As AggregateParameter = Nothing
Private _CodTributacaoMunicipio_csfp_W As AggregateParameter = Nothing
Private _NaturezaOperacao_csfp_W As AggregateParameter = Nothing
Private _RegimeEspecialTributacao_csfp_W As AggregateParameter = Nothing
Private _ReterISSNoMunicipio_csfp_W As AggregateParameter = Nothing
Private _Num_csfp_W As AggregateParameter = Nothing
Private _CarregarCEIDaObra_csfp_W As AggregateParameter = Nothing

''' <summary>
''' Clears the caches and flushes the query's aggregate list together for the same reason as
''' WhereClauseReset: leaving either behind puts the two out of step.
''' </summary>
Public Sub AggregateClauseReset()

_NumCsf_csfp_W = nothing
_NumCid_csfp_W = nothing
_PorcBaseCalculoISS_csfp_W = nothing
_PorcISS_csfp_W = nothing
_DeduzirNfISS_csfp_W = nothing
_CodServico_csfp_W = nothing
_CodTributacaoMunicipio_csfp_W = nothing
_NaturezaOperacao_csfp_W = nothing
_RegimeEspecialTributacao_csfp_W = nothing
_ReterISSNoMunicipio_csfp_W = nothing
_Num_csfp_W = nothing
_CarregarCEIDaObra_csfp_W = nothing
Me._entity.Query.FlushAggregateParameters()

End Sub

''' <summary>
''' The entity whose Query receives the aggregates.
''' </summary>
Private _entity As BusinessEntity
End Class

''' <summary>
''' One AggregateClause per entity, created on first access and then reused.
''' </summary>
Public ReadOnly Property Aggregate() As AggregateClause
Get
If _aggregateClause Is Nothing Then
_aggregateClause = new AggregateClause(Me)
End If

Return _aggregateClause
End Get
End Property

Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "Join Clause"
''' <summary>
''' Wraps one JoinParameter from the Joins list. Conditions added through it live in that
''' JoinParameter's JoinConditions dictionary, while the per-column cache fields belong only to this
''' wrapper instance.
''' </summary>
<ComVisible(False)> _
Public Class JoinClause

''' <summary>
''' The wrapper takes the JoinParameter itself, not the entity; it never touches the entity's Query
''' directly.
''' </summary>
Public Sub New(ByVal JParameter As JoinParameter)
Me._joinparameter = JParameter
End Sub

#Region "TearOff's"
''' <summary>
''' Per-column getters that find or create a join condition on this table's column inside the
''' wrapped JoinParameter.
''' </summary>
<ComVisible(False)> _
Public class TearOffJoinParameter

''' <summary>
''' Despite the parameter name, this receives the JoinParameter, and all lookups and additions go to
''' its JoinConditions.
''' </summary>
Public Sub New(ByVal clause As JoinParameter)
Me._clause = clause
End Sub

''' <summary>
''' Unlike the where and aggregate tear-offs, this getter is idempotent: it returns the existing
''' condition for the column when there is one.
''' </summary>
Public ReadOnly Property NumCsf_csfp() As JoinCondition
Get
	Dim where As JoinCondition

	' The lookup key is the plain column name, so a condition added earlier for this column on the
	' same JoinParameter is found again, even through a different JoinClause wrapper.
	If _clause.JoinConditions.ContainsKey(_CodigoServicoFiscalPrefeitura.ColumnNames.NumCsf_csfp) Then
		where = CType(_clause.JoinConditions(_CodigoServicoFiscalPrefeitura.ColumnNames.NumCsf_csfp), JoinCondition)
	Else
		' New conditions start as Equal on this column, tagged with the table name
		' CodigoServicoFiscalPrefeitura as the last argument. The empty string, False and Nothing
		' arguments are passed unchanged.
		where = New JoinCondition(_CodigoServicoFiscalPrefeitura.ColumnNames.NumCsf_csfp, _CodigoServicoFiscalPrefeitura.Parameters.NumCsf_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPrefeitura")
		' Added only when absent, so each column name maps to at most one condition created
		' through these getters.
		Me._clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property NumCid_csfp() As JoinCondition
Get
	Dim where As JoinCondition

	' Same find-or-create on the NumCid_csfp key.
	If _clause.JoinConditions.ContainsKey(_CodigoServicoFiscalPrefeitura.ColumnNames.NumCid_csfp) Then
		where = CType(_clause.JoinConditions(_CodigoServicoFiscalPrefeitura.ColumnNames.NumCid_csfp), JoinCondition)
	Else
		where = New JoinCondition(_CodigoServicoFiscalPrefeitura.ColumnNames.NumCid_csfp, _CodigoServicoFiscalPrefeitura.Parameters.NumCid_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPrefeitura")
		Me._clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property PorcBaseCalculoISS_csfp() As JoinCondition
Get
	Dim where As JoinCondition

	' Same find-or-create; the condition carries the double-typed parameter of this column.
	If _clause.JoinConditions.ContainsKey(_CodigoServicoFiscalPrefeitura.ColumnNames.PorcBaseCalculoISS_csfp) Then
		where = CType(_clause.JoinConditions(_CodigoServicoFiscalPrefeitura.ColumnNames.PorcBaseCalculoISS_csfp), JoinCondition)
	Else
		where = New JoinCondition(_CodigoServicoFiscalPrefeitura.ColumnNames.PorcBaseCalculoISS_csfp, _CodigoServicoFiscalPrefeitura.Parameters.PorcBaseCalculoISS_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPrefeitura")
		Me._clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property PorcISS_csfp() As JoinCondition
Get
	Dim where As JoinCondition

	If _clause.JoinConditions.ContainsKey(_CodigoServicoFiscalPrefeitura.ColumnNames.PorcISS_csfp) Then
		where = CType(_clause.JoinConditions(_CodigoServicoFiscalPrefeitura.ColumnNames.PorcISS_csfp), JoinCondition)
	Else
		where = New JoinCondition(_CodigoServicoFiscalPrefeitura.ColumnNames.PorcISS_csfp, _CodigoServicoFiscalPrefeitura.Parameters.PorcISS_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPrefeitura")
		Me._clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property DeduzirNfISS_csfp() As JoinCondition
Get
	Dim where As JoinCondition

	If _clause.JoinConditions.ContainsKey(_CodigoServicoFiscalPrefeitura.ColumnNames.DeduzirNfISS_csfp) Then
		where = CType(_clause.JoinConditions(_CodigoServicoFiscalPrefeitura.ColumnNames.DeduzirNfISS_csfp), JoinCondition)
	Else
		where = New JoinCondition(_CodigoServicoFiscalPrefeitura.ColumnNames.DeduzirNfISS_csfp, _CodigoServicoFiscalPrefeitura.Parameters.DeduzirNfISS_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPrefeitura")
		Me._clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property CodServico_csfp() As JoinCondition
Get
	Dim where As JoinCondition

	If _clause.JoinConditions.ContainsKey(_CodigoServicoFiscalPrefeitura.ColumnNames.CodServico_csfp) Then
		where = CType(_clause.JoinConditions(_CodigoServicoFiscalPrefeitura.ColumnNames.CodServico_csfp), JoinCondition)
	Else
		where = New JoinCondition(_CodigoServicoFiscalPrefeitura.ColumnNames.CodServico_csfp, _CodigoServicoFiscalPrefeitura.Parameters.CodServico_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPrefeitura")
		Me._clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property CodTributacaoMunicipio_csfp() As JoinCondition
Get
	Dim where As JoinCondition

	If _clause.JoinConditions.ContainsKey(_CodigoServicoFiscalPrefeitura.ColumnNames.CodTributacaoMunicipio_csfp) Then
		where = CType(_clause.JoinConditions(_CodigoServicoFiscalPrefeitura.ColumnNames.CodTributacaoMunicipio_csfp), JoinCondition)
	Else
		where = New JoinCondition(_CodigoServicoFiscalPrefeitura.ColumnNames.CodTributacaoMunicipio_csfp, _CodigoServicoFiscalPrefeitura.Parameters.CodTributacaoMunicipio_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPrefeitura")
		Me._clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property NaturezaOperacao_csfp() As JoinCondition
Get
	Dim where As JoinCondition

	If _clause.JoinConditions.ContainsKey(_CodigoServicoFiscalPrefeitura.ColumnNames.NaturezaOperacao_csfp) Then
		where = CType(_clause.JoinConditions(_CodigoServicoFiscalPrefeitura.ColumnNames.NaturezaOperacao_csfp), JoinCondition)
	Else
		where = New JoinCondition(_CodigoServicoFiscalPrefeitura.ColumnNames.NaturezaOperacao_csfp, _CodigoServicoFiscalPrefeitura.Parameters.NaturezaOperacao_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPrefeitura")
		Me._clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property RegimeEspecialTributacao_csfp() As JoinCondition
Get
	Dim where As JoinCondition

	If _clause.JoinConditions.ContainsKey(_CodigoServicoFiscalPrefeitura.ColumnNames.RegimeEspecialTributacao_csfp) Then
		where = CType(_clause.JoinConditions(_CodigoServicoFiscalPrefeitura.ColumnNames.RegimeEspecialTributacao_csfp), JoinCondition)
	Else
		where = New JoinCondition(_CodigoServicoFiscalPrefeitura.ColumnNames.RegimeEspecialTributacao_csfp, _CodigoServicoFiscalPrefeitura.Parameters.RegimeEspecialTributacao_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPrefeitura")
		Me._clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property ReterISSNoMunicipio_csfp() As JoinCondition
Get
	Dim where As JoinCondition

	If _clause.JoinConditions.ContainsKey(_CodigoServicoFiscalPrefeitura.ColumnNames.ReterISSNoMunicipio_csfp) Then
		where = CType(_clause.JoinConditions(_CodigoServicoFiscalPrefeitura.ColumnNames.ReterISSNoMunicipio_csfp), JoinCondition)
	Else
		where = New JoinCondition(_CodigoServicoFiscalPrefeitura.ColumnNames.ReterISSNoMunicipio_csfp, _CodigoServicoFiscalPrefeitura.Parameters.ReterISSNoMunicipio_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPrefeitura")
		Me._clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property Num_csfp() As JoinCondition
Get
	Dim where As JoinCondition

	' Same find-or-create on the key column Num_csfp.
	If _clause.JoinConditions.ContainsKey(_CodigoServicoFiscalPrefeitura.ColumnNames.Num_csfp) Then
		where = CType(_clause.JoinConditions(_CodigoServicoFiscalPrefeitura.ColumnNames.Num_csfp), JoinCondition)
	Else
		where = New JoinCondition(_CodigoServicoFiscalPrefeitura.ColumnNames.Num_csfp, _CodigoServicoFiscalPrefeitura.Parameters.Num_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPrefeitura")
		Me._clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property CarregarCEIDaObra_csfp() As JoinCondition
Get
	Dim where As JoinCondition

	If _clause.JoinConditions.ContainsKey(_CodigoServicoFiscalPrefeitura.ColumnNames.CarregarCEIDaObra_csfp) Then
		where = CType(_clause.JoinConditions(_CodigoServicoFiscalPrefeitura.ColumnNames.CarregarCEIDaObra_csfp), JoinCondition)
	Else
		where = New JoinCondition(_CodigoServicoFiscalPrefeitura.ColumnNames.CarregarCEIDaObra_csfp, _CodigoServicoFiscalPrefeitura.Parameters.CarregarCEIDaObra_csfp, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalPrefeitura")
		Me._clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property


''' <summary>
''' The JoinParameter whose JoinConditions dictionary these getters read and extend.
''' </summary>
Private _clause as JoinParameter
End Class
#End Region	

''' <summary>
''' Forwards the name unchanged to the joined table's result column list; no bracketing or check is
''' done here.
''' </summary>
Public Sub AddResultColumn(ByVal ColumnName As String)
Me._joinparameter.AddresultColumnFromJoinedTable(ColumnName)
End Sub

''' <summary>
''' Clears only the result-column list and leaves the join conditions in place.
''' </summary>
Public Sub ClearResultColumn()
Me._joinparameter.ClearresultColumnFromJoinedTable()
End Sub

''' <summary>
''' Clears the dictionary and every cached field together. If the caches stayed, a property would
''' keep returning a condition no longer held by the JoinParameter. The tear-off is kept, since it
''' only references the same JoinParameter.
''' </summary>
Protected Sub ClearJoinConditions()
Me._joinparameter.JoinConditions.Clear()
Me._NumCsf_csfp_J = Nothing
Me._NumCid_csfp_J = Nothing
Me._PorcBaseCalculoISS_csfp_J = Nothing
Me._PorcISS_csfp_J = Nothing
Me._DeduzirNfISS_csfp_J = Nothing
Me._CodServico_csfp_J = Nothing
Me._CodTributacaoMunicipio_csfp_J = Nothing
Me._NaturezaOperacao_csfp_J = Nothing
Me._RegimeEspecialTributacao_csfp_J = Nothing
Me._ReterISSNoMunicipio_csfp_J = Nothing
Me._Num_csfp_J = Nothing
Me._CarregarCEIDaObra_csfp_J = Nothing
End Sub

''' <summary>
''' Adds a join condition whose field names a column of another joined table, or a bare column when
''' FromJoinClause is Nothing. The operand defaults to Equal, and an existing condition for the same
''' field text is returned instead of adding a second one.
''' </summary>
Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal ) as JoinCondition

Dim join as JoinCondition
Dim field as String

If FromJoinClause Is Nothing Then
' The field is the parameter name with every "@" removed, for example "@Num_csfp" becomes
' "Num_csfp".
Field = ColumnParameter.Name.Replace("@","")
Else
' With a source clause the field is bracketed with that clause's alias. For alias "t" and
' parameter "@NumCid_csfp" the field text is "[t].[NumCid_csfp]".
Field = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
End If

' Keys are the exact field text, so "Num_csfp" and "[t].[Num_csfp]" are different entries, and the
' same alias and column added twice yield one condition.
If Me._joinparameter.JoinConditions.ContainsKey(field) Then
join = CType(Me._joinparameter.JoinConditions(field), JoinCondition)
Else
' Unlike the tear-off conditions, this one gets the caller's operand and Nothing where the
' tear-off passes the table name.
join = New JoinCondition(field, ColumnParameter, "", Operand, False, Nothing, Nothing)
me._joinparameter.AddJoinCondition(join)
End If

Return join

End Function

''' <summary>
''' Built once per JoinClause over its JoinParameter; a fresh JoinClause for the same alias builds a
''' fresh tear-off over the same parameter.
''' </summary>
Public ReadOnly Property TearOff As TearOffJoinParameter
Get
If _JoinParameterTearOff Is Nothing Then
	_JoinParameterTearOff = new TearOffJoinParameter(Me._joinParameter)
End If

Return _JoinParameterTearOff
End Get
End Property

Private _JoinParameterTearOff As TearOffJoinParameter


''' <summary>
''' Caches the condition found or created by the tear-off. Because the tear-off looks up existing
''' entries first, a new wrapper with an empty cache still gets back the same condition object for
''' this column.
''' </summary>
Public ReadOnly Property NumCsf_csfp() As JoinCondition
Get
If _NumCsf_csfp_J Is Nothing Then
	_NumCsf_csfp_J = TearOff.NumCsf_csfp
End If
Return _NumCsf_csfp_J
End Get
End Property

Public ReadOnly Property NumCid_csfp() As JoinCondition
Get
If _NumCid_csfp_J Is Nothing Then
	_NumCid_csfp_J = TearOff.NumCid_csfp
End If
Return _NumCid_csfp_J
End Get
End Property

Public ReadOnly Property PorcBaseCalculoISS_csfp() As JoinCondition
Get
If _PorcBaseCalculoISS_csfp_J Is Nothing Then
	_PorcBaseCalculoISS_csfp_J = TearOff.PorcBaseCalculoISS_csfp
End If
Return _PorcBaseCalculoISS_csfp_J
End Get
End Property

Public ReadOnly Property PorcISS_csfp() As JoinCondition
Get
If _PorcISS_csfp_J Is Nothing Then
	_PorcISS_csfp_J = TearOff.PorcISS_csfp
End If
Return _PorcISS_csfp_J
End Get
End Property

Public ReadOnly Property DeduzirNfISS_csfp() As JoinCondition
Get
If _DeduzirNfISS_csfp_J Is Nothing Then
	_DeduzirNfISS_csfp_J = TearOff.DeduzirNfISS_csfp
End If
Return _DeduzirNfISS_csfp_J
End Get
End Property

Public ReadOnly Property CodServico_csfp() As JoinCondition
Get
If _CodServico_csfp_J Is Nothing Then
	_CodServico_csfp_J = TearOff.CodServico_csfp
End If
Return _CodServico_csfp_J
End Get
End Property

Public ReadOnly Property CodTributacaoMunicipio_csfp() As JoinCondition
Get
If _CodTributacaoMunicipio_csfp_J Is Nothing Then
	_CodTributacaoMunicipio_csfp_J = TearOff.CodTributacaoMunicipio_csfp
End If
Return _CodTributacaoMunicipio_csfp_J
End Get
End Property

Public ReadOnly Property NaturezaOperacao_csfp() As JoinCondition
Get
If _NaturezaOperacao_csfp_J Is Nothing Then
	_NaturezaOperacao_csfp_J = TearOff.NaturezaOperacao_csfp
End If
Return _NaturezaOperacao_csfp_J
End Get
End Property

Public ReadOnly Property RegimeEspecialTributacao_csfp() As JoinCondition
Get
If _RegimeEspecialTributacao_csfp_J Is Nothing Then
	_RegimeEspecialTributacao_csfp_J = TearOff.RegimeEspecialTributacao_csfp
End If
Return _RegimeEspecialTributacao_csfp_J
End Get
End Property

Public ReadOnly Property ReterISSNoMunicipio_csfp() As JoinCondition
Get
If _ReterISSNoMunicipio_csfp_J Is Nothing Then
	_ReterISSNoMunicipio_csfp_J = TearOff.ReterISSNoMunicipio_csfp
End If
Return _ReterISSNoMunicipio_csfp_J
End Get
End Property

Public ReadOnly Property Num_csfp() As JoinCondition
Get
If _Num_csfp_J Is Nothing Then
	_Num_csfp_J = TearOff.Num_csfp
End If
Return _Num_csfp_J
End Get
End Property

''' <summary>
''' Same cache pattern; ClearJoinConditions is the only code here that resets these fields.
''' </summary>
Public ReadOnly Property CarregarCEIDaObra_csfp() As JoinCondition
Get
If _CarregarCEIDaObra_csfp_J Is Nothing Then
	_CarregarCEIDaObra_csfp_J = TearOff.CarregarCEIDaObra_csfp
End If
Return _CarregarCEIDaObra_csfp_J
End Get
End Property

''' <summary>
''' Nothing means this wrapper has not yet read the condition for that column; it does not mean the
''' JoinParameter lacks one.
''' </summary>
Private _NumCsf_csfp_J As JoinCondition = Nothing
Private _NumCid_csfp_J As JoinCondition = Nothing
Private _PorcBaseCalculoISS_csfp_J As JoinCondition = Nothing
Private _PorcISS_csfp_J As JoinCondition = Nothing
Private _DeduzirNfISS_csfp_J As JoinCondition = Nothing
Private _CodServico_csfp_J As JoinCondition = Nothing
Private _CodTributacaoMunicipio_csfp_J As JoinCondition = Nothing
Private _NaturezaOperacao_csfp_J As JoinCondition = Nothing
Private _RegimeEspecialTributacao_csfp_J As JoinCondition = Nothing
Private _ReterISSNoMunicipio_csfp_J As JoinCondition = Nothing
Private _Num_csfp_J As JoinCondition = Nothing
Private _CarregarCEIDaObra_csfp_J As JoinCondition = Nothing

''' <summary>
''' The JoinParameter taken from the Joins list; all join state lives there.
''' </summary>
Private _joinparameter As JoinParameter
End Class

''' <summary>
''' Join list registered with the query, whose indexer returns typed JoinClause wrappers for this
''' table's columns.
''' </summary>
<ComVisible(False)> _
Public Class JoinsProxy
Inherits ListJoinsParameter

''' <summary>
''' Each read wraps the stored JoinParameter in a new JoinClause, so cached properties do not
''' survive between reads of Joins(alias). Keep the returned JoinClause in a variable to reuse its
''' caches. An unknown alias returns Nothing rather than throwing.
''' </summary>
Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
Get

If MyBase.Contains(JoinedAlias) Then
	Return New JoinClause(MyBase.Item(JoinedAlias))
End If

Return Nothing
End Get
End Property
End Class

''' <summary>
''' Nothing until Joins is first read.
''' </summary>
Private _joins As JoinsProxy = Nothing

''' <summary>
''' The list is created and passed to Query.SetJoins only on first access; later reads return the
''' same list, so joins added through it stay attached to the query.
''' </summary>
Public ReadOnly Property Joins() As JoinsProxy
Get

If Me._joins Is Nothing Then
Me._joins = New JoinsProxy()
MyBase.Query.SetJoins(Me._joins)
End If

Return Me._joins

End Get
End Property

#End Region	

#Region "Navigate Methods"

''' <summary>
''' Forwards unchanged so the parameterless overload stays available alongside AddNew taking an info
''' object.
''' </summary>
Public Overrides Sub AddNew()
MyBase.AddNew()
End Sub

''' <summary>
''' Loads every row with an unparameterised SELECT *; the result is whatever LoadFromSql reports.
''' </summary>
Public Function LoadAll() As Boolean
Dim paramList As ListDictionary = Nothing

Return MyBase.LoadFromSql(String.Concat("SELECT * FROM ", QuerySource))
End Function

''' <summary>
''' Loads at most one row by its identity key; the Boolean result comes from LoadFromSql.
''' </summary>
Public Overridable Function LoadByPrimaryKey(ByVal Num_csfp as Integer) As Boolean
Dim paramList As ListDictionary = New ListDictionary()
Dim wherePrimaryKey as String = String.Empty

' The key value is keyed by a newly built Num_csfp parameter object, and the same list feeds both
' the declaration text and LoadFromSql.
paramList.Add(Parameters.Num_csfp, Num_csfp)
' The declaration text returned for the parameter list goes in front of the SELECT.
Dim [declare] as String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
' At this point wherePrimaryKey is still empty, so the text ends in "WHERE " and the key condition
' is appended below.
Dim querySQL as String = [declare] + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

' The key condition comes from the base, built from GetPrimaryKeyFields, which names only
' Num_csfp.
wherePrimaryKey = MyBase.GetWherePrimaryKey()
querySQL += wherePrimaryKey

Return MyBase.LoadFromSql(querySQL, paramList)
End Function

#End Region	

''' <summary>
''' Holds the COM-visible column-name object once it has been created.
''' </summary>
Private _columnNamesCOM As CodigoServicoFiscalPrefeituraColumnNames

''' <summary>
''' Creates the object on first call and returns the same instance afterwards, for COM callers that
''' cannot read the ColumnNames constants.
''' </summary>
Public Function ColumnNamesCOM() as CodigoServicoFiscalPrefeituraColumnNames
    If _columnNamesCOM Is Nothing Then
        _columnNamesCOM = new CodigoServicoFiscalPrefeituraColumnNames()
    End If
    Return _columnNamesCOM
End Function

#Region "Column Properties"
''' <summary>
''' Typed accessors read and write the current row through the base class; check IsColumnNull first,
''' or use the s_ property, when a column may be null.
''' </summary>
Public Overridable Property NumCsf_csfp As Integer 
Get
Return MyBase.GetInteger(ColumnNames.NumCsf_csfp)
End Get
Set(ByVal value As Integer)
MyBase.SetInteger(ColumnNames.NumCsf_csfp, value)
End Set
End Property

Public Overridable Property NumCid_csfp As Integer 
Get
Return MyBase.GetInteger(ColumnNames.NumCid_csfp)
End Get
Set(ByVal value As Integer)
MyBase.SetInteger(ColumnNames.NumCid_csfp, value)
End Set
End Property

''' <summary>
''' Stored as Double; the parameter for this column is built with the double type used in the insert
''' and update commands.
''' </summary>
Public Overridable Property PorcBaseCalculoISS_csfp As Double 
Get
Return MyBase.GetDouble(ColumnNames.PorcBaseCalculoISS_csfp)
End Get
Set(ByVal value As Double)
MyBase.SetDouble(ColumnNames.PorcBaseCalculoISS_csfp, value)
End Set
End Property

Public Overridable Property PorcISS_csfp As Double 
Get
Return MyBase.GetDouble(ColumnNames.PorcISS_csfp)
End Get
Set(ByVal value As Double)
MyBase.SetDouble(ColumnNames.PorcISS_csfp, value)
End Set
End Property

''' <summary>
''' Boolean accessor; its parameter is a bit type.
''' </summary>
Public Overridable Property DeduzirNfISS_csfp As Boolean 
Get
Return MyBase.GetBoolean(ColumnNames.DeduzirNfISS_csfp)
End Get
Set(ByVal value As Boolean)
MyBase.SetBoolean(ColumnNames.DeduzirNfISS_csfp, value)
End Set
End Property

''' <summary>
''' No length check is made here; the parameter for this column is built with size 10.
''' </summary>
Public Overridable Property CodServico_csfp As String 
Get
Return MyBase.GetString(ColumnNames.CodServico_csfp)
End Get
Set(ByVal value As String)
MyBase.SetString(ColumnNames.CodServico_csfp, value)
End Set
End Property

''' <summary>
''' Nullable in practice: AddNew and GetInfoData treat this column as possibly null.
''' </summary>
Public Overridable Property CodTributacaoMunicipio_csfp As String 
Get
Return MyBase.GetString(ColumnNames.CodTributacaoMunicipio_csfp)
End Get
Set(ByVal value As String)
MyBase.SetString(ColumnNames.CodTributacaoMunicipio_csfp, value)
End Set
End Property

Public Overridable Property NaturezaOperacao_csfp As String 
Get
Return MyBase.GetString(ColumnNames.NaturezaOperacao_csfp)
End Get
Set(ByVal value As String)
MyBase.SetString(ColumnNames.NaturezaOperacao_csfp, value)
End Set
End Property

Public Overridable Property RegimeEspecialTributacao_csfp As String 
Get
Return MyBase.GetString(ColumnNames.RegimeEspecialTributacao_csfp)
End Get
Set(ByVal value As String)
MyBase.SetString(ColumnNames.RegimeEspecialTributacao_csfp, value)
End Set
End Property

Public Overridable Property ReterISSNoMunicipio_csfp As Boolean 
Get
Return MyBase.GetBoolean(ColumnNames.ReterISSNoMunicipio_csfp)
End Get
Set(ByVal value As Boolean)
MyBase.SetBoolean(ColumnNames.ReterISSNoMunicipio_csfp, value)
End Set
End Property

''' <summary>
''' The identity key. Setting it on a new row does not go into the insert, which leaves this column
''' out and reads it back.
''' </summary>
Public Overridable Property Num_csfp As Integer 
Get
Return MyBase.GetInteger(ColumnNames.Num_csfp)
End Get
Set(ByVal value As Integer)
MyBase.SetInteger(ColumnNames.Num_csfp, value)
End Set
End Property

Public Overridable Property CarregarCEIDaObra_csfp As Boolean 
Get
Return MyBase.GetBoolean(ColumnNames.CarregarCEIDaObra_csfp)
End Get
Set(ByVal value As Boolean)
MyBase.SetBoolean(ColumnNames.CarregarCEIDaObra_csfp, value)
End Set
End Property

#End Region	

#Region "String Property Definitions"

''' <summary>
''' String form of each column: a null column reads as String.Empty, and assigning String.Empty sets
''' the column to null, so blank text and null are the same value here.
''' </summary>
Public Overridable Property s_NumCsf_csfp As String
    Get
        If Me.IsColumnNull(ColumnNames.NumCsf_csfp) Then
            Return String.Empty
        Else
            Return MyBase.GetIntegerAsString(ColumnNames.NumCsf_csfp)
        End If
    End Get
    Set(ByVal Value As String)
        ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing also
        ' sets the column to null.
        If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.NumCsf_csfp)
        Else
            ' Non-empty text is converted by SetIntegerAsString and written through the typed
            ' property, so any override of NumCsf_csfp also sees the value.
            Me.NumCsf_csfp = MyBase.SetIntegerAsString(value)
        End If
    End Set
End Property

Public Overridable Property s_NumCid_csfp As String
    Get
        If Me.IsColumnNull(ColumnNames.NumCid_csfp) Then
            Return String.Empty
        Else
            Return MyBase.GetIntegerAsString(ColumnNames.NumCid_csfp)
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.NumCid_csfp)
        Else
            Me.NumCid_csfp = MyBase.SetIntegerAsString(value)
        End If
    End Set
End Property

Public Overridable Property s_PorcBaseCalculoISS_csfp As String
    Get
        If Me.IsColumnNull(ColumnNames.PorcBaseCalculoISS_csfp) Then
            Return String.Empty
        Else
            ' Non-null values come back as text produced by GetDoubleAsString.
            Return MyBase.GetDoubleAsString(ColumnNames.PorcBaseCalculoISS_csfp)
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.PorcBaseCalculoISS_csfp)
        Else
            Me.PorcBaseCalculoISS_csfp = MyBase.SetDoubleAsString(value)
        End If
    End Set
End Property

Public Overridable Property s_PorcISS_csfp As String
    Get
        If Me.IsColumnNull(ColumnNames.PorcISS_csfp) Then
            Return String.Empty
        Else
            Return MyBase.GetDoubleAsString(ColumnNames.PorcISS_csfp)
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.PorcISS_csfp)
        Else
            Me.PorcISS_csfp = MyBase.SetDoubleAsString(value)
        End If
    End Set
End Property

Public Overridable Property s_DeduzirNfISS_csfp As String
    Get
        If Me.IsColumnNull(ColumnNames.DeduzirNfISS_csfp) Then
            Return String.Empty
        Else
            ' Boolean columns are turned into text by GetBooleanAsString and read back with
            ' SetBooleanAsString.
            Return MyBase.GetBooleanAsString(ColumnNames.DeduzirNfISS_csfp)
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.DeduzirNfISS_csfp)
        Else
            Me.DeduzirNfISS_csfp = MyBase.SetBooleanAsString(value)
        End If
    End Set
End Property

Public Overridable Property s_CodServico_csfp As String
    Get
        If Me.IsColumnNull(ColumnNames.CodServico_csfp) Then
            Return String.Empty
        Else
            Return MyBase.GetStringAsString(ColumnNames.CodServico_csfp)
        End If
    End Get
    Set(ByVal Value As String)
        ' For text columns, an empty string can never be stored through this property; it always
        ' becomes null.
        If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.CodServico_csfp)
        Else
            Me.CodServico_csfp = MyBase.SetStringAsString(value)
        End If
    End Set
End Property

Public Overridable Property s_CodTributacaoMunicipio_csfp As String
    Get
        If Me.IsColumnNull(ColumnNames.CodTributacaoMunicipio_csfp) Then
            Return String.Empty
        Else
            Return MyBase.GetStringAsString(ColumnNames.CodTributacaoMunicipio_csfp)
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.CodTributacaoMunicipio_csfp)
        Else
            Me.CodTributacaoMunicipio_csfp = MyBase.SetStringAsString(value)
        End If
    End Set
End Property

Public Overridable Property s_NaturezaOperacao_csfp As String
    Get
        If Me.IsColumnNull(ColumnNames.NaturezaOperacao_csfp) Then
            Return String.Empty
        Else
            Return MyBase.GetStringAsString(ColumnNames.NaturezaOperacao_csfp)
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.NaturezaOperacao_csfp)
        Else
            Me.NaturezaOperacao_csfp = MyBase.SetStringAsString(value)
        End If
    End Set
End Property

Public Overridable Property s_RegimeEspecialTributacao_csfp As String
    Get
        If Me.IsColumnNull(ColumnNames.RegimeEspecialTributacao_csfp) Then
            Return String.Empty
        Else
            Return MyBase.GetStringAsString(ColumnNames.RegimeEspecialTributacao_csfp)
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.RegimeEspecialTributacao_csfp)
        Else
            Me.RegimeEspecialTributacao_csfp = MyBase.SetStringAsString(value)
        End If
    End Set
End Property

Public Overridable Property s_ReterISSNoMunicipio_csfp As String
    Get
        If Me.IsColumnNull(ColumnNames.ReterISSNoMunicipio_csfp) Then
            Return String.Empty
        Else
            Return MyBase.GetBooleanAsString(ColumnNames.ReterISSNoMunicipio_csfp)
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.ReterISSNoMunicipio_csfp)
        Else
            Me.ReterISSNoMunicipio_csfp = MyBase.SetBooleanAsString(value)
        End If
    End Set
End Property

Public Overridable Property s_Num_csfp As String
    Get
        If Me.IsColumnNull(ColumnNames.Num_csfp) Then
            Return String.Empty
        Else
            Return MyBase.GetIntegerAsString(ColumnNames.Num_csfp)
        End If
    End Get
    Set(ByVal Value As String)
        ' Blank text nulls the key column of the current row.
        If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.Num_csfp)
        Else
            Me.Num_csfp = MyBase.SetIntegerAsString(value)
        End If
    End Set
End Property

Public Overridable Property s_CarregarCEIDaObra_csfp As String
    Get
        If Me.IsColumnNull(ColumnNames.CarregarCEIDaObra_csfp) Then
            Return String.Empty
        Else
            Return MyBase.GetBooleanAsString(ColumnNames.CarregarCEIDaObra_csfp)
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.CarregarCEIDaObra_csfp)
        Else
            Me.CarregarCEIDaObra_csfp = MyBase.SetBooleanAsString(value)
        End If
    End Set
End Property

#End Region	

''' <summary>
''' Builds the insert for one row, leaving the identity column out of the column list and returning
''' its new value through an output parameter.
''' </summary>
Protected Overrides Function GetInsertCommand() As Command
    Dim cmd As Command = New CommandClass()
Dim sqlColumns As StringBuilder = New StringBuilder()
Dim sqlValues As StringBuilder = New StringBuilder()

cmd.CommandType = CommandTypeEnum.adCmdText

' Appends all twelve parameters in the fixed order of CreateParameters; the loop and the
' positional placeholders below depend on that order.
Me.CreateParameters(cmd)

' Adds one bracketed column and one "?" for each parameter except Num_csfp, giving eleven of each
' with a trailing comma.
For Each p As Parameter In cmd.Parameters
' The identity column is left out because the database assigns its value.
If p.Name <> Parameters.Num_csfp.name Then
sqlColumns.Append("[")
sqlColumns.Append(p.Name.Replace("@", ""))
sqlColumns.Append("],")
sqlValues.Append("?,")
End If
Next

	' The object built here is replaced on the next line by the command's own Num_csfp parameter.
	Dim p4 as Parameter = New ParameterClass()
p4 = cmd.Parameters(Parameters.Num_csfp.name)
' The key parameter becomes an output parameter so the generated identity can flow back to the
' caller.
p4.Direction = ParameterDirectionEnum.adParamOutput
' The text becomes INSERT INTO [CodigoServicoFiscalPrefeitura]
' ([NumCsf_csfp],...,[CarregarCEIDaObra_csfp]) VALUES (?,...,?) SELECT ? = SCOPE_IDENTITY().
' ToString(0, Length - 1) cuts the trailing comma, the first eleven placeholders match the first
' eleven parameters, and the last matches Num_csfp because it is appended last.
cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " + _
	" SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, _
	sqlColumns.ToString(0, sqlColumns.Length - 1), sqlValues.toString(0, sqlValues.Length - 1),"?")

Return cmd
End Function

''' <summary>
''' Uses the same twelve parameters as the insert; the SQL text comes from the base GetSQLUpdate
''' over that collection.
''' </summary>
Protected Overrides Function GetUpdateCommand() As Command
Dim cmd As Command = New CommandClass()

cmd.CommandType = CommandTypeEnum.adCmdText

Me.CreateParameters(cmd)
cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
  Return cmd
End Function

''' <summary>
''' Deletes by key only, so a single Num_csfp parameter is appended.
''' </summary>
Protected Overrides Function GetDeleteCommand() As Command
    Dim sb As StringBuilder = New StringBuilder()
    Dim cmd As Command = New CommandClass()

cmd.CommandType = CommandTypeEnum.adCmdText

cmd.Parameters.Append(Parameters.Num_csfp)
' The declaration text built for the command's parameters goes in front of the DELETE.
Dim [declare] as String = UAUADODBUtil.CriaDeclaracaoParametros( cmd)
cmd.CommandText = [declare] 
' The WHERE condition comes from GetWherePrimaryKey, which works from the key fields listed in
' GetPrimaryKeyFields.
cmd.CommandText += "DELETE FROM [" + me.QuerySource + "] WHERE " + me.GetWherePrimaryKey()

Return cmd
End Function

''' <summary>
''' The order is a rule, not a style choice. The insert text binds its placeholders by position, so
''' Num_csfp must stay last, and a new column must be added before it to keep the eleven-value list
''' aligned.
''' </summary>
Private Sub CreateParameters(ByVal cmd as UAUADODB.Command)
cmd.Parameters.Append(Parameters.NumCsf_csfp)
cmd.Parameters.Append(Parameters.NumCid_csfp)
cmd.Parameters.Append(Parameters.PorcBaseCalculoISS_csfp)
cmd.Parameters.Append(Parameters.PorcISS_csfp)
cmd.Parameters.Append(Parameters.DeduzirNfISS_csfp)
cmd.Parameters.Append(Parameters.CodServico_csfp)
cmd.Parameters.Append(Parameters.CodTributacaoMunicipio_csfp)
cmd.Parameters.Append(Parameters.NaturezaOperacao_csfp)
cmd.Parameters.Append(Parameters.RegimeEspecialTributacao_csfp)
cmd.Parameters.Append(Parameters.ReterISSNoMunicipio_csfp)
cmd.Parameters.Append(Parameters.CarregarCEIDaObra_csfp)
  cmd.Parameters.Append(Parameters.Num_csfp)
End Sub

''' <summary>
''' The key is the single column Num_csfp, which is also the identity column below.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() as String() 
Return new String() { ColumnNames.Num_csfp  }
End Function

''' <summary>
''' Names the identity column, the same column the insert leaves out and reads back.
''' </summary>
Protected Overrides Function GetIdentityField() As String
    Return ColumnNames.Num_csfp
End Function

''' <summary>
''' Positions the cursor by zero-based row index rather than returning a row. Index 0 or less
''' rewinds to the first row. With five rows, Index 2 rewinds and moves twice, landing on the
''' third row. Index 5 or more moves RowCount - 1 times from the first row, which leaves the
''' cursor on the last row.
''' </summary>
Public Sub Item(ByVal Index As Integer)

' Covers RowCount of 0 too: any Index is then at least 0, so this branch runs and the loop below
' makes no moves.
If Index >= MyBase.RowCount Then
MyBase.Rewind()

' Runs from 0 to RowCount - 2, which is RowCount - 1 moves; with one row the upper bound is -1 and
' no move happens.
For i AS Integer = 0 To (MyBase.RowCount) - 2
MyBase.MoveNext()
Next
ElseIf Index <= 0 Then
MyBase.Rewind()
Else
MyBase.Rewind()

' Makes exactly Index moves from the first row, which always stays within the row count because
' this branch only runs for 0 < Index < RowCount.
For i AS Integer = 0 To Index - 1
MyBase.MoveNext()
Next
End If

End Sub

''' <summary>
''' Single entry point for data checks before AddNew, Insert and Alter; the catch rethrows with
''' Throw, which keeps the original exception and its stack trace.
''' </summary>
Private Sub ValidaDados(ByVal objCodigoServicoFiscalPrefeituraInfo As CodigoServicoFiscalPrefeituraInfo)

    Try
        ValidaDadosNotNull(objCodigoServicoFiscalPrefeituraInfo)

    Catch ex As Exception
        Throw
    End Try

End Sub
''' <summary>
''' Called by both Delete overloads before anything is removed.
''' </summary>
Private Sub ValidaDELETE(ByVal Num_csfp As Integer)

End Sub

''' <summary>
''' Collects the name of each required field that is Nothing into a comma-ended list and throws once
''' if the list is not empty.
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objCodigoServicoFiscalPrefeituraInfo As CodigoServicoFiscalPrefeituraInfo)
    Dim strMensagem As String = ""

    Try
        ' Only CodServico_csfp is checked, and only against Nothing, so an empty string passes.
        If objCodigoServicoFiscalPrefeituraInfo.CodServico_csfp Is Nothing Then
            strMensagem = strMensagem + "CodServico_csfp" + ","
        End If
        If strMensagem <> "" Then
            ' The message for a missing service code is "CodServico_csfp,", trailing comma
            ' included, with an empty first argument.
            Throw New ExceptionValoresInvalidos("", strMensagem)
        End If
    Catch ex As Exception
        Throw
    End Try
End Sub
''' <summary>
''' Validates the info object, then positions on the row with the same key or appends a new one, and
''' copies the info values into that row.
''' </summary>
Public Overloads Sub AddNew(ByVal objCodigoServicoFiscalPrefeituraInfo As CodigoServicoFiscalPrefeituraInfo)
    Try
        ValidaDados(objCodigoServicoFiscalPrefeituraInfo)
        ' With rows loaded, the base looks for the info's key first, so an existing row is
        ' overwritten in memory instead of being duplicated.
        If Me.RowCount <> 0 Then
            Me.FindByPrimaryKey(objCodigoServicoFiscalPrefeituraInfo)
            ' EOF after the lookup means no match, so a new row is appended. Otherwise the
            ' assignments below land on whichever row the lookup left current.
            If Me.DefaultView.EOF = True Then
                MyBase.AddNew()
            End If
        Else
            ' With no rows loaded there is nothing to search, so a row is always appended.
            MyBase.AddNew()
        End If

        ' Num_csfp is not copied; on a new row the key is left for the database to assign at
        ' insert.
        Me.NumCsf_csfp = objCodigoServicoFiscalPrefeituraInfo.NumCsf_csfp
        Me.NumCid_csfp = objCodigoServicoFiscalPrefeituraInfo.NumCid_csfp
        Me.PorcBaseCalculoISS_csfp = objCodigoServicoFiscalPrefeituraInfo.PorcBaseCalculoISS_csfp
        Me.PorcISS_csfp = objCodigoServicoFiscalPrefeituraInfo.PorcISS_csfp
        Me.DeduzirNfISS_csfp = objCodigoServicoFiscalPrefeituraInfo.DeduzirNfISS_csfp
        Me.CodServico_csfp = objCodigoServicoFiscalPrefeituraInfo.CodServico_csfp
        ' The three optional text columns copy null as null. Without this check, the typed setter
        ' would be handed the info object's value even when that column is null there.
        If objCodigoServicoFiscalPrefeituraInfo.IsColumnNull(objCodigoServicoFiscalPrefeituraInfo.ColumnNames().CodTributacaoMunicipio_csfp) Then
            Me.SetColumnNull(objCodigoServicoFiscalPrefeituraInfo.ColumnNames().CodTributacaoMunicipio_csfp)
        Else
            Me.CodTributacaoMunicipio_csfp = objCodigoServicoFiscalPrefeituraInfo.CodTributacaoMunicipio_csfp
        End If
        If objCodigoServicoFiscalPrefeituraInfo.IsColumnNull(objCodigoServicoFiscalPrefeituraInfo.ColumnNames().NaturezaOperacao_csfp) Then
            Me.SetColumnNull(objCodigoServicoFiscalPrefeituraInfo.ColumnNames().NaturezaOperacao_csfp)
        Else
            Me.NaturezaOperacao_csfp = objCodigoServicoFiscalPrefeituraInfo.NaturezaOperacao_csfp
        End If
        If objCodigoServicoFiscalPrefeituraInfo.IsColumnNull(objCodigoServicoFiscalPrefeituraInfo.ColumnNames().RegimeEspecialTributacao_csfp) Then
            Me.SetColumnNull(objCodigoServicoFiscalPrefeituraInfo.ColumnNames().RegimeEspecialTributacao_csfp)
        Else
            Me.RegimeEspecialTributacao_csfp = objCodigoServicoFiscalPrefeituraInfo.RegimeEspecialTributacao_csfp
        End If
        ' The Boolean columns are copied as they stand; the info's null state is not checked for
        ' them.
        Me.ReterISSNoMunicipio_csfp = objCodigoServicoFiscalPrefeituraInfo.ReterISSNoMunicipio_csfp
        Me.CarregarCEIDaObra_csfp = objCodigoServicoFiscalPrefeituraInfo.CarregarCEIDaObra_csfp

    Catch ex As Exception
        Throw
    End Try

End Sub
''' <summary>
''' Validates, hands the info to the base insert, and returns the info's Num_csfp as it stands once
''' MyBase.Insert returns.
''' </summary>
Public Function Insert(ByVal objCodigoServicoFiscalPrefeituraInfo As CodigoServicoFiscalPrefeituraInfo) As Integer
    Try
        ValidaDados(objCodigoServicoFiscalPrefeituraInfo)
        MyBase.Insert(objCodigoServicoFiscalPrefeituraInfo)
        ' The value is read from the info object, not from this entity's current row.
        Return objCodigoServicoFiscalPrefeituraInfo.Num_csfp
    Catch ex As Exception
        Throw
    End Try
End Function

''' <summary>
''' Validation runs first, so an info with CodServico_csfp set to Nothing never reaches the base
''' update.
''' </summary>
Public Sub Alter(ByVal objCodigoServicoFiscalPrefeituraInfo As CodigoServicoFiscalPrefeituraInfo)
    Try
        ValidaDados(objCodigoServicoFiscalPrefeituraInfo)
        MyBase.Alter(objCodigoServicoFiscalPrefeituraInfo)
    Catch ex As Exception
        Throw
    End Try
End Sub
''' <summary>
''' Builds an info object holding only the key and goes through the info overload, so both paths
''' behave the same way.
''' </summary>
Public Sub Delete(ByVal Num_csfp As Integer)
    Try
        ValidaDELETE(Num_csfp)
        Dim objCodigoServicoFiscalPrefeituraInfo As New CodigoServicoFiscalPrefeituraInfo
        objCodigoServicoFiscalPrefeituraInfo.Num_csfp = Num_csfp
        Delete(objCodigoServicoFiscalPrefeituraInfo)
    Catch ex As Exception
        Throw
    End Try
End Sub

''' <summary>
''' Deletes in the database through the base, then removes the same key from the loaded rows, so the
''' in-memory view no longer shows the deleted row.
''' </summary>
Public Sub Delete(ByVal objCodigoServicoFiscalPrefeituraInfo As CodigoServicoFiscalPrefeituraInfo)
    Dim objCodigoServicoFiscalPrefeitura As New CodigoServicoFiscalPrefeitura
    Try
        ValidaDELETE(objCodigoServicoFiscalPrefeituraInfo.Num_csfp)
        MyBase.Delete(objCodigoServicoFiscalPrefeituraInfo)
        ' Without loaded rows there is nothing to bring into step.
        If Me.RowCount <> 0 Then
            ' Position and filter are saved because the key lookup below moves the cursor;
            ' RestaurarPosicaoFiscalFiltro is not involved, and the restore call below puts them
            ' back.
            Me.ArmazenarPosicaoEFiltro()
            Dim objCodigoServicoFiscalPrefeituraInfo2 As New CodigoServicoFiscalPrefeituraInfo
            objCodigoServicoFiscalPrefeituraInfo2.Num_csfp = objCodigoServicoFiscalPrefeituraInfo.Num_csfp
            ' A fresh info object holding only the key is used for the lookup, so no other field
            ' of the caller's object affects which row is found.
            Me.FindByPrimaryKey(objCodigoServicoFiscalPrefeituraInfo2)
            ' EOF means the key was not loaded, in which case the view is left as it was.
            If Me.DefaultView.EOF = False Then
                ' The row is removed from the view and AcceptChanges is applied to that same
                ' current row.
                Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If
            ' Runs whether or not a row was found, so the caller's position and filter come back
            ' after the lookup.
            Me.RestaurarPosicaoFiltro()
        End If

    Catch ex As Exception
        Throw
    End Try
End Sub

''' <summary>
''' Copies the current row into a new info object. With no current row, where BOF or EOF is
''' true (as with no rows), the object comes back with default values.
''' </summary>
Public Function GetInfoData() As CodigoServicoFiscalPrefeituraInfo

    Dim objCodigoServicoFiscalPrefeituraInfo As New CodigoServicoFiscalPrefeituraInfo

    ' Fields are copied only when the cursor is on a real row.
    If Not ((Me.DefaultView.EOF = True) Or (Me.DefaultView.BOF = True)) Then

        objCodigoServicoFiscalPrefeituraInfo.NumCsf_csfp = Me.NumCsf_csfp
        objCodigoServicoFiscalPrefeituraInfo.NumCid_csfp = Me.NumCid_csfp
        objCodigoServicoFiscalPrefeituraInfo.PorcBaseCalculoISS_csfp = Me.PorcBaseCalculoISS_csfp
        objCodigoServicoFiscalPrefeituraInfo.PorcISS_csfp = Me.PorcISS_csfp
        objCodigoServicoFiscalPrefeituraInfo.DeduzirNfISS_csfp = Me.DeduzirNfISS_csfp
        objCodigoServicoFiscalPrefeituraInfo.CodServico_csfp = Me.CodServico_csfp
        ' The three optional text columns are copied only when not null, so a null in the row
        ' leaves the info object's default for that field.
        If Not Me.IsColumnNull(ColumnNames.CodTributacaoMunicipio_csfp) Then
            objCodigoServicoFiscalPrefeituraInfo.CodTributacaoMunicipio_csfp = Me.CodTributacaoMunicipio_csfp
        End If
        If Not Me.IsColumnNull(ColumnNames.NaturezaOperacao_csfp) Then
            objCodigoServicoFiscalPrefeituraInfo.NaturezaOperacao_csfp = Me.NaturezaOperacao_csfp
        End If
        If Not Me.IsColumnNull(ColumnNames.RegimeEspecialTributacao_csfp) Then
            objCodigoServicoFiscalPrefeituraInfo.RegimeEspecialTributacao_csfp = Me.RegimeEspecialTributacao_csfp
        End If
        objCodigoServicoFiscalPrefeituraInfo.ReterISSNoMunicipio_csfp = Me.ReterISSNoMunicipio_csfp
        ' Unlike AddNew, this copies the key, so the info can be passed back to Alter or Delete.
        objCodigoServicoFiscalPrefeituraInfo.Num_csfp = Me.Num_csfp
        objCodigoServicoFiscalPrefeituraInfo.CarregarCEIDaObra_csfp = Me.CarregarCEIDaObra_csfp
    End If

    Return objCodigoServicoFiscalPrefeituraInfo

End Function

#Region "Helper Methods"
#Region "Parameters"
    ''' <summary>
    ''' Builds one typed parameter per column. Each getter calls CriaADODBAParameter again on every
    ''' read, and the names carry the "@" prefix that the insert and join code strips.
    ''' </summary>
    <ComVisible(False)> _
Public class Parameters 

Public Shared ReadOnly Property NumCsf_csfp As UAUADODB.Parameter
Get
	' Integer columns use SqlDbType.Int with size 0.
	Return UAUADODBUtil.CriaADODBAParameter("@NumCsf_csfp", SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property NumCid_csfp As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@NumCid_csfp", SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property PorcBaseCalculoISS_csfp As UAUADODB.Parameter
Get
	' The two double columns are built with DataTypeEnum.adDouble and the further arguments 18 and
	' 6 instead of a SqlDbType.
	Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoISS_csfp", DataTypeEnum.adDouble, 18, 6S)
End Get
End Property

Public Shared ReadOnly Property PorcISS_csfp As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@PorcISS_csfp", DataTypeEnum.adDouble, 18, 6S)
End Get
End Property

Public Shared ReadOnly Property DeduzirNfISS_csfp As UAUADODB.Parameter
Get
	' The Boolean columns use SqlDbType.Bit with size 0.
	Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfISS_csfp", SqlDbType.Bit, 0)
End Get
End Property

Public Shared ReadOnly Property CodServico_csfp As UAUADODB.Parameter
Get
	' Text sizes differ per column: 10 here, 20, 60 and 2 for the next three text columns.
	Return UAUADODBUtil.CriaADODBAParameter("@CodServico_csfp", SqlDbType.VarChar, 10)
End Get
End Property

Public Shared ReadOnly Property CodTributacaoMunicipio_csfp As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@CodTributacaoMunicipio_csfp", SqlDbType.VarChar, 20)
End Get
End Property

Public Shared ReadOnly Property NaturezaOperacao_csfp As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@NaturezaOperacao_csfp", SqlDbType.VarChar, 60)
End Get
End Property

Public Shared ReadOnly Property RegimeEspecialTributacao_csfp As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@RegimeEspecialTributacao_csfp", SqlDbType.VarChar, 2)
End Get
End Property

Public Shared ReadOnly Property ReterISSNoMunicipio_csfp As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@ReterISSNoMunicipio_csfp", SqlDbType.Bit, 0)
End Get
End Property

''' <summary>
''' The key parameter; the insert command switches the copy in its own collection to output.
''' </summary>
Public Shared ReadOnly Property Num_csfp As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@Num_csfp", SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property CarregarCEIDaObra_csfp As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@CarregarCEIDaObra_csfp", SqlDbType.Bit, 0)
End Get
End Property

End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Instance properties that return the same names as the ColumnNames constants, made available
    ''' through ComClass and returned by ColumnNamesCOM; when a column is renamed, both classes must
    ''' change together.
    ''' </summary>
    <ComClass()> _
    Public class CodigoServicoFiscalPrefeituraColumnNames

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' NumCsf_csfp
        ''' </summary>
        Public ReadOnly Property NumCsf_csfp As String
            Get
                Return "NumCsf_csfp"
            End Get
        End Property

        ''' <summary>
        ''' NumCid_csfp
        ''' </summary>
        Public ReadOnly Property NumCid_csfp As String
            Get
                Return "NumCid_csfp"
            End Get
        End Property

        ''' <summary>
        ''' PorcBaseCalculoISS_csfp
        ''' </summary>
        Public ReadOnly Property PorcBaseCalculoISS_csfp As String
            Get
                Return "PorcBaseCalculoISS_csfp"
            End Get
        End Property

        ''' <summary>
        ''' PorcISS_csfp
        ''' </summary>
        Public ReadOnly Property PorcISS_csfp As String
            Get
                Return "PorcISS_csfp"
            End Get
        End Property

        ''' <summary>
        ''' DeduzirNfISS_csfp
        ''' </summary>
        Public ReadOnly Property DeduzirNfISS_csfp As String
            Get
                Return "DeduzirNfISS_csfp"
            End Get
        End Property

        ''' <summary>
        ''' CodServico_csfp
        ''' </summary>
        Public ReadOnly Property CodServico_csfp As String
            Get
                Return "CodServico_csfp"
            End Get
        End Property

        ''' <summary>
        ''' CodTributacaoMunicipio_csfp
        ''' </summary>
        Public ReadOnly Property CodTributacaoMunicipio_csfp As String
            Get
                Return "CodTributacaoMunicipio_csfp"
            End Get
        End Property

        ''' <summary>
        ''' NaturezaOperacao_csfp
        ''' </summary>
        Public ReadOnly Property NaturezaOperacao_csfp As String
            Get
                Return "NaturezaOperacao_csfp"
            End Get
        End Property

        ''' <summary>
        ''' RegimeEspecialTributacao_csfp
        ''' </summary>
        Public ReadOnly Property RegimeEspecialTributacao_csfp As String
            Get
                Return "RegimeEspecialTributacao_csfp"
            End Get
        End Property

        ''' <summary>
        ''' ReterISSNoMunicipio_csfp
        ''' </summary>
        Public ReadOnly Property ReterISSNoMunicipio_csfp As String
            Get
                Return "ReterISSNoMunicipio_csfp"
            End Get
        End Property

        ''' <summary>
        ''' Num_csfp
        ''' </summary>
        Public ReadOnly Property Num_csfp As String
            Get
                Return "Num_csfp"
            End Get
        End Property

        ''' <summary>
        ''' CarregarCEIDaObra_csfp
        ''' </summary>
        Public ReadOnly Property CarregarCEIDaObra_csfp As String
            Get
                Return "CarregarCEIDaObra_csfp"
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Compile-time constants used as column keys throughout the where, aggregate and join helpers
    ''' and by the column properties; not COM-visible.
    ''' </summary>
    <ComVisible(False)> _
    Public class ColumnNames
        Public Const NumCsf_csfp As String = "NumCsf_csfp"
        Public Const NumCid_csfp As String = "NumCid_csfp"
        Public Const PorcBaseCalculoISS_csfp As String = "PorcBaseCalculoISS_csfp"
        Public Const PorcISS_csfp As String = "PorcISS_csfp"
        Public Const DeduzirNfISS_csfp As String = "DeduzirNfISS_csfp"
        Public Const CodServico_csfp As String = "CodServico_csfp"
        Public Const CodTributacaoMunicipio_csfp As String = "CodTributacaoMunicipio_csfp"
        Public Const NaturezaOperacao_csfp As String = "NaturezaOperacao_csfp"
        Public Const RegimeEspecialTributacao_csfp As String = "RegimeEspecialTributacao_csfp"
        Public Const ReterISSNoMunicipio_csfp As String = "ReterISSNoMunicipio_csfp"
        ''' <summary>
        ''' Num_csfp is the key and identity column named in GetPrimaryKeyFields and
        ''' GetIdentityField.
        ''' </summary>
        Public Const Num_csfp As String = "Num_csfp"
        Public Const CarregarCEIDaObra_csfp As String = "CarregarCEIDaObra_csfp"
    End Class
#End Region	

#Region "Fields"
    ''' <summary>
    ''' Plain holder with one Field slot per column and no logic in its getters or setters.
    ''' </summary>
    Private Class MyFields
        Private _NumCsf_csfp As UAUADODB.Field
        Private _NumCid_csfp As UAUADODB.Field
        Private _PorcBaseCalculoISS_csfp As UAUADODB.Field
        Private _PorcISS_csfp As UAUADODB.Field
        Private _DeduzirNfISS_csfp As UAUADODB.Field
        Private _CodServico_csfp As UAUADODB.Field
        Private _CodTributacaoMunicipio_csfp As UAUADODB.Field
        Private _NaturezaOperacao_csfp As UAUADODB.Field
        Private _RegimeEspecialTributacao_csfp As UAUADODB.Field
        Private _ReterISSNoMunicipio_csfp As UAUADODB.Field
        Private _Num_csfp As UAUADODB.Field
        Private _CarregarCEIDaObra_csfp As UAUADODB.Field

        Public Property NumCsf_csfp As UAUADODB.Field
            Get
                Return _NumCsf_csfp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumCsf_csfp = value
            End Set
        End Property

        Public Property NumCid_csfp As UAUADODB.Field
            Get
                Return _NumCid_csfp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumCid_csfp = value
            End Set
        End Property

        Public Property PorcBaseCalculoISS_csfp As UAUADODB.Field
            Get
                Return _PorcBaseCalculoISS_csfp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PorcBaseCalculoISS_csfp = value
            End Set
        End Property

        Public Property PorcISS_csfp As UAUADODB.Field
            Get
                Return _PorcISS_csfp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PorcISS_csfp = value
            End Set
        End Property

        Public Property DeduzirNfISS_csfp As UAUADODB.Field
            Get
                Return _DeduzirNfISS_csfp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DeduzirNfISS_csfp = value
            End Set
        End Property

        Public Property CodServico_csfp As UAUADODB.Field
            Get
                Return _CodServico_csfp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodServico_csfp = value
            End Set
        End Property

        Public Property CodTributacaoMunicipio_csfp As UAUADODB.Field
            Get
                Return _CodTributacaoMunicipio_csfp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodTributacaoMunicipio_csfp = value
            End Set
        End Property

        Public Property NaturezaOperacao_csfp As UAUADODB.Field
            Get
                Return _NaturezaOperacao_csfp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NaturezaOperacao_csfp = value
            End Set
        End Property

        Public Property RegimeEspecialTributacao_csfp As UAUADODB.Field
            Get
                Return _RegimeEspecialTributacao_csfp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _RegimeEspecialTributacao_csfp = value
            End Set
        End Property

        Public Property ReterISSNoMunicipio_csfp As UAUADODB.Field
            Get
                Return _ReterISSNoMunicipio_csfp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ReterISSNoMunicipio_csfp = value
            End Set
        End Property

        Public Property Num_csfp As UAUADODB.Field
            Get
                Return _Num_csfp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Num_csfp = value
            End Set
        End Property

        Public Property CarregarCEIDaObra_csfp As UAUADODB.Field
            Get
                Return _CarregarCEIDaObra_csfp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CarregarCEIDaObra_csfp = value
            End Set
        End Property
    End Class
#End Region	
#End Region	

End Class
