' Maps one table keyed by a task number and a user code onto a recordset entity. Rows come in
' through LoadAll or LoadByPrimaryKey, and the typed properties read and write the columns of the
' current row. The Info-based AddNew, Insert, Alter and Delete methods check the input and then
' hand off to the base entity. The base entity calls the command builders when it persists
' changes. The Where, Aggregate and Joins builders add parameters to the shared Query object, and
' each builder keeps its own cache, which its reset or clear method must empty along with that
' Query's state.
Imports System
Imports System.Data
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Reflection
Imports System.Collections.Specialized

''' <summary>
''' Base data-access entity for NovidadeVersaoValtevoUsuario, keyed by NumTarefa_nvau together with
''' UsrCad_nvau. It loads rows, builds insert, update and delete commands, and exposes where,
''' aggregate and join builders for queries.
''' </summary>
Public MustInherit Class _NovidadeVersaoValtevoUsuario
		Inherits SqlClientEntity

    ''' <summary>
    ''' Holds the Field slots passed to GetField together with the column name, so each typed
    ''' property goes through the same slot for its column.
    ''' </summary>
    Private fields As MyFields = New MyFields
    ''' <summary>
    ''' Created lazily by the Where property, so every caller shares one builder and its cached
    ''' parameters.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created lazily by the Aggregate property, in the same way as the where builder.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
 
 
    ''' <summary>
    ''' QuerySource is the table name used by LoadAll, LoadByPrimaryKey and all three command
    ''' builders, so it must be set before any of them runs.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "NovidadeVersaoValtevoUsuario"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
	End Sub

    ''' <summary>
    ''' Passes a Nothing parameter list, because the statement has no placeholders and returns every
    ''' row of the table.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, parameters)

    End Function

    ''' <summary>
    ''' The parameters are added key column first, then user column, the same order as
    ''' GetPrimaryKeyFields and GetDeleteCommand. UsrCad_nvau is sent as a VarChar of size 8.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumTarefa_nvau As Integer, ByVal UsrCad_nvau As String) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim where As String = ""
        parameters.Add(_NovidadeVersaoValtevoUsuario.Parameters.NumTarefa_nvau, NumTarefa_nvau)
        parameters.Add(_NovidadeVersaoValtevoUsuario.Parameters.UsrCad_nvau, UsrCad_nvau)


        ' The statement ends in "WHERE " at this point. The primary-key condition is fetched next
        ' and appended in the LoadFromSql call, after the declaration text that
        ' CriaDeclaracaoParametros builds from the two parameters.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters) + "SELECT * FROM [" + QuerySource + "] WHERE " + where
        where = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql + where, parameters)

    End Function

    ''' <summary>
    ''' Plain string constants for the four columns. Builders and Info mapping use them instead of
    ''' literal names. The class is hidden from COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        Public Const NumTarefa_nvau As String = "NumTarefa_nvau"
        Public Const UsrCad_nvau As String = "UsrCad_nvau"
        Public Const DataCad_nvau As String = "DataCad_nvau"
        Public Const SincronizadoSuporteNet_nvau As String = "SincronizadoSuporteNet_nvau"
    End Class

	    ''' <summary>
	    ''' Creates the COM-visible name holder on first call and returns that same instance
	    ''' afterwards.
	    ''' </summary>
	    Public Function ColumnNamesCOM() As NovidadeVersaoValtevoUsuarioColumnNames
        If NovidadeVersaoValtevoUsuarioColumnNamesField Is Nothing Then
            NovidadeVersaoValtevoUsuarioColumnNamesField = New NovidadeVersaoValtevoUsuarioColumnNames
        End If
        Return NovidadeVersaoValtevoUsuarioColumnNamesField
    End Function
	Private NovidadeVersaoValtevoUsuarioColumnNamesField As NovidadeVersaoValtevoUsuarioColumnNames
	
	''' <summary>
	''' Exposes the ColumnNames constants as read-only properties, because COM clients cannot reach
	''' the constants in the COM-hidden class.
	''' </summary>
	<ComClass()>
	Public Class NovidadeVersaoValtevoUsuarioColumnNames
		Public Readonly Property NumTarefa_nvau As String
			Get
				Return ColumnNames.NumTarefa_nvau
			End Get
		End Property
		Public Readonly Property UsrCad_nvau As String
			Get
				Return ColumnNames.UsrCad_nvau
			End Get
		End Property
		Public Readonly Property DataCad_nvau As String
			Get
				Return ColumnNames.DataCad_nvau
			End Get
		End Property
		Public Readonly Property SincronizadoSuporteNet_nvau As String
			Get
				Return ColumnNames.SincronizadoSuporteNet_nvau
			End Get
		End Property
	End Class

	''' <summary>
	''' Each getter calls the factory on every read with the parameter name, SQL type and size, so
	''' callers should not expect one shared parameter object. Int, DateTime and Bit use size 0, and
	''' the user code is a VarChar of 8.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class Parameters 
        Public Shared ReadOnly Property NumTarefa_nvau As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumTarefa_nvau", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_nvau As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_nvau", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_nvau As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_nvau", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property SincronizadoSuporteNet_nvau As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SincronizadoSuporteNet_nvau", SqlDbType.Bit, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The typed properties act on the current row only. They resolve the column through GetField
    ''' and convert through the base getters and setters.
    ''' </summary>
    Public Overridable Property NumTarefa_nvau As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumTarefa_nvau, "NumTarefa_nvau"))
		End Get
		Set(Value As Integer)	
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumTarefa_nvau, "NumTarefa_nvau"), Value)
		End Set		
    End Property

    Public Overridable Property UsrCad_nvau As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_nvau, "UsrCad_nvau"))
		End Get
		Set(Value As String)	
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_nvau, "UsrCad_nvau"), Value)
		End Set		
    End Property

    Public Overridable Property DataCad_nvau As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_nvau, "DataCad_nvau"))
		End Get
		Set(Value As DateTime)	
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_nvau, "DataCad_nvau"), Value)
		End Set		
    End Property

    Public Overridable Property SincronizadoSuporteNet_nvau As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.SincronizadoSuporteNet_nvau, "SincronizadoSuporteNet_nvau"))
		End Get
		Set(Value As Boolean)	
			MyBase.SetBoolean(MyBase.GetField(Me.fields.SincronizadoSuporteNet_nvau, "SincronizadoSuporteNet_nvau"), Value)
		End Set		
    End Property


	''' <summary>
	''' The s_ properties are string views that map SQL NULL to an empty string. Reading a NULL
	''' NumTarefa_nvau gives "", and writing "" sets the column to NULL instead of converting it.
	''' </summary>
	Public Overridable Property s_NumTarefa_nvau As String
		Get
			If IsColumnNull("NumTarefa_nvau") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumTarefa_nvau, "NumTarefa_nvau"))
		End Get
		Set(Value As String)
			' Any non-empty text is parsed by SetIntegerAsString and then stored through the typed
			' setter. Text that cannot be parsed fails in the base conversion, not here.
			If String.Empty = value Then 
				SetColumnNull("NumTarefa_nvau")
			Else
				NumTarefa_nvau = MyBase.SetIntegerAsString(value)
			End If					
		End Set
	End Property

	Public Overridable Property s_UsrCad_nvau As String
		Get
			If IsColumnNull("UsrCad_nvau") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_nvau, "UsrCad_nvau"))
		End Get
		Set(Value As String)
			If String.Empty = value Then 
				SetColumnNull("UsrCad_nvau")
			Else
				UsrCad_nvau = MyBase.SetStringAsString(value)
			End If					
		End Set
	End Property

	Public Overridable Property s_DataCad_nvau As String
		Get
			If IsColumnNull("DataCad_nvau") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_nvau, "DataCad_nvau"))
		End Get
		Set(Value As String)
			' An empty string clears the date to NULL. Other text goes through SetDateTimeAsString
			' before it is assigned.
			If String.Empty = value Then 
				SetColumnNull("DataCad_nvau")
			Else
				DataCad_nvau = MyBase.SetDateTimeAsString(value)
			End If					
		End Set
	End Property

	Public Overridable Property s_SincronizadoSuporteNet_nvau As String
		Get
			If IsColumnNull("SincronizadoSuporteNet_nvau") Then
				Return String.Empty
			End If
			Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.SincronizadoSuporteNet_nvau, "SincronizadoSuporteNet_nvau"))
		End Get
		Set(Value As String)
			' The same rule holds for the bit column. "" becomes NULL, and any other text is
			' converted by SetBooleanAsString.
			If String.Empty = value Then 
				SetColumnNull("SincronizadoSuporteNet_nvau")
			Else
				SincronizadoSuporteNet_nvau = MyBase.SetBooleanAsString(value)
			End If					
		End Set
	End Property


	''' <summary>
	''' One Field slot per column, used only as the first argument to GetField.
	''' </summary>
	Private class MyFields
        Public Property NumTarefa_nvau As UAUADODB.Field
        Public Property UsrCad_nvau As UAUADODB.Field
        Public Property DataCad_nvau As UAUADODB.Field
        Public Property SincronizadoSuporteNet_nvau As UAUADODB.Field
	End Class 

    ''' <summary>
    ''' Builds equality filters on the entity's Query. Reading a column property adds a
    ''' WhereParameter once and returns it on later reads, so callers can set its value or change
    ''' its operand.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's class"

        ''' <summary>
        ''' Unlike the cached properties of the outer class, every read here creates a new parameter
        ''' and registers it. Reading NumTarefa_nvau twice adds two conditions.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumTarefa_nvau() As WhereParameter
                Get
                    ' New conditions default to Operand.Equal and carry the table name as their
                    ' source, which places them on this entity's table.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTarefa_nvau, Parameters.NumTarefa_nvau, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_nvau() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_nvau, Parameters.UsrCad_nvau, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_nvau() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_nvau, Parameters.DataCad_nvau, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SincronizadoSuporteNet_nvau() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SincronizadoSuporteNet_nvau, Parameters.SincronizadoSuporteNet_nvau, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class
