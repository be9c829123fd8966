' Maps rows of the Vencimentos table onto an entity built on SqlClientEntity, exposing each of its
' seven columns as a typed property and as a string property in which an empty string stands for
' database null. Parameters, ColumnNames and VencimentosColumnNames hold the parameter definitions
' and column names that the load, insert, update and delete commands, the query builders and the
' typed properties all share. Where, Aggregate and Joins each create their clause object once per
' entity, and conditions added through them build up in the base Query until the matching reset
' clears them. The VencimentosInfo methods validate input and call the base class. AddNew and
' Delete also find the row by its five key values so that rows already loaded stay in step.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' MustInherit, so callers work through a derived type. All SQL built here targets the table named
''' in QuerySource.
''' </summary>
Public MustInherit Class _Vencimentos
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column. Every typed property hands its slot to GetField together with the
	''' column name.
	''' </summary>
	Private fields As New MyFields

	Public Sub New() 
		' QuerySource is the table name spliced into every SELECT, INSERT and DELETE and into each
		' where-parameter registration below, so changing it retargets all of them.
		Me.QuerySource = "Vencimentos"
	End Sub

	''' <summary>
	''' This parameterless override only forwards to the base. The VencimentosInfo overload further
	''' down decides between adding a new row and overwriting an existing one.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	Public Function LoadAll() As Boolean

		Dim parms As ListDictionary = Nothing

		' parms stays Nothing, so the command is the bare SELECT over the whole table. The Boolean
		' is whatever LoadFromSql reports.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' The arguments come in alphabetical column order, the same order GetPrimaryKeyFields and both
	''' Delete overloads use. The parameter list below is built in table column order instead.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_Vcto As Int16, ByVal NumVencimento_Vcto As Int16, ByVal Obra_Vcto As String, ByVal Parcela_Vcto As Int16, ByVal Processo_Vcto As Int32) As Boolean

		Dim parms As New ListDictionary
		Dim sqlWhere As String = ""

		' Each entry pairs a Parameters definition with its value. ListDictionary keeps insertion
		' order, so this is the order CriaDeclaracaoParametros receives them in.
		parms.Add(_Vencimentos.Parameters.Empresa_Vcto, Empresa_Vcto)
		parms.Add(_Vencimentos.Parameters.Obra_Vcto, Obra_Vcto)
		parms.Add(_Vencimentos.Parameters.Processo_Vcto, Processo_Vcto)
		parms.Add(_Vencimentos.Parameters.Parcela_Vcto, Parcela_Vcto)
		parms.Add(_Vencimentos.Parameters.NumVencimento_Vcto, NumVencimento_Vcto)

		' The declaration text built from the five parameters is placed ahead of the SELECT in the
		' final command text.
		Dim strDeclaracaoParametros As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

		' sqlWhere is still empty at this point, so this text ends with "WHERE ". The key
		' condition is appended only in the return statement.
		strDeclaracaoParametros = (strDeclaracaoParametros + ("SELECT * FROM [" _
					+ (Me.QuerySource + ("] WHERE " + sqlWhere))))

		' GetWherePrimaryKey supplies the text that follows WHERE, so the final command is the
		' declarations, then SELECT * FROM [Vencimentos] WHERE, then that text.
		sqlWhere = Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql((strDeclaracaoParametros + sqlWhere), parms, CommandTypeEnum.adCmdText)

	End Function

#Region "Column Names COM Class"
	''' <summary>
	''' Created on the first call to ColumnNamesCOM and reused afterwards.
	''' </summary>
	Private _columnNamesCOM As VencimentosColumnNames

	''' <summary>
	''' Gives COM clients the column names as instance properties, because COM does not expose
	''' Shared or Const members such as those in ColumnNames. One object is created lazily per
	''' entity.
	''' </summary>
	Public Function ColumnNamesCOM() As VencimentosColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New VencimentosColumnNames
		End If
		Return _columnNamesCOM
	End Function

	''' <summary>
	''' ComClass exposes the public properties to COM. The explicit public parameterless constructor
	''' is what COM needs to create the object.
	''' </summary>
	<ComClass()> _
	Public Class VencimentosColumnNames

		Public Sub New()
			MyBase.New()
		End Sub

		Public ReadOnly Property Empresa_Vcto() As String
			Get
				Return "Empresa_Vcto"
			End Get
		End Property

		Public ReadOnly Property Obra_Vcto() As String
			Get
				Return "Obra_Vcto"
			End Get
		End Property

		Public ReadOnly Property Processo_Vcto() As String
			Get
				Return "Processo_Vcto"
			End Get
		End Property

		Public ReadOnly Property Parcela_Vcto() As String
			Get
				Return "Parcela_Vcto"
			End Get
		End Property

		Public ReadOnly Property NumVencimento_Vcto() As String
			Get
				Return "NumVencimento_Vcto"
			End Get
		End Property

		Public ReadOnly Property Data_Vcto() As String
			Get
				Return "Data_Vcto"
			End Get
		End Property

		Public ReadOnly Property Quem_Vcto() As String
			Get
				Return "Quem_Vcto"
			End Get
		End Property

	End Class

