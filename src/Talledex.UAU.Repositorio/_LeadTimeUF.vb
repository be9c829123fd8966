' Maps the LeadTimeUF table onto a SqlClientEntity. Typed and string properties read and write
' columns of the current row through the base GetField and Get/Set helpers, keyed by the constants
' in ColumnNames. The nested WhereClause, AggregateClause and JoinClause classes build query
' conditions lazily. On first access a property asks its TearOff class to create a parameter,
' registers it on the entity's Query, and caches it until the matching reset. The Parameters class
' and CreateParameters feed the insert, update and delete commands the base class asks for.
' AddNew, Insert, Alter and Delete take a LeadTimeUFInfo and run ValidaDados before handing off to
' the base, and GetInfoData copies the current row back out.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Abstract entity for the LeadTimeUF table. Every SQL text built here names the table through
''' QuerySource, which the constructor sets, so all loads, inserts and deletes target whatever that
''' value holds.
''' </summary>
Public MustInherit Class _LeadTimeUF
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is read by LoadAll, LoadByPrimaryKey, the insert and delete commands and the
		' where tear-offs; changing it here redirects all of them at once.
		Me.QuerySource = "LeadTimeUF"
	End Sub

	''' <summary>
	''' Pure pass-through to the base. The Overloads AddNew further down takes a LeadTimeUFInfo and
	''' calls MyBase.AddNew directly, so it does not route through this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' A Nothing parameter list means no declaration text is needed, so the whole table is loaded
	''' as a plain text command.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Num_leaduf As Integer) As Boolean
		Dim parametros As ListDictionary = New ListDictionary()
		Dim where As String = ""
		' The dictionary key is a Parameter object that Parameters.Num_leaduf builds fresh on each
		' call, and the value is the requested key.
		parametros.Add(Parameters.Num_leaduf, Num_leaduf)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' At this point where is still the empty string, so this line only writes the prefix
		' ending in "WHERE ". The real condition is taken from the assignment on the next line and
		' concatenated at the return.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
		where = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & where, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Created once per entity on first use of ColumnNamesCOM and reused after that.
	''' </summary>
	Private _columnNamesCOM As LeadTimeUFColumnNames = Nothing

	''' <summary>
	''' Gives COM callers the column names as instance properties, because the ColumnNames class
	''' holds Consts and is marked ComVisible(False).
	''' </summary>
	Public Function ColumnNamesCOM() As LeadTimeUFColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New LeadTimeUFColumnNames()
		End If
		Return _columnNamesCOM
	End Function

#Region "Properties"
	''' <summary>
	''' Each typed property passes both its MyFields slot and its column name to GetField and reads
	''' or writes the value of the current row through the matching typed base helper.
	''' </summary>
	Public Overridable Property Num_leaduf() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_leaduf, ColumnNames.Num_leaduf))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_leaduf, ColumnNames.Num_leaduf), Value)
		End Set
	End Property

	Public Overridable Property CodNacaoUF_leaduf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodNacaoUF_leaduf, ColumnNames.CodNacaoUF_leaduf))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodNacaoUF_leaduf, ColumnNames.CodNacaoUF_leaduf), Value)
		End Set
	End Property

	Public Overridable Property DescUF_leaduf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.DescUF_leaduf, ColumnNames.DescUF_leaduf))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.DescUF_leaduf, ColumnNames.DescUF_leaduf), Value)
		End Set
	End Property

	''' <summary>
	''' Byte on the .NET side, matching the TinyInt type that Parameters.Tipo_leaduf declares.
	''' </summary>
	Public Overridable Property Tipo_leaduf() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Tipo_leaduf, ColumnNames.Tipo_leaduf))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Tipo_leaduf, ColumnNames.Tipo_leaduf), Value)
		End Set
	End Property

	Public Overridable Property QtdeDias_leaduf() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.QtdeDias_leaduf, ColumnNames.QtdeDias_leaduf))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.QtdeDias_leaduf, ColumnNames.QtdeDias_leaduf), Value)
		End Set
	End Property

	Public Overridable Property UsuarioAlt_leaduf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsuarioAlt_leaduf, ColumnNames.UsuarioAlt_leaduf))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsuarioAlt_leaduf, ColumnNames.UsuarioAlt_leaduf), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_leaduf() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_leaduf, ColumnNames.DataAlt_leaduf))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_leaduf, ColumnNames.DataAlt_leaduf), Value)
		End Set
	End Property

	''' <summary>
	''' Byte backed by TinyInt. AddNew and GetInfoData check this column for null before they touch
	''' the typed property.
	''' </summary>
	Public Overridable Property Anexo_leaduf() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexo_leaduf, ColumnNames.Anexo_leaduf))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexo_leaduf, ColumnNames.Anexo_leaduf), Value)
		End Set
	End Property
#End Region

#Region "String Properties"
	''' <summary>
	''' The string getters return String.Empty for a null column, so callers cannot tell null from
	''' empty. The setters do the reverse: String.Empty, and also Nothing because VB's string =
	''' treats Nothing as equal to "", sets the column to null. Any other text is converted by the
	''' base and assigned through the typed property. For example, "42" stores 42, and "" stores
	''' null.
	''' </summary>
	Public Overridable Property s_Num_leaduf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_leaduf) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_leaduf, ColumnNames.Num_leaduf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_leaduf)
			Else
				Me.Num_leaduf = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodNacaoUF_leaduf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodNacaoUF_leaduf) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodNacaoUF_leaduf, ColumnNames.CodNacaoUF_leaduf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodNacaoUF_leaduf)
			Else
				Me.CodNacaoUF_leaduf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DescUF_leaduf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DescUF_leaduf) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.DescUF_leaduf, ColumnNames.DescUF_leaduf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DescUF_leaduf)
			Else
				Me.DescUF_leaduf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_leaduf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Tipo_leaduf) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_leaduf, ColumnNames.Tipo_leaduf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Tipo_leaduf)
			Else
				Me.Tipo_leaduf = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_QtdeDias_leaduf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.QtdeDias_leaduf) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.QtdeDias_leaduf, ColumnNames.QtdeDias_leaduf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.QtdeDias_leaduf)
			Else
				Me.QtdeDias_leaduf = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsuarioAlt_leaduf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsuarioAlt_leaduf) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsuarioAlt_leaduf, ColumnNames.UsuarioAlt_leaduf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsuarioAlt_leaduf)
			Else
				Me.UsuarioAlt_leaduf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text is parsed to DateTime by SetDateTimeAsString, so the accepted formats are whatever that
	''' base helper allows.
	''' </summary>
	Public Overridable Property s_DataAlt_leaduf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataAlt_leaduf) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_leaduf, ColumnNames.DataAlt_leaduf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataAlt_leaduf)
			Else
				Me.DataAlt_leaduf = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexo_leaduf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Anexo_leaduf) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexo_leaduf, ColumnNames.Anexo_leaduf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Anexo_leaduf)
			Else
				Me.Anexo_leaduf = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
