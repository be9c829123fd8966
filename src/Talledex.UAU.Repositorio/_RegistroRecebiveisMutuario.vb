' Maps rows of the RegistroRecebiveisMutuario table onto a recordset-based entity built on
' SqlClientEntity, with typed and string accessors for its eight columns. LoadAll and
' LoadByPrimaryKey build SQL text and pass it, with a parameter dictionary, to LoadFromSql; the
' properties then read or write the row under the cursor, and GetInfoData copies that row into an
' info object. Writes run the other way: AddNew, Insert, Alter and Delete take an info object,
' validate it, and rely on the base class, which uses the commands from GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand, all built from the shared Parameters definitions. The
' Where, Aggregate and Joins builders register parameters on the entity's Query object, and those
' stay registered until the matching reset or flush is called.
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Being MustInherit, the class is used through a concrete subclass such as the
''' RegistroRecebiveisMutuario created in Delete. Apart from the cached builder objects, the row
''' data lives in the base entity's recordset, so every property acts on whichever row the cursor
''' currently points at.
''' </summary>
Public MustInherit Class _RegistroRecebiveisMutuario
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource is the table name used in every SQL string below and the source name given
		' to where parameters, so changing it retargets all of them at once.
		Me.QuerySource = "RegistroRecebiveisMutuario"
	End Sub

	Public Overrides Sub AddNew()
		' Only forwards to the base; the AddNew overload that takes an info object adds
		' validation, the key lookup and the copying of values.
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' No parameter dictionary is needed because the statement has no placeholders.
		Dim parametros As ListDictionary = Nothing
		
		' Selects every column of every row in the table and returns LoadFromSql's Boolean result
		' unchanged.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(Num_rrm as Int64) As Boolean

		' The dictionary carries the key value to LoadFromSql and is also read to build the
		' parameter declarations, so it must be filled before CriaDeclaracaoParametros is called.
		Dim parametros As ListDictionary = New ListDictionary()
		
		Dim _WhereString As String = ""
		' The Parameters property supplies the parameter definition (name @Num_rrm, BigInt) as the
		' dictionary key, and the argument is stored as its value.
		parametros.Add(_RegistroRecebiveisMutuario.Parameters.Num_rrm, Num_rrm)
		Dim _Query As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' _WhereString is still empty when concatenated here, so this line ends with "WHERE "; the
		' key condition from the base is added only in the LoadFromSql call below.
		_Query = _Query + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _WhereString
		_WhereString = MyBase.GetWherePrimaryKey()
		' Final text is the parameter declarations, then the SELECT on the bracketed table, then
		' the base's primary-key condition, which matches the single key column Num_rrm listed by
		' GetPrimaryKeyFields.
		Return MyBase.LoadFromSql(_Query + _WhereString, parametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Static in an instance method keeps one column-names object per entity instance: it is
	''' created on the first call and the same object is returned afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As RegistroRecebiveisMutuarioColumnNames
		Static objColumnNames As RegistroRecebiveisMutuarioColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New RegistroRecebiveisMutuarioColumnNames
		End If
		Return objColumnNames
	End Function

	#Region "ColumnNames"
	''' <summary>
	''' These constants are the column names passed to GetField, IsColumnNull, SetColumnNull and the
	''' where, aggregate and join parameters; they are hidden from COM, and
	''' RegistroRecebiveisMutuarioColumnNames exposes the same strings as properties.
	''' </summary>
	<Global.System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		
		Public Const Num_rrm As String = "Num_rrm"
		Public Const TipoOperacao_rrm As String = "TipoOperacao_rrm"
		Public Const DataCad_rrm As String = "DataCad_rrm"
		Public Const UserCad_rrm As String = "UserCad_rrm"
		Public Const CodPes_rrm As String = "CodPes_rrm"
		Public Const PayloadBody_rrm As String = "PayloadBody_rrm"
		Public Const PayloadResponse_rrm As String = "PayloadResponse_rrm"
		Public Const PayloadBodyCompleto_rrm As String = "PayloadBodyCompleto_rrm"

	End Class
	#End Region	

	''' <summary>
	''' Holds one Field slot per column; each property passes its slot together with the column name
	''' to GetField, so this instance is shared by all the property accessors.
	''' </summary>
	Private fields As MyFields = New MyFields()

	#Region "Properties" 
		''' <summary>
		''' Typed accessors read and write the current row through the base GetX and SetX helpers;
		''' the s_ variants below add the mapping between null and empty text.
		''' </summary>
		Public Overridable Property Num_rrm As Int64
			Get
				Return MyBase.GetLong(MyBase.GetField(fields.Num_rrm, ColumnNames.Num_rrm))
			End Get
			Set(ByVal Value As Int64)
				MyBase.SetLong(MyBase.GetField(fields.Num_rrm, ColumnNames.Num_rrm), Value)
			End Set
		End Property

		Public Overridable Property TipoOperacao_rrm As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.TipoOperacao_rrm, ColumnNames.TipoOperacao_rrm))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.TipoOperacao_rrm, ColumnNames.TipoOperacao_rrm), Value)
			End Set
		End Property

		Public Overridable Property DataCad_rrm As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_rrm, ColumnNames.DataCad_rrm))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataCad_rrm, ColumnNames.DataCad_rrm), Value)
			End Set
		End Property

		Public Overridable Property UserCad_rrm As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UserCad_rrm, ColumnNames.UserCad_rrm))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.UserCad_rrm, ColumnNames.UserCad_rrm), Value)
			End Set
		End Property

		Public Overridable Property CodPes_rrm As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_rrm, ColumnNames.CodPes_rrm))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.CodPes_rrm, ColumnNames.CodPes_rrm), Value)
			End Set
		End Property

		Public Overridable Property PayloadBody_rrm As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.PayloadBody_rrm, ColumnNames.PayloadBody_rrm))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.PayloadBody_rrm, ColumnNames.PayloadBody_rrm), Value)
			End Set
		End Property

		Public Overridable Property PayloadResponse_rrm As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.PayloadResponse_rrm, ColumnNames.PayloadResponse_rrm))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.PayloadResponse_rrm, ColumnNames.PayloadResponse_rrm), Value)
			End Set
		End Property

		Public Overridable Property PayloadBodyCompleto_rrm As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.PayloadBodyCompleto_rrm, ColumnNames.PayloadBodyCompleto_rrm))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.PayloadBodyCompleto_rrm, ColumnNames.PayloadBodyCompleto_rrm), Value)
			End Set
		End Property


	#End Region	

	#Region "String Properties" 


		''' <summary>
		''' The s_ properties map between null and empty text in both directions: a null column
		''' reads back as String.Empty, and assigning "" calls SetColumnNull. Any other text is
		''' converted by SetLongAsString and written through the typed Num_rrm property, so
		''' s_Num_rrm = "42" ends up in the same place as Num_rrm = 42.
		''' </summary>
		Public Overridable Property s_Num_rrm As String
			Get
				If Me.IsColumnNull(ColumnNames.Num_rrm) Then
					Return String.Empty
				Else
					Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_rrm, ColumnNames.Num_rrm))
				End If
			End Get
			Set(ByVal Value As String)
				' In Visual Basic, Nothing compares equal to String.Empty, so assigning Nothing to
				' an s_ property also sets the column to null.
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Num_rrm)
				Else
					Me.Num_rrm = MyBase.SetLongAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Because empty text is taken as null here, a string column cannot be set to a zero-length
		''' value through its s_ property; the typed TipoOperacao_rrm property has to be used for
		''' that.
		''' </summary>
		Public Overridable Property s_TipoOperacao_rrm As String
			Get
				If Me.IsColumnNull(ColumnNames.TipoOperacao_rrm) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoOperacao_rrm, ColumnNames.TipoOperacao_rrm))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.TipoOperacao_rrm)
				Else
					Me.TipoOperacao_rrm = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' The date text is converted by the base's SetDateTimeAsString, so which formats are
		''' accepted is decided there and not in this class.
		''' </summary>
		Public Overridable Property s_DataCad_rrm As String
			Get
				If Me.IsColumnNull(ColumnNames.DataCad_rrm) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_rrm, ColumnNames.DataCad_rrm))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.DataCad_rrm)
				Else
					Me.DataCad_rrm = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_UserCad_rrm As String
			Get
				If Me.IsColumnNull(ColumnNames.UserCad_rrm) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.UserCad_rrm, ColumnNames.UserCad_rrm))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.UserCad_rrm)
				Else
					Me.UserCad_rrm = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' The same null and empty rule applies to the integer column: "" nulls CodPes_rrm, and any
		''' other text goes through SetIntegerAsString.
		''' </summary>
		Public Overridable Property s_CodPes_rrm As String
			Get
				If Me.IsColumnNull(ColumnNames.CodPes_rrm) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_rrm, ColumnNames.CodPes_rrm))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.CodPes_rrm)
				Else
					Me.CodPes_rrm = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_PayloadBody_rrm As String
			Get
				If Me.IsColumnNull(ColumnNames.PayloadBody_rrm) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.PayloadBody_rrm, ColumnNames.PayloadBody_rrm))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.PayloadBody_rrm)
				Else
					Me.PayloadBody_rrm = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_PayloadResponse_rrm As String
			Get
				If Me.IsColumnNull(ColumnNames.PayloadResponse_rrm) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.PayloadResponse_rrm, ColumnNames.PayloadResponse_rrm))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.PayloadResponse_rrm)
				Else
					Me.PayloadResponse_rrm = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_PayloadBodyCompleto_rrm As String
			Get
				If Me.IsColumnNull(ColumnNames.PayloadBodyCompleto_rrm) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.PayloadBodyCompleto_rrm, ColumnNames.PayloadBodyCompleto_rrm))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.PayloadBodyCompleto_rrm)
				Else
					Me.PayloadBodyCompleto_rrm = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property


	#End Region  
	
	
	#Region "Where Clause"
	''' <summary>
	''' Created on first use and kept for the life of the entity, so the conditions registered
	''' through it build up across queries until WhereClauseReset is called.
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

	<Global.System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created lazily and reused, so every TearOff read goes through the same object tied to
		''' this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<Global.System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read builds an equality parameter for the column and adds it to the entity's
			''' Query under QuerySource. Reading this property twice therefore registers two
			''' conditions on the same column, which is how a column can be filtered more than once.
			''' </summary>
			Public ReadOnly Property Num_rrm() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Num_rrm, Parameters.Num_rrm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property TipoOperacao_rrm() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.TipoOperacao_rrm, Parameters.TipoOperacao_rrm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataCad_rrm() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.DataCad_rrm, Parameters.DataCad_rrm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property UserCad_rrm() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.UserCad_rrm, Parameters.UserCad_rrm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodPes_rrm() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.CodPes_rrm, Parameters.CodPes_rrm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property PayloadBody_rrm() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.PayloadBody_rrm, Parameters.PayloadBody_rrm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property PayloadResponse_rrm() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.PayloadResponse_rrm, Parameters.PayloadResponse_rrm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property PayloadBodyCompleto_rrm() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.PayloadBodyCompleto_rrm, Parameters.PayloadBodyCompleto_rrm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property


			''' <summary>
			''' Reaches the entity through _clause._entity, which is possible because a nested class
			''' can read the private members of the class it sits in.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' On first read the parameter is registered through TearOff and cached; later reads return
		''' the cached object, so there is at most one condition per column here until
		''' WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Num_rrm() As WhereParameter 
			Get
				If _Num_rrm_W Is Nothing Then
					_Num_rrm_W = TearOff.Num_rrm
				End If
				Return _Num_rrm_W
			End Get
		End Property

		Public ReadOnly Property TipoOperacao_rrm() As WhereParameter 
			Get
				If _TipoOperacao_rrm_W Is Nothing Then
					_TipoOperacao_rrm_W = TearOff.TipoOperacao_rrm
				End If
				Return _TipoOperacao_rrm_W
			End Get
		End Property

		Public ReadOnly Property DataCad_rrm() As WhereParameter 
			Get
				If _DataCad_rrm_W Is Nothing Then
					_DataCad_rrm_W = TearOff.DataCad_rrm
				End If
				Return _DataCad_rrm_W
			End Get
		End Property

		Public ReadOnly Property UserCad_rrm() As WhereParameter 
			Get
				If _UserCad_rrm_W Is Nothing Then
					_UserCad_rrm_W = TearOff.UserCad_rrm
				End If
				Return _UserCad_rrm_W
			End Get
		End Property

		Public ReadOnly Property CodPes_rrm() As WhereParameter 
			Get
				If _CodPes_rrm_W Is Nothing Then
					_CodPes_rrm_W = TearOff.CodPes_rrm
				End If
				Return _CodPes_rrm_W
			End Get
		End Property

		Public ReadOnly Property PayloadBody_rrm() As WhereParameter 
			Get
				If _PayloadBody_rrm_W Is Nothing Then
					_PayloadBody_rrm_W = TearOff.PayloadBody_rrm
				End If
				Return _PayloadBody_rrm_W
			End Get
		End Property

		Public ReadOnly Property PayloadResponse_rrm() As WhereParameter 
			Get
				If _PayloadResponse_rrm_W Is Nothing Then
					_PayloadResponse_rrm_W = TearOff.PayloadResponse_rrm
				End If
				Return _PayloadResponse_rrm_W
			End Get
		End Property

		Public ReadOnly Property PayloadBodyCompleto_rrm() As WhereParameter 
			Get
				If _PayloadBodyCompleto_rrm_W Is Nothing Then
					_PayloadBodyCompleto_rrm_W = TearOff.PayloadBodyCompleto_rrm
				End If
				Return _PayloadBodyCompleto_rrm_W
			End Get
		End Property


		''' <summary>
		''' Both the cached parameters and the Query's where list have to be cleared together: if
		''' only the Query were flushed, the cached properties would keep returning parameters no
		''' longer in the query, and if only the cache were cleared, the old conditions would stay
		''' in force.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_rrm_W = Nothing
			_TipoOperacao_rrm_W = Nothing
			_DataCad_rrm_W = Nothing
			_UserCad_rrm_W = Nothing
			_CodPes_rrm_W = Nothing
			_PayloadBody_rrm_W = Nothing
			_PayloadResponse_rrm_W = Nothing
			_PayloadBodyCompleto_rrm_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
			''' <summary>
			''' One cache slot per column, used only by the matching property above and cleared by
			''' WhereClauseReset.
			''' </summary>
			Private _Num_rrm_W As WhereParameter = Nothing
			Private _TipoOperacao_rrm_W As WhereParameter = Nothing
			Private _DataCad_rrm_W As WhereParameter = Nothing
			Private _UserCad_rrm_W As WhereParameter = Nothing
			Private _CodPes_rrm_W As WhereParameter = Nothing
			Private _PayloadBody_rrm_W As WhereParameter = Nothing
			Private _PayloadResponse_rrm_W As WhereParameter = Nothing
			Private _PayloadBodyCompleto_rrm_W As WhereParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
		End Class

	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Built once on first read, like Where; AggregateClauseReset is the way to drop the aggregate
	''' parameters it has registered.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
    
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			
			Return _aggregateClause
		End Get
	End Property

	<Global.System.Runtime.InteropServices.ComVisible(False)> _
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

		#Region "AggregateParameter TearOff's"
		<Global.System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			''' <summary>
			''' Unlike the where TearOff, no source name is passed when adding; the parameter holds
			''' only the column name and the parameter definition.
			''' </summary>
			Public ReadOnly Property Num_rrm() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Num_rrm, Parameters.Num_rrm)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property TipoOperacao_rrm() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.TipoOperacao_rrm, Parameters.TipoOperacao_rrm)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataCad_rrm() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_rrm, Parameters.DataCad_rrm)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property UserCad_rrm() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.UserCad_rrm, Parameters.UserCad_rrm)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodPes_rrm() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_rrm, Parameters.CodPes_rrm)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property PayloadBody_rrm() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.PayloadBody_rrm, Parameters.PayloadBody_rrm)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property PayloadResponse_rrm() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.PayloadResponse_rrm, Parameters.PayloadResponse_rrm)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property PayloadBodyCompleto_rrm() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.PayloadBodyCompleto_rrm, Parameters.PayloadBodyCompleto_rrm)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The cache fields reuse the _W suffix of the where clause but hold AggregateParameter
		''' objects; the first read registers the parameter, and later reads return the same one.
		''' </summary>
		Public ReadOnly Property Num_rrm() As AggregateParameter 
			Get
				If _Num_rrm_W Is Nothing Then
					_Num_rrm_W = TearOff.Num_rrm
				End If
				Return _Num_rrm_W
			End Get
		End Property

		Public ReadOnly Property TipoOperacao_rrm() As AggregateParameter 
			Get
				If _TipoOperacao_rrm_W Is Nothing Then
					_TipoOperacao_rrm_W = TearOff.TipoOperacao_rrm
				End If
				Return _TipoOperacao_rrm_W
			End Get
		End Property

		Public ReadOnly Property DataCad_rrm() As AggregateParameter 
			Get
				If _DataCad_rrm_W Is Nothing Then
					_DataCad_rrm_W = TearOff.DataCad_rrm
				End If
				Return _DataCad_rrm_W
			End Get
		End Property

		Public ReadOnly Property UserCad_rrm() As AggregateParameter 
			Get
				If _UserCad_rrm_W Is Nothing Then
					_UserCad_rrm_W = TearOff.UserCad_rrm
				End If
				Return _UserCad_rrm_W
			End Get
		End Property

		Public ReadOnly Property CodPes_rrm() As AggregateParameter 
			Get
				If _CodPes_rrm_W Is Nothing Then
					_CodPes_rrm_W = TearOff.CodPes_rrm
				End If
				Return _CodPes_rrm_W
			End Get
		End Property

		Public ReadOnly Property PayloadBody_rrm() As AggregateParameter 
			Get
				If _PayloadBody_rrm_W Is Nothing Then
					_PayloadBody_rrm_W = TearOff.PayloadBody_rrm
				End If
				Return _PayloadBody_rrm_W
			End Get
		End Property

		Public ReadOnly Property PayloadResponse_rrm() As AggregateParameter 
			Get
				If _PayloadResponse_rrm_W Is Nothing Then
					_PayloadResponse_rrm_W = TearOff.PayloadResponse_rrm
				End If
				Return _PayloadResponse_rrm_W
			End Get
		End Property

		Public ReadOnly Property PayloadBodyCompleto_rrm() As AggregateParameter 
			Get
				If _PayloadBodyCompleto_rrm_W Is Nothing Then
					_PayloadBodyCompleto_rrm_W = TearOff.PayloadBodyCompleto_rrm
				End If
				Return _PayloadBodyCompleto_rrm_W
			End Get
		End Property


		''' <summary>
		''' Clears the cached aggregate parameters and flushes the Query's aggregate list together,
		''' for the same reason given for WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_rrm_W = Nothing
		_TipoOperacao_rrm_W = Nothing
		_DataCad_rrm_W = Nothing
		_UserCad_rrm_W = Nothing
		_CodPes_rrm_W = Nothing
		_PayloadBody_rrm_W = Nothing
		_PayloadResponse_rrm_W = Nothing
		_PayloadBodyCompleto_rrm_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _Num_rrm_W As AggregateParameter = Nothing
		Private _TipoOperacao_rrm_W As AggregateParameter = Nothing
		Private _DataCad_rrm_W As AggregateParameter = Nothing
		Private _UserCad_rrm_W As AggregateParameter = Nothing
		Private _CodPes_rrm_W As AggregateParameter = Nothing
		Private _PayloadBody_rrm_W As AggregateParameter = Nothing
		Private _PayloadResponse_rrm_W As AggregateParameter = Nothing
		Private _PayloadBodyCompleto_rrm_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	#End Region	

	#Region "Helper"
	#Region "Delete Methods"  
	''' <summary>
	''' Builds the column list and the placeholders from the same loop over the command's
	''' parameters, so they always stay paired. With the eight parameters from CreateParameters the
	''' text becomes INSERT INTO [RegistroRecebiveisMutuario] ([Num_rrm],[TipoOperacao_rrm],...)
	''' VALUES (?,?,?,?,?,?,?,?). Num_rrm is among them, so the key value is sent with the row.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = new UAUADODB.Command
		Dim fields As StringBuilder = new StringBuilder
		Dim args As StringBuilder = new StringBuilder

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Must run before the loop, since the loop reads the column names from the parameters this
		' call appends.
		CreateParameters(cmd)

		For Each p As UAUADODB.Parameter In cmd.Parameters
			fields.Append("[")
			' Replace removes every "@" in the name, not only the leading one, so a column name
			' must not contain that character.
			fields.Append(p.Name.Replace("@", ""))
			fields.Append("],")
			args.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each builder; this relies on
		' CreateParameters always appending eight parameters, because an empty builder would give
		' a length of -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
					  fields.ToString(0, fields.Length - 1), args.ToString(0, args.Length - 1))

		Return cmd
	
	End Function

	''' <summary>
	''' Appends the same eight parameters as the insert, and the base's GetSQLUpdate turns that
	''' collection into the UPDATE text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = new UAUADODB.Command

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the key parameter is appended; the text is the parameter declarations followed by a
	''' DELETE on the bracketed table, limited by the base's primary-key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim q as New StringBuilder
		Dim cmd As UAUADODB.Command = new UAUADODB.Command

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText


		cmd.Parameters.Append(_RegistroRecebiveisMutuario.Parameters.Num_rrm)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += ("DELETE FROM [" + Me.QuerySource + "] WHERE " + _
							MyBase.GetWherePrimaryKey())

		Return cmd

	End Function

	''' <summary>
	''' The INSERT's column list and placeholders both follow this order, and the update text is
	''' built from the same collection, so a new column needs a line here as well as a Parameters
	''' property.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_RegistroRecebiveisMutuario.Parameters.Num_rrm)
		cmd.Parameters.Append(_RegistroRecebiveisMutuario.Parameters.TipoOperacao_rrm)
		cmd.Parameters.Append(_RegistroRecebiveisMutuario.Parameters.DataCad_rrm)
		cmd.Parameters.Append(_RegistroRecebiveisMutuario.Parameters.UserCad_rrm)
		cmd.Parameters.Append(_RegistroRecebiveisMutuario.Parameters.CodPes_rrm)
		cmd.Parameters.Append(_RegistroRecebiveisMutuario.Parameters.PayloadBody_rrm)
		cmd.Parameters.Append(_RegistroRecebiveisMutuario.Parameters.PayloadResponse_rrm)
		cmd.Parameters.Append(_RegistroRecebiveisMutuario.Parameters.PayloadBodyCompleto_rrm)
	End Sub

	''' <summary>
	''' The single name must match ColumnNames.Num_rrm and the parameter used by LoadByPrimaryKey
	''' and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		
		Return New String() {"Num_rrm"}
	
	End Function
	
	
	''' <summary>
	''' Moves the cursor to row Index, counting from 0. An Index at or above RowCount makes
	''' RowCount - 1 moves from the start and ends on the last row. Zero or a negative value stays
	''' on the first row. Index 2, for example, rewinds and moves twice.
	''' </summary>
	Public Sub Item(Index As Integer)
		' With RowCount 0 any Index of zero or more takes this branch; Rewind runs and the loop
		' from 0 To -2 makes no moves.
		If Index >= Me.RowCount Then
			Me.Rewind()
			
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else			
			Me.Rewind()
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub

	#End Region

	#Region "Query Data Support" 

	''' <summary>
	''' Private holder behind the fields instance; a property is left unset until GetField fills it,
	''' and the slots are shared by the typed and the s_ accessors.
	''' </summary>
	Private Class MyFields

		Public Property Num_rrm As UAUADODB.Field
		Public Property TipoOperacao_rrm As UAUADODB.Field
		Public Property DataCad_rrm As UAUADODB.Field
		Public Property UserCad_rrm As UAUADODB.Field
		Public Property CodPes_rrm As UAUADODB.Field
		Public Property PayloadBody_rrm As UAUADODB.Field
		Public Property PayloadResponse_rrm As UAUADODB.Field
		Public Property PayloadBodyCompleto_rrm As UAUADODB.Field
		
	End Class


	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' The proxy is registered with Query through SetJoins only on the first read, so the Query
	''' sees no join list at all unless Joins has been read at least once.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				Me.Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get
	End Property

	<Global.System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		Public sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Passes the column straight to the JoinParameter; ClearResultColumn below empties that
		''' same list.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as string)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the shared condition list and this wrapper's caches together; any other wrapper
		''' over the same JoinParameter keeps its own cached conditions, which are no longer in the
		''' list.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_rrm_J = Nothing
			_TipoOperacao_rrm_J = Nothing
			_DataCad_rrm_J = Nothing
			_UserCad_rrm_J = Nothing
			_CodPes_rrm_J = Nothing
			_PayloadBody_rrm_J = Nothing
			_PayloadResponse_rrm_J = Nothing
			_PayloadBodyCompleto_rrm_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
                                  Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim newJC As JoinCondition
			Dim ColumnName As String
			If FromJoinClause Is Nothing Then
				' This unqualified key is the same one the TearOff properties use, so
				' AddJoinCondition(Nothing, Parameters.CodPes_rrm) and CodPes_rrm return the same
				' condition.
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace ("@","") + "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey (ColumnName) Then
				newJC = _joinparameter.JoinConditions (ColumnName)
			Else
				' Unlike the TearOff properties, the last argument here is Nothing rather than the
				' table name, so conditions made here carry no table name.
				newJC = new JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(newJC)
			End If

			Return newJC
		End Function


			''' <summary>
			''' The first read goes through TearOff, which finds an existing condition or creates
			''' one; later reads return the cached object until ClearJoinConditions runs.
			''' </summary>
			Public ReadOnly Property Num_rrm() As JoinCondition
				Get
					If _Num_rrm_J Is Nothing Then
						_Num_rrm_J = TearOff.Num_rrm
					End If
					return _Num_rrm_J
				End Get
			End Property

	
			Public ReadOnly Property TipoOperacao_rrm() As JoinCondition
				Get
					If _TipoOperacao_rrm_J Is Nothing Then
						_TipoOperacao_rrm_J = TearOff.TipoOperacao_rrm
					End If
					return _TipoOperacao_rrm_J
				End Get
			End Property

	
			Public ReadOnly Property DataCad_rrm() As JoinCondition
				Get
					If _DataCad_rrm_J Is Nothing Then
						_DataCad_rrm_J = TearOff.DataCad_rrm
					End If
					return _DataCad_rrm_J
				End Get
			End Property

	
			Public ReadOnly Property UserCad_rrm() As JoinCondition
				Get
					If _UserCad_rrm_J Is Nothing Then
						_UserCad_rrm_J = TearOff.UserCad_rrm
					End If
					return _UserCad_rrm_J
				End Get
			End Property

	
			Public ReadOnly Property CodPes_rrm() As JoinCondition
				Get
					If _CodPes_rrm_J Is Nothing Then
						_CodPes_rrm_J = TearOff.CodPes_rrm
					End If
					return _CodPes_rrm_J
				End Get
			End Property

	
			Public ReadOnly Property PayloadBody_rrm() As JoinCondition
				Get
					If _PayloadBody_rrm_J Is Nothing Then
						_PayloadBody_rrm_J = TearOff.PayloadBody_rrm
					End If
					return _PayloadBody_rrm_J
				End Get
			End Property

	
			Public ReadOnly Property PayloadResponse_rrm() As JoinCondition
				Get
					If _PayloadResponse_rrm_J Is Nothing Then
						_PayloadResponse_rrm_J = TearOff.PayloadResponse_rrm
					End If
					return _PayloadResponse_rrm_J
				End Get
			End Property

	
			Public ReadOnly Property PayloadBodyCompleto_rrm() As JoinCondition
				Get
					If _PayloadBodyCompleto_rrm_J Is Nothing Then
						_PayloadBodyCompleto_rrm_J = TearOff.PayloadBodyCompleto_rrm
					End If
					return _PayloadBodyCompleto_rrm_J
				End Get
			End Property


		Private _Num_rrm_J As JoinCondition = Nothing
		Private _TipoOperacao_rrm_J As JoinCondition = Nothing
		Private _DataCad_rrm_J As JoinCondition = Nothing
		Private _UserCad_rrm_J As JoinCondition = Nothing
		Private _CodPes_rrm_J As JoinCondition = Nothing
		Private _PayloadBody_rrm_J As JoinCondition = Nothing
		Private _PayloadResponse_rrm_J As JoinCondition = Nothing
		Private _PayloadBodyCompleto_rrm_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		<Global.System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
		
		
				''' <summary>
				''' Looks the column up in JoinConditions before creating anything, so repeated
				''' reads, even through different JoinClause wrappers, give one condition per
				''' column. New conditions use the Equal operand and are tagged with the table name
				''' RegistroRecebiveisMutuario.
				''' </summary>
				Public ReadOnly Property Num_rrm() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey (ColumnNames.Num_rrm) Then
							return Me._clause.JoinConditions(ColumnNames.Num_rrm)
						End If
						Dim param As JoinCondition = New JoinCondition(ColumnNames.Num_rrm, Parameters.Num_rrm, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisMutuario")
						Me._clause.AddJoinCondition(param)
						Return param
					End Get
				End Property

				Public ReadOnly Property TipoOperacao_rrm() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey (ColumnNames.TipoOperacao_rrm) Then
							return Me._clause.JoinConditions(ColumnNames.TipoOperacao_rrm)
						End If
						Dim param As JoinCondition = New JoinCondition(ColumnNames.TipoOperacao_rrm, Parameters.TipoOperacao_rrm, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisMutuario")
						Me._clause.AddJoinCondition(param)
						Return param
					End Get
				End Property

				Public ReadOnly Property DataCad_rrm() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey (ColumnNames.DataCad_rrm) Then
							return Me._clause.JoinConditions(ColumnNames.DataCad_rrm)
						End If
						Dim param As JoinCondition = New JoinCondition(ColumnNames.DataCad_rrm, Parameters.DataCad_rrm, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisMutuario")
						Me._clause.AddJoinCondition(param)
						Return param
					End Get
				End Property

				Public ReadOnly Property UserCad_rrm() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey (ColumnNames.UserCad_rrm) Then
							return Me._clause.JoinConditions(ColumnNames.UserCad_rrm)
						End If
						Dim param As JoinCondition = New JoinCondition(ColumnNames.UserCad_rrm, Parameters.UserCad_rrm, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisMutuario")
						Me._clause.AddJoinCondition(param)
						Return param
					End Get
				End Property

				Public ReadOnly Property CodPes_rrm() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey (ColumnNames.CodPes_rrm) Then
							return Me._clause.JoinConditions(ColumnNames.CodPes_rrm)
						End If
						Dim param As JoinCondition = New JoinCondition(ColumnNames.CodPes_rrm, Parameters.CodPes_rrm, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisMutuario")
						Me._clause.AddJoinCondition(param)
						Return param
					End Get
				End Property

				Public ReadOnly Property PayloadBody_rrm() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey (ColumnNames.PayloadBody_rrm) Then
							return Me._clause.JoinConditions(ColumnNames.PayloadBody_rrm)
						End If
						Dim param As JoinCondition = New JoinCondition(ColumnNames.PayloadBody_rrm, Parameters.PayloadBody_rrm, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisMutuario")
						Me._clause.AddJoinCondition(param)
						Return param
					End Get
				End Property

				Public ReadOnly Property PayloadResponse_rrm() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey (ColumnNames.PayloadResponse_rrm) Then
							return Me._clause.JoinConditions(ColumnNames.PayloadResponse_rrm)
						End If
						Dim param As JoinCondition = New JoinCondition(ColumnNames.PayloadResponse_rrm, Parameters.PayloadResponse_rrm, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisMutuario")
						Me._clause.AddJoinCondition(param)
						Return param
					End Get
				End Property

				Public ReadOnly Property PayloadBodyCompleto_rrm() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey (ColumnNames.PayloadBodyCompleto_rrm) Then
							return Me._clause.JoinConditions(ColumnNames.PayloadBodyCompleto_rrm)
						End If
						Dim param As JoinCondition = New JoinCondition(ColumnNames.PayloadBodyCompleto_rrm, Parameters.PayloadBodyCompleto_rrm, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisMutuario")
						Me._clause.AddJoinCondition(param)
						Return param
					End Get
				End Property


			Private _clause as JoinParameter
		End Class
	End Class

	<Global.System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy : Inherits ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an alias that is not in the list, so callers must check the result;
		''' for a known alias a new JoinClause is built on each read.
		''' </summary>
		Default Public ReadOnly Property Item (ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains (JoinedAlias) Then
					Return New JoinClause (MyBase.Item (JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
	End Class

	''' <summary>
	''' Any exception from the not-null check is rethrown unchanged, since Throw with no argument
	''' keeps the original exception and stack.
	''' </summary>
	Private Sub ValidaDados(objRegistroRecebiveisMutuarioInfo As RegistroRecebiveisMutuarioInfo)
		Try
			Me.ValidaDadosNotNull(objRegistroRecebiveisMutuarioInfo)
		Catch ex as Exception
		 throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Num_rrm As Int64)
	End Sub
	''' <summary>
	''' Gathers the name of every missing field into one comma-terminated list and throws once at
	''' the end. For example, a missing TipoOperacao_rrm and UserCad_rrm give
	''' "TipoOperacao_rrm,UserCad_rrm,". Num_rrm and CodPes_rrm are value types and are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(objRegistroRecebiveisMutuarioInfo As RegistroRecebiveisMutuarioInfo)

		Dim srtCamposNull As String = ""
		Try


			If objRegistroRecebiveisMutuarioInfo.TipoOperacao_rrm Is Nothing Then
				srtCamposNull = srtCamposNull + "TipoOperacao_rrm,"
			End If

			' A DateTime can never be Nothing, so the date is compared with a literal here instead
			' of using the Is Nothing test applied to the string fields.
			If objRegistroRecebiveisMutuarioInfo.DataCad_rrm = "#12:00:00 AM#" Then
				srtCamposNull = srtCamposNull + "DataCad_rrm,"
			End If

			If objRegistroRecebiveisMutuarioInfo.UserCad_rrm Is Nothing Then
				srtCamposNull = srtCamposNull + "UserCad_rrm,"
			End If

			If objRegistroRecebiveisMutuarioInfo.PayloadBody_rrm Is Nothing Then
				srtCamposNull = srtCamposNull + "PayloadBody_rrm,"
			End If

			If objRegistroRecebiveisMutuarioInfo.PayloadResponse_rrm Is Nothing Then
				srtCamposNull = srtCamposNull + "PayloadResponse_rrm,"
			End If

			If objRegistroRecebiveisMutuarioInfo.PayloadBodyCompleto_rrm Is Nothing Then
				srtCamposNull = srtCamposNull + "PayloadBodyCompleto_rrm,"
			End If


			If srtCamposNull <> "" Then
				' The first argument is an empty string, and the list of field names goes in the
				' second.
				Throw New ExceptionValoresInvalidos("", srtCamposNull)
			End If

		Catch ex as Exception			
		 throw
		End Try
	End Sub

	''' <summary>
	''' Acts as an insert-or-overwrite on the loaded rows. When rows are loaded, the key is looked
	''' up first, and a new row is added only if the lookup ends at EOF; otherwise the matching row
	''' is overwritten with the info's values. With no rows loaded, a new row is always added.
	''' Validation runs before any of this, so invalid input leaves the recordset untouched.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objRegistroRecebiveisMutuarioInfo As RegistroRecebiveisMutuarioInfo)
    
		Try
			Me.ValidaDados(objRegistroRecebiveisMutuarioInfo)
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objRegistroRecebiveisMutuarioInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If		

			' All eight columns are assigned, key included, so the current row ends up holding
			' exactly the info's values.
			Me.Num_rrm = objRegistroRecebiveisMutuarioInfo.Num_rrm
			Me.TipoOperacao_rrm = objRegistroRecebiveisMutuarioInfo.TipoOperacao_rrm
			Me.DataCad_rrm = objRegistroRecebiveisMutuarioInfo.DataCad_rrm
			Me.UserCad_rrm = objRegistroRecebiveisMutuarioInfo.UserCad_rrm
			Me.CodPes_rrm = objRegistroRecebiveisMutuarioInfo.CodPes_rrm
			Me.PayloadBody_rrm = objRegistroRecebiveisMutuarioInfo.PayloadBody_rrm
			Me.PayloadResponse_rrm = objRegistroRecebiveisMutuarioInfo.PayloadResponse_rrm
			Me.PayloadBodyCompleto_rrm = objRegistroRecebiveisMutuarioInfo.PayloadBodyCompleto_rrm
		Catch ex as Exception 
			Throw
		End Try

	End Sub

	''' <summary>
	''' The info object itself is passed to the base Insert, so the values written come from the
	''' info, not from the row under the cursor.
	''' </summary>
	Public Sub Insert(ByVal objRegistroRecebiveisMutuarioInfo As RegistroRecebiveisMutuarioInfo)

		Try
			Me.ValidaDados(objRegistroRecebiveisMutuarioInfo)
			MyBase.Insert(objRegistroRecebiveisMutuarioInfo)
		Catch ex as Exception 			
		 throw
		End Try
	End Sub

	''' <summary>
	''' Validation comes first, so the base Alter is never reached when a required field is missing.
	''' </summary>
	Public Sub Alter(ByVal objRegistroRecebiveisMutuarioInfo As RegistroRecebiveisMutuarioInfo)

		Try
			Me.ValidaDados(objRegistroRecebiveisMutuarioInfo)
			MyBase.Alter(objRegistroRecebiveisMutuarioInfo)
		Catch ex as Exception 			
		 throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object holding only the key, which is enough here because the delete path
	''' checks nothing but the key and never calls ValidaDados.
	''' </summary>
	Public Sub Delete(ByVal Num_rrm As Int64)

		Try
			Me.ValidaDELETE(Num_rrm)
			Dim _Info As New RegistroRecebiveisMutuarioInfo
			_Info.Num_rrm = Num_rrm
			Delete(_Info)
		Catch ex As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' First the base Delete runs for the key. If rows are loaded, the cursor position and filter
	''' are saved, the row with that key is found and removed from the local recordset, and the
	''' position and filter are then restored, so the caller's place in the recordset is kept.
	''' </summary>
	Public Sub Delete(ByVal objRegistroRecebiveisMutuarioInfo As RegistroRecebiveisMutuarioInfo)
		
		Dim RegistroRecebiveisMutuario As New RegistroRecebiveisMutuario
		Try
			Me.ValidaDELETE(objRegistroRecebiveisMutuarioInfo.Num_rrm)

			MyBase.Delete(objRegistroRecebiveisMutuarioInfo)

			If Me.RowCount <> 0 Then
				Me.ArmazenarPosicaoEFiltro()
				Dim EntityPkInfo As New RegistroRecebiveisMutuarioInfo
				EntityPkInfo.Num_rrm = objRegistroRecebiveisMutuarioInfo.Num_rrm

				Me.FindByPrimaryKey(EntityPkInfo)

				If Not Me.DefaultView.EOF Then
					' adAffectCurrent limits both the Delete and the AcceptChanges that follows to
					' the row just found, leaving any other pending changes as they were.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not the key was found, so the saved position and filter are
				' always put back once they have been stored.
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData () As RegistroRecebiveisMutuarioInfo

		Dim retorno As New RegistroRecebiveisMutuarioInfo
		' The condition is false when the cursor is at BOF or EOF, meaning there is no current
		' row. In that case an info holding only default values is returned, not an exception.
		If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then

			retorno.Num_rrm = Me.Num_rrm
			retorno.TipoOperacao_rrm = Me.TipoOperacao_rrm
			retorno.DataCad_rrm = Me.DataCad_rrm
			retorno.UserCad_rrm = Me.UserCad_rrm
			retorno.CodPes_rrm = Me.CodPes_rrm
			retorno.PayloadBody_rrm = Me.PayloadBody_rrm
			retorno.PayloadResponse_rrm = Me.PayloadResponse_rrm
			retorno.PayloadBodyCompleto_rrm = Me.PayloadBodyCompleto_rrm
		End If

		Return retorno
	End Function

	#End Region	

	''' <summary>
	''' ComClass makes these read-only properties visible to COM clients, which cannot use the
	''' ColumnNames constants hidden from COM; the two sets of strings must be kept the same when a
	''' column is renamed.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class RegistroRecebiveisMutuarioColumnNames
	
		Public ReadOnly Property Num_rrm As String
			Get
				Return "Num_rrm"
			End Get
		End Property

		Public ReadOnly Property TipoOperacao_rrm As String
			Get
				Return "TipoOperacao_rrm"
			End Get
		End Property

		Public ReadOnly Property DataCad_rrm As String
			Get
				Return "DataCad_rrm"
			End Get
		End Property

		Public ReadOnly Property UserCad_rrm As String
			Get
				Return "UserCad_rrm"
			End Get
		End Property

		Public ReadOnly Property CodPes_rrm As String
			Get
				Return "CodPes_rrm"
			End Get
		End Property

		Public ReadOnly Property PayloadBody_rrm As String
			Get
				Return "PayloadBody_rrm"
			End Get
		End Property

		Public ReadOnly Property PayloadResponse_rrm As String
			Get
				Return "PayloadResponse_rrm"
			End Get
		End Property

		Public ReadOnly Property PayloadBodyCompleto_rrm As String
			Get
				Return "PayloadBodyCompleto_rrm"
			End Get
		End Property

	End Class

	''' <summary>
	''' Representa todas as classes que podem ser usadas como parâmetro com o prefixo @ no SQL escrito a mão
	''' </summary>
	<Global.System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters
		''' <summary>
		''' Each property calls CriaADODBAParameter on every read. The name keeps the "@" prefix,
		''' which GetInsertCommand and AddJoinCondition strip to get the column name, and size 0 is
		''' used for the fixed-size types.
		''' </summary>
		Public Shared ReadOnly Property Num_rrm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_rrm", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoOperacao_rrm As UAUADODB.Parameter
			Get
				' Sizes 1 and 8 set the declared lengths of the two VarChar parameters.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoOperacao_rrm", SqlDbType.VarChar, 1)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_rrm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_rrm", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UserCad_rrm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UserCad_rrm", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property CodPes_rrm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_rrm", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PayloadBody_rrm As UAUADODB.Parameter
			Get
				' 2147483647 is Int32.MaxValue, used as the size of the three Text payload
				' parameters.
				Return UAUADODBUtil.CriaADODBAParameter("@PayloadBody_rrm", SqlDbType.Text, 2147483647)
			End Get
		End Property

		Public Shared ReadOnly Property PayloadResponse_rrm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PayloadResponse_rrm", SqlDbType.Text, 2147483647)
			End Get
		End Property

		Public Shared ReadOnly Property PayloadBodyCompleto_rrm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PayloadBodyCompleto_rrm", SqlDbType.Text, 2147483647)
			End Get
		End Property

	End Class

	#End Region

End Class