#End Region

#Region "Parameters"
	''' <summary>
	''' Hidden from COM. Each property calls CriaADODBAParameter again on every read, passing the
	''' @-prefixed name, the SQL type and a size. The size is 0 for the fixed-width types, and the
	''' two VarChar columns use 5 and 8.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters
	
		Public Shared ReadOnly Property Empresa_Vcto() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Vcto", SqlDbType.SmallInt, 0)
			End Get
		End Property

		''' <summary>
		''' The @ prefix matters: GetInsertCommand and AddJoinCondition strip it to get the bare
		''' column name, so each name here must match its column exactly.
		''' </summary>
		Public Shared ReadOnly Property Obra_Vcto() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_Vcto", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Processo_Vcto() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Processo_Vcto", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Parcela_Vcto() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Parcela_Vcto", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumVencimento_Vcto() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVencimento_Vcto", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Data_Vcto() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Data_Vcto", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Quem_Vcto() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Quem_Vcto", SqlDbType.VarChar, 8)
			End Get
		End Property


	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' Compile-time column names used by the typed properties, the null checks and the where,
	''' aggregate and join builders. Renaming a column means changing this value and the matching
	''' VencimentosColumnNames property together.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
	
		Public Const Empresa_Vcto As String = "Empresa_Vcto"
		Public Const Obra_Vcto As String = "Obra_Vcto"
		Public Const Processo_Vcto As String = "Processo_Vcto"
		Public Const Parcela_Vcto As String = "Parcela_Vcto"
		Public Const NumVencimento_Vcto As String = "NumVencimento_Vcto"
		Public Const Data_Vcto As String = "Data_Vcto"
		Public Const Quem_Vcto As String = "Quem_Vcto"

	End Class
#End Region	

