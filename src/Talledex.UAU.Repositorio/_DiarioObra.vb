' Maps the DiarioObra table onto an ADO recordset entity. It loads rows by plain or primary-key
' SQL, exposes each of the seven columns as typed and string properties, and builds the insert,
' update and delete commands that the base SqlClientEntity runs. Nested Where, Aggregate and Joins
' helpers register WhereParameter, AggregateParameter and JoinCondition objects on the base Query,
' caching one per column until their reset or clear methods discard them. Num_dob is both primary
' key and identity, so the insert command leaves it out of the column list and reads it back
' through SCOPE_IDENTITY. The Info-based AddNew, Insert, Alter and Delete methods first check the
' two required string columns, and Delete also keeps the loaded recordset in step with the
' database.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' MustInherit, so it is only used through a derived type; every SQL statement built in this class
''' takes its table name from QuerySource.
''' </summary>
Public MustInherit Class _DiarioObra
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource must be set before any load or command method runs, since LoadAll,
		' LoadByPrimaryKey, GetInsertCommand and GetDeleteCommand all splice it into their SQL
		' text.
		Me.QuerySource = "DiarioObra"
	End Sub

	Public Overrides Sub AddNew()
		' Only forwards to the base; the overload taking a DiarioObraInfo further down is the one
		' that copies column values into the new row.
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		' The statement has no parameters, so Nothing is passed for the list; the result is
		' whatever boolean LoadFromSql reports for the load.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Num_dob As Integer) As Boolean
		Dim parametros As ListDictionary = New ListDictionary()
		Dim sWhere As String = ""
		parametros.Add(Parameters.Num_dob, Num_dob)
		' The text built by CriaDeclaracaoParametros from the one-entry list is placed ahead of
		' the SELECT in the same batch.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' sWhere is still empty at this point, so the text only ends in "WHERE "; the key
		' condition is appended in the return line once GetWherePrimaryKey has filled sWhere.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
		sWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & sWhere, parametros, CommandTypeEnum.adCmdText)
	End Function

#Region "Where Clause"
   ''' <summary>
   ''' Filter builder bound to one entity; each of its column properties adds at most one
   ''' WhereParameter to the entity's Query until WhereClauseReset runs.
   ''' </summary>
   <ComVisible(False)> _
   Public Class WhereClause

	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub

	Public ReadOnly Property TearOff() As TearOffWhereParameter
		Get
			' Created on first use and then reused, so every cached column property below goes
			' through the same tear-off instance.
			If _tearOff Is Nothing Then
				_tearOff = New TearOffWhereParameter(Me)
			End If
			Return _tearOff
		End Get
	End Property

#Region "TearOff's"
	<ComVisible(False)> _
	Public class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub


		Public ReadOnly Property Obra_dob() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_dob, Parameters.Obra_dob, WhereParameter.Operand.Equal)
				' Reads the private _entity of the enclosing WhereClause, which a nested type may
				' access.
				Me._clause._entity.Query.AddWhereParemeter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_dob() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_dob, Parameters.Empresa_dob, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Data_dob() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_dob, Parameters.Data_dob, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_dob() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_dob, Parameters.Anexos_dob, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_dob() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_dob, Parameters.UsrCad_dob, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Status_dob() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_dob, Parameters.Status_dob, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_dob() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_dob, Parameters.Num_dob, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(where)
				Return where
			End Get
		End Property

		Private _clause as WhereClause
	End Class
