' Maps the Alcada table onto a row-set entity built on SqlClientEntity. It loads rows with plain
' or key-filtered SQL, exposes each of the nine columns as a typed property and as a string
' property in which an empty string stands for NULL, and builds the insert, update and delete
' commands that the base class runs. Nested clause classes add WHERE filters, aggregates and join
' conditions to the entity's Query object, and cache one object per column until reset. The
' AlcadaInfo-based methods copy values between an info object and the current row, and check
' Login_alc for Nothing before add, insert and alter. The Parameters names, with the @ removed,
' equal the ColumnNames constants, which keeps the SQL text, the parameter lists and the field
' lookups aligned.
Imports System
Imports System.Data

Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' Cannot be instantiated directly. The code refers to a separate Alcada type for its key column
''' name and creates one in Delete, so the members here reach callers through a derived entity.
''' </summary>
Public MustInherit Class _Alcada
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is the table name used in every SQL statement built here, and it is the key
		' under which WHERE parameters are registered. Changing it retargets all queries, inserts,
		' updates and deletes at once.
		Me.QuerySource = "Alcada"		
	End Sub

	''' <summary>
	''' Adds a blank row through the base class. The AddNew(AlcadaInfo) overload below calls the
	''' base version directly, either for every add or only when no row with the same key is found.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()	
	End Sub
	''' <summary>
	''' Loads all of the records in the database
	''' </summary>
	Public Function LoadAll() As Boolean

		' No parameters are passed because the statement below has no placeholders.
		Dim paramList As ListDictionary = Nothing

		' The Boolean result is whatever LoadFromSql reports for the unfiltered SELECT over the
		' whole table.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)

	End Function
	''' <summary>
	''' Loads a record using an Primary Key
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal num_alc As Integer) As Boolean

		' The list pairs each Parameter object with the value it should carry. It is handed both
		' to the declaration builder and to LoadFromSql, so the two see the same entries.
		Dim paramList As ListDictionary = New ListDictionary()
		Dim sql As String = ""

		' Num_alc is the only key column, matching GetPrimaryKeyFields. A composite key would need
		' each extra key parameter added here as well, or the WHERE text would refer to values the
		' list does not supply.
		paramList.Add(_Alcada.Parameters.Num_alc, num_alc)

		' The text built from the parameter list goes before the SELECT, so whatever
		' CriaDeclaracaoParametros emits runs ahead of the query in the same batch.
		sql = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE "
		
        ' The key condition comes from the base class rather than being written here, which keeps
        ' this lookup and GetDeleteCommand on the same WHERE text.
        sql += MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql, paramList, CommandTypeEnum.adCmdText)

	End Function

    
    ''' <summary>
    ''' Cached on first use by ColumnNamesCOM, so every later call returns this same instance.
    ''' </summary>
    Private bi As AlcadaColumnNames
    ''' <summary>
    ''' AlcadaColumnNames is marked ComClass, while ColumnNames is ComVisible(False). This accessor
    ''' therefore gives COM callers the column names as read-only properties instead of constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As AlcadaColumnNames

        If (bi Is Nothing) Then

            bi = New AlcadaColumnNames()

        End If

        Return bi

    End Function

	#Region "Where Clause"
		''' <summary>
		''' Holds one WhereParameter per column. The first read of a column property goes through
		''' TearOff, which registers the filter with the Query, and the result is cached. For
		''' example, reading Where.Login_alc twice adds one condition, not two, until
		''' WhereClauseReset is called.
		''' </summary>
		<ComVisible(False)> Public Class WhereClause


			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
			''' <summary>
			''' Created on the first read and reused. Every property read through it still registers
			''' a new condition.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If
		
					return _tearOff
				End Get
			End Property

			#Region "TearOff's"
			''' <summary>
			''' Unlike the cached properties of WhereClause, each property read here builds a fresh
			''' equality WhereParameter and registers it. Reading TearOff.Tipo_alc twice therefore
			''' adds two Tipo_alc conditions to the same Query, which lets a caller filter one
			''' column more than once.
			''' </summary>
			<ComVisible(False)> Public Class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
		
			
				Public ReadOnly Property Empresa_alc() As WhereParameter
					Get
						' The operand starts as Equal. The parameter is registered with the
						' entity's Query under QuerySource before it is returned, so it takes part
						' in the next query without any further call.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_alc, Parameters.Empresa_alc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Login_alc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Login_alc, Parameters.Login_alc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Tipo_alc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_alc, Parameters.Tipo_alc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Valor_alc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_alc, Parameters.Valor_alc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrCad_alc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_alc, Parameters.UsrCad_alc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DtCad_alc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DtCad_alc, Parameters.DtCad_alc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TipoValor_alc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoValor_alc, Parameters.TipoValor_alc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Obra_alc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_alc, Parameters.Obra_alc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Num_alc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_alc, Parameters.Num_alc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


				Private _clause as WhereClause
			End Class
			#End Region	

			''' <summary>
			''' The first read registers a condition through TearOff, and later reads return the
			''' cached object. After WhereClauseReset the field is Nothing again, so the next read
			''' registers a new condition.
			''' </summary>
			Public ReadOnly Property Empresa_alc() As WhereParameter 
				Get
					If _Empresa_alc_W Is Nothing Then
						_Empresa_alc_W = TearOff.Empresa_alc
					End If
					Return _Empresa_alc_W
				End Get
			End Property

			Public ReadOnly Property Login_alc() As WhereParameter 
				Get
					If _Login_alc_W Is Nothing Then
						_Login_alc_W = TearOff.Login_alc
					End If
					Return _Login_alc_W
				End Get
			End Property

			Public ReadOnly Property Tipo_alc() As WhereParameter 
				Get
					If _Tipo_alc_W Is Nothing Then
						_Tipo_alc_W = TearOff.Tipo_alc
					End If
					Return _Tipo_alc_W
				End Get
			End Property

			Public ReadOnly Property Valor_alc() As WhereParameter 
				Get
					If _Valor_alc_W Is Nothing Then
						_Valor_alc_W = TearOff.Valor_alc
					End If
					Return _Valor_alc_W
				End Get
			End Property

			Public ReadOnly Property UsrCad_alc() As WhereParameter 
				Get
					If _UsrCad_alc_W Is Nothing Then
						_UsrCad_alc_W = TearOff.UsrCad_alc
					End If
					Return _UsrCad_alc_W
				End Get
			End Property

			Public ReadOnly Property DtCad_alc() As WhereParameter 
				Get
					If _DtCad_alc_W Is Nothing Then
						_DtCad_alc_W = TearOff.DtCad_alc
					End If
					Return _DtCad_alc_W
				End Get
			End Property

			Public ReadOnly Property TipoValor_alc() As WhereParameter 
				Get
					If _TipoValor_alc_W Is Nothing Then
						_TipoValor_alc_W = TearOff.TipoValor_alc
					End If
					Return _TipoValor_alc_W
				End Get
			End Property

			Public ReadOnly Property Obra_alc() As WhereParameter 
				Get
					If _Obra_alc_W Is Nothing Then
						_Obra_alc_W = TearOff.Obra_alc
					End If
					Return _Obra_alc_W
				End Get
			End Property

			Public ReadOnly Property Num_alc() As WhereParameter 
				Get
					If _Num_alc_W Is Nothing Then
						_Num_alc_W = TearOff.Num_alc
					End If
					Return _Num_alc_W
				End Get
			End Property

		
			''' <summary>
			''' Nothing means the column has not been requested since construction or since the last
			''' WhereClauseReset.
			''' </summary>
			Private _Empresa_alc_W As WhereParameter = Nothing
			Private _Login_alc_W As WhereParameter = Nothing
			Private _Tipo_alc_W As WhereParameter = Nothing
			Private _Valor_alc_W As WhereParameter = Nothing
			Private _UsrCad_alc_W As WhereParameter = Nothing
			Private _DtCad_alc_W As WhereParameter = Nothing
			Private _TipoValor_alc_W As WhereParameter = Nothing
			Private _Obra_alc_W As WhereParameter = Nothing
			Private _Num_alc_W As WhereParameter = Nothing

			''' <summary>
			''' Both halves are needed. If only the caches were cleared, the old conditions would
			''' stay in the Query. If only the Query were flushed, the cached properties would keep
			''' returning parameters the Query no longer holds, and new filters on those columns
			''' would never be registered.
			''' </summary>
			Public Sub WhereClauseReset()

			_Empresa_alc_W = Nothing
			_Login_alc_W = Nothing
			_Tipo_alc_W = Nothing
			_Valor_alc_W = Nothing
			_UsrCad_alc_W = Nothing
			_DtCad_alc_W = Nothing
			_TipoValor_alc_W = Nothing
			_Obra_alc_W = Nothing
			_Num_alc_W = Nothing
				Me._entity.Query.FlushWhereParameters()
	
			End Sub
		
			''' <summary>
			''' Every registration goes through this entity's Query and QuerySource, so a
			''' WhereClause only ever filters the entity that created it.
			''' </summary>
			Private _entity As BusinessEntity
			private _tearOff As TearOffWhereParameter
		End Class

	''' <summary>
	''' Created once per entity and bound to it, so the cached parameters persist across reads of
	''' Where until WhereClauseReset.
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
	''' Holds one AggregateParameter per column, cached after the first read in the same way as
	''' WhereClause. For example, Aggregate.Valor_alc read twice registers a single aggregate on
	''' Valor_alc.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
						
		''' <summary>
		''' Created on the first read and reused. Its properties register a new aggregate on every
		''' read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Each property read creates an AggregateParameter and adds it to the Query before
		''' returning it, so repeated reads add repeated aggregates on the same column.
		''' </summary>
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_alc() As AggregateParameter
				Get
					' Unlike the WHERE version, no operand or QuerySource is passed. The aggregate
					' is added to the Query's aggregate list only by column and parameter.
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_alc, Parameters.Empresa_alc)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Login_alc() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Login_alc, Parameters.Login_alc)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Tipo_alc() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_alc, Parameters.Tipo_alc)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Valor_alc() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Valor_alc, Parameters.Valor_alc)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property UsrCad_alc() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_alc, Parameters.UsrCad_alc)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property DtCad_alc() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DtCad_alc, Parameters.DtCad_alc)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property TipoValor_alc() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.TipoValor_alc, Parameters.TipoValor_alc)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Obra_alc() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Obra_alc, Parameters.Obra_alc)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Num_alc() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Num_alc, Parameters.Num_alc)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers an aggregate through TearOff. Later reads return the same
		''' object until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_alc() As AggregateParameter 
			Get
				If _Empresa_alc_W Is Nothing Then
					_Empresa_alc_W = TearOff.Empresa_alc
				End If
				Return _Empresa_alc_W
			End Get
		End Property

		Public ReadOnly Property Login_alc() As AggregateParameter 
			Get
				If _Login_alc_W Is Nothing Then
					_Login_alc_W = TearOff.Login_alc
				End If
				Return _Login_alc_W
			End Get
		End Property

		Public ReadOnly Property Tipo_alc() As AggregateParameter 
			Get
				If _Tipo_alc_W Is Nothing Then
					_Tipo_alc_W = TearOff.Tipo_alc
				End If
				Return _Tipo_alc_W
			End Get
		End Property

		Public ReadOnly Property Valor_alc() As AggregateParameter 
			Get
				If _Valor_alc_W Is Nothing Then
					_Valor_alc_W = TearOff.Valor_alc
				End If
				Return _Valor_alc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_alc() As AggregateParameter 
			Get
				If _UsrCad_alc_W Is Nothing Then
					_UsrCad_alc_W = TearOff.UsrCad_alc
				End If
				Return _UsrCad_alc_W
			End Get
		End Property

		Public ReadOnly Property DtCad_alc() As AggregateParameter 
			Get
				If _DtCad_alc_W Is Nothing Then
					_DtCad_alc_W = TearOff.DtCad_alc
				End If
				Return _DtCad_alc_W
			End Get
		End Property

		Public ReadOnly Property TipoValor_alc() As AggregateParameter 
			Get
				If _TipoValor_alc_W Is Nothing Then
					_TipoValor_alc_W = TearOff.TipoValor_alc
				End If
				Return _TipoValor_alc_W
			End Get
		End Property

		Public ReadOnly Property Obra_alc() As AggregateParameter 
			Get
				If _Obra_alc_W Is Nothing Then
					_Obra_alc_W = TearOff.Obra_alc
				End If
				Return _Obra_alc_W
			End Get
		End Property

		Public ReadOnly Property Num_alc() As AggregateParameter 
			Get
				If _Num_alc_W Is Nothing Then
					_Num_alc_W = TearOff.Num_alc
				End If
				Return _Num_alc_W
			End Get
		End Property

	
		''' <summary>
		''' Nothing marks a column with no aggregate requested since construction or since the last
		''' AggregateClauseReset.
		''' </summary>
		Private _Empresa_alc_W As AggregateParameter = Nothing
		Private _Login_alc_W As AggregateParameter = Nothing
		Private _Tipo_alc_W As AggregateParameter = Nothing
		Private _Valor_alc_W As AggregateParameter = Nothing
		Private _UsrCad_alc_W As AggregateParameter = Nothing
		Private _DtCad_alc_W As AggregateParameter = Nothing
		Private _TipoValor_alc_W As AggregateParameter = Nothing
		Private _Obra_alc_W As AggregateParameter = Nothing
		Private _Num_alc_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and the Query's aggregate list together. Otherwise the cached
		''' properties would hand out aggregates that are no longer registered, and reading one
		''' would not bring it back.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_alc_W = Nothing
		_Login_alc_W = Nothing
		_Tipo_alc_W = Nothing
		_Valor_alc_W = Nothing
		_UsrCad_alc_W = Nothing
		_DtCad_alc_W = Nothing
		_TipoValor_alc_W = Nothing
		_Obra_alc_W = Nothing
		_Num_alc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Lazily created per entity, like Where, so aggregate caches live as long as the entity.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property
	Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Each typed property reads and writes through the Field that GetField finds from the MyFields
	''' slot and the column name. The .NET type follows the SQL type in Parameters: SmallInt to
	''' Short, TinyInt to Byte, Int to Integer, Bit to Boolean, VarChar to String, DateTime to
	''' DateTime, and Double for Valor_alc. Changing a column type means changing both places.
	''' </summary>
	Public Overridable Property Empresa_alc As Short
		Get
			Return Me.GetShort(Me.GetField(fields.Empresa_alc, ColumnNames.Empresa_alc))
		End Get
		Set(ByVal Value As Short)
			Me.SetShort(Me.GetField(fields.Empresa_alc, ColumnNames.Empresa_alc), Value)
		End Set
	End Property

	Public Overridable Property Login_alc As String
		Get
			Return Me.GetString(Me.GetField(fields.Login_alc, ColumnNames.Login_alc))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.Login_alc, ColumnNames.Login_alc), Value)
		End Set
	End Property

	Public Overridable Property Tipo_alc As Byte
		Get
			Return Me.GetByte(Me.GetField(fields.Tipo_alc, ColumnNames.Tipo_alc))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(fields.Tipo_alc, ColumnNames.Tipo_alc), Value)
		End Set
	End Property

	Public Overridable Property Valor_alc As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.Valor_alc, ColumnNames.Valor_alc))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble(Me.GetField(fields.Valor_alc, ColumnNames.Valor_alc), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_alc As String
		Get
			Return Me.GetString(Me.GetField(fields.UsrCad_alc, ColumnNames.UsrCad_alc))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.UsrCad_alc, ColumnNames.UsrCad_alc), Value)
		End Set
	End Property

	Public Overridable Property DtCad_alc As DateTime
		Get
			Return Me.GetDateTime(Me.GetField(fields.DtCad_alc, ColumnNames.DtCad_alc))
		End Get
		Set(ByVal Value As DateTime)
			Me.SetDateTime(Me.GetField(fields.DtCad_alc, ColumnNames.DtCad_alc), Value)
		End Set
	End Property

	Public Overridable Property TipoValor_alc As Boolean
		Get
			Return Me.GetBoolean(Me.GetField(fields.TipoValor_alc, ColumnNames.TipoValor_alc))
		End Get
		Set(ByVal Value As Boolean)
			Me.SetBoolean(Me.GetField(fields.TipoValor_alc, ColumnNames.TipoValor_alc), Value)
		End Set
	End Property

	Public Overridable Property Obra_alc As String
		Get
			Return Me.GetString(Me.GetField(fields.Obra_alc, ColumnNames.Obra_alc))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.Obra_alc, ColumnNames.Obra_alc), Value)
		End Set
	End Property

	Public Overridable Property Num_alc As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.Num_alc, ColumnNames.Num_alc))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(Me.GetField(fields.Num_alc, ColumnNames.Num_alc), Value)
		End Set
	End Property

	''' <summary>
	''' String form of the column. The getter returns String.Empty for NULL. In the setter, VB
	''' string equality treats Nothing as equal to String.Empty, so both "" and Nothing set the
	''' column to NULL. Any other text goes through SetShortAsString, and the result is assigned to
	''' the typed Empresa_alc property.
	''' </summary>
	Public Overridable Property s_Empresa_alc As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_alc) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.Empresa_alc, ColumnNames.Empresa_alc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_alc)					
			Else
				Me.Empresa_alc = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Because an empty string maps to NULL, this property cannot store an empty Login_alc.
	''' Assigning "" stores NULL, and reading it back returns "" again.
	''' </summary>
	Public Overridable Property s_Login_alc As String
		Get
			If Me.IsColumnNull(ColumnNames.Login_alc) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Login_alc, ColumnNames.Login_alc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Login_alc)					
			Else
				Me.Login_alc = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_alc As String
		Get
			If Me.IsColumnNull(ColumnNames.Tipo_alc) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.Tipo_alc, ColumnNames.Tipo_alc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Tipo_alc)					
			Else
				Me.Tipo_alc = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For example, assigning "" to s_Valor_alc makes IsColumnNull(Valor_alc) true, and AddNew and
	''' GetInfoData then treat the column as NULL rather than as a number.
	''' </summary>
	Public Overridable Property s_Valor_alc As String
		Get
			If Me.IsColumnNull(ColumnNames.Valor_alc) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.Valor_alc, ColumnNames.Valor_alc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Valor_alc)					
			Else
				Me.Valor_alc = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_alc As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_alc) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.UsrCad_alc, ColumnNames.UsrCad_alc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrCad_alc)					
			Else
				Me.UsrCad_alc = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' A NULL date reads back as String.Empty. Any non-empty text goes through SetDateTimeAsString
	''' before it is stored.
	''' </summary>
	Public Overridable Property s_DtCad_alc As String
		Get
			If Me.IsColumnNull(ColumnNames.DtCad_alc) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DtCad_alc, ColumnNames.DtCad_alc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DtCad_alc)					
			Else
				Me.DtCad_alc = Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoValor_alc As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoValor_alc) Then
				Return String.Empty
			Else
				Return Me.GetBooleanAsString(Me.GetField(fields.TipoValor_alc, ColumnNames.TipoValor_alc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.TipoValor_alc)					
			Else
				Me.TipoValor_alc = Me.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_alc As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_alc) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Obra_alc, ColumnNames.Obra_alc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Obra_alc)					
			Else
				Me.Obra_alc = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The key can also be set to NULL through this property. Setting it to "" clears Num_alc
	''' rather than assigning a numeric value.
	''' </summary>
	Public Overridable Property s_Num_alc As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_alc) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.Num_alc, ColumnNames.Num_alc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Num_alc)					
			Else
				Me.Num_alc = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Builds an INSERT for every column except Num_alc, followed by a SELECT that returns the new
	''' identity through Num_alc as an output parameter. With the nine parameters from
	''' CreateParameters, the column list holds eight bracketed names and the values list holds
	''' eight "?" markers. The final "?" binds to Num_alc.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command()
		Dim sb As StringBuilder = New StringBuilder()
		Dim vl As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Fills the parameters in the fixed CreateParameters order. The "?" markers are
		' positional, so that order decides which value lands in which column.
		CreateParameters(cmd)

		Dim param As Parameter
		For Each param In cmd.Parameters

			' Compared by name because every read of Parameters.Num_alc calls CriaADODBAParameter
			' again, so the objects in the collection are not the ones that property returns.
			If param.Name <> _Alcada.Parameters.Num_alc.Name Then
				' Removing "@" turns "@Login_alc" into the column name "[Login_alc]". The trailing
				' comma is cut off by the ToString(0, Length - 1) calls below.
				sb.Append( "[" + param.Name.Replace("@","") + "]," )
				vl.Append("?,")				
			End If

		Next

		Dim p As Parameter = New Parameter()
		
		' Num_alc stays in the collection as the last parameter. Marking it as output lets the
		' final "?" in the SELECT receive SCOPE_IDENTITY(), the identity value the INSERT just
		' generated in this scope.
		cmd.Parameters(_Alcada.Parameters.Num_alc.Name).Direction = ParameterDirectionEnum.adParamOutput

		' The result has the form INSERT INTO [Alcada] (cols) VALUES (?,...) SELECT ? =
		' SCOPE_IDENTITY(). The eight input markers come first and the output marker comes last,
		' matching Num_alc's last place in CreateParameters.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
					new Object() { Me.QuerySource, _
								sb.ToString(0, sb.Length - 1), _
								vl.ToString(0, vl.Length - 1), _
								"?" } )
																						
		Return cmd
		
	End Function

	''' <summary>
	''' Uses all nine parameters. The SQL text comes from the base GetSQLUpdate, which is given the
	''' filled collection so it can build the statement from those parameters.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
				
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function
	''' <summary>
	''' Only Num_alc is attached. The statement uses the same declaration prefix and base key
	''' condition as LoadByPrimaryKey, so the delete targets the row that lookup would load.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim strSQL As StringBuilder = New StringBuilder()
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append( _Alcada.Parameters.Num_alc )

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' complete sql statement
		cmd.CommandText += ( "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey() )

		Return cmd

	End Function

	
	''' <summary>
	''' The order is fixed and shared by the insert and update commands. Num_alc must stay last,
	''' because GetInsertCommand relies on its output marker being the final "?". Inserting a new
	''' column after it would shift the positional bindings.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)
		
		cmd.Parameters.Append( _Alcada.Parameters.Empresa_alc )
		cmd.Parameters.Append( _Alcada.Parameters.Login_alc )
		cmd.Parameters.Append( _Alcada.Parameters.Tipo_alc )
		cmd.Parameters.Append( _Alcada.Parameters.Valor_alc )
		cmd.Parameters.Append( _Alcada.Parameters.UsrCad_alc )
		cmd.Parameters.Append( _Alcada.Parameters.DtCad_alc )
		cmd.Parameters.Append( _Alcada.Parameters.TipoValor_alc )
		cmd.Parameters.Append( _Alcada.Parameters.Obra_alc )
		cmd.Parameters.Append( _Alcada.Parameters.Num_alc )

	
	End Sub

	''' <summary>
	''' Num_alc is the only key column. LoadByPrimaryKey and Delete(Integer) also supply only that
	''' value, so adding key columns here would need those methods changed too.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	
		Dim _PrimaryKeys As String() = { _
			Alcada.ColumnNames.Num_alc}

		Return _PrimaryKeys

	End Function
	''' <summary>
	''' Returned as a literal that must keep matching ColumnNames.Num_alc and the column excluded
	''' from the INSERT list.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String

		Return "Num_alc"
	
	End Function

	''' <summary>
	''' Moves to a zero-based row by rewinding and stepping forward, so each call costs Index moves.
	''' Zero and negative values land on the first row. An index at or past RowCount makes
	''' RowCount - 1 moves and ends on the last row. For example, with 3 rows Item(2) makes two
	''' moves and lands on the third row, while Item(5) makes two and also lands on the third row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		If Index >=  RowCount() Then

			Rewind()

			Dim i As Integer = 0
			while (i < RowCount() - 1)
				MoveNext()
				i = i + 1
			End While

			Return

		End If

		If Index <= 0 Then

			' asking for less than 0 so just rewind, set selection and return

			Rewind()

			Return

		End If


		' Else get the requested record - first rewind
		' then successively move next index number of times

		Rewind()
		Dim j As Integer = 0
		While (j < Index)
			MoveNext()
			j = j + 1
		End While

	End Sub