#Region "Fields"
	''' <summary>
	''' Private holder of one Field per column. Only the entity's fields instance uses it.
	''' </summary>
	Private Class MyFields

		Private _Empresa_Vcto As Field
		Private _Obra_Vcto As Field
		Private _Processo_Vcto As Field
		Private _Parcela_Vcto As Field
		Private _NumVencimento_Vcto As Field
		Private _Data_Vcto As Field
		Private _Quem_Vcto As Field

		Public Property Empresa_Vcto() As Field
			Get
				Return _Empresa_Vcto
			End Get
			Set(ByVal value As Field)
				_Empresa_Vcto = value
			End Set
		End Property

		Public Property Obra_Vcto() As Field
			Get
				Return _Obra_Vcto
			End Get
			Set(ByVal value As Field)
				_Obra_Vcto = value
			End Set
		End Property

		Public Property Processo_Vcto() As Field
			Get
				Return _Processo_Vcto
			End Get
			Set(ByVal value As Field)
				_Processo_Vcto = value
			End Set
		End Property

		Public Property Parcela_Vcto() As Field
			Get
				Return _Parcela_Vcto
			End Get
			Set(ByVal value As Field)
				_Parcela_Vcto = value
			End Set
		End Property

		Public Property NumVencimento_Vcto() As Field
			Get
				Return _NumVencimento_Vcto
			End Get
			Set(ByVal value As Field)
				_NumVencimento_Vcto = value
			End Set
		End Property

		Public Property Data_Vcto() As Field
			Get
				Return _Data_Vcto
			End Get
			Set(ByVal value As Field)
				_Data_Vcto = value
			End Set
		End Property

		Public Property Quem_Vcto() As Field
			Get
				Return _Quem_Vcto
			End Get
			Set(ByVal value As Field)
				_Quem_Vcto = value
			End Set
		End Property

	End Class
#End Region

#Region "Properties" 
	''' <summary>
	''' GetField resolves the column from the MyFields slot and the column name, and GetShort or
	''' SetShort converts the value. The other six properties follow the same pattern with their own
	''' type helpers.
	''' </summary>
	Public Overridable Property Empresa_Vcto As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Vcto, ColumnNames.Empresa_Vcto))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_Vcto, ColumnNames.Empresa_Vcto), Value)
		End Set
	End Property

	''' <summary>
	''' Obra_Vcto is the only column that ValidaDadosNotNull rejects when it is Nothing.
	''' </summary>
	Public Overridable Property Obra_Vcto As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_Vcto, ColumnNames.Obra_Vcto))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_Vcto, ColumnNames.Obra_Vcto), Value)
		End Set
	End Property

	''' <summary>
	''' This is the only Int32 column, so it uses GetInteger and SetInteger where the other numeric
	''' columns use the Short helpers.
	''' </summary>
	Public Overridable Property Processo_Vcto As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Processo_Vcto, ColumnNames.Processo_Vcto))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Processo_Vcto, ColumnNames.Processo_Vcto), Value)
		End Set
	End Property

	Public Overridable Property Parcela_Vcto As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Parcela_Vcto, ColumnNames.Parcela_Vcto))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Parcela_Vcto, ColumnNames.Parcela_Vcto), Value)
		End Set
	End Property

	Public Overridable Property NumVencimento_Vcto As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumVencimento_Vcto, ColumnNames.NumVencimento_Vcto))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.NumVencimento_Vcto, ColumnNames.NumVencimento_Vcto), Value)
		End Set
	End Property

	''' <summary>
	''' Null is not tested here. s_Data_Vcto and GetInfoData check IsColumnNull before they read
	''' this property.
	''' </summary>
	Public Overridable Property Data_Vcto As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Data_Vcto, ColumnNames.Data_Vcto))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Data_Vcto, ColumnNames.Data_Vcto), Value)
		End Set
	End Property

	Public Overridable Property Quem_Vcto As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Quem_Vcto, ColumnNames.Quem_Vcto))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Quem_Vcto, ColumnNames.Quem_Vcto), Value)
		End Set
	End Property

#End Region  

#Region "String Properties" 

	''' <summary>
	''' A null column reads as String.Empty without calling the converter, and assigning
	''' String.Empty stores null. For example, "" sets Empresa_Vcto to null, while "12" goes through
	''' SetShortAsString and then the typed setter.
	''' </summary>
	Public Overridable Property s_Empresa_Vcto() As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_Vcto) Then
				Return String.Empty
			Else
			
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Vcto, ColumnNames.Empresa_Vcto))
			
			End If
		End Get
		Set(ByVal value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' also nulls the column.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_Vcto)
			Else
				Me.Empresa_Vcto = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_Vcto() As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_Vcto) Then
				Return String.Empty
			Else
			
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_Vcto, ColumnNames.Obra_Vcto))
			
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Obra_Vcto)
			Else
				' For the VarChar columns the text still passes through SetStringAsString before
				' it reaches the typed setter.
				Me.Obra_Vcto = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Processo_Vcto() As String
		Get
			If Me.IsColumnNull(ColumnNames.Processo_Vcto) Then
				Return String.Empty
			Else
			
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Processo_Vcto, ColumnNames.Processo_Vcto))
			
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Processo_Vcto)
			Else
				' Non-empty text is converted by SetIntegerAsString, so it has to be something
				' that method can turn into an Int32.
				Me.Processo_Vcto = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Parcela_Vcto() As String
		Get
			If Me.IsColumnNull(ColumnNames.Parcela_Vcto) Then
				Return String.Empty
			Else
			
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Parcela_Vcto, ColumnNames.Parcela_Vcto))
			
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Parcela_Vcto)
			Else
				Me.Parcela_Vcto = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVencimento_Vcto() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumVencimento_Vcto) Then
				Return String.Empty
			Else
			
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumVencimento_Vcto, ColumnNames.NumVencimento_Vcto))
			
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumVencimento_Vcto)
			Else
				Me.NumVencimento_Vcto = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Data_Vcto() As String
		Get
			If Me.IsColumnNull(ColumnNames.Data_Vcto) Then
				Return String.Empty
			Else
			
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_Vcto, ColumnNames.Data_Vcto))
			
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Data_Vcto)
			Else
				' The date text is parsed by SetDateTimeAsString, so the formats accepted are
				' whatever that base method accepts.
				Me.Data_Vcto = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Quem_Vcto() As String
		Get
			If Me.IsColumnNull(ColumnNames.Quem_Vcto) Then
				Return String.Empty
			Else
			
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Quem_Vcto, ColumnNames.Quem_Vcto))
			
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Quem_Vcto)
			Else
				Me.Quem_Vcto = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


#End Region  

