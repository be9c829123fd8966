' Maps the DescontoCondicionalVinculadoHist table onto an ADO-style recordset entity built on
' SqlClientEntity, and builds the statements that read and write it. Query building uses three
' nested groups: WhereClause, AggregateClause, and JoinsProxy with JoinClause. Each registers
' parameters on the entity's shared Query, either once per column through a cache or again on
' every read through a tear-off. Typed and string properties read and write the current recordset
' row through GetField, while the Info-based AddNew, Insert, Alter and Delete check an Info object
' before passing it to the base class. The Parameters class returns a fresh ADO parameter on every
' read, and its names without "@" must equal the ColumnNames constants for the generated insert to
' name real columns. Conditions added through Where or Aggregate stay on the query until
' WhereClauseReset or AggregateClauseReset is called.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports UAUADODB


''' <summary>
''' Entity for one history table whose rows are identified by seven key columns. Subclasses supply
''' DescontoCondicionalVinculadoHist and the Info type used below.
''' </summary>
Public MustInherit Class _DescontoCondicionalVinculadoHist
	Inherits Talledex.UAU.DAL.SqlClientEntity
	#Region "Where Clause"
    ''' <summary>
    ''' One WhereClause exists per entity, created on the first read of Where. It keeps one cached
    ''' equality parameter per column and passes every registration to the entity's Query together
    ''' with QuerySource. The table name a condition carries is therefore the value QuerySource had
    ''' when that column was first read.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        #Region "TearOff's"
		''' <summary>
		''' Every property read here adds a new parameter to the query, with no caching. This is how
		''' a second condition on the same column, such as the other end of a range, is added.
		''' </summary>
		<ComVisible(False)> Public class TearOffWhereParameter

			''' <summary>
			''' The tear-off keeps only the owning clause. It reaches the entity through that
			''' clause's private _entity field, which a nested class may read in VB.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
		
			''' <summary>
			''' Builds a new Equal parameter from the column name and a fresh ADO parameter,
			''' registers it, and returns that same object, so the caller sets the value on what was
			''' registered. For example, two reads of Where.TearOff.Empresa_dcvh put two
			''' Empresa_dcvh conditions on the query, and each needs its own value.
			''' </summary>
			Public ReadOnly Property Empresa_dcvh() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_dcvh, Parameters.Empresa_dcvh, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Obra_dcvh is a string key column. Its ADO parameter is the VarChar of length 5 from
			''' Parameters.Obra_dcvh, the same declaration the insert and delete commands use for
			''' this column.
			''' </summary>
			Public ReadOnly Property Obra_dcvh() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Obra_dcvh, Parameters.Obra_dcvh, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Follows the same path as Empresa_dcvh with an Int parameter. NumVend_dcvh is one of
			''' the seven names returned by GetPrimaryKeyFields.
			''' </summary>
			Public ReadOnly Property NumVend_dcvh() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumVend_dcvh, Parameters.NumVend_dcvh, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registered exactly like NumVend_dcvh, and it is also one of the seven key names.
			''' </summary>
			Public ReadOnly Property NumParc_dcvh() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumParc_dcvh, Parameters.NumParc_dcvh, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NumParcGer_dcvh gets its own Int parameter. A condition on it does not affect one on
			''' NumParc_dcvh, because each read builds a separate WhereParameter.
			''' </summary>
			Public ReadOnly Property NumParcGer_dcvh() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumParcGer_dcvh, Parameters.NumParcGer_dcvh, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Tipo_dcvh is a key column whose parameter is a VarChar of length 3.
			''' </summary>
			Public ReadOnly Property Tipo_dcvh() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Tipo_dcvh, Parameters.Tipo_dcvh, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NumVhist_dcvh is the last of the seven key columns in the order the key parameters
			''' are appended elsewhere.
			''' </summary>
			Public ReadOnly Property NumVhist_dcvh() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumVhist_dcvh, Parameters.NumVhist_dcvh, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' TipoValor_dcvh is not a key column. Conditions on non-key columns are built and
			''' registered in the same way as on keys.
			''' </summary>
			Public ReadOnly Property TipoValor_dcvh() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoValor_dcvh, Parameters.TipoValor_dcvh, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' An Equal condition on Valor_dcvh compares Double values, so a row matches only when
			''' its stored value equals the bound value exactly.
			''' </summary>
			Public ReadOnly Property Valor_dcvh() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Valor_dcvh, Parameters.Valor_dcvh, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ReferenciaDataLimite_dcvh uses a TinyInt parameter, so the value set on the returned
			''' condition must fit a Byte.
			''' </summary>
			Public ReadOnly Property ReferenciaDataLimite_dcvh() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ReferenciaDataLimite_dcvh, Parameters.ReferenciaDataLimite_dcvh, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Dia_dcvh uses a SmallInt parameter, matching the Int16 type of the Dia_dcvh
			''' property.
			''' </summary>
			Public ReadOnly Property Dia_dcvh() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Dia_dcvh, Parameters.Dia_dcvh, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' UsrCad_dcvh uses a VarChar parameter of length 8.
			''' </summary>
			Public ReadOnly Property UsrCad_dcvh() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrCad_dcvh, Parameters.UsrCad_dcvh, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DataCad_dcvh uses a DateTime parameter. Under Equal, a value that carries a time of
			''' day matches only rows stored with that same time.
			''' </summary>
			Public ReadOnly Property DataCad_dcvh() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataCad_dcvh, Parameters.DataCad_dcvh, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference set once by the constructor and never replaced. Every registration
			''' goes through it to the owning clause's entity.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

    	''' <summary>
    	''' The first read registers one equality condition on the query and caches it. Later reads
    	''' return that same object, so reading a column twice still adds only one condition.
    	''' </summary>
    	Public ReadOnly Property Empresa_dcvh() As Talledex.UAU.DAL.WhereParameter 
			Get
				' Example: if Where.Empresa_dcvh is read in two places while building one search,
				' both reads return one object, and the value set last is the one the query holds.
				If _Empresa_dcvh_W Is Nothing Then
					_Empresa_dcvh_W = TearOff.Empresa_dcvh
				End If
				Return _Empresa_dcvh_W
			End Get
		End Property

    	Public ReadOnly Property Obra_dcvh() As Talledex.UAU.DAL.WhereParameter 
			Get
				' Uses the same cache as Empresa_dcvh. On its own, this property can never
				' register more than one Obra_dcvh condition; a second one needs
				' Where.TearOff.Obra_dcvh.
				If _Obra_dcvh_W Is Nothing Then
					_Obra_dcvh_W = TearOff.Obra_dcvh
				End If
				Return _Obra_dcvh_W
			End Get
		End Property

    	Public ReadOnly Property NumVend_dcvh() As Talledex.UAU.DAL.WhereParameter 
			Get
				' The cached NumVend_dcvh condition stays registered across loads until
				' WhereClauseReset clears it.
				If _NumVend_dcvh_W Is Nothing Then
					_NumVend_dcvh_W = TearOff.NumVend_dcvh
				End If
				Return _NumVend_dcvh_W
			End Get
		End Property

    	Public ReadOnly Property NumParc_dcvh() As Talledex.UAU.DAL.WhereParameter 
			Get
				' The first read of NumParc_dcvh registers through the tear-off, and every later
				' read returns that object.
				If _NumParc_dcvh_W Is Nothing Then
					_NumParc_dcvh_W = TearOff.NumParc_dcvh
				End If
				Return _NumParc_dcvh_W
			End Get
		End Property

    	Public ReadOnly Property NumParcGer_dcvh() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumParcGer_dcvh_W Is Nothing Then
					_NumParcGer_dcvh_W = TearOff.NumParcGer_dcvh
				End If
				Return _NumParcGer_dcvh_W
			End Get
		End Property

    	Public ReadOnly Property Tipo_dcvh() As Talledex.UAU.DAL.WhereParameter 
			Get
				' Returns the cached Tipo_dcvh condition, or registers one on the first read.
				If _Tipo_dcvh_W Is Nothing Then
					_Tipo_dcvh_W = TearOff.Tipo_dcvh
				End If
				Return _Tipo_dcvh_W
			End Get
		End Property

    	Public ReadOnly Property NumVhist_dcvh() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumVhist_dcvh_W Is Nothing Then
					_NumVhist_dcvh_W = TearOff.NumVhist_dcvh
				End If
				Return _NumVhist_dcvh_W
			End Get
		End Property

    	Public ReadOnly Property TipoValor_dcvh() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _TipoValor_dcvh_W Is Nothing Then
					_TipoValor_dcvh_W = TearOff.TipoValor_dcvh
				End If
				Return _TipoValor_dcvh_W
			End Get
		End Property

    	Public ReadOnly Property Valor_dcvh() As Talledex.UAU.DAL.WhereParameter 
			Get
				' Cached like the other columns. Example: Where.Valor_dcvh plus
				' Where.TearOff.Valor_dcvh gives two Valor_dcvh conditions, and only the first of
				' them is cached here.
				If _Valor_dcvh_W Is Nothing Then
					_Valor_dcvh_W = TearOff.Valor_dcvh
				End If
				Return _Valor_dcvh_W
			End Get
		End Property

    	Public ReadOnly Property ReferenciaDataLimite_dcvh() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ReferenciaDataLimite_dcvh_W Is Nothing Then
					_ReferenciaDataLimite_dcvh_W = TearOff.ReferenciaDataLimite_dcvh
				End If
				Return _ReferenciaDataLimite_dcvh_W
			End Get
		End Property

    	Public ReadOnly Property Dia_dcvh() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Dia_dcvh_W Is Nothing Then
					_Dia_dcvh_W = TearOff.Dia_dcvh
				End If
				Return _Dia_dcvh_W
			End Get
		End Property

    	Public ReadOnly Property UsrCad_dcvh() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UsrCad_dcvh_W Is Nothing Then
					_UsrCad_dcvh_W = TearOff.UsrCad_dcvh
				End If
				Return _UsrCad_dcvh_W
			End Get
		End Property

    	Public ReadOnly Property DataCad_dcvh() As Talledex.UAU.DAL.WhereParameter 
			Get
				' Returns the cached DataCad_dcvh condition, or registers one on the first read.
				If _DataCad_dcvh_W Is Nothing Then
					_DataCad_dcvh_W = TearOff.DataCad_dcvh
				End If
				Return _DataCad_dcvh_W
			End Get
		End Property
	
		''' <summary>
		''' The cached parameters must be cleared together with the query's list. Otherwise the
		''' properties above would return objects that are no longer part of the query, and values
		''' set on them would be ignored.
		''' </summary>
		Public Sub WhereClauseReset()
		
			' Only the thirteen cache fields and the query's where list are cleared. _tearOff is
			' kept, because it holds nothing but the back reference.
			_Empresa_dcvh_W = Nothing
			_Obra_dcvh_W = Nothing
			_NumVend_dcvh_W = Nothing
			_NumParc_dcvh_W = Nothing
			_NumParcGer_dcvh_W = Nothing
			_Tipo_dcvh_W = Nothing
			_NumVhist_dcvh_W = Nothing
			_TipoValor_dcvh_W = Nothing
			_Valor_dcvh_W = Nothing
			_ReferenciaDataLimite_dcvh_W = Nothing
			_Dia_dcvh_W = Nothing
			_UsrCad_dcvh_W = Nothing
			_DataCad_dcvh_W = Nothing
			' After the flush, the next read of any column registers a fresh parameter, as on a
			' new clause. Aggregate parameters on the same query are left alone.
			Me._entity.Query.FlushWhereParameters()
			
		End Sub
	
		''' <summary>
		''' Each slot stays Nothing until its column is first read, and only WhereClauseReset sets
		''' it back to Nothing.
		''' </summary>
		Private _Empresa_dcvh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Obra_dcvh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumVend_dcvh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumParc_dcvh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumParcGer_dcvh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Tipo_dcvh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumVhist_dcvh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _TipoValor_dcvh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Valor_dcvh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ReferenciaDataLimite_dcvh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Dia_dcvh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrCad_dcvh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataCad_dcvh_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' The entity whose Query receives the conditions and whose QuerySource names their table.
		''' The constructor sets it.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity

		''' <summary>
		''' Created on the first read of TearOff and reused after that. One shared instance is
		''' enough because it keeps no state per read.
		''' </summary>
		Private _tearOff As TearOffWhereParameter = Nothing

		''' <summary>
		''' Nothing is registered on construction, so an unused Where adds no conditions.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Gives direct access to the uncached registrations, for adding more than one condition on
		''' a column.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
	End Class

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Built like WhereClause, but it registers aggregate parameters through AddAggregateParameter,
    ''' which takes neither a table name nor an operand.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

    	#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Like the where tear-off, each read here adds another aggregate parameter to the query.
		''' </summary>
		<ComVisible(False)> Public class TearOffAggregateParameter

			''' <summary>
			''' Holds the owning AggregateClause and reaches its private _entity the same way the
			''' where tear-off does.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		''' <summary>
		''' Each read creates and registers a new AggregateParameter that carries the column name
		''' and a fresh ADO parameter, then returns it. The local is named where even though it
		''' holds an aggregate.
		''' </summary>
		Public ReadOnly Property Empresa_dcvh() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Empresa_dcvh, Parameters.Empresa_dcvh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Same pattern as Empresa_dcvh. Each read of the tear-off adds another Obra_dcvh
		''' aggregate.
		''' </summary>
		Public ReadOnly Property Obra_dcvh() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Obra_dcvh, Parameters.Obra_dcvh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVend_dcvh() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumVend_dcvh, Parameters.NumVend_dcvh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParc_dcvh() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumParc_dcvh, Parameters.NumParc_dcvh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcGer_dcvh() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumParcGer_dcvh, Parameters.NumParcGer_dcvh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_dcvh() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Tipo_dcvh, Parameters.Tipo_dcvh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVhist_dcvh() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumVhist_dcvh, Parameters.NumVhist_dcvh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoValor_dcvh() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoValor_dcvh, Parameters.TipoValor_dcvh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Each read adds another Valor_dcvh aggregate, built with the adDouble parameter from
		''' Parameters.Valor_dcvh.
		''' </summary>
		Public ReadOnly Property Valor_dcvh() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Valor_dcvh, Parameters.Valor_dcvh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ReferenciaDataLimite_dcvh() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ReferenciaDataLimite_dcvh, Parameters.ReferenciaDataLimite_dcvh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Dia_dcvh() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Dia_dcvh, Parameters.Dia_dcvh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_dcvh() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrCad_dcvh, Parameters.UsrCad_dcvh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Each read adds another DataCad_dcvh aggregate with a DateTime parameter.
		''' </summary>
		Public ReadOnly Property DataCad_dcvh() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataCad_dcvh, Parameters.DataCad_dcvh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			''' <summary>
			''' Back reference to the owning AggregateClause, set once by the constructor.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached per column. The first read registers one aggregate parameter, and later reads
		''' reuse it.
		''' </summary>
		Public ReadOnly Property Empresa_dcvh() As Talledex.UAU.DAL.AggregateParameter 
			Get
				' Example: reading Aggregate.Valor_dcvh twice registers one aggregate on
				' Valor_dcvh, while reading Aggregate.TearOff.Valor_dcvh twice registers two.
				If _Empresa_dcvh_W Is Nothing Then
					_Empresa_dcvh_W = TearOff.Empresa_dcvh
				End If
				Return _Empresa_dcvh_W
			End Get
		End Property

		Public ReadOnly Property Obra_dcvh() As Talledex.UAU.DAL.AggregateParameter 
			Get
				' The first read of Obra_dcvh registers through the tear-off, and later reads
				' reuse the object.
				If _Obra_dcvh_W Is Nothing Then
					_Obra_dcvh_W = TearOff.Obra_dcvh
				End If
				Return _Obra_dcvh_W
			End Get
		End Property

		Public ReadOnly Property NumVend_dcvh() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumVend_dcvh_W Is Nothing Then
					_NumVend_dcvh_W = TearOff.NumVend_dcvh
				End If
				Return _NumVend_dcvh_W
			End Get
		End Property

		Public ReadOnly Property NumParc_dcvh() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumParc_dcvh_W Is Nothing Then
					_NumParc_dcvh_W = TearOff.NumParc_dcvh
				End If
				Return _NumParc_dcvh_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_dcvh() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumParcGer_dcvh_W Is Nothing Then
					_NumParcGer_dcvh_W = TearOff.NumParcGer_dcvh
				End If
				Return _NumParcGer_dcvh_W
			End Get
		End Property

		Public ReadOnly Property Tipo_dcvh() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Tipo_dcvh_W Is Nothing Then
					_Tipo_dcvh_W = TearOff.Tipo_dcvh
				End If
				Return _Tipo_dcvh_W
			End Get
		End Property

		Public ReadOnly Property NumVhist_dcvh() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumVhist_dcvh_W Is Nothing Then
					_NumVhist_dcvh_W = TearOff.NumVhist_dcvh
				End If
				Return _NumVhist_dcvh_W
			End Get
		End Property

		Public ReadOnly Property TipoValor_dcvh() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _TipoValor_dcvh_W Is Nothing Then
					_TipoValor_dcvh_W = TearOff.TipoValor_dcvh
				End If
				Return _TipoValor_dcvh_W
			End Get
		End Property

		Public ReadOnly Property Valor_dcvh() As Talledex.UAU.DAL.AggregateParameter 
			Get
				' Returns the cached Valor_dcvh aggregate, or registers one on the first read.
				If _Valor_dcvh_W Is Nothing Then
					_Valor_dcvh_W = TearOff.Valor_dcvh
				End If
				Return _Valor_dcvh_W
			End Get
		End Property

		Public ReadOnly Property ReferenciaDataLimite_dcvh() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _ReferenciaDataLimite_dcvh_W Is Nothing Then
					_ReferenciaDataLimite_dcvh_W = TearOff.ReferenciaDataLimite_dcvh
				End If
				Return _ReferenciaDataLimite_dcvh_W
			End Get
		End Property

		Public ReadOnly Property Dia_dcvh() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Dia_dcvh_W Is Nothing Then
					_Dia_dcvh_W = TearOff.Dia_dcvh
				End If
				Return _Dia_dcvh_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_dcvh() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _UsrCad_dcvh_W Is Nothing Then
					_UsrCad_dcvh_W = TearOff.UsrCad_dcvh
				End If
				Return _UsrCad_dcvh_W
			End Get
		End Property

		Public ReadOnly Property DataCad_dcvh() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DataCad_dcvh_W Is Nothing Then
					_DataCad_dcvh_W = TearOff.DataCad_dcvh
				End If
				Return _DataCad_dcvh_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column, holding the object the query received. It stays Nothing until
		''' the first read, and only AggregateClauseReset clears it.
		''' </summary>
		Private _Empresa_dcvh_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Obra_dcvh_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumVend_dcvh_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumParc_dcvh_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumParcGer_dcvh_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Tipo_dcvh_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumVhist_dcvh_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _TipoValor_dcvh_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Valor_dcvh_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _ReferenciaDataLimite_dcvh_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Dia_dcvh_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _UsrCad_dcvh_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataCad_dcvh_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		''' <summary>
		''' The entity whose Query receives the aggregate parameters. The constructor sets it.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity

		''' <summary>
		''' Created on the first read of TearOff. It holds nothing besides the back reference.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter = Nothing

		''' <summary>
		''' Construction registers nothing on the query.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
	Me._entity = entity
End Sub

''' <summary>
''' Gives uncached access, where each property read adds one more aggregate.
''' </summary>
Public ReadOnly Property TearOff As TearOffAggregateParameter
	Get
		If _tearOff Is Nothing Then
			_tearOff = new TearOffAggregateParameter(Me)
		End If

		Return _tearOff
	End Get