#End Region

        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub
		
		''' <summary>
		''' One tear-off per clause, created on first use.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Caches the first condition made through the tear-off, so repeated reads of this property
		''' do not add duplicate filters.
		''' </summary>
		Public ReadOnly Property NumTarefa_nvau() As WhereParameter 
			Get
				If _NumTarefa_nvau_W Is Nothing Then
					_NumTarefa_nvau_W = TearOff.NumTarefa_nvau
				End If
				Return _NumTarefa_nvau_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_nvau() As WhereParameter 
			Get
				If _UsrCad_nvau_W Is Nothing Then
					_UsrCad_nvau_W = TearOff.UsrCad_nvau
				End If
				Return _UsrCad_nvau_W
			End Get
		End Property

		Public ReadOnly Property DataCad_nvau() As WhereParameter 
			Get
				If _DataCad_nvau_W Is Nothing Then
					_DataCad_nvau_W = TearOff.DataCad_nvau
				End If
				Return _DataCad_nvau_W
			End Get
		End Property

		Public ReadOnly Property SincronizadoSuporteNet_nvau() As WhereParameter 
			Get
				If _SincronizadoSuporteNet_nvau_W Is Nothing Then
					_SincronizadoSuporteNet_nvau_W = TearOff.SincronizadoSuporteNet_nvau
				End If
				Return _SincronizadoSuporteNet_nvau_W
			End Get
		End Property

		Private _NumTarefa_nvau_W As WhereParameter = Nothing
		Private _UsrCad_nvau_W As WhereParameter = Nothing
		Private _DataCad_nvau_W As WhereParameter = Nothing
		Private _SincronizadoSuporteNet_nvau_W As WhereParameter = Nothing

		''' <summary>
		''' The cached fields and the Query's where list must be cleared together. If only the Query
		''' list were flushed, the cache would hand back conditions that are no longer part of the
		''' query.
		''' </summary>
		Public Sub WhereClauseReset()
		
			_NumTarefa_nvau_W = Nothing
			_UsrCad_nvau_W = Nothing
			_DataCad_nvau_W = Nothing
			_SincronizadoSuporteNet_nvau_W = Nothing
			Me._entity.Query.FlushWhereParameters()
		
		End Sub
	
	Private _entity As BusinessEntity
	Private _tearOff As TearOffWhereParameter
    End Class	

    ''' <summary>
    ''' Mirrors WhereClause for aggregate columns. The tear-off adds a new AggregateParameter on
    ''' each read, and the outer properties cache the first one per column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' No operand is given, so the aggregate function and alias must be set on the returned
            ''' parameter by the caller.
            ''' </summary>
            Public ReadOnly Property NumTarefa_nvau() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTarefa_nvau, Parameters.NumTarefa_nvau)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_nvau() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_nvau, Parameters.UsrCad_nvau)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_nvau() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_nvau, Parameters.DataCad_nvau)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SincronizadoSuporteNet_nvau() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SincronizadoSuporteNet_nvau, Parameters.SincronizadoSuporteNet_nvau)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class
