' Maps the ArquivosRetProcessados table, keyed by the identity column ID_arp, onto an ADO
' recordset-backed entity. Typed and string-valued properties read and write the current row's
' fields, LoadAll and LoadByPrimaryKey fill the recordset, and the Get*Command overrides supply
' the insert, update and delete commands to the base class. Filters, aggregates and joins are
' built through nested clause classes, which register parameters on the entity's shared Query
' object as their properties are read. The Parameters and ColumnNames classes must stay in step,
' because the insert SQL takes each column name from a parameter name with the '@' removed. The
' Info-based methods AddNew, Insert, Alter and Delete check the required fields, then hand the
' work to the base class; Delete also drops the row from the loaded recordset.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System
Imports UAUADODB
Imports System.Data
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

''' <summary>
''' Because the class is MustInherit, it cannot be created directly. Row state lives in the base
''' SqlClientEntity and is reached through GetField and the typed Get/Set helpers. This class
''' supplies the table name, the key column, the parameter definitions and the command text that the
''' base class needs.
''' </summary>
Public MustInherit Class _ArquivosRetProcessados
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' There is one WhereClause per entity, handed out by the Where property. Each column property
    ''' caches the first WhereParameter it creates, so repeated reads of Where.Banco_arp return the
    ''' same condition instead of stacking new ones. To put a second, independent condition on the
    ''' same column, read it through TearOff, which never caches.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so that the tear-off can reach its Query and QuerySource when it
        ''' registers a condition.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created on first use and then reused for the life of this clause. It
        ''' holds no per-column state of its own, so sharing one instance is harmless.
        ''' </summary>
        Public ReadOnly Property [TearOff] As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' The first read creates a condition and registers it on the Query; later reads return the
        ''' cached object and add nothing. After WhereClauseReset, the next read registers a fresh
        ''' condition.
        ''' </summary>
        Public ReadOnly Property ID_arp() As WhereParameter
            Get
                If _ID_arp_W Is Nothing Then
                    _ID_arp_W = TearOff.ID_arp
                End If
                Return _ID_arp_W
            End Get
        End Property

        ''' <summary>
        ''' Same cache-then-register pattern as ID_arp. The condition is bound to the VarChar(256)
        ''' parameter defined in Parameters.
        ''' </summary>
        Public ReadOnly Property NomeArquivo_arp() As WhereParameter
            Get
                If _NomeArquivo_arp_W Is Nothing Then
                    _NomeArquivo_arp_W = TearOff.NomeArquivo_arp
                End If
                Return _NomeArquivo_arp_W
            End Get
        End Property

        Public ReadOnly Property OrigemLeitura_arp() As WhereParameter
            Get
                If _OrigemLeitura_arp_W Is Nothing Then
                    _OrigemLeitura_arp_W = TearOff.OrigemLeitura_arp
                End If
                Return _OrigemLeitura_arp_W
            End Get
        End Property

        ''' <summary>
        ''' HoraInicio_arp and HoraFim_arp each get their own cached slot. To filter one of them on
        ''' two bounds, the second condition must come from TearOff.
        ''' </summary>
        Public ReadOnly Property HoraInicio_arp() As WhereParameter
            Get
                If _HoraInicio_arp_W Is Nothing Then
                    _HoraInicio_arp_W = TearOff.HoraInicio_arp
                End If
                Return _HoraInicio_arp_W
            End Get
        End Property

        Public ReadOnly Property HoraFim_arp() As WhereParameter
            Get
                If _HoraFim_arp_W Is Nothing Then
                    _HoraFim_arp_W = TearOff.HoraFim_arp
                End If
                Return _HoraFim_arp_W
            End Get
        End Property

        Public ReadOnly Property Empresa_arp() As WhereParameter
            Get
                If _Empresa_arp_W Is Nothing Then
                    _Empresa_arp_W = TearOff.Empresa_arp
                End If
                Return _Empresa_arp_W
            End Get
        End Property

        Public ReadOnly Property Banco_arp() As WhereParameter
            Get
                If _Banco_arp_W Is Nothing Then
                    _Banco_arp_W = TearOff.Banco_arp
                End If
                Return _Banco_arp_W
            End Get
        End Property

        ''' <summary>
        ''' Bound to the VarChar(8) parameter, so the compared value is sized to eight characters
        ''' like the column's parameter.
        ''' </summary>
        Public ReadOnly Property UsrLogin_arp() As WhereParameter
            Get
                If _UsrLogin_arp_W Is Nothing Then
                    _UsrLogin_arp_W = TearOff.UsrLogin_arp
                End If
                Return _UsrLogin_arp_W
            End Get
        End Property

        Public ReadOnly Property QtdeLinhas_arp() As WhereParameter
            Get
                If _QtdeLinhas_arp_W Is Nothing Then
                    _QtdeLinhas_arp_W = TearOff.QtdeLinhas_arp
                End If
                Return _QtdeLinhas_arp_W
            End Get
        End Property

        Public ReadOnly Property TipoCobranca_arp() As WhereParameter
            Get
                If _TipoCobranca_arp_W Is Nothing Then
                    _TipoCobranca_arp_W = TearOff.TipoCobranca_arp
                End If
                Return _TipoCobranca_arp_W
            End Get
        End Property

        Public ReadOnly Property NumPadraoCobranca_arp() As WhereParameter
            Get
                If _NumPadraoCobranca_arp_W Is Nothing Then
                    _NumPadraoCobranca_arp_W = TearOff.NumPadraoCobranca_arp
                End If
                Return _NumPadraoCobranca_arp_W
            End Get
        End Property

        ''' <summary>
        ''' Both halves of the reset are needed. The cached fields are what stop a property from
        ''' registering again, so they are set to Nothing, and the next read then adds a new
        ''' condition to the freshly flushed Query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _ID_arp_W = Nothing
            _NomeArquivo_arp_W = Nothing
            _OrigemLeitura_arp_W = Nothing
            _HoraInicio_arp_W = Nothing
            _HoraFim_arp_W = Nothing
            _Empresa_arp_W = Nothing
            _Banco_arp_W = Nothing
            _UsrLogin_arp_W = Nothing
            _QtdeLinhas_arp_W = Nothing
            _TipoCobranca_arp_W = Nothing
            _NumPadraoCobranca_arp_W = Nothing
            ' This flush goes through the entity's shared Query, so it also drops any conditions
            ' that were added straight through TearOff, not only the cached ones.
            Me._entity.Query.FlushWhereParameters()

        End Sub


        ''' <summary>
        ''' These are cache slots, one per column. Nothing means no condition has been registered
        ''' for that column since construction or the last reset.
        ''' </summary>
        Private _ID_arp_W As WhereParameter = Nothing
        Private _NomeArquivo_arp_W As WhereParameter = Nothing
        Private _OrigemLeitura_arp_W As WhereParameter = Nothing
        Private _HoraInicio_arp_W As WhereParameter = Nothing
        Private _HoraFim_arp_W As WhereParameter = Nothing
        Private _Empresa_arp_W As WhereParameter = Nothing
        Private _Banco_arp_W As WhereParameter = Nothing
        Private _UsrLogin_arp_W As WhereParameter = Nothing
        Private _QtdeLinhas_arp_W As WhereParameter = Nothing
        Private _TipoCobranca_arp_W As WhereParameter = Nothing
        Private _NumPadraoCobranca_arp_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
        ''' <summary>
        ''' Set on first access to TearOff and never cleared; WhereClauseReset leaves it in place.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

#Region "TearOff's"
        ''' <summary>
        ''' Every property read here builds a new WhereParameter with Equal as its operand and the
        ''' column's freshly made ADODB parameter, then appends it to the entity's Query together
        ''' with QuerySource. Nothing is cached, so reading the same property twice adds two
        ''' conditions.
        ''' </summary>
        <ComVisible(False)> Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

        
            ''' <summary>
            ''' Example: reading Where.TearOff.ID_arp twice puts two separate ID_arp conditions on
            ''' the Query, each with its own parameter object.
            ''' </summary>
            Public ReadOnly Property ID_arp() As WhereParameter
                Get
                    ' Parameters.ID_arp returns a new BigInt parameter on each call, so no two
                    ' conditions share a parameter instance.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ID_arp, Parameters.ID_arp, WhereParameter.Operand.Equal)
                    ' _entity is private to WhereClause, but this nested class can use it because
                    ' nested types may read the private members of their containing type.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NomeArquivo_arp() As WhereParameter
                Get
                    ' Same pattern; the condition compares the column through a VarChar(256)
                    ' parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NomeArquivo_arp, Parameters.NomeArquivo_arp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OrigemLeitura_arp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.OrigemLeitura_arp, Parameters.OrigemLeitura_arp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HoraInicio_arp() As WhereParameter
                Get
                    ' The DateTime parameter carries the comparison value for HoraInicio_arp.
                    ' Extra range bounds come from further reads of this property.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.HoraInicio_arp, Parameters.HoraInicio_arp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HoraFim_arp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.HoraFim_arp, Parameters.HoraFim_arp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_arp() As WhereParameter
                Get
                    ' Empresa_arp and Banco_arp both use SmallInt parameters, so their values must
                    ' fit in the Short range, -32768 to 32767.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_arp, Parameters.Empresa_arp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_arp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_arp, Parameters.Banco_arp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrLogin_arp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrLogin_arp, Parameters.UsrLogin_arp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeLinhas_arp() As WhereParameter
                Get
                    ' The parameter is Int, matching the Int32 QtdeLinhas_arp property on the
                    ' entity.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeLinhas_arp, Parameters.QtdeLinhas_arp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCobranca_arp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCobranca_arp, Parameters.TipoCobranca_arp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPadraoCobranca_arp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPadraoCobranca_arp, Parameters.NumPadraoCobranca_arp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' This back-reference to the owning clause is the only route from the tear-off to the
            ''' entity and its Query.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' AggregateClause follows the same caching design as WhereClause, and the Aggregate property
    ''' hands out one instance per entity. The difference is that it registers AggregateParameter
    ''' objects through AddAggregateParameter, with no operand and no QuerySource.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created lazily and kept for the life of the clause; it passes itself in so that the
        ''' tear-off can reach _entity.
        ''' </summary>
        Public ReadOnly Property [TearOff] As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' The first read registers an aggregate on ID_arp, and later reads return that same object
        ''' until AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property ID_arp() As AggregateParameter
            Get
                If _ID_arp_W Is Nothing Then
                    _ID_arp_W = TearOff.ID_arp
                End If
                Return _ID_arp_W
            End Get
        End Property

        Public ReadOnly Property NomeArquivo_arp() As AggregateParameter
            Get
                If _NomeArquivo_arp_W Is Nothing Then
                    _NomeArquivo_arp_W = TearOff.NomeArquivo_arp
                End If
                Return _NomeArquivo_arp_W
            End Get
        End Property

        Public ReadOnly Property OrigemLeitura_arp() As AggregateParameter
            Get
                If _OrigemLeitura_arp_W Is Nothing Then
                    _OrigemLeitura_arp_W = TearOff.OrigemLeitura_arp
                End If
                Return _OrigemLeitura_arp_W
            End Get
        End Property

        Public ReadOnly Property HoraInicio_arp() As AggregateParameter
            Get
                If _HoraInicio_arp_W Is Nothing Then
                    _HoraInicio_arp_W = TearOff.HoraInicio_arp
                End If
                Return _HoraInicio_arp_W
            End Get
        End Property

        Public ReadOnly Property HoraFim_arp() As AggregateParameter
            Get
                If _HoraFim_arp_W Is Nothing Then
                    _HoraFim_arp_W = TearOff.HoraFim_arp
                End If
                Return _HoraFim_arp_W
            End Get
        End Property

        Public ReadOnly Property Empresa_arp() As AggregateParameter
            Get
                If _Empresa_arp_W Is Nothing Then
                    _Empresa_arp_W = TearOff.Empresa_arp
                End If
                Return _Empresa_arp_W
            End Get
        End Property

        Public ReadOnly Property Banco_arp() As AggregateParameter
            Get
                If _Banco_arp_W Is Nothing Then
                    _Banco_arp_W = TearOff.Banco_arp
                End If
                Return _Banco_arp_W
            End Get
        End Property

        Public ReadOnly Property UsrLogin_arp() As AggregateParameter
            Get
                If _UsrLogin_arp_W Is Nothing Then
                    _UsrLogin_arp_W = TearOff.UsrLogin_arp
                End If
                Return _UsrLogin_arp_W
            End Get
        End Property

        Public ReadOnly Property QtdeLinhas_arp() As AggregateParameter
            Get
                If _QtdeLinhas_arp_W Is Nothing Then
                    _QtdeLinhas_arp_W = TearOff.QtdeLinhas_arp
                End If
                Return _QtdeLinhas_arp_W
            End Get
        End Property

        Public ReadOnly Property TipoCobranca_arp() As AggregateParameter
            Get
                If _TipoCobranca_arp_W Is Nothing Then
                    _TipoCobranca_arp_W = TearOff.TipoCobranca_arp
                End If
                Return _TipoCobranca_arp_W
            End Get
        End Property

        Public ReadOnly Property NumPadraoCobranca_arp() As AggregateParameter
            Get
                If _NumPadraoCobranca_arp_W Is Nothing Then
                    _NumPadraoCobranca_arp_W = TearOff.NumPadraoCobranca_arp
                End If
                Return _NumPadraoCobranca_arp_W
            End Get
        End Property

        ''' <summary>
        ''' As with the where reset, the cached fields are cleared so the next read registers again.
        ''' FlushAggregateParameters empties the Query's aggregate list, including entries added
        ''' directly through TearOff.
        ''' </summary>
        Public Sub AggregateClauseReset()

        	_ID_arp_W = Nothing
        	_NomeArquivo_arp_W = Nothing
        	_OrigemLeitura_arp_W = Nothing
        	_HoraInicio_arp_W = Nothing
        	_HoraFim_arp_W = Nothing
        	_Empresa_arp_W = Nothing
        	_Banco_arp_W = Nothing
        	_UsrLogin_arp_W = Nothing
        	_QtdeLinhas_arp_W = Nothing
        	_TipoCobranca_arp_W = Nothing
        	_NumPadraoCobranca_arp_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

        End Sub
    
  
        ''' <summary>
        ''' One cache slot per column. Nothing means no aggregate has been registered for that
        ''' column since construction or the last reset.
        ''' </summary>
        Private _ID_arp_W As AggregateParameter = Nothing
        Private _NomeArquivo_arp_W As AggregateParameter = Nothing
        Private _OrigemLeitura_arp_W As AggregateParameter = Nothing
        Private _HoraInicio_arp_W As AggregateParameter = Nothing
        Private _HoraFim_arp_W As AggregateParameter = Nothing
        Private _Empresa_arp_W As AggregateParameter = Nothing
        Private _Banco_arp_W As AggregateParameter = Nothing
        Private _UsrLogin_arp_W As AggregateParameter = Nothing
        Private _QtdeLinhas_arp_W As AggregateParameter = Nothing
        Private _TipoCobranca_arp_W As AggregateParameter = Nothing
        Private _NumPadraoCobranca_arp_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