#End Region	

	Public ReadOnly Property Obra_dob() As WhereParameter 
		Get
			' Cached so that several statements on the same column act on one parameter; only the
			' first read registers it with the Query, later reads return the stored object.
			If _Obra_dob_W Is Nothing Then
				_Obra_dob_W = TearOff.Obra_dob
			End If
			Return _Obra_dob_W
		End Get
	End Property

	Public ReadOnly Property Empresa_dob() As WhereParameter 
		Get
			If _Empresa_dob_W Is Nothing Then
				_Empresa_dob_W = TearOff.Empresa_dob
			End If
			Return _Empresa_dob_W
		End Get
	End Property

	Public ReadOnly Property Data_dob() As WhereParameter 
		Get
			If _Data_dob_W Is Nothing Then
				_Data_dob_W = TearOff.Data_dob
			End If
			Return _Data_dob_W
		End Get
	End Property

	Public ReadOnly Property Anexos_dob() As WhereParameter 
		Get
			If _Anexos_dob_W Is Nothing Then
				_Anexos_dob_W = TearOff.Anexos_dob
			End If
			Return _Anexos_dob_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_dob() As WhereParameter 
		Get
			If _UsrCad_dob_W Is Nothing Then
				_UsrCad_dob_W = TearOff.UsrCad_dob
			End If
			Return _UsrCad_dob_W
		End Get
	End Property

	Public ReadOnly Property Status_dob() As WhereParameter 
		Get
			If _Status_dob_W Is Nothing Then
				_Status_dob_W = TearOff.Status_dob
			End If
			Return _Status_dob_W
		End Get
	End Property

	Public ReadOnly Property Num_dob() As WhereParameter 
		Get
			If _Num_dob_W Is Nothing Then
				_Num_dob_W = TearOff.Num_dob
			End If
			Return _Num_dob_W
		End Get
	End Property

	Private _Obra_dob_W As WhereParameter = Nothing
	Private _Empresa_dob_W As WhereParameter = Nothing
	Private _Data_dob_W As WhereParameter = Nothing
	Private _Anexos_dob_W As WhereParameter = Nothing
	Private _UsrCad_dob_W As WhereParameter = Nothing
	Private _Status_dob_W As WhereParameter = Nothing
	Private _Num_dob_W As WhereParameter = Nothing

	''' <summary>
	''' Clears every cached column parameter and flushes the where parameters from the Query.
	''' </summary>
	Public Sub WhereClauseReset()

		_Obra_dob_W = Nothing
		_Empresa_dob_W = Nothing
		_Data_dob_W = Nothing
		_Anexos_dob_W = Nothing
		_UsrCad_dob_W = Nothing
		_Status_dob_W = Nothing
		_Num_dob_W = Nothing
			' Both steps are needed: flushing alone would let the properties hand back parameters
			' no longer in the Query, and clearing the fields alone would leave the old conditions
			' active while new reads add more.
			Me._entity.Query.FlushWhereParameters()

	End Sub

	Private _entity As BusinessEntity
	Private _tearOff As TearOffWhereParameter
   End Class	

	Public ReadOnly Property Where() As WhereClause
		Get
			' One WhereClause per entity, so its cached parameters survive between calls until
			' WhereClauseReset.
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
   ''' Aggregate counterpart of WhereClause, with the same one-parameter-per-column caching through
   ''' its tear-off.
   ''' </summary>
   <ComVisible(False)> _
   Public Class AggregateClause

	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub

	Public ReadOnly Property TearOff() As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = New TearOffAggregateParameter(Me)
			End If
			Return _tearOff
		End Get
	End Property

#Region "AggregateParameter TearOff's"
	<ComVisible(False)> _
	Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
	Public ReadOnly Property Obra_dob() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_dob, Parameters.Obra_dob)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where			
		End Get
	End Property

	Public ReadOnly Property Empresa_dob() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_dob, Parameters.Empresa_dob)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where			
		End Get
	End Property

	Public ReadOnly Property Data_dob() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_dob, Parameters.Data_dob)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where			
		End Get
	End Property

	Public ReadOnly Property Anexos_dob() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_dob, Parameters.Anexos_dob)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where			
		End Get
	End Property

	Public ReadOnly Property UsrCad_dob() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_dob, Parameters.UsrCad_dob)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where			
		End Get
	End Property

	Public ReadOnly Property Status_dob() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_dob, Parameters.Status_dob)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where			
		End Get
	End Property

	Public ReadOnly Property Num_dob() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_dob, Parameters.Num_dob)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where			
		End Get
	End Property


		Private _clause as AggregateClause
	End Class