#Region "Where Clause"
	''' <summary>
	''' Builds equality conditions on this entity's Query. Each cached column property adds its
	''' condition once and then returns the same WhereParameter until WhereClauseReset. TearOff adds
	''' a fresh condition on every read, which is how a second condition on the same column is
	''' added.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The tear-off is created once per clause and shared by all seven cached
				' properties.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffWhereParameter

		
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		

			Public ReadOnly Property Empresa_Vcto() As WhereParameter
				Get
					' Every read registers a new Equal condition on the entity's Query under
					' QuerySource, so reading this property twice adds two conditions.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Vcto, Parameters.Empresa_Vcto, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Vcto() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Vcto, Parameters.Obra_Vcto, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Processo_Vcto() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Processo_Vcto, Parameters.Processo_Vcto, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Parcela_Vcto() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Parcela_Vcto, Parameters.Parcela_Vcto, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVencimento_Vcto() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVencimento_Vcto, Parameters.NumVencimento_Vcto, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_Vcto() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_Vcto, Parameters.Data_Vcto, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Quem_Vcto() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Quem_Vcto, Parameters.Quem_Vcto, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause As WhereClause
		End Class
	
		Public ReadOnly Property Empresa_Vcto() As WhereParameter 
			Get
				' The first read registers the condition through TearOff. Later reads return the
				' cached one without adding another.
				If _Empresa_Vcto_W Is Nothing Then
					_Empresa_Vcto_W = TearOff.Empresa_Vcto
				End If
				Return _Empresa_Vcto_W
			End Get
		End Property

		Public ReadOnly Property Obra_Vcto() As WhereParameter 
			Get
				If _Obra_Vcto_W Is Nothing Then
					_Obra_Vcto_W = TearOff.Obra_Vcto
				End If
				Return _Obra_Vcto_W
			End Get
		End Property

		Public ReadOnly Property Processo_Vcto() As WhereParameter 
			Get
				If _Processo_Vcto_W Is Nothing Then
					_Processo_Vcto_W = TearOff.Processo_Vcto
				End If
				Return _Processo_Vcto_W
			End Get
		End Property

		Public ReadOnly Property Parcela_Vcto() As WhereParameter 
			Get
				If _Parcela_Vcto_W Is Nothing Then
					_Parcela_Vcto_W = TearOff.Parcela_Vcto
				End If
				Return _Parcela_Vcto_W
			End Get
		End Property

		Public ReadOnly Property NumVencimento_Vcto() As WhereParameter 
			Get
				If _NumVencimento_Vcto_W Is Nothing Then
					_NumVencimento_Vcto_W = TearOff.NumVencimento_Vcto
				End If
				Return _NumVencimento_Vcto_W
			End Get
		End Property

		Public ReadOnly Property Data_Vcto() As WhereParameter 
			Get
				If _Data_Vcto_W Is Nothing Then
					_Data_Vcto_W = TearOff.Data_Vcto
				End If
				Return _Data_Vcto_W
			End Get
		End Property

		Public ReadOnly Property Quem_Vcto() As WhereParameter 
			Get
				If _Quem_Vcto_W Is Nothing Then
					_Quem_Vcto_W = TearOff.Quem_Vcto
				End If
				Return _Quem_Vcto_W
			End Get
		End Property

		Private _Empresa_Vcto_W As WhereParameter = Nothing
		Private _Obra_Vcto_W As WhereParameter = Nothing
		Private _Processo_Vcto_W As WhereParameter = Nothing
		Private _Parcela_Vcto_W As WhereParameter = Nothing
		Private _NumVencimento_Vcto_W As WhereParameter = Nothing
		Private _Data_Vcto_W As WhereParameter = Nothing
		Private _Quem_Vcto_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the seven cached conditions and flushes the Query's where list in one step.
		''' Clearing only the caches would let the next read add a second copy of a condition that
		''' is still in the query. Flushing only the query would leave cached parameters that the
		''' query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()
		
			_Empresa_Vcto_W = Nothing
			_Obra_Vcto_W = Nothing
			_Processo_Vcto_W = Nothing
			_Parcela_Vcto_W = Nothing
			_NumVencimento_Vcto_W = Nothing
			_Data_Vcto_W = Nothing
			_Quem_Vcto_W = Nothing
			Me._entity.Query.FlushWhereParameters()
		
		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, created on first access and bound to Me.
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
	''' Uses the same caching scheme as WhereClause, except that each parameter is added through
	''' AddAggregateParameter with no operand and is cleared with FlushAggregateParameters.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	

			Public ReadOnly Property Empresa_Vcto() As AggregateParameter
				Get
					' Each read adds a new aggregate parameter for the column to the entity's
					' Query.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Vcto, Parameters.Empresa_Vcto)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Vcto() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Vcto, Parameters.Obra_Vcto)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Processo_Vcto() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Processo_Vcto, Parameters.Processo_Vcto)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Parcela_Vcto() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Parcela_Vcto, Parameters.Parcela_Vcto)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVencimento_Vcto() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVencimento_Vcto, Parameters.NumVencimento_Vcto)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_Vcto() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_Vcto, Parameters.Data_Vcto)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Quem_Vcto() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Quem_Vcto, Parameters.Quem_Vcto)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
	
		Public ReadOnly Property Empresa_Vcto() As AggregateParameter 
			Get
				' Cached, so repeated reads add the aggregate only once until
				' AggregateClauseReset.
				If _Empresa_Vcto_W Is Nothing Then
					_Empresa_Vcto_W = TearOff.Empresa_Vcto
				End If
				Return _Empresa_Vcto_W
			End Get
		End Property

		Public ReadOnly Property Obra_Vcto() As AggregateParameter 
			Get
				If _Obra_Vcto_W Is Nothing Then
					_Obra_Vcto_W = TearOff.Obra_Vcto
				End If
				Return _Obra_Vcto_W
			End Get
		End Property

		Public ReadOnly Property Processo_Vcto() As AggregateParameter 
			Get
				If _Processo_Vcto_W Is Nothing Then
					_Processo_Vcto_W = TearOff.Processo_Vcto
				End If
				Return _Processo_Vcto_W
			End Get
		End Property

		Public ReadOnly Property Parcela_Vcto() As AggregateParameter 
			Get
				If _Parcela_Vcto_W Is Nothing Then
					_Parcela_Vcto_W = TearOff.Parcela_Vcto
				End If
				Return _Parcela_Vcto_W
			End Get
		End Property

		Public ReadOnly Property NumVencimento_Vcto() As AggregateParameter 
			Get
				If _NumVencimento_Vcto_W Is Nothing Then
					_NumVencimento_Vcto_W = TearOff.NumVencimento_Vcto
				End If
				Return _NumVencimento_Vcto_W
			End Get
		End Property

		Public ReadOnly Property Data_Vcto() As AggregateParameter 
			Get
				If _Data_Vcto_W Is Nothing Then
					_Data_Vcto_W = TearOff.Data_Vcto
				End If
				Return _Data_Vcto_W
			End Get
		End Property

		Public ReadOnly Property Quem_Vcto() As AggregateParameter 
			Get
				If _Quem_Vcto_W Is Nothing Then
					_Quem_Vcto_W = TearOff.Quem_Vcto
				End If
				Return _Quem_Vcto_W
			End Get
		End Property

		Private _Empresa_Vcto_W As AggregateParameter = Nothing
		Private _Obra_Vcto_W As AggregateParameter = Nothing
		Private _Processo_Vcto_W As AggregateParameter = Nothing
		Private _Parcela_Vcto_W As AggregateParameter = Nothing
		Private _NumVencimento_Vcto_W As AggregateParameter = Nothing
		Private _Data_Vcto_W As AggregateParameter = Nothing
		Private _Quem_Vcto_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the caches and the Query's aggregate list together, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()
		
			_Empresa_Vcto_W = Nothing
			_Obra_Vcto_W = Nothing
			_Processo_Vcto_W = Nothing
			_Parcela_Vcto_W = Nothing
			_NumVencimento_Vcto_W = Nothing
			_Data_Vcto_W = Nothing
			_Quem_Vcto_W = Nothing
			Me._entity.Query.FlushAggregateParameters()
		
		End Sub	

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created on first access, once per entity.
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
	''' The column list and the placeholders come from the same loop over cmd.Parameters, so the Nth
	''' ? binds to the Nth column. CreateParameters decides that order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass() 
		Dim sbColumns As New StringBuilder
		Dim sbParameters As New StringBuilder
	
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		For Each p As Parameter In cmd.Parameters
			' The column name is the parameter name with @ removed; for example, @Data_Vcto
			' becomes [Data_Vcto].
			sbColumns.Append("[" + p.Name.Replace("@", "") + "],")
			'colunas p.name
			sbParameters.Append("?,")
		
		Next

		' ToString(0, Length - 1) drops the trailing comma. With seven parameters this gives seven
		' bracketed columns and VALUES (?,?,?,?,?,?,?). It needs at least one parameter, since an
		' empty builder would give a length of -1.
		cmd.CommandText = "INSERT INTO [" + QuerySource + "] (" + sbColumns.ToString(0, sbColumns.Length - 1) + ") VALUES (" + sbParameters.ToString(0, sbParameters.Length - 1) + ")  "


		Return cmd

	End Function

	''' <summary>
	''' Appends all seven parameters and lets GetSQLUpdate build the text from that collection, so
	''' the statement follows the CreateParameters order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass() 
	
		cmd.CommandType = CommandTypeEnum.adCmdText


		CreateParameters(cmd)
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
	
	End Function

	''' <summary>
	''' Only the five key parameters are appended, in table column order, and the declaration prefix
	''' is built from them alone.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim sb As New StringBuilder
		Dim cmd As Command = New CommandClass() 
	
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Empresa_Vcto)
	
		cmd.Parameters.Append(Parameters.Obra_Vcto)
	
		cmd.Parameters.Append(Parameters.Processo_Vcto)
	
		cmd.Parameters.Append(Parameters.Parcela_Vcto)
	
		cmd.Parameters.Append(Parameters.NumVencimento_Vcto)
	
	
		' The text is the declaration built from the command's parameters, followed by DELETE
		' FROM, WHERE and the primary-key text. Unlike the insert, it uses no ? placeholders.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += ("DELETE FROM [" _
					+ (Me.QuerySource + ("] WHERE " + Me.GetWherePrimaryKey())))

		Return cmd
	
	End Function

	''' <summary>
	''' The single place that fixes the seven-parameter order shared by insert and update. Adding a
	''' column means adding it here and in Parameters.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Empresa_Vcto)
		cmd.Parameters.Append(Parameters.Obra_Vcto)
		cmd.Parameters.Append(Parameters.Processo_Vcto)
		cmd.Parameters.Append(Parameters.Parcela_Vcto)
		cmd.Parameters.Append(Parameters.NumVencimento_Vcto)
		cmd.Parameters.Append(Parameters.Data_Vcto)
		cmd.Parameters.Append(Parameters.Quem_Vcto)
	
	End Sub
	
	''' <summary>
	''' Key columns in alphabetical order, matching the argument order of LoadByPrimaryKey and
	''' Delete rather than the table column order used in CreateParameters.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Empresa_Vcto", "NumVencimento_Vcto", "Obra_Vcto", "Parcela_Vcto", "Processo_Vcto"}

	End Function
	
	''' <summary>
	''' Puts the cursor on the zero-based row Index by rewinding and stepping forward. For example,
	''' with RowCount 3, Index 1 rewinds and calls MoveNext once. An Index of 0 or less stays on the
	''' first row, and with RowCount 0 every Index only rewinds, because the loop 0 To -2 never
	''' runs.
	''' </summary>
	Public Sub Item(ByVal Index As Int32)
		' An Index at or past RowCount steps RowCount - 1 times from the first row, leaving
		' the cursor on the last row.
		If (Index >= Me.RowCount) Then
		
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		
		ElseIf (Index <= 0) Then
			Me.Rewind()
		Else
			Me.Rewind()

			' Using Index - 1 as the upper bound gives exactly Index calls to MoveNext.
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next
		
		End If
	End Sub
	