#Region "AggregateParameter TearOff's"
  		''' <summary>
  		''' Every read creates a new AggregateParameter from the column name and a fresh typed
  		''' parameter, and adds it to the Query. Nothing is cached, so each read adds another
  		''' aggregate.
  		''' </summary>
  		<ComVisible(False)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property ID_arp() As AggregateParameter
			Get
			' Only the column name and parameter are supplied. Unlike the where tear-off, no
			' operand or QuerySource is attached at this point.
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ID_arp, Parameters.ID_arp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NomeArquivo_arp() As AggregateParameter
			Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NomeArquivo_arp, Parameters.NomeArquivo_arp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property OrigemLeitura_arp() As AggregateParameter
			Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OrigemLeitura_arp, Parameters.OrigemLeitura_arp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property HoraInicio_arp() As AggregateParameter
			Get
			' Same as the others: a new aggregate over HoraInicio_arp with its DateTime parameter
			' is appended on every read.
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HoraInicio_arp, Parameters.HoraInicio_arp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property HoraFim_arp() As AggregateParameter
			Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HoraFim_arp, Parameters.HoraFim_arp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_arp() As AggregateParameter
			Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_arp, Parameters.Empresa_arp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Banco_arp() As AggregateParameter
			Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_arp, Parameters.Banco_arp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrLogin_arp() As AggregateParameter
			Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrLogin_arp, Parameters.UsrLogin_arp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeLinhas_arp() As AggregateParameter
			Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeLinhas_arp, Parameters.QtdeLinhas_arp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoCobranca_arp() As AggregateParameter
			Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCobranca_arp, Parameters.TipoCobranca_arp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPadraoCobranca_arp() As AggregateParameter
			Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPadraoCobranca_arp, Parameters.NumPadraoCobranca_arp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		''' <summary>
		''' This back-reference gives access to the private _entity of the owning AggregateClause.
		''' </summary>
		Private _clause as AggregateClause
	End Class