#End Region	

	Public ReadOnly Property Obra_dob() As AggregateParameter 
		Get
			' The cache keeps a second read from registering a duplicate aggregate for the same
			' column.
			If _Obra_dob_W Is Nothing Then
				_Obra_dob_W = TearOff.Obra_dob
			End If
			Return _Obra_dob_W
		End Get
	End Property

	Public ReadOnly Property Empresa_dob() As AggregateParameter 
		Get
			If _Empresa_dob_W Is Nothing Then
				_Empresa_dob_W = TearOff.Empresa_dob
			End If
			Return _Empresa_dob_W
		End Get
	End Property

	Public ReadOnly Property Data_dob() As AggregateParameter 
		Get
			If _Data_dob_W Is Nothing Then
				_Data_dob_W = TearOff.Data_dob
			End If
			Return _Data_dob_W
		End Get
	End Property

	Public ReadOnly Property Anexos_dob() As AggregateParameter 
		Get
			If _Anexos_dob_W Is Nothing Then
				_Anexos_dob_W = TearOff.Anexos_dob
			End If
			Return _Anexos_dob_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_dob() As AggregateParameter 
		Get
			If _UsrCad_dob_W Is Nothing Then
				_UsrCad_dob_W = TearOff.UsrCad_dob
			End If
			Return _UsrCad_dob_W
		End Get
	End Property

	Public ReadOnly Property Status_dob() As AggregateParameter 
		Get
			If _Status_dob_W Is Nothing Then
				_Status_dob_W = TearOff.Status_dob
			End If
			Return _Status_dob_W
		End Get
	End Property

	Public ReadOnly Property Num_dob() As AggregateParameter 
		Get
			If _Num_dob_W Is Nothing Then
				_Num_dob_W = TearOff.Num_dob
			End If
			Return _Num_dob_W
		End Get
	End Property

	Private _Obra_dob_W As AggregateParameter = Nothing
	Private _Empresa_dob_W As AggregateParameter = Nothing
	Private _Data_dob_W As AggregateParameter = Nothing
	Private _Anexos_dob_W As AggregateParameter = Nothing
	Private _UsrCad_dob_W As AggregateParameter = Nothing
	Private _Status_dob_W As AggregateParameter = Nothing
	Private _Num_dob_W As AggregateParameter = Nothing

	Public Sub AggregateClauseReset()

	_Obra_dob_W = Nothing
	_Empresa_dob_W = Nothing
	_Data_dob_W = Nothing
	_Anexos_dob_W = Nothing
	_UsrCad_dob_W = Nothing
	_Status_dob_W = Nothing
	_Num_dob_W = Nothing
		' As with WhereClauseReset, the fields and the Query's aggregate list are cleared together
		' so the cache never points at a flushed parameter.
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
   End Class	

	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Lazily created once per entity, so aggregate selections persist until
			' AggregateClauseReset.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If	

			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "Properties"
       ''' <summary>
       ''' Holds one Field slot per column; each typed property passes its slot and column name to
       ''' MyBase.GetField and hands the result to the base typed getter or setter.
       ''' </summary>
       Private Class MyFields

			Private _Obra_dob As Field
			Private _Empresa_dob As Field
			Private _Data_dob As Field
			Private _Anexos_dob As Field
			Private _UsrCad_dob As Field
			Private _Status_dob As Field
			Private _Num_dob As Field

			Public Property Obra_dob() As Field
				Get
					Return _Obra_dob
				End Get
				Set(ByVal value As Field)
					_Obra_dob = value
				End Set
			End Property
			
			Public Property Empresa_dob() As Field
				Get
					Return _Empresa_dob
				End Get
				Set(ByVal value As Field)
					_Empresa_dob = value
				End Set
			End Property
			
			Public Property Data_dob() As Field
				Get
					Return _Data_dob
				End Get
				Set(ByVal value As Field)
					_Data_dob = value
				End Set
			End Property
			
			Public Property Anexos_dob() As Field
				Get
					Return _Anexos_dob
				End Get
				Set(ByVal value As Field)
					_Anexos_dob = value
				End Set
			End Property
			
			Public Property UsrCad_dob() As Field
				Get
					Return _UsrCad_dob
				End Get
				Set(ByVal value As Field)
					_UsrCad_dob = value
				End Set
			End Property
			
			Public Property Status_dob() As Field
				Get
					Return _Status_dob
				End Get
				Set(ByVal value As Field)
					_Status_dob = value
				End Set
			End Property
			
			Public Property Num_dob() As Field
				Get
					Return _Num_dob
				End Get
				Set(ByVal value As Field)
					_Num_dob = value
				End Set
			End Property
			
	End Class

	''' <summary>
	''' One MyFields per entity instance, so the slots are not shared between entities.
	''' </summary>
	Private fields as New MyFields()

		''' <summary>
		''' Each typed property uses the base Get/Set pair that matches the SQL type declared in
		''' Parameters: VarChar to String, SmallInt to Short, DateTime to DateTime, TinyInt to Byte,
		''' Bit to Boolean and Int to Integer.
		''' </summary>
		Public Overridable Property Obra_dob() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Obra_dob, ColumnNames.Obra_dob))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Obra_dob, ColumnNames.Obra_dob), Value)
			End Set
		End Property

		Public Overridable Property Empresa_dob() As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_dob, ColumnNames.Empresa_dob))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(fields.Empresa_dob, ColumnNames.Empresa_dob), Value)
			End Set
		End Property

		Public Overridable Property Data_dob() As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.Data_dob, ColumnNames.Data_dob))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.Data_dob, ColumnNames.Data_dob), Value)
			End Set
		End Property

		Public Overridable Property Anexos_dob() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Anexos_dob, ColumnNames.Anexos_dob))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Anexos_dob, ColumnNames.Anexos_dob), Value)
			End Set
		End Property

		Public Overridable Property UsrCad_dob() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrCad_dob, ColumnNames.UsrCad_dob))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrCad_dob, ColumnNames.UsrCad_dob), Value)
			End Set
		End Property

		Public Overridable Property Status_dob() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.Status_dob, ColumnNames.Status_dob))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.Status_dob, ColumnNames.Status_dob), Value)
			End Set
		End Property

		Public Overridable Property Num_dob() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Num_dob, ColumnNames.Num_dob))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.Num_dob, ColumnNames.Num_dob), Value)
			End Set
		End Property


		''' <summary>
		''' String view of the column: a null column reads as String.Empty, and assigning
		''' String.Empty sets the column null rather than storing a value.
		''' </summary>
		Public Overridable Property s_Obra_dob() As String
			Get
				If Me.IsColumnNull(ColumnNames.Obra_dob) Then
					Return String.Empty
				Else
					Return Me.GetStringAsString(MyBase.GetField(fields.Obra_dob, ColumnNames.Obra_dob))
				End If
			End Get

			Set(ByVal Value As String)
				' In Visual Basic, Nothing compares equal to String.Empty, so assigning Nothing
				' also sets the column null; a string of spaces takes the Else branch and is
				' stored.
				If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Obra_dob)
			Else
				Me.Obra_dob = Me.SetStringAsString(Value)
			End If
			End Set
		End Property

		Public Overridable Property s_Empresa_dob() As String
			Get
				If Me.IsColumnNull(ColumnNames.Empresa_dob) Then
					Return String.Empty
				Else
					Return Me.GetShortAsString(MyBase.GetField(fields.Empresa_dob, ColumnNames.Empresa_dob))
				End If
			End Get

			Set(ByVal Value As String)
				If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_dob)
			Else
				' Text such as "12" is converted by SetShortAsString and then stored through
				' Empresa_dob; how non-numeric text is handled is left to that helper.
				Me.Empresa_dob = Me.SetShortAsString(Value)
			End If
			End Set
		End Property

		Public Overridable Property s_Data_dob() As String
			Get
				If Me.IsColumnNull(ColumnNames.Data_dob) Then
					Return String.Empty
				Else
					Return Me.GetDateTimeAsString(MyBase.GetField(fields.Data_dob, ColumnNames.Data_dob))
				End If
			End Get

			Set(ByVal Value As String)
				If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Data_dob)
			Else
				' Non-empty text is turned into a DateTime by SetDateTimeAsString and written
				' through the typed Data_dob property, so both paths end in the same base setter.
				Me.Data_dob = Me.SetDateTimeAsString(Value)
			End If
			End Set
		End Property

		Public Overridable Property s_Anexos_dob() As String
			Get
				If Me.IsColumnNull(ColumnNames.Anexos_dob) Then
					Return String.Empty
				Else
					Return Me.GetByteAsString(MyBase.GetField(fields.Anexos_dob, ColumnNames.Anexos_dob))
				End If
			End Get

			Set(ByVal Value As String)
				If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Anexos_dob)
			Else
				Me.Anexos_dob = Me.SetByteAsString(Value)
			End If
			End Set
		End Property

		Public Overridable Property s_UsrCad_dob() As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrCad_dob) Then
					Return String.Empty
				Else
					Return Me.GetStringAsString(MyBase.GetField(fields.UsrCad_dob, ColumnNames.UsrCad_dob))
				End If
			End Get

			Set(ByVal Value As String)
				If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrCad_dob)
			Else
				Me.UsrCad_dob = Me.SetStringAsString(Value)
			End If
			End Set
		End Property

		Public Overridable Property s_Status_dob() As String
			Get
				If Me.IsColumnNull(ColumnNames.Status_dob) Then
					Return String.Empty
				Else
					Return Me.GetBooleanAsString(MyBase.GetField(fields.Status_dob, ColumnNames.Status_dob))
				End If
			End Get

			Set(ByVal Value As String)
				If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Status_dob)
			Else
				' Empty text writes a null to the Bit column; anything else is converted by
				' SetBooleanAsString before being stored.
				Me.Status_dob = Me.SetBooleanAsString(Value)
			End If
			End Set
		End Property

		Public Overridable Property s_Num_dob() As String
			Get
				If Me.IsColumnNull(ColumnNames.Num_dob) Then
					Return String.Empty
				Else
					Return Me.GetIntegerAsString(MyBase.GetField(fields.Num_dob, ColumnNames.Num_dob))
				End If
			End Get

			Set(ByVal Value As String)
				If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Num_dob)
			Else
				Me.Num_dob = Me.SetIntegerAsString(Value)
			End If
			End Set
		End Property


