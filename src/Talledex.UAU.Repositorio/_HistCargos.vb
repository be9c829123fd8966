' Maps the HistCargos table onto an ADO-backed entity with six columns, three of which
' (NumCapRH_HCar, CodCargo_HCar, DataInicio_HCar) form the composite key. Typed and string-typed
' properties read and write the current row through the base class. The nested Where, Aggregate
' and Join builders register parameters on the base Query object and cache one per column until
' reset. Insert, update and delete commands are built from the Parameters factory in a fixed
' column order, and key-based loads and deletes append the base class's primary-key WHERE text.
' The HistCargosInfo methods validate required fields first, then stage a row in the loaded
' recordset, pass the object to the base Insert, Alter or Delete, or copy the current row back
' out.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL

''' <summary>
''' Must be inherited. The constructor sets QuerySource, which the load methods, the insert and
''' delete commands and the Where parameters read for the table name.
''' </summary>
Public MustInherit Class _HistCargos
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Public Sub New() 

		Me.QuerySource = "HistCargos"
	End Sub

	''' <summary>
	''' Only delegates to the base. The HistCargosInfo overload below calls MyBase.AddNew directly,
	''' so it never passes through this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew
		
	End Sub

    ''' <summary>
    ''' Passes Nothing as the parameter dictionary because the text has no placeholders. The table
    ''' name is concatenated without brackets, unlike the bracketed form used by the key load and
    ''' the commands.
    ''' </summary>
    Public Overloads Function LoadAll() As Boolean

        Dim sqlParameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, sqlParameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row matching the three-part key. The dictionary maps each Parameter object to its
    ''' value, and the declaration text that CriaDeclaracaoParametros builds from it is placed ahead
    ''' of the SELECT.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey(ByVal CodCargo_HCar As String, ByVal DataInicio_HCar As DateTime, ByVal NumCapRH_HCar As Int32) As Boolean

		Dim sqlParameters As ListDictionary = New ListDictionary()
		Dim sWherePrimaryKey As String = ""
		' Parameters are added in the order NumCapRH, CodCargo, DataInicio, the same order
		' GetDeleteCommand uses, while the method signature and GetPrimaryKeyFields list CodCargo
		' first.
		sqlParameters.Add(_HistCargos.Parameters.NumCapRH_HCar, NumCapRH_HCar)
		sqlParameters.Add(_HistCargos.Parameters.CodCargo_HCar, CodCargo_HCar)
		sqlParameters.Add(_HistCargos.Parameters.DataInicio_HCar, DataInicio_HCar)

		Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(sqlParameters)
		
		' sWherePrimaryKey is still empty here, so the text ends in "WHERE ". The key condition is
		' fetched on the next step and appended only inside the LoadFromSql call.
		sql = sql & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sWherePrimaryKey

		sWherePrimaryKey = MyBase.GetWherePrimaryKey

		Return MyBase.LoadFromSql(sql & sWherePrimaryKey, sqlParameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Column name constants, hidden from COM. These are the keys passed to IsColumnNull,
	''' SetColumnNull and the Where, Aggregate and Join parameter constructors.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Class ColumnNames	
		
		Public Const [NumCapRH_HCar] As String = "NumCapRH_HCar"
		Public Const [CodCargo_HCar] As String = "CodCargo_HCar"
		Public Const [DataInicio_HCar] As String = "DataInicio_HCar"
		Public Const [DataFim_HCar] As String = "DataFim_HCar"
		Public Const [UsrCad_HCar] As String = "UsrCad_HCar"
		Public Const [DataCad_HCar] As String = "DataCad_HCar"

	End Class

	''' <summary>
	''' COM-visible mirror of ColumnNames. Each property returns the same text as the matching
	''' constant, because the constant class is marked not visible to COM.
	''' </summary>
	<ComClass()> _
	Public Class HistCargosColumnNames

		Public ReadOnly Property NumCapRH_HCar() As String
			Get
				Return "NumCapRH_HCar"
			End Get
		End Property

		Public ReadOnly Property CodCargo_HCar() As String
			Get
				Return "CodCargo_HCar"
			End Get
		End Property

		Public ReadOnly Property DataInicio_HCar() As String
			Get
				Return "DataInicio_HCar"
			End Get
		End Property

		Public ReadOnly Property DataFim_HCar() As String
			Get
				Return "DataFim_HCar"
			End Get
		End Property

		Public ReadOnly Property UsrCad_HCar() As String
			Get
				Return "UsrCad_HCar"
			End Get
		End Property

		Public ReadOnly Property DataCad_HCar() As String
			Get
				Return "DataCad_HCar"
			End Get
		End Property

	End Class

	''' <summary>
	''' A Static local in an instance method lives per instance. Each entity therefore builds one
	''' HistCargosColumnNames on its first call and returns that same object afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As HistCargosColumnNames

		Static uu As HistCargosColumnNames

		If uu Is Nothing Then
			uu = New HistCargosColumnNames
		End If
		
		Return uu

	End Function


	''' <summary>
	''' Holds one ADODB Field slot per column. Each typed property passes its slot, together with
	''' the column name, to GetField.
	''' </summary>
	Private Class MyFields
		Public Property [NumCapRH_HCar] As UAUADODB.Field
		Public Property [CodCargo_HCar] As UAUADODB.Field
		Public Property [DataInicio_HCar] As UAUADODB.Field
		Public Property [DataFim_HCar] As UAUADODB.Field
		Public Property [UsrCad_HCar] As UAUADODB.Field
		Public Property [DataCad_HCar] As UAUADODB.Field
	End Class


    ''' <summary>
    ''' Typed accessors read and write the current row through the base Get and Set helpers for the
    ''' column type. No null check happens here; the s_ wrappers and GetInfoData test IsColumnNull
    ''' before reading.
    ''' </summary>
    Public Overridable Property [NumCapRH_HCar] As System.Int32

		Get

			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_HCar, "NumCapRH_HCar"))

		End Get
		Set

			MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_HCar, "NumCapRH_HCar"), value)

		End Set

    End Property

    Public Overridable Property [CodCargo_HCar] As System.String

		Get

			Return MyBase.GetString(MyBase.GetField(fields.CodCargo_HCar, "CodCargo_HCar"))

		End Get
		Set

			MyBase.SetString(MyBase.GetField(fields.CodCargo_HCar, "CodCargo_HCar"), value)

		End Set

    End Property

    Public Overridable Property [DataInicio_HCar] As System.DateTime

		Get

			Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_HCar, "DataInicio_HCar"))

		End Get
		Set

			MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_HCar, "DataInicio_HCar"), value)

		End Set

    End Property

    Public Overridable Property [DataFim_HCar] As System.DateTime

		Get

			Return MyBase.GetDateTime(MyBase.GetField(fields.DataFim_HCar, "DataFim_HCar"))

		End Get
		Set

			MyBase.SetDateTime(MyBase.GetField(fields.DataFim_HCar, "DataFim_HCar"), value)

		End Set

    End Property

    Public Overridable Property [UsrCad_HCar] As System.String

		Get

			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_HCar, "UsrCad_HCar"))

		End Get
		Set

			MyBase.SetString(MyBase.GetField(fields.UsrCad_HCar, "UsrCad_HCar"), value)

		End Set

    End Property

    Public Overridable Property [DataCad_HCar] As System.DateTime

		Get

			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_HCar, "DataCad_HCar"))

		End Get
		Set

			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_HCar, "DataCad_HCar"), value)

		End Set

    End Property


    ''' <summary>
    ''' String form of the key number. Reading a null column yields String.Empty, and setting
    ''' String.Empty stores null. VB string equality treats Nothing as equal to an empty string, so
    ''' assigning Nothing also nulls the column. Any other text is converted by SetIntegerAsString
    ''' and written through the typed NumCapRH_HCar property.
    ''' </summary>
    Public Overridable Property s_NumCapRH_HCar As String

        Get

            If MyBase.IsColumnNull(ColumnNames.NumCapRH_HCar) Then

                Return String.Empty

            Else

                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_HCar, "NumCapRH_HCar"))

            End If

        End Get
        Set

            ' For example, assigning "" nulls the column, while "42" goes through
            ' SetIntegerAsString and then the Integer setter.
            If String.Empty = value Then

                MyBase.SetColumnNull(ColumnNames.NumCapRH_HCar)

            Else

                Me.NumCapRH_HCar = MyBase.SetIntegerAsString(value)

            End If

        End Set

    End Property

    ''' <summary>
    ''' Follows the same empty-means-null rule as s_NumCapRH_HCar. A non-empty string goes through
    ''' SetStringAsString and then the typed setter.
    ''' </summary>
    Public Overridable Property s_CodCargo_HCar As String

        Get

            If MyBase.IsColumnNull(ColumnNames.CodCargo_HCar) Then

                Return String.Empty

            Else

                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCargo_HCar, "CodCargo_HCar"))

            End If

        End Get
        Set

            If String.Empty = value Then

                MyBase.SetColumnNull(ColumnNames.CodCargo_HCar)

            Else

                Me.CodCargo_HCar = MyBase.SetStringAsString(value)

            End If

        End Set

    End Property

    ''' <summary>
    ''' Date text in both directions goes through the base GetDateTimeAsString and
    ''' SetDateTimeAsString, so the accepted and produced formats are whatever those helpers use. An
    ''' empty string still means null.
    ''' </summary>
    Public Overridable Property s_DataInicio_HCar As String

        Get

            If MyBase.IsColumnNull(ColumnNames.DataInicio_HCar) Then

                Return String.Empty

            Else

                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_HCar, "DataInicio_HCar"))

            End If

        End Get
        Set

            If String.Empty = value Then

                MyBase.SetColumnNull(ColumnNames.DataInicio_HCar)

            Else

                Me.DataInicio_HCar = MyBase.SetDateTimeAsString(value)

            End If

        End Set

    End Property

    ''' <summary>
    ''' DataFim_HCar is the only column that AddNew and GetInfoData treat as nullable. Through this
    ''' wrapper a string caller clears it by assigning an empty string.
    ''' </summary>
    Public Overridable Property s_DataFim_HCar As String

        Get

            If MyBase.IsColumnNull(ColumnNames.DataFim_HCar) Then

                Return String.Empty

            Else

                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFim_HCar, "DataFim_HCar"))

            End If

        End Get
        Set

            If String.Empty = value Then

                MyBase.SetColumnNull(ColumnNames.DataFim_HCar)

            Else

                Me.DataFim_HCar = MyBase.SetDateTimeAsString(value)

            End If

        End Set

    End Property

    ''' <summary>
    ''' Empty-means-null string wrapper over UsrCad_HCar. A non-empty value passes through
    ''' SetStringAsString.
    ''' </summary>
    Public Overridable Property s_UsrCad_HCar As String

        Get

            If MyBase.IsColumnNull(ColumnNames.UsrCad_HCar) Then

                Return String.Empty

            Else

                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_HCar, "UsrCad_HCar"))

            End If

        End Get
        Set

            If String.Empty = value Then

                MyBase.SetColumnNull(ColumnNames.UsrCad_HCar)

            Else

                Me.UsrCad_HCar = MyBase.SetStringAsString(value)

            End If

        End Set

    End Property

    ''' <summary>
    ''' Empty-means-null string wrapper over DataCad_HCar, using the base date-string helpers.
    ''' </summary>
    Public Overridable Property s_DataCad_HCar As String

        Get

            If MyBase.IsColumnNull(ColumnNames.DataCad_HCar) Then

                Return String.Empty

            Else

                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_HCar, "DataCad_HCar"))

            End If

        End Get
        Set

            If String.Empty = value Then

                MyBase.SetColumnNull(ColumnNames.DataCad_HCar)

            Else

                Me.DataCad_HCar = MyBase.SetDateTimeAsString(value)

            End If

        End Set

    End Property

    ''' <summary>
    ''' Created with the entity, so the typed properties never receive a Nothing holder. Its Field
    ''' slots start out as Nothing.
    ''' </summary>
    Private fields As New MyFields() 

	''' <summary>
	''' Created on first access and kept for the entity's lifetime. Its cached parameters persist
	''' across queries until WhereClauseReset is called.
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
	''' Builds WHERE conditions on the owning entity's Query. Each column property registers one
	''' equality parameter the first time it is read and returns that same object afterwards, so
	''' reading it twice adds only one condition. TearOff skips the cache and registers a new
	''' parameter on every read, which lets one column take several conditions.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _ 
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity) 
			_entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter
			Public Sub New(ByVal clause As WhereClause) 
				_clause = clause	
			End Sub
		
	
			Public ReadOnly Property NumCapRH_HCar() As WhereParameter
				Get
					' Starts as Equal. The new WhereParameter is added to the query under the
					' entity's QuerySource before it is returned for the caller to fill in.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_HCar, Parameters.NumCapRH_HCar, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCargo_HCar() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCargo_HCar, Parameters.CodCargo_HCar, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_HCar() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_HCar, Parameters.DataInicio_HCar, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_HCar() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFim_HCar, Parameters.DataFim_HCar, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_HCar() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_HCar, Parameters.UsrCad_HCar, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_HCar() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_HCar, Parameters.DataCad_HCar, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property NumCapRH_HCar() As WhereParameter 
			Get
				If _NumCapRH_HCar_W Is Nothing Then
					_NumCapRH_HCar_W = TearOff.NumCapRH_HCar
				End If
				Return _NumCapRH_HCar_W
			End Get
		End Property

		Public ReadOnly Property CodCargo_HCar() As WhereParameter 
			Get
				If _CodCargo_HCar_W Is Nothing Then
					_CodCargo_HCar_W = TearOff.CodCargo_HCar
				End If
				Return _CodCargo_HCar_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_HCar() As WhereParameter 
			Get
				If _DataInicio_HCar_W Is Nothing Then
					_DataInicio_HCar_W = TearOff.DataInicio_HCar
				End If
				Return _DataInicio_HCar_W
			End Get
		End Property

		Public ReadOnly Property DataFim_HCar() As WhereParameter 
			Get
				If _DataFim_HCar_W Is Nothing Then
					_DataFim_HCar_W = TearOff.DataFim_HCar
				End If
				Return _DataFim_HCar_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_HCar() As WhereParameter 
			Get
				If _UsrCad_HCar_W Is Nothing Then
					_UsrCad_HCar_W = TearOff.UsrCad_HCar
				End If
				Return _UsrCad_HCar_W
			End Get
		End Property

		Public ReadOnly Property DataCad_HCar() As WhereParameter 
			Get
				If _DataCad_HCar_W Is Nothing Then
					_DataCad_HCar_W = TearOff.DataCad_HCar
				End If
				Return _DataCad_HCar_W
			End Get
		End Property

		Private _NumCapRH_HCar_W As WhereParameter = Nothing
		Private _CodCargo_HCar_W As WhereParameter = Nothing
		Private _DataInicio_HCar_W As WhereParameter = Nothing
		Private _DataFim_HCar_W As WhereParameter = Nothing
		Private _UsrCad_HCar_W As WhereParameter = Nothing
		Private _DataCad_HCar_W As WhereParameter = Nothing

		''' <summary>
		''' Clearing the cache alone would leave old conditions on the Query. Flushing alone would
		''' leave the properties returning parameters that are no longer registered. Doing both
		''' makes the next read register a fresh parameter.
		''' </summary>
		Public Sub WhereClauseReset()
		
			_NumCapRH_HCar_W = Nothing
			_CodCargo_HCar_W = Nothing
			_DataInicio_HCar_W = Nothing
			_DataFim_HCar_W = Nothing
			_UsrCad_HCar_W = Nothing
			_DataCad_HCar_W = Nothing
				_entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Created on first access and reused. Its cached aggregate parameters last until
	''' AggregateClauseReset is called.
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
	''' Uses the same caching pattern as WhereClause: column properties register once per reset,
	''' while TearOff registers a new AggregateParameter on each read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _ 
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity) 
			_entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumCapRH_HCar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_HCar, Parameters.NumCapRH_HCar)
					' Unlike where parameters, aggregates are added to the Query without the
					' QuerySource table name.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCargo_HCar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCargo_HCar, Parameters.CodCargo_HCar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_HCar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_HCar, Parameters.DataInicio_HCar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_HCar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFim_HCar, Parameters.DataFim_HCar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_HCar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_HCar, Parameters.UsrCad_HCar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_HCar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_HCar, Parameters.DataCad_HCar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property NumCapRH_HCar() As AggregateParameter 
			Get
				If _NumCapRH_HCar_W Is Nothing Then
					_NumCapRH_HCar_W = TearOff.NumCapRH_HCar
				End If
				Return _NumCapRH_HCar_W
			End Get
		End Property

		Public ReadOnly Property CodCargo_HCar() As AggregateParameter 
			Get
				If _CodCargo_HCar_W Is Nothing Then
					_CodCargo_HCar_W = TearOff.CodCargo_HCar
				End If
				Return _CodCargo_HCar_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_HCar() As AggregateParameter 
			Get
				If _DataInicio_HCar_W Is Nothing Then
					_DataInicio_HCar_W = TearOff.DataInicio_HCar
				End If
				Return _DataInicio_HCar_W
			End Get
		End Property

		Public ReadOnly Property DataFim_HCar() As AggregateParameter 
			Get
				If _DataFim_HCar_W Is Nothing Then
					_DataFim_HCar_W = TearOff.DataFim_HCar
				End If
				Return _DataFim_HCar_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_HCar() As AggregateParameter 
			Get
				If _UsrCad_HCar_W Is Nothing Then
					_UsrCad_HCar_W = TearOff.UsrCad_HCar
				End If
				Return _UsrCad_HCar_W
			End Get
		End Property

		Public ReadOnly Property DataCad_HCar() As AggregateParameter 
			Get
				If _DataCad_HCar_W Is Nothing Then
					_DataCad_HCar_W = TearOff.DataCad_HCar
				End If
				Return _DataCad_HCar_W
			End Get
		End Property

		Private _NumCapRH_HCar_W As AggregateParameter = Nothing
		Private _CodCargo_HCar_W As AggregateParameter = Nothing
		Private _DataInicio_HCar_W As AggregateParameter = Nothing
		Private _DataFim_HCar_W As AggregateParameter = Nothing
		Private _UsrCad_HCar_W As AggregateParameter = Nothing
		Private _DataCad_HCar_W As AggregateParameter = Nothing

		''' <summary>
		''' Nulls the cached aggregate parameters and flushes them from the Query together, so the
		''' next read registers anew instead of returning a parameter the Query no longer holds.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumCapRH_HCar_W = Nothing
		_CodCargo_HCar_W = Nothing
		_DataInicio_HCar_W = Nothing
		_DataFim_HCar_W = Nothing
		_UsrCad_HCar_W = Nothing
		_DataCad_HCar_W = Nothing
			_entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class


	''' <summary>
	''' Join list that the Joins property registers with the Query. The indexer wraps the stored
	''' JoinParameter in a new JoinClause on every read and returns Nothing for an unknown alias, so
	''' callers must test the result before using it.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _ 
	Public class JoinsProxy : Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Public Sub New()

		End Sub

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If	
			End Get
		End Property	
	
	End Class


	#Region "Join Clause"
	''' <summary>
	''' Per-alias view over one JoinParameter. JoinsProxy creates a new JoinClause on each lookup,
	''' so the column caches here last only as long as the caller holds the object. The conditions
	''' themselves live in the JoinParameter's JoinConditions, where later wrappers find them again
	''' by name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _ 
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
		
			_joinparameter = JParameter
			
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property


        Public Sub AddResultColumn(ByVal ColumnName As String)

            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            Me._joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Clears the stored conditions and the local caches together, so the column properties
        ''' cannot return a condition the JoinParameter no longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            Me._joinparameter.JoinConditions.Clear()
            Me._NumCapRH_HCar_J = Nothing
            Me._CodCargo_HCar_J = Nothing
            Me._DataInicio_HCar_J = Nothing
            Me._DataFim_HCar_J = Nothing
            Me._UsrCad_HCar_J = Nothing
            Me._DataCad_HCar_J = Nothing

        End Sub

        ''' <summary>
        ''' Returns the condition stored under the computed name and creates it only when absent.
        ''' Without FromJoinClause, the name is the parameter name with "@" removed. With one, the
        ''' name is qualified by that clause's alias; for example, alias C and
        ''' Parameters.CodCargo_HCar give "[C].[CodCargo_HCar]". Operand only affects a newly
        ''' created condition; an existing one is returned unchanged.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim condition As JoinCondition
            Dim fullname As String
            If FromJoinClause Is Nothing Then
            fullname = ColumnParameter.Name.Replace("@", "")
            Else
                fullname = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If


            If (Me._joinparameter.JoinConditions.ContainsKey(fullname)) Then

                condition = Me._joinparameter.JoinConditions(fullname)

            Else

                condition = New JoinCondition(fullname, ColumnParameter, "", Operand, False, Nothing, Nothing)

                Me._joinparameter.AddJoinCondition(condition)

            End If

            Return condition

        End Function

		#Region "TearOff's"
		''' <summary>
		''' Each column property looks up its condition under the bare column name. It creates the
		''' condition, with Equal and the table name HistCargos, only when it is missing, so
		''' repeated reads return the same condition instead of adding duplicates.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property NumCapRH_HCar() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_HCar) Then
						Dim condition As JoinCondition = New JoinCondition(ColumnNames.NumCapRH_HCar, Parameters.NumCapRH_HCar, "", WhereParameter.Operand.Equal, False, Nothing, "HistCargos")
						_clause.AddJoinCondition(condition)  

						Return condition
					Else
						Return _clause.JoinConditions(ColumnNames.NumCapRH_HCar)
					End If
				End Get
			End Property
	
			Public ReadOnly Property CodCargo_HCar() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.CodCargo_HCar) Then
						Dim condition As JoinCondition = New JoinCondition(ColumnNames.CodCargo_HCar, Parameters.CodCargo_HCar, "", WhereParameter.Operand.Equal, False, Nothing, "HistCargos")
						_clause.AddJoinCondition(condition)  

						Return condition
					Else
						Return _clause.JoinConditions(ColumnNames.CodCargo_HCar)
					End If
				End Get
			End Property
	
			Public ReadOnly Property DataInicio_HCar() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_HCar) Then
						Dim condition As JoinCondition = New JoinCondition(ColumnNames.DataInicio_HCar, Parameters.DataInicio_HCar, "", WhereParameter.Operand.Equal, False, Nothing, "HistCargos")
						_clause.AddJoinCondition(condition)  

						Return condition
					Else
						Return _clause.JoinConditions(ColumnNames.DataInicio_HCar)
					End If
				End Get
			End Property
	
			Public ReadOnly Property DataFim_HCar() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.DataFim_HCar) Then
						Dim condition As JoinCondition = New JoinCondition(ColumnNames.DataFim_HCar, Parameters.DataFim_HCar, "", WhereParameter.Operand.Equal, False, Nothing, "HistCargos")
						_clause.AddJoinCondition(condition)  

						Return condition
					Else
						Return _clause.JoinConditions(ColumnNames.DataFim_HCar)
					End If
				End Get
			End Property
	
			Public ReadOnly Property UsrCad_HCar() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_HCar) Then
						Dim condition As JoinCondition = New JoinCondition(ColumnNames.UsrCad_HCar, Parameters.UsrCad_HCar, "", WhereParameter.Operand.Equal, False, Nothing, "HistCargos")
						_clause.AddJoinCondition(condition)  

						Return condition
					Else
						Return _clause.JoinConditions(ColumnNames.UsrCad_HCar)
					End If
				End Get
			End Property
	
			Public ReadOnly Property DataCad_HCar() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_HCar) Then
						Dim condition As JoinCondition = New JoinCondition(ColumnNames.DataCad_HCar, Parameters.DataCad_HCar, "", WhereParameter.Operand.Equal, False, Nothing, "HistCargos")
						_clause.AddJoinCondition(condition)  

						Return condition
					Else
						Return _clause.JoinConditions(ColumnNames.DataCad_HCar)
					End If
				End Get
			End Property
	
	
			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Cached per JoinClause instance. On a miss it falls back to TearOff, which reuses any
		''' condition already stored under this column name.
		''' </summary>
		Public ReadOnly Property NumCapRH_HCar() As JoinCondition
			Get
				If _NumCapRH_HCar_J Is Nothing Then
					_NumCapRH_HCar_J = TearOff.NumCapRH_HCar
				End If
				Return _NumCapRH_HCar_J
			End Get
		End Property

		Public ReadOnly Property CodCargo_HCar() As JoinCondition
			Get
				If _CodCargo_HCar_J Is Nothing Then
					_CodCargo_HCar_J = TearOff.CodCargo_HCar
				End If
				Return _CodCargo_HCar_J
			End Get
		End Property

		Public ReadOnly Property DataInicio_HCar() As JoinCondition
			Get
				If _DataInicio_HCar_J Is Nothing Then
					_DataInicio_HCar_J = TearOff.DataInicio_HCar
				End If
				Return _DataInicio_HCar_J
			End Get
		End Property

		Public ReadOnly Property DataFim_HCar() As JoinCondition
			Get
				If _DataFim_HCar_J Is Nothing Then
					_DataFim_HCar_J = TearOff.DataFim_HCar
				End If
				Return _DataFim_HCar_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_HCar() As JoinCondition
			Get
				If _UsrCad_HCar_J Is Nothing Then
					_UsrCad_HCar_J = TearOff.UsrCad_HCar
				End If
				Return _UsrCad_HCar_J
			End Get
		End Property

		Public ReadOnly Property DataCad_HCar() As JoinCondition
			Get
				If _DataCad_HCar_J Is Nothing Then
					_DataCad_HCar_J = TearOff.DataCad_HCar
				End If
				Return _DataCad_HCar_J
			End Get
		End Property

		Private _NumCapRH_HCar_J As JoinCondition = Nothing
		Private _CodCargo_HCar_J As JoinCondition = Nothing
		Private _DataInicio_HCar_J As JoinCondition = Nothing
		Private _DataFim_HCar_J As JoinCondition = Nothing
		Private _UsrCad_HCar_J As JoinCondition = Nothing
		Private _DataCad_HCar_J As JoinCondition = Nothing

	
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class
	#End Region	

	''' <summary>
	''' These three builders are created lazily by Where, Aggregate and Joins respectively, and stay
	''' Nothing until first accessed.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause as AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
   
	''' <summary>
	''' Builds a positional INSERT of all six columns. Column names are the parameter names with "@"
	''' removed, each with a "?" placeholder, so values bind in CreateParameters order. With six
	''' parameters the lists become "[NumCapRH_HCar],...,[DataCad_HCar]" and "?,?,?,?,?,?" once
	''' ToString(0, Length - 1) drops the trailing comma. That trim needs at least one parameter,
	''' which CreateParameters provides.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strInsert As New text.StringBuilder
        Dim strValues As New text.StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

        Dim p As UAUADODB.Parameter
        For Each p In cmd.Parameters
            strInsert.Append("[")
            strInsert.Append(p.Name.Replace("@", ""))
            strInsert.Append("],")
            strValues.Append("?,")
        Next
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1), strValues.ToString(0, strValues.Length - 1))

		Return cmd

	End Function	

	''' <summary>
	''' Uses the same six parameters in the same order as the insert. The statement text comes from
	''' the base GetSQLUpdate, given that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
        Return cmd
		
	End Function	
	
	''' <summary>
	''' Appends only the three key parameters. The declaration text from CriaDeclaracaoParametros
	''' goes first, then the DELETE with the base key condition, the same shape LoadByPrimaryKey
	''' uses for its SELECT.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strSQL As New System.Text.StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(Parameters.NumCapRH_HCar)
		cmd.Parameters.Append(Parameters.CodCargo_HCar)
		cmd.Parameters.Append(Parameters.DataInicio_HCar)

        
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey

		Return cmd

	End Function	

	''' <summary>
	''' This order fixes the column and placeholder order of the insert and the collection handed to
	''' GetSQLUpdate; reordering it changes both.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.NumCapRH_HCar)
		cmd.Parameters.Append(Parameters.CodCargo_HCar)
		cmd.Parameters.Append(Parameters.DataInicio_HCar)
		cmd.Parameters.Append(Parameters.DataFim_HCar)
		cmd.Parameters.Append(Parameters.UsrCad_HCar)
		cmd.Parameters.Append(Parameters.DataCad_HCar)

	End Sub
	
    ''' <summary>
    ''' Parameter definitions named after their columns with an "@" prefix, which GetInsertCommand
    ''' and AddJoinCondition strip to recover the column name. The getters call CriaADODBAParameter
    ''' on every access. CodCargo_HCar has size 5 and UsrCad_HCar size 8, both VarChar; the Int and
    ''' DateTime parameters pass 0.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
	Public class Parameters
       
		Public Shared ReadOnly Property NumCapRH_HCar() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCapRH_HCar", SqlDbType.Int, 0)
			End Get
		End Property	

		Public Shared ReadOnly Property CodCargo_HCar() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodCargo_HCar", SqlDbType.VarChar, 5)
			End Get
		End Property	

		Public Shared ReadOnly Property DataInicio_HCar() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataInicio_HCar", SqlDbType.DateTime, 0)
			End Get
		End Property	

		Public Shared ReadOnly Property DataFim_HCar() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataFim_HCar", SqlDbType.DateTime, 0)
			End Get
		End Property	

		Public Shared ReadOnly Property UsrCad_HCar() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_HCar", SqlDbType.VarChar, 8)
			End Get
		End Property	

		Public Shared ReadOnly Property DataCad_HCar() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_HCar", SqlDbType.DateTime, 0)
			End Get
		End Property	


	End Class

	''' <summary>
	''' Composite key of three columns. LoadByPrimaryKey, GetDeleteCommand and both Delete overloads
	''' work with exactly these three values.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		
		Return New String(){ColumnNames.CodCargo_HCar, ColumnNames.DataInicio_HCar, ColumnNames.NumCapRH_HCar}  
		
	End Function

    ''' <summary>
    ''' Positions the cursor at a zero-based row by rewinding and stepping forward, so each call
    ''' costs Index moves. With 5 rows, Index 2 takes two MoveNext calls and lands on the third row,
    ''' and Index 7 takes four moves, ending on the last row. A zero or negative index only rewinds.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' This test runs before the Index <= 0 test. An empty recordset with Index 0 therefore
        ' lands here, where Rewind runs and the loop 0 To -2 makes no moves.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For x As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            Exit Sub
        End If
        If Index <= 0 Then
            MyBase.Rewind()
            Exit Sub
        End If
        MyBase.Rewind()
        For x As Integer = 0 To Index - 1
            MyBase.MoveNext()
        Next

    End Sub
	
	''' <summary>
	''' Registers the proxy with the Query once, on first access; later reads return the same
	''' object.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy

		Get
			If _joins Is Nothing then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get
	
	End Property

    ''' <summary>
    ''' Validation consists only of ValidaDadosNotNull. The Catch rethrows the original exception
    ''' unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objHistCargosInfo As HistCargosInfo)
        Try
            ValidaDadosNotNull(objHistCargosInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal CodCargo_HCar As String, ByVal DataInicio_HCar As DateTime, ByVal NumCapRH_HCar As Int32)
        Try
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Collects the name of each missing required field, each followed by a comma, and throws one
    ''' ExceptionValoresInvalidos listing them all. The strings count as missing when Nothing.
    ''' DateTime values cannot be Nothing, so the two dates are compared with the literal instead.
    ''' For example, an object with both strings unset and valid dates yields
    ''' "CodCargo_HCar,UsrCad_HCar,". NumCapRH_HCar and DataFim_HCar are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objHistCargosInfo As HistCargosInfo)
        Dim strErro As String = ""
        Try
            If objHistCargosInfo.CodCargo_HCar Is Nothing Then
                strErro += "CodCargo_HCar,"
            End If
            If objHistCargosInfo.DataInicio_HCar = "#12:00:00 AM#" Then
                strErro += "DataInicio_HCar,"
            End If
            If objHistCargosInfo.UsrCad_HCar Is Nothing Then
                strErro += "UsrCad_HCar,"
            End If
            If objHistCargosInfo.DataCad_HCar = "#12:00:00 AM#" Then
                strErro += "DataCad_HCar,"
            End If

            If strErro <> "" Then
                Throw New ExceptionValoresInvalidos("", strErro)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Stages the values in the loaded recordset and does not send them to the database. If rows
    ''' are loaded and FindByPrimaryKey lands on a row with the same key, that row is overwritten;
    ''' otherwise a new row is added. With no rows loaded the lookup is skipped and a row is always
    ''' added. Validation runs first, so an invalid object changes nothing.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objHistCargosInfo As HistCargosInfo)
        Dim FoiInserido As Boolean
        Try
            ValidaDados(objHistCargosInfo)

            FoiInserido = False
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objHistCargosInfo)
                If Me.DefaultView.EOF Then
                    FoiInserido = False
                Else
                    FoiInserido = True
                End If
            End If
            If Not FoiInserido Then
                MyBase.AddNew()
            End If

			Me.NumCapRH_HCar = objHistCargosInfo.NumCapRH_HCar

			Me.CodCargo_HCar = objHistCargosInfo.CodCargo_HCar

			Me.DataInicio_HCar = objHistCargosInfo.DataInicio_HCar

			' DataFim_HCar is copied only when the source has it set; otherwise the column is
			' nulled, which also clears a value left on an overwritten row.
			If objHistCargosInfo.IsColumnNull(objHistCargosInfo.ColumnNames.DataFim_HCar) Then
				MyBase.SetColumnNull(objHistCargosInfo.ColumnNames.DataFim_HCar)
			Else
				Me.DataFim_HCar = objHistCargosInfo.DataFim_HCar
			End If

			Me.UsrCad_HCar = objHistCargosInfo.UsrCad_HCar

			Me.DataCad_HCar = objHistCargosInfo.DataCad_HCar

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the object to the base Insert. Nothing here touches the loaded rows.
    ''' </summary>
    Public Sub Insert(ByVal objHistCargosInfo As HistCargosInfo)
        Try
            ValidaDados(objHistCargosInfo)

            MyBase.Insert(objHistCargosInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Validates the full object before the base Alter, so an update needs the same required fields
    ''' as an insert.
    ''' </summary>
    Public Sub Alter(ByVal objHistCargosInfo As HistCargosInfo)
        Try
            ValidaDados(objHistCargosInfo)

            MyBase.Alter(objHistCargosInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a HistCargosInfo carrying only the three key values and reuses the object overload,
    ''' so both paths share its local cleanup.
    ''' </summary>
    Public Sub Delete(ByVal CodCargo_HCar As String, ByVal DataInicio_HCar As DateTime, ByVal NumCapRH_HCar As Int32)
        Try

            ValidaDELETE(CodCargo_HCar, DataInicio_HCar, NumCapRH_HCar)

            Dim obj As New HistCargosInfo()
			obj.NumCapRH_HCar = NumCapRH_HCar      
			obj.CodCargo_HCar = CodCargo_HCar      
			obj.DataInicio_HCar = DataInicio_HCar      

            Delete(obj)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base, then removes the same row from the loaded recordset if it is
    ''' present.
    ''' </summary>
    Public Sub Delete(ByVal objHistCargosInfo As HistCargosInfo)
        Dim objDAO As New HistCargos
        Try
            ValidaDELETE(objHistCargosInfo.CodCargo_HCar, objHistCargosInfo.DataInicio_HCar, objHistCargosInfo.NumCapRH_HCar)
            MyBase.Delete(objHistCargosInfo)

            ' With no rows loaded there is nothing local to remove, so the cleanup is skipped.
            If MyBase.RowCount = 0 Then
                Exit Sub
            End If

            ' Position and filter are saved first because FindByPrimaryKey moves the cursor, and
            ' RestaurarPosicaoFiltro puts them back afterwards. The lookup copies only the key
            ' fields into a fresh HistCargosInfo.
            MyBase.ArmazenarPosicaoEFiltro()
            Dim obj As New HistCargosInfo
			obj.NumCapRH_HCar = objHistCargosInfo.NumCapRH_HCar      
			obj.CodCargo_HCar = objHistCargosInfo.CodCargo_HCar      
			obj.DataInicio_HCar = objHistCargosInfo.DataInicio_HCar      

            MyBase.FindByPrimaryKey(obj)
            If Not Me.DefaultView.EOF Then
                ' Removes only the row the lookup positioned on and accepts that change locally,
                ' so the view stops showing it.
                Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If
            MyBase.RestaurarPosicaoFiltro()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As HistCargosInfo
        Dim objClass As New HistCargosInfo
        ' Under ADO, BOF or EOF is true when the view has no current row. In that case a
        ' blank HistCargosInfo is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objClass.NumCapRH_HCar = Me.NumCapRH_HCar      
			objClass.CodCargo_HCar = Me.CodCargo_HCar      
			objClass.DataInicio_HCar = Me.DataInicio_HCar      
			' DataFim_HCar is read only when not null. Otherwise the new object keeps its own
			' default for that field, which the object-based AddNew then treats as null through
			' IsColumnNull.
			If Not MyBase.IsColumnNull("DataFim_HCar") Then
				objClass.DataFim_HCar = Me.DataFim_HCar      
			End If
			objClass.UsrCad_HCar = Me.UsrCad_HCar      
			objClass.DataCad_HCar = Me.DataCad_HCar      
        End If

        Return objClass
    End Function

End Class