#End Region

        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property NumTarefa_nvau() As AggregateParameter 
			Get
				If _NumTarefa_nvau_W Is Nothing Then
					_NumTarefa_nvau_W = TearOff.NumTarefa_nvau
				End If
				Return _NumTarefa_nvau_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_nvau() As AggregateParameter 
			Get
				If _UsrCad_nvau_W Is Nothing Then
					_UsrCad_nvau_W = TearOff.UsrCad_nvau
				End If
				Return _UsrCad_nvau_W
			End Get
		End Property

		Public ReadOnly Property DataCad_nvau() As AggregateParameter 
			Get
				If _DataCad_nvau_W Is Nothing Then
					_DataCad_nvau_W = TearOff.DataCad_nvau
				End If
				Return _DataCad_nvau_W
			End Get
		End Property

		Public ReadOnly Property SincronizadoSuporteNet_nvau() As AggregateParameter 
			Get
				If _SincronizadoSuporteNet_nvau_W Is Nothing Then
					_SincronizadoSuporteNet_nvau_W = TearOff.SincronizadoSuporteNet_nvau
				End If
				Return _SincronizadoSuporteNet_nvau_W
			End Get
		End Property

		Private _NumTarefa_nvau_W As AggregateParameter = Nothing
		Private _UsrCad_nvau_W As AggregateParameter = Nothing
		Private _DataCad_nvau_W As AggregateParameter = Nothing
		Private _SincronizadoSuporteNet_nvau_W As AggregateParameter = Nothing

		''' <summary>
		''' Empties the four cached aggregates and flushes the Query's aggregate list, so the next
		''' read of a column adds a new parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumTarefa_nvau_W = Nothing
		_UsrCad_nvau_W = Nothing
		_DataCad_nvau_W = Nothing
		_SincronizadoSuporteNet_nvau_W = Nothing
		Me._entity.Query.FlushAggregateParameters()
		
		End Sub
	
	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter, the join to this table under a given alias. Conditions are stored
    ''' in that parameter's JoinConditions dictionary, keyed by column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