#End Region

#Region "Data Resource Generated Persistence Code"
	''' <summary>
	''' Builds a parameterised INSERT that omits the identity column and returns the new key through
	''' an output parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass()
		Dim sbInsert1 As StringBuilder = New StringBuilder()
		Dim sbInsert2 As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		'remove o último parametro (identidade)
		For Each p As Parameter In cmd.Parameters
			' Num_dob is skipped by name, not by position; with the seven parameters from
			' CreateParameters the loop yields six bracketed names, with "@" stripped, and six
			' placeholders.
			If p.Name <> Parameters.Num_dob.Name Then
				sbInsert1.Append("[" & p.Name.Replace("@", "") & "],")
				sbInsert2.Append("?,")
			End If
		Next

		Dim pA As ParameterClass = New ParameterClass()		
		' Marked as output so the value selected from SCOPE_IDENTITY can be read back; it stays
		' the last parameter, which lines up with the final ? in the text.
		cmd.Parameters(Parameters.Num_dob.Name).Direction = ParameterDirectionEnum.adParamOutput	
		' With the six columns the text becomes INSERT INTO [DiarioObra]
		' ([Obra_dob],[Empresa_dob],[Data_dob],[Anexos_dob],[UsrCad_dob],[Status_dob]) VALUES
		' (?,?,?,?,?,?) SELECT ? = SCOPE_IDENTITY(); ToString(0, Length - 1) drops the trailing
		' comma from each builder.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " & _
						 "SELECT {3} = SCOPE_IDENTITY()  " _
		, New Object() {QuerySource, sbInsert1.ToString(0, (sbInsert1.Length - 1)), sbInsert2.ToString(0, (sbInsert2.Length - 1)), "?"})
											
		Return cmd				 
	End Function

	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		' All seven parameters, key included, are handed to GetSQLUpdate, which builds the
		' statement text from that collection.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As Command
		Dim sOrfaos As StringBuilder = New StringBuilder()			

		Dim cmd As Command = New CommandClass()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the key parameter is appended, since the statement needs nothing but the row's
		' Num_dob.
		cmd.Parameters.Append(Parameters.Num_dob)	
	    cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The condition comes from GetWherePrimaryKey, the same call LoadByPrimaryKey uses, so
		' load and delete select rows the same way.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
				
		Return cmd
	End Function

	Private Sub CreateParameters(ByVal cmd As Command)

		' The append order is the order of the positional ? placeholders in the insert text, so
		' Num_dob has to stay last; moving it would bind values to the wrong columns.
		cmd.Parameters.Append(Parameters.Obra_dob)
		cmd.Parameters.Append(Parameters.Empresa_dob)
		cmd.Parameters.Append(Parameters.Data_dob)
		cmd.Parameters.Append(Parameters.Anexos_dob)
		cmd.Parameters.Append(Parameters.UsrCad_dob)
		cmd.Parameters.Append(Parameters.Status_dob)
		cmd.Parameters.Append(Parameters.Num_dob)
	End Sub	

#End Region	

#Region "Query Logic"		
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Num_dob is the only key column, so key lookups and the key condition involve just this
		' field.
		Return New String(){"Num_dob"}
	End Function

	Protected Overrides Function GetIdentityField() As String
		' The identity is the same column as the key, which is why the insert leaves it out and
		' reads it back afterwards.
		Return "Num_dob"
	End Function
	
	''' <summary>
	''' Reposiciona o recordset no item desejado.
	''' </summary>
	''' <param name="Index">numero de 1 até N</param>
	Public Sub Item(ByVal Index As Integer)
		' An Index at or past Rowcount steps Rowcount - 1 times from the first row, landing on
		' the last row. Zero or a negative Index stays on the first row. Any other Index moves
		' the cursor Index - 1 times from the first row, so with five rows Item(2) lands on the
		' second row.
		If Index >= Me.Rowcount Then
			Me.Rewind()
			' With zero rows any Index of zero or more takes this branch, and the range 0 To -2
			' runs no times, so only Rewind happens.
			For i As Integer = 0 To Me.Rowcount - 2
				Me.MoveNext()
			Next

			Exit Sub
		End If

		If Index <= 0 Then
			Me.Rewind()
			Exit Sub
		End If

		Me.Rewind()
		' For Index 1 the range is 0 To -1, so the body does not run and the cursor stays on the
		' first row.
		For i As Integer = 0 To Index-2
			Me.MoveNext()
		Next
	End Sub
					
#End Region	

#Region "Parameters"
   ''' <summary>
   ''' Each property calls CriaADODBAParameter again on every read; the size argument is 5 and 8 for
   ''' the two VarChar columns and 0 for the fixed-size types.
   ''' </summary>
   <ComVisible(False)>
   Public class Parameters 
	
		Public Shared ReadOnly Property Obra_dob() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_dob", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property Empresa_dob() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_dob", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Data_dob() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Data_dob", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Anexos_dob() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_dob", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_dob() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_dob", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property Status_dob() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Status_dob", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Num_dob() As Parameter
			Get
				' Int parameter for the key and identity column; the insert command sets its
				' direction to output on its own command.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_dob", SqlDbType.Int, 0)
			End Get
		End Property
		

   End Class
#End Region	

#Region "Relationships"
	''' <summary>
	''' Utilizado para adicionar relacionamentos de Join ao Objeto.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' Created once and handed to Query.SetJoins on first access, so joins added through
			' the proxy become part of the entity's query.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(CType(_joins, ListJoinsParameter))
			End If

			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		Protected Sub ClearJoinConditions()
			' Clears the conditions and the cached fields together, so the properties rebuild
			' conditions instead of returning ones no longer in the list.
			_joinparameter.JoinConditions.Clear()
			_Obra_dob_J = Nothing
			_Empresa_dob_J = Nothing
			_Data_dob_J = Nothing
			_Anexos_dob_J = Nothing
			_UsrCad_dob_J = Nothing
			_Status_dob_J = Nothing
			_Num_dob_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			' With a FromJoinClause whose alias is "O" and the parameter "@Obra_dob", the key
			' becomes "[O].[Obra_dob]".
			Dim columnName As String = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			' An existing key is reused as it stands, so the Operand passed on a later call has no
			' effect on that condition.
			If _joinparameter.JoinConditions.ContainsKey(columnName) Then
				condition = _joinparameter.JoinConditions(columnName)
			Else
				condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If
			Return condition
		End Function

#Region "JoinParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Obra_dob() As JoinCondition
				Get
					Dim condition As JoinCondition
					' The key here is the bare column name, such as "Obra_dob", unlike the
					' alias-qualified key built by AddJoinCondition, so both kinds can exist for
					' the same column.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_dob) Then
						condition = _clause.JoinConditions(ColumnNames.Obra_dob)
					Else
						condition = New JoinCondition(ColumnNames.Obra_dob, Parameters.Obra_dob, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Empresa_dob() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_dob) Then
						condition = _clause.JoinConditions(ColumnNames.Empresa_dob)
					Else
						condition = New JoinCondition(ColumnNames.Empresa_dob, Parameters.Empresa_dob, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Data_dob() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Data_dob) Then
						condition = _clause.JoinConditions(ColumnNames.Data_dob)
					Else
						condition = New JoinCondition(ColumnNames.Data_dob, Parameters.Data_dob, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Anexos_dob() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_dob) Then
						condition = _clause.JoinConditions(ColumnNames.Anexos_dob)
					Else
						condition = New JoinCondition(ColumnNames.Anexos_dob, Parameters.Anexos_dob, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property UsrCad_dob() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_dob) Then
						condition = _clause.JoinConditions(ColumnNames.UsrCad_dob)
					Else
						condition = New JoinCondition(ColumnNames.UsrCad_dob, Parameters.UsrCad_dob, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Status_dob() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Status_dob) Then
						condition = _clause.JoinConditions(ColumnNames.Status_dob)
					Else
						condition = New JoinCondition(ColumnNames.Status_dob, Parameters.Status_dob, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Num_dob() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Num_dob) Then
						condition = _clause.JoinConditions(ColumnNames.Num_dob)
					Else
						condition = New JoinCondition(ColumnNames.Num_dob, Parameters.Num_dob, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
#End Region

		Public ReadOnly Property Obra_dob() As JoinCondition
			Get
				' The cache lives in this JoinClause instance only; since JoinsProxy returns a new
				' instance on every lookup, a fresh instance finds the existing condition through
				' the key check in the tear-off instead.
				If _Obra_dob_J Is Nothing Then
					_Obra_dob_J = TearOff.Obra_dob
				End If
				Return _Obra_dob_J
			End Get
		End Property

		Public ReadOnly Property Empresa_dob() As JoinCondition
			Get
				If _Empresa_dob_J Is Nothing Then
					_Empresa_dob_J = TearOff.Empresa_dob
				End If
				Return _Empresa_dob_J
			End Get
		End Property

		Public ReadOnly Property Data_dob() As JoinCondition
			Get
				If _Data_dob_J Is Nothing Then
					_Data_dob_J = TearOff.Data_dob
				End If
				Return _Data_dob_J
			End Get
		End Property

		Public ReadOnly Property Anexos_dob() As JoinCondition
			Get
				If _Anexos_dob_J Is Nothing Then
					_Anexos_dob_J = TearOff.Anexos_dob
				End If
				Return _Anexos_dob_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_dob() As JoinCondition
			Get
				If _UsrCad_dob_J Is Nothing Then
					_UsrCad_dob_J = TearOff.UsrCad_dob
				End If
				Return _UsrCad_dob_J
			End Get
		End Property

		Public ReadOnly Property Status_dob() As JoinCondition
			Get
				If _Status_dob_J Is Nothing Then
					_Status_dob_J = TearOff.Status_dob
				End If
				Return _Status_dob_J
			End Get
		End Property

		Public ReadOnly Property Num_dob() As JoinCondition
			Get
				If _Num_dob_J Is Nothing Then
					_Num_dob_J = TearOff.Num_dob
				End If
				Return _Num_dob_J
			End Get
		End Property

		Private _Obra_dob_J As JoinCondition = Nothing
		Private _Empresa_dob_J As JoinCondition = Nothing
		Private _Data_dob_J As JoinCondition = Nothing
		Private _Anexos_dob_J As JoinCondition = Nothing
		Private _UsrCad_dob_J As JoinCondition = Nothing
		Private _Status_dob_J As JoinCondition = Nothing
		Private _Num_dob_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

       ''' <summary>
       ''' O tipo interno JoinsProxy implementa a abstração de uma coleção de JoinClause.
       ''' </summary>
       <ComVisible(False)> _
       Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Returns Nothing for an alias not in the list; otherwise each call wraps the
				' stored JoinParameter in a new JoinClause.
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class


	Public Function ColumnNamesCOM() As DiarioObraColumnNames
		' Created on first call and reused afterwards; it returns the same column texts as the
		' ColumnNames constants for callers going through COM.
		If _columnNames Is Nothing Then
			_columnNames = New DiarioObraColumnNames
		End If
		Return _columnNames
	End Function

	Private _columnNames As DiarioObraColumnNames