#End Region	

	End Class
#End Region	

	#Region "JoinClauses"
	''' <summary>
	''' A JoinClause wraps one JoinParameter from the Joins collection. Conditions are stored in
	''' that JoinParameter's JoinConditions dictionary, keyed by column name, so they outlive this
	''' wrapper. JoinsProxy builds a new JoinClause on every indexer read, so the _X_J caches only
	''' hold for a single wrapper instance.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
		''' <summary>
		''' The tear-off is built around the JoinParameter itself, not around this clause. It checks
		''' the shared dictionary directly, so it works the same from any wrapper over the same
		''' JoinParameter.
		''' </summary>
		Public ReadOnly Property [TearOff] As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

        ''' <summary>
        ''' The column name is passed through unchanged to the JoinParameter's list of result
        ''' columns from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' The dictionary and every cached field are cleared together. Otherwise a cached property
		''' could return a JoinCondition that is no longer in JoinConditions and so no longer part
		''' of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_ID_arp_J = Nothing
			_NomeArquivo_arp_J = Nothing
			_OrigemLeitura_arp_J = Nothing
			_HoraInicio_arp_J = Nothing
			_HoraFim_arp_J = Nothing
			_Empresa_arp_J = Nothing
			_Banco_arp_J = Nothing
			_UsrLogin_arp_J = Nothing
			_QtdeLinhas_arp_J = Nothing
			_TipoCobranca_arp_J = Nothing
			_NumPadraoCobranca_arp_J = Nothing
		End Sub		
		
		''' <summary>
		''' Returns the condition for a column, creating it only if none exists under the computed
		''' key. Repeated calls for the same column and source return the same JoinCondition.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As  UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
			Dim jc as JoinCondition
			
			Dim ColumnName As String
			' With no source clause, the key is the bare column name: "@Banco_arp" becomes
			' "Banco_arp". That is the same key the tear-off properties use, so the two routes
			' find and share each other's conditions.
			If (FromJoinClause Is Nothing) Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause, the key is qualified by that clause's alias. For example,
				' with alias "R" and parameter "@Banco_arp" the key is "[R].[Banco_arp]", which
				' keeps it apart from an unqualified Banco_arp condition.
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & _
				".[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			
			' If the key already exists, the stored condition is returned as it is. An Operand
			' passed on a later call is then ignored; for example, a second call with a different
			' operand still gets back the first condition with its original operand.
			If (_joinparameter.JoinConditions.ContainsKey(ColumnName)) Then
				jc = _joinparameter.JoinConditions(ColumnName)
			Else
				' The last two arguments are Nothing here, whereas the tear-off passes
				' "ArquivosRetProcessados" as the last one. Whichever route creates a shared key
				' first decides which form is stored.
				jc = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
			End If

			Return jc
		End Function

		''' <summary>
		''' Caches the tear-off's result for this wrapper only. A new wrapper from Joins(alias)
		''' finds the same condition again through the dictionary lookup.
		''' </summary>
		Public ReadOnly Property ID_arp() As JoinCondition
			Get
				If _ID_arp_J Is Nothing Then
					_ID_arp_J = TearOff.ID_arp
				End If
				Return _ID_arp_J
			End Get
		End Property

		Public ReadOnly Property NomeArquivo_arp() As JoinCondition
			Get
				If _NomeArquivo_arp_J Is Nothing Then
					_NomeArquivo_arp_J = TearOff.NomeArquivo_arp
				End If
				Return _NomeArquivo_arp_J
			End Get
		End Property

		Public ReadOnly Property OrigemLeitura_arp() As JoinCondition
			Get
				If _OrigemLeitura_arp_J Is Nothing Then
					_OrigemLeitura_arp_J = TearOff.OrigemLeitura_arp
				End If
				Return _OrigemLeitura_arp_J
			End Get
		End Property

		Public ReadOnly Property HoraInicio_arp() As JoinCondition
			Get
				If _HoraInicio_arp_J Is Nothing Then
					_HoraInicio_arp_J = TearOff.HoraInicio_arp
				End If
				Return _HoraInicio_arp_J
			End Get
		End Property

		Public ReadOnly Property HoraFim_arp() As JoinCondition
			Get
				If _HoraFim_arp_J Is Nothing Then
					_HoraFim_arp_J = TearOff.HoraFim_arp
				End If
				Return _HoraFim_arp_J
			End Get
		End Property

		Public ReadOnly Property Empresa_arp() As JoinCondition
			Get
				If _Empresa_arp_J Is Nothing Then
					_Empresa_arp_J = TearOff.Empresa_arp
				End If
				Return _Empresa_arp_J
			End Get
		End Property

		Public ReadOnly Property Banco_arp() As JoinCondition
			Get
				If _Banco_arp_J Is Nothing Then
					_Banco_arp_J = TearOff.Banco_arp
				End If
				Return _Banco_arp_J
			End Get
		End Property

		Public ReadOnly Property UsrLogin_arp() As JoinCondition
			Get
				If _UsrLogin_arp_J Is Nothing Then
					_UsrLogin_arp_J = TearOff.UsrLogin_arp
				End If
				Return _UsrLogin_arp_J
			End Get
		End Property

		Public ReadOnly Property QtdeLinhas_arp() As JoinCondition
			Get
				If _QtdeLinhas_arp_J Is Nothing Then
					_QtdeLinhas_arp_J = TearOff.QtdeLinhas_arp
				End If
				Return _QtdeLinhas_arp_J
			End Get
		End Property

		Public ReadOnly Property TipoCobranca_arp() As JoinCondition
			Get
				If _TipoCobranca_arp_J Is Nothing Then
					_TipoCobranca_arp_J = TearOff.TipoCobranca_arp
				End If
				Return _TipoCobranca_arp_J
			End Get
		End Property

		Public ReadOnly Property NumPadraoCobranca_arp() As JoinCondition
			Get
				If _NumPadraoCobranca_arp_J Is Nothing Then
					_NumPadraoCobranca_arp_J = TearOff.NumPadraoCobranca_arp
				End If
				Return _NumPadraoCobranca_arp_J
			End Get
		End Property

        ''' <summary>
        ''' These cache slots are per wrapper; ClearJoinConditions sets them back to Nothing.
        ''' </summary>
        Private _ID_arp_J As JoinCondition = Nothing
		Private _NomeArquivo_arp_J As JoinCondition = Nothing
		Private _OrigemLeitura_arp_J As JoinCondition = Nothing
		Private _HoraInicio_arp_J As JoinCondition = Nothing
		Private _HoraFim_arp_J As JoinCondition = Nothing
		Private _Empresa_arp_J As JoinCondition = Nothing
		Private _Banco_arp_J As JoinCondition = Nothing
		Private _UsrLogin_arp_J As JoinCondition = Nothing
		Private _QtdeLinhas_arp_J As JoinCondition = Nothing
		Private _TipoCobranca_arp_J As JoinCondition = Nothing
		Private _NumPadraoCobranca_arp_J As JoinCondition = Nothing


        ''' <summary>
        ''' This is the shared join state, owned by the JoinsProxy list; this wrapper only
        ''' references it.
        ''' </summary>
        Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		
#Region "Where TearOff's"
  		''' <summary>
  		''' Unlike the where tear-off, each property here looks up the column in JoinConditions
  		''' before creating anything. That keeps at most one condition per column per JoinParameter,
  		''' no matter how many times it is read.
  		''' </summary>
  		<ComVisible(False)> Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property ID_arp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					' The key is the ColumnNames constant, the same bare name that
					' AddJoinCondition produces when FromJoinClause is Nothing.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ID_arp) Then
						where = Me._clause.JoinConditions(ColumnNames.ID_arp)
					Else
						' The new condition starts with the Equal operand and a fresh typed
						' parameter. It is tagged with the table name as its last argument, and
						' then registered so that later reads find it.
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.ID_arp, _ArquivosRetProcessados.Parameters.ID_arp, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivosRetProcessados")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NomeArquivo_arp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NomeArquivo_arp) Then
						where = Me._clause.JoinConditions(ColumnNames.NomeArquivo_arp)
					Else
						' Same lookup-then-create step for NomeArquivo_arp, using the VarChar(256)
						' parameter.
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NomeArquivo_arp, _ArquivosRetProcessados.Parameters.NomeArquivo_arp, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivosRetProcessados")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property OrigemLeitura_arp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.OrigemLeitura_arp) Then
						where = Me._clause.JoinConditions(ColumnNames.OrigemLeitura_arp)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.OrigemLeitura_arp, _ArquivosRetProcessados.Parameters.OrigemLeitura_arp, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivosRetProcessados")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property HoraInicio_arp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.HoraInicio_arp) Then
						where = Me._clause.JoinConditions(ColumnNames.HoraInicio_arp)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.HoraInicio_arp, _ArquivosRetProcessados.Parameters.HoraInicio_arp, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivosRetProcessados")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property HoraFim_arp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.HoraFim_arp) Then
						where = Me._clause.JoinConditions(ColumnNames.HoraFim_arp)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.HoraFim_arp, _ArquivosRetProcessados.Parameters.HoraFim_arp, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivosRetProcessados")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_arp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_arp) Then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_arp)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Empresa_arp, _ArquivosRetProcessados.Parameters.Empresa_arp, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivosRetProcessados")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_arp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_arp) Then
						where = Me._clause.JoinConditions(ColumnNames.Banco_arp)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Banco_arp, _ArquivosRetProcessados.Parameters.Banco_arp, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivosRetProcessados")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrLogin_arp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrLogin_arp) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrLogin_arp)
					Else
						' Same step for UsrLogin_arp; the condition uses the VarChar(8) parameter.
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrLogin_arp, _ArquivosRetProcessados.Parameters.UsrLogin_arp, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivosRetProcessados")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeLinhas_arp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.QtdeLinhas_arp) Then
						where = Me._clause.JoinConditions(ColumnNames.QtdeLinhas_arp)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.QtdeLinhas_arp, _ArquivosRetProcessados.Parameters.QtdeLinhas_arp, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivosRetProcessados")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCobranca_arp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoCobranca_arp) Then
						where = Me._clause.JoinConditions(ColumnNames.TipoCobranca_arp)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.TipoCobranca_arp, _ArquivosRetProcessados.Parameters.TipoCobranca_arp, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivosRetProcessados")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPadraoCobranca_arp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPadraoCobranca_arp) Then
						where = Me._clause.JoinConditions(ColumnNames.NumPadraoCobranca_arp)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumPadraoCobranca_arp, _ArquivosRetProcessados.Parameters.NumPadraoCobranca_arp, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivosRetProcessados")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			''' <summary>
			''' This holds the JoinParameter, despite the field name, which matches the other
			''' tear-offs.
			''' </summary>
			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class
#End Region	

	End Class

	''' <summary>
	''' JoinsProxy is the join list handed to Query.SetJoins. Its indexer wraps a stored
	''' JoinParameter in a JoinClause so that callers get the typed column properties.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
	
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get 
			' An alias that is not present returns Nothing. A chained call such as
			' Joins("X").Banco_arp then raises NullReferenceException in the caller.
			If MyBase.Contains(JoinedAlias) Then
				Dim joinpar As JoinParameter = MyBase.Item(JoinedAlias)
                ' A new wrapper is built on every read, so two reads of Joins(alias) give
                ' different JoinClause objects over the same JoinParameter.
                Return New JoinClause(joinpar)
			Else
				Return Nothing
			End If
		End Get
		End Property
		
	End Class