#End Region

#Region "Where Clause"
	''' <summary>
	''' Each property asks TearOff only while its cached field is Nothing, so repeated reads return
	''' the same WhereParameter and register it on the Query only once. WhereClauseReset clears the
	''' cache and flushes the Query's where parameters together; clearing only one of them would
	''' leave the two out of step.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, every read here creates a new
		''' WhereParameter with the Equal operand and adds it to the Query. Reading
		''' TearOff.Num_leaduf twice therefore adds two conditions on the same column.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public ReadOnly Property Num_leaduf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_leaduf, Parameters.Num_leaduf, WhereParameter.Operand.Equal)
					' Reaches the entity through the owning clause's private _entity, which a
					' nested class can see, and registers the parameter under the entity's
					' QuerySource.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodNacaoUF_leaduf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodNacaoUF_leaduf, Parameters.CodNacaoUF_leaduf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescUF_leaduf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescUF_leaduf, Parameters.DescUF_leaduf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_leaduf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_leaduf, Parameters.Tipo_leaduf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeDias_leaduf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeDias_leaduf, Parameters.QtdeDias_leaduf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsuarioAlt_leaduf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsuarioAlt_leaduf, Parameters.UsuarioAlt_leaduf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_leaduf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_leaduf, Parameters.DataAlt_leaduf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexo_leaduf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexo_leaduf, Parameters.Anexo_leaduf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The WhereClause this tear-off registers through; the TearOff property passes Me.
			''' </summary>
			Private _clause as WhereClause

			Public Sub New(ByVal clause as WhereClause)

				Me._clause = clause

			End Sub

		End Class