#End Region

#Region "_Entity Based Methods & Properties"

	''' <summary>
	''' Runs the null checks; the bare Throw rethrows the same exception with its stack intact.
	''' </summary>
	Private Sub ValidaDados(ByVal objDiarioObraInfo As DiarioObraInfo)
		Try
			ValidaDadosNotNull(objDiarioObraInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_dob As Integer)			

	End Sub

	Private Sub ValidaDadosNotNull(ByVal objDiarioObraInfo As DiarioObraInfo)
		' Only the two string columns are checked; the value-typed columns cannot hold Nothing in
		' the info object.
		Dim strRetorno As String = ""
		Try		

			If objDiarioObraInfo.Obra_dob Is Nothing Then
				strRetorno &= "Obra_dob,"
			End If
			
			If objDiarioObraInfo.UsrCad_dob Is Nothing Then
				strRetorno &= "UsrCad_dob,"
			End If
			
			If strRetorno <> "" Then
				' With both strings missing the message argument is "Obra_dob,UsrCad_dob,", each
				' name followed by a comma.
				Throw New ExceptionValoresInvalidos("",strRetorno)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
			
	''' <summary>
	''' Validates the info, then either adds a row or reuses the loaded row with the same key, and
	''' copies the column values into it.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objDiarioObraInfo As DiarioObraInfo)
		
		Try
			ValidaDados(objDiarioObraInfo)
			' An empty recordset has nothing to search, so a new row is added at once.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objDiarioObraInfo)
				' When the key is found the cursor is on that row and the values below overwrite
				' it instead of adding a duplicate.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If	
			Else
				MyBase.AddNew()
			End If	

			' Obra_dob, Empresa_dob and UsrCad_dob are copied directly; Num_dob is not copied, as
			' it is the identity column.
			Me.Obra_dob = objDiarioObraInfo.Obra_dob

			Me.Empresa_dob = objDiarioObraInfo.Empresa_dob

			' The nullable columns Data_dob, Anexos_dob and Status_dob follow the info's null
			' state, so a null there becomes a null column, not a default value.
			If objDiarioObraInfo.IsColumnNull(objDiarioObraInfo.ColumnNames().Data_dob) Then
				Me.SetColumnNull(objDiarioObraInfo.ColumnNames().Data_dob)
			Else			
				Me.Data_dob = objDiarioObraInfo.Data_dob
			End If	

			If objDiarioObraInfo.IsColumnNull(objDiarioObraInfo.ColumnNames().Anexos_dob) Then
				Me.SetColumnNull(objDiarioObraInfo.ColumnNames().Anexos_dob)
			Else			
				Me.Anexos_dob = objDiarioObraInfo.Anexos_dob
			End If	

			Me.UsrCad_dob = objDiarioObraInfo.UsrCad_dob

			If objDiarioObraInfo.IsColumnNull(objDiarioObraInfo.ColumnNames().Status_dob) Then
				Me.SetColumnNull(objDiarioObraInfo.ColumnNames().Status_dob)
			Else			
				Me.Status_dob = objDiarioObraInfo.Status_dob
			End If	
						
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Returns the Num_dob held by the info object once MyBase.Insert has finished with it.
	''' </summary>
	Public Function Insert(ByVal objDiarioObraInfo As DiarioObraInfo) As Integer
		Try
			ValidaDados(objDiarioObraInfo)
			MyBase.Insert(objDiarioObraInfo)
			Return objDiarioObraInfo.Num_dob			
			
		Catch ex As Exception
			Throw
		End Try			
	End Function
	
	Public Sub Alter(ByVal objDiarioObraInfo As DiarioObraInfo)
		Try			
			ValidaDados(objDiarioObraInfo)
			' The same null checks as Insert run before the base update, so a missing Obra_dob or
			' UsrCad_dob stops the call before any database work.
			MyBase.Alter(objDiarioObraInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	''' <summary>
	''' Builds an info object carrying only the key and goes through the info overload, so both
	''' paths share one delete routine.
	''' </summary>
	Public Sub Delete(ByVal Num_dob as Integer)
		Try
			ValidaDELETE(Num_dob)

			Dim objDiarioObraInfo As DiarioObraInfo = New DiarioObraInfo
			objDiarioObraInfo.Num_dob = Num_dob
			Me.Delete(objDiarioObraInfo)
			
		Catch ex As Exception
			Throw
		End Try			
	End Sub
	Public Sub Delete(ByVal objDiarioObraInfo As DiarioObraInfo)
		Dim myDiarioObra As New DiarioObra()			
		Try			
			ValidaDELETE(objDiarioObraInfo.Num_dob)
			' The database row is deleted first; the loaded recordset is only adjusted afterwards.
			MyBase.Delete(objDiarioObraInfo)
			If Me.RowCount <> 0 Then
				' Position and filter are saved because FindByPrimaryKey moves the cursor;
				' RestaurarPosicaoFiltro puts them back after the local row is removed.
				Me.ArmazenarPosicaoEFiltro()		
				Dim objDiarioObraInfoFind As New DiarioObraInfo
				objDiarioObraInfoFind.Num_dob = objDiarioObraInfo.Num_dob
				Me.FindByPrimaryKey(objDiarioObraInfoFind)
				If Not Me.DefaultView.EOF Then
					' Removes only the current row from the recordset and accepts that change, so
					' the row is gone locally without sending a second delete.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If	
				Me.RestaurarPosicaoFiltro()		
			End If			
		Catch ex As Exception
			Throw
		End Try
	End Sub
		
	Public Function GetInfoData() As DiarioObraInfo			
		Dim objDiarioObraInfo As New DiarioObraInfo()				
		' The body is skipped when the cursor is at BOF or EOF, where there is no current
		' row. In that case an empty info object is returned.
		If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
				objDiarioObraInfo.Obra_dob = Me.Obra_dob
				objDiarioObraInfo.Empresa_dob = Me.Empresa_dob
			' Null nullable columns are left unset in the info object, so callers can tell them
			' apart from stored values by the info's own null state.
			If Not Me.IsColumnNull("Data_dob") Then
				objDiarioObraInfo.Data_dob = Me.Data_dob
			End If
			If Not Me.IsColumnNull("Anexos_dob") Then
				objDiarioObraInfo.Anexos_dob = Me.Anexos_dob
			End If
				objDiarioObraInfo.UsrCad_dob = Me.UsrCad_dob
			If Not Me.IsColumnNull("Status_dob") Then
				objDiarioObraInfo.Status_dob = Me.Status_dob
			End If
				' The key is copied here, so the returned object can be passed to Alter or Delete.
				objDiarioObraInfo.Num_dob = Me.Num_dob

		End If
		Return objDiarioObraInfo
	End Function		
#End Region

#Region "ColumnNames"
       <ComVisible(False)>
       Public Class ColumnNames        

		''' <summary>
		''' These constants are the keys used by the Where, Aggregate and Join tear-offs and by the
		''' typed properties' GetField calls.
		''' </summary>
		Public Const Obra_dob As String = "Obra_dob"
		Public Const Empresa_dob As String = "Empresa_dob"
		Public Const Data_dob As String = "Data_dob"
		Public Const Anexos_dob As String = "Anexos_dob"
		Public Const UsrCad_dob As String = "UsrCad_dob"
		Public Const Status_dob As String = "Status_dob"
		Public Const Num_dob As String = "Num_dob"


       End Class	
	
	''' <summary>
	''' This nested Class is used to access the column names for this table or view from COM.
	''' 
	''' Some possibilities are:
	'''	<para>DiarioObra.ColumnNamesCOM().Obra_dob</para>
	''' </summary>
       <ComClass()>
       Public Class DiarioObraColumnNames

		''' <summary>
		''' Returns the same text as ColumnNames.Obra_dob, as a property readable from COM.
		''' </summary>
		Public ReadOnly Property Obra_dob() As String
			Get
				Return "Obra_dob"
			End Get
		End Property
		
		Public ReadOnly Property Empresa_dob() As String
			Get
				Return "Empresa_dob"
			End Get
		End Property
		
		Public ReadOnly Property Data_dob() As String
			Get
				Return "Data_dob"
			End Get
		End Property
		
		Public ReadOnly Property Anexos_dob() As String
			Get
				Return "Anexos_dob"
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_dob() As String
			Get
				Return "UsrCad_dob"
			End Get
		End Property
		
		Public ReadOnly Property Status_dob() As String
			Get
				Return "Status_dob"
			End Get
		End Property
		
		Public ReadOnly Property Num_dob() As String
			Get
				Return "Num_dob"
			End Get
		End Property


       End Class	

#End Region	

End Class