#End Region	

#Region "Parameters"
    ''' <summary>
    ''' Each property call builds a new ADODB parameter through CriaADODBAParameter, using the
    ''' '@'-prefixed column name, the SQL type and a size. Because the objects are never shared, the
    ''' rest of the code matches parameters by their Name, not by reference.
    ''' </summary>
    <ComVisible(false)> Public Class Parameters

        ''' <summary>
        ''' The size is 0 for fixed-width types such as BigInt; only the VarChar parameters give a
        ''' length.
        ''' </summary>
        Public Shared ReadOnly Property ID_arp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ID_arp", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NomeArquivo_arp() As UAUADODB.Parameter
            Get
                ' VarChar with length 256, matching the width expected for NomeArquivo_arp values.
                Return UAUADODBUtil.CriaADODBAParameter("@NomeArquivo_arp", System.Data.SqlDbType.VarChar, 256)
            End Get
        End Property

        Public Shared ReadOnly Property OrigemLeitura_arp() As UAUADODB.Parameter
            Get
                ' TinyInt matches the Byte properties, so values run from 0 to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@OrigemLeitura_arp", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property HoraInicio_arp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HoraInicio_arp", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property HoraFim_arp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HoraFim_arp", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_arp() As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short property Empresa_arp.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_arp", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Banco_arp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Banco_arp", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrLogin_arp() As UAUADODB.Parameter
            Get
                ' VarChar with length 8 for UsrLogin_arp.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrLogin_arp", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeLinhas_arp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeLinhas_arp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoCobranca_arp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoCobranca_arp", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPadraoCobranca_arp() As UAUADODB.Parameter
            Get
                ' Int matches the Int32 property NumPadraoCobranca_arp.
                Return UAUADODBUtil.CriaADODBAParameter("@NumPadraoCobranca_arp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Each constant equals its parameter name without the '@'. GetInsertCommand relies on this
    ''' when it builds column names from parameter names, and the join tear-offs use these constants
    ''' as dictionary keys.
    ''' </summary>
    <ComVisible(false)> Public Class ColumnNames

        Public Const ID_arp As String = "ID_arp"
        Public Const NomeArquivo_arp As String = "NomeArquivo_arp"
        Public Const OrigemLeitura_arp As String = "OrigemLeitura_arp"
        Public Const HoraInicio_arp As String = "HoraInicio_arp"
        Public Const HoraFim_arp As String = "HoraFim_arp"
        Public Const Empresa_arp As String = "Empresa_arp"
        Public Const Banco_arp As String = "Banco_arp"
        Public Const UsrLogin_arp As String = "UsrLogin_arp"
        Public Const QtdeLinhas_arp As String = "QtdeLinhas_arp"
        Public Const TipoCobranca_arp As String = "TipoCobranca_arp"
        Public Const NumPadraoCobranca_arp As String = "NumPadraoCobranca_arp"

    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' This class holds one ADODB Field slot per column. Each slot is handed to GetField together
    ''' with the column name, and the result feeds the typed base accessors.
    ''' </summary>
    Private Class MyFields

        Private _ID_arp As UAUADODB.Field
        Private _NomeArquivo_arp As UAUADODB.Field
        Private _OrigemLeitura_arp As UAUADODB.Field
        Private _HoraInicio_arp As UAUADODB.Field
        Private _HoraFim_arp As UAUADODB.Field
        Private _Empresa_arp As UAUADODB.Field
        Private _Banco_arp As UAUADODB.Field
        Private _UsrLogin_arp As UAUADODB.Field
        Private _QtdeLinhas_arp As UAUADODB.Field
        Private _TipoCobranca_arp As UAUADODB.Field
        Private _NumPadraoCobranca_arp As UAUADODB.Field

        Public Property ID_arp As UAUADODB.Field
            Get
                Return _ID_arp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ID_arp = Value
            End Set
        End Property

        Public Property NomeArquivo_arp As UAUADODB.Field
            Get
                Return _NomeArquivo_arp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NomeArquivo_arp = Value
            End Set
        End Property

        Public Property OrigemLeitura_arp As UAUADODB.Field
            Get
                Return _OrigemLeitura_arp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _OrigemLeitura_arp = Value
            End Set
        End Property

        Public Property HoraInicio_arp As UAUADODB.Field
            Get
                Return _HoraInicio_arp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _HoraInicio_arp = Value
            End Set
        End Property

        Public Property HoraFim_arp As UAUADODB.Field
            Get
                Return _HoraFim_arp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _HoraFim_arp = Value
            End Set
        End Property

        Public Property Empresa_arp As UAUADODB.Field
            Get
                Return _Empresa_arp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Empresa_arp = Value
            End Set
        End Property

        Public Property Banco_arp As UAUADODB.Field
            Get
                Return _Banco_arp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Banco_arp = Value
            End Set
        End Property

        Public Property UsrLogin_arp As UAUADODB.Field
            Get
                Return _UsrLogin_arp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrLogin_arp = Value
            End Set
        End Property

        Public Property QtdeLinhas_arp As UAUADODB.Field
            Get
                Return _QtdeLinhas_arp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _QtdeLinhas_arp = Value
            End Set
        End Property

        Public Property TipoCobranca_arp As UAUADODB.Field
            Get
                Return _TipoCobranca_arp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoCobranca_arp = Value
            End Set
        End Property

        Public Property NumPadraoCobranca_arp As UAUADODB.Field
            Get
                Return _NumPadraoCobranca_arp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumPadraoCobranca_arp = Value
            End Set
        End Property

    End Class