#Region "Joins"
	''' <summary>
	''' Created on the first read of Joins, which is also the only time it is passed to
	''' Query.SetJoins.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If (_joins Is Nothing) Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Wraps one JoinParameter taken from JoinsProxy and adds conditions on this table's columns to
	''' it. The cached _J fields live only as long as this wrapper does.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffJoinParameter
			' Tear off
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	

			Public ReadOnly Property Empresa_Vcto() As JoinCondition
				Get
					Dim where As JoinCondition
					' ContainsKey on the column name decides between reuse and adding. This avoids
					' a second condition for the same key, even when the lookup comes through a
					' different JoinClause over the same JoinParameter.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_Vcto) Then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_Vcto)
					Else
						' A new condition is an Equal on the column with an empty string, False
						' and Nothing for the middle arguments, and the table name Vencimentos as
						' its last argument.
						where = New JoinCondition(ColumnNames.Empresa_Vcto, Parameters.Empresa_Vcto, "", WhereParameter.Operand.Equal, False, Nothing, "Vencimentos")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Vcto() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_Vcto) Then
						where = Me._clause.JoinConditions(ColumnNames.Obra_Vcto)
					Else
						where = New JoinCondition(ColumnNames.Obra_Vcto, Parameters.Obra_Vcto, "", WhereParameter.Operand.Equal, False, Nothing, "Vencimentos")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Processo_Vcto() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Processo_Vcto) Then
						where = Me._clause.JoinConditions(ColumnNames.Processo_Vcto)
					Else
						where = New JoinCondition(ColumnNames.Processo_Vcto, Parameters.Processo_Vcto, "", WhereParameter.Operand.Equal, False, Nothing, "Vencimentos")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Parcela_Vcto() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Parcela_Vcto) Then
						where = Me._clause.JoinConditions(ColumnNames.Parcela_Vcto)
					Else
						where = New JoinCondition(ColumnNames.Parcela_Vcto, Parameters.Parcela_Vcto, "", WhereParameter.Operand.Equal, False, Nothing, "Vencimentos")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVencimento_Vcto() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVencimento_Vcto) Then
						where = Me._clause.JoinConditions(ColumnNames.NumVencimento_Vcto)
					Else
						where = New JoinCondition(ColumnNames.NumVencimento_Vcto, Parameters.NumVencimento_Vcto, "", WhereParameter.Operand.Equal, False, Nothing, "Vencimentos")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_Vcto() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Data_Vcto) Then
						where = Me._clause.JoinConditions(ColumnNames.Data_Vcto)
					Else
						where = New JoinCondition(ColumnNames.Data_Vcto, Parameters.Data_Vcto, "", WhereParameter.Operand.Equal, False, Nothing, "Vencimentos")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Quem_Vcto() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Quem_Vcto) Then
						where = Me._clause.JoinConditions(ColumnNames.Quem_Vcto)
					Else
						where = New JoinCondition(ColumnNames.Quem_Vcto, Parameters.Quem_Vcto, "", WhereParameter.Operand.Equal, False, Nothing, "Vencimentos")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause As JoinParameter
		End Class
	

		''' <summary>
		''' Forwards to the JoinParameter, which adds the column to the result columns taken from
		''' the joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the JoinParameter's condition dictionary and the seven cached conditions
		''' together, so no cached reference outlives its dictionary entry.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_Vcto_J = Nothing
			Me._Obra_Vcto_J = Nothing
			Me._Processo_Vcto_J = Nothing
			Me._Parcela_Vcto_J = Nothing
			Me._NumVencimento_Vcto_J = Nothing
			Me._Data_Vcto_J = Nothing
			Me._Quem_Vcto_J = Nothing
		End Sub
	
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim c As JoinCondition
			Dim FromParameter As String
		
			If FromJoinClause Is Nothing Then
				FromParameter = ColumnParameter.Name.Replace("@", "")
			Else
				FromParameter = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
		
			If Me._joinparameter.JoinConditions.ContainsKey(FromParameter) Then
				c = Me._joinparameter.JoinConditions.Item(FromParameter)
			Else
				c = New JoinCondition(FromParameter, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(c)
			End If
			Return c
		
		End Function

		''' <summary>
		''' The first read goes through TearOff, which itself reuses any condition already in
		''' JoinConditions.
		''' </summary>
		Public ReadOnly Property Empresa_Vcto() As JoinCondition 
			Get
				If _Empresa_Vcto_J Is Nothing Then
					_Empresa_Vcto_J = TearOff.Empresa_Vcto
				End If
				Return _Empresa_Vcto_J
			End Get
		End Property

		Public ReadOnly Property Obra_Vcto() As JoinCondition 
			Get
				If _Obra_Vcto_J Is Nothing Then
					_Obra_Vcto_J = TearOff.Obra_Vcto
				End If
				Return _Obra_Vcto_J
			End Get
		End Property

		Public ReadOnly Property Processo_Vcto() As JoinCondition 
			Get
				If _Processo_Vcto_J Is Nothing Then
					_Processo_Vcto_J = TearOff.Processo_Vcto
				End If
				Return _Processo_Vcto_J
			End Get
		End Property

		Public ReadOnly Property Parcela_Vcto() As JoinCondition 
			Get
				If _Parcela_Vcto_J Is Nothing Then
					_Parcela_Vcto_J = TearOff.Parcela_Vcto
				End If
				Return _Parcela_Vcto_J
			End Get
		End Property

		Public ReadOnly Property NumVencimento_Vcto() As JoinCondition 
			Get
				If _NumVencimento_Vcto_J Is Nothing Then
					_NumVencimento_Vcto_J = TearOff.NumVencimento_Vcto
				End If
				Return _NumVencimento_Vcto_J
			End Get
		End Property

		Public ReadOnly Property Data_Vcto() As JoinCondition 
			Get
				If _Data_Vcto_J Is Nothing Then
					_Data_Vcto_J = TearOff.Data_Vcto
				End If
				Return _Data_Vcto_J
			End Get
		End Property

		Public ReadOnly Property Quem_Vcto() As JoinCondition 
			Get
				If _Quem_Vcto_J Is Nothing Then
					_Quem_Vcto_J = TearOff.Quem_Vcto
				End If
				Return _Quem_Vcto_J
			End Get
		End Property

		Private _Empresa_Vcto_J As JoinCondition = Nothing
		Private _Obra_Vcto_J As JoinCondition = Nothing
		Private _Processo_Vcto_J As JoinCondition = Nothing
		Private _Parcela_Vcto_J As JoinCondition = Nothing
		Private _NumVencimento_Vcto_J As JoinCondition = Nothing
		Private _Data_Vcto_J As JoinCondition = Nothing
		Private _Quem_Vcto_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class


	''' <summary>
	''' The list of join parameters for this entity, looked up by alias.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Wraps a matching entry in a new JoinClause on every call and returns Nothing for an
		''' unknown alias, so callers must check the result before using it.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
	End Class

#End Region	

#Region "Methods"

	''' <summary>
	''' The only check run before AddNew, Insert and Alter. The Catch rethrows with a bare Throw,
	''' which keeps the original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objVencimentosInfo As VencimentosInfo)
		Try
			ValidaDadosNotNull(objVencimentosInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_Vcto As Int16, ByVal NumVencimento_Vcto As Int16, ByVal Obra_Vcto As String, ByVal Parcela_Vcto As Int16, ByVal Processo_Vcto As Int32)
	End Sub

	''' <summary>
	''' Collects the names of columns found to be Nothing into a comma-terminated list, for example
	''' "Obra_Vcto,", and throws ExceptionValoresInvalidos with that list. Only Obra_Vcto is tested.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objVencimentosInfo As VencimentosInfo) 
		Dim Nullabe As String = ""

		Try
			' Se o campo Obra_Vcto não permite NULL, então validamos.
			If objVencimentosInfo.Obra_Vcto Is Nothing Then
				Nullabe += "Obra_Vcto,"
			End If

			If Nullabe <> "" Then
				Throw New ExceptionValoresInvalidos("", Nullabe)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Works as an upsert on the loaded rows. When rows are present it searches by key and adds a
	''' row only if the search ends at EOF; otherwise it overwrites the row found. With no rows it
	''' always adds. It then copies the five keys, and for Data_Vcto and Quem_Vcto either the value
	''' or null, as the info object reports.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objVencimentosInfo As VencimentosInfo)
		Try
			ValidaDados(objVencimentosInfo)
			If (MyBase.RowCount <> 0) Then
		
				' FindByPrimaryKey moves the current row, and the assignments below write to
				' whichever row it leaves current.
				MyBase.FindByPrimaryKey(objVencimentosInfo)
		
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			Me.Empresa_Vcto = objVencimentosInfo.Empresa_Vcto
			Me.Obra_Vcto = objVencimentosInfo.Obra_Vcto
			Me.Processo_Vcto = objVencimentosInfo.Processo_Vcto
			Me.Parcela_Vcto = objVencimentosInfo.Parcela_Vcto
			Me.NumVencimento_Vcto = objVencimentosInfo.NumVencimento_Vcto
			' Null is carried over explicitly, so an existing row being overwritten loses its old
			' value instead of keeping it.
			If objVencimentosInfo.IsColumnNull(objVencimentosInfo.ColumnNames.Data_Vcto) Then
				MyBase.SetColumnNull(objVencimentosInfo.ColumnNames.Data_Vcto)
			Else
				Me.Data_Vcto = objVencimentosInfo.Data_Vcto
			End If
			If objVencimentosInfo.IsColumnNull(objVencimentosInfo.ColumnNames.Quem_Vcto) Then
				MyBase.SetColumnNull(objVencimentosInfo.ColumnNames.Quem_Vcto)
			Else
				Me.Quem_Vcto = objVencimentosInfo.Quem_Vcto
			End If
			
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs first, so invalid input throws before the base Insert is called.
	''' </summary>
	Public Overloads Sub Insert(ByVal objVencimentosInfo As VencimentosInfo)
		Try
			ValidaDados(objVencimentosInfo)
			MyBase.Insert(objVencimentosInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' As with Insert, validation runs before the base Alter is called.
	''' </summary>
	Public Overloads Sub Alter(ByVal objVencimentosInfo As VencimentosInfo)
		Try
			ValidaDados(objVencimentosInfo)	
			MyBase.Alter(objVencimentosInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object from the five keys and passes it to the other overload. The arguments
	''' are in alphabetical order, so callers must pass Empresa, NumVencimento, Obra, Parcela and
	''' Processo in that order.
	''' </summary>
	Public Overloads Sub Delete(ByVal Empresa_Vcto As Int16, ByVal NumVencimento_Vcto As Int16, ByVal Obra_Vcto As String, ByVal Parcela_Vcto As Int16, ByVal Processo_Vcto As Int32)
		Try
			ValidaDELETE(Empresa_Vcto, NumVencimento_Vcto, Obra_Vcto, Parcela_Vcto, Processo_Vcto)

			Dim objVencimentosInfo As New VencimentosInfo
			objVencimentosInfo.Empresa_Vcto = Empresa_Vcto
			objVencimentosInfo.Obra_Vcto = Obra_Vcto
			objVencimentosInfo.Processo_Vcto = Processo_Vcto
			objVencimentosInfo.Parcela_Vcto = Parcela_Vcto
			objVencimentosInfo.NumVencimento_Vcto = NumVencimento_Vcto
			Delete(objVencimentosInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Deletes through the base class first. If rows are loaded, it then removes the same key from
	''' them so the in-memory set matches. Position and filter are saved before the search moves the
	''' cursor and restored afterwards.
	''' </summary>
	Public Overloads Sub Delete(ByVal objVencimentosInfo As VencimentosInfo)
		Dim objVencimentos As New Vencimentos

		Try
			ValidaDELETE(objVencimentosInfo.Empresa_Vcto, objVencimentosInfo.NumVencimento_Vcto, objVencimentosInfo.Obra_Vcto, objVencimentosInfo.Parcela_Vcto, objVencimentosInfo.Processo_Vcto)
			MyBase.Delete(objVencimentosInfo)

			If (MyBase.RowCount <> 0) Then

				MyBase.ArmazenarPosicaoEFiltro()
		
				' A fresh info object carrying only the five key values is used for the search.
				Dim objVencimentosInfoTemp As New VencimentosInfo
				objVencimentosInfoTemp.Empresa_Vcto = objVencimentosInfo.Empresa_Vcto
				objVencimentosInfoTemp.Obra_Vcto = objVencimentosInfo.Obra_Vcto
				objVencimentosInfoTemp.Processo_Vcto = objVencimentosInfo.Processo_Vcto
				objVencimentosInfoTemp.Parcela_Vcto = objVencimentosInfo.Parcela_Vcto
				objVencimentosInfoTemp.NumVencimento_Vcto = objVencimentosInfo.NumVencimento_Vcto
			
				MyBase.FindByPrimaryKey(objVencimentosInfoTemp)
		
				' EOF means the key is not among the loaded rows, so nothing is removed locally.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' The deletion is accepted on the current row only, which leaves other pending
					' changes in place.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
		
		
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new VencimentosInfo. Data_Vcto and Quem_Vcto are copied only
	''' when they are not null, so a null column leaves that member at its default.
	''' </summary>
	Public Function GetInfoData() As VencimentosInfo	
		Dim objVencimentosInfo As New VencimentosInfo
	
		' Copying is skipped when EOF or BOF is true, that is, when there is no current row.
		' In that case an object with default values is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
	
			objVencimentosInfo.Empresa_Vcto = Me.Empresa_Vcto				
			objVencimentosInfo.Obra_Vcto = Me.Obra_Vcto				
			objVencimentosInfo.Processo_Vcto = Me.Processo_Vcto				
			objVencimentosInfo.Parcela_Vcto = Me.Parcela_Vcto				
			objVencimentosInfo.NumVencimento_Vcto = Me.NumVencimento_Vcto				
			If Not MyBase.IsColumnNull(ColumnNames.Data_Vcto) Then
				objVencimentosInfo.Data_Vcto = Me.Data_Vcto				
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Quem_Vcto) Then
				objVencimentosInfo.Quem_Vcto = Me.Quem_Vcto				
			End If
		
		End If

		Return objVencimentosInfo
	End Function
#End Region
End Class
