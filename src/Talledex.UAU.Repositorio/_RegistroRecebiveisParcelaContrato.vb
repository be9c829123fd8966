' Maps a single database table, named by QuerySource, onto an ADO-style entity whose base class
' holds the loaded recordset and its cursor. Data comes in through LoadAll, LoadByPrimaryKey or a
' composed query, is read and written column by column through the typed and s_ string properties,
' and is copied out to or in from a RegistroRecebiveisParcelaContratoInfo by GetInfoData and the
' AddNew overload. Queries are built by touching members of Where, Aggregate and Joins, each of
' which registers parameters on the shared base Query before a load runs. Writes use
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand, which all take their parameter
' definitions from the nested Parameters class and treat Num_rpc as the only key column. The whole
' class compiles only when the conditional test of UAUVERSION against UAU_9_6 holds.
#If UAUVERSION >= "UAU_9_6" then
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


Imports UAUADODB

''' <summary>
''' Abstract base that holds all the column plumbing for the table. A concrete subclass is what
''' actually gets created, as the Delete overload does with RegistroRecebiveisParcelaContrato.
''' </summary>
Public MustInherit Class _RegistroRecebiveisParcelaContrato
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed and s_ accessor of this instance passes its
    ''' slot, together with the column name, to GetField, so the two property families share the
    ''' same slots.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New() 
        ' QuerySource is used as the table name in every SELECT, INSERT, UPDATE and DELETE text
        ' built in this class. It is also the table key under which where parameters are
        ' registered, so changing it retargets all of them at once.
        Me.QuerySource = "RegistroRecebiveisParcelaContrato"
    End Sub

    Public Overrides Sub AddNew()
        ' Adds a blank row through the base class. The Info overload of AddNew calls MyBase.AddNew
        ' directly, so it does not run through any subclass override of this method.
        MyBase.AddNew()
    End Sub


	Public Function LoadAll() As Boolean
		Dim parameters As ListDictionary = Nothing
    
		' No parameters are passed, so the command is plain SELECT text with no declaration block
		' in front of it. The result is whatever LoadFromSql returns.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Num_rpc As Int64) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim whereParameterList As String = ""

		' This is the only parameter. Its value travels in the ListDictionary, while the SQL text
		' only receives a declaration for it through CriaDeclaracaoParametros.
		parameters.Add(_RegistroRecebiveisParcelaContrato.Parameters.Num_rpc, Num_rpc)

		Dim stringParam As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' At this point whereParameterList is still empty, so the text ends right after the WHERE
		' keyword. The key predicate is assigned on the next line and concatenated only at the
		' return, so the final command is the declarations, then SELECT * FROM [table] WHERE, then
		' the predicate from GetWherePrimaryKey.
		stringParam = stringParam & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereParameterList
		whereParameterList = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(stringParam & whereParameterList, parameters, CommandTypeEnum.adCmdText)
        
	End Function

	#Region "ColumnNames"
	''' <summary>
	''' Column names as compile-time constants for .NET callers, hidden from COM. Every property,
	''' where, aggregate and join member below refers to these names.
	''' </summary>
	<ComVisible(False)>
	Public class ColumnNames
		
		Public Const Num_rpc As String = "Num_rpc"
		Public Const RefExtEmpreendimento_rpc As String = "RefExtEmpreendimento_rpc"
		Public Const RefExtContrato_rpc As String = "RefExtContrato_rpc"
		Public Const DataCad_rpc As String = "DataCad_rpc"
		Public Const UserCad_rpc As String = "UserCad_rpc"
		Public Const TipoOperacao_rpc As String = "TipoOperacao_rpc"
		Public Const PayloadBody_rpc As String = "PayloadBody_rpc"
		Public Const PayloadResponse_rpc As String = "PayloadResponse_rpc"
		Public Const PayloadBodyCompleto_rpc As String = "PayloadBodyCompleto_rpc"

	End Class
	#End Region	

	#Region "ColumnNamesCOM"
	''' <summary>
	''' Exposes the same column names as read-only properties for COM clients, because COM interop
	''' does not expose Const fields. Each getter returns a literal equal to the matching
	''' ColumnNames constant, so renaming a column means updating both classes.
	''' </summary>
	<ComClass()>
	Public Class RegistroRecebiveisParcelaContratoColumnNames
		      
		Public ReadOnly Property Num_rpc() As String
			Get
				Return "Num_rpc"
			End Get
		End Property
		Public ReadOnly Property RefExtEmpreendimento_rpc() As String
			Get
				Return "RefExtEmpreendimento_rpc"
			End Get
		End Property
		Public ReadOnly Property RefExtContrato_rpc() As String
			Get
				Return "RefExtContrato_rpc"
			End Get
		End Property
		Public ReadOnly Property DataCad_rpc() As String
			Get
				Return "DataCad_rpc"
			End Get
		End Property
		Public ReadOnly Property UserCad_rpc() As String
			Get
				Return "UserCad_rpc"
			End Get
		End Property
		Public ReadOnly Property TipoOperacao_rpc() As String
			Get
				Return "TipoOperacao_rpc"
			End Get
		End Property
		Public ReadOnly Property PayloadBody_rpc() As String
			Get
				Return "PayloadBody_rpc"
			End Get
		End Property
		Public ReadOnly Property PayloadResponse_rpc() As String
			Get
				Return "PayloadResponse_rpc"
			End Get
		End Property
		Public ReadOnly Property PayloadBodyCompleto_rpc() As String
			Get
				Return "PayloadBodyCompleto_rpc"
			End Get
		End Property

	End Class

	Public Function ColumnNamesCOM() As RegistroRecebiveisParcelaContratoColumnNames
		' A Static local in an instance method is kept per entity instance. The object is created
		' on the first call, and every later call on the same entity returns that same instance.
		Static objColumnNames As RegistroRecebiveisParcelaContratoColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New RegistroRecebiveisParcelaContratoColumnNames()
		End If
		Return objColumnNames
	End Function
	#End Region	

	#Region "MyFields"
	''' <summary>
	''' Private slot holder behind the fields member. Each property here belongs to one column, and
	''' nothing outside this class can reach it.
	''' </summary>
	Private Class MyFields
		Public Property Num_rpc As UAUADODB.Field
		Public Property RefExtEmpreendimento_rpc As UAUADODB.Field
		Public Property RefExtContrato_rpc As UAUADODB.Field
		Public Property DataCad_rpc As UAUADODB.Field
		Public Property UserCad_rpc As UAUADODB.Field
		Public Property TipoOperacao_rpc As UAUADODB.Field
		Public Property PayloadBody_rpc As UAUADODB.Field
		Public Property PayloadResponse_rpc As UAUADODB.Field
		Public Property PayloadBodyCompleto_rpc As UAUADODB.Field
	End Class
	#End Region

	#Region "Properties" 
		''' <summary>
		''' The typed accessors read and write the column on the current row of the loaded set. Each
		''' one resolves its Field through GetField, using the cached slot and the column name, and
		''' then converts through the base helper that matches the column type. Num_rpc maps to
		''' Int64 through GetLong and SetLong, which fits the BigInt parameter declared for it.
		''' </summary>
		Public Overridable Property Num_rpc As Int64
			Get
				Return MyBase.GetLong(MyBase.GetField(fields.Num_rpc, ColumnNames.Num_rpc))
			End Get
			Set(ByVal Value As Int64)
				MyBase.SetLong(MyBase.GetField(fields.Num_rpc, ColumnNames.Num_rpc), Value)
			End Set
		End Property

		Public Overridable Property RefExtEmpreendimento_rpc As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.RefExtEmpreendimento_rpc, ColumnNames.RefExtEmpreendimento_rpc))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.RefExtEmpreendimento_rpc, ColumnNames.RefExtEmpreendimento_rpc), Value)
			End Set
		End Property

		Public Overridable Property RefExtContrato_rpc As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.RefExtContrato_rpc, ColumnNames.RefExtContrato_rpc))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.RefExtContrato_rpc, ColumnNames.RefExtContrato_rpc), Value)
			End Set
		End Property

		''' <summary>
		''' This is the only date column. It goes through GetDateTime and SetDateTime, and it
		''' matches the DateTime parameter type in Parameters.
		''' </summary>
		Public Overridable Property DataCad_rpc As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_rpc, ColumnNames.DataCad_rpc))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataCad_rpc, ColumnNames.DataCad_rpc), Value)
			End Set
		End Property

		Public Overridable Property UserCad_rpc As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UserCad_rpc, ColumnNames.UserCad_rpc))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.UserCad_rpc, ColumnNames.UserCad_rpc), Value)
			End Set
		End Property

		Public Overridable Property TipoOperacao_rpc As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.TipoOperacao_rpc, ColumnNames.TipoOperacao_rpc))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.TipoOperacao_rpc, ColumnNames.TipoOperacao_rpc), Value)
			End Set
		End Property

		Public Overridable Property PayloadBody_rpc As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.PayloadBody_rpc, ColumnNames.PayloadBody_rpc))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.PayloadBody_rpc, ColumnNames.PayloadBody_rpc), Value)
			End Set
		End Property

		Public Overridable Property PayloadResponse_rpc As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.PayloadResponse_rpc, ColumnNames.PayloadResponse_rpc))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.PayloadResponse_rpc, ColumnNames.PayloadResponse_rpc), Value)
			End Set
		End Property

		Public Overridable Property PayloadBodyCompleto_rpc As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.PayloadBodyCompleto_rpc, ColumnNames.PayloadBodyCompleto_rpc))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.PayloadBodyCompleto_rpc, ColumnNames.PayloadBodyCompleto_rpc), Value)
			End Set
		End Property


	#End Region

	#Region "String Properties" 
		''' <summary>
		''' The s_ properties are string mirrors of the typed properties. A database NULL reads back
		''' as String.Empty, and assigning String.Empty writes NULL instead of a value. So after
		''' s_UserCad_rpc = "", the column is null, not an empty string. Any other text is converted
		''' by the base SetXAsString helper and then stored through the typed setter.
		''' </summary>
		Public Overridable Property s_Num_rpc As String
			Get
				If Me.IsColumnNull(ColumnNames.Num_rpc) Then
					Return String.Empty
				Else
					Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_rpc, ColumnNames.Num_rpc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Num_rpc)
				Else
					' The write goes through the typed Num_rpc property, so an override of Num_rpc
					' in a subclass also applies to writes made through s_Num_rpc.
					Me.Num_rpc = MyBase.SetLongAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_RefExtEmpreendimento_rpc As String
			Get
				If Me.IsColumnNull(ColumnNames.RefExtEmpreendimento_rpc) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.RefExtEmpreendimento_rpc, ColumnNames.RefExtEmpreendimento_rpc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.RefExtEmpreendimento_rpc)
				Else
					Me.RefExtEmpreendimento_rpc = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_RefExtContrato_rpc As String
			Get
				If Me.IsColumnNull(ColumnNames.RefExtContrato_rpc) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.RefExtContrato_rpc, ColumnNames.RefExtContrato_rpc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.RefExtContrato_rpc)
				Else
					Me.RefExtContrato_rpc = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataCad_rpc As String
			Get
				If Me.IsColumnNull(ColumnNames.DataCad_rpc) Then
					Return String.Empty
				Else
					' Null is checked before any formatting, so GetDateTimeAsString is only called
					' when the column holds a value.
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_rpc, ColumnNames.DataCad_rpc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.DataCad_rpc)
				Else
					Me.DataCad_rpc = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_UserCad_rpc As String
			Get
				If Me.IsColumnNull(ColumnNames.UserCad_rpc) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.UserCad_rpc, ColumnNames.UserCad_rpc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.UserCad_rpc)
				Else
					Me.UserCad_rpc = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_TipoOperacao_rpc As String
			Get
				If Me.IsColumnNull(ColumnNames.TipoOperacao_rpc) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoOperacao_rpc, ColumnNames.TipoOperacao_rpc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.TipoOperacao_rpc)
				Else
					Me.TipoOperacao_rpc = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_PayloadBody_rpc As String
			Get
				If Me.IsColumnNull(ColumnNames.PayloadBody_rpc) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.PayloadBody_rpc, ColumnNames.PayloadBody_rpc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.PayloadBody_rpc)
				Else
					Me.PayloadBody_rpc = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_PayloadResponse_rpc As String
			Get
				If Me.IsColumnNull(ColumnNames.PayloadResponse_rpc) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.PayloadResponse_rpc, ColumnNames.PayloadResponse_rpc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.PayloadResponse_rpc)
				Else
					Me.PayloadResponse_rpc = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_PayloadBodyCompleto_rpc As String
			Get
				If Me.IsColumnNull(ColumnNames.PayloadBodyCompleto_rpc) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.PayloadBodyCompleto_rpc, ColumnNames.PayloadBodyCompleto_rpc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.PayloadBodyCompleto_rpc)
				Else
					Me.PayloadBodyCompleto_rpc = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property


	#End Region	

	#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions on the entity's Query. Each column property returns one cached
    ''' WhereParameter, which is registered under QuerySource on first access. The TearOff members
    ''' register a fresh parameter on every read, which is how two conditions end up on the same
    ''' column, for example the two ends of a range.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created on first use and then kept, so one clause owns exactly one tear-off helper.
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
		<ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_rpc() As WhereParameter
				Get
					' Every read builds a new Equal parameter and adds it to the query. Reading
					' TearOff.Num_rpc three times therefore adds three separate conditions on
					' Num_rpc.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_rpc, Parameters.Num_rpc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefExtEmpreendimento_rpc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RefExtEmpreendimento_rpc, Parameters.RefExtEmpreendimento_rpc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefExtContrato_rpc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RefExtContrato_rpc, Parameters.RefExtContrato_rpc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_rpc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_rpc, Parameters.DataCad_rpc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UserCad_rpc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UserCad_rpc, Parameters.UserCad_rpc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoOperacao_rpc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoOperacao_rpc, Parameters.TipoOperacao_rpc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PayloadBody_rpc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PayloadBody_rpc, Parameters.PayloadBody_rpc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PayloadResponse_rpc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PayloadResponse_rpc, Parameters.PayloadResponse_rpc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PayloadBodyCompleto_rpc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PayloadBodyCompleto_rpc, Parameters.PayloadBodyCompleto_rpc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference used to reach the owning entity's Query and QuerySource through the
			''' clause's private _entity field.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first access goes through TearOff, and the result is kept here. Later reads return
		''' that same object and add no new condition, so changes made to the returned parameter all
		''' apply to the one condition already registered.
		''' </summary>
		Public ReadOnly Property Num_rpc() As WhereParameter 
			Get
				If _Num_rpc_W Is Nothing Then
					_Num_rpc_W = TearOff.Num_rpc
				End If
				Return _Num_rpc_W
			End Get
		End Property

		Public ReadOnly Property RefExtEmpreendimento_rpc() As WhereParameter 
			Get
				If _RefExtEmpreendimento_rpc_W Is Nothing Then
					_RefExtEmpreendimento_rpc_W = TearOff.RefExtEmpreendimento_rpc
				End If
				Return _RefExtEmpreendimento_rpc_W
			End Get
		End Property

		Public ReadOnly Property RefExtContrato_rpc() As WhereParameter 
			Get
				If _RefExtContrato_rpc_W Is Nothing Then
					_RefExtContrato_rpc_W = TearOff.RefExtContrato_rpc
				End If
				Return _RefExtContrato_rpc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_rpc() As WhereParameter 
			Get
				If _DataCad_rpc_W Is Nothing Then
					_DataCad_rpc_W = TearOff.DataCad_rpc
				End If
				Return _DataCad_rpc_W
			End Get
		End Property

		Public ReadOnly Property UserCad_rpc() As WhereParameter 
			Get
				If _UserCad_rpc_W Is Nothing Then
					_UserCad_rpc_W = TearOff.UserCad_rpc
				End If
				Return _UserCad_rpc_W
			End Get
		End Property

		Public ReadOnly Property TipoOperacao_rpc() As WhereParameter 
			Get
				If _TipoOperacao_rpc_W Is Nothing Then
					_TipoOperacao_rpc_W = TearOff.TipoOperacao_rpc
				End If
				Return _TipoOperacao_rpc_W
			End Get
		End Property

		Public ReadOnly Property PayloadBody_rpc() As WhereParameter 
			Get
				If _PayloadBody_rpc_W Is Nothing Then
					_PayloadBody_rpc_W = TearOff.PayloadBody_rpc
				End If
				Return _PayloadBody_rpc_W
			End Get
		End Property

		Public ReadOnly Property PayloadResponse_rpc() As WhereParameter 
			Get
				If _PayloadResponse_rpc_W Is Nothing Then
					_PayloadResponse_rpc_W = TearOff.PayloadResponse_rpc
				End If
				Return _PayloadResponse_rpc_W
			End Get
		End Property

		Public ReadOnly Property PayloadBodyCompleto_rpc() As WhereParameter 
			Get
				If _PayloadBodyCompleto_rpc_W Is Nothing Then
					_PayloadBodyCompleto_rpc_W = TearOff.PayloadBodyCompleto_rpc
				End If
				Return _PayloadBodyCompleto_rpc_W
			End Get
		End Property

	

		''' <summary>
		''' Clears the cached parameters and flushes the query's where list in one step. If only the
		''' query were flushed, these fields would stay set, and the next property read would hand
		''' back a parameter the query no longer holds without registering it again.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_rpc_W = Nothing
		_RefExtEmpreendimento_rpc_W = Nothing
		_RefExtContrato_rpc_W = Nothing
		_DataCad_rpc_W = Nothing
		_UserCad_rpc_W = Nothing
		_TipoOperacao_rpc_W = Nothing
		_PayloadBody_rpc_W = Nothing
		_PayloadResponse_rpc_W = Nothing
		_PayloadBodyCompleto_rpc_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _Num_rpc_W As WhereParameter = Nothing
		Private _RefExtEmpreendimento_rpc_W As WhereParameter = Nothing
		Private _RefExtContrato_rpc_W As WhereParameter = Nothing
		Private _DataCad_rpc_W As WhereParameter = Nothing
		Private _UserCad_rpc_W As WhereParameter = Nothing
		Private _TipoOperacao_rpc_W As WhereParameter = Nothing
		Private _PayloadBody_rpc_W As WhereParameter = Nothing
		Private _PayloadResponse_rpc_W As WhereParameter = Nothing
		Private _PayloadBodyCompleto_rpc_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Created lazily, with one clause per entity. Its cached parameters therefore carry over
	''' between loads until WhereClauseReset is called.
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
	''' Follows the same pattern as WhereClause, applied to aggregate parameters. Cached properties
	''' register a parameter once, and TearOff members register a new one on every read.
	''' </summary>
	<ComVisible(False)>
	Public class AggregateClause

		Public Sub New (ByVal entity As BusinessEntity)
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
	<ComVisible(False)>
	Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property Num_rpc() As AggregateParameter
			Get
				' Each read creates an AggregateParameter for this column and adds it to the
				' query. Unlike the where tear-offs, AddAggregateParameter receives no
				' QuerySource.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_rpc, Parameters.Num_rpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property RefExtEmpreendimento_rpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RefExtEmpreendimento_rpc, Parameters.RefExtEmpreendimento_rpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property RefExtContrato_rpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RefExtContrato_rpc, Parameters.RefExtContrato_rpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_rpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_rpc, Parameters.DataCad_rpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UserCad_rpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UserCad_rpc, Parameters.UserCad_rpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoOperacao_rpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoOperacao_rpc, Parameters.TipoOperacao_rpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PayloadBody_rpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PayloadBody_rpc, Parameters.PayloadBody_rpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PayloadResponse_rpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PayloadResponse_rpc, Parameters.PayloadResponse_rpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PayloadBodyCompleto_rpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PayloadBodyCompleto_rpc, Parameters.PayloadBodyCompleto_rpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
	#End Region	

		''' <summary>
		''' Caches the first tear-off result. Repeated reads then return the same parameter and add
		''' no second aggregate on the column.
		''' </summary>
		Public ReadOnly Property Num_rpc() As AggregateParameter 
			Get
				If _Num_rpc_W Is Nothing Then
					_Num_rpc_W = TearOff.Num_rpc
				End If
				Return _Num_rpc_W
			End Get
		End Property

		Public ReadOnly Property RefExtEmpreendimento_rpc() As AggregateParameter 
			Get
				If _RefExtEmpreendimento_rpc_W Is Nothing Then
					_RefExtEmpreendimento_rpc_W = TearOff.RefExtEmpreendimento_rpc
				End If
				Return _RefExtEmpreendimento_rpc_W
			End Get
		End Property

		Public ReadOnly Property RefExtContrato_rpc() As AggregateParameter 
			Get
				If _RefExtContrato_rpc_W Is Nothing Then
					_RefExtContrato_rpc_W = TearOff.RefExtContrato_rpc
				End If
				Return _RefExtContrato_rpc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_rpc() As AggregateParameter 
			Get
				If _DataCad_rpc_W Is Nothing Then
					_DataCad_rpc_W = TearOff.DataCad_rpc
				End If
				Return _DataCad_rpc_W
			End Get
		End Property

		Public ReadOnly Property UserCad_rpc() As AggregateParameter 
			Get
				If _UserCad_rpc_W Is Nothing Then
					_UserCad_rpc_W = TearOff.UserCad_rpc
				End If
				Return _UserCad_rpc_W
			End Get
		End Property

		Public ReadOnly Property TipoOperacao_rpc() As AggregateParameter 
			Get
				If _TipoOperacao_rpc_W Is Nothing Then
					_TipoOperacao_rpc_W = TearOff.TipoOperacao_rpc
				End If
				Return _TipoOperacao_rpc_W
			End Get
		End Property

		Public ReadOnly Property PayloadBody_rpc() As AggregateParameter 
			Get
				If _PayloadBody_rpc_W Is Nothing Then
					_PayloadBody_rpc_W = TearOff.PayloadBody_rpc
				End If
				Return _PayloadBody_rpc_W
			End Get
		End Property

		Public ReadOnly Property PayloadResponse_rpc() As AggregateParameter 
			Get
				If _PayloadResponse_rpc_W Is Nothing Then
					_PayloadResponse_rpc_W = TearOff.PayloadResponse_rpc
				End If
				Return _PayloadResponse_rpc_W
			End Get
		End Property

		Public ReadOnly Property PayloadBodyCompleto_rpc() As AggregateParameter 
			Get
				If _PayloadBodyCompleto_rpc_W Is Nothing Then
					_PayloadBodyCompleto_rpc_W = TearOff.PayloadBodyCompleto_rpc
				End If
				Return _PayloadBodyCompleto_rpc_W
			End Get
		End Property


		''' <summary>
		''' Clears the cache and flushes the query's aggregate list together, so both stay in step,
		''' just as WhereClauseReset does for conditions.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_rpc_W = Nothing
		_RefExtEmpreendimento_rpc_W = Nothing
		_RefExtContrato_rpc_W = Nothing
		_DataCad_rpc_W = Nothing
		_UserCad_rpc_W = Nothing
		_TipoOperacao_rpc_W = Nothing
		_PayloadBody_rpc_W = Nothing
		_PayloadResponse_rpc_W = Nothing
		_PayloadBodyCompleto_rpc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _Num_rpc_W As AggregateParameter = Nothing
		Private _RefExtEmpreendimento_rpc_W As AggregateParameter = Nothing
		Private _RefExtContrato_rpc_W As AggregateParameter = Nothing
		Private _DataCad_rpc_W As AggregateParameter = Nothing
		Private _UserCad_rpc_W As AggregateParameter = Nothing
		Private _TipoOperacao_rpc_W As AggregateParameter = Nothing
		Private _PayloadBody_rpc_W As AggregateParameter = Nothing
		Private _PayloadResponse_rpc_W As AggregateParameter = Nothing
		Private _PayloadBodyCompleto_rpc_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created on first access and kept for the life of the entity, so aggregate caches also carry
	''' over between loads until they are reset.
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
	''' Builds a positional INSERT from the parameters that CreateParameters appends. Because there
	''' are always nine parameters, the text is INSERT INTO [table] with [Num_rpc] through
	''' [PayloadBodyCompleto_rpc], followed by nine ? markers. The key column is included, so each
	''' insert writes Num_rpc explicitly.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command    = New Command()
		Dim paramList As New StringBuilder
		Dim paramValues As New StringBuilder
        
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' SQL
		For Each param As Parameter In cmd.Parameters
			paramList.Append("[")
			' Parameter names carry a leading @, as in @Num_rpc. Removing it gives the bare column
			' name [Num_rpc], so each column name and its parameter name must stay identical apart
			' from that prefix.
			paramList.Append(param.Name.Replace("@", ""))
			paramList.Append("],")

			paramValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. For example, "?,?,"
		' becomes "?,?". The ? markers bind by position, so the value order follows the order in
		' which CreateParameters appends the parameters.
		cmd.CommandText = String.Format(
			"INSERT INTO [{0}] ({1}) VALUES ({2})  ",
			Me.QuerySource,
			paramList.ToString(0, paramList.Length - 1),
			paramValues.ToString(0, paramValues.Length - 1))

		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' The SET and key text comes from the base class, built from the same nine parameters used
		' for the insert.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	Protected Overrides Function GetDeleteCommand() As Command

		Dim param As StringBuilder = New StringBuilder()
		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Where
		cmd.Parameters.Append(Parameters.Num_rpc)

		' Only the key parameter is appended here. The declaration block produced for it comes
		' first, and DELETE FROM [table] WHERE with the key predicate is added after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText = cmd.CommandText + "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' This is the single place that defines which columns a write sends and in what order. Both
	''' the INSERT column list and the UPDATE built by GetSQLUpdate come from it, so a new column
	''' must be added here to be saved.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Num_rpc)
		cmd.Parameters.Append(Parameters.RefExtEmpreendimento_rpc)
		cmd.Parameters.Append(Parameters.RefExtContrato_rpc)
		cmd.Parameters.Append(Parameters.DataCad_rpc)
		cmd.Parameters.Append(Parameters.UserCad_rpc)
		cmd.Parameters.Append(Parameters.TipoOperacao_rpc)
		cmd.Parameters.Append(Parameters.PayloadBody_rpc)
		cmd.Parameters.Append(Parameters.PayloadResponse_rpc)
		cmd.Parameters.Append(Parameters.PayloadBodyCompleto_rpc)

	End Sub
	
	''' <summary>
	''' Names Num_rpc as the only primary-key column, which is the same key that LoadByPrimaryKey,
	''' GetDeleteCommand and the Delete overloads use.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){"Num_rpc"}
	End Function

	#Region "Parameters"
	''' <summary>
	''' Each property read calls CriaADODBAParameter again instead of returning a stored instance.
	''' The sizes follow the column types: 0 for BigInt and DateTime, declared lengths of 36, 8 and
	''' 1 for the VarChar and Char columns, and Integer.MaxValue for the Text columns.
	''' </summary>
	<ComVisible(False)>
	Public class Parameters
		
		Public Shared ReadOnly Property Num_rpc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_rpc", SqlDbType.BigInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property RefExtEmpreendimento_rpc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RefExtEmpreendimento_rpc", SqlDbType.VarChar, 36)
			End Get
		End Property
		Public Shared ReadOnly Property RefExtContrato_rpc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RefExtContrato_rpc", SqlDbType.VarChar, 36)
			End Get
		End Property
		Public Shared ReadOnly Property DataCad_rpc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_rpc", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UserCad_rpc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UserCad_rpc", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property TipoOperacao_rpc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoOperacao_rpc", SqlDbType.Char, 1)
			End Get
		End Property
		Public Shared ReadOnly Property PayloadBody_rpc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PayloadBody_rpc", SqlDbType.Text, Integer.MaxValue)
			End Get
		End Property
		Public Shared ReadOnly Property PayloadResponse_rpc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PayloadResponse_rpc", SqlDbType.Text, Integer.MaxValue)
			End Get
		End Property
		Public Shared ReadOnly Property PayloadBodyCompleto_rpc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PayloadBodyCompleto_rpc", SqlDbType.Text, Integer.MaxValue)
			End Get
		End Property

	End Class
	#End Region	

	''' <summary>
	''' This positions the cursor by counting MoveNext calls from the first row. Index 3 rewinds and
	''' steps three times onto the fourth row. Any Index at or above RowCount steps RowCount - 1
	''' times and leaves the cursor on the last row. Zero or a negative Index leaves it on the first
	''' row. Each call costs Index steps, so walking all rows with it costs quadratic time.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' When the set is empty, RowCount is 0, so any Index of 0 or more enters this branch. The
		' loop then runs from 0 to -2, which makes no MoveNext calls, and the cursor is simply
		' rewound.
		IF Index >= Me.RowCount then 
			Me.Rewind()
			For i As Integer = 0 to Me.RowCount - 2
				Me.MoveNext()
			Next
			Return
		End If
		If Index <= 0 then
			Me.Rewind()
			Return
		End If
		Me.Rewind()

		For i As Integer = 0 to Index - 1
			Me.MoveNext()
		Next

	End Sub


    ''' <summary>
    ''' Join list for this entity, created on first use by the Joins property below.
    ''' </summary>
    Dim _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The first access creates the proxy and passes it to Query.SetJoins, so joins added to the
    ''' list become part of the query. Later reads return that same proxy and do not register it
    ''' again.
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

    ''' <summary>
    ''' Wraps one JoinParameter and adds typed access to join conditions and to the result columns
    ''' taken from the joined table.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause instance. Because the proxy creates a new JoinClause on
        ''' every indexer read, this cache lives only as long as the wrapper that holds it.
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
        ''' Adds a column from the joined table to the result set. ClearResultColumn removes all
        ''' such columns again.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        #Region "JoinClause JoinConditions"

        ''' <summary>
        ''' Clears every condition on the join, including those created through the tear-off, and
        ''' sets the cached _J fields on this clause back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_rpc_J = Nothing
            _RefExtEmpreendimento_rpc_J = Nothing
            _RefExtContrato_rpc_J = Nothing
            _DataCad_rpc_J = Nothing
            _UserCad_rpc_J = Nothing
            _TipoOperacao_rpc_J = Nothing
            _PayloadBody_rpc_J = Nothing
            _PayloadResponse_rpc_J = Nothing
            _PayloadBodyCompleto_rpc_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal  Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim ColumnName As string

            If FromJoinClause is Nothing then
               ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' Check if we already have this exact Condition
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                Return _joinparameter.JoinConditions(ColumnName)
            Else
                ' A new condition gets an empty string and False in its third and fifth arguments
                ' and Nothing in its last two. The tear-off, by contrast, passes the table name as
                ' the last argument.
                Dim j As JoinCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(j)
                Return j
            End If
        End Function

        #End Region

        
		''' <summary>
		''' Caches the condition on this wrapper. The tear-off already looks conditions up by key,
		''' so even without this cache a second read would return the existing condition for
		''' Num_rpc.
		''' </summary>
		Public ReadOnly Property Num_rpc() As JoinCondition
			Get
		        If _Num_rpc_J Is Nothing Then
		            _Num_rpc_J = TearOff.Num_rpc
		        End If
		        Return _Num_rpc_J
			End Get
		End Property

		Public ReadOnly Property RefExtEmpreendimento_rpc() As JoinCondition
			Get
		        If _RefExtEmpreendimento_rpc_J Is Nothing Then
		            _RefExtEmpreendimento_rpc_J = TearOff.RefExtEmpreendimento_rpc
		        End If
		        Return _RefExtEmpreendimento_rpc_J
			End Get
		End Property

		Public ReadOnly Property RefExtContrato_rpc() As JoinCondition
			Get
		        If _RefExtContrato_rpc_J Is Nothing Then
		            _RefExtContrato_rpc_J = TearOff.RefExtContrato_rpc
		        End If
		        Return _RefExtContrato_rpc_J
			End Get
		End Property

		Public ReadOnly Property DataCad_rpc() As JoinCondition
			Get
		        If _DataCad_rpc_J Is Nothing Then
		            _DataCad_rpc_J = TearOff.DataCad_rpc
		        End If
		        Return _DataCad_rpc_J
			End Get
		End Property

		Public ReadOnly Property UserCad_rpc() As JoinCondition
			Get
		        If _UserCad_rpc_J Is Nothing Then
		            _UserCad_rpc_J = TearOff.UserCad_rpc
		        End If
		        Return _UserCad_rpc_J
			End Get
		End Property

		Public ReadOnly Property TipoOperacao_rpc() As JoinCondition
			Get
		        If _TipoOperacao_rpc_J Is Nothing Then
		            _TipoOperacao_rpc_J = TearOff.TipoOperacao_rpc
		        End If
		        Return _TipoOperacao_rpc_J
			End Get
		End Property

		Public ReadOnly Property PayloadBody_rpc() As JoinCondition
			Get
		        If _PayloadBody_rpc_J Is Nothing Then
		            _PayloadBody_rpc_J = TearOff.PayloadBody_rpc
		        End If
		        Return _PayloadBody_rpc_J
			End Get
		End Property

		Public ReadOnly Property PayloadResponse_rpc() As JoinCondition
			Get
		        If _PayloadResponse_rpc_J Is Nothing Then
		            _PayloadResponse_rpc_J = TearOff.PayloadResponse_rpc
		        End If
		        Return _PayloadResponse_rpc_J
			End Get
		End Property

		Public ReadOnly Property PayloadBodyCompleto_rpc() As JoinCondition
			Get
		        If _PayloadBodyCompleto_rpc_J Is Nothing Then
		            _PayloadBodyCompleto_rpc_J = TearOff.PayloadBodyCompleto_rpc
		        End If
		        Return _PayloadBodyCompleto_rpc_J
			End Get
		End Property


        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these properties first look in JoinConditions
        ''' under the bare column name and create a condition only when it is missing, so there is
        ''' at most one condition per column. That key matches what AddJoinCondition builds when
        ''' FromJoinClause is Nothing, so both paths share the same condition for a column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

			Public ReadOnly Property Num_rpc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Num_rpc") Then
						where = _clause.JoinConditions("Num_rpc")
					Else
						' New conditions default to Equal and are tagged with the table name as
						' the last argument. AddJoinCondition passes Nothing in that position
						' instead.
						where = New JoinCondition("Num_rpc", Parameters.Num_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisParcelaContrato")
						_clause.AddJoinCondition(where)
					End If		
					Return where
				End Get
			End Property

			Public ReadOnly Property RefExtEmpreendimento_rpc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("RefExtEmpreendimento_rpc") Then
						where = _clause.JoinConditions("RefExtEmpreendimento_rpc")
					Else
						where = New JoinCondition("RefExtEmpreendimento_rpc", Parameters.RefExtEmpreendimento_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisParcelaContrato")
						_clause.AddJoinCondition(where)
					End If		
					Return where
				End Get
			End Property

			Public ReadOnly Property RefExtContrato_rpc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("RefExtContrato_rpc") Then
						where = _clause.JoinConditions("RefExtContrato_rpc")
					Else
						where = New JoinCondition("RefExtContrato_rpc", Parameters.RefExtContrato_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisParcelaContrato")
						_clause.AddJoinCondition(where)
					End If		
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_rpc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataCad_rpc") Then
						where = _clause.JoinConditions("DataCad_rpc")
					Else
						where = New JoinCondition("DataCad_rpc", Parameters.DataCad_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisParcelaContrato")
						_clause.AddJoinCondition(where)
					End If		
					Return where
				End Get
			End Property

			Public ReadOnly Property UserCad_rpc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("UserCad_rpc") Then
						where = _clause.JoinConditions("UserCad_rpc")
					Else
						where = New JoinCondition("UserCad_rpc", Parameters.UserCad_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisParcelaContrato")
						_clause.AddJoinCondition(where)
					End If		
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoOperacao_rpc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("TipoOperacao_rpc") Then
						where = _clause.JoinConditions("TipoOperacao_rpc")
					Else
						where = New JoinCondition("TipoOperacao_rpc", Parameters.TipoOperacao_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisParcelaContrato")
						_clause.AddJoinCondition(where)
					End If		
					Return where
				End Get
			End Property

			Public ReadOnly Property PayloadBody_rpc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("PayloadBody_rpc") Then
						where = _clause.JoinConditions("PayloadBody_rpc")
					Else
						where = New JoinCondition("PayloadBody_rpc", Parameters.PayloadBody_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisParcelaContrato")
						_clause.AddJoinCondition(where)
					End If		
					Return where
				End Get
			End Property

			Public ReadOnly Property PayloadResponse_rpc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("PayloadResponse_rpc") Then
						where = _clause.JoinConditions("PayloadResponse_rpc")
					Else
						where = New JoinCondition("PayloadResponse_rpc", Parameters.PayloadResponse_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisParcelaContrato")
						_clause.AddJoinCondition(where)
					End If		
					Return where
				End Get
			End Property

			Public ReadOnly Property PayloadBodyCompleto_rpc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("PayloadBodyCompleto_rpc") Then
						where = _clause.JoinConditions("PayloadBodyCompleto_rpc")
					Else
						where = New JoinCondition("PayloadBodyCompleto_rpc", Parameters.PayloadBodyCompleto_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisParcelaContrato")
						_clause.AddJoinCondition(where)
					End If		
					Return where
				End Get
			End Property


            ''' <summary>
            ''' This is the JoinParameter that owns the JoinConditions dictionary. Despite the field
            ''' name, it is not the JoinClause.
            ''' </summary>
            Private _clause as JoinParameter
        End Class

		Private _Num_rpc_J As JoinCondition = Nothing
		Private _RefExtEmpreendimento_rpc_J As JoinCondition = Nothing
		Private _RefExtContrato_rpc_J As JoinCondition = Nothing
		Private _DataCad_rpc_J As JoinCondition = Nothing
		Private _UserCad_rpc_J As JoinCondition = Nothing
		Private _TipoOperacao_rpc_J As JoinCondition = Nothing
		Private _PayloadBody_rpc_J As JoinCondition = Nothing
		Private _PayloadResponse_rpc_J As JoinCondition = Nothing
		Private _PayloadBodyCompleto_rpc_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class
    
    ''' <summary>
    ''' The join list set on the Query by the Joins property, with an indexer that looks joins up by
    ''' alias.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause on every read, so its _J caches and tear-off are not kept
        ''' between reads. For an alias that is not in the list it returns Nothing, so the result
        ''' must be checked before a member is used.
        ''' </summary>
        Default Public ReadOnly Property ItemWithAlias(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Runs the not-null checks. The bare Throw rethrows the same exception with its original stack
    ''' trace, so callers receive ExceptionValoresInvalidos unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRegistroRecebiveisParcelaContratoInfo As RegistroRecebiveisParcelaContratoInfo)
        Try

            ValidaDadosNotNull(objRegistroRecebiveisParcelaContratoInfo)
            
        Catch ex As Exception
            
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_rpc As Int64)
    End Sub

    ''' <summary>
    ''' Collects every failing field before raising, so one exception reports all of them. Num_rpc
    ''' is not checked, and the string tests use Is Nothing, so an empty string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRegistroRecebiveisParcelaContratoInfo As RegistroRecebiveisParcelaContratoInfo)
        
        Dim strErro As String = ""

        Try
            
            If objRegistroRecebiveisParcelaContratoInfo.RefExtEmpreendimento_rpc Is Nothing Then
                ' Each missing field adds its name and a comma. For example, if RefExtContrato_rpc
                ' and UserCad_rpc are both Nothing, the text is "RefExtContrato_rpc,UserCad_rpc,",
                ' including the trailing comma.
                strErro = strErro & "RefExtEmpreendimento_rpc,"
            End If

            If objRegistroRecebiveisParcelaContratoInfo.RefExtContrato_rpc Is Nothing Then
                strErro = strErro & "RefExtContrato_rpc,"
            End If
            

            If objRegistroRecebiveisParcelaContratoInfo.DataCad_rpc = "#12:00:00 AM#" Then
                strErro = strErro & "DataCad_rpc,"
            End If

            If objRegistroRecebiveisParcelaContratoInfo.UserCad_rpc Is Nothing Then
                strErro = strErro & "UserCad_rpc,"
            End If

            If objRegistroRecebiveisParcelaContratoInfo.TipoOperacao_rpc Is Nothing Then
                strErro = strErro & "TipoOperacao_rpc,"
            End If

            If objRegistroRecebiveisParcelaContratoInfo.PayloadBody_rpc Is Nothing Then
                strErro = strErro & "PayloadBody_rpc,"
            End If

            If objRegistroRecebiveisParcelaContratoInfo.PayloadResponse_rpc Is Nothing Then
                strErro = strErro & "PayloadResponse_rpc,"
            End If

            If objRegistroRecebiveisParcelaContratoInfo.PayloadBodyCompleto_rpc Is Nothing Then
                strErro = strErro & "PayloadBodyCompleto_rpc,"
            End If

            If strErro <> "" Then
                ' Raised only if at least one check failed. The first argument is an empty string,
                ' and the list of field names is the second.
                Throw New ExceptionValoresInvalidos("", strErro)
            End If

        Catch ex As Exception
            
            Throw
        End Try

    End Sub

    '-----------------------------------------------------------------------------
    Public Overloads Sub AddNew(ByVal objRegistroRecebiveisParcelaContratoInfo As RegistroRecebiveisParcelaContratoInfo)
        Try
            ' Validation comes first, so invalid input raises before the recordset is touched or a
            ' blank row is added.
            ValidaDados(objRegistroRecebiveisParcelaContratoInfo)

            ' Se já existir, então vamos para o Alter ao invés do Insert
            If Me.RowCount Then
                ' RowCount is converted to Boolean, so any non-zero count searches the loaded rows
                ' by key first. A new row is added only when that search ends at EOF. Otherwise
                ' the cursor stays on the matching row, and the assignments below overwrite it.
                Me.FindByPrimaryKey(objRegistroRecebiveisParcelaContratoInfo)

                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With nothing loaded there is nothing to match, so a blank row is always added.
                MyBase.AddNew()
            End If

			' All nine values, including the key, are copied onto whichever row is current: the
			' one just added or the existing row found by key.
			Me.Num_rpc = objRegistroRecebiveisParcelaContratoInfo.Num_rpc
			Me.RefExtEmpreendimento_rpc = objRegistroRecebiveisParcelaContratoInfo.RefExtEmpreendimento_rpc
			Me.RefExtContrato_rpc = objRegistroRecebiveisParcelaContratoInfo.RefExtContrato_rpc
			Me.DataCad_rpc = objRegistroRecebiveisParcelaContratoInfo.DataCad_rpc
			Me.UserCad_rpc = objRegistroRecebiveisParcelaContratoInfo.UserCad_rpc
			Me.TipoOperacao_rpc = objRegistroRecebiveisParcelaContratoInfo.TipoOperacao_rpc
			Me.PayloadBody_rpc = objRegistroRecebiveisParcelaContratoInfo.PayloadBody_rpc
			Me.PayloadResponse_rpc = objRegistroRecebiveisParcelaContratoInfo.PayloadResponse_rpc
			Me.PayloadBodyCompleto_rpc = objRegistroRecebiveisParcelaContratoInfo.PayloadBodyCompleto_rpc

		Catch ex As Exception

            Throw
		End Try
    End Sub

    '-----------------------------------------------------------------------------
    ''' <summary>
    ''' Insere um RegistroRecebiveisParcelaContratoInfo que foi carregado através do método Load(), LoadByPrimaryKey() ou Query.Load().
    ''' </summary>
    Public Overloads Sub Insert(ByVal objRegistroRecebiveisParcelaContratoInfo As RegistroRecebiveisParcelaContratoInfo)
        
        Try

            ValidaDados(objRegistroRecebiveisParcelaContratoInfo)
         
            ' Runs only after ValidaDados succeeds. The cast passes the object to the base Insert,
            ' which takes the general Info type.
            MyBase.Insert(DirectCast(objRegistroRecebiveisParcelaContratoInfo, Talledex.UAU.DAL.Info))

        Catch ex As Exception

            Throw
        End Try
    End Sub

    '-----------------------------------------------------------------------------
    ''' <summary>
    ''' Altera um RegistroRecebiveisParcelaContratoInfo que foi carregado através do método Load(), LoadByPrimaryKey() ou Query.Load().
    ''' </summary>
    Public Overloads Sub Alter(ByVal objRegistroRecebiveisParcelaContratoInfo As RegistroRecebiveisParcelaContratoInfo)
       
        Try

            ValidaDados(objRegistroRecebiveisParcelaContratoInfo)
            
            ' Validation comes first here as well, so an update with a missing required field
            ' raises before the base Alter runs.
            MyBase.Alter(DirectCast(objRegistroRecebiveisParcelaContratoInfo, Talledex.UAU.DAL.Info))

        Catch ex As Exception

            Throw
        End Try
    End Sub

    '------------------------------------------------------------------------
    ''' <summary>
    ''' Deletas um Registro de acordo com sua chave primária caso exista.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_rpc As Int64)
        Try
            ValidaDELETE(Num_rpc)
           
            ' Only the key is set on the Info built here, because the Delete overload below uses
            ' nothing but Num_rpc.
            Dim objRegistroRecebiveisParcelaContratoInfo As RegistroRecebiveisParcelaContratoInfo = New RegistroRecebiveisParcelaContratoInfo()
            objRegistroRecebiveisParcelaContratoInfo.Num_rpc = Num_rpc
            Delete(objRegistroRecebiveisParcelaContratoInfo)
            
        Catch ex As Exception

            Throw
        End Try
    End Sub

    '------------------------------------------------------------------------
    ''' <summary>
    ''' Deleta um item de RegistroRecebiveisParcelaContratoInfo que foi carregado através do método Load(), LoadByPrimaryKey() ou Query.Load()
    ''' </summary>
    Public Overloads Sub Delete(ByVal objRegistroRecebiveisParcelaContratoInfo As RegistroRecebiveisParcelaContratoInfo)

            Dim infoEntity As RegistroRecebiveisParcelaContrato = new RegistroRecebiveisParcelaContrato

		Try

			ValidaDELETE(objRegistroRecebiveisParcelaContratoInfo.Num_rpc)

			' Deletes the row in the database first. The block that follows then removes the same
			' row from the set already loaded in this entity.
			MyBase.Delete(DirectCast(objRegistroRecebiveisParcelaContratoInfo,Talledex.UAU.DAL.Info))

            If Me.RowCount Then
                
                ' FindByPrimaryKey moves the cursor and can change the filter, so both are saved
                ' here and restored after the local row has been removed.
                Me.ArmazenarPosicaoEFiltro()

                Dim infoPK As RegistroRecebiveisParcelaContratoInfo = new RegistroRecebiveisParcelaContratoInfo()
                ' Only the key is copied into infoPK, so the search matches on Num_rpc alone,
                ' whatever other values the caller's Info holds.
                infoPK.Num_rpc = objRegistroRecebiveisParcelaContratoInfo.Num_rpc

                Me.FindByPrimaryKey(infoPK)

                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' Removes the current row from the loaded recordset and accepts the change for
                    ' that row only, so the local set matches the database after the delete. If
                    ' the key was not loaded, EOF skips this step.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()

            End If
            
		Catch ex As Exception

			Throw
		End Try
    End Sub

    '--------------------------------------------------------
    ''' <summary>
    ''' Retorna um Objeto RegistroRecebiveisParcelaContratoInfo com os dados do Registro carregado
    ''' </summary>
    Public Function GetInfoData() As RegistroRecebiveisParcelaContratoInfo
        Dim objRegistroRecebiveisParcelaContratoInfo As RegistroRecebiveisParcelaContratoInfo = New RegistroRecebiveisParcelaContratoInfo()

        ' Verifica se existe algum registro carregado antes de dar Get nas propriedades.
        If CType(Me.DefaultView, RecordsetClass).EOF OrElse CType(Me.DefaultView, RecordsetClass).BOF Then
            ' An empty set, or a cursor past either end, returns an Info that holds only default
            ' values. The result alone does not tell this apart from a row whose columns are all
            ' at their defaults.
            Return objRegistroRecebiveisParcelaContratoInfo
        End If
        
        ' Values are read through the typed properties, so any subclass override of those
        ' properties also shapes what GetInfoData returns.
        objRegistroRecebiveisParcelaContratoInfo.Num_rpc = Me.Num_rpc
		objRegistroRecebiveisParcelaContratoInfo.RefExtEmpreendimento_rpc = Me.RefExtEmpreendimento_rpc
		objRegistroRecebiveisParcelaContratoInfo.RefExtContrato_rpc = Me.RefExtContrato_rpc
		objRegistroRecebiveisParcelaContratoInfo.DataCad_rpc = Me.DataCad_rpc
		objRegistroRecebiveisParcelaContratoInfo.UserCad_rpc = Me.UserCad_rpc
		objRegistroRecebiveisParcelaContratoInfo.TipoOperacao_rpc = Me.TipoOperacao_rpc
		objRegistroRecebiveisParcelaContratoInfo.PayloadBody_rpc = Me.PayloadBody_rpc
		objRegistroRecebiveisParcelaContratoInfo.PayloadResponse_rpc = Me.PayloadResponse_rpc
		objRegistroRecebiveisParcelaContratoInfo.PayloadBodyCompleto_rpc = Me.PayloadBodyCompleto_rpc

        Return objRegistroRecebiveisParcelaContratoInfo
    End Function
End Class
#End If
