' Maps the Webhook table onto an entity derived from SqlClientEntity. Typed properties and
' string-form properties read and write the columns of the current row, and the Load methods pass
' SQL built from QuerySource to LoadFromSql. The nested WhereClause, AggregateClause and
' JoinClause types register filter, aggregate and join conditions on the base Query object, and
' each column condition is created lazily through a TearOff helper. The Get*Command overrides
' build INSERT, UPDATE and DELETE commands from the shared Parameters class in one fixed order.
' WebhookInfo objects come in through AddNew, Insert, Alter and Delete, which check the required
' columns first, and go back out through GetInfoData.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Declared MustInherit, so callers work with a derived class. Everything here that builds SQL or
''' registers a condition reads QuerySource and the base Query object, and both are set up per
''' instance.
''' </summary>
Public MustInherit Class _Webhook
	Inherits SqlClientEntity

		''' <summary>
		''' QuerySource is set before anything else can run. LoadAll, LoadByPrimaryKey, the command
		''' builders and the where-condition registration all embed it as the table name, so
		''' changing it retargets every statement at once.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "Webhook"
		End Sub

		Public Overrides Sub AddNew()
			MyBase.AddNew()

		End Sub

		''' <summary>
		''' Passes Nothing as the parameter list because the statement has no placeholders. Unlike
		''' the other builders, it does not wrap the table name in brackets.
		''' </summary>
		Public Function LoadAll() As Boolean
			Dim parameters As ListDictionary = Nothing

		    
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource,parameters)
		End Function

		''' <summary>
		''' The WHERE text comes from GetWherePrimaryKey and the key value travels in the
		''' dictionary, keyed by a fresh parameter object. The paramWhere string between the two
		''' stays empty, so it adds nothing to the statement.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Codigo_whook As Integer) As Boolean
			Dim parameters As ListDictionary = New ListDictionary()
			Dim paramWhere as String = ""
			parameters.Add(_Webhook.Parameters.Codigo_whook, Codigo_whook)

			' The text built from the parameter dictionary is placed ahead of the SELECT, so the
			' statement and its parameter declarations travel as one command string.
			Dim FirstPart As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

			FirstPart = FirstPart & "SELECT * FROM [" + Me.QuerySource + "]" & " WHERE "  + paramWhere 
			Dim SecondPart As String = MyBase.GetWherePrimaryKey()
			Return MyBase.LoadFromSql(FirstPart + SecondPart, parameters)

		End Function

		''' <summary>
		''' Holds one UAUADODB.Field slot per column. Each typed property passes its slot to
		''' GetField together with the column name on every read and write.
		''' </summary>
		Private Class MyFields
			Public Property Codigo_whook As UAUADODB.Field
			Public Property Nome_whook As UAUADODB.Field
			Public Property Url_whook As UAUADODB.Field
			Public Property Hmacsecret_whook As UAUADODB.Field
			Public Property DataCriacao_whook As UAUADODB.Field
			Public Property UsuarioCriacao_whook As UAUADODB.Field
			Public Property DataAlteracao_whook As UAUADODB.Field
			Public Property UsuarioAlteracao_whook As UAUADODB.Field
			Public Property CodigoEvento_whook As UAUADODB.Field
		End Class

		''' <summary>
		''' Exactly one MyFields instance exists per entity, and every typed property reaches its
		''' column's Field through it.
		''' </summary>
		Private fields As New MyFields()

		''' <summary>
		''' The constants must spell exactly the database column names. The where, aggregate and
		''' join builders pass them straight through as column identifiers.
		''' </summary>
		<ComVisible(false)>
		Public Class ColumnNames
			Public Const Codigo_whook As String = "Codigo_whook"
			Public Const Nome_whook As String = "Nome_whook"
			Public Const Url_whook As String = "Url_whook"
			Public Const Hmacsecret_whook As String = "Hmacsecret_whook"
			Public Const DataCriacao_whook As String = "DataCriacao_whook"
			Public Const UsuarioCriacao_whook As String = "UsuarioCriacao_whook"
			Public Const DataAlteracao_whook As String = "DataAlteracao_whook"
			Public Const UsuarioAlteracao_whook As String = "UsuarioAlteracao_whook"
			Public Const CodigoEvento_whook As String = "CodigoEvento_whook"
		End Class

		''' <summary>
		''' Exposes the same column names as ColumnNames, but as instance properties, which a COM
		''' client can call. Both lists have to be kept identical by hand.
		''' </summary>
		<ComClass()>
		Public Class WebhookColumnNames

			Public ReadOnly Property Codigo_whook As String
				Get
					Return "Codigo_whook"
				End Get
			End Property

			Public ReadOnly Property Nome_whook As String
				Get
					Return "Nome_whook"
				End Get
			End Property

			Public ReadOnly Property Url_whook As String
				Get
					Return "Url_whook"
				End Get
			End Property

			Public ReadOnly Property Hmacsecret_whook As String
				Get
					Return "Hmacsecret_whook"
				End Get
			End Property

			Public ReadOnly Property DataCriacao_whook As String
				Get
					Return "DataCriacao_whook"
				End Get
			End Property

			Public ReadOnly Property UsuarioCriacao_whook As String
				Get
					Return "UsuarioCriacao_whook"
				End Get
			End Property

			Public ReadOnly Property DataAlteracao_whook As String
				Get
					Return "DataAlteracao_whook"
				End Get
			End Property

			Public ReadOnly Property UsuarioAlteracao_whook As String
				Get
					Return "UsuarioAlteracao_whook"
				End Get
			End Property

			Public ReadOnly Property CodigoEvento_whook As String
				Get
					Return "CodigoEvento_whook"
				End Get
			End Property
		End Class

		''' <summary>
		''' Stays Nothing until ColumnNamesCOM first runs. After that, the same instance is returned
		''' for the life of the entity.
		''' </summary>
		Private _webhookcolumnnames As WebhookColumnNames
		Public Function ColumnNamesCOM() As WebhookColumnNames

			If _webhookcolumnnames Is Nothing Then
				_webhookcolumnnames = New WebhookColumnNames()
			End If

			Return _webhookcolumnnames

		End Function

		''' <summary>
		''' Codigo_whook is the primary key and the identity column, as GetPrimaryKeyFields and
		''' GetIdentityField declare. The insert command leaves it out of the column list and reads
		''' it back as an output.
		''' </summary>
		Public Overridable Property Codigo_whook As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Codigo_whook, "Codigo_whook"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.Codigo_whook, "Codigo_whook"), Value)
			End Set
		End Property

		Public Overridable Property Nome_whook As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Nome_whook, "Nome_whook"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Nome_whook, "Nome_whook"), Value)
			End Set
		End Property

		Public Overridable Property Url_whook As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Url_whook, "Url_whook"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Url_whook, "Url_whook"), Value)
			End Set
		End Property

		Public Overridable Property Hmacsecret_whook As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Hmacsecret_whook, "Hmacsecret_whook"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Hmacsecret_whook, "Hmacsecret_whook"), Value)
			End Set
		End Property

		Public Overridable Property DataCriacao_whook As System.DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataCriacao_whook, "DataCriacao_whook"))
			End Get
			Set(ByVal Value As System.DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataCriacao_whook, "DataCriacao_whook"), Value)
			End Set
		End Property

		Public Overridable Property UsuarioCriacao_whook As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsuarioCriacao_whook, "UsuarioCriacao_whook"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.UsuarioCriacao_whook, "UsuarioCriacao_whook"), Value)
			End Set
		End Property

		Public Overridable Property DataAlteracao_whook As System.DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlteracao_whook, "DataAlteracao_whook"))
			End Get
			Set(ByVal Value As System.DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataAlteracao_whook, "DataAlteracao_whook"), Value)
			End Set
		End Property

		Public Overridable Property UsuarioAlteracao_whook As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsuarioAlteracao_whook, "UsuarioAlteracao_whook"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.UsuarioAlteracao_whook, "UsuarioAlteracao_whook"), Value)
			End Set
		End Property

		Public Overridable Property CodigoEvento_whook As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.CodigoEvento_whook, "CodigoEvento_whook"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.CodigoEvento_whook, "CodigoEvento_whook"), Value)
			End Set
		End Property


		''' <summary>
		''' The string form maps a null column to String.Empty and back. Setting "" marks the column
		''' null, while setting "15" converts through SetIntegerAsString and then goes through the
		''' typed Codigo_whook setter.
		''' </summary>
		Public Overridable Property s_Codigo_whook As String
			Get
				' The null check runs before GetField, so the typed conversion is never attempted
				' on a null column.
				If MyBase.IsColumnNull("Codigo_whook") Then
					Return String.Empty
				End If
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Codigo_whook, "Codigo_whook"))
			End Get
			Set(ByVal Value As String)
				' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
				' also takes this branch and nulls the column.
				If String.Empty = Value Then
					MyBase.SetColumnNull("Codigo_whook")
				Else
					Codigo_whook = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Nome_whook As String
			Get
				If MyBase.IsColumnNull("Nome_whook") Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Nome_whook, "Nome_whook"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Nome_whook")
				Else
					Nome_whook = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Url_whook As String
			Get
				If MyBase.IsColumnNull("Url_whook") Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Url_whook, "Url_whook"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Url_whook")
				Else
					Url_whook = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Hmacsecret_whook As String
			Get
				If MyBase.IsColumnNull("Hmacsecret_whook") Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Hmacsecret_whook, "Hmacsecret_whook"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Hmacsecret_whook")
				Else
					Hmacsecret_whook = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' A date column uses the same pattern. Setting "" nulls DataCriacao_whook, and any other
		''' text is parsed by SetDateTimeAsString before the typed setter stores it.
		''' </summary>
		Public Overridable Property s_DataCriacao_whook As String
			Get
				If MyBase.IsColumnNull("DataCriacao_whook") Then
					Return String.Empty
				End If
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCriacao_whook, "DataCriacao_whook"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("DataCriacao_whook")
				Else
					DataCriacao_whook = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsuarioCriacao_whook As String
			Get
				If MyBase.IsColumnNull("UsuarioCriacao_whook") Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsuarioCriacao_whook, "UsuarioCriacao_whook"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("UsuarioCriacao_whook")
				Else
					UsuarioCriacao_whook = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataAlteracao_whook As String
			Get
				If MyBase.IsColumnNull("DataAlteracao_whook") Then
					Return String.Empty
				End If
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlteracao_whook, "DataAlteracao_whook"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("DataAlteracao_whook")
				Else
					DataAlteracao_whook = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsuarioAlteracao_whook As String
			Get
				If MyBase.IsColumnNull("UsuarioAlteracao_whook") Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsuarioAlteracao_whook, "UsuarioAlteracao_whook"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("UsuarioAlteracao_whook")
				Else
					UsuarioAlteracao_whook = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Writes CodigoEvento_whook through the same null-or-convert rule as s_Codigo_whook.
		''' </summary>
		Public Overridable Property s_CodigoEvento_whook As String
			Get
				If MyBase.IsColumnNull("CodigoEvento_whook") Then
					Return String.Empty
				End If
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodigoEvento_whook, "CodigoEvento_whook"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("CodigoEvento_whook")
				Else
					CodigoEvento_whook = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

	''' <summary>
	''' Groups one lazily created WhereParameter per column. The first read of a column property
	''' registers an equality condition on the entity's Query, and later reads return the same
	''' object, so that column contributes one condition until WhereClauseReset.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

        ''' <summary>
        ''' Holds the entity whose Query and QuerySource every registered condition is attached to.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created once per WhereClause. Reading a TearOff property directly skips the per-column
		''' cache, so each such read registers one more condition. Two reads of
		''' TearOff.DataCriacao_whook, for example, add two separate conditions on that column.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The cache makes repeated calls such as Where.Codigo_whook.Value = x and a later
		''' Where.Codigo_whook refer to the same registered condition instead of adding a second
		''' one.
		''' </summary>
		Public ReadOnly Property Codigo_whook() As WhereParameter
			Get
				If _Codigo_whook_W Is Nothing Then
					_Codigo_whook_W = TearOff.Codigo_whook
				End If
				Return _Codigo_whook_W
			End Get
		End Property

		Public ReadOnly Property Nome_whook() As WhereParameter
			Get
				If _Nome_whook_W Is Nothing Then
					_Nome_whook_W = TearOff.Nome_whook
				End If
				Return _Nome_whook_W
			End Get
		End Property

		Public ReadOnly Property Url_whook() As WhereParameter
			Get
				If _Url_whook_W Is Nothing Then
					_Url_whook_W = TearOff.Url_whook
				End If
				Return _Url_whook_W
			End Get
		End Property

		Public ReadOnly Property Hmacsecret_whook() As WhereParameter
			Get
				If _Hmacsecret_whook_W Is Nothing Then
					_Hmacsecret_whook_W = TearOff.Hmacsecret_whook
				End If
				Return _Hmacsecret_whook_W
			End Get
		End Property

		Public ReadOnly Property DataCriacao_whook() As WhereParameter
			Get
				If _DataCriacao_whook_W Is Nothing Then
					_DataCriacao_whook_W = TearOff.DataCriacao_whook
				End If
				Return _DataCriacao_whook_W
			End Get
		End Property

		Public ReadOnly Property UsuarioCriacao_whook() As WhereParameter
			Get
				If _UsuarioCriacao_whook_W Is Nothing Then
					_UsuarioCriacao_whook_W = TearOff.UsuarioCriacao_whook
				End If
				Return _UsuarioCriacao_whook_W
			End Get
		End Property

		Public ReadOnly Property DataAlteracao_whook() As WhereParameter
			Get
				If _DataAlteracao_whook_W Is Nothing Then
					_DataAlteracao_whook_W = TearOff.DataAlteracao_whook
				End If
				Return _DataAlteracao_whook_W
			End Get
		End Property

		Public ReadOnly Property UsuarioAlteracao_whook() As WhereParameter
			Get
				If _UsuarioAlteracao_whook_W Is Nothing Then
					_UsuarioAlteracao_whook_W = TearOff.UsuarioAlteracao_whook
				End If
				Return _UsuarioAlteracao_whook_W
			End Get
		End Property

		Public ReadOnly Property CodigoEvento_whook() As WhereParameter
			Get
				If _CodigoEvento_whook_W Is Nothing Then
					_CodigoEvento_whook_W = TearOff.CodigoEvento_whook
				End If
				Return _CodigoEvento_whook_W
			End Get
		End Property

		''' <summary>
		''' Clears both the per-column caches and the Query's where list. If only the caches were
		''' cleared, old conditions would stay in the query. If only the query were flushed, the
		''' properties would keep returning parameters that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

			_Codigo_whook_W = Nothing
			_Nome_whook_W = Nothing
			_Url_whook_W = Nothing
			_Hmacsecret_whook_W = Nothing
			_DataCriacao_whook_W = Nothing
			_UsuarioCriacao_whook_W = Nothing
			_DataAlteracao_whook_W = Nothing
			_UsuarioAlteracao_whook_W = Nothing
			_CodigoEvento_whook_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' All nine caches start as Nothing. A non-Nothing value means that column's condition is
		''' currently registered on the Query.
		''' </summary>
		Private _Codigo_whook_W As WhereParameter = Nothing
		Private _Nome_whook_W As WhereParameter = Nothing
		Private _Url_whook_W As WhereParameter = Nothing
		Private _Hmacsecret_whook_W As WhereParameter = Nothing
		Private _DataCriacao_whook_W As WhereParameter = Nothing
		Private _UsuarioCriacao_whook_W As WhereParameter = Nothing
		Private _DataAlteracao_whook_W As WhereParameter = Nothing
		Private _UsuarioAlteracao_whook_W As WhereParameter = Nothing
		Private _CodigoEvento_whook_W As WhereParameter = Nothing

        Private _entity As BusinessEntity

		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Builds and registers a new WhereParameter on every property read. The column name comes
		''' from ColumnNames and the typed definition comes from Parameters.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Codigo_whook() As WhereParameter
				Get
					' Every condition starts with the Equal operand, and the column constant and
					' its parameter definition are paired here. The parameter is registered under
					' QuerySource before it is returned, so it is already part of the query when
					' the caller sets its value.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_whook, Parameters.Codigo_whook, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nome_whook() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_whook, Parameters.Nome_whook, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Url_whook() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Url_whook, Parameters.Url_whook, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Hmacsecret_whook() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Hmacsecret_whook, Parameters.Hmacsecret_whook, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCriacao_whook() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCriacao_whook, Parameters.DataCriacao_whook, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsuarioCriacao_whook() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsuarioCriacao_whook, Parameters.UsuarioCriacao_whook, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlteracao_whook() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlteracao_whook, Parameters.DataAlteracao_whook, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsuarioAlteracao_whook() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsuarioAlteracao_whook, Parameters.UsuarioAlteracao_whook, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoEvento_whook() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoEvento_whook, Parameters.CodigoEvento_whook, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class

	End Class

	''' <summary>
	''' Lazily creates one WhereClause bound to this entity and returns the same instance
	''' afterwards, so its caches persist across calls until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property [Where]() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

    Private _whereClause As WhereClause = Nothing

	''' <summary>
	''' The aggregate counterpart of WhereClause. It caches one AggregateParameter per column,
	''' registers it through AddAggregateParameter, and is emptied by AggregateClauseReset.
	''' </summary>
	<ComVisible(False)>
        Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The first read registers an aggregate on Codigo_whook, and later reads return the cached
		''' object, so the column appears once.
		''' </summary>
		Public ReadOnly Property Codigo_whook() As AggregateParameter
			Get
				If _Codigo_whook_W Is Nothing Then
					_Codigo_whook_W = TearOff.Codigo_whook
				End If
				Return _Codigo_whook_W
			End Get
		End Property

		Public ReadOnly Property Nome_whook() As AggregateParameter
			Get
				If _Nome_whook_W Is Nothing Then
					_Nome_whook_W = TearOff.Nome_whook
				End If
				Return _Nome_whook_W
			End Get
		End Property

		Public ReadOnly Property Url_whook() As AggregateParameter
			Get
				If _Url_whook_W Is Nothing Then
					_Url_whook_W = TearOff.Url_whook
				End If
				Return _Url_whook_W
			End Get
		End Property

		Public ReadOnly Property Hmacsecret_whook() As AggregateParameter
			Get
				If _Hmacsecret_whook_W Is Nothing Then
					_Hmacsecret_whook_W = TearOff.Hmacsecret_whook
				End If
				Return _Hmacsecret_whook_W
			End Get
		End Property

		Public ReadOnly Property DataCriacao_whook() As AggregateParameter
			Get
				If _DataCriacao_whook_W Is Nothing Then
					_DataCriacao_whook_W = TearOff.DataCriacao_whook
				End If
				Return _DataCriacao_whook_W
			End Get
		End Property

		Public ReadOnly Property UsuarioCriacao_whook() As AggregateParameter
			Get
				If _UsuarioCriacao_whook_W Is Nothing Then
					_UsuarioCriacao_whook_W = TearOff.UsuarioCriacao_whook
				End If
				Return _UsuarioCriacao_whook_W
			End Get
		End Property

		Public ReadOnly Property DataAlteracao_whook() As AggregateParameter
			Get
				If _DataAlteracao_whook_W Is Nothing Then
					_DataAlteracao_whook_W = TearOff.DataAlteracao_whook
				End If
				Return _DataAlteracao_whook_W
			End Get
		End Property

		Public ReadOnly Property UsuarioAlteracao_whook() As AggregateParameter
			Get
				If _UsuarioAlteracao_whook_W Is Nothing Then
					_UsuarioAlteracao_whook_W = TearOff.UsuarioAlteracao_whook
				End If
				Return _UsuarioAlteracao_whook_W
			End Get
		End Property

		Public ReadOnly Property CodigoEvento_whook() As AggregateParameter
			Get
				If _CodigoEvento_whook_W Is Nothing Then
					_CodigoEvento_whook_W = TearOff.CodigoEvento_whook
				End If
				Return _CodigoEvento_whook_W
			End Get
		End Property

		''' <summary>
		''' Clears the nine caches and then flushes the Query's aggregate list. Both steps are
		''' needed for the same reason as in WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Codigo_whook_W = Nothing
		_Nome_whook_W = Nothing
		_Url_whook_W = Nothing
		_Hmacsecret_whook_W = Nothing
		_DataCriacao_whook_W = Nothing
		_UsuarioCriacao_whook_W = Nothing
		_DataAlteracao_whook_W = Nothing
		_UsuarioAlteracao_whook_W = Nothing
		_CodigoEvento_whook_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _Codigo_whook_W As AggregateParameter = Nothing
		Private _Nome_whook_W As AggregateParameter = Nothing
		Private _Url_whook_W As AggregateParameter = Nothing
		Private _Hmacsecret_whook_W As AggregateParameter = Nothing
		Private _DataCriacao_whook_W As AggregateParameter = Nothing
		Private _UsuarioCriacao_whook_W As AggregateParameter = Nothing
		Private _DataAlteracao_whook_W As AggregateParameter = Nothing
		Private _UsuarioAlteracao_whook_W As AggregateParameter = Nothing
		Private _CodigoEvento_whook_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity

		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Each property read creates and registers one more AggregateParameter. Going through
		''' TearOff can therefore add several aggregates on the same column.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Codigo_whook() As AggregateParameter
			Get
				' Unlike the where conditions, the aggregate is added without QuerySource. It
				' carries only the column name and the parameter definition.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_whook, Parameters.Codigo_whook)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Nome_whook() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nome_whook, Parameters.Nome_whook)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Url_whook() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Url_whook, Parameters.Url_whook)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Hmacsecret_whook() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Hmacsecret_whook, Parameters.Hmacsecret_whook)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCriacao_whook() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCriacao_whook, Parameters.DataCriacao_whook)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsuarioCriacao_whook() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsuarioCriacao_whook, Parameters.UsuarioCriacao_whook)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlteracao_whook() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlteracao_whook, Parameters.DataAlteracao_whook)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsuarioAlteracao_whook() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsuarioAlteracao_whook, Parameters.UsuarioAlteracao_whook)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodigoEvento_whook() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoEvento_whook, Parameters.CodigoEvento_whook)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class

	End Class

	''' <summary>
	''' Lazily creates one AggregateClause per entity, so its cached aggregates survive between
	''' calls.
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
	''' <summary>
	''' CreateParameters appends nine parameters with Codigo_whook last. The loop builds the column
	''' and "?" lists from the other eight, and the statement ends with SELECT ? = SCOPE_IDENTITY(),
	''' so positional binding gives the eight values to the INSERT and the identity to Codigo_whook.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strSQL As New System.Text.StringBuilder()
		Dim strSQL2 As New System.Text.StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' For each non-key parameter, the column name is its name without "@". The first two
		' iterations, for example, give "[Nome_whook],[Url_whook]," and "?,?,". The trailing comma
		' is removed later by ToString(0, Length - 1).
		For Each p As UAUADODB.Parameter In cmd.Parameters
			If p.Name <> Parameters.Codigo_whook.Name Then
				strSQL.Append("[")
				strSQL.Append(p.Name.Replace("@", ""))
				strSQL.Append("],")
				strSQL2.Append("?,")
			End If
		Next

		Dim Punction As UAUADODB.Parameter

		Punction = New UAUADODB.ParameterClass()

		' Codigo_whook becomes an output parameter, so the final "?" receives SCOPE_IDENTITY()
		' instead of sending a value. Moving it away from the end of CreateParameters would bind
		' the identity to the wrong placeholder.
		cmd.Parameters(Parameters.Codigo_whook.Name).Direction = ParameterDirectionEnum.adParamOutput
		' The three placeholders are the table name, the trimmed column list and the trimmed "?"
		' list. The fourth argument is the literal "?" that receives the new identity.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
						Me.QuerySource, _
						strSQL.ToString(0, strSQL.Length - 1), _
						strSQL2.ToString(0, strSQL2.Length - 1), _
						"?")

		Return cmd

	End Function

	''' <summary>
	''' Uses the same nine parameters as the insert. GetSQLUpdate builds the statement text from
	''' that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the key parameter is appended. The DELETE therefore depends solely on
	''' GetWherePrimaryKey matching Codigo_whook.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim where As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_Webhook.Parameters.Codigo_whook)

		' The text built from the command's parameters is placed ahead of the DELETE, as
		' LoadByPrimaryKey does with its dictionary. The two strings are joined with +=, in that
		' order.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' The order here sets the order of "?" placeholders in the insert. Codigo_whook must stay last
	''' because GetInsertCommand binds it to the trailing SCOPE_IDENTITY() placeholder.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Nome_whook)
		cmd.Parameters.Append(Parameters.Url_whook)
		cmd.Parameters.Append(Parameters.Hmacsecret_whook)
		cmd.Parameters.Append(Parameters.DataCriacao_whook)
		cmd.Parameters.Append(Parameters.UsuarioCriacao_whook)
		cmd.Parameters.Append(Parameters.DataAlteracao_whook)
		cmd.Parameters.Append(Parameters.UsuarioAlteracao_whook)
		cmd.Parameters.Append(Parameters.CodigoEvento_whook)
		cmd.Parameters.Append(Parameters.Codigo_whook)

	End Sub

	''' <summary>
	''' Names Codigo_whook as the only key column. GetWherePrimaryKey in the load and delete paths
	''' works from this list.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		return New String() {
			 "Codigo_whook"
			}

	End Function

	''' <summary>
	''' Names the same column as the identity, which matches the insert command leaving it out of
	''' the VALUES list.
	''' </summary>
	Protected Overrides Function GetIdentityField() as String
		return "Codigo_whook"
	End Function

	''' <summary>
	''' Index is zero-based, and out-of-range values are clamped rather than rejected. With 5 rows,
	''' Item(2) rewinds and moves twice to the third row. Item(7) moves 4 times, to the last row.
	''' Item(-1) stays on the first row.
	''' </summary>
	Public Sub Item(ByVal Index as Integer)

		' With an empty recordset, RowCount is 0, so any index of 0 or more takes this branch.
		' Rewind runs, and the loop from 0 to -2 makes no moves.
		If Index >= me.RowCount Then
			me.Rewind()

			' The loop runs RowCount - 1 times, which lands on the last row. With 5 rows, i goes
			' from 0 to 3 and makes four moves.
			For i As Integer = 0 to me.RowCount - 2
				me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			me.Rewind()
		Else 
			me.Rewind()

			' Makes exactly Index moves from the first row. Index 1 runs one iteration and lands
			' on the second row.
			For i As Integer = 0 to Index - 1
				me.MoveNext()
			Next
		End If

	End Sub

	''' <summary>
	''' Stays Nothing until Joins is first read. Then it is created and handed to the Query once.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Wraps one JoinParameter and exposes per-column join conditions keyed in its JoinConditions
	''' dictionary. Every column property and AddJoinCondition reuse an existing entry instead of
	''' adding a duplicate.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' The TearOff helper shares this clause's JoinParameter, so conditions it creates land in
		''' the same dictionary that AddJoinCondition and ClearJoinConditions use.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The column is recorded on the JoinParameter, so it stays there until ClearResultColumn
		''' is called.
		''' </summary>
		Public Sub AddResultColumn(ColumnName as String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
				_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the dictionary and the nine caches together. A cache that outlived the
		''' dictionary would return a condition that no longer belongs to the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
				_joinparameter.JoinConditions.Clear()
				_Codigo_whook_J = Nothing
				_Nome_whook_J = Nothing
				_Url_whook_J = Nothing
				_Hmacsecret_whook_J = Nothing
				_DataCriacao_whook_J = Nothing
				_UsuarioCriacao_whook_J = Nothing
				_DataAlteracao_whook_J = Nothing
				_UsuarioAlteracao_whook_J = Nothing
				_CodigoEvento_whook_J = Nothing
		End Sub

		''' <summary>
		''' Builds the dictionary key from the source column. Nothing gives the bare column name,
		''' while a clause with alias "W2" and Parameters.Url_whook gives "[W2].[Url_whook]". If
		''' that key already exists, the stored condition is returned and the Operand and
		''' ColumnParameter arguments are not applied to it.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim FromColumn As String

			' The bare name has the same form as the keys used by TearOffJoinParameter.
			' AddJoinCondition(Nothing, Parameters.Nome_whook) and Nome_whook therefore share one
			' dictionary entry.
			If FromJoinClause Is Nothing then
				FromColumn = ColumnParameter.Name.Replace("@", "")
			Else
				FromColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + "." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
		    
			Dim JoinConditonObject As JoinCondition

			' Checking the key first keeps one condition per source column. Calling this twice
			' with the same arguments returns the same object and adds nothing.
			If _joinparameter.JoinConditions.ContainsKey(FromColumn) Then
			    JoinConditonObject = _joinparameter.JoinConditions(FromColumn)
			Else
				JoinConditonObject = new JoinCondition(FromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
			    
				_joinparameter.AddJoinCondition(JoinConditonObject)
		    	
			End If
		    
			Return JoinConditonObject
		End Function

		''' <summary>
		''' The per-clause cache sits in front of a dictionary lookup that already deduplicates, so
		''' either path yields the same condition object for a given clause.
		''' </summary>
		Public ReadOnly Property Codigo_whook() As JoinCondition
			Get
				If _Codigo_whook_J Is Nothing Then
					_Codigo_whook_J = TearOff.Codigo_whook
				End If
				Return _Codigo_whook_J
			End Get
		End Property

		Public ReadOnly Property Nome_whook() As JoinCondition
			Get
				If _Nome_whook_J Is Nothing Then
					_Nome_whook_J = TearOff.Nome_whook
				End If
				Return _Nome_whook_J
			End Get
		End Property

		Public ReadOnly Property Url_whook() As JoinCondition
			Get
				If _Url_whook_J Is Nothing Then
					_Url_whook_J = TearOff.Url_whook
				End If
				Return _Url_whook_J
			End Get
		End Property

		Public ReadOnly Property Hmacsecret_whook() As JoinCondition
			Get
				If _Hmacsecret_whook_J Is Nothing Then
					_Hmacsecret_whook_J = TearOff.Hmacsecret_whook
				End If
				Return _Hmacsecret_whook_J
			End Get
		End Property

		Public ReadOnly Property DataCriacao_whook() As JoinCondition
			Get
				If _DataCriacao_whook_J Is Nothing Then
					_DataCriacao_whook_J = TearOff.DataCriacao_whook
				End If
				Return _DataCriacao_whook_J
			End Get
		End Property

		Public ReadOnly Property UsuarioCriacao_whook() As JoinCondition
			Get
				If _UsuarioCriacao_whook_J Is Nothing Then
					_UsuarioCriacao_whook_J = TearOff.UsuarioCriacao_whook
				End If
				Return _UsuarioCriacao_whook_J
			End Get
		End Property

		Public ReadOnly Property DataAlteracao_whook() As JoinCondition
			Get
				If _DataAlteracao_whook_J Is Nothing Then
					_DataAlteracao_whook_J = TearOff.DataAlteracao_whook
				End If
				Return _DataAlteracao_whook_J
			End Get
		End Property

		Public ReadOnly Property UsuarioAlteracao_whook() As JoinCondition
			Get
				If _UsuarioAlteracao_whook_J Is Nothing Then
					_UsuarioAlteracao_whook_J = TearOff.UsuarioAlteracao_whook
				End If
				Return _UsuarioAlteracao_whook_J
			End Get
		End Property

		Public ReadOnly Property CodigoEvento_whook() As JoinCondition
			Get
				If _CodigoEvento_whook_J Is Nothing Then
					_CodigoEvento_whook_J = TearOff.CodigoEvento_whook
				End If
				Return _CodigoEvento_whook_J
			End Get
		End Property


		Private _Codigo_whook_J As JoinCondition = Nothing
		Private _Nome_whook_J As JoinCondition = Nothing
		Private _Url_whook_J As JoinCondition = Nothing
		Private _Hmacsecret_whook_J As JoinCondition = Nothing
		Private _DataCriacao_whook_J As JoinCondition = Nothing
		Private _UsuarioCriacao_whook_J As JoinCondition = Nothing
		Private _DataAlteracao_whook_J As JoinCondition = Nothing
		Private _UsuarioAlteracao_whook_J As JoinCondition = Nothing
		Private _CodigoEvento_whook_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter

		Private _tearOff As TearOffJoinParameter 

		''' <summary>
		''' Gets or creates one JoinCondition per column, keyed by the bare column name. The table
		''' argument is "Webhook", and the operand always starts as Equal.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter
		        
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Codigo_whook() As JoinCondition

				Get

					Dim jJoinCondition As JoinCondition 

					' The dictionary is consulted before creating anything. That keeps repeated
					' reads, including reads through separate JoinClause wrappers of the same
					' JoinParameter, on a single condition.
					If Me._clause.JoinConditions.ContainsKey("Codigo_whook") Then
					    jJoinCondition = Me._clause.JoinConditions("Codigo_whook")
					Else
						' The fresh condition is built with an empty third argument and Nothing in
						' the sixth. It is added to the dictionary before being returned, so the
						' next read finds it.
						jJoinCondition = New JoinCondition("Codigo_whook", Parameters.Codigo_whook, "", WhereParameter.Operand.Equal, False, Nothing, "Webhook")
					    
						Me._clause.AddJoinCondition(jJoinCondition)
		    	
					End If

					Return jJoinCondition

				End Get

			End Property

			Public ReadOnly Property Nome_whook() As JoinCondition

				Get

					Dim jJoinCondition As JoinCondition 

					If Me._clause.JoinConditions.ContainsKey("Nome_whook") Then
					    jJoinCondition = Me._clause.JoinConditions("Nome_whook")
					Else
						jJoinCondition = New JoinCondition("Nome_whook", Parameters.Nome_whook, "", WhereParameter.Operand.Equal, False, Nothing, "Webhook")
					    
						Me._clause.AddJoinCondition(jJoinCondition)
		    	
					End If

					Return jJoinCondition

				End Get

			End Property

			Public ReadOnly Property Url_whook() As JoinCondition

				Get

					Dim jJoinCondition As JoinCondition 

					If Me._clause.JoinConditions.ContainsKey("Url_whook") Then
					    jJoinCondition = Me._clause.JoinConditions("Url_whook")
					Else
						jJoinCondition = New JoinCondition("Url_whook", Parameters.Url_whook, "", WhereParameter.Operand.Equal, False, Nothing, "Webhook")
					    
						Me._clause.AddJoinCondition(jJoinCondition)
		    	
					End If

					Return jJoinCondition

				End Get

			End Property

			Public ReadOnly Property Hmacsecret_whook() As JoinCondition

				Get

					Dim jJoinCondition As JoinCondition 

					If Me._clause.JoinConditions.ContainsKey("Hmacsecret_whook") Then
					    jJoinCondition = Me._clause.JoinConditions("Hmacsecret_whook")
					Else
						jJoinCondition = New JoinCondition("Hmacsecret_whook", Parameters.Hmacsecret_whook, "", WhereParameter.Operand.Equal, False, Nothing, "Webhook")
					    
						Me._clause.AddJoinCondition(jJoinCondition)
		    	
					End If

					Return jJoinCondition

				End Get

			End Property

			Public ReadOnly Property DataCriacao_whook() As JoinCondition

				Get

					Dim jJoinCondition As JoinCondition 

					If Me._clause.JoinConditions.ContainsKey("DataCriacao_whook") Then
					    jJoinCondition = Me._clause.JoinConditions("DataCriacao_whook")
					Else
						jJoinCondition = New JoinCondition("DataCriacao_whook", Parameters.DataCriacao_whook, "", WhereParameter.Operand.Equal, False, Nothing, "Webhook")
					    
						Me._clause.AddJoinCondition(jJoinCondition)
		    	
					End If

					Return jJoinCondition

				End Get

			End Property

			Public ReadOnly Property UsuarioCriacao_whook() As JoinCondition

				Get

					Dim jJoinCondition As JoinCondition 

					If Me._clause.JoinConditions.ContainsKey("UsuarioCriacao_whook") Then
					    jJoinCondition = Me._clause.JoinConditions("UsuarioCriacao_whook")
					Else
						jJoinCondition = New JoinCondition("UsuarioCriacao_whook", Parameters.UsuarioCriacao_whook, "", WhereParameter.Operand.Equal, False, Nothing, "Webhook")
					    
						Me._clause.AddJoinCondition(jJoinCondition)
		    	
					End If

					Return jJoinCondition

				End Get

			End Property

			Public ReadOnly Property DataAlteracao_whook() As JoinCondition

				Get

					Dim jJoinCondition As JoinCondition 

					If Me._clause.JoinConditions.ContainsKey("DataAlteracao_whook") Then
					    jJoinCondition = Me._clause.JoinConditions("DataAlteracao_whook")
					Else
						jJoinCondition = New JoinCondition("DataAlteracao_whook", Parameters.DataAlteracao_whook, "", WhereParameter.Operand.Equal, False, Nothing, "Webhook")
					    
						Me._clause.AddJoinCondition(jJoinCondition)
		    	
					End If

					Return jJoinCondition

				End Get

			End Property

			Public ReadOnly Property UsuarioAlteracao_whook() As JoinCondition

				Get

					Dim jJoinCondition As JoinCondition 

					If Me._clause.JoinConditions.ContainsKey("UsuarioAlteracao_whook") Then
					    jJoinCondition = Me._clause.JoinConditions("UsuarioAlteracao_whook")
					Else
						jJoinCondition = New JoinCondition("UsuarioAlteracao_whook", Parameters.UsuarioAlteracao_whook, "", WhereParameter.Operand.Equal, False, Nothing, "Webhook")
					    
						Me._clause.AddJoinCondition(jJoinCondition)
		    	
					End If

					Return jJoinCondition

				End Get

			End Property

			Public ReadOnly Property CodigoEvento_whook() As JoinCondition

				Get

					Dim jJoinCondition As JoinCondition 

					If Me._clause.JoinConditions.ContainsKey("CodigoEvento_whook") Then
					    jJoinCondition = Me._clause.JoinConditions("CodigoEvento_whook")
					Else
						jJoinCondition = New JoinCondition("CodigoEvento_whook", Parameters.CodigoEvento_whook, "", WhereParameter.Operand.Equal, False, Nothing, "Webhook")
					    
						Me._clause.AddJoinCondition(jJoinCondition)
		    	
					End If

					Return jJoinCondition

				End Get

			End Property


			Private _clause as JoinParameter
		End Class
	End Class
	
	''' <summary>
	''' Indexes the base join list by alias and wraps each entry in a JoinClause.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause on every lookup, so its column caches are not shared between
		''' lookups. The conditions still reach one JoinParameter dictionary. An alias that is not
		''' in the list returns Nothing, and the caller must check for it.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

			Get

				If MyBase.Contains(JoinedAlias) Then
					Return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If

			End Get

		End Property

	End Class

	''' <summary>
	''' The proxy is registered with Query.SetJoins only on first access. Later reads return the
	''' same proxy, so joins added to it are already visible to the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get

	End Property

	''' <summary>
	''' The single validation entry point used by AddNew, Insert and Alter. Exceptions from the
	''' not-null check propagate to the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(objWebhookInfo As WebhookInfo)
		Try

			ValidaDadosNotNull(objWebhookInfo)

		Catch ex As Exception

			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Codigo_whook As Integer)

	End Sub

	''' <summary>
	''' Collects every missing required column before throwing, instead of stopping at the first
	''' one. With Nome_whook and Url_whook both Nothing, the message argument is
	''' "Nome_whook,Url_whook,", trailing comma included.
	''' </summary>
	Private Sub ValidaDadosNotNull(objWebhookInfo as WebhookInfo)

		Dim strTemp as String= ""
		Try
			' Only Nome_whook, Url_whook, Hmacsecret_whook, DataCriacao_whook and
			' UsuarioCriacao_whook are required. The alteration columns and CodigoEvento_whook are
			' not checked.
			If objWebhookInfo.Nome_whook Is Nothing Then
				strTemp += "Nome_whook,"
			End If
			If objWebhookInfo.Url_whook Is Nothing Then
				strTemp += "Url_whook,"
			End If
			If objWebhookInfo.Hmacsecret_whook Is Nothing Then
				strTemp += "Hmacsecret_whook,"
			End If
			' DataCriacao_whook is a DateTime value and cannot be Nothing. Instead, it counts as
			' missing when it equals the midnight value that CDate produces from this literal.
			If objWebhookInfo.DataCriacao_whook = CDate("#12:00:00 AM#") Then
				strTemp += "DataCriacao_whook,"
			End If
			If objWebhookInfo.UsuarioCriacao_whook Is Nothing Then
				strTemp += "UsuarioCriacao_whook,"
			End If

			' The check is left out when no column was flagged, so a complete object passes
			' without an exception.
			if(strTemp <> "") Then
				Throw new ExceptionValoresInvalidos("", strTemp)
			End if


		Catch ex As Exception

			Throw
		End Try
	End Sub

	''' <summary>
	''' Fills a row of the loaded recordset from the info object instead of writing to the database.
	''' If rows are loaded and one matches the key, that row is overwritten. Otherwise, or when
	''' nothing is loaded, a new row is added first.
	''' </summary>
	Public Overloads Sub AddNew(objWebhookInfo as WebhookInfo)
		Try

			ValidaDados(objWebhookInfo)

			' FindByPrimaryKey is only attempted when rows exist. With RowCount 0, a new row is
			' always added.
			If MyBase.RowCount <> 0 Then
				' Positions the recordset on the row whose key matches the info object. EOF
				' afterwards means no such row exists.
				MyBase.FindByPrimaryKey(objWebhookInfo)
				If MyBase.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
            		
			' Codigo_whook is not copied. It is the identity column, so a new row gets its key
			' from the database, and an existing row keeps the key it was found by.
			Me.Nome_whook = objWebhookInfo.Nome_whook
			Me.Url_whook = objWebhookInfo.Url_whook
			Me.Hmacsecret_whook = objWebhookInfo.Hmacsecret_whook
			Me.DataCriacao_whook = objWebhookInfo.DataCriacao_whook
			Me.UsuarioCriacao_whook = objWebhookInfo.UsuarioCriacao_whook
			' Column nulls are carried across through SetColumnNull. Copying the typed value of a
			' null column instead would store a value where the source has none.
			If objWebhookInfo.IsColumnNull(objWebhookInfo.ColumnNames().DataAlteracao_whook) Then
				MyBase.SetColumnNull(objWebhookInfo.ColumnNames().DataAlteracao_whook)
			Else
				Me.DataAlteracao_whook = objWebhookInfo.DataAlteracao_whook
			End If
			If objWebhookInfo.IsColumnNull(objWebhookInfo.ColumnNames().UsuarioAlteracao_whook) Then
				MyBase.SetColumnNull(objWebhookInfo.ColumnNames().UsuarioAlteracao_whook)
			Else
				Me.UsuarioAlteracao_whook = objWebhookInfo.UsuarioAlteracao_whook
			End If
			' CodigoEvento_whook is copied without a null check, unlike the two alteration columns
			' before it.
			Me.CodigoEvento_whook = objWebhookInfo.CodigoEvento_whook
		Catch
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates and then delegates to the base Insert. The key is read from the info object only
	''' after that call, so the caller receives whatever Codigo_whook the object holds at that
	''' point.
	''' </summary>
	Public Function Insert(objWebhookInfo as WebhookInfo) As Integer
		Try
		    
			ValidaDados(objWebhookInfo)
		    
			MyBase.Insert(objWebhookInfo)
		    
			Return objWebhookInfo.Codigo_whook

		Catch
			Throw
		End Try
	End Function

	''' <summary>
	''' Runs the same required-column check as Insert before the base Alter, so an update cannot
	''' clear one of the five required columns.
	''' </summary>
	Public Sub Alter(objWebhookInfo as WebhookInfo)
		Try
            
            ValidaDados(objWebhookInfo)
		    
			MyBase.Alter(objWebhookInfo)
		    
		Catch
			Throw
		End Try

	End Sub

	''' <summary>
	''' Wraps the key in a WebhookInfo that has only Codigo_whook set and delegates to the object
	''' overload. The key is the only value the delete path uses.
	''' </summary>
	Public Sub Delete(ByVal Codigo_whook As Integer)

		Try

			ValidaDELETE(Codigo_whook)

			Dim objWebhookInfo As new WebhookInfo()

			objWebhookInfo.Codigo_whook = Codigo_whook

			Delete(objWebhookInfo)

		Catch
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes through the base class and then removes the same row from the in-memory recordset,
	''' so loaded data stays in step with the table without a reload.
	''' </summary>
	Public Sub Delete(objWebhookInfo As WebhookInfo)

		Dim objWebhook As New Webhook()

		Try

			ValidaDELETE(objWebhookInfo.Codigo_whook)

			MyBase.Delete(objWebhookInfo)

			' The local cleanup runs only when rows are loaded. With none, there is nothing to
			' keep in step.
			If MyBase.RowCount <> 0 Then

				' FindByPrimaryKey moves the cursor, so the current position and filter are stored
				' first and put back afterwards. Callers iterating the recordset keep their place.
				MyBase.ArmazenarPosicaoEFiltro()

				Dim objWebhookInfoFIND As New WebhookInfo()

				objWebhookInfoFIND.Codigo_whook = objWebhookInfo.Codigo_whook

				' Searches with a fresh info object that carries only the key, so no other field
				' affects the match.
				MyBase.FindByPrimaryKey(objWebhookInfoFIND)

				If Not MyBase.DefaultView.EOF Then

					' Removes only the current row. AcceptChanges then commits that removal
					' locally, so the row is not treated as a pending change.
					MyBase.DefaultView.Delete(AffectEnum.adAffectCurrent)

					MyBase.AcceptChanges(AffectEnum.adAffectCurrent)

				End If

				' Runs whether or not a matching row was found, so the stored position and filter
				' are always restored once they have been saved.
				MyBase.RestaurarPosicaoFiltro()

			End If

		Catch
			Throw
		End Try

	End Sub

	Public Function GetInfoData() As WebhookInfo

		Dim objWebhookInfo AS WebhookInfo = New WebhookInfo()

		' The copy is skipped when the recordset is past the end or before the start, that is,
		' when there is no current row. In that case the returned object has no values set.
		If Not MyBase.DefaultView.EOF AndAlso Not MyBase.DefaultView.BOF Then
			objWebhookInfo.Codigo_whook = Me.Codigo_whook
			objWebhookInfo.Nome_whook = Me.Nome_whook
			objWebhookInfo.Url_whook = Me.Url_whook
			objWebhookInfo.Hmacsecret_whook = Me.Hmacsecret_whook
			objWebhookInfo.DataCriacao_whook = Me.DataCriacao_whook
			objWebhookInfo.UsuarioCriacao_whook = Me.UsuarioCriacao_whook
			' The two alteration columns are copied only when not null, so a null column leaves
			' the corresponding info property unset instead of taking a converted typed value.
			If Not MyBase.IsColumnNull("DataAlteracao_whook") Then
				objWebhookInfo.DataAlteracao_whook = Me.DataAlteracao_whook
			End If
			If Not MyBase.IsColumnNull("UsuarioAlteracao_whook") Then
				objWebhookInfo.UsuarioAlteracao_whook = Me.UsuarioAlteracao_whook
			End If
			objWebhookInfo.CodigoEvento_whook = Me.CodigoEvento_whook
		End If

		Return objWebhookInfo
	End Function

    ''' <summary>
    ''' Nothing is cached here. Each property read calls CriaADODBAParameter again with the column's
    ''' "@" name, SQL type and size. The insert builder derives column names by removing "@", so
    ''' each name here must match its column in ColumnNames.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters
        
        Public Shared ReadOnly Property Codigo_whook As UAUADODB.Parameter
            Get
                ' Integer and date parameters pass a size of 0. The VarChar parameters carry their
                ' lengths: 120 for Nome_whook, 255 for Url_whook and Hmacsecret_whook, and 8 for
                ' both user columns.
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_whook", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Nome_whook As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Nome_whook", System.Data.SqlDbType.VarChar, 120)
            End Get
        End Property
        
        Public Shared ReadOnly Property Url_whook As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Url_whook", System.Data.SqlDbType.VarChar, 255)
            End Get
        End Property
        
        Public Shared ReadOnly Property Hmacsecret_whook As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Hmacsecret_whook", System.Data.SqlDbType.VarChar, 255)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataCriacao_whook As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCriacao_whook", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsuarioCriacao_whook As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsuarioCriacao_whook", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataAlteracao_whook As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlteracao_whook", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsuarioAlteracao_whook As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsuarioAlteracao_whook", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodigoEvento_whook As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoEvento_whook", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        	
    End Class
End Class