#Region "Parameters"
		''' <summary>
		''' Each property calls CriaADODBAParameter on every read rather than returning a stored
		''' object. The "@" prefix on each name is what GetInsertCommand and AddJoinCondition strip
		''' to get the column name.
		''' </summary>
		<ComVisible(False)> Public Class Parameters
		
 			Public Shared ReadOnly Property Empresa_alc As UAUADODB.Parameter
				Get 
					Return UAUADODBUtil.CriaADODBAParameter("@Empresa_alc",SqlDbType.SmallInt,0)
				End Get
			End Property
	
 			Public Shared ReadOnly Property Login_alc As UAUADODB.Parameter
				Get 
					Return UAUADODBUtil.CriaADODBAParameter("@Login_alc",SqlDbType.VarChar,8)
				End Get
			End Property
	
 			Public Shared ReadOnly Property Tipo_alc As UAUADODB.Parameter
				Get 
					Return UAUADODBUtil.CriaADODBAParameter("@Tipo_alc",SqlDbType.TinyInt,0)
				End Get
			End Property
	
 			Public Shared ReadOnly Property Valor_alc As UAUADODB.Parameter
				Get 
					' Only this parameter is built from a DataTypeEnum value with a fourth
					' argument. All the others pass a SqlDbType and three arguments.
					Return UAUADODBUtil.CriaADODBAParameter("@Valor_alc",DataTypeEnum.adDouble,18,6S)
				End Get
			End Property
	
 			Public Shared ReadOnly Property UsrCad_alc As UAUADODB.Parameter
				Get 
					Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_alc",SqlDbType.VarChar,8)
				End Get
			End Property
	
 			Public Shared ReadOnly Property DtCad_alc As UAUADODB.Parameter
				Get 
					Return UAUADODBUtil.CriaADODBAParameter("@DtCad_alc",SqlDbType.DateTime,0)
				End Get
			End Property
	
 			Public Shared ReadOnly Property TipoValor_alc As UAUADODB.Parameter
				Get 
					Return UAUADODBUtil.CriaADODBAParameter("@TipoValor_alc",SqlDbType.Bit,0)
				End Get
			End Property
	
 			Public Shared ReadOnly Property Obra_alc As UAUADODB.Parameter
				Get 
					Return UAUADODBUtil.CriaADODBAParameter("@Obra_alc",SqlDbType.VarChar,5)
				End Get
			End Property
	
 			Public Shared ReadOnly Property Num_alc As UAUADODB.Parameter
				Get 
					Return UAUADODBUtil.CriaADODBAParameter("@Num_alc",SqlDbType.Int,0)
				End Get
			End Property
	
		End Class
#End Region	

#Region "ColumnNames (Alias)"
		''' <summary>
		''' Values equal the ColumnNames constants, exposed as instance properties so COM clients
		''' reaching it through ColumnNamesCOM can read them.
		''' </summary>
		<ComClass()> Public Class AlcadaColumnNames
		
			Public ReadOnly Property Empresa_alc() As String
				Get
					Return "Empresa_alc"
				End Get
			End Property
			
			Public ReadOnly Property Login_alc() As String
				Get
					Return "Login_alc"
				End Get
			End Property
			
			Public ReadOnly Property Tipo_alc() As String
				Get
					Return "Tipo_alc"
				End Get
			End Property
			
			Public ReadOnly Property Valor_alc() As String
				Get
					Return "Valor_alc"
				End Get
			End Property
			
			Public ReadOnly Property UsrCad_alc() As String
				Get
					Return "UsrCad_alc"
				End Get
			End Property
			
			Public ReadOnly Property DtCad_alc() As String
				Get
					Return "DtCad_alc"
				End Get
			End Property
			
			Public ReadOnly Property TipoValor_alc() As String
				Get
					Return "TipoValor_alc"
				End Get
			End Property
			
			Public ReadOnly Property Obra_alc() As String
				Get
					Return "Obra_alc"
				End Get
			End Property
			
			Public ReadOnly Property Num_alc() As String
				Get
					Return "Num_alc"
				End Get
			End Property
			
	
		End Class

#End Region	

#Region "Columns Names"
		''' <summary>
		''' These constants serve as the keys for GetField, IsColumnNull and SetColumnNull, and as
		''' the column names for the where, aggregate and join parameters. Each must equal both the
		''' database column and the matching Parameters name without the "@".
		''' </summary>
		<ComVisible(False)> Public Class ColumnNames
		
			Public Const Empresa_alc As String = "Empresa_alc"
			Public Const Login_alc As String = "Login_alc"
			Public Const Tipo_alc As String = "Tipo_alc"
			Public Const Valor_alc As String = "Valor_alc"
			Public Const UsrCad_alc As String = "UsrCad_alc"
			Public Const DtCad_alc As String = "DtCad_alc"
			Public Const TipoValor_alc As String = "TipoValor_alc"
			Public Const Obra_alc As String = "Obra_alc"
			Public Const Num_alc As String = "Num_alc"

		End Class