End Property

		''' <summary>
		''' Clears the caches and the query's aggregate list together, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		' The thirteen cache slots are cleared, and _tearOff is kept, as in WhereClauseReset.
		_Empresa_dcvh_W = Nothing
		_Obra_dcvh_W = Nothing
		_NumVend_dcvh_W = Nothing
		_NumParc_dcvh_W = Nothing
		_NumParcGer_dcvh_W = Nothing
		_Tipo_dcvh_W = Nothing
		_NumVhist_dcvh_W = Nothing
		_TipoValor_dcvh_W = Nothing
		_Valor_dcvh_W = Nothing
		_ReferenciaDataLimite_dcvh_W = Nothing
		_Dia_dcvh_W = Nothing
		_UsrCad_dcvh_W = Nothing
		_DataCad_dcvh_W = Nothing
			' Only the aggregate list is flushed. Where conditions on the same query stay in
			' place, so each clause has to be reset on its own.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
	End Class
#End Region	

	''' <summary>
	''' Every statement built by this class targets the table named here.
	''' </summary>
	Public Sub New()
		' The join tear-off passes the literal "DescontoCondicionalVinculadoHist" to each
		' JoinCondition instead of reading QuerySource. Changing QuerySource here changes the
		' statements and the where registrations, but not those join conditions.
		Me.QuerySource = "DescontoCondicionalVinculadoHist"
	End Sub

	''' <summary>
	''' Only forwards to the base. The Info overload of AddNew calls MyBase.AddNew directly, so an
	''' override of this method in a subclass does not run on that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	

	''' <summary>
	''' Returns whatever LoadFromSql reports for an unfiltered read of the whole table named by
	''' QuerySource.
	''' </summary>
	Public Function LoadAll() As Boolean

		' Nothing is passed as the parameter list because the statement has no markers to bind.
		Dim parametros As ListDictionary = Nothing
	
		' Here the table name is not bracketed, unlike in the other statements, and no parameters
		' are passed.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)

	
	End Function
	
	''' <summary>
	''' Loads at most the rows matching all seven key columns. The return value is whatever
	''' LoadFromSql reports.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Empresa_dcvh as Int16, NumParcGer_dcvh as Int32, NumParc_dcvh as Int32, NumVend_dcvh as Int32, NumVhist_dcvh as Int32, Obra_dcvh as String, Tipo_dcvh as String) As Boolean

		' Maps each fresh ADO parameter from Parameters to its argument value. The same dictionary
		' feeds both the declaration text and LoadFromSql.
		Dim parmameters As ListDictionary = New ListDictionary()
		Dim where As String = ""
		
		' Added in the same order as the key parameters of GetDeleteCommand, not in argument
		' order.
		parmameters.Add(_DescontoCondicionalVinculadoHist.Parameters.Empresa_dcvh, Empresa_dcvh)
		parmameters.Add(_DescontoCondicionalVinculadoHist.Parameters.Obra_dcvh, Obra_dcvh)
		parmameters.Add(_DescontoCondicionalVinculadoHist.Parameters.NumVend_dcvh, NumVend_dcvh)
		parmameters.Add(_DescontoCondicionalVinculadoHist.Parameters.NumParc_dcvh, NumParc_dcvh)
		parmameters.Add(_DescontoCondicionalVinculadoHist.Parameters.NumParcGer_dcvh, NumParcGer_dcvh)
		parmameters.Add(_DescontoCondicionalVinculadoHist.Parameters.Tipo_dcvh, Tipo_dcvh)
		parmameters.Add(_DescontoCondicionalVinculadoHist.Parameters.NumVhist_dcvh, NumVhist_dcvh)
		' The declaration text is built from all seven entries and placed ahead of the SELECT, the
		' same arrangement GetDeleteCommand uses.
		Dim cmdParameters As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parmameters)
		' where is still empty here, so this text ends in "WHERE " with nothing after it. The key
		' condition is read on the next statement and appended in the LoadFromSql call. If
		' GetWherePrimaryKey were moved above this line while that call stays as it is, the
		' condition would appear twice.
		cmdParameters = cmdParameters + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where

		where = MyBase.GetWherePrimaryKey ()

		' The final text is the declaration, then "SELECT * FROM
		' [DescontoCondicionalVinculadoHist] WHERE ", then the key condition from
		' GetWherePrimaryKey. CStr leaves the String unchanged.
		return MyBase.LoadFromSql(CStr(cmdParameters + where), parmameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

#Region "COM Column Names Clause"

	''' <summary>
	''' The Static local is kept per instance, so each entity creates its COM column-name object
	''' once, on first call.
	''' </summary>
	Public Function ColumnNamesCOM() As DescontoCondicionalVinculadoHistColumnNames
		Static comColumnNames As DescontoCondicionalVinculadoHistColumnNames
		If comColumnNames Is Nothing Then
			comColumnNames = New DescontoCondicionalVinculadoHistColumnNames()
		End If
		Return comColumnNames
	End Function

    ''' <summary>
    ''' Exposes the column-name constants as instance properties for COM callers, which cannot read
    ''' the constants directly.
    ''' </summary>
    <ComClass()> Public Class DescontoCondicionalVinculadoHistColumnNames
	''' <summary>
	''' Each property returns the matching ColumnNames constant, so this object and ColumnNames
	''' always give the same text for a column.
	''' </summary>
	Public ReadOnly Property Empresa_dcvh() As String
		Get
			Return ColumnNames.Empresa_dcvh
		End Get
	End Property
	Public ReadOnly Property Obra_dcvh() As String
		Get
			Return ColumnNames.Obra_dcvh
		End Get
	End Property
	Public ReadOnly Property NumVend_dcvh() As String
		Get
			Return ColumnNames.NumVend_dcvh
		End Get
	End Property
	Public ReadOnly Property NumParc_dcvh() As String
		Get
			Return ColumnNames.NumParc_dcvh
		End Get
	End Property
	Public ReadOnly Property NumParcGer_dcvh() As String
		Get
			Return ColumnNames.NumParcGer_dcvh
		End Get
	End Property
	Public ReadOnly Property Tipo_dcvh() As String
		Get
			Return ColumnNames.Tipo_dcvh
		End Get
	End Property
	Public ReadOnly Property NumVhist_dcvh() As String
		Get
			Return ColumnNames.NumVhist_dcvh
		End Get
	End Property
	Public ReadOnly Property TipoValor_dcvh() As String
		Get
			Return ColumnNames.TipoValor_dcvh
		End Get
	End Property
	Public ReadOnly Property Valor_dcvh() As String
		Get
			Return ColumnNames.Valor_dcvh
		End Get
	End Property
	Public ReadOnly Property ReferenciaDataLimite_dcvh() As String
		Get
			Return ColumnNames.ReferenciaDataLimite_dcvh
		End Get
	End Property
	Public ReadOnly Property Dia_dcvh() As String
		Get
			Return ColumnNames.Dia_dcvh
		End Get
	End Property
	Public ReadOnly Property UsrCad_dcvh() As String
		Get
			Return ColumnNames.UsrCad_dcvh
		End Get
	End Property
	Public ReadOnly Property DataCad_dcvh() As String
		Get
			Return ColumnNames.DataCad_dcvh
		End Get
	End Property
End Class

#End Region	

#Region "Column Names Clause"
	''' <summary>
	''' These names are used both as column names and as join-condition keys. Renaming one changes
	''' both.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames
	''' <summary>
	''' Each constant equals its own name, and the parameter names in Parameters are these values
	''' with "@" in front. GetInsertCommand depends on that when it strips "@" to name the insert
	''' columns.
	''' </summary>
	Public Const Empresa_dcvh as String = "Empresa_dcvh"
	Public Const Obra_dcvh as String = "Obra_dcvh"
	Public Const NumVend_dcvh as String = "NumVend_dcvh"
	Public Const NumParc_dcvh as String = "NumParc_dcvh"
	Public Const NumParcGer_dcvh as String = "NumParcGer_dcvh"
	Public Const Tipo_dcvh as String = "Tipo_dcvh"
	Public Const NumVhist_dcvh as String = "NumVhist_dcvh"
	Public Const TipoValor_dcvh as String = "TipoValor_dcvh"
	Public Const Valor_dcvh as String = "Valor_dcvh"
	Public Const ReferenciaDataLimite_dcvh as String = "ReferenciaDataLimite_dcvh"
	Public Const Dia_dcvh as String = "Dia_dcvh"
	Public Const UsrCad_dcvh as String = "UsrCad_dcvh"
	Public Const DataCad_dcvh as String = "DataCad_dcvh"
End Class

#End Region	

#Region "Properties Clause"

	''' <summary>
	''' GetField receives both the Field slot from fields and the column name, and the typed
	''' accessors then work on the current row. Property types follow the parameter declarations:
	''' SmallInt to Int16, Int to Integer, TinyInt to Byte, VarChar to String, DateTime to DateTime,
	''' and the adDouble parameter to Double.
	''' </summary>
	Public Overridable Property Empresa_dcvh As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_dcvh,"Empresa_dcvh"))
		End Get
		Set(value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_dcvh,"Empresa_dcvh"), value)
		End Set
	End Property

	''' <summary>
	''' Obra_dcvh goes through GetString and SetString, and its parameter is declared with five
	''' characters.
	''' </summary>
	Public Overridable Property Obra_dcvh As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_dcvh,"Obra_dcvh"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_dcvh,"Obra_dcvh"), value)
		End Set
	End Property

	''' <summary>
	''' NumVend_dcvh is read and written as an Integer, matching its Int parameter.
	''' </summary>
	Public Overridable Property NumVend_dcvh As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_dcvh,"NumVend_dcvh"))
		End Get
		Set(value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumVend_dcvh,"NumVend_dcvh"), value)
		End Set
	End Property

	Public Overridable Property NumParc_dcvh As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_dcvh,"NumParc_dcvh"))
		End Get
		Set(value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumParc_dcvh,"NumParc_dcvh"), value)
		End Set
	End Property

	Public Overridable Property NumParcGer_dcvh As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_dcvh,"NumParcGer_dcvh"))
		End Get
		Set(value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_dcvh,"NumParcGer_dcvh"), value)
		End Set
	End Property

	Public Overridable Property Tipo_dcvh As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Tipo_dcvh,"Tipo_dcvh"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(fields.Tipo_dcvh,"Tipo_dcvh"), value)
		End Set
	End Property

	Public Overridable Property NumVhist_dcvh As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVhist_dcvh,"NumVhist_dcvh"))
		End Get
		Set(value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumVhist_dcvh,"NumVhist_dcvh"), value)
		End Set
	End Property

	''' <summary>
	''' As a Byte, TipoValor_dcvh holds only 0 to 255. A value such as 300 cannot be converted to
	''' Byte, so it never reaches SetByte.
	''' </summary>
	Public Overridable Property TipoValor_dcvh As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoValor_dcvh,"TipoValor_dcvh"))
		End Get
		Set(value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoValor_dcvh,"TipoValor_dcvh"), value)
		End Set
	End Property

	''' <summary>
	''' Valor_dcvh is read and written as a Double, the type the adDouble parameter declares.
	''' </summary>
	Public Overridable Property Valor_dcvh As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_dcvh,"Valor_dcvh"))
		End Get
		Set(value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Valor_dcvh,"Valor_dcvh"), value)
		End Set
	End Property

	''' <summary>
	''' ReferenciaDataLimite_dcvh is also a Byte, limited to 0 to 255 like TipoValor_dcvh.
	''' </summary>
	Public Overridable Property ReferenciaDataLimite_dcvh As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.ReferenciaDataLimite_dcvh,"ReferenciaDataLimite_dcvh"))
		End Get
		Set(value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.ReferenciaDataLimite_dcvh,"ReferenciaDataLimite_dcvh"), value)
		End Set
	End Property

	''' <summary>
	''' Dia_dcvh is an Int16, so values range from -32768 to 32767.
	''' </summary>
	Public Overridable Property Dia_dcvh As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Dia_dcvh,"Dia_dcvh"))
		End Get
		Set(value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Dia_dcvh,"Dia_dcvh"), value)
		End Set
	End Property

	Public Overridable Property UsrCad_dcvh As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_dcvh,"UsrCad_dcvh"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_dcvh,"UsrCad_dcvh"), value)
		End Set
	End Property

	''' <summary>
	''' ValidaDadosNotNull treats the default DateTime value of this column as missing when it
	''' checks an Info.
	''' </summary>
	Public Overridable Property DataCad_dcvh As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_dcvh,"DataCad_dcvh"))
		End Get
		Set(value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_dcvh,"DataCad_dcvh"), value)
		End Set
	End Property

#End Region	

#Region "String Properties"

		
	''' <summary>
	''' The getter checks for NULL by column name before converting, so a NULL Empresa_dcvh reads as
	''' "" and never reaches GetShortAsString.
	''' </summary>
	Public Overridable Property s_Empresa_dcvh As String
		Get
			If Me.IsColumnNull("Empresa_dcvh") Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_dcvh,"Empresa_dcvh"))
		End Get
		Set
			' An empty string sets the column to NULL, and the getter returns an empty string for
			' NULL. Through these string properties, "" and NULL are the same value, and an empty
			' text value cannot be stored.
			If String.Empty = Value Then
				' VB's = on strings treats Nothing as equal to "", so assigning Nothing also sets
				' the column to NULL.
				MyBase.SetColumnNull("Empresa_dcvh")
			Else
				' Non-empty text is converted by SetShortAsString and stored through the typed
				' Empresa_dcvh property, which uses the same GetField slot as a direct assignment.
				Me.Empresa_dcvh = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_dcvh As String
		Get
			' A NULL Obra_dcvh reads as "", the same text an empty value would give.
			If Me.IsColumnNull("Obra_dcvh") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_dcvh,"Obra_dcvh"))
		End Get
		Set
			If String.Empty = Value Then
				' The Nothing-equals-"" rule applies here too, so Nothing clears Obra_dcvh to
				' NULL.
				MyBase.SetColumnNull("Obra_dcvh")
			Else
				Me.Obra_dcvh = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVend_dcvh As String
		Get
			If Me.IsColumnNull("NumVend_dcvh") Then
				Return String.Empty
			End If
			' Conversion runs only when the column holds a value.
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_dcvh,"NumVend_dcvh"))
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumVend_dcvh")
			Else
				' Text passes through SetIntegerAsString, and the result is written by the typed
				' NumVend_dcvh setter.
				Me.NumVend_dcvh = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParc_dcvh As String
		Get
			If Me.IsColumnNull("NumParc_dcvh") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_dcvh,"NumParc_dcvh"))
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumParc_dcvh")
			Else
				Me.NumParc_dcvh = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParcGer_dcvh As String
		Get
			If Me.IsColumnNull("NumParcGer_dcvh") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_dcvh,"NumParcGer_dcvh"))
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumParcGer_dcvh")
			Else
				Me.NumParcGer_dcvh = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_dcvh As String
		Get
			If Me.IsColumnNull("Tipo_dcvh") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_dcvh,"Tipo_dcvh"))
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull("Tipo_dcvh")
			Else
				Me.Tipo_dcvh = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVhist_dcvh As String
		Get
			If Me.IsColumnNull("NumVhist_dcvh") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVhist_dcvh,"NumVhist_dcvh"))
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumVhist_dcvh")
			Else
				Me.NumVhist_dcvh = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoValor_dcvh As String
		Get
			If Me.IsColumnNull("TipoValor_dcvh") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoValor_dcvh,"TipoValor_dcvh"))
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoValor_dcvh")
			Else
				' The converted text is assigned to a Byte property, so it must yield a value from
				' 0 to 255.
				Me.TipoValor_dcvh = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_dcvh As String
		Get
			If Me.IsColumnNull("Valor_dcvh") Then
				Return String.Empty
			End If
			' A NULL Valor_dcvh returns "" before GetDoubleAsString runs.
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_dcvh,"Valor_dcvh"))
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull("Valor_dcvh")
			Else
				' Text passes through SetDoubleAsString and is stored by the typed Valor_dcvh
				' setter.
				Me.Valor_dcvh = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ReferenciaDataLimite_dcvh As String
		Get
			If Me.IsColumnNull("ReferenciaDataLimite_dcvh") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.ReferenciaDataLimite_dcvh,"ReferenciaDataLimite_dcvh"))
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull("ReferenciaDataLimite_dcvh")
			Else
				' The converted result is stored through a Byte property, so the 0 to 255 range
				' applies here as well.
				Me.ReferenciaDataLimite_dcvh = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Dia_dcvh As String
		Get
			If Me.IsColumnNull("Dia_dcvh") Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Dia_dcvh,"Dia_dcvh"))
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull("Dia_dcvh")
			Else
				Me.Dia_dcvh = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_dcvh As String
		Get
			If Me.IsColumnNull("UsrCad_dcvh") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_dcvh,"UsrCad_dcvh"))
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrCad_dcvh")
			Else
				Me.UsrCad_dcvh = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_dcvh As String
		Get
			If Me.IsColumnNull("DataCad_dcvh") Then
				Return String.Empty
			End If
			' A NULL DataCad_dcvh returns "" before GetDateTimeAsString runs.
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_dcvh,"DataCad_dcvh"))
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataCad_dcvh")
			Else
				' Non-empty text goes through SetDateTimeAsString and then the typed DataCad_dcvh
				' setter. An empty text gives NULL, never a date.
				Me.DataCad_dcvh = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property


#End Region	

#Region "Where Clause"
	''' <summary>
	''' The clause is created once per entity and reused, so its cached conditions outlive any
	''' single load until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' The aggregate clause has the same lifetime, kept separately from Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Each field stays Nothing until its property is first read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' A new command is created on every call, so each insert gets its own freshly built
	''' parameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command
		Dim sqlBuilder As StringBuilder = new StringBuilder()
		Dim sqlBuilderValues As StringBuilder = new StringBuilder()

		cmd = New UAUADODB.CommandClass()
		' The command text is plain SQL with positional "?" markers.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' All thirteen parameters, the key columns included, go on this command, so the insert
		' writes every column.
		CreateParameters(cmd)
		
		Dim p As UAUADODB.Parameter
		' Column names are the parameter names without "@". For example "@Valor_dcvh" becomes
		' "[Valor_dcvh]". A parameter whose name differs from its column would produce a column
		' that does not exist.
		For Each p In cmd.Parameters
			' For "@Empresa_dcvh", the loop appends "[Empresa_dcvh]," to the column list and "?,"
			' to the value list.
			sqlBuilder.Append("[")
			sqlBuilder.Append(p.Name.Replace("@", ""))
			sqlBuilder.Append("],")
			sqlBuilderValues.Append("?,")
		Next

		' ToString(0, Length-1) drops the trailing comma left by the loop. With no parameters
		' Length-1 would be -1 and this would throw, but CreateParameters always appends thirteen.
		' The result is "INSERT INTO [DescontoCondicionalVinculadoHist]
		' ([Empresa_dcvh],…,[DataCad_dcvh]) VALUES (?,…,?)" with thirteen positional markers.
		' Values bind in the order the parameters were appended, so column order and marker order
		' must come from the same loop.
		cmd.CommandText = [String].Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlBuilder.ToString(0, sqlBuilder.Length-1), sqlBuilderValues.ToString(0, sqlBuilderValues.Length-1))
		
		Return cmd
	
	End Function
	
    ''' <summary>
    ''' Like the insert, this builds a new command and parameter set on every call.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command 
		cmd = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' CreateParameters puts the seven key parameters first, from Empresa_dcvh to
		' NumVhist_dcvh, then the six other columns.
		CreateParameters(cmd)
		
		' The update text is built from the same thirteen parameters the insert uses.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function
	
    ''' <summary>
    ''' Unlike insert and update, this does not call CreateParameters. Only the key columns are
    ''' bound.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim where As StringBuilder = new StringBuilder
		Dim cmd As UAUADODB.Command 
		cmd = New UAUADODB.CommandClass ()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Only the seven key parameters are appended, in the same order LoadByPrimaryKey adds
		' them.
		cmd.Parameters.Append(Parameters.Empresa_dcvh)
		cmd.Parameters.Append(Parameters.Obra_dcvh)
		cmd.Parameters.Append(Parameters.NumVend_dcvh)
		cmd.Parameters.Append(Parameters.NumParc_dcvh)
		cmd.Parameters.Append(Parameters.NumParcGer_dcvh)
		cmd.Parameters.Append(Parameters.Tipo_dcvh)
		cmd.Parameters.Append(Parameters.NumVhist_dcvh)

		' Here CriaDeclaracaoParametros receives the command itself, not a ListDictionary as in
		' LoadByPrimaryKey, and its result becomes the start of the command text.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' The text from CriaDeclaracaoParametros comes first and the DELETE follows in the same
		' command text.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		
		return cmd

	End Function
	
	''' <summary>
	''' The append order here fixes both the column list and the "?" order of the insert. Reordering
	''' these lines reorders the insert columns with them.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
		' The key columns come first, in the order Empresa_dcvh, Obra_dcvh, NumVend_dcvh,
		' NumParc_dcvh, NumParcGer_dcvh, Tipo_dcvh, NumVhist_dcvh, which is the same order
		' GetDeleteCommand uses.
		cmd.Parameters.Append(Parameters.Empresa_dcvh)
		cmd.Parameters.Append(Parameters.Obra_dcvh)
		cmd.Parameters.Append(Parameters.NumVend_dcvh)
		cmd.Parameters.Append(Parameters.NumParc_dcvh)
		cmd.Parameters.Append(Parameters.NumParcGer_dcvh)
		cmd.Parameters.Append(Parameters.Tipo_dcvh)
		cmd.Parameters.Append(Parameters.NumVhist_dcvh)
		' The six non-key columns follow, so the insert column list ends with [DataCad_dcvh].
		cmd.Parameters.Append(Parameters.TipoValor_dcvh)
		cmd.Parameters.Append(Parameters.Valor_dcvh)
		cmd.Parameters.Append(Parameters.ReferenciaDataLimite_dcvh)
		cmd.Parameters.Append(Parameters.Dia_dcvh)
		cmd.Parameters.Append(Parameters.UsrCad_dcvh)
		cmd.Parameters.Append(Parameters.DataCad_dcvh)

	End Sub

	''' <summary>
	''' These are the seven key columns in alphabetical order, the same order as the arguments of
	''' LoadByPrimaryKey and Delete. Parameters are appended in a different order elsewhere, so the
	''' two orders must not be assumed equal.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' These seven names are the same columns whose parameters GetDeleteCommand appends. Only
		' the order differs.
		Return New String(){"Empresa_dcvh","NumParcGer_dcvh","NumParc_dcvh","NumVend_dcvh","NumVhist_dcvh","Obra_dcvh","Tipo_dcvh"}
	End Function
	
	''' <summary>
	''' Positions are zero-based from the first row. Index 0 or any negative value rewinds to the
	''' first row, and Index 2 leaves the cursor on the third row. Index at or beyond RowCount moves
	''' RowCount - 1 times from the first row, to the last row. With no rows and Index 0, the first
	''' branch runs and only rewinds.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

        ' Example: with RowCount 5 and Index 9, it rewinds and moves 4 times, x from 0 to 3,
        ' ending on the fifth and last row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For x As Integer = 0 To MyBase.RowCount -2
                MyBase.MoveNext
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            ' Example: with RowCount 5 and Index 3, it rewinds and moves 3 times, ending on the
            ' fourth row. Because every call starts with a rewind, visiting rows 0 to 99 one call
            ' at a time costs 0+1+…+99 = 4950 moves in total.
            MyBase.Rewind()
            For x As Integer = 0 To Index -1
                MyBase.MoveNext
            Next
        End If

    End Sub
	
    #Region "Join Proxy"
	''' <summary>
	''' The returned proxy is the list the query uses for joins, and entries are looked up by alias
	''' through its default Item.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
            ' The proxy is handed to Query.SetJoins only once, on first access. Later reads return
            ' the same list that the query already holds.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
		End Get
	End Property
	
	Private _joins As JoinsProxy = Nothing
	
    ''' <summary>
    ''' Overloads the default Item so that a lookup by alias returns a JoinClause with this table's
    ''' typed columns rather than a bare JoinParameter.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' A new JoinClause wrapper is built on every lookup, so its cached conditions do
                ' not carry over between calls. Repeated reads stay single because the tear-off
                ' checks the existing keys. An alias that was never added returns Nothing.
                if MyBase.Contains (JoinedAlias) then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                end if
                return nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter. The thirteen cached conditions and the tear-off belong to this
    ''' wrapper only, while the conditions themselves live in the JoinParameter.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter is the one held by the proxy list, so conditions added through this
        ''' wrapper go straight into the query's join.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            _joinparameter = JParameter
        End Sub

        #Region "TearOff's"
        <ComVisible(False)> Public class TearOffJoinParameter

            ''' <summary>
            ''' This tear-off holds the JoinParameter itself, not the JoinClause, and registers into
            ''' its JoinConditions dictionary.
            ''' </summary>
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub
		
            Public ReadOnly Property Empresa_dcvh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' Unlike the where and aggregate tear-offs, this checks JoinConditions first.
                    ' Reading a column again returns the condition already registered for it, so
                    ' no duplicate join condition is added.
                    if Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_dcvh) then
                        ' Arguments, in order: column name, fresh parameter, empty string, Equal,
                        ' False, Nothing, and the table name as a literal. ContainsKey above and
                        ' Item below look the condition up under the ColumnNames text.
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.Empresa_dcvh, Parameters.Empresa_dcvh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "DescontoCondicionalVinculadoHist")
                        Me._clause.AddJoinCondition(where)
                    else
                        ' An earlier condition for this column is returned unchanged with its
                        ' original operand, whether it came from here or from AddJoinCondition
                        ' with no source clause.
                        where = Me._clause.JoinConditions.Item(ColumnNames.Empresa_dcvh)
                    end if
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_dcvh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    if Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_dcvh) then
                        ' Same as Empresa_dcvh. The key is "Obra_dcvh" and the parameter is the
                        ' VarChar of length 5.
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.Obra_dcvh, Parameters.Obra_dcvh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "DescontoCondicionalVinculadoHist")
                        Me._clause.AddJoinCondition(where)
                    else
                        where = Me._clause.JoinConditions.Item(ColumnNames.Obra_dcvh)
                    end if
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_dcvh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    if Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVend_dcvh) then
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.NumVend_dcvh, Parameters.NumVend_dcvh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "DescontoCondicionalVinculadoHist")
                        Me._clause.AddJoinCondition(where)
                    else
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumVend_dcvh)
                    end if
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_dcvh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    if Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParc_dcvh) then
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.NumParc_dcvh, Parameters.NumParc_dcvh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "DescontoCondicionalVinculadoHist")
                        Me._clause.AddJoinCondition(where)
                    else
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumParc_dcvh)
                    end if
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_dcvh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    if Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParcGer_dcvh) then
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.NumParcGer_dcvh, Parameters.NumParcGer_dcvh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "DescontoCondicionalVinculadoHist")
                        Me._clause.AddJoinCondition(where)
                    else
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumParcGer_dcvh)
                    end if
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_dcvh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    if Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_dcvh) then
                        ' Same as Empresa_dcvh. The key is "Tipo_dcvh" and the parameter is the
                        ' VarChar of length 3.
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.Tipo_dcvh, Parameters.Tipo_dcvh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "DescontoCondicionalVinculadoHist")
                        Me._clause.AddJoinCondition(where)
                    else
                        where = Me._clause.JoinConditions.Item(ColumnNames.Tipo_dcvh)
                    end if
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVhist_dcvh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    if Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVhist_dcvh) then
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.NumVhist_dcvh, Parameters.NumVhist_dcvh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "DescontoCondicionalVinculadoHist")
                        Me._clause.AddJoinCondition(where)
                    else
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumVhist_dcvh)
                    end if
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoValor_dcvh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    if Not Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoValor_dcvh) then
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.TipoValor_dcvh, Parameters.TipoValor_dcvh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "DescontoCondicionalVinculadoHist")
                        Me._clause.AddJoinCondition(where)
                    else
                        where = Me._clause.JoinConditions.Item(ColumnNames.TipoValor_dcvh)
                    end if
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_dcvh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    if Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_dcvh) then
                        ' Same pattern. The Valor_dcvh condition binds the adDouble parameter.
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.Valor_dcvh, Parameters.Valor_dcvh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "DescontoCondicionalVinculadoHist")
                        Me._clause.AddJoinCondition(where)
                    else
                        where = Me._clause.JoinConditions.Item(ColumnNames.Valor_dcvh)
                    end if
                    Return where
                End Get
            End Property

            Public ReadOnly Property ReferenciaDataLimite_dcvh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    if Not Me._clause.JoinConditions.ContainsKey(ColumnNames.ReferenciaDataLimite_dcvh) then
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.ReferenciaDataLimite_dcvh, Parameters.ReferenciaDataLimite_dcvh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "DescontoCondicionalVinculadoHist")
                        Me._clause.AddJoinCondition(where)
                    else
                        where = Me._clause.JoinConditions.Item(ColumnNames.ReferenciaDataLimite_dcvh)
                    end if
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dia_dcvh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    if Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Dia_dcvh) then
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.Dia_dcvh, Parameters.Dia_dcvh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "DescontoCondicionalVinculadoHist")
                        Me._clause.AddJoinCondition(where)
                    else
                        where = Me._clause.JoinConditions.Item(ColumnNames.Dia_dcvh)
                    end if
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_dcvh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    if Not Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_dcvh) then
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_dcvh, Parameters.UsrCad_dcvh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "DescontoCondicionalVinculadoHist")
                        Me._clause.AddJoinCondition(where)
                    else
                        where = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_dcvh)
                    end if
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_dcvh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    if Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_dcvh) then
                        ' Same pattern. The DataCad_dcvh condition binds a DateTime parameter.
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_dcvh, Parameters.DataCad_dcvh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "DescontoCondicionalVinculadoHist")
                        Me._clause.AddJoinCondition(where)
                    else
                        where = Me._clause.JoinConditions.Item(ColumnNames.DataCad_dcvh)
                    end if
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose JoinConditions dictionary receives every condition from this
            ''' tear-off.
            ''' </summary>
            Private _clause as Talledex.UAU.DAL.JoinParameter
        End Class
		#End Region	

        ''' <summary>
        ''' The cache only works within this wrapper. Since Joins(alias) builds a new JoinClause
        ''' each time, a fresh wrapper starts empty and falls back on the tear-off's dictionary
        ''' check, which returns the condition already registered.
        ''' </summary>
        Public ReadOnly Property Empresa_dcvh() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Empresa_dcvh_J Is Nothing Then
                    _Empresa_dcvh_J = TearOff.Empresa_dcvh
                End If
                Return _Empresa_dcvh_J
            End Get
        End Property

        Public ReadOnly Property Obra_dcvh() As Talledex.UAU.DAL.JoinCondition 
            Get
                ' The first read stores the condition from the tear-off, and later reads on this
                ' wrapper skip the dictionary lookup.
                If _Obra_dcvh_J Is Nothing Then
                    _Obra_dcvh_J = TearOff.Obra_dcvh
                End If
                Return _Obra_dcvh_J
            End Get
        End Property

        Public ReadOnly Property NumVend_dcvh() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _NumVend_dcvh_J Is Nothing Then
                    _NumVend_dcvh_J = TearOff.NumVend_dcvh
                End If
                Return _NumVend_dcvh_J
            End Get
        End Property

        Public ReadOnly Property NumParc_dcvh() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _NumParc_dcvh_J Is Nothing Then
                    _NumParc_dcvh_J = TearOff.NumParc_dcvh
                End If
                Return _NumParc_dcvh_J
            End Get
        End Property

        Public ReadOnly Property NumParcGer_dcvh() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _NumParcGer_dcvh_J Is Nothing Then
                    _NumParcGer_dcvh_J = TearOff.NumParcGer_dcvh
                End If
                Return _NumParcGer_dcvh_J
            End Get
        End Property

        Public ReadOnly Property Tipo_dcvh() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Tipo_dcvh_J Is Nothing Then
                    _Tipo_dcvh_J = TearOff.Tipo_dcvh
                End If
                Return _Tipo_dcvh_J
            End Get
        End Property

        Public ReadOnly Property NumVhist_dcvh() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _NumVhist_dcvh_J Is Nothing Then
                    _NumVhist_dcvh_J = TearOff.NumVhist_dcvh
                End If
                Return _NumVhist_dcvh_J
            End Get
        End Property

        Public ReadOnly Property TipoValor_dcvh() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _TipoValor_dcvh_J Is Nothing Then
                    _TipoValor_dcvh_J = TearOff.TipoValor_dcvh
                End If
                Return _TipoValor_dcvh_J
            End Get
        End Property

        Public ReadOnly Property Valor_dcvh() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Valor_dcvh_J Is Nothing Then
                    _Valor_dcvh_J = TearOff.Valor_dcvh
                End If
                Return _Valor_dcvh_J
            End Get
        End Property

        Public ReadOnly Property ReferenciaDataLimite_dcvh() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _ReferenciaDataLimite_dcvh_J Is Nothing Then
                    _ReferenciaDataLimite_dcvh_J = TearOff.ReferenciaDataLimite_dcvh
                End If
                Return _ReferenciaDataLimite_dcvh_J
            End Get
        End Property

        Public ReadOnly Property Dia_dcvh() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Dia_dcvh_J Is Nothing Then
                    _Dia_dcvh_J = TearOff.Dia_dcvh
                End If
                Return _Dia_dcvh_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_dcvh() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _UsrCad_dcvh_J Is Nothing Then
                    _UsrCad_dcvh_J = TearOff.UsrCad_dcvh
                End If
                Return _UsrCad_dcvh_J
            End Get
        End Property

        Public ReadOnly Property DataCad_dcvh() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _DataCad_dcvh_J Is Nothing Then
                    _DataCad_dcvh_J = TearOff.DataCad_dcvh
                End If
                Return _DataCad_dcvh_J
            End Get
        End Property

        ''' <summary>
        ''' One slot per column for this wrapper. ClearJoinConditions sets all of them back to
        ''' Nothing.
        ''' </summary>
        Private _Empresa_dcvh_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Obra_dcvh_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumVend_dcvh_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumParc_dcvh_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumParcGer_dcvh_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Tipo_dcvh_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumVhist_dcvh_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoValor_dcvh_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Valor_dcvh_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ReferenciaDataLimite_dcvh_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Dia_dcvh_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrCad_dcvh_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataCad_dcvh_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' The JoinParameter shared with the proxy list. AddJoinCondition on another JoinClause
        ''' also reads its JoinedAlias to qualify column names.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter

        Private _tearOff As TearOffJoinParameter = Nothing

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off gets the JoinParameter, not this wrapper, so it works directly
                    ' on the shared conditions.
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The column name is passed to the JoinParameter as given, with no check against
        ''' ColumnNames.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Removes every result column taken from the joined table in a single call.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected and removes every join condition of this clause at once, including ones added
        ''' through the tear-off.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is cleared first and the slots after. Clearing only one of them would
            ' leave a cached condition pointing at one that is no longer in JoinConditions.
            _joinparameter.JoinConditions.Clear()
            _Empresa_dcvh_J = Nothing
            _Obra_dcvh_J = Nothing
            _NumVend_dcvh_J = Nothing
            _NumParc_dcvh_J = Nothing
            _NumParcGer_dcvh_J = Nothing
            _Tipo_dcvh_J = Nothing
            _NumVhist_dcvh_J = Nothing
            _TipoValor_dcvh_J = Nothing
            _Valor_dcvh_J = Nothing
            _ReferenciaDataLimite_dcvh_J = Nothing
            _Dia_dcvh_J = Nothing
            _UsrCad_dcvh_J = Nothing
            _DataCad_dcvh_J = Nothing
        End Sub

        ''' <summary>
        ''' Example: after TearOff.Tipo_dcvh has been read, AddJoinCondition(Nothing,
        ''' Parameters.Tipo_dcvh, GreaterThan) builds the key "Tipo_dcvh", finds the Equal condition
        ''' already there, and returns it, so the GreaterThan argument is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim Join As Talledex.UAU.DAL.JoinCondition
            Dim FromColumnName As String

            ' Without a source clause the column name is used bare. With one it is qualified by
            ' that clause's alias. For example, alias "V" and parameter "@Obra_dcvh" give
            ' "[V].[Obra_dcvh]".
            If FromJoinClause Is Nothing Then
                ' With no source clause the name stays unbracketed, for example "Tipo_dcvh", which
                ' is the same key the tear-off uses.
                FromColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                FromColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' Conditions are keyed by the source column text, so adding the same source twice
            ' returns the existing condition instead of adding a second one.
            If _joinparameter.JoinConditions.ContainsKey(FromColumnName) Then
                ' The Operand argument only matters when a new condition is created on the next
                ' branch.
                Join = _joinparameter.JoinConditions.Item(FromColumnName)
            Else
                ' Unlike the tear-off, this passes Nothing as the table name.
                Join = New Talledex.UAU.DAL.JoinCondition(FromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(Join)
            End If

            Return Join
        End Function

    End Class

    #End Region

	''' <summary>
	''' Insert, Alter and the Info overload of AddNew all call this before doing anything else.
	''' </summary>
	Private Sub ValidaDados(ByVal objDescontoCondicionalVinculadoHistInfo As DescontoCondicionalVinculadoHistInfo)
		' The catch rethrows the exception unchanged, so callers see the exception thrown by
		' ValidaDadosNotNull.
		Try
			ValidaDadosNotNull(objDescontoCondicionalVinculadoHistInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_dcvh As Int16, ByVal NumParcGer_dcvh As Int32, ByVal NumParc_dcvh As Int32, ByVal NumVend_dcvh As Int32, ByVal NumVhist_dcvh As Int32, ByVal Obra_dcvh As String, ByVal Tipo_dcvh As String)
	End Sub

	Private Sub ValidaDadosNotNull(ByVal objDescontoCondicionalVinculadoHistInfo As DescontoCondicionalVinculadoHistInfo)
		' Collects the names of missing fields, each followed by a comma.
		Dim strCampos As String = ""
		Try
			' Only Nothing counts as missing, so an empty Obra_dcvh, Tipo_dcvh or UsrCad_dcvh
			' passes. Numeric fields are value types and are not checked.
			If objDescontoCondicionalVinculadoHistInfo.Obra_dcvh Is Nothing Then
				strCampos += "Obra_dcvh,"
			End If
			If objDescontoCondicionalVinculadoHistInfo.Tipo_dcvh Is Nothing Then
				strCampos += "Tipo_dcvh,"
			End If
			If objDescontoCondicionalVinculadoHistInfo.UsrCad_dcvh Is Nothing Then
				strCampos += "UsrCad_dcvh,"
			End If
			' CDate of a time-only string gives midnight on the first day of year 1, which is the
			' default DateTime. An info whose DataCad_dcvh was never set is therefore reported as
			' missing.
			If objDescontoCondicionalVinculadoHistInfo.DataCad_dcvh = CDate("#12:00:00 AM#") Then
				strCampos += "DataCad_dcvh,"
			End If
			' All missing fields are reported together as one comma-joined list with a trailing
			' comma. For example, "Obra_dcvh,UsrCad_dcvh," is reported when both are Nothing.
			If strCampos <> "" Then
				' The first argument is an empty string, and the second is the collected list of
				' field names.
				Throw New ExceptionValoresInvalidos("", strCampos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Because validation runs before any row is added or searched for, a rejected Info leaves the
	''' recordset unchanged.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objDescontoCondicionalVinculadoHistInfo As DescontoCondicionalVinculadoHistInfo)
		Try
			ValidaDados(objDescontoCondicionalVinculadoHistInfo)
			If MyBase.RowCount <> 0 Then
				' When rows are already loaded, the key of the incoming info is looked up first. A
				' new row is added only when the lookup ends at EOF. If a row with the same key is
				' found, the assignments below overwrite it in place instead of creating a
				' duplicate.
				MyBase.FindByPrimaryKey(objDescontoCondicionalVinculadoHistInfo)
				' EOF after the search means no loaded row has this key. Otherwise the cursor
				' stays on the matching row, and nothing restores the earlier position.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				' With no rows loaded the search is skipped, and a new row is always added.
				MyBase.AddNew()
			End If
			' Every column, key included, is written to the current row, which is either the new
			' row or the matching one. Nothing is saved to the database here.
			Empresa_dcvh = objDescontoCondicionalVinculadoHistInfo.Empresa_dcvh
			Obra_dcvh = objDescontoCondicionalVinculadoHistInfo.Obra_dcvh
			NumVend_dcvh = objDescontoCondicionalVinculadoHistInfo.NumVend_dcvh
			NumParc_dcvh = objDescontoCondicionalVinculadoHistInfo.NumParc_dcvh
			NumParcGer_dcvh = objDescontoCondicionalVinculadoHistInfo.NumParcGer_dcvh
			Tipo_dcvh = objDescontoCondicionalVinculadoHistInfo.Tipo_dcvh
			NumVhist_dcvh = objDescontoCondicionalVinculadoHistInfo.NumVhist_dcvh
			TipoValor_dcvh = objDescontoCondicionalVinculadoHistInfo.TipoValor_dcvh
			Valor_dcvh = objDescontoCondicionalVinculadoHistInfo.Valor_dcvh
			ReferenciaDataLimite_dcvh = objDescontoCondicionalVinculadoHistInfo.ReferenciaDataLimite_dcvh
			Dia_dcvh = objDescontoCondicionalVinculadoHistInfo.Dia_dcvh
			UsrCad_dcvh = objDescontoCondicionalVinculadoHistInfo.UsrCad_dcvh
			DataCad_dcvh = objDescontoCondicionalVinculadoHistInfo.DataCad_dcvh
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Insert(ByVal objDescontoCondicionalVinculadoHistInfo As DescontoCondicionalVinculadoHistInfo)
		Try
			' Validation runs first, so missing required fields throw ExceptionValoresInvalidos
			' before the base insert is reached.
			ValidaDados(objDescontoCondicionalVinculadoHistInfo)
			' The Info is passed to the base unchanged.
			MyBase.Insert(objDescontoCondicionalVinculadoHistInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Alter(ByVal objDescontoCondicionalVinculadoHistInfo As DescontoCondicionalVinculadoHistInfo)
		Try
			' Validation runs before the base alter, in the same way as for Insert.
			ValidaDados(objDescontoCondicionalVinculadoHistInfo)
			' The Info is passed to the base unchanged after validation.
			MyBase.Alter(objDescontoCondicionalVinculadoHistInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(ByVal Empresa_dcvh As Int16, ByVal NumParcGer_dcvh As Int32, ByVal NumParc_dcvh As Int32, ByVal NumVend_dcvh As Int32, ByVal NumVhist_dcvh As Int32, ByVal Obra_dcvh As String, ByVal Tipo_dcvh As String)
		Try
			ValidaDELETE(Empresa_dcvh, NumParcGer_dcvh, NumParc_dcvh, NumVend_dcvh, NumVhist_dcvh, Obra_dcvh, Tipo_dcvh)
			' Only the key fields are copied. The remaining fields keep their defaults, which the
			' delete path does not validate.
			Dim objInfo As New DescontoCondicionalVinculadoHistInfo()
			objInfo.Empresa_dcvh = Empresa_dcvh
			objInfo.Obra_dcvh = Obra_dcvh
			objInfo.NumVend_dcvh = NumVend_dcvh
			objInfo.NumParc_dcvh = NumParc_dcvh
			objInfo.NumParcGer_dcvh = NumParcGer_dcvh
			objInfo.Tipo_dcvh = Tipo_dcvh
			objInfo.NumVhist_dcvh = NumVhist_dcvh
			' objInfo is an Info, so this call resolves to the Info overload of Delete below.
			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(ByVal objDescontoCondicionalVinculadoHistInfo As DescontoCondicionalVinculadoHistInfo)
		Dim objEntidade As New DescontoCondicionalVinculadoHist()
		Try
			ValidaDELETE(objDescontoCondicionalVinculadoHistInfo.Empresa_dcvh, objDescontoCondicionalVinculadoHistInfo.NumParcGer_dcvh, objDescontoCondicionalVinculadoHistInfo.NumParc_dcvh, objDescontoCondicionalVinculadoHistInfo.NumVend_dcvh, objDescontoCondicionalVinculadoHistInfo.NumVhist_dcvh, objDescontoCondicionalVinculadoHistInfo.Obra_dcvh, objDescontoCondicionalVinculadoHistInfo.Tipo_dcvh)
			' The base Delete acts on the database first. The block below only keeps the loaded
			' recordset in step, and it is skipped when nothing is loaded.
			MyBase.Delete(objDescontoCondicionalVinculadoHistInfo)
			If MyBase.RowCount <> 0 Then
				' The current position and filter are stored before FindByPrimaryKey moves the
				' cursor, and restored afterwards. The caller's view is therefore unchanged apart
				' from the removed row.
				MyBase.ArmazenarPosicaoEFiltro()
				' Only the key fields are copied into objChave, so FindByPrimaryKey sees the key
				' and nothing else from the caller's Info.
				Dim objChave As New DescontoCondicionalVinculadoHistInfo()
				objChave.Empresa_dcvh = objDescontoCondicionalVinculadoHistInfo.Empresa_dcvh
				objChave.Obra_dcvh = objDescontoCondicionalVinculadoHistInfo.Obra_dcvh
				objChave.NumVend_dcvh = objDescontoCondicionalVinculadoHistInfo.NumVend_dcvh
				objChave.NumParc_dcvh = objDescontoCondicionalVinculadoHistInfo.NumParc_dcvh
				objChave.NumParcGer_dcvh = objDescontoCondicionalVinculadoHistInfo.NumParcGer_dcvh
				objChave.Tipo_dcvh = objDescontoCondicionalVinculadoHistInfo.Tipo_dcvh
				objChave.NumVhist_dcvh = objDescontoCondicionalVinculadoHistInfo.NumVhist_dcvh
				MyBase.FindByPrimaryKey(objChave)
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' The local copy is deleted and accepted only when it was found. A key that is
					' not loaded leaves the recordset untouched.
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' adAffectCurrent limits AcceptChanges to the current row, so pending changes
					' on other loaded rows stay as they are.
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' The position is restored whether or not the key was found.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new Info through the typed properties.
	''' </summary>
	Public Function GetInfoData() As DescontoCondicionalVinculadoHistInfo
		Dim objInfo As New DescontoCondicionalVinculadoHistInfo()
		' The info is filled unless EOF or BOF is set, where there is no current row. In that
		' case it comes back with every field at its default.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
			' Each value comes through the typed getter, so a NULL column gives whatever that
			' getter returns, not the "" the s_ properties give.
			objInfo.Empresa_dcvh = Empresa_dcvh
			objInfo.Obra_dcvh = Obra_dcvh
			objInfo.NumVend_dcvh = NumVend_dcvh
			objInfo.NumParc_dcvh = NumParc_dcvh
			objInfo.NumParcGer_dcvh = NumParcGer_dcvh
			objInfo.Tipo_dcvh = Tipo_dcvh
			objInfo.NumVhist_dcvh = NumVhist_dcvh
			objInfo.TipoValor_dcvh = TipoValor_dcvh
			objInfo.Valor_dcvh = Valor_dcvh
			objInfo.ReferenciaDataLimite_dcvh = ReferenciaDataLimite_dcvh
			objInfo.Dia_dcvh = Dia_dcvh
			objInfo.UsrCad_dcvh = UsrCad_dcvh
			objInfo.DataCad_dcvh = DataCad_dcvh
		End If
		Return objInfo
	End Function

	''' <summary>
	''' Holds one Field slot per column, passed to GetField together with the column name.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Every slot starts as Nothing and is passed to GetField together with the column name on
		''' each property access.
		''' </summary>
		Public Property Empresa_dcvh As UAUADODB.Field
		Public Property Obra_dcvh As UAUADODB.Field
		Public Property NumVend_dcvh As UAUADODB.Field
		Public Property NumParc_dcvh As UAUADODB.Field
		Public Property NumParcGer_dcvh As UAUADODB.Field
		Public Property Tipo_dcvh As UAUADODB.Field
		Public Property NumVhist_dcvh As UAUADODB.Field
		Public Property TipoValor_dcvh As UAUADODB.Field
		Public Property Valor_dcvh As UAUADODB.Field
		Public Property ReferenciaDataLimite_dcvh As UAUADODB.Field
		Public Property Dia_dcvh As UAUADODB.Field
		Public Property UsrCad_dcvh As UAUADODB.Field
		Public Property DataCad_dcvh As UAUADODB.Field
	End Class
	''' <summary>
	''' Each entity has its own MyFields, so Field slots are never shared between entities.
	''' </summary>
	Private fields as new MyFields()

#Region "ComClasses"
#Region "Parameters Nested Class"

	''' <summary>
	''' Each property read calls CriaADODBAParameter again rather than returning a cached object.
	''' Commands built below each get their own set of parameters.
	''' </summary>
	<ComVisible(False)> Public Class Parameters
	
		Public Shared ReadOnly Property Empresa_dcvh As UAUADODB.Parameter
			Get
				' Fixed-size types pass 0 as the length. Only the VarChar parameters give a
				' length.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_dcvh", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_dcvh As UAUADODB.Parameter
			Get
				' The length must match the column. Obra_dcvh is five characters, Tipo_dcvh three
				' and UsrCad_dcvh eight.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_dcvh", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumVend_dcvh As UAUADODB.Parameter
			Get
				' Int parameter for NumVend_dcvh, matching the Integer property.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVend_dcvh", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParc_dcvh As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParc_dcvh", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParcGer_dcvh As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParcGer_dcvh", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_dcvh As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_dcvh", System.Data.SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property NumVhist_dcvh As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVhist_dcvh", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoValor_dcvh As UAUADODB.Parameter
			Get
				' TinyInt parameter, matching the Byte type of TipoValor_dcvh.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoValor_dcvh", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_dcvh As UAUADODB.Parameter
			Get
				' This is the only parameter built from an ADO DataTypeEnum with two size
				' arguments. All the others use SqlDbType with a single length.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_dcvh", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Int16))
			End Get
		End Property

		Public Shared ReadOnly Property ReferenciaDataLimite_dcvh As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ReferenciaDataLimite_dcvh", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Dia_dcvh As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Dia_dcvh", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_dcvh As UAUADODB.Parameter
			Get
				' VarChar of length 8 for UsrCad_dcvh.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_dcvh", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_dcvh As UAUADODB.Parameter
			Get
				' DateTime parameter for DataCad_dcvh, matching its DateTime property.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_dcvh", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property


	End Class
#End Region	
	
#End Region
End Class