#Region "TearOff's class"

        ''' <summary>
        ''' Looks up the dictionary first and adds a condition only when the column has none.
        ''' Several reads, even through different JoinClause wrappers, therefore share one condition
        ''' per column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumTarefa_nvau() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumTarefa_nvau) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumTarefa_nvau)
                    Else
                        ' The empty string, False and Nothing arguments pass through unchanged,
                        ' and the last argument names this table as the owner of the column.
                        where = New JoinCondition(ColumnNames.NumTarefa_nvau, Parameters.NumTarefa_nvau, "", WhereParameter.Operand.Equal, False, Nothing, "NovidadeVersaoValtevoUsuario")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_nvau() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_nvau) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrCad_nvau)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_nvau, Parameters.UsrCad_nvau, "", WhereParameter.Operand.Equal, False, Nothing, "NovidadeVersaoValtevoUsuario")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_nvau() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_nvau) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataCad_nvau)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_nvau, Parameters.DataCad_nvau, "", WhereParameter.Operand.Equal, False, Nothing, "NovidadeVersaoValtevoUsuario")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property SincronizadoSuporteNet_nvau() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.SincronizadoSuporteNet_nvau) Then
                        where = Me._clause.JoinConditions(ColumnNames.SincronizadoSuporteNet_nvau)
                    Else
                        where = New JoinCondition(ColumnNames.SincronizadoSuporteNet_nvau, Parameters.SincronizadoSuporteNet_nvau, "", WhereParameter.Operand.Equal, False, Nothing, "NovidadeVersaoValtevoUsuario")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