#End Region	

#Region "Where Clauses"


#End Region
	
#Region "Fields Struct"
	''' <summary>
	''' One MyFields per entity instance, passed to GetField along with the column name by every
	''' typed property.
	''' </summary>
	Private fields As MyFields = New MyFields()   
	''' <summary>
	''' Holds one Field slot per column. The shown code only passes these slots to GetField and
	''' leaves their contents to it.
	''' </summary>
	Private Class MyFields

		Public Property Empresa_alc As Field

		Public Property Login_alc As Field

		Public Property Tipo_alc As Field

		Public Property Valor_alc As Field

		Public Property UsrCad_alc As Field

		Public Property DtCad_alc As Field

		Public Property TipoValor_alc As Field

		Public Property Obra_alc As Field

		Public Property Num_alc As Field

	End Class
#End Region	

	''' <summary>
	''' The proxy is registered with Query.SetJoins only on this first read, so the Query carries no
	''' join list until Joins is accessed.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Delegates to ValidaDadosNotNull. The catch uses a bare Throw, which rethrows the same
    ''' exception with its stack trace, so callers see the original ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAlcadaInfo As AlcadaInfo)
        Try
            ValidaDadosNotNull(objAlcadaInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal num_alc As Integer)

    End Sub

    ''' <summary>
    ''' Collects the names of required values that are Nothing into a comma-terminated list. For
    ''' example, a Nothing Login_alc gives "Login_alc," as the second argument of
    ''' ExceptionValoresInvalidos. Only Is Nothing is tested, so an empty Login_alc passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objAlcadaInfo As AlcadaInfo)
        Dim Nulos As String = ""
        Try

            If objAlcadaInfo.Login_alc Is Nothing Then
                Nulos = Nulos & "Login_alc" & ","
            End If

            If Nulos <> "" Then
                Throw New ExceptionValoresInvalidos("", Nulos)

            End If

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Validates the info, then picks the target row. With rows loaded, FindByPrimaryKey positions
    ''' on the row matching the info's key, and a new row is added only when the view ends at EOF. A
    ''' match is overwritten in place. With no rows loaded, a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAlcadaInfo As AlcadaInfo)
        Try
            'Valida combinacoes
            ValidaDados(objAlcadaInfo)

            If (Not (MyBase.RowCount = 0)) Then

                'Adicionado esse if
                'Caso nao tenha sido encontrada alcada de um determinado tipo, e dela já existe outra com o mesmo login
                MyBase.FindByPrimaryKey(objAlcadaInfo)

                If (DefaultView.EOF) Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If


            ' Empresa_alc, Login_alc and Tipo_alc are copied unconditionally. The next five
            ' columns copy the info's NULL state: a NULL on the info becomes SetColumnNull here.
            ' Num_alc is not copied, so an overwritten row keeps its own key.
            Empresa_alc = objAlcadaInfo.Empresa_alc
            Login_alc = objAlcadaInfo.Login_alc
            Tipo_alc = objAlcadaInfo.Tipo_alc
            If (objAlcadaInfo.IsColumnNull(objAlcadaInfo.ColumnNames.Valor_alc)) Then
                SetColumnNull(objAlcadaInfo.ColumnNames.Valor_alc)
            Else
                Valor_alc = objAlcadaInfo.Valor_alc
            End If
            If (objAlcadaInfo.IsColumnNull(objAlcadaInfo.ColumnNames.UsrCad_alc)) Then
                SetColumnNull(objAlcadaInfo.ColumnNames.UsrCad_alc)
            Else
                UsrCad_alc = objAlcadaInfo.UsrCad_alc
            End If
            If (objAlcadaInfo.IsColumnNull(objAlcadaInfo.ColumnNames.DtCad_alc)) Then
                SetColumnNull(objAlcadaInfo.ColumnNames.DtCad_alc)
            Else
                DtCad_alc = objAlcadaInfo.DtCad_alc
            End If
            If (objAlcadaInfo.IsColumnNull(objAlcadaInfo.ColumnNames.TipoValor_alc)) Then
                SetColumnNull(objAlcadaInfo.ColumnNames.TipoValor_alc)
            Else
                TipoValor_alc = objAlcadaInfo.TipoValor_alc
            End If
            If (objAlcadaInfo.IsColumnNull(objAlcadaInfo.ColumnNames.Obra_alc)) Then
                SetColumnNull(objAlcadaInfo.ColumnNames.Obra_alc)
            Else
                Obra_alc = objAlcadaInfo.Obra_alc
            End If
        Catch ex As Exception

            Throw

        End Try
    End Sub
    ''' <summary>
    ''' Runs the same validation as AddNew before the base insert. It returns the info's Num_alc as
    ''' it stands once MyBase.Insert has finished.
    ''' </summary>
    Public Function Insert(ByVal objAlcadaInfo As AlcadaInfo) As Integer
        Try
            'Valida combinacoes
            ValidaDados(objAlcadaInfo)

            MyBase.Insert(objAlcadaInfo)
            Return (objAlcadaInfo.Num_alc)
        Catch ex As Exception

            Throw

        End Try
    End Function
    ''' <summary>
    ''' Applies the validation, then the base update. A Nothing Login_alc stops the call before
    ''' anything reaches the database.
    ''' </summary>
    Public Sub Alter(ByVal objAlcadaInfo As AlcadaInfo)
        Try
            'Valida combinacoes
            ValidaDados(objAlcadaInfo)

            MyBase.Alter(objAlcadaInfo)
        Catch ex As Exception

            Throw

        End Try
    End Sub
    ''' <summary>
    ''' Builds an info that carries only the key and hands it to the other Delete overload. Because
    ''' ValidaDados is not called on this path, missing non-key values do not block a delete.
    ''' </summary>
    Public Sub Delete(ByVal num_alc As Integer)
        Try
            ValidaDELETE(num_alc)
            Dim objAlcadaInfo As New AlcadaInfo
            objAlcadaInfo.Num_alc = num_alc
            Delete(objAlcadaInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub


	''' <summary>
	''' Deletes through the base class, then also removes the row from the loaded set so the
	''' in-memory rows stay in step with the database. The position and filter are saved before the
	''' lookup and restored after it, because FindByPrimaryKey moves the view's cursor.
	''' </summary>
	Public Sub Delete(ByVal objAlcadaInfo As AlcadaInfo)
		Dim objAlcada As New Alcada
		
		Try

			ValidaDELETE(objAlcadaInfo.Num_alc)
            
			MyBase.Delete(objAlcadaInfo)

			If (Not (MyBase.RowCount = 0)) Then

				Me.ArmazenarPosicaoEFiltro()

				' A fresh info holding only Num_alc is used, so the lookup depends on the key
				' alone and not on other values the caller's info may carry.
				Dim objKeysInfo As AlcadaInfo = New AlcadaInfo()

				objKeysInfo.Num_alc = objAlcadaInfo.Num_alc
				MyBase.FindByPrimaryKey(objKeysInfo)

				' At EOF no loaded row matches the key, so only the database delete takes place
				' and the loaded set is left untouched.
				If Not DefaultView.EOF Then
					DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception

			Throw

		End Try

	End Sub


	Public Function GetInfoData() As AlcadaInfo

		Dim objAlcadaInfo As AlcadaInfo = New AlcadaInfo()

		' The test is true only when the view is on a row, neither EOF nor BOF, which also
		' excludes an empty result. Otherwise an info with nothing set is returned. Null columns are left unset
		' on the info, so the info's own null state matches the row.
		If (Not (DefaultView.EOF OrElse DefaultView.BOF())) Then

			' Empresa_alc, Login_alc, Tipo_alc and Num_alc are read through the typed getters
			' without a null check, unlike the five guarded columns below.
			objAlcadaInfo.Empresa_alc = Empresa_alc
			objAlcadaInfo.Login_alc = Login_alc
			objAlcadaInfo.Tipo_alc = Tipo_alc
			If Not IsColumnNull(ColumnNames.Valor_alc) Then
        		objAlcadaInfo.Valor_alc = Valor_alc
			End If
			If Not IsColumnNull(ColumnNames.UsrCad_alc) Then
        		objAlcadaInfo.UsrCad_alc = UsrCad_alc
			End If
			If Not IsColumnNull(ColumnNames.DtCad_alc) Then
        		objAlcadaInfo.DtCad_alc = DtCad_alc
			End If
			If Not IsColumnNull(ColumnNames.TipoValor_alc) Then
        		objAlcadaInfo.TipoValor_alc = TipoValor_alc
			End If
			If Not IsColumnNull(ColumnNames.Obra_alc) Then
        		objAlcadaInfo.Obra_alc = Obra_alc
			End If
			objAlcadaInfo.Num_alc = Num_alc
		End If
		
		Return objAlcadaInfo
		
	End Function
	
	''' <summary>
	''' Wraps one JoinParameter and exposes its conditions per column, caching each one after its
	''' first read. AddJoinCondition covers conditions on another joined table's columns, and the
	''' result-column methods choose which joined columns are returned.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause
			
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	
		''' <summary>
		''' Built once per JoinClause around the same JoinParameter, so conditions it adds land in
		''' the list this clause reads.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(Me._joinparameter)
					End If
		
					return _tearOff
				End Get
		End Property
			
		''' <summary>
		''' Forwards to the JoinParameter, which keeps the result column list. JoinClause itself
		''' stores nothing.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears the condition list and the cached properties together. Otherwise a cached
		''' property would keep returning a condition that is no longer in the list. Being
		''' Protected, it is reachable only from derived classes.
		''' </summary>
		Protected Sub ClearJoinConditions()			
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_alc_J = Nothing
			Me._Login_alc_J = Nothing
			Me._Tipo_alc_J = Nothing
			Me._Valor_alc_J = Nothing
			Me._UsrCad_alc_J = Nothing
			Me._DtCad_alc_J = Nothing
			Me._TipoValor_alc_J = Nothing
			Me._Obra_alc_J = Nothing
			Me._Num_alc_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
			Dim ColumnName as String
			if FromJoinClause is nothing then
				ColumnName = ColumnParameter.Name.Replace("@","")			
			else
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			end if
			
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				return Me._joinparameter.JoinConditions.Item(ColumnName)
			End If
			
			' Unlike the TearOff conditions, which pass "Alcada" as the last argument, this one
			' passes Nothing there.
			Dim JoinCondition As New JoinCondition (ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(JoinCondition)
			
			return JoinCondition
		End Function
		
		''' <summary>
		''' Caches the condition on first read. The TearOff getter also finds an existing one by
		''' key, so even a fresh JoinClause over the same JoinParameter does not add a duplicate.
		''' </summary>
		Public ReadOnly Property Empresa_alc() As JoinCondition 
			Get
				If _Empresa_alc_J is Nothing Then
					_Empresa_alc_J = TearOff.Empresa_alc
				End If				
				Return _Empresa_alc_J
			End Get			
		End Property
		
		Public ReadOnly Property Login_alc() As JoinCondition 
			Get
				If _Login_alc_J is Nothing Then
					_Login_alc_J = TearOff.Login_alc
				End If				
				Return _Login_alc_J
			End Get			
		End Property
		
		Public ReadOnly Property Tipo_alc() As JoinCondition 
			Get
				If _Tipo_alc_J is Nothing Then
					_Tipo_alc_J = TearOff.Tipo_alc
				End If				
				Return _Tipo_alc_J
			End Get			
		End Property
		
		Public ReadOnly Property Valor_alc() As JoinCondition 
			Get
				If _Valor_alc_J is Nothing Then
					_Valor_alc_J = TearOff.Valor_alc
				End If				
				Return _Valor_alc_J
			End Get			
		End Property
		
		Public ReadOnly Property UsrCad_alc() As JoinCondition 
			Get
				If _UsrCad_alc_J is Nothing Then
					_UsrCad_alc_J = TearOff.UsrCad_alc
				End If				
				Return _UsrCad_alc_J
			End Get			
		End Property
		
		Public ReadOnly Property DtCad_alc() As JoinCondition 
			Get
				If _DtCad_alc_J is Nothing Then
					_DtCad_alc_J = TearOff.DtCad_alc
				End If				
				Return _DtCad_alc_J
			End Get			
		End Property
		
		Public ReadOnly Property TipoValor_alc() As JoinCondition 
			Get
				If _TipoValor_alc_J is Nothing Then
					_TipoValor_alc_J = TearOff.TipoValor_alc
				End If				
				Return _TipoValor_alc_J
			End Get			
		End Property
		
		Public ReadOnly Property Obra_alc() As JoinCondition 
			Get
				If _Obra_alc_J is Nothing Then
					_Obra_alc_J = TearOff.Obra_alc
				End If				
				Return _Obra_alc_J
			End Get			
		End Property
		
		Public ReadOnly Property Num_alc() As JoinCondition 
			Get
				If _Num_alc_J is Nothing Then
					_Num_alc_J = TearOff.Num_alc
				End If				
				Return _Num_alc_J
			End Get			
		End Property
		
		
		Private _Empresa_alc_J As JoinCondition = nothing 
		Private _Login_alc_J As JoinCondition = nothing 
		Private _Tipo_alc_J As JoinCondition = nothing 
		Private _Valor_alc_J As JoinCondition = nothing 
		Private _UsrCad_alc_J As JoinCondition = nothing 
		Private _DtCad_alc_J As JoinCondition = nothing 
		Private _TipoValor_alc_J As JoinCondition = nothing 
		Private _Obra_alc_J As JoinCondition = nothing 
		Private _Num_alc_J As JoinCondition = nothing 
		Private _joinparameter As JoinParameter
		private _tearOff As TearOffJoinParameter
		
		''' <summary>
		''' Each getter first looks up the column's bare name in JoinConditions and returns the
		''' stored condition if it is there. Only otherwise does it create an equality condition
		''' tagged "Alcada" and add it. Since AddJoinCondition without a source clause uses the same
		''' bare name, both routes share one entry per column.
		''' </summary>
		<ComVisible(False)>Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub			
		
			Public ReadOnly Property Empresa_alc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(_Alcada.ColumnNames.Empresa_alc) Then
						Return Me._clause.JoinConditions.Item(_Alcada.ColumnNames.Empresa_alc)
					End If
					
					Dim JoinCondition As New JoinCondition (_Alcada.ColumnNames.Empresa_alc, Parameters.Empresa_alc, "", WhereParameter.Operand.Equal, False, Nothing, "Alcada")
					Me._clause.AddJoinCondition(JoinCondition)
					Return JoinCondition
				End Get
			End Property


			Public ReadOnly Property Login_alc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(_Alcada.ColumnNames.Login_alc) Then
						Return Me._clause.JoinConditions.Item(_Alcada.ColumnNames.Login_alc)
					End If
					
					Dim JoinCondition As New JoinCondition (_Alcada.ColumnNames.Login_alc, Parameters.Login_alc, "", WhereParameter.Operand.Equal, False, Nothing, "Alcada")
					Me._clause.AddJoinCondition(JoinCondition)
					Return JoinCondition
				End Get
			End Property


			Public ReadOnly Property Tipo_alc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(_Alcada.ColumnNames.Tipo_alc) Then
						Return Me._clause.JoinConditions.Item(_Alcada.ColumnNames.Tipo_alc)
					End If
					
					Dim JoinCondition As New JoinCondition (_Alcada.ColumnNames.Tipo_alc, Parameters.Tipo_alc, "", WhereParameter.Operand.Equal, False, Nothing, "Alcada")
					Me._clause.AddJoinCondition(JoinCondition)
					Return JoinCondition
				End Get
			End Property


			Public ReadOnly Property Valor_alc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(_Alcada.ColumnNames.Valor_alc) Then
						Return Me._clause.JoinConditions.Item(_Alcada.ColumnNames.Valor_alc)
					End If
					
					Dim JoinCondition As New JoinCondition (_Alcada.ColumnNames.Valor_alc, Parameters.Valor_alc, "", WhereParameter.Operand.Equal, False, Nothing, "Alcada")
					Me._clause.AddJoinCondition(JoinCondition)
					Return JoinCondition
				End Get
			End Property


			Public ReadOnly Property UsrCad_alc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(_Alcada.ColumnNames.UsrCad_alc) Then
						Return Me._clause.JoinConditions.Item(_Alcada.ColumnNames.UsrCad_alc)
					End If
					
					Dim JoinCondition As New JoinCondition (_Alcada.ColumnNames.UsrCad_alc, Parameters.UsrCad_alc, "", WhereParameter.Operand.Equal, False, Nothing, "Alcada")
					Me._clause.AddJoinCondition(JoinCondition)
					Return JoinCondition
				End Get
			End Property


			Public ReadOnly Property DtCad_alc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(_Alcada.ColumnNames.DtCad_alc) Then
						Return Me._clause.JoinConditions.Item(_Alcada.ColumnNames.DtCad_alc)
					End If
					
					Dim JoinCondition As New JoinCondition (_Alcada.ColumnNames.DtCad_alc, Parameters.DtCad_alc, "", WhereParameter.Operand.Equal, False, Nothing, "Alcada")
					Me._clause.AddJoinCondition(JoinCondition)
					Return JoinCondition
				End Get
			End Property


			Public ReadOnly Property TipoValor_alc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(_Alcada.ColumnNames.TipoValor_alc) Then
						Return Me._clause.JoinConditions.Item(_Alcada.ColumnNames.TipoValor_alc)
					End If
					
					Dim JoinCondition As New JoinCondition (_Alcada.ColumnNames.TipoValor_alc, Parameters.TipoValor_alc, "", WhereParameter.Operand.Equal, False, Nothing, "Alcada")
					Me._clause.AddJoinCondition(JoinCondition)
					Return JoinCondition
				End Get
			End Property


			Public ReadOnly Property Obra_alc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(_Alcada.ColumnNames.Obra_alc) Then
						Return Me._clause.JoinConditions.Item(_Alcada.ColumnNames.Obra_alc)
					End If
					
					Dim JoinCondition As New JoinCondition (_Alcada.ColumnNames.Obra_alc, Parameters.Obra_alc, "", WhereParameter.Operand.Equal, False, Nothing, "Alcada")
					Me._clause.AddJoinCondition(JoinCondition)
					Return JoinCondition
				End Get
			End Property


			Public ReadOnly Property Num_alc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(_Alcada.ColumnNames.Num_alc) Then
						Return Me._clause.JoinConditions.Item(_Alcada.ColumnNames.Num_alc)
					End If
					
					Dim JoinCondition As New JoinCondition (_Alcada.ColumnNames.Num_alc, Parameters.Num_alc, "", WhereParameter.Operand.Equal, False, Nothing, "Alcada")
					Me._clause.AddJoinCondition(JoinCondition)
					Return JoinCondition
				End Get
			End Property

			
			Private _clause as JoinParameter
			
		End Class
		
	End Class
	
	''' <summary>
	''' Lists the joins and gives typed access to them by alias. The instance is created and
	''' registered by the entity's Joins property.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter
		
		Public Sub New()
			MyBase.New()
		End Sub
		
		''' <summary>
		''' Shadows the base indexer. Each call wraps the stored JoinParameter in a new JoinClause,
		''' or returns Nothing for an unknown alias. Per-clause caches therefore do not survive
		''' between lookups, but the conditions themselves live in the shared JoinParameter.
		''' </summary>
		Public Default Shadows ReadOnly Property Item(ByVal JoinedAlias As String) as JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    return New JoinClause( MyBase.Item(JoinedAlias) )
                else
                    return nothing
                End If
                
            End Get
		End Property
			
	End Class
	

End Class