#End Region

#Region "Properties"	
    ' [v10.6.0.749] - Domínio: Geração de arquivos para o Banco - Arquivos Remessa e Retorno

		Private fields As MyFields = New MyFields()

		''' <summary>
		''' QuerySource is set before any load, command or clause uses it. LoadAll,
		''' LoadByPrimaryKey, the insert and delete commands, and every where tear-off read it.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "ArquivosRetProcessados"
		End Sub
		
		''' <summary>
		''' This override only forwards to the base class. The Info-taking AddNew overload below is
		''' the one that also validates and fills fields.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub		
		
		''' <summary>
		''' Loads every row of the table. No parameters are passed, so the list is left as Nothing.
		''' </summary>
		Public Function LoadAll() As Boolean
	
			Dim parameters As ListDictionary = Nothing
	    
			' The table name is used here without brackets, unlike the other statements in this
			' class, which wrap it in [ ].
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

		End Function

		''' <summary>
		''' Returns the base LoadFromSql result for a query restricted to the given key value.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal ID_arp As Int64) As Boolean

			Dim parameters As ListDictionary = New ListDictionary()
			Dim where As String = ""

			' The key of the dictionary entry is a freshly built BigInt parameter object, and its
			' value is the ID_arp to match.
			parameters.Add(_ArquivosRetProcessados.Parameters.ID_arp, ID_arp)
		
			' This text declares the listed parameters and is placed in front of the SELECT.
			Dim strParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		
			' At this point where is still "", so strSQL ends in "WHERE " with nothing after it.
			Dim strSQL As String = strParameters + "SELECT * FROM [" & Me.QuerySource & "] WHERE " + where
			where = MyBase.GetWherePrimaryKey()

			' The primary-key predicate, assigned to where just above, is appended now. The final
			' text is the declarations, then "SELECT * FROM [ArquivosRetProcessados] WHERE ", then
			' that predicate.
			Return MyBase.LoadFromSql(strSQL + where, parameters, CommandTypeEnum.adCmdText)

		End Function	
		
		Private di As ArquivosRetProcessadosColumnNames
		''' <summary>
		''' Created on first call and reused afterwards. It gives COM clients the column names as
		''' properties, since ColumnNames is marked not COM-visible.
		''' </summary>
		Public Function ColumnNamesCOM() As ArquivosRetProcessadosColumnNames
            If di Is Nothing Then
                di = New ArquivosRetProcessadosColumnNames()
            End If
            Return di
		End Function
		
        ''' <summary>
        ''' Each typed property passes its MyFields slot and column name to GetField. The matching
        ''' Get or Set helper then converts between the recordset value and the .NET type, Int64 in
        ''' this case.
        ''' </summary>
        Public Overridable Property ID_arp As Int64
            Get
                Return MyBase.GetLong(MyBase.GetField(fields.ID_arp, ColumnNames.ID_arp))
            End Get
            Set(ByVal Value As Int64)
                MyBase.SetLong(MyBase.GetField(fields.ID_arp, ColumnNames.ID_arp), Value)
            End Set
        End Property

        Public Overridable Property NomeArquivo_arp As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.NomeArquivo_arp, ColumnNames.NomeArquivo_arp))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.NomeArquivo_arp, ColumnNames.NomeArquivo_arp), Value)
            End Set
        End Property

        ''' <summary>
        ''' Byte-typed, so it holds 0 to 255, matching the TinyInt parameter.
        ''' </summary>
        Public Overridable Property OrigemLeitura_arp As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.OrigemLeitura_arp, ColumnNames.OrigemLeitura_arp))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.OrigemLeitura_arp, ColumnNames.OrigemLeitura_arp), Value)
            End Set
        End Property

        ''' <summary>
        ''' DateTime value of the current row; ValidaDadosNotNull treats the default Date as
        ''' missing.
        ''' </summary>
        Public Overridable Property HoraInicio_arp As DateTime
            Get
                Return MyBase.GetDateTime(MyBase.GetField(fields.HoraInicio_arp, ColumnNames.HoraInicio_arp))
            End Get
            Set(ByVal Value As DateTime)
                MyBase.SetDateTime(MyBase.GetField(fields.HoraInicio_arp, ColumnNames.HoraInicio_arp), Value)
            End Set
        End Property

        Public Overridable Property HoraFim_arp As DateTime
            Get
                Return MyBase.GetDateTime(MyBase.GetField(fields.HoraFim_arp, ColumnNames.HoraFim_arp))
            End Get
            Set(ByVal Value As DateTime)
                MyBase.SetDateTime(MyBase.GetField(fields.HoraFim_arp, ColumnNames.HoraFim_arp), Value)
            End Set
        End Property

        ''' <summary>
        ''' Short-typed, matching the SmallInt parameter; values outside -32768 to 32767 cannot be
        ''' assigned.
        ''' </summary>
        Public Overridable Property Empresa_arp As Short
            Get
                Return MyBase.GetShort(MyBase.GetField(fields.Empresa_arp, ColumnNames.Empresa_arp))
            End Get
            Set(ByVal Value As Short)
                MyBase.SetShort(MyBase.GetField(fields.Empresa_arp, ColumnNames.Empresa_arp), Value)
            End Set
        End Property

        Public Overridable Property Banco_arp As Short
            Get
                Return MyBase.GetShort(MyBase.GetField(fields.Banco_arp, ColumnNames.Banco_arp))
            End Get
            Set(ByVal Value As Short)
                MyBase.SetShort(MyBase.GetField(fields.Banco_arp, ColumnNames.Banco_arp), Value)
            End Set
        End Property

        Public Overridable Property UsrLogin_arp As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.UsrLogin_arp, ColumnNames.UsrLogin_arp))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.UsrLogin_arp, ColumnNames.UsrLogin_arp), Value)
            End Set
        End Property

        Public Overridable Property QtdeLinhas_arp As Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.QtdeLinhas_arp, ColumnNames.QtdeLinhas_arp))
            End Get
            Set(ByVal Value As Int32)
                MyBase.SetInteger(MyBase.GetField(fields.QtdeLinhas_arp, ColumnNames.QtdeLinhas_arp), Value)
            End Set
        End Property

        Public Overridable Property TipoCobranca_arp As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.TipoCobranca_arp, ColumnNames.TipoCobranca_arp))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.TipoCobranca_arp, ColumnNames.TipoCobranca_arp), Value)
            End Set
        End Property

        Public Overridable Property NumPadraoCobranca_arp As Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumPadraoCobranca_arp, ColumnNames.NumPadraoCobranca_arp))
            End Get
            Set(ByVal Value As Int32)
                MyBase.SetInteger(MyBase.GetField(fields.NumPadraoCobranca_arp, ColumnNames.NumPadraoCobranca_arp), Value)
            End Set
        End Property

#Region "String Properties"

        ''' <summary>
        ''' The string-valued properties map a null column to String.Empty on read. On write, empty
        ''' input sets the column to null and any other input is converted and stored through the
        ''' typed property.
        ''' </summary>
        Public Overridable Property s_ID_arp As String
            Get
                If Me.IsColumnNull(ColumnNames.ID_arp) Then
                    Return String.Empty
                Else
                    Return MyBase.GetLongAsString(MyBase.GetField(fields.ID_arp, ColumnNames.ID_arp))
                End If
            End Get
            Set(ByVal Value As String)
                ' VB's string = treats Nothing as equal to "", so assigning either Nothing or ""
                ' sets the column to null.
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.ID_arp)
                Else
                    ' The converted value goes through the typed ID_arp setter, so it takes the
                    ' same GetField and SetLong path as a direct assignment.
                    Me.ID_arp = MyBase.SetLongAsString(Value)
                End If
            End Set
        End Property	

        Public Overridable Property s_NomeArquivo_arp As String
            Get
                ' String.Empty is returned for a null column, so on read a null column and a
                ' stored empty string look the same.
                If Me.IsColumnNull(ColumnNames.NomeArquivo_arp) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.NomeArquivo_arp, ColumnNames.NomeArquivo_arp))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.NomeArquivo_arp)
                Else
                    Me.NomeArquivo_arp = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property	

        Public Overridable Property s_OrigemLeitura_arp As String
            Get
                If Me.IsColumnNull(ColumnNames.OrigemLeitura_arp) Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.OrigemLeitura_arp, ColumnNames.OrigemLeitura_arp))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.OrigemLeitura_arp)
                Else
                    Me.OrigemLeitura_arp = MyBase.SetByteAsString(Value)
                End If
            End Set
        End Property	

        Public Overridable Property s_HoraInicio_arp As String
            Get
                If Me.IsColumnNull(ColumnNames.HoraInicio_arp) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.HoraInicio_arp, ColumnNames.HoraInicio_arp))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.HoraInicio_arp)
                Else
                    ' A non-empty string is parsed by SetDateTimeAsString, and the resulting
                    ' DateTime is stored through HoraInicio_arp.
                    Me.HoraInicio_arp = MyBase.SetDateTimeAsString(Value)
                End If
            End Set
        End Property	

        Public Overridable Property s_HoraFim_arp As String
            Get
                If Me.IsColumnNull(ColumnNames.HoraFim_arp) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.HoraFim_arp, ColumnNames.HoraFim_arp))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.HoraFim_arp)
                Else
                    Me.HoraFim_arp = MyBase.SetDateTimeAsString(Value)
                End If
            End Set
        End Property	

        Public Overridable Property s_Empresa_arp As String
            Get
                If Me.IsColumnNull(ColumnNames.Empresa_arp) Then
                    Return String.Empty
                Else
                    Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_arp, ColumnNames.Empresa_arp))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.Empresa_arp)
                Else
                    Me.Empresa_arp = MyBase.SetShortAsString(Value)
                End If
            End Set
        End Property	

        Public Overridable Property s_Banco_arp As String
            Get
                If Me.IsColumnNull(ColumnNames.Banco_arp) Then
                    Return String.Empty
                Else
                    Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_arp, ColumnNames.Banco_arp))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.Banco_arp)
                Else
                    Me.Banco_arp = MyBase.SetShortAsString(Value)
                End If
            End Set
        End Property	

        Public Overridable Property s_UsrLogin_arp As String
            Get
                If Me.IsColumnNull(ColumnNames.UsrLogin_arp) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrLogin_arp, ColumnNames.UsrLogin_arp))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.UsrLogin_arp)
                Else
                    Me.UsrLogin_arp = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property	

        Public Overridable Property s_QtdeLinhas_arp As String
            Get
                If Me.IsColumnNull(ColumnNames.QtdeLinhas_arp) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.QtdeLinhas_arp, ColumnNames.QtdeLinhas_arp))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.QtdeLinhas_arp)
                Else
                    Me.QtdeLinhas_arp = MyBase.SetIntegerAsString(Value)
                End If
            End Set
        End Property	

        Public Overridable Property s_TipoCobranca_arp As String
            Get
                If Me.IsColumnNull(ColumnNames.TipoCobranca_arp) Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoCobranca_arp, ColumnNames.TipoCobranca_arp))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.TipoCobranca_arp)
                Else
                    Me.TipoCobranca_arp = MyBase.SetByteAsString(Value)
                End If
            End Set
        End Property	

        Public Overridable Property s_NumPadraoCobranca_arp As String
            Get
                If Me.IsColumnNull(ColumnNames.NumPadraoCobranca_arp) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPadraoCobranca_arp, ColumnNames.NumPadraoCobranca_arp))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.NumPadraoCobranca_arp)
                Else
                    Me.NumPadraoCobranca_arp = MyBase.SetIntegerAsString(Value)
                End If
            End Set
        End Property	