#End Region

		Public ReadOnly Property Num_leaduf() As WhereParameter 
			Get
				If Me._Num_leaduf_W Is Nothing = True Then
					Me._Num_leaduf_W = TearOff.Num_leaduf
				End If
				Return Me._Num_leaduf_W
			End Get
		End Property

		Public ReadOnly Property CodNacaoUF_leaduf() As WhereParameter 
			Get
				If Me._CodNacaoUF_leaduf_W Is Nothing = True Then
					Me._CodNacaoUF_leaduf_W = TearOff.CodNacaoUF_leaduf
				End If
				Return Me._CodNacaoUF_leaduf_W
			End Get
		End Property

		Public ReadOnly Property DescUF_leaduf() As WhereParameter 
			Get
				If Me._DescUF_leaduf_W Is Nothing = True Then
					Me._DescUF_leaduf_W = TearOff.DescUF_leaduf
				End If
				Return Me._DescUF_leaduf_W
			End Get
		End Property

		Public ReadOnly Property Tipo_leaduf() As WhereParameter 
			Get
				If Me._Tipo_leaduf_W Is Nothing = True Then
					Me._Tipo_leaduf_W = TearOff.Tipo_leaduf
				End If
				Return Me._Tipo_leaduf_W
			End Get
		End Property

		Public ReadOnly Property QtdeDias_leaduf() As WhereParameter 
			Get
				If Me._QtdeDias_leaduf_W Is Nothing = True Then
					Me._QtdeDias_leaduf_W = TearOff.QtdeDias_leaduf
				End If
				Return Me._QtdeDias_leaduf_W
			End Get
		End Property

		Public ReadOnly Property UsuarioAlt_leaduf() As WhereParameter 
			Get
				If Me._UsuarioAlt_leaduf_W Is Nothing = True Then
					Me._UsuarioAlt_leaduf_W = TearOff.UsuarioAlt_leaduf
				End If
				Return Me._UsuarioAlt_leaduf_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_leaduf() As WhereParameter 
			Get
				If Me._DataAlt_leaduf_W Is Nothing = True Then
					Me._DataAlt_leaduf_W = TearOff.DataAlt_leaduf
				End If
				Return Me._DataAlt_leaduf_W
			End Get
		End Property

		Public ReadOnly Property Anexo_leaduf() As WhereParameter 
			Get
				If Me._Anexo_leaduf_W Is Nothing = True Then
					Me._Anexo_leaduf_W = TearOff.Anexo_leaduf
				End If
				Return Me._Anexo_leaduf_W
			End Get
		End Property

		Private _Num_leaduf_W As WhereParameter = Nothing
		Private _CodNacaoUF_leaduf_W As WhereParameter = Nothing
		Private _DescUF_leaduf_W As WhereParameter = Nothing
		Private _Tipo_leaduf_W As WhereParameter = Nothing
		Private _QtdeDias_leaduf_W As WhereParameter = Nothing
		Private _UsuarioAlt_leaduf_W As WhereParameter = Nothing
		Private _DataAlt_leaduf_W As WhereParameter = Nothing
		Private _Anexo_leaduf_W As WhereParameter = Nothing

		''' <summary>
		''' Drops all eight cached parameters and then flushes the Query's where list. After this,
		''' the next property read creates and registers a fresh parameter.
		''' </summary>
		Public Sub WhereClauseReset()

			Me._Num_leaduf_W = Nothing
			Me._CodNacaoUF_leaduf_W = Nothing
			Me._DescUF_leaduf_W = Nothing
			Me._Tipo_leaduf_W = Nothing
			Me._QtdeDias_leaduf_W = Nothing
			Me._UsuarioAlt_leaduf_W = Nothing
			Me._DataAlt_leaduf_W = Nothing
			Me._Anexo_leaduf_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' The entity whose Query collects the parameters; the Where property passes the owning
		''' entity.
		''' </summary>
		Private _entity as BusinessEntity

		Public Sub New(ByVal entity as BusinessEntity)

			Me._entity = entity

		End Sub


		''' <summary>
		''' Built once on first use; every cached property above relies on it to create its
		''' parameter.
		''' </summary>
		Private _tearOff As TearOffWhereParameter = Nothing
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
	''' Mirrors WhereClause for aggregates. Properties cache an AggregateParameter that the tear-off
	''' creates and adds to the Query, and AggregateClauseReset clears the cache together with the
	''' Query's aggregate list.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _entity as BusinessEntity

		Public ReadOnly Property Num_leaduf() As AggregateParameter
			Get
				If Me._Num_leaduf_W Is Nothing = True Then
					_Num_leaduf_W = TearOff.Num_leaduf
				End If
				Return _Num_leaduf_W
			End Get
		End Property

		Public ReadOnly Property CodNacaoUF_leaduf() As AggregateParameter
			Get
				If Me._CodNacaoUF_leaduf_W Is Nothing = True Then
					_CodNacaoUF_leaduf_W = TearOff.CodNacaoUF_leaduf
				End If
				Return _CodNacaoUF_leaduf_W
			End Get
		End Property

		Public ReadOnly Property DescUF_leaduf() As AggregateParameter
			Get
				If Me._DescUF_leaduf_W Is Nothing = True Then
					_DescUF_leaduf_W = TearOff.DescUF_leaduf
				End If
				Return _DescUF_leaduf_W
			End Get
		End Property

		Public ReadOnly Property Tipo_leaduf() As AggregateParameter
			Get
				If Me._Tipo_leaduf_W Is Nothing = True Then
					_Tipo_leaduf_W = TearOff.Tipo_leaduf
				End If
				Return _Tipo_leaduf_W
			End Get
		End Property

		Public ReadOnly Property QtdeDias_leaduf() As AggregateParameter
			Get
				If Me._QtdeDias_leaduf_W Is Nothing = True Then
					_QtdeDias_leaduf_W = TearOff.QtdeDias_leaduf
				End If
				Return _QtdeDias_leaduf_W
			End Get
		End Property

		Public ReadOnly Property UsuarioAlt_leaduf() As AggregateParameter
			Get
				If Me._UsuarioAlt_leaduf_W Is Nothing = True Then
					_UsuarioAlt_leaduf_W = TearOff.UsuarioAlt_leaduf
				End If
				Return _UsuarioAlt_leaduf_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_leaduf() As AggregateParameter
			Get
				If Me._DataAlt_leaduf_W Is Nothing = True Then
					_DataAlt_leaduf_W = TearOff.DataAlt_leaduf
				End If
				Return _DataAlt_leaduf_W
			End Get
		End Property

		Public ReadOnly Property Anexo_leaduf() As AggregateParameter
			Get
				If Me._Anexo_leaduf_W Is Nothing = True Then
					_Anexo_leaduf_W = TearOff.Anexo_leaduf
				End If
				Return _Anexo_leaduf_W
			End Get
		End Property

		Private _Num_leaduf_W As AggregateParameter = Nothing
		Private _CodNacaoUF_leaduf_W As AggregateParameter = Nothing
		Private _DescUF_leaduf_W As AggregateParameter = Nothing
		Private _Tipo_leaduf_W As AggregateParameter = Nothing
		Private _QtdeDias_leaduf_W As AggregateParameter = Nothing
		Private _UsuarioAlt_leaduf_W As AggregateParameter = Nothing
		Private _DataAlt_leaduf_W As AggregateParameter = Nothing
		Private _Anexo_leaduf_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the eight cached aggregate parameters and flushes the Query's aggregate list, so
		''' later reads build new ones.
		''' </summary>
		Public Sub AggregateClauseReset()

			Me._Num_leaduf_W = Nothing
			Me._CodNacaoUF_leaduf_W = Nothing
			Me._DescUF_leaduf_W = Nothing
			Me._Tipo_leaduf_W = Nothing
			Me._QtdeDias_leaduf_W = Nothing
			Me._UsuarioAlt_leaduf_W = Nothing
			Me._DataAlt_leaduf_W = Nothing
			Me._Anexo_leaduf_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read creates a new AggregateParameter for the column and adds it to the Query with
		''' no table argument, so two reads add two aggregates on the same column.
		''' </summary>
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public ReadOnly Property Num_leaduf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_leaduf, Parameters.Num_leaduf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodNacaoUF_leaduf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodNacaoUF_leaduf, Parameters.CodNacaoUF_leaduf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescUF_leaduf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescUF_leaduf, Parameters.DescUF_leaduf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_leaduf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_leaduf, Parameters.Tipo_leaduf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeDias_leaduf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeDias_leaduf, Parameters.QtdeDias_leaduf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsuarioAlt_leaduf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsuarioAlt_leaduf, Parameters.UsuarioAlt_leaduf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_leaduf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_leaduf, Parameters.DataAlt_leaduf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexo_leaduf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexo_leaduf, Parameters.Anexo_leaduf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause

			Public Sub New(ByVal clause as AggregateClause)

				Me._clause = clause

			End Sub

		End Class
#End Region

		Private _tearOff As TearOffAggregateParameter = Nothing
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class
#End Region

#Region "JoinClause Class"
''' <summary>
''' Wraps one JoinParameter taken from JoinsProxy, so changes to result columns and join conditions
''' made here go straight into that shared JoinParameter.
''' </summary>
<ComVisible(False)> Public Class JoinClause

	Public Sub New(ByVal JParameter As JoinParameter)
		Me._joinparameter = JParameter
	End Sub

	Public Sub AddResultColumn(ByVal ColumnName As String)
		_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		_joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Empties the JoinParameter's condition dictionary and also the eight cached conditions.
	''' Without clearing the cache, the properties would keep returning conditions that are no
	''' longer in the dictionary.
	''' </summary>
	Protected Sub ClearJoinConditions()
		_joinparameter.JoinConditions.Clear()
		_Num_leaduf_J = Nothing
		_CodNacaoUF_leaduf_J = Nothing
		_DescUF_leaduf_J = Nothing
		_Tipo_leaduf_J = Nothing
		_QtdeDias_leaduf_J = Nothing
		_UsuarioAlt_leaduf_J = Nothing
		_DataAlt_leaduf_J = Nothing
		_Anexo_leaduf_J = Nothing
	End Sub

	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

		Dim condition As JoinCondition
		Dim ColumnName As String

		If FromJoinClause Is Nothing Then 
			ColumnName = ColumnParameter.Name.Replace("@", "")
		Else
			ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
		End If

		If _joinparameter.JoinConditions.ContainsKey(ColumnName) = True Then
			condition = _joinparameter.JoinConditions.Item(ColumnName)
		Else
			' A new condition stores the derived name, the parameter and the operand, with the
			' remaining constructor arguments fixed, and is added to the JoinParameter.
			condition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(condition)
		End If

		Return condition
	End Function