#End Region

        ''' <summary>
        ''' The JoinParameter is shared, not copied. Everything added through this wrapper changes
        ''' the join that the Query already holds.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub


        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Delegates to the JoinParameter, which lists columns of the joined table to return in the
        ''' result.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the four cached conditions together, so a later property read
        ''' builds a new condition instead of returning one that was removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumTarefa_nvau_J = Nothing
            _UsrCad_nvau_J = Nothing
            _DataCad_nvau_J = Nothing
            _SincronizadoSuporteNet_nvau_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a join condition for any column, optionally qualified by another join's alias, and
        ''' reuses an existing entry with the same key.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim where As JoinCondition
            Dim ColumnName As String
            ' With no source join, the key is the bare column name, so "@NumTarefa_nvau" becomes
            ' "NumTarefa_nvau". With a join aliased "J" it becomes "[J].[NumTarefa_nvau]", a
            ' separate key that can sit beside the bare one.
            If (FromJoinClause Is Nothing) Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                where = _joinparameter.JoinConditions(ColumnName)
            Else
                ' The operand applies only when the condition is first created. A repeated call
                ' with the same key returns the stored condition, even if the Operand differs.
                where = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(where)
            End If

            Return where
        End Function


        ''' <summary>
        ''' Caches per wrapper. JoinsProxy returns a new JoinClause on each lookup, so this cache
        ''' does not persist between lookups, but the tear-off still finds the condition in the
        ''' shared dictionary.
        ''' </summary>
        Public ReadOnly Property NumTarefa_nvau() As JoinCondition
            Get
                If _NumTarefa_nvau_J Is Nothing Then
                    _NumTarefa_nvau_J = TearOff.NumTarefa_nvau
                End If
                Return _NumTarefa_nvau_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_nvau() As JoinCondition
            Get
                If _UsrCad_nvau_J Is Nothing Then
                    _UsrCad_nvau_J = TearOff.UsrCad_nvau
                End If
                Return _UsrCad_nvau_J
            End Get
        End Property

        Public ReadOnly Property DataCad_nvau() As JoinCondition
            Get
                If _DataCad_nvau_J Is Nothing Then
                    _DataCad_nvau_J = TearOff.DataCad_nvau
                End If
                Return _DataCad_nvau_J
            End Get
        End Property

        Public ReadOnly Property SincronizadoSuporteNet_nvau() As JoinCondition
            Get
                If _SincronizadoSuporteNet_nvau_J Is Nothing Then
                    _SincronizadoSuporteNet_nvau_J = TearOff.SincronizadoSuporteNet_nvau
                End If
                Return _SincronizadoSuporteNet_nvau_J
            End Get
        End Property


        Private _NumTarefa_nvau_J As JoinCondition = Nothing
        Private _UsrCad_nvau_J As JoinCondition = Nothing
        Private _DataCad_nvau_J As JoinCondition = Nothing
        Private _SincronizadoSuporteNet_nvau_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Indexes the Query's join list by alias and wraps each hit in a new JoinClause. An unknown
    ''' alias returns Nothing instead of throwing.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

 
    ''' <summary>
    ''' Lazily creates the single where builder bound to this entity.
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
	''' Lazily creates the single aggregate builder bound to this entity.
	''' </summary>
	public ReadOnly Property Aggregate As AggregateClause 
		Get
			If _aggregateClause Is Nothing then
				_aggregateClause = New AggregateClause(Me)
			End If
			
			Return _aggregateClause
		End Get
	End Property
	
    ''' <summary>
    ''' Called by the base entity to persist a new row. CreateParameters supplies all four columns,
    ''' and the loop derives the column list and the placeholders from them.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim strNames, strValues As StringBuilder
        strNames = New StringBuilder
        strValues = New StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText


        Me.CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters
            strNames.Append("[")
            strNames.Append(p.Name.Replace("@", ""))
            strNames.Append("],")
            strValues.Append("?,")
        Next
        ' Placeholders are positional "?" marks, so values bind in the order CreateParameters
        ' appends them. The column names are the parameter names without "@". ToString(0, Length -
        ' 1) drops the trailing comma. With the four parameters this gives "INSERT INTO
        ' [NovidadeVersaoValtevoUsuario]
        ' ([NumTarefa_nvau],[UsrCad_nvau],[DataCad_nvau],[SincronizadoSuporteNet_nvau]) VALUES
        ' (?,?,?,?)".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strNames.ToString(0, strNames.Length - 1), strValues.ToString(0, strValues.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same four parameters in the same order as the insert. GetSQLUpdate builds the
    ''' statement text from that collection, so adding a column means updating CreateParameters and
    ''' the Parameters class together.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, in the order of GetPrimaryKeyFields, because
    ''' deletion is decided by the key alone.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strSQL As New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_NovidadeVersaoValtevoUsuario.Parameters.NumTarefa_nvau)
        cmd.Parameters.Append(_NovidadeVersaoValtevoUsuario.Parameters.UsrCad_nvau)
        ' Puts the parameter declarations first and appends the DELETE statement with the
        ' primary-key condition after them.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' Sets the one parameter order that the insert and update commands rely on. The insert binds
    ''' by position, so reordering these lines changes which value goes into which column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

       cmd.Parameters.Append(Parameters.NumTarefa_nvau)
       cmd.Parameters.Append(Parameters.UsrCad_nvau)
       cmd.Parameters.Append(Parameters.DataCad_nvau)
       cmd.Parameters.Append(Parameters.SincronizadoSuporteNet_nvau)

    End Sub

    ''' <summary>
    ''' Names the two key columns, task number first and then user code. The same order appears in
    ''' LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"NumTarefa_nvau", "UsrCad_nvau"}

    End Function

    ''' <summary>
    ''' Moves the cursor by rewinding and then stepping forward. With RowCount 3, Index 2 makes two
    ''' moves and lands on the third row. Index 5 makes two moves, one for each row after the first,
    ''' starting from the first. An Index of zero or below stays on the first row.
    ''' </summary>
    Public Sub Item(Index as Integer)

        Dim i As Integer

        If Index >= Me.RowCount Then
            Me.Rewind
            For i = 0 to me.RowCount - 2
                me.MoveNext
            Next
            Return
        end if

        If Index <= 0 Then
            Me.Rewind
            Return
        End If
        
        Me.Rewind
        For i = 0 to Index - 1
            me.MoveNext
        Next
                  
    End Sub

    ''' <summary>
    ''' Created on first read and registered once with Query through SetJoins. Later reads return
    ''' the same list that the query holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy

                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The Try/Catch only rethrows, so a validation exception reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objNovidadeVersaoValtevoUsuarioInfo As NovidadeVersaoValtevoUsuarioInfo)

        Try
            ValidaDadosNotNull(objNovidadeVersaoValtevoUsuarioInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal NumTarefa_nvau As Integer, ByVal UsrCad_nvau As String)

    End Sub

    ''' <summary>
    ''' Gathers the names of missing required fields into one comma-terminated string and raises a
    ''' single ExceptionValoresInvalidos. With both fields missing, msg is
    ''' "UsrCad_nvau,DataCad_nvau,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objNovidadeVersaoValtevoUsuarioInfo As NovidadeVersaoValtevoUsuarioInfo)

        Dim msg As String = ""
        Try
            If (objNovidadeVersaoValtevoUsuarioInfo.UsrCad_nvau Is Nothing) Then msg += "UsrCad_nvau,"
            ' DataCad_nvau counts as unset when it equals the midnight value that CDate gives for
            ' this time-only text.
            If (objNovidadeVersaoValtevoUsuarioInfo.DataCad_nvau = CDate("#12:00:00 AM#")) Then msg += "DataCad_nvau,"

            If msg <> "" Then
                Throw New ExceptionValoresInvalidos("", msg)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After validation, positions on a row and copies the four Info values into it. If the key is
    ''' already in the loaded rows, that row is overwritten in memory and no second one is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objNovidadeVersaoValtevoUsuarioInfo As NovidadeVersaoValtevoUsuarioInfo)
        Try
            ValidaDados(objNovidadeVersaoValtevoUsuarioInfo)

            ' With no rows loaded there is nothing to search, so a new row is added directly.
            ' Otherwise FindByPrimaryKey moves the view, and EOF means no match was found.
            If (Me.RowCount <> 0) Then
                Me.FindByPrimaryKey(objNovidadeVersaoValtevoUsuarioInfo)
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' These assignments always target the current row, either the new one or the one
            ' FindByPrimaryKey found.
            NumTarefa_nvau = objNovidadeVersaoValtevoUsuarioInfo.NumTarefa_nvau
            UsrCad_nvau = objNovidadeVersaoValtevoUsuarioInfo.UsrCad_nvau
            DataCad_nvau = objNovidadeVersaoValtevoUsuarioInfo.DataCad_nvau
            SincronizadoSuporteNet_nvau = objNovidadeVersaoValtevoUsuarioInfo.SincronizadoSuporteNet_nvau

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so an Info without UsrCad_nvau or DataCad_nvau throws before the base
    ''' Insert runs.
    ''' </summary>
    Public Sub Insert(ByVal objNovidadeVersaoValtevoUsuarioInfo As NovidadeVersaoValtevoUsuarioInfo)
        Try
            ValidaDados(objNovidadeVersaoValtevoUsuarioInfo)
            MyBase.Insert(objNovidadeVersaoValtevoUsuarioInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same validation as Insert before passing the Info to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objNovidadeVersaoValtevoUsuarioInfo As NovidadeVersaoValtevoUsuarioInfo)
        Try
            ValidaDados(objNovidadeVersaoValtevoUsuarioInfo)
            MyBase.Alter(objNovidadeVersaoValtevoUsuarioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info that holds only the two key values and hands it to the Info overload. The
    ''' other fields stay at their defaults, which is enough because deletion is by key.
    ''' </summary>
    Public Overloads Sub Delete(ByVal NumTarefa_nvau as Integer, ByVal UsrCad_nvau as String)
        Try
            ValidaDELETE(NumTarefa_nvau, UsrCad_nvau)
            Dim _NovidadeVersaoValtevoUsuarioInfo As New NovidadeVersaoValtevoUsuarioInfo
            _NovidadeVersaoValtevoUsuarioInfo.NumTarefa_nvau = NumTarefa_nvau
            _NovidadeVersaoValtevoUsuarioInfo.UsrCad_nvau = UsrCad_nvau
			
            Delete(_NovidadeVersaoValtevoUsuarioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
   
    ''' <summary>
    ''' Deletes through the base entity, then removes the matching row from the loaded recordset so
    ''' the in-memory data agrees with the table.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objNovidadeVersaoValtevoUsuarioInfo As NovidadeVersaoValtevoUsuarioInfo)
        Dim _NovidadeVersaoValtevoUsuario As New NovidadeVersaoValtevoUsuario
        Try
            ValidaDELETE(objNovidadeVersaoValtevoUsuarioInfo.NumTarefa_nvau, objNovidadeVersaoValtevoUsuarioInfo.UsrCad_nvau)
             
            ' The base delete runs before the local lookup, so the table row is removed even when
            ' no loaded row matches.
            MyBase.Delete(objNovidadeVersaoValtevoUsuarioInfo)
			
            If (Me.RowCount <> 0) Then 'O Registro pode nao existir
                Me.ArmazenarPosicaoEFiltro()
                ' A new Info holding only the key values is used for the lookup, leaving the
                ' caller's object untouched.
                Dim _infoFind As New NovidadeVersaoValtevoUsuarioInfo
                _infoFind.NumTarefa_nvau = objNovidadeVersaoValtevoUsuarioInfo.NumTarefa_nvau
                _infoFind.UsrCad_nvau = objNovidadeVersaoValtevoUsuarioInfo.UsrCad_nvau
                Me.FindByPrimaryKey(_infoFind)
                If Not Me.DefaultView.EOF Then 'O Registro pode nao existir
                    ' Removes the found row from the view and accepts the change for that row
                    ' only, so it is not sent to the database a second time.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Restores the position and filter saved earlier, because FindByPrimaryKey moved
                ' the cursor.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

   
    ''' <summary>
    ''' Builds a new Info from the current row, ready for the Insert, Alter or Delete overloads that
    ''' take an Info.
    ''' </summary>
    Public Function GetInfoData() As NovidadeVersaoValtevoUsuarioInfo
        Dim info As NovidadeVersaoValtevoUsuarioInfo
        info = New NovidadeVersaoValtevoUsuarioInfo
        ' The fields are copied only when there is a current row, that is, when the view is at
        ' neither BOF nor EOF. Otherwise an Info with default values is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            info.NumTarefa_nvau = NumTarefa_nvau
            info.UsrCad_nvau = UsrCad_nvau
            info.DataCad_nvau = DataCad_nvau
            info.SincronizadoSuporteNet_nvau = SincronizadoSuporteNet_nvau

        End If
        Return info
    End Function


End Class