#End Region

		''' <summary>
		''' The WhereClause is created on first access and then kept, so all filter conditions for
		''' this entity collect on one clause object.
		''' </summary>
		Private _whereClause As WhereClause = Nothing
		Public ReadOnly Property Where() As WhereClause
			Get
				If _whereClause Is Nothing Then
					_whereClause = New WhereClause(Me)
				End If
	
				Return _whereClause
			End Get
		End Property

		Private _aggregateClause As AggregateClause = Nothing
		''' <summary>
		''' The AggregateClause is created lazily and kept in the same way as Where.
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
        ''' Builds a parameterized INSERT that leaves out the identity column and then reads the new
        ''' identity back into the ID_arp parameter.
        ''' </summary>
        Protected Overrides Function GetInsertCommand() As Command

            Dim cmd As Command = New CommandClass()

            Dim strFields As New StringBuilder()
            Dim strValues As New StringBuilder()

            cmd.CommandType = CommandTypeEnum.adCmdText

            ' The parameters are appended in a fixed order with ID_arp last. The "?" markers below
            ' are positional, so this order has to match the text.
            CreateParameters(cmd)

            For Each par as Parameter In cmd.Parameters
                ' ID_arp is skipped because the database assigns it. The names are compared
                ' because every Parameters call returns a new object, so a reference comparison
                ' would never match.
                If (Not (par.Name = Parameters.ID_arp.Name)) Then
                    strFields.Append("[")
                    strFields.Append(par.Name.Replace("@", ""))
                    strFields.Append("],")
                    ' There is one "?" per included column. For the ten non-key columns this gives
                    ' ten markers, each with a trailing comma.
                    strValues.Append("?,")
                End If
            Next

            Dim par1 As New ParameterClass()
            ' ID_arp is set as an output parameter so that the SCOPE_IDENTITY value written to the
            ' last "?" comes back to the caller.
            cmd.Parameters(Parameters.ID_arp.Name).Direction = ParameterDirectionEnum.adParamOutput

            ' ToString(0, Length - 1) cuts off each list's trailing comma. The text becomes INSERT
            ' INTO [ArquivosRetProcessados] ([NomeArquivo_arp],...,[NumPadraoCobranca_arp]) VALUES
            ' (?,...,?) SELECT ? = SCOPE_IDENTITY().
            cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
             " SELECT {3} = SCOPE_IDENTITY() " & _
             " ", New Object() {Me.QuerySource, strFields.ToString(0, strFields.Length - 1), strValues.ToString(0, strValues.Length - 1), "?"})
            Return cmd

        End Function

        ''' <summary>
        ''' The update uses the same parameter set and order as the insert. The base class builds
        ''' the UPDATE text from that collection.
        ''' </summary>
        Protected Overrides Function GetUpdateCommand() As Command

            Dim cmd As Command = New CommandClass()

            cmd.CommandType = CommandTypeEnum.adCmdText

            CreateParameters(cmd)

            cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

            Return cmd

        End Function

        ''' <summary>
        ''' The DELETE command needs only the key, so ID_arp is its single parameter.
        ''' </summary>
        Protected Overrides Function GetDeleteCommand() As Command

            Dim strWhere As New StringBuilder()
            Dim cmd As Command = New CommandClass()

            cmd.CommandType = CommandTypeEnum.adCmdText

            cmd.Parameters.Append(Parameters.ID_arp)
            ' The parameter declaration text is built from the command's own collection, and the
            ' DELETE statement is added after it.
            cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
            ' The row is chosen by the base class's primary-key predicate. The statement ends up
            ' as DELETE FROM [ArquivosRetProcessados] WHERE followed by that predicate.
            cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

            Return cmd

        End Function

        ''' <summary>
        ''' Shared by the insert and update commands. The column order here fixes the order of the
        ''' positional markers in both.
        ''' </summary>
        Private Sub CreateParameters(ByVal cmd As Command)

            cmd.Parameters.Append(Parameters.NomeArquivo_arp)
            cmd.Parameters.Append(Parameters.OrigemLeitura_arp)
            cmd.Parameters.Append(Parameters.HoraInicio_arp)
            cmd.Parameters.Append(Parameters.HoraFim_arp)
            cmd.Parameters.Append(Parameters.Empresa_arp)
            cmd.Parameters.Append(Parameters.Banco_arp)
            cmd.Parameters.Append(Parameters.UsrLogin_arp)
            cmd.Parameters.Append(Parameters.QtdeLinhas_arp)
            cmd.Parameters.Append(Parameters.TipoCobranca_arp)
            cmd.Parameters.Append(Parameters.NumPadraoCobranca_arp)
            ' The key must come last because the insert places its identity output "?" after all
            ' ten value markers.
            cmd.Parameters.Append(Parameters.ID_arp)
        End Sub

        ''' <summary>
        ''' This literal must stay equal to ColumnNames.ID_arp, because it names the key column on
        ''' its own rather than reusing that constant.
        ''' </summary>
        Protected Overrides Function GetPrimaryKeyFields() As String()
            Return New String() {"ID_arp"}
        End Function

    ''' <summary>
    ''' The identity column is reported separately from the key list and is the same column, ID_arp.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "ID_arp"
    End Function

       ''' <summary>
       ''' Moves the current row to a zero-based position. Any index of 0 or less simply rewinds to
       ''' the first row. With RowCount 0, an index of 0 or more takes the first branch, whose loop
       ''' runs no times, so it only rewinds.
       ''' </summary>
       Public Sub Item(ByVal Index As Integer)

            ' An index at or beyond RowCount steps forward RowCount - 1 times from the rewound
            ' position, which goes to the last row. With RowCount 5, an index of 7 makes four
            ' MoveNext calls, while an index of 2 makes two calls and lands on the third row.
            If Index >= Me.RowCount Then
                Me.Rewind()
                ' The bounds 0 To RowCount - 2 give RowCount - 1 steps, which is exactly enough to
                ' reach the last row from the first.
                For i As Integer = 0 To Me.RowCount - 2
                    Me.MoveNext()
                Next
            ElseIf Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                ' The loop makes Index steps, so Index 1 lands on the second row.
                For i As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If

        End Sub


    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The join list is created once, on first access, and only then handed to the Query. Until
    ''' Joins is read, the Query has no join list set from here.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins runs just once because _joins is only Nothing on the first read.
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property


    ''' <summary>
    ''' Validation entry point used by AddNew, Insert and Alter. At present it consists only of the
    ''' required-field check.
    ''' </summary>
    Private Sub ValidaDados(ByVal objArquivosRetProcessadosInfo As ArquivosRetProcessadosInfo)
        Try

            ValidaDadosNotNull(objArquivosRetProcessadosInfo)



        Catch ex As Exception
            ' A bare Throw rethrows the same exception and keeps its original stack trace.
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal ID_arp As Int64)

    End Sub
    ''' <summary>
    ''' Collects the name of every required field that is missing, then raises a single
    ''' ExceptionValoresInvalidos that lists all of them, instead of stopping at the first one.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objArquivosRetProcessadosInfo As ArquivosRetProcessadosInfo)
        Dim strCampos As String = ""
        Try

            ' Verificar para Inserir
            If objArquivosRetProcessadosInfo.NomeArquivo_arp Is Nothing Then
                ' Only Nothing counts as missing here. An empty string passes this check.
                strCampos += "NomeArquivo_arp,"
            End If

            ' In VB, #12:00:00 AM# equals the default Date value, midnight on January 1 of year 1.
            ' A HoraInicio_arp that was never set therefore counts as missing.
            If objArquivosRetProcessadosInfo.HoraInicio_arp = #12:00:00 AM# Then
                strCampos += "HoraInicio_arp,"
            End If

            If objArquivosRetProcessadosInfo.HoraFim_arp = #12:00:00 AM# Then
                strCampos += "HoraFim_arp,"
            End If

            If objArquivosRetProcessadosInfo.UsrLogin_arp Is Nothing Then
                strCampos += "UsrLogin_arp,"
            End If

            If strCampos <> "" Then
                ' For example, a missing NomeArquivo_arp and an unset HoraFim_arp produce
                ' "NomeArquivo_arp,HoraFim_arp,", trailing comma included, as the second argument.
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validates first, then either reuses a loaded row that has the same key or appends a new one.
    ''' Either way it overwrites that row's non-key fields from the info.
    ''' </summary>
    Public Overloads Sub AddNew(objArquivosRetProcessadosInfo As ArquivosRetProcessadosInfo)
        Try
            ValidaDados(objArquivosRetProcessadosInfo)
            ' With no rows loaded there is nothing to search, so a new row is added straight away.
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objArquivosRetProcessadosInfo)
                ' EOF after the search means no loaded row has the key, so a new row is added.
                ' Otherwise the row the search landed on is updated in place.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' ID_arp is not copied. A new row gets its key from the identity returned on insert,
            ' and an existing row keeps the key it was found by.
            Me.NomeArquivo_arp = objArquivosRetProcessadosInfo.NomeArquivo_arp
            Me.OrigemLeitura_arp = objArquivosRetProcessadosInfo.OrigemLeitura_arp
            Me.HoraInicio_arp = objArquivosRetProcessadosInfo.HoraInicio_arp
            Me.HoraFim_arp = objArquivosRetProcessadosInfo.HoraFim_arp
            Me.Empresa_arp = objArquivosRetProcessadosInfo.Empresa_arp
            Me.Banco_arp = objArquivosRetProcessadosInfo.Banco_arp
            Me.UsrLogin_arp = objArquivosRetProcessadosInfo.UsrLogin_arp
            Me.QtdeLinhas_arp = objArquivosRetProcessadosInfo.QtdeLinhas_arp
            Me.TipoCobranca_arp = objArquivosRetProcessadosInfo.TipoCobranca_arp
            Me.NumPadraoCobranca_arp = objArquivosRetProcessadosInfo.NumPadraoCobranca_arp

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, inserts through the base class, and returns the ID_arp held by the info
    ''' afterwards.
    ''' </summary>
    Public Function Insert(ByVal objArquivosRetProcessadosInfo As ArquivosRetProcessadosInfo) As Integer
        Try
            ValidaDados(objArquivosRetProcessadosInfo)
            Call MyBase.Insert(objArquivosRetProcessadosInfo)
            ' CInt narrows the Int64 key. A value above 2,147,483,647 raises OverflowException,
            ' which the Catch passes straight on.
            Return CInt(objArquivosRetProcessadosInfo.ID_arp)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the same required-field check as Insert, then hands the info to the base class's Alter.
    ''' </summary>
    Public Sub Alter(ByVal objArquivosRetProcessadosInfo As ArquivosRetProcessadosInfo)
        Try
            ValidaDados(objArquivosRetProcessadosInfo)
            MyBase.Alter(objArquivosRetProcessadosInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info that carries only the key and passes it to the Info-based overload, so both
    ''' overloads end on the same delete path.
    ''' </summary>
    Public Sub Delete(ByVal ID_arp As Int64)

        Try
            ValidaDELETE(ID_arp)
            Dim objArquivosRetProcessadosInfo As ArquivosRetProcessadosInfo = New ArquivosRetProcessadosInfo()

            objArquivosRetProcessadosInfo.ID_arp = ID_arp
            Delete(objArquivosRetProcessadosInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same row from the loaded recordset so that
    ''' the in-memory data matches.
    ''' </summary>
    Public Sub Delete(ByVal objArquivosRetProcessadosInfo As ArquivosRetProcessadosInfo)

        Dim objRow As ArquivosRetProcessados
        objRow = New ArquivosRetProcessados()

        Try
            ValidaDELETE(objArquivosRetProcessadosInfo.ID_arp)
            MyBase.Delete(objArquivosRetProcessadosInfo)
            ' The local cleanup runs only when rows are loaded; otherwise the base delete is the
            ' whole job.
            If Me.RowCount <> 0 Then
                ' The current position and filter are saved here because the key search below
                ' moves the cursor. They are restored at the end.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim objAuxArquivosRetProcessadosInfo As ArquivosRetProcessadosInfo = New ArquivosRetProcessadosInfo()
                ' Only the key is copied into a fresh info before searching the loaded rows.
                objAuxArquivosRetProcessadosInfo.ID_arp = objArquivosRetProcessadosInfo.ID_arp

                MyBase.FindByPrimaryKey(objAuxArquivosRetProcessadosInfo)
                If Not Me.DefaultView.EOF Then
                    ' AcceptChanges on the current row straight after deleting it removes it from
                    ' the local set, instead of leaving it pending as a change.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' The position and filter saved before the key search are put back.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Copies every column of the current row, key included, into a new info object.
    ''' </summary>
    Public Function GetInfoData() As ArquivosRetProcessadosInfo
        Dim objArquivosRetProcessadosInfo As ArquivosRetProcessadosInfo = New ArquivosRetProcessadosInfo()

        ' The condition is false when EOF or BOF is set, which ADO reports when there is no
        ' current row. In that case the info comes back with every field at its default value.
        ' Otherwise the current row's values are copied.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objArquivosRetProcessadosInfo.ID_arp = Me.ID_arp
            objArquivosRetProcessadosInfo.NomeArquivo_arp = Me.NomeArquivo_arp
            objArquivosRetProcessadosInfo.OrigemLeitura_arp = Me.OrigemLeitura_arp
            objArquivosRetProcessadosInfo.HoraInicio_arp = Me.HoraInicio_arp
            objArquivosRetProcessadosInfo.HoraFim_arp = Me.HoraFim_arp
            objArquivosRetProcessadosInfo.Empresa_arp = Me.Empresa_arp
            objArquivosRetProcessadosInfo.Banco_arp = Me.Banco_arp
            objArquivosRetProcessadosInfo.UsrLogin_arp = Me.UsrLogin_arp
            objArquivosRetProcessadosInfo.QtdeLinhas_arp = Me.QtdeLinhas_arp
            objArquivosRetProcessadosInfo.TipoCobranca_arp = Me.TipoCobranca_arp
            objArquivosRetProcessadosInfo.NumPadraoCobranca_arp = Me.NumPadraoCobranca_arp

        End If

        Return objArquivosRetProcessadosInfo
    End Function

#End Region

''' <summary>
''' Exposes the ColumnNames constants as read-only instance properties on a COM-registered class,
''' since constants on the non-COM-visible ColumnNames are not reachable from COM. ColumnNamesCOM
''' hands out one instance per entity.
''' </summary>
<ComClass()> _
Public Class ArquivosRetProcessadosColumnNames
	
#Region "Properties"	
   
    ' [v10.6.0.749] - Domínio: Geração de arquivos para o Banco - Arquivos Remessa e Retorno

        Public ReadOnly Property ID_arp() As String
            Get
                ' Returns the shared constant, so this property and ColumnNames.ID_arp can never
                ' differ.
                Return _ArquivosRetProcessados.ColumnNames.ID_arp
            End Get
        End Property

        Public ReadOnly Property NomeArquivo_arp() As String
            Get
                Return _ArquivosRetProcessados.ColumnNames.NomeArquivo_arp
            End Get
        End Property

        Public ReadOnly Property OrigemLeitura_arp() As String
            Get
                Return _ArquivosRetProcessados.ColumnNames.OrigemLeitura_arp
            End Get
        End Property

        Public ReadOnly Property HoraInicio_arp() As String
            Get
                Return _ArquivosRetProcessados.ColumnNames.HoraInicio_arp
            End Get
        End Property

        Public ReadOnly Property HoraFim_arp() As String
            Get
                Return _ArquivosRetProcessados.ColumnNames.HoraFim_arp
            End Get
        End Property

        Public ReadOnly Property Empresa_arp() As String
            Get
                Return _ArquivosRetProcessados.ColumnNames.Empresa_arp
            End Get
        End Property

        Public ReadOnly Property Banco_arp() As String
            Get
                Return _ArquivosRetProcessados.ColumnNames.Banco_arp
            End Get
        End Property

        Public ReadOnly Property UsrLogin_arp() As String
            Get
                Return _ArquivosRetProcessados.ColumnNames.UsrLogin_arp
            End Get
        End Property

        Public ReadOnly Property QtdeLinhas_arp() As String
            Get
                Return _ArquivosRetProcessados.ColumnNames.QtdeLinhas_arp
            End Get
        End Property

        Public ReadOnly Property TipoCobranca_arp() As String
            Get
                Return _ArquivosRetProcessados.ColumnNames.TipoCobranca_arp
            End Get
        End Property

        Public ReadOnly Property NumPadraoCobranca_arp() As String
            Get
                Return _ArquivosRetProcessados.ColumnNames.NumPadraoCobranca_arp
            End Get
        End Property

#End Region
End Class

End Class