#Region "JoinParameter TearOff's"
		''' <summary>
		''' Keys conditions by the plain column name. That is the same key AddJoinCondition derives
		''' when FromJoinClause is Nothing, so both paths find and share one entry per column. A
		''' missing entry is created with the Equal operand, "LeadTimeUF" as the final constructor
		''' argument, and added to the JoinParameter.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter

		Public ReadOnly Property Num_leaduf() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Num_leaduf) = True Then
					Return _clause.JoinConditions.Item(ColumnNames.Num_leaduf)
				Else
					where = New JoinCondition(ColumnNames.Num_leaduf, Parameters.Num_leaduf, "", WhereParameter.Operand.Equal, False, Nothing, "LeadTimeUF")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodNacaoUF_leaduf() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.CodNacaoUF_leaduf) = True Then
					Return _clause.JoinConditions.Item(ColumnNames.CodNacaoUF_leaduf)
				Else
					where = New JoinCondition(ColumnNames.CodNacaoUF_leaduf, Parameters.CodNacaoUF_leaduf, "", WhereParameter.Operand.Equal, False, Nothing, "LeadTimeUF")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DescUF_leaduf() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.DescUF_leaduf) = True Then
					Return _clause.JoinConditions.Item(ColumnNames.DescUF_leaduf)
				Else
					where = New JoinCondition(ColumnNames.DescUF_leaduf, Parameters.DescUF_leaduf, "", WhereParameter.Operand.Equal, False, Nothing, "LeadTimeUF")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_leaduf() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_leaduf) = True Then
					Return _clause.JoinConditions.Item(ColumnNames.Tipo_leaduf)
				Else
					where = New JoinCondition(ColumnNames.Tipo_leaduf, Parameters.Tipo_leaduf, "", WhereParameter.Operand.Equal, False, Nothing, "LeadTimeUF")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeDias_leaduf() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.QtdeDias_leaduf) = True Then
					Return _clause.JoinConditions.Item(ColumnNames.QtdeDias_leaduf)
				Else
					where = New JoinCondition(ColumnNames.QtdeDias_leaduf, Parameters.QtdeDias_leaduf, "", WhereParameter.Operand.Equal, False, Nothing, "LeadTimeUF")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property UsuarioAlt_leaduf() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.UsuarioAlt_leaduf) = True Then
					Return _clause.JoinConditions.Item(ColumnNames.UsuarioAlt_leaduf)
				Else
					where = New JoinCondition(ColumnNames.UsuarioAlt_leaduf, Parameters.UsuarioAlt_leaduf, "", WhereParameter.Operand.Equal, False, Nothing, "LeadTimeUF")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_leaduf() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_leaduf) = True Then
					Return _clause.JoinConditions.Item(ColumnNames.DataAlt_leaduf)
				Else
					where = New JoinCondition(ColumnNames.DataAlt_leaduf, Parameters.DataAlt_leaduf, "", WhereParameter.Operand.Equal, False, Nothing, "LeadTimeUF")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexo_leaduf() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Anexo_leaduf) = True Then
					Return _clause.JoinConditions.Item(ColumnNames.Anexo_leaduf)
				Else
					where = New JoinCondition(ColumnNames.Anexo_leaduf, Parameters.Anexo_leaduf, "", WhereParameter.Operand.Equal, False, Nothing, "LeadTimeUF")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


			''' <summary>
			''' The JoinParameter itself, not the JoinClause: the JoinClause's TearOff property
			''' passes its _joinparameter.
			''' </summary>
			Private _clause as JoinParameter

			Public Sub New(ByVal clause as JoinParameter)
				Me._clause = clause
			End Sub

		End Class
#End Region

		''' <summary>
		''' Per-wrapper cache. JoinsProxy hands out a new JoinClause on each lookup, so this cache
		''' lasts only for one wrapper, while the conditions themselves stay in the JoinParameter's
		''' dictionary.
		''' </summary>
		Private _Num_leaduf_J As JoinCondition = Nothing
		Private _CodNacaoUF_leaduf_J As JoinCondition = Nothing
		Private _DescUF_leaduf_J As JoinCondition = Nothing
		Private _Tipo_leaduf_J As JoinCondition = Nothing
		Private _QtdeDias_leaduf_J As JoinCondition = Nothing
		Private _UsuarioAlt_leaduf_J As JoinCondition = Nothing
		Private _DataAlt_leaduf_J As JoinCondition = Nothing
		Private _Anexo_leaduf_J As JoinCondition = Nothing

		''' <summary>
		''' On first read, takes the condition from the tear-off, which returns an existing
		''' dictionary entry when there is one, so a fresh wrapper still gets the condition added
		''' earlier.
		''' </summary>
		Public ReadOnly Property Num_leaduf() As JoinCondition
			Get
				If Me._Num_leaduf_J Is Nothing = True Then
					Me._Num_leaduf_J = TearOff.Num_leaduf
				End If
				Return Me._Num_leaduf_J
			End Get
		End Property

		Public ReadOnly Property CodNacaoUF_leaduf() As JoinCondition
			Get
				If Me._CodNacaoUF_leaduf_J Is Nothing = True Then
					Me._CodNacaoUF_leaduf_J = TearOff.CodNacaoUF_leaduf
				End If
				Return Me._CodNacaoUF_leaduf_J
			End Get
		End Property

		Public ReadOnly Property DescUF_leaduf() As JoinCondition
			Get
				If Me._DescUF_leaduf_J Is Nothing = True Then
					Me._DescUF_leaduf_J = TearOff.DescUF_leaduf
				End If
				Return Me._DescUF_leaduf_J
			End Get
		End Property

		Public ReadOnly Property Tipo_leaduf() As JoinCondition
			Get
				If Me._Tipo_leaduf_J Is Nothing = True Then
					Me._Tipo_leaduf_J = TearOff.Tipo_leaduf
				End If
				Return Me._Tipo_leaduf_J
			End Get
		End Property

		Public ReadOnly Property QtdeDias_leaduf() As JoinCondition
			Get
				If Me._QtdeDias_leaduf_J Is Nothing = True Then
					Me._QtdeDias_leaduf_J = TearOff.QtdeDias_leaduf
				End If
				Return Me._QtdeDias_leaduf_J
			End Get
		End Property

		Public ReadOnly Property UsuarioAlt_leaduf() As JoinCondition
			Get
				If Me._UsuarioAlt_leaduf_J Is Nothing = True Then
					Me._UsuarioAlt_leaduf_J = TearOff.UsuarioAlt_leaduf
				End If
				Return Me._UsuarioAlt_leaduf_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_leaduf() As JoinCondition
			Get
				If Me._DataAlt_leaduf_J Is Nothing = True Then
					Me._DataAlt_leaduf_J = TearOff.DataAlt_leaduf
				End If
				Return Me._DataAlt_leaduf_J
			End Get
		End Property

		Public ReadOnly Property Anexo_leaduf() As JoinCondition
			Get
				If Me._Anexo_leaduf_J Is Nothing = True Then
					Me._Anexo_leaduf_J = TearOff.Anexo_leaduf
				End If
				Return Me._Anexo_leaduf_J
			End Get
		End Property


		''' <summary>
		''' The JoinParameter passed to the constructor; every method of this class works on it.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter = Nothing

		''' <summary>
		''' Built once per wrapper and bound to the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

	End Class

	''' <summary>
	''' Looking up an alias returns a new JoinClause around the stored JoinParameter, or Nothing
	''' when the alias is not in the list, so callers must check for Nothing.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter
		Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class
