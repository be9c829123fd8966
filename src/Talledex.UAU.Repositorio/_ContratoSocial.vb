' Maps the ContratoSocial table to a recordset-backed entity built on SqlClientEntity. It exposes
' one typed property and one string-form property per column, plus builders that register where,
' aggregate and join pieces on the base Query object. The constructor sets QuerySource, which the
' SQL texts and every where registration read. GetPrimaryKeyFields names Empresa_cs as the only
' key column, which LoadByPrimaryKey, GetDeleteCommand and the CRUD helpers rely on. Parameters,
' ColumnNames and MyFields supply the per-column parameter objects, names and field slots that the
' properties and command builders share. The CRUD region validates a ContratoSocialInfo, then
' either copies it into the current row or hands it to the base Insert, Alter and Delete, and
' GetInfoData copies the current row back out.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL

Imports UAUADODB

''' <summary>
''' Declared MustInherit, so instances come only from a derived class, and every Overridable
''' property and LoadByPrimaryKey can be replaced there.
''' </summary>
Public MustInherit Class _ContratoSocial
	Inherits SqlClientEntity

		Public Sub New() 
			' QuerySource must be set before any load or command is built, because LoadAll,
			' LoadByPrimaryKey, the insert and delete texts and every where registration read it.
			Me.QuerySource = "ContratoSocial"
		End Sub

	''' <summary>
	''' Overloaded further down by AddNew(info), which validates and copies values; this form only
	''' delegates to the base class and does no validation.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
				End Sub

	''' <summary>
	''' Loads every row and column of the table; the parameter list is Nothing because the text has
	''' no placeholders, and the result is whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim listParameters As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the rows whose key column equals Empresa_cs, using a one-entry parameter list that
	''' maps Parameters.Empresa_cs to the given value.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_cs As Int16) As Boolean

		Dim listParameters As ListDictionary = New ListDictionary()
		Dim where As String  = ""

		listParameters.Add(_ContratoSocial.Parameters.Empresa_cs, Empresa_cs)

		' CriaDeclaracaoParametros turns the parameter list into a prefix for the SQL text, so the
		' statement is sent as declaration first and then the SELECT.
		Dim sqlcds As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)


		' At this point where is still empty, so the text ends in "WHERE ". The key condition is
		' appended only in the final call, giving declaration + SELECT ... WHERE + key condition.
		' Moving the GetWherePrimaryKey assignment above this line would put the condition into
		' the text twice.
		sqlcds += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where

		where = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlcds + where, listParameters, CommandTypeEnum.adCmdText)

	End Function

				
	''' <summary>
	''' Cached instance for ColumnNamesCOM, created on the first call and then reused for the life
	''' of this entity.
	''' </summary>
	Private mf As ContratoSocialColumnNames
	Public Function ColumnNamesCOM() As ContratoSocialColumnNames
		If mf Is Nothing Then
			mf = New ContratoSocialColumnNames()
		End If
		Return mf
	End Function


	''' <summary>
	''' One Field slot per column. Each typed property passes its slot and its ColumnNames constant
	''' to GetField before reading or writing the value.
	''' </summary>
	Private fields As New MyFields()


	''' <summary>
	''' Typed column accessors pair GetField with the base getter or setter that matches the
	''' column's .NET type (Byte, Int16, String, DateTime, Double or Int32). Changing a column's
	''' type means changing both calls and its Parameters entry together.
	''' </summary>
	Public Overridable Property Anexos_cs As System.Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(fields.Anexos_cs, ColumnNames.Anexos_cs))
	End Get
	Set(ByVal value As System.Byte)
		MyBase.SetByte(MyBase.GetField(fields.Anexos_cs, ColumnNames.Anexos_cs), value)
	End Set
	End Property

	''' <summary>
	''' Empresa_cs is the sole primary key column named by GetPrimaryKeyFields, and AddNew(info) and
	''' Delete search the recordset by it.
	''' </summary>
	Public Overridable Property Empresa_cs As System.Int16
	Get
		Return MyBase.GetShort(MyBase.GetField(fields.Empresa_cs, ColumnNames.Empresa_cs))
	End Get
	Set(ByVal value As System.Int16)
		MyBase.SetShort(MyBase.GetField(fields.Empresa_cs, ColumnNames.Empresa_cs), value)
	End Set
	End Property

	Public Overridable Property Descricao_cs As System.String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.Descricao_cs, ColumnNames.Descricao_cs))
	End Get
	Set(ByVal value As System.String)
		MyBase.SetString(MyBase.GetField(fields.Descricao_cs, ColumnNames.Descricao_cs), value)
	End Set
	End Property

	Public Overridable Property DataRegistro_cs As System.DateTime
	Get
		Return MyBase.GetDateTime(MyBase.GetField(fields.DataRegistro_cs, ColumnNames.DataRegistro_cs))
	End Get
	Set(ByVal value As System.DateTime)
		MyBase.SetDateTime(MyBase.GetField(fields.DataRegistro_cs, ColumnNames.DataRegistro_cs), value)
	End Set
	End Property

	''' <summary>
	''' Read and written as Double. Its Parameters entry is created with ADO's adDouble plus 18 and
	''' 6, rather than with a SqlDbType like the other columns.
	''' </summary>
	Public Overridable Property ValTotalContrato_cs As System.Double
	Get
		Return MyBase.GetDouble(MyBase.GetField(fields.ValTotalContrato_cs, ColumnNames.ValTotalContrato_cs))
	End Get
	Set(ByVal value As System.Double)
		MyBase.SetDouble(MyBase.GetField(fields.ValTotalContrato_cs, ColumnNames.ValTotalContrato_cs), value)
	End Set
	End Property

	Public Overridable Property UsrCad_cs As System.String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.UsrCad_cs, ColumnNames.UsrCad_cs))
	End Get
	Set(ByVal value As System.String)
		MyBase.SetString(MyBase.GetField(fields.UsrCad_cs, ColumnNames.UsrCad_cs), value)
	End Set
	End Property

	Public Overridable Property DataCad_cs As System.DateTime
	Get
		Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_cs, ColumnNames.DataCad_cs))
	End Get
	Set(ByVal value As System.DateTime)
		MyBase.SetDateTime(MyBase.GetField(fields.DataCad_cs, ColumnNames.DataCad_cs), value)
	End Set
	End Property

	Public Overridable Property AlteracaoContratual_cs As System.Int32
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.AlteracaoContratual_cs, ColumnNames.AlteracaoContratual_cs))
	End Get
	Set(ByVal value As System.Int32)
		MyBase.SetInteger(MyBase.GetField(fields.AlteracaoContratual_cs, ColumnNames.AlteracaoContratual_cs), value)
	End Set
	End Property


	''' <summary>
	''' String-form accessors: the getter returns String.Empty for a null column instead of calling
	''' the typed getter, and the setter maps String.Empty to a null column. VB's = on strings
	''' treats Nothing like an empty string, so assigning Nothing also nulls the column. Any other
	''' text is converted by the matching SetXAsString helper and written through the typed
	''' property.
	''' </summary>
	Public Overridable Property s_Anexos_cs As System.String
	Get
		If Me.IsColumnNull(ColumnNames.Anexos_cs) Then
			Return String.Empty
		Else
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_cs, ColumnNames.Anexos_cs))
		End If
	End Get
	Set(ByVal Value As System.String)
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.Anexos_cs)
		Else
			Me.Anexos_cs = MyBase.SetByteAsString(value)
		End If
	End Set
	End Property
		''' <summary>
		''' The same pattern for the Int16 key: non-empty text goes through SetShortAsString and
		''' then the typed Empresa_cs setter.
		''' </summary>
		Public Overridable Property s_Empresa_cs As System.String
	Get
		If Me.IsColumnNull(ColumnNames.Empresa_cs) Then
			Return String.Empty
		Else
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_cs, ColumnNames.Empresa_cs))
		End If
	End Get
	Set(ByVal Value As System.String)
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.Empresa_cs)
		Else
			Me.Empresa_cs = MyBase.SetShortAsString(value)
		End If
	End Set
	End Property
		Public Overridable Property s_Descricao_cs As System.String
	Get
		If Me.IsColumnNull(ColumnNames.Descricao_cs) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_cs, ColumnNames.Descricao_cs))
		End If
	End Get
	Set(ByVal Value As System.String)
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.Descricao_cs)
		Else
			Me.Descricao_cs = MyBase.SetStringAsString(value)
		End If
	End Set
	End Property
		''' <summary>
		''' The text format for this date is whatever GetDateTimeAsString produces and
		''' SetDateTimeAsString accepts; this class does not fix it.
		''' </summary>
		Public Overridable Property s_DataRegistro_cs As System.String
	Get
		If Me.IsColumnNull(ColumnNames.DataRegistro_cs) Then
			Return String.Empty
		Else
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRegistro_cs, ColumnNames.DataRegistro_cs))
		End If
	End Get
	Set(ByVal Value As System.String)
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.DataRegistro_cs)
		Else
			Me.DataRegistro_cs = MyBase.SetDateTimeAsString(value)
		End If
	End Set
	End Property
		Public Overridable Property s_ValTotalContrato_cs As System.String
	Get
		If Me.IsColumnNull(ColumnNames.ValTotalContrato_cs) Then
			Return String.Empty
		Else
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTotalContrato_cs, ColumnNames.ValTotalContrato_cs))
		End If
	End Get
	Set(ByVal Value As System.String)
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.ValTotalContrato_cs)
		Else
			Me.ValTotalContrato_cs = MyBase.SetDoubleAsString(value)
		End If
	End Set
	End Property
		Public Overridable Property s_UsrCad_cs As System.String
	Get
		If Me.IsColumnNull(ColumnNames.UsrCad_cs) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_cs, ColumnNames.UsrCad_cs))
		End If
	End Get
	Set(ByVal Value As System.String)
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.UsrCad_cs)
		Else
			Me.UsrCad_cs = MyBase.SetStringAsString(value)
		End If
	End Set
	End Property
		Public Overridable Property s_DataCad_cs As System.String
	Get
		If Me.IsColumnNull(ColumnNames.DataCad_cs) Then
			Return String.Empty
		Else
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_cs, ColumnNames.DataCad_cs))
		End If
	End Get
	Set(ByVal Value As System.String)
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.DataCad_cs)
		Else
			Me.DataCad_cs = MyBase.SetDateTimeAsString(value)
		End If
	End Set
	End Property
		Public Overridable Property s_AlteracaoContratual_cs As System.String
	Get
		If Me.IsColumnNull(ColumnNames.AlteracaoContratual_cs) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.AlteracaoContratual_cs, ColumnNames.AlteracaoContratual_cs))
		End If
	End Get
	Set(ByVal Value As System.String)
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.AlteracaoContratual_cs)
		Else
			Me.AlteracaoContratual_cs = MyBase.SetIntegerAsString(value)
		End If
	End Set
	End Property


	''' <summary>
	''' Each property calls CriaADODBAParameter on every read, passing the @-prefixed name, a type
	''' and a size, with 0 given for the fixed-size types. These names double as column names:
	''' GetInsertCommand and AddJoinCondition strip the @ to get the column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>Public Class Parameters 
		
		Public Shared ReadOnly Property Anexos_cs As Parameter
			Get
				Dim p As Parameter
				p = UAUADODBUtil.CriaADODBAParameter("@Anexos_cs", SqlDbType.TinyInt, 0)
				Return p
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_cs As Parameter
			Get
				Dim p As Parameter
				p = UAUADODBUtil.CriaADODBAParameter("@Empresa_cs", SqlDbType.SmallInt, 0)
				Return p
			End Get
		End Property

		Public Shared ReadOnly Property Descricao_cs As Parameter
			Get
				Dim p As Parameter
				p = UAUADODBUtil.CriaADODBAParameter("@Descricao_cs", SqlDbType.VarChar, 500)
				Return p
			End Get
		End Property

		Public Shared ReadOnly Property DataRegistro_cs As Parameter
			Get
				Dim p As Parameter
				p = UAUADODBUtil.CriaADODBAParameter("@DataRegistro_cs", SqlDbType.DateTime, 0)
				Return p
			End Get
		End Property

		Public Shared ReadOnly Property ValTotalContrato_cs As Parameter
			Get
				Dim p As Parameter
				p = UAUADODBUtil.CriaADODBAParameter("@ValTotalContrato_cs", DataTypeEnum.adDouble, 18, 6 )
				Return p
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_cs As Parameter
			Get
				Dim p As Parameter
				p = UAUADODBUtil.CriaADODBAParameter("@UsrCad_cs", SqlDbType.VarChar, 8)
				Return p
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_cs As Parameter
			Get
				Dim p As Parameter
				p = UAUADODBUtil.CriaADODBAParameter("@DataCad_cs", SqlDbType.DateTime, 0)
				Return p
			End Get
		End Property

		Public Shared ReadOnly Property AlteracaoContratual_cs As Parameter
			Get
				Dim p As Parameter
				p = UAUADODBUtil.CriaADODBAParameter("@AlteracaoContratual_cs", SqlDbType.Int, 0)
				Return p
			End Get
		End Property

	End Class


	''' <summary>
	''' Constants that must match the table's column names exactly. IsColumnNull, SetColumnNull,
	''' GetField, the where and aggregate builders and the join keys all use them.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class ColumnNames 
			Public Const Anexos_cs As String = "Anexos_cs"
			Public Const Empresa_cs As String = "Empresa_cs"
			Public Const Descricao_cs As String = "Descricao_cs"
			Public Const DataRegistro_cs As String = "DataRegistro_cs"
			Public Const ValTotalContrato_cs As String = "ValTotalContrato_cs"
			Public Const UsrCad_cs As String = "UsrCad_cs"
			Public Const DataCad_cs As String = "DataCad_cs"
			Public Const AlteracaoContratual_cs As String = "AlteracaoContratual_cs"

	End Class

	''' <summary>
	''' Returns the same strings as ColumnNames, but as read-only instance properties on a ComClass,
	''' so COM clients can read them through ColumnNamesCOM.
	''' </summary>
	<ComClass()> _
	Public Class ContratoSocialColumnNames

		Public ReadOnly Property Anexos_cs As String
			Get
				Return "Anexos_cs"
			End Get
		End Property

		Public ReadOnly Property Empresa_cs As String
			Get
				Return "Empresa_cs"
			End Get
		End Property

		Public ReadOnly Property Descricao_cs As String
			Get
				Return "Descricao_cs"
			End Get
		End Property

		Public ReadOnly Property DataRegistro_cs As String
			Get
				Return "DataRegistro_cs"
			End Get
		End Property

		Public ReadOnly Property ValTotalContrato_cs As String
			Get
				Return "ValTotalContrato_cs"
			End Get
		End Property

		Public ReadOnly Property UsrCad_cs As String
			Get
				Return "UsrCad_cs"
			End Get
		End Property

		Public ReadOnly Property DataCad_cs As String
			Get
				Return "DataCad_cs"
			End Get
		End Property

		Public ReadOnly Property AlteracaoContratual_cs As String
			Get
				Return "AlteracaoContratual_cs"
			End Get
		End Property

	End Class

		''' <summary>
		''' Per-entity Field slots that start as Nothing; only GetField receives them, together with
		''' the matching column name.
		''' </summary>
		Private class MyFields

			Public Property Anexos_cs As Field
			Public Property Empresa_cs As Field
			Public Property Descricao_cs As Field
			Public Property DataRegistro_cs As Field
			Public Property ValTotalContrato_cs As Field
			Public Property UsrCad_cs As Field
			Public Property DataCad_cs As Field
			Public Property AlteracaoContratual_cs As Field
		End Class

	
	''' <summary>
	''' Builds equality where conditions on the owning entity's Query. Each column property creates
	''' its WhereParameter on first read and caches it, so repeated reads return and change one
	''' registered condition instead of adding new ones.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first use and kept, but its column properties register a fresh condition on
		''' every read; the cached properties below call it only once each.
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
		''' <summary>
		''' Each property builds a WhereParameter from the column name, a parameter from Parameters
		''' and operand Equal, registers it under the entity's QuerySource and returns it. Reading
		''' the same tear-off property twice registers two conditions.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Anexos_cs() As WhereParameter
				Get
					dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_cs, Parameters.Anexos_cs, WhereParameter.Operand.Equal)
					' This reaches the containing class's private _entity, which VB allows for a
					' nested class.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_cs() As WhereParameter
				Get
					dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cs, Parameters.Empresa_cs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_cs() As WhereParameter
				Get
					dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_cs, Parameters.Descricao_cs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRegistro_cs() As WhereParameter
				Get
					dim where As WhereParameter = New WhereParameter(ColumnNames.DataRegistro_cs, Parameters.DataRegistro_cs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotalContrato_cs() As WhereParameter
				Get
					dim where As WhereParameter = New WhereParameter(ColumnNames.ValTotalContrato_cs, Parameters.ValTotalContrato_cs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_cs() As WhereParameter
				Get
					dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cs, Parameters.UsrCad_cs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_cs() As WhereParameter
				Get
					dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cs, Parameters.DataCad_cs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AlteracaoContratual_cs() As WhereParameter
				Get
					dim where As WhereParameter = New WhereParameter(ColumnNames.AlteracaoContratual_cs, Parameters.AlteracaoContratual_cs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers a condition through TearOff. Later reads return the cached one
		''' without registering again, until WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property Anexos_cs() As WhereParameter 
			Get
				If _Anexos_cs_W Is Nothing Then
					_Anexos_cs_W = TearOff.Anexos_cs
				End If
				Return _Anexos_cs_W
			End Get
		End Property

		Public ReadOnly Property Empresa_cs() As WhereParameter 
			Get
				If _Empresa_cs_W Is Nothing Then
					_Empresa_cs_W = TearOff.Empresa_cs
				End If
				Return _Empresa_cs_W
			End Get
		End Property

		Public ReadOnly Property Descricao_cs() As WhereParameter 
			Get
				If _Descricao_cs_W Is Nothing Then
					_Descricao_cs_W = TearOff.Descricao_cs
				End If
				Return _Descricao_cs_W
			End Get
		End Property

		Public ReadOnly Property DataRegistro_cs() As WhereParameter 
			Get
				If _DataRegistro_cs_W Is Nothing Then
					_DataRegistro_cs_W = TearOff.DataRegistro_cs
				End If
				Return _DataRegistro_cs_W
			End Get
		End Property

		Public ReadOnly Property ValTotalContrato_cs() As WhereParameter 
			Get
				If _ValTotalContrato_cs_W Is Nothing Then
					_ValTotalContrato_cs_W = TearOff.ValTotalContrato_cs
				End If
				Return _ValTotalContrato_cs_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cs() As WhereParameter 
			Get
				If _UsrCad_cs_W Is Nothing Then
					_UsrCad_cs_W = TearOff.UsrCad_cs
				End If
				Return _UsrCad_cs_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cs() As WhereParameter 
			Get
				If _DataCad_cs_W Is Nothing Then
					_DataCad_cs_W = TearOff.DataCad_cs
				End If
				Return _DataCad_cs_W
			End Get
		End Property

		Public ReadOnly Property AlteracaoContratual_cs() As WhereParameter 
			Get
				If _AlteracaoContratual_cs_W Is Nothing Then
					_AlteracaoContratual_cs_W = TearOff.AlteracaoContratual_cs
				End If
				Return _AlteracaoContratual_cs_W
			End Get
		End Property

		Private _Anexos_cs_W As WhereParameter = Nothing
		Private _Empresa_cs_W As WhereParameter = Nothing
		Private _Descricao_cs_W As WhereParameter = Nothing
		Private _DataRegistro_cs_W As WhereParameter = Nothing
		Private _ValTotalContrato_cs_W As WhereParameter = Nothing
		Private _UsrCad_cs_W As WhereParameter = Nothing
		Private _DataCad_cs_W As WhereParameter = Nothing
		Private _AlteracaoContratual_cs_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached conditions and flushes the Query's where parameters together, so the
		''' next column read registers anew. Clearing only the cache would leave old conditions in
		''' the query. Flushing only the query would leave these properties returning parameters
		''' that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_Anexos_cs_W = Nothing
		_Empresa_cs_W = Nothing
		_Descricao_cs_W = Nothing
		_DataRegistro_cs_W = Nothing
		_ValTotalContrato_cs_W = Nothing
		_UsrCad_cs_W = Nothing
		_DataCad_cs_W = Nothing
		_AlteracaoContratual_cs_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class


	''' <summary>
	''' Follows the same lazy, cached pattern as WhereClause, but for aggregate parameters, which
	''' are registered with AddAggregateParameter and no query source.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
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
		<System.Runtime.InteropServices.ComVisible(false)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		''' <summary>
		''' Every read creates and registers a new AggregateParameter for the column, so only the
		''' cached properties of AggregateClause avoid duplicates.
		''' </summary>
		Public ReadOnly Property Anexos_cs() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_cs, Parameters.Anexos_cs)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_cs() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cs, Parameters.Empresa_cs)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descricao_cs() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_cs, Parameters.Descricao_cs)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataRegistro_cs() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRegistro_cs, Parameters.DataRegistro_cs)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTotalContrato_cs() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValTotalContrato_cs, Parameters.ValTotalContrato_cs)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_cs() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cs, Parameters.UsrCad_cs)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_cs() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cs, Parameters.DataCad_cs)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AlteracaoContratual_cs() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AlteracaoContratual_cs, Parameters.AlteracaoContratual_cs)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class		
		#End Region	

		''' <summary>
		''' Cached like the where properties; AggregateClauseReset empties this cache and flushes
		''' the query's aggregate list in one step.
		''' </summary>
		Public ReadOnly Property Anexos_cs() As AggregateParameter
			Get
				If _Anexos_cs_W Is Nothing Then
					_Anexos_cs_W = TearOff.Anexos_cs
				End If
				Return _Anexos_cs_W
			End Get
		End Property

		Public ReadOnly Property Empresa_cs() As AggregateParameter
			Get
				If _Empresa_cs_W Is Nothing Then
					_Empresa_cs_W = TearOff.Empresa_cs
				End If
				Return _Empresa_cs_W
			End Get
		End Property

		Public ReadOnly Property Descricao_cs() As AggregateParameter
			Get
				If _Descricao_cs_W Is Nothing Then
					_Descricao_cs_W = TearOff.Descricao_cs
				End If
				Return _Descricao_cs_W
			End Get
		End Property

		Public ReadOnly Property DataRegistro_cs() As AggregateParameter
			Get
				If _DataRegistro_cs_W Is Nothing Then
					_DataRegistro_cs_W = TearOff.DataRegistro_cs
				End If
				Return _DataRegistro_cs_W
			End Get
		End Property

		Public ReadOnly Property ValTotalContrato_cs() As AggregateParameter
			Get
				If _ValTotalContrato_cs_W Is Nothing Then
					_ValTotalContrato_cs_W = TearOff.ValTotalContrato_cs
				End If
				Return _ValTotalContrato_cs_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cs() As AggregateParameter
			Get
				If _UsrCad_cs_W Is Nothing Then
					_UsrCad_cs_W = TearOff.UsrCad_cs
				End If
				Return _UsrCad_cs_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cs() As AggregateParameter
			Get
				If _DataCad_cs_W Is Nothing Then
					_DataCad_cs_W = TearOff.DataCad_cs
				End If
				Return _DataCad_cs_W
			End Get
		End Property

		Public ReadOnly Property AlteracaoContratual_cs() As AggregateParameter
			Get
				If _AlteracaoContratual_cs_W Is Nothing Then
					_AlteracaoContratual_cs_W = TearOff.AlteracaoContratual_cs
				End If
				Return _AlteracaoContratual_cs_W
			End Get
		End Property

		Private _Anexos_cs_W As AggregateParameter = Nothing
		Private _Empresa_cs_W As AggregateParameter = Nothing
		Private _Descricao_cs_W As AggregateParameter = Nothing
		Private _DataRegistro_cs_W As AggregateParameter = Nothing
		Private _ValTotalContrato_cs_W As AggregateParameter = Nothing
		Private _UsrCad_cs_W As AggregateParameter = Nothing
		Private _DataCad_cs_W As AggregateParameter = Nothing
		Private _AlteracaoContratual_cs_W As AggregateParameter = Nothing

		Public Sub AggregateClauseReset()

		_Anexos_cs_W = Nothing
		_Empresa_cs_W = Nothing
		_Descricao_cs_W = Nothing
		_DataRegistro_cs_W = Nothing
		_ValTotalContrato_cs_W = Nothing
		_UsrCad_cs_W = Nothing
		_DataCad_cs_W = Nothing
		_AlteracaoContratual_cs_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class


	''' <summary>
	''' Wraps one JoinParameter, whose JoinConditions dictionary holds the real state; the _X_J
	''' fields only cache lookups made through this wrapper.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class JoinClause

       Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cached conditions together, for the same reason as
        ''' WhereClauseReset: a cache left set would hand out conditions that are no longer in the
        ''' join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Anexos_cs_J = Nothing
            _Empresa_cs_J = Nothing
            _Descricao_cs_J = Nothing
            _DataRegistro_cs_J = Nothing
            _ValTotalContrato_cs_J = Nothing
            _UsrCad_cs_J = Nothing
            _DataCad_cs_J = Nothing
            _AlteracaoContratual_cs_J = Nothing
        End Sub

		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub
		
        ''' <summary>
        ''' Returns the join condition for ColumnParameter's column, creating it only when its key
        ''' is absent. The key is the parameter name without @. With FromJoinClause Nothing,
        ''' Parameters.Empresa_cs gives "Empresa_cs"; with a clause whose JoinedAlias is "c", it
        ''' gives "[c].[Empresa_cs]".
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim Column As String
            If FromJoinClause Is Nothing Then
				Column = ColumnParameter.Name.Replace("@", "")
            Else
				Column = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

			Dim Join as JoinCondition

			' An existing entry is returned as it is, so the Operand of a second call for the same
			' key has no effect. Without a clause, the key equals the ColumnNames constant that
			' the TearOff properties look up, so both routes share one condition.
			If _joinparameter.JoinConditions.ContainsKey(Column)
				Join = _joinparameter.JoinConditions(Column)
				Return Join
			End If

			' Conditions created here pass Nothing as the last constructor argument, while the
			' TearOff ones pass "ContratoSocial".
			Join = New JoinCondition(Column,ColumnParameter, "", Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(Join)

			Return Join
        End Function

	
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property
		
		#Region "TearOff's"
		''' <summary>
		''' Each property returns the JoinParameter's condition keyed by the bare column name. When
		''' that key is missing, it creates one with operand Equal and adds it. Unlike the where
		''' tear-offs, repeated reads here do not add duplicates.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Anexos_cs() As JoinCondition
			Get
					Dim Join As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_cs)
						Join = _clause.JoinConditions(ColumnNames.Anexos_cs)
					Else
                 		Join = New JoinCondition(ColumnNames.Anexos_cs, Parameters.Anexos_cs, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocial")
						_clause.AddJoinCondition(Join)
					End If
					Return Join
			End Get
		End Property

		Public ReadOnly Property Empresa_cs() As JoinCondition
			Get
					Dim Join As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cs)
						Join = _clause.JoinConditions(ColumnNames.Empresa_cs)
					Else
                 		Join = New JoinCondition(ColumnNames.Empresa_cs, Parameters.Empresa_cs, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocial")
						_clause.AddJoinCondition(Join)
					End If
					Return Join
			End Get
		End Property

		Public ReadOnly Property Descricao_cs() As JoinCondition
			Get
					Dim Join As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_cs)
						Join = _clause.JoinConditions(ColumnNames.Descricao_cs)
					Else
                 		Join = New JoinCondition(ColumnNames.Descricao_cs, Parameters.Descricao_cs, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocial")
						_clause.AddJoinCondition(Join)
					End If
					Return Join
			End Get
		End Property

		Public ReadOnly Property DataRegistro_cs() As JoinCondition
			Get
					Dim Join As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataRegistro_cs)
						Join = _clause.JoinConditions(ColumnNames.DataRegistro_cs)
					Else
                 		Join = New JoinCondition(ColumnNames.DataRegistro_cs, Parameters.DataRegistro_cs, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocial")
						_clause.AddJoinCondition(Join)
					End If
					Return Join
			End Get
		End Property

		Public ReadOnly Property ValTotalContrato_cs() As JoinCondition
			Get
					Dim Join As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ValTotalContrato_cs)
						Join = _clause.JoinConditions(ColumnNames.ValTotalContrato_cs)
					Else
                 		Join = New JoinCondition(ColumnNames.ValTotalContrato_cs, Parameters.ValTotalContrato_cs, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocial")
						_clause.AddJoinCondition(Join)
					End If
					Return Join
			End Get
		End Property

		Public ReadOnly Property UsrCad_cs() As JoinCondition
			Get
					Dim Join As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cs)
						Join = _clause.JoinConditions(ColumnNames.UsrCad_cs)
					Else
                 		Join = New JoinCondition(ColumnNames.UsrCad_cs, Parameters.UsrCad_cs, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocial")
						_clause.AddJoinCondition(Join)
					End If
					Return Join
			End Get
		End Property

		Public ReadOnly Property DataCad_cs() As JoinCondition
			Get
					Dim Join As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cs)
						Join = _clause.JoinConditions(ColumnNames.DataCad_cs)
					Else
                 		Join = New JoinCondition(ColumnNames.DataCad_cs, Parameters.DataCad_cs, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocial")
						_clause.AddJoinCondition(Join)
					End If
					Return Join
			End Get
		End Property

		Public ReadOnly Property AlteracaoContratual_cs() As JoinCondition
			Get
					Dim Join As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.AlteracaoContratual_cs)
						Join = _clause.JoinConditions(ColumnNames.AlteracaoContratual_cs)
					Else
                 		Join = New JoinCondition(ColumnNames.AlteracaoContratual_cs, Parameters.AlteracaoContratual_cs, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocial")
						_clause.AddJoinCondition(Join)
					End If
					Return Join
			End Get
		End Property


			Private _clause as JoinParameter
		End Class
		#End Region

		''' <summary>
		''' Caches the tear-off result per wrapper. JoinsProxy builds a new JoinClause on every
		''' index, so this cache does not outlive one lookup, but the dictionary entry does.
		''' </summary>
		Public ReadOnly Property Anexos_cs() As JoinCondition
			Get
				If _Anexos_cs_J Is Nothing Then
					_Anexos_cs_J = TearOff.Anexos_cs
				End If
				Return _Anexos_cs_J
			End Get
		End Property

		Public ReadOnly Property Empresa_cs() As JoinCondition
			Get
				If _Empresa_cs_J Is Nothing Then
					_Empresa_cs_J = TearOff.Empresa_cs
				End If
				Return _Empresa_cs_J
			End Get
		End Property

		Public ReadOnly Property Descricao_cs() As JoinCondition
			Get
				If _Descricao_cs_J Is Nothing Then
					_Descricao_cs_J = TearOff.Descricao_cs
				End If
				Return _Descricao_cs_J
			End Get
		End Property

		Public ReadOnly Property DataRegistro_cs() As JoinCondition
			Get
				If _DataRegistro_cs_J Is Nothing Then
					_DataRegistro_cs_J = TearOff.DataRegistro_cs
				End If
				Return _DataRegistro_cs_J
			End Get
		End Property

		Public ReadOnly Property ValTotalContrato_cs() As JoinCondition
			Get
				If _ValTotalContrato_cs_J Is Nothing Then
					_ValTotalContrato_cs_J = TearOff.ValTotalContrato_cs
				End If
				Return _ValTotalContrato_cs_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_cs() As JoinCondition
			Get
				If _UsrCad_cs_J Is Nothing Then
					_UsrCad_cs_J = TearOff.UsrCad_cs
				End If
				Return _UsrCad_cs_J
			End Get
		End Property

		Public ReadOnly Property DataCad_cs() As JoinCondition
			Get
				If _DataCad_cs_J Is Nothing Then
					_DataCad_cs_J = TearOff.DataCad_cs
				End If
				Return _DataCad_cs_J
			End Get
		End Property

		Public ReadOnly Property AlteracaoContratual_cs() As JoinCondition
			Get
				If _AlteracaoContratual_cs_J Is Nothing Then
					_AlteracaoContratual_cs_J = TearOff.AlteracaoContratual_cs
				End If
				Return _AlteracaoContratual_cs_J
			End Get
		End Property

		Private _Anexos_cs_J As JoinCondition = Nothing
		Private _Empresa_cs_J As JoinCondition = Nothing
		Private _Descricao_cs_J As JoinCondition = Nothing
		Private _DataRegistro_cs_J As JoinCondition = Nothing
		Private _ValTotalContrato_cs_J As JoinCondition = Nothing
		Private _UsrCad_cs_J As JoinCondition = Nothing
		Private _DataCad_cs_J As JoinCondition = Nothing
		Private _AlteracaoContratual_cs_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class


	''' <summary>
	''' Join collection installed on the query by the entity's Joins property; indexing it by alias
	''' wraps the stored JoinParameter in a JoinClause.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		Public Sub New ()
			MyBase.New()

		End Sub

		''' <summary>
		''' Returns a new JoinClause on each read, or Nothing when the alias is absent, so callers
		''' must test the result before use. For example, Joins("x") with no join named "x" gives
		''' Nothing.
		''' </summary>
		Public Overloads Default ReadOnly Property [JoinedAlias]( strJoinedAlias As String ) as JoinClause
			Get
				If Me.Contains(strJoinedAlias) Then
					Return New JoinClause(MyBase.Item(strJoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

	''' <summary>
	''' Builds a positional INSERT from the parameters CreateParameters appends, in append order.
	''' With the eight parameters, the column list is
	''' [Anexos_cs],[Empresa_cs],...,[AlteracaoContratual_cs] and the values list is eight ? marks.
	''' ToString(0, Length - 1) drops each trailing comma. Values bind by position, so the column
	''' order must stay aligned with the parameter order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim sbColumns As StringBuilder = New StringBuilder()
		Dim sbValues As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		' The iteration order of cmd.Parameters gives the column order, and each @ is stripped, so
		' "@Empresa_cs" becomes [Empresa_cs].
		For Each param As Parameter In cmd.Parameters
			sbColumns.Append("[")
			sbColumns.Append(param.Name.Replace("@", ""))
			sbColumns.Append("],")
			sbValues.Append("?,")
		Next

		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbColumns.ToString(0, sbColumns.Length - 1), sbValues.ToString(0, sbValues.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Uses the same eight parameters in the same order as the insert; the statement text itself
	''' comes from GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Appends only the key parameter because the statement filters on the primary key. The text is
	''' the declaration built from that one parameter, followed by DELETE ... WHERE and the key
	''' condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Empresa_cs)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Fixed order of all eight column parameters. The insert column list is built by walking this
	''' order, and the update command receives the same sequence.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Anexos_cs)
		cmd.Parameters.Append(Parameters.Empresa_cs)
		cmd.Parameters.Append(Parameters.Descricao_cs)
		cmd.Parameters.Append(Parameters.DataRegistro_cs)
		cmd.Parameters.Append(Parameters.ValTotalContrato_cs)
		cmd.Parameters.Append(Parameters.UsrCad_cs)
		cmd.Parameters.Append(Parameters.DataCad_cs)
		cmd.Parameters.Append(Parameters.AlteracaoContratual_cs)
	End Sub

	''' <summary>
	''' Declares Empresa_cs as the only primary key column.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Empresa_cs}
	End Function

	''' <summary>
	''' Positions the recordset by rewinding and stepping forward rather than seeking. An Index from
	''' 1 to RowCount - 1 moves Index times, so Index 2 makes two MoveNext calls and ends on the
	''' third row. With RowCount 0, any Index takes the first branch and only rewinds, since the
	''' loop runs from 0 to -2.
	''' </summary>
	Public Sub Item(Index As Integer)
		' An Index at or past RowCount moves RowCount - 1 times and ends on the last row. With
		' RowCount 3 and Index 5, that is two MoveNext calls, ending on the last row. An Index
		' of 0 or less stays on the first row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2 Step +1
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For i AS Integer = 0 To Index - 1 Step +1
				Me.MoveNext()
			Next
		End If
	End Sub
	

	''' <summary>
	''' Created once and passed to Query.SetJoins on the first read, so later reads return the same
	''' JoinsProxy that was given to the query.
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


	 Private _whereClause As WhereClause = Nothing

	''' <summary>
	''' One WhereClause per entity, so conditions cached in it persist across reads until
	''' WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' One AggregateClause per entity, with the same lifetime as Where; AggregateClauseReset clears
	''' what it has registered.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing


#Region "Metodos CRUD"

	''' <summary>
	''' Runs the null checks. The catch uses a bare Throw, which rethrows the original exception
	''' with its stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objContratoSocialInfo As ContratoSocialInfo)
		Try
			ValidaDadosNotNull(objContratoSocialInfo)

        Catch ex As Exception
            Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_cs As Int16)

	End Sub

	''' <summary>
	''' Collects the names of missing required fields into a comma-terminated list and throws
	''' ExceptionValoresInvalidos once with all of them. For example, Descricao_cs and UsrCad_cs
	''' both Nothing gives "Descricao_cs,UsrCad_cs,". When no check matches, nothing is thrown.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objContratoSocialInfo As ContratoSocialInfo)
		Dim strCampos As String = ""
		Try

		If objContratoSocialInfo.Descricao_cs Is Nothing Then
			strCampos = strCampos & "Descricao_cs,"
		End If
		If objContratoSocialInfo.UsrCad_cs Is Nothing Then
			strCampos = strCampos & "UsrCad_cs,"
		End If
		If objContratoSocialInfo.DataCad_cs = "#12:00:00 AM#" Then
			strCampos = strCampos & "DataCad_cs,"
		End If
		If strCampos <> "" Then
			Throw New ExceptionValoresInvalidos("", strCampos)
		End If

        Catch ex As Exception
            Throw
		End Try
	End Sub

	''' <summary>
	''' Copies info into the recordset after validation. With rows loaded, it first searches by key
	''' and overwrites a matching row rather than adding a second one with the same key. An empty
	''' recordset always gets a new row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objContratoSocialInfo As ContratoSocialInfo)
		Try
            ValidaDados(objContratoSocialInfo)

            If Me.RowCount <> 0 Then

				Me.FindByPrimaryKey(objContratoSocialInfo)

				' EOF after FindByPrimaryKey means no row has this key. When a row is found, the
				' cursor stays on it and the assignments below update it.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
            Else
                MyBase.AddNew()
            End If

            ' Anexos_cs and DataRegistro_cs are written as nulls when they are null in info; all
            ' the other columns are assigned directly from info.
            If objContratoSocialInfo.IsColumnNull(objContratoSocialInfo.ColumnNames().Anexos_cs) Then
				Me.SetColumnNull(objContratoSocialInfo.ColumnNames().Anexos_cs)
			Else
				Me.Anexos_cs = objContratoSocialInfo.Anexos_cs
			End If
			Me.Empresa_cs = objContratoSocialInfo.Empresa_cs
			Me.Descricao_cs = objContratoSocialInfo.Descricao_cs
			If objContratoSocialInfo.IsColumnNull(objContratoSocialInfo.ColumnNames().DataRegistro_cs) Then
				Me.SetColumnNull(objContratoSocialInfo.ColumnNames().DataRegistro_cs)
			Else
				Me.DataRegistro_cs = objContratoSocialInfo.DataRegistro_cs
			End If
			Me.ValTotalContrato_cs = objContratoSocialInfo.ValTotalContrato_cs
			Me.UsrCad_cs = objContratoSocialInfo.UsrCad_cs
			Me.DataCad_cs = objContratoSocialInfo.DataCad_cs
			Me.AlteracaoContratual_cs = objContratoSocialInfo.AlteracaoContratual_cs

        Catch ex As Exception
            Throw
		End Try
	End Sub

	''' <summary>
	''' Validates before delegating, so a missing required field throws before the base Insert runs.
	''' </summary>
	Public Sub Insert(ByVal objContratoSocialInfo As ContratoSocialInfo)
		Try
			ValidaDados(objContratoSocialInfo)

			MyBase.Insert(objContratoSocialInfo)

        Catch ex As Exception
            Throw
		End Try
	End Sub


	''' <summary>
	''' Same order as Insert: validation failures stop the call before the base Alter runs.
	''' </summary>
	Public Sub Alter(ByVal objContratoSocialInfo As ContratoSocialInfo)
		Try
			ValidaDados(objContratoSocialInfo)

			MyBase.Alter(objContratoSocialInfo)

        Catch ex As Exception
            Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info with only the key set and passes it to Delete(info).
	''' </summary>
	Public Sub Delete(ByVal Empresa_cs As Int16)
		Try
			Me.ValidaDELETE(Empresa_cs)
			Dim p As ContratoSocialInfo = New ContratoSocialInfo
			p.Empresa_cs = Empresa_cs
			Me.Delete(p)

        Catch ex As Exception
            Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class, then removes the same key's row from the loaded recordset if
	''' it is still there. The saved position and filter are restored afterwards, so the caller's
	''' cursor is kept.
	''' </summary>
	Public Sub Delete(ByVal objContratoSocialInfo As ContratoSocialInfo)
		Dim _objDal As ContratoSocial = New ContratoSocial
		Try
			Me.ValidaDELETE(objContratoSocialInfo.Empresa_cs)
			MyBase.Delete(objContratoSocialInfo)

			' Testando se o UltimoRowInfo ainda esta no RecordSet.
			If Me.RowCount <> 0 Then
				' Salva a posicao Atual e o Filter.
				Me.ArmazenarPosicaoEFiltro()

				Dim _Info As ContratoSocialInfo = New ContratoSocialInfo()

				_Info.Empresa_cs = objContratoSocialInfo.Empresa_cs


				' The search uses only Empresa_cs, copied onto a fresh info so that other values
				' of the caller's object play no part.
				Me.FindByPrimaryKey(_Info)

				If Not Me.DefaultView.EOF Then
					' Deleta o registro.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Reposiciona o RecordSet para o Registro do eitado.
				Me.RestaurarPosicaoFiltro()
			End If

        Catch ex As Exception
            Throw
		End Try
	End Sub

	''' <summary>
	''' Builds a new ContratoSocialInfo from the current row. A null Anexos_cs or DataRegistro_cs
	''' keeps the info's default, and the other columns are read through the typed getters.
	''' </summary>
	Public Function GetInfoData() As ContratoSocialInfo
		' Return Info do Registro.
		Dim _daoInfo As ContratoSocialInfo = New ContratoSocialInfo
		' The info is returned with default values when the view is at BOF or EOF, which
		' means it has no current row.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			If Not Me.IsColumnNull(ColumnNames.Anexos_cs) Then
				_daoInfo.Anexos_cs = Me.Anexos_cs
			End If
			_daoInfo.Empresa_cs = Me.Empresa_cs
			_daoInfo.Descricao_cs = Me.Descricao_cs
			If Not Me.IsColumnNull(ColumnNames.DataRegistro_cs) Then
				_daoInfo.DataRegistro_cs = Me.DataRegistro_cs
			End If
			_daoInfo.ValTotalContrato_cs = Me.ValTotalContrato_cs
			_daoInfo.UsrCad_cs = Me.UsrCad_cs
			_daoInfo.DataCad_cs = Me.DataCad_cs
			_daoInfo.AlteracaoContratual_cs = Me.AlteracaoContratual_cs
		End If
		Return _daoInfo
	End Function

#End Region

    End Class