#End Region

#Region "Parameters Class"
	''' <summary>
	''' Every property builds and returns a new Parameter on each call, named with an "@" prefix
	''' that the insert and join code removes. The VarChar sizes 5, 5 and 8 bound the text lengths,
	''' and 0 is passed for the fixed-size types.
	''' </summary>
	<ComVisible(False)> Public Class Parameters

		Public Shared ReadOnly Property Num_leaduf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_leaduf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodNacaoUF_leaduf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodNacaoUF_leaduf", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property DescUF_leaduf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DescUF_leaduf", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_leaduf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_leaduf", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property QtdeDias_leaduf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeDias_leaduf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsuarioAlt_leaduf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsuarioAlt_leaduf", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_leaduf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_leaduf", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexo_leaduf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexo_leaduf", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
#End Region

#Region "LeadTimeUFColumnNames Class"
	''' <summary>
	''' Returns the same strings as the ColumnNames constants, as instance properties visible to
	''' COM. The two classes must stay in step, because AddNew reads names from here and the rest of
	''' the file uses ColumnNames.
	''' </summary>
	<ComClass()> Public Class LeadTimeUFColumnNames

		Public ReadOnly Property Num_leaduf() As String
			Get
				Return "Num_leaduf"
			End Get
		End Property

		Public ReadOnly Property CodNacaoUF_leaduf() As String
			Get
				Return "CodNacaoUF_leaduf"
			End Get
		End Property

		Public ReadOnly Property DescUF_leaduf() As String
			Get
				Return "DescUF_leaduf"
			End Get
		End Property

		Public ReadOnly Property Tipo_leaduf() As String
			Get
				Return "Tipo_leaduf"
			End Get
		End Property

		Public ReadOnly Property QtdeDias_leaduf() As String
			Get
				Return "QtdeDias_leaduf"
			End Get
		End Property

		Public ReadOnly Property UsuarioAlt_leaduf() As String
			Get
				Return "UsuarioAlt_leaduf"
			End Get
		End Property

		Public ReadOnly Property DataAlt_leaduf() As String
			Get
				Return "DataAlt_leaduf"
			End Get
		End Property

		Public ReadOnly Property Anexo_leaduf() As String
			Get
				Return "Anexo_leaduf"
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames Class"
	''' <summary>
	''' These constants are the keys for the GetField and IsColumnNull calls, for the where and
	''' aggregate parameters, and for the dictionary entries in TearOffJoinParameter.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames

		Public Const Num_leaduf As String = "Num_leaduf"
		Public Const CodNacaoUF_leaduf As String = "CodNacaoUF_leaduf"
		Public Const DescUF_leaduf As String = "DescUF_leaduf"
		Public Const Tipo_leaduf As String = "Tipo_leaduf"
		Public Const QtdeDias_leaduf As String = "QtdeDias_leaduf"
		Public Const UsuarioAlt_leaduf As String = "UsuarioAlt_leaduf"
		Public Const DataAlt_leaduf As String = "DataAlt_leaduf"
		Public Const Anexo_leaduf As String = "Anexo_leaduf"

	End Class
#End Region

	''' <summary>
	''' One Field slot per column, handed to GetField together with the column name; the entity owns
	''' a single instance in fields.
	''' </summary>
	Private Class MyFields

		Private _Num_leaduf As Field
		Private _CodNacaoUF_leaduf As Field
		Private _DescUF_leaduf As Field
		Private _Tipo_leaduf As Field
		Private _QtdeDias_leaduf As Field
		Private _UsuarioAlt_leaduf As Field
		Private _DataAlt_leaduf As Field
		Private _Anexo_leaduf As Field

		Public Property Num_leaduf() as Field
			Get
				Return Me._Num_leaduf
			End Get
			Set
				Me._Num_leaduf = Value
			End Set
		End Property

		Public Property CodNacaoUF_leaduf() as Field
			Get
				Return Me._CodNacaoUF_leaduf
			End Get
			Set
				Me._CodNacaoUF_leaduf = Value
			End Set
		End Property

		Public Property DescUF_leaduf() as Field
			Get
				Return Me._DescUF_leaduf
			End Get
			Set
				Me._DescUF_leaduf = Value
			End Set
		End Property

		Public Property Tipo_leaduf() as Field
			Get
				Return Me._Tipo_leaduf
			End Get
			Set
				Me._Tipo_leaduf = Value
			End Set
		End Property

		Public Property QtdeDias_leaduf() as Field
			Get
				Return Me._QtdeDias_leaduf
			End Get
			Set
				Me._QtdeDias_leaduf = Value
			End Set
		End Property

		Public Property UsuarioAlt_leaduf() as Field
			Get
				Return Me._UsuarioAlt_leaduf
			End Get
			Set
				Me._UsuarioAlt_leaduf = Value
			End Set
		End Property

		Public Property DataAlt_leaduf() as Field
			Get
				Return Me._DataAlt_leaduf
			End Get
			Set
				Me._DataAlt_leaduf = Value
			End Set
		End Property

		Public Property Anexo_leaduf() as Field
			Get
				Return Me._Anexo_leaduf
			End Get
			Set
				Me._Anexo_leaduf = Value
			End Set
		End Property

	End Class

	''' <summary>
	''' Created with the entity and never replaced, so each column keeps the same slot for the
	''' entity's lifetime.
	''' </summary>
	Private fields as New MyFields()

	Private _whereClause as WhereClause = Nothing

	''' <summary>
	''' Created on first access and then reused, so conditions cached in the WhereClause survive
	''' between calls until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	Private _aggregateClause as AggregateClause = Nothing

	''' <summary>
	''' Lazily created once per entity, like Where.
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
	''' The loop writes every column except the identity key into the column list, with a matching
	''' "?" placeholder for each. The trailing comma is cut off by ToString(0, Length - 1). The
	''' result is INSERT INTO [LeadTimeUF] ([CodNacaoUF_leaduf],…,[Anexo_leaduf]) VALUES
	''' (?,?,?,?,?,?,?) SELECT ? = SCOPE_IDENTITY(). The "?" marks bind by position, so the seven
	''' values come first and the output key comes last, which is why CreateParameters appends
	''' Num_leaduf last.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = new CommandClass()
		Dim sqlInsert As New StringBuilder()
		Dim sqlValues As New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		For Each param As Parameter In cmd.Parameters 
			' Parameters.Num_leaduf builds a new Parameter here only so its name, "@Num_leaduf",
			' can be compared against each parameter of the command.
			If param.Name <> Parameters.Num_leaduf.Name Then 
				sqlInsert.Append("["c)
				sqlInsert.Append(param.Name.Replace("@", ""))
				sqlInsert.Append("],")
				sqlValues.Append("?,")
			End If 
		Next
		Dim p as Parameter = new ParameterClass()
		' Marks the key as an output so the value from SCOPE_IDENTITY flows back through the final
		' "?" after the insert runs.
		cmd.Parameters(Parameters.Num_leaduf.Name).Direction = ParameterDirectionEnum.adParamOutput

		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
			QuerySource, _
			sqlInsert.ToString(0, sqlInsert.Length - 1), _
			sqlValues.ToString(0, sqlValues.Length - 1), _
			"?" _
		)
		Return cmd

	End Function

	''' <summary>
	''' Uses the same parameter list as insert, and leaves the SQL text to the base GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = new CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Only the key parameter is appended. The text is its declaration followed by a DELETE whose
	''' condition comes from GetWherePrimaryKey, so only the row matching the key is removed.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim SQL As New StringBuilder()

		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_leaduf)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' The append order is part of the contract: GetInsertCommand binds placeholders by position
	''' and expects Num_leaduf as the last parameter, after the seven data columns.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.CodNacaoUF_leaduf)
		cmd.Parameters.Append(Parameters.DescUF_leaduf)
		cmd.Parameters.Append(Parameters.Tipo_leaduf)
		cmd.Parameters.Append(Parameters.QtdeDias_leaduf)
		cmd.Parameters.Append(Parameters.UsuarioAlt_leaduf)
		cmd.Parameters.Append(Parameters.DataAlt_leaduf)
		cmd.Parameters.Append(Parameters.Anexo_leaduf)
		cmd.Parameters.Append(Parameters.Num_leaduf)

	End Sub

	''' <summary>
	''' A single-column key. It is the same column GetIdentityField reports, which GetInsertCommand
	''' leaves out of the insert list.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { _
			"Num_leaduf"}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return "Num_leaduf"
	End Function

	''' <summary>
	''' This positions the cursor by rewinding and stepping forward, so the cost grows with Index.
	''' For example, Index 3 gives Rewind plus three MoveNext calls, ending on the fourth row. Zero
	''' or a negative value stays on the first row. An Index of RowCount or more makes RowCount - 1
	''' steps.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		If Index >= Me.RowCount Then
			Me.Rewind()
			' With RowCount 0, an Index of 0 already meets the first condition, and this loop runs
			' zero times because its upper bound is -2.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf (Index <= 0) Then
			Me.Rewind()
		Else
			Me.Rewind()
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub

#Region "JoinClause"
	''' <summary>
	''' Shared with the Query once the Joins property has created it.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' On first access, creates the list and registers it with Query.SetJoins, so joins added
	''' through this property and the joins the query uses are the same list.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then 
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins

		End Get

	End Property
#End Region

	''' <summary>
	''' Single validation entry point for AddNew, Insert and Alter. The bare Throw rethrows with the
	''' original stack.
	''' </summary>
	Private Sub ValidaDados(ByVal objLeadTimeUFInfo As LeadTimeUFInfo)
		Try
			ValidaDadosNotNull(objLeadTimeUFInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	Private Sub ValidaDELETE(ByVal Num_leaduf As Integer)
	End Sub
	''' <summary>
	''' Collects the names of missing required values into one comma-separated string and throws a
	''' single ExceptionValoresInvalidos carrying it. For example, if CodNacaoUF and UsuarioAlt are
	''' Nothing, the message is "CodNacaoUF_leaduf,UsuarioAlt_leaduf,", trailing comma included.
	''' Tipo, QtdeDias and Anexo are not checked here.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objLeadTimeUFInfo As LeadTimeUFInfo)
		Dim strMsgNotNull As String = ""
		Try
			If objLeadTimeUFInfo.CodNacaoUF_leaduf Is Nothing Then
				strMsgNotNull += "CodNacaoUF_leaduf" & ","
			End If
			If objLeadTimeUFInfo.DescUF_leaduf Is Nothing Then
				strMsgNotNull += "DescUF_leaduf" & ","
			End If
			If objLeadTimeUFInfo.UsuarioAlt_leaduf Is Nothing Then
				strMsgNotNull += "UsuarioAlt_leaduf" & ","
			End If
			If objLeadTimeUFInfo.DataAlt_leaduf = "#12:00:00 AM#" Then
				strMsgNotNull += "DataAlt_leaduf" & ","
			End If

			If strMsgNotNull <> "" Then
				Throw New ExceptionValoresInvalidos("", strMsgNotNull)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	''' <summary>
	''' Adds a row or overwrites one. With rows loaded, FindByPrimaryKey positions the view: a match
	''' is updated in place, and EOF means no match, so a new row is added. With no rows loaded, a
	''' row is always added. Num_leaduf is never copied, so the key is left to the identity column.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objLeadTimeUFInfo As LeadTimeUFInfo)
		Try
			'Validação dos Dados - Início
			ValidaDados(objLeadTimeUFInfo)

			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objLeadTimeUFInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			Me.CodNacaoUF_leaduf = objLeadTimeUFInfo.CodNacaoUF_leaduf
			Me.DescUF_leaduf = objLeadTimeUFInfo.DescUF_leaduf
			Me.Tipo_leaduf = objLeadTimeUFInfo.Tipo_leaduf
			Me.QtdeDias_leaduf = objLeadTimeUFInfo.QtdeDias_leaduf
			Me.UsuarioAlt_leaduf = objLeadTimeUFInfo.UsuarioAlt_leaduf
			Me.DataAlt_leaduf = objLeadTimeUFInfo.DataAlt_leaduf

			' A null Anexo in the info is copied as a null column rather than being read as a
			' Byte.
			If objLeadTimeUFInfo.IsColumnNull(objLeadTimeUFInfo.ColumnNames().Anexo_leaduf) Then
				Me.SetColumnNull(objLeadTimeUFInfo.ColumnNames().Anexo_leaduf)
			Else
				Me.Anexo_leaduf = objLeadTimeUFInfo.Anexo_leaduf
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, then inserts through the base. It returns the info's Num_leaduf as read after the
	''' base call, so whatever key the base writes back into the info is what the caller receives.
	''' </summary>
	Public Overloads Function Insert(ByVal objLeadTimeUFInfo As LeadTimeUFInfo) As Integer
		Try
			'Validação dos Dados - Início
			ValidaDados(objLeadTimeUFInfo)
			MyBase.Insert(CType(objLeadTimeUFInfo, Info))

			Return objLeadTimeUFInfo.Num_leaduf

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Validation runs first, so missing required values throw before the base Alter is reached.
	''' </summary>
	Public Overloads Sub Alter(ByVal objLeadTimeUFInfo As LeadTimeUFInfo)
		Try
			'Validação dos Dados - Início
			ValidaDados(objLeadTimeUFInfo)
			MyBase.Alter(CType(objLeadTimeUFInfo, Info))
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info that carries only the key and passes it to the overload below, which reads
	''' nothing but Num_leaduf.
	''' </summary>
	Public Overloads Sub Delete(ByVal Num_leaduf As Integer)
		Try
			ValidaDELETE(Num_leaduf)
			Dim objLeadTimeUFInfo As New LeadTimeUFInfo
			objLeadTimeUFInfo.Num_leaduf = Num_leaduf
			Me.Delete(objLeadTimeUFInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	''' <summary>
	''' Deletes through the base first. If rows are loaded, it then saves the current filter and
	''' position, finds the row by key, removes it from the view and accepts that change, so the
	''' local rows match the table. It then restores the filter and position. Restoring runs whether
	''' or not the key was found.
	''' </summary>
	Public Overloads Sub Delete(ByVal objLeadTimeUFInfo As LeadTimeUFInfo)
		Dim objInstance As New LeadTimeUF

		Try
			'Validação dos Dados - Início
			ValidaDELETE(objLeadTimeUFInfo.Num_leaduf)

			MyBase.Delete(CType(objLeadTimeUFInfo, Info))
			If Me.RowCount <> 0 Then
				'Guardamos o filtro e a posição da tabela
				Me.ArmazenarPosicaoEFiltro()

				'' E deletamos fisicamente da tabela
				Dim objKeyInfo As New LeadTimeUFInfo
				objKeyInfo.Num_leaduf = objLeadTimeUFInfo.Num_leaduf

				' A key-only info is enough for the search, because FindByPrimaryKey receives
				' nothing but Num_leaduf here.
				Me.FindByPrimaryKey(objKeyInfo)
				If Me.DefaultView.EOF = False Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As LeadTimeUFInfo
		' -- Cria uma nova instância do LeadTimeUFInfo
		Dim objLeadTimeUFInfo As New LeadTimeUFInfo

		' With no current row, EOF or BOF is true. In that case the info comes back with its
		' default values and nothing is read.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objLeadTimeUFInfo.Num_leaduf = Me.Num_leaduf
			objLeadTimeUFInfo.CodNacaoUF_leaduf = Me.CodNacaoUF_leaduf
			objLeadTimeUFInfo.DescUF_leaduf = Me.DescUF_leaduf
			objLeadTimeUFInfo.Tipo_leaduf = Me.Tipo_leaduf
			objLeadTimeUFInfo.QtdeDias_leaduf = Me.QtdeDias_leaduf
			objLeadTimeUFInfo.UsuarioAlt_leaduf = Me.UsuarioAlt_leaduf
			objLeadTimeUFInfo.DataAlt_leaduf = Me.DataAlt_leaduf
			' When Anexo is null, the info's Anexo_leaduf is not assigned and keeps its default.
			If Not Me.IsColumnNull(ColumnNames.Anexo_leaduf) Then
				objLeadTimeUFInfo.Anexo_leaduf = Me.Anexo_leaduf
			End If

		End If

		Return objLeadTimeUFInfo

	End Function

End Class
