' Maps the DeclaracoesMunicipaisNotasFiscais table, keyed by the identity column Num_dmnf, onto an
' SqlClientEntity whose typed properties read and write the eight columns of the current row. Rows
' are loaded through LoadAll or LoadByPrimaryKey. The Where, Aggregate and Joins members build
' conditions and register them on the entity's shared Query object. Saving uses the insert, update
' and delete commands built here from the Parameters factory; CreateParameters fixes the parameter
' order and GetInsertCommand relies on it. The info-based AddNew, Insert, Alter and Delete methods
' validate a DeclaracoesMunicipaisNotasFiscaisInfo first, then either copy it into the loaded rows
' or pass it to the base class.
#Region "Imports"

Option Strict On

Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

#End Region

Public MustInherit Class _DeclaracoesMunicipaisNotasFiscais
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one UAUADODB.Field slot per column. Every typed property hands its own slot and the
	''' column name to GetField, so each column uses its own slot.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' This table name is the FROM and target of every SQL text built in this class, and it is
		' also the source passed with each Where condition, so changing it retargets all of them.
		Me.QuerySource = "DeclaracoesMunicipaisNotasFiscais"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		' Passes Nothing as the parameter list, so the SELECT runs with no filter and the whole
		' table becomes the loaded set.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Num_dmnf As Integer) As Boolean
		Dim parametros As ListDictionary = New ListDictionary
		Dim sqlWhere As String = ""
		' The key value is bound to a Parameters.Num_dmnf parameter, built by the same factory
		' that the insert, update and delete commands use.
		parametros.Add(Parameters.Num_dmnf, Num_dmnf)
		' The SQL starts with whatever text UAUADODBUtil.CriaDeclaracaoParametros produces for the
		' parameter list, and the SELECT follows it.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' sqlWhere is still empty here, so this line ends with the WHERE keyword. The key
		' condition from GetWherePrimaryKey is read afterwards and appended in the LoadFromSql
		' call, so the text ends in "SELECT * FROM [DeclaracoesMunicipaisNotasFiscais] WHERE "
		' followed by that condition.
		sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere
		sqlWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql + sqlWhere, parametros, CommandTypeEnum.adCmdText)
	End Function

#Region "Declaracao dos Campos"
	''' <summary>
	''' Column name constants used by every property and by the Where, Aggregate and Join members.
	''' Each value must match the database column and, with an @ in front, the matching name in
	''' Parameters.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		
		Public Const Num_dmnf As String = "Num_dmnf"
		Public Const NumDm_dmnf As String = "NumDm_dmnf"
		Public Const TipoNF_dmnf As String = "TipoNF_dmnf"
		Public Const EmpresaNF_dmnf As String = "EmpresaNF_dmnf"
		Public Const NumNF_dmnf As String = "NumNF_dmnf"
		Public Const SituacaoNF_dmnf As String = "SituacaoNF_dmnf"
		Public Const DataCad_dmnf As String = "DataCad_dmnf"
		Public Const UsrCad_dmnf As String = "UsrCad_dmnf"

	End Class

	''' <summary>
	''' Returns one DeclaracoesMunicipaisNotasFiscaisColumnNames per entity instance. The Static
	''' local keeps the object between calls, so only the first call on an instance creates it.
	''' </summary>
	Public Function ColumnNamesCOM() As DeclaracoesMunicipaisNotasFiscaisColumnNames
		Static ob As DeclaracoesMunicipaisNotasFiscaisColumnNames
		If ob Is Nothing Then
			ob = New DeclaracoesMunicipaisNotasFiscaisColumnNames
		End If

		Return ob
	End Function

	''' <summary>
	''' Offers the same names as ColumnNames, as read-only properties for COM callers, because
	''' ColumnNames is hidden from COM. The two lists must be changed together.
	''' </summary>
	<ComClass()> Public Class DeclaracoesMunicipaisNotasFiscaisColumnNames
	
		Public ReadOnly Property Num_dmnf() As String
			Get
				Return "Num_dmnf"		
			End Get
		End Property
		Public ReadOnly Property NumDm_dmnf() As String
			Get
				Return "NumDm_dmnf"		
			End Get
		End Property
		Public ReadOnly Property TipoNF_dmnf() As String
			Get
				Return "TipoNF_dmnf"		
			End Get
		End Property
		Public ReadOnly Property EmpresaNF_dmnf() As String
			Get
				Return "EmpresaNF_dmnf"		
			End Get
		End Property
		Public ReadOnly Property NumNF_dmnf() As String
			Get
				Return "NumNF_dmnf"		
			End Get
		End Property
		Public ReadOnly Property SituacaoNF_dmnf() As String
			Get
				Return "SituacaoNF_dmnf"		
			End Get
		End Property
		Public ReadOnly Property DataCad_dmnf() As String
			Get
				Return "DataCad_dmnf"		
			End Get
		End Property
		Public ReadOnly Property UsrCad_dmnf() As String
			Get
				Return "UsrCad_dmnf"		
			End Get
		End Property

	End Class
#End Region	

#Region " Detalhe da Chave Primaria "
	''' <summary>
	''' The key is Num_dmnf alone, which is also the column GetIdentityField reports.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {	ColumnNames.Num_dmnf}
	End Function
#End Region

	#Region "ColumnsAutoIncrement"
	''' <summary>
	''' Num_dmnf is generated by the database. That is why GetInsertCommand leaves it out of the
	''' column list and reads it back with SCOPE_IDENTITY, and why AddNew does not copy it from the
	''' info.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String 
		Return ColumnNames.Num_dmnf

	End Function

    #End Region

#Region "Propriedades"

	''' <summary>
	''' Each typed accessor reads and writes the current row through GetField, passing both the slot
	''' kept in fields and the column name. The Get/Set helper chosen matches the column's type
	''' (Integer, Byte, Short, DateTime, String), as does the SqlDbType of the matching Parameters
	''' entry.
	''' </summary>
	Public Overridable Property Num_dmnf() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_dmnf, ColumnNames.Num_dmnf))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_dmnf, ColumnNames.Num_dmnf), value)
		End Set
	End Property

	Public Overridable Property NumDm_dmnf() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumDm_dmnf, ColumnNames.NumDm_dmnf))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumDm_dmnf, ColumnNames.NumDm_dmnf), value)
		End Set
	End Property

	''' <summary>
	''' TinyInt column held as Byte; SituacaoNF_dmnf below follows the same pattern.
	''' </summary>
	Public Overridable Property TipoNF_dmnf() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoNF_dmnf, ColumnNames.TipoNF_dmnf))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoNF_dmnf, ColumnNames.TipoNF_dmnf), value)
		End Set
	End Property

	''' <summary>
	''' SmallInt column held as Short, read and written through GetShort and SetShort.
	''' </summary>
	Public Overridable Property EmpresaNF_dmnf() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaNF_dmnf, ColumnNames.EmpresaNF_dmnf))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaNF_dmnf, ColumnNames.EmpresaNF_dmnf), value)
		End Set
	End Property

	Public Overridable Property NumNF_dmnf() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumNF_dmnf, ColumnNames.NumNF_dmnf))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumNF_dmnf, ColumnNames.NumNF_dmnf), value)
		End Set
	End Property

	Public Overridable Property SituacaoNF_dmnf() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.SituacaoNF_dmnf, ColumnNames.SituacaoNF_dmnf))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.SituacaoNF_dmnf, ColumnNames.SituacaoNF_dmnf), value)
		End Set
	End Property

	Public Overridable Property DataCad_dmnf() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_dmnf, ColumnNames.DataCad_dmnf))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_dmnf, ColumnNames.DataCad_dmnf), value)
		End Set
	End Property

	Public Overridable Property UsrCad_dmnf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_dmnf, ColumnNames.UsrCad_dmnf))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_dmnf, ColumnNames.UsrCad_dmnf), value)
		End Set
	End Property

#End Region

#Region "Propriedades String"

	''' <summary>
	''' The string forms map a database null to String.Empty and back. The getter returns an empty
	''' string for null. The setter turns an empty string, or Nothing (which VB compares equal to
	''' String.Empty), into SetColumnNull. Any other text is converted by SetIntegerAsString and
	''' stored through the typed property, so that helper decides what happens to text that is not a
	''' number.
	''' </summary>
	Public Overridable Property s_Num_dmnf() As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_dmnf) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_dmnf, ColumnNames.Num_dmnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Num_dmnf)
			Else
				Me.Num_dmnf = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumDm_dmnf() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumDm_dmnf) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumDm_dmnf, ColumnNames.NumDm_dmnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumDm_dmnf)
			Else
				Me.NumDm_dmnf = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For a TinyInt column the text goes through SetByteAsString and then the Byte property, so
	''' the converted value must fit the Byte type.
	''' </summary>
	Public Overridable Property s_TipoNF_dmnf() As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoNF_dmnf) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoNF_dmnf, ColumnNames.TipoNF_dmnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.TipoNF_dmnf)
			Else
				Me.TipoNF_dmnf = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaNF_dmnf() As String
		Get
			If Me.IsColumnNull(ColumnNames.EmpresaNF_dmnf) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaNF_dmnf, ColumnNames.EmpresaNF_dmnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.EmpresaNF_dmnf)
			Else
				Me.EmpresaNF_dmnf = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumNF_dmnf() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumNF_dmnf) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNF_dmnf, ColumnNames.NumNF_dmnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumNF_dmnf)
			Else
				Me.NumNF_dmnf = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_SituacaoNF_dmnf() As String
		Get
			If Me.IsColumnNull(ColumnNames.SituacaoNF_dmnf) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.SituacaoNF_dmnf, ColumnNames.SituacaoNF_dmnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.SituacaoNF_dmnf)
			Else
				Me.SituacaoNF_dmnf = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date text goes through SetDateTimeAsString. An empty string stores null rather than a date,
	''' which differs from assigning DataCad_dmnf directly.
	''' </summary>
	Public Overridable Property s_DataCad_dmnf() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_dmnf) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_dmnf, ColumnNames.DataCad_dmnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataCad_dmnf)
			Else
				Me.DataCad_dmnf = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The null rule also holds for the text column: an empty string cannot be stored as text
	''' through this property and becomes a database null instead.
	''' </summary>
	Public Overridable Property s_UsrCad_dmnf() As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_dmnf) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_dmnf, ColumnNames.UsrCad_dmnf))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrCad_dmnf)
			Else
				Me.UsrCad_dmnf = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

#End Region

    #Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions for this entity's Query. Each column property creates its
    ''' WhereParameter once through TearOff and then returns the cached object, so reading
    ''' Where.NumNF_dmnf twice adds one condition. TearOff adds a new condition on every read, which
    ''' allows two conditions on the same column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	''' <summary>
	''' Created on first use and kept for the life of this WhereClause. It holds a reference back to
	''' the clause so it can reach the entity's Query.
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
	<ComVisible(False)> _
	Public class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	
	
			''' <summary>
			''' Each read creates a new equality WhereParameter bound to the column's Parameters
			''' entry and passes it, with QuerySource, to Query.AddWhereParemeter. Two reads
			''' therefore register two conditions.
			''' </summary>
			Public ReadOnly Property Num_dmnf() As WhereParameter
				Get 
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_dmnf, Parameters.Num_dmnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumDm_dmnf() As WhereParameter
				Get 
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumDm_dmnf, Parameters.NumDm_dmnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoNF_dmnf() As WhereParameter
				Get 
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoNF_dmnf, Parameters.TipoNF_dmnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaNF_dmnf() As WhereParameter
				Get 
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaNF_dmnf, Parameters.EmpresaNF_dmnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNF_dmnf() As WhereParameter
				Get 
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNF_dmnf, Parameters.NumNF_dmnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SituacaoNF_dmnf() As WhereParameter
				Get 
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SituacaoNF_dmnf, Parameters.SituacaoNF_dmnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_dmnf() As WhereParameter
				Get 
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_dmnf, Parameters.DataCad_dmnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_dmnf() As WhereParameter
				Get 
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_dmnf, Parameters.UsrCad_dmnf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


		Private _clause as WhereClause
	End Class
	#End Region	

		''' <summary>
		''' Cached form: the first read goes through TearOff and registers a condition. Later reads
		''' return the same object until WhereClauseReset clears it.
		''' </summary>
		Public ReadOnly Property Num_dmnf() As WhereParameter 
			Get
				If _Num_dmnf_W Is Nothing Then
					_Num_dmnf_W = TearOff.Num_dmnf
				End If
				Return _Num_dmnf_W
			End Get
		End Property

		Public ReadOnly Property NumDm_dmnf() As WhereParameter 
			Get
				If _NumDm_dmnf_W Is Nothing Then
					_NumDm_dmnf_W = TearOff.NumDm_dmnf
				End If
				Return _NumDm_dmnf_W
			End Get
		End Property

		Public ReadOnly Property TipoNF_dmnf() As WhereParameter 
			Get
				If _TipoNF_dmnf_W Is Nothing Then
					_TipoNF_dmnf_W = TearOff.TipoNF_dmnf
				End If
				Return _TipoNF_dmnf_W
			End Get
		End Property

		Public ReadOnly Property EmpresaNF_dmnf() As WhereParameter 
			Get
				If _EmpresaNF_dmnf_W Is Nothing Then
					_EmpresaNF_dmnf_W = TearOff.EmpresaNF_dmnf
				End If
				Return _EmpresaNF_dmnf_W
			End Get
		End Property

		Public ReadOnly Property NumNF_dmnf() As WhereParameter 
			Get
				If _NumNF_dmnf_W Is Nothing Then
					_NumNF_dmnf_W = TearOff.NumNF_dmnf
				End If
				Return _NumNF_dmnf_W
			End Get
		End Property

		Public ReadOnly Property SituacaoNF_dmnf() As WhereParameter 
			Get
				If _SituacaoNF_dmnf_W Is Nothing Then
					_SituacaoNF_dmnf_W = TearOff.SituacaoNF_dmnf
				End If
				Return _SituacaoNF_dmnf_W
			End Get
		End Property

		Public ReadOnly Property DataCad_dmnf() As WhereParameter 
			Get
				If _DataCad_dmnf_W Is Nothing Then
					_DataCad_dmnf_W = TearOff.DataCad_dmnf
				End If
				Return _DataCad_dmnf_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_dmnf() As WhereParameter 
			Get
				If _UsrCad_dmnf_W Is Nothing Then
					_UsrCad_dmnf_W = TearOff.UsrCad_dmnf
				End If
				Return _UsrCad_dmnf_W
			End Get
		End Property

	''' <summary>
	''' Per-column cache slots for the cached properties. They stay set after a query runs, which is
	''' why WhereClauseReset clears them along with the Query's list.
	''' </summary>
	Private _Num_dmnf_W As WhereParameter = Nothing
	Private _NumDm_dmnf_W As WhereParameter = Nothing
	Private _TipoNF_dmnf_W As WhereParameter = Nothing
	Private _EmpresaNF_dmnf_W As WhereParameter = Nothing
	Private _NumNF_dmnf_W As WhereParameter = Nothing
	Private _SituacaoNF_dmnf_W As WhereParameter = Nothing
	Private _DataCad_dmnf_W As WhereParameter = Nothing
	Private _UsrCad_dmnf_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached slot and then calls Query.FlushWhereParameters. The next read of a
		''' cached property then goes through TearOff again and registers a fresh condition.
		''' </summary>
		Public Sub WhereClauseReset()

		Me._Num_dmnf_W = Nothing
		Me._NumDm_dmnf_W = Nothing
		Me._TipoNF_dmnf_W = Nothing
		Me._EmpresaNF_dmnf_W = Nothing
		Me._NumNF_dmnf_W = Nothing
		Me._SituacaoNF_dmnf_W = Nothing
		Me._DataCad_dmnf_W = Nothing
		Me._UsrCad_dmnf_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
	''' <summary>
	''' The entity whose Query receives every condition this clause creates.
	''' </summary>
	Private _entity As BusinessEntity
	Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, created on first read and kept in _whereClause.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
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
		''' Follows the same scheme as WhereClause, but for aggregate columns. Each TearOff read
		''' creates and registers a new AggregateParameter through Query.AddAggregateParameter,
		''' while the column properties cache the first one they get.
		''' </summary>
		<ComVisible(False)> _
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
	<ComVisible(False)> _
	Public class TearOffAggregateParameter


		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
		
			''' <summary>
			''' Unlike the where tear-offs, the aggregate is registered without QuerySource. The
			''' parameter carries only the column name and its Parameters entry.
			''' </summary>
			Public ReadOnly Property Num_dmnf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_dmnf, Parameters.Num_dmnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumDm_dmnf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumDm_dmnf, Parameters.NumDm_dmnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoNF_dmnf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoNF_dmnf, Parameters.TipoNF_dmnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaNF_dmnf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaNF_dmnf, Parameters.EmpresaNF_dmnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNF_dmnf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNF_dmnf, Parameters.NumNF_dmnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SituacaoNF_dmnf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SituacaoNF_dmnf, Parameters.SituacaoNF_dmnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_dmnf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_dmnf, Parameters.DataCad_dmnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_dmnf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_dmnf, Parameters.UsrCad_dmnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


		Private _clause as AggregateClause
	End Class
	#End Region	

		''' <summary>
		''' Returns the cached aggregate for the column, creating and registering it on the first
		''' read; AggregateClauseReset empties the cache.
		''' </summary>
		Public ReadOnly Property Num_dmnf() As AggregateParameter 
			Get
				If _Num_dmnf_W Is Nothing Then
					_Num_dmnf_W = TearOff.Num_dmnf
				End If
				Return _Num_dmnf_W
			End Get
		End Property

		Public ReadOnly Property NumDm_dmnf() As AggregateParameter 
			Get
				If _NumDm_dmnf_W Is Nothing Then
					_NumDm_dmnf_W = TearOff.NumDm_dmnf
				End If
				Return _NumDm_dmnf_W
			End Get
		End Property

		Public ReadOnly Property TipoNF_dmnf() As AggregateParameter 
			Get
				If _TipoNF_dmnf_W Is Nothing Then
					_TipoNF_dmnf_W = TearOff.TipoNF_dmnf
				End If
				Return _TipoNF_dmnf_W
			End Get
		End Property

		Public ReadOnly Property EmpresaNF_dmnf() As AggregateParameter 
			Get
				If _EmpresaNF_dmnf_W Is Nothing Then
					_EmpresaNF_dmnf_W = TearOff.EmpresaNF_dmnf
				End If
				Return _EmpresaNF_dmnf_W
			End Get
		End Property

		Public ReadOnly Property NumNF_dmnf() As AggregateParameter 
			Get
				If _NumNF_dmnf_W Is Nothing Then
					_NumNF_dmnf_W = TearOff.NumNF_dmnf
				End If
				Return _NumNF_dmnf_W
			End Get
		End Property

		Public ReadOnly Property SituacaoNF_dmnf() As AggregateParameter 
			Get
				If _SituacaoNF_dmnf_W Is Nothing Then
					_SituacaoNF_dmnf_W = TearOff.SituacaoNF_dmnf
				End If
				Return _SituacaoNF_dmnf_W
			End Get
		End Property

		Public ReadOnly Property DataCad_dmnf() As AggregateParameter 
			Get
				If _DataCad_dmnf_W Is Nothing Then
					_DataCad_dmnf_W = TearOff.DataCad_dmnf
				End If
				Return _DataCad_dmnf_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_dmnf() As AggregateParameter 
			Get
				If _UsrCad_dmnf_W Is Nothing Then
					_UsrCad_dmnf_W = TearOff.UsrCad_dmnf
				End If
				Return _UsrCad_dmnf_W
			End Get
		End Property

	Private _Num_dmnf_W As AggregateParameter = Nothing
	Private _NumDm_dmnf_W As AggregateParameter = Nothing
	Private _TipoNF_dmnf_W As AggregateParameter = Nothing
	Private _EmpresaNF_dmnf_W As AggregateParameter = Nothing
	Private _NumNF_dmnf_W As AggregateParameter = Nothing
	Private _SituacaoNF_dmnf_W As AggregateParameter = Nothing
	Private _DataCad_dmnf_W As AggregateParameter = Nothing
	Private _UsrCad_dmnf_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregates and calls Query.FlushAggregateParameters. Later reads then
		''' register new aggregates instead of returning the objects used by an earlier query.
		''' </summary>
		Public Sub AggregateClauseReset()

		Me._Num_dmnf_W = Nothing
		Me._NumDm_dmnf_W = Nothing
		Me._TipoNF_dmnf_W = Nothing
		Me._EmpresaNF_dmnf_W = Nothing
		Me._NumNF_dmnf_W = Nothing
		Me._SituacaoNF_dmnf_W = Nothing
		Me._DataCad_dmnf_W = Nothing
		Me._UsrCad_dmnf_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' One AggregateClause per entity, created on first read.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property
		
	Private _aggregateClause As AggregateClause = Nothing
#End Region	

	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText


		Dim SQLCampos As StringBuilder = New StringBuilder 
		Dim SQLValores As StringBuilder = New StringBuilder 

		CreateParameters(cmd)

		' Parameters.Num_dmnf creates a new parameter on each read; only its Name is used here, to
		' recognise the key.
		For Each parameter2 As UAUADODB.Parameter In cmd.Parameters	
			If parameter2.Name <> Parameters.Num_dmnf.Name Then
				SQLCampos.Append("[")
				SQLCampos.Append(parameter2.Name.Replace("@", ""))
				SQLCampos.Append("],")

				SQLValores.Append("?,")

			End If
		Next
		
		Dim p As New UAUADODB.ParameterClass()
		' The key parameter is made an output so the generated identity can come back through it.
		' It is the eighth parameter because CreateParameters appends it last. ADO binds ? markers
		' by position, so the trailing ? in SELECT ? = SCOPE_IDENTITY() lands on it. Moving it
		' earlier in CreateParameters would shift every value onto the wrong column.
		cmd.Parameters.Item(Parameters.Num_dmnf.Name).Direction = ParameterDirectionEnum.adParamOutput


		' ToString(0, Length - 1) drops the trailing comma of each list. The text runs the INSERT
		' and then assigns SCOPE_IDENTITY(), the identity created in this scope by that insert, to
		' the last marker.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", {Me.QuerySource, SQLCampos.ToString(0, SQLCampos.Length - 1), SQLValores.ToString(0, SQLValores.Length - 1), "?"})

		Return cmd
		
	End Function

	''' <summary>
	''' Uses the same eight parameters, key last, and passes the collection to the base GetSQLUpdate
	''' for the UPDATE text, so any change to CreateParameters also changes what that method
	''' receives.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

			CreateParameters(cmd)
			cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	Protected Overrides Function GetDeleteCommand() As Command
		Dim SQLWhere As StringBuilder = New StringBuilder	

		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

					                               
		cmd.Parameters.Append(Parameters.Num_dmnf)


		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "]" + " WHERE " + Me.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Order matters: the seven data columns come first and Num_dmnf last, and GetInsertCommand's
	''' positional ? markers and output key depend on that. A new column needs a Parameters entry
	''' and must be appended before Num_dmnf.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		
		cmd.Parameters.Append(Parameters.NumDm_dmnf)
		cmd.Parameters.Append(Parameters.TipoNF_dmnf)
		cmd.Parameters.Append(Parameters.EmpresaNF_dmnf)
		cmd.Parameters.Append(Parameters.NumNF_dmnf)
		cmd.Parameters.Append(Parameters.SituacaoNF_dmnf)
		cmd.Parameters.Append(Parameters.DataCad_dmnf)
		cmd.Parameters.Append(Parameters.UsrCad_dmnf)
		cmd.Parameters.Append(Parameters.Num_dmnf)

	End Sub

	''' <summary>
	''' Moves the cursor to a zero-based row by rewinding and then stepping forward, so the cost
	''' grows with Index. With no rows loaded, RowCount is 0 and any Index of zero or more takes the
	''' first branch. There the loop runs from 0 to -2, so it makes no moves after Rewind.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' An Index at or past RowCount moves RowCount - 1 times from the first row, which leaves
		' the cursor on the last row. Zero or a negative Index lands on the first row.
		' Otherwise, for example, Index 3 makes three moves and ends on the fourth row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub
	
	#Region "JOIN Code"

		''' <summary>
		''' Wraps one JoinParameter and builds conditions on it. The conditions live in the
		''' JoinParameter's JoinConditions dictionary, keyed by column name, so asking twice for the
		''' same column returns the existing condition rather than adding another.
		''' </summary>
		<ComVisible(False)> _
		Public class JoinClause


		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
			''' <summary>
			''' The tear-off works on the wrapped JoinParameter directly, not on this wrapper.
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
		''' Adds a column of the joined table to the result set, through the wrapped JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the dictionary and the cached conditions together. Clearing only the dictionary
		''' would leave the cached properties returning conditions that are no longer part of the
		''' join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_dmnf_J = Nothing
			Me._NumDm_dmnf_J = Nothing
			Me._TipoNF_dmnf_J = Nothing
			Me._EmpresaNF_dmnf_J = Nothing
			Me._NumNF_dmnf_J = Nothing
			Me._SituacaoNF_dmnf_J = Nothing
			Me._DataCad_dmnf_J = Nothing
			Me._UsrCad_dmnf_J = Nothing
		End Sub

		''' <summary>
		''' Builds the key from the parameter name without its @. With no FromJoinClause the key is
		''' the bare column, for example "NumNF_dmnf", the same key the tear-off properties use, so
		''' both routes share one entry. With a FromJoinClause whose alias is N, the key becomes
		''' "[N].[NumNF_dmnf]". If the key already exists, the stored condition is returned and the
		''' Operand given now is ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim ColumnName As String
			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				Return Me._joinparameter.JoinConditions(ColumnName)
			Else
				' New conditions made here pass Nothing as the last JoinCondition argument, where
				' the tear-off properties pass the table name DeclaracoesMunicipaisNotasFiscais.
				Dim jc As JoinCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)

				Return jc
			End If
		End Function

			''' <summary>
			''' Cached on first read through TearOff; ClearJoinConditions resets the cache.
			''' </summary>
			Public ReadOnly Property Num_dmnf() As JoinCondition 
				Get
					If _Num_dmnf_J Is Nothing Then
						_Num_dmnf_J = TearOff.Num_dmnf
					End If
					Return _Num_dmnf_J
				End Get
			End Property

			Public ReadOnly Property NumDm_dmnf() As JoinCondition 
				Get
					If _NumDm_dmnf_J Is Nothing Then
						_NumDm_dmnf_J = TearOff.NumDm_dmnf
					End If
					Return _NumDm_dmnf_J
				End Get
			End Property

			Public ReadOnly Property TipoNF_dmnf() As JoinCondition 
				Get
					If _TipoNF_dmnf_J Is Nothing Then
						_TipoNF_dmnf_J = TearOff.TipoNF_dmnf
					End If
					Return _TipoNF_dmnf_J
				End Get
			End Property

			Public ReadOnly Property EmpresaNF_dmnf() As JoinCondition 
				Get
					If _EmpresaNF_dmnf_J Is Nothing Then
						_EmpresaNF_dmnf_J = TearOff.EmpresaNF_dmnf
					End If
					Return _EmpresaNF_dmnf_J
				End Get
			End Property

			Public ReadOnly Property NumNF_dmnf() As JoinCondition 
				Get
					If _NumNF_dmnf_J Is Nothing Then
						_NumNF_dmnf_J = TearOff.NumNF_dmnf
					End If
					Return _NumNF_dmnf_J
				End Get
			End Property

			Public ReadOnly Property SituacaoNF_dmnf() As JoinCondition 
				Get
					If _SituacaoNF_dmnf_J Is Nothing Then
						_SituacaoNF_dmnf_J = TearOff.SituacaoNF_dmnf
					End If
					Return _SituacaoNF_dmnf_J
				End Get
			End Property

			Public ReadOnly Property DataCad_dmnf() As JoinCondition 
				Get
					If _DataCad_dmnf_J Is Nothing Then
						_DataCad_dmnf_J = TearOff.DataCad_dmnf
					End If
					Return _DataCad_dmnf_J
				End Get
			End Property

			Public ReadOnly Property UsrCad_dmnf() As JoinCondition 
				Get
					If _UsrCad_dmnf_J Is Nothing Then
						_UsrCad_dmnf_J = TearOff.UsrCad_dmnf
					End If
					Return _UsrCad_dmnf_J
				End Get
			End Property

			Private _Num_dmnf_J As JoinCondition = Nothing
			Private _NumDm_dmnf_J As JoinCondition = Nothing
			Private _TipoNF_dmnf_J As JoinCondition = Nothing
			Private _EmpresaNF_dmnf_J As JoinCondition = Nothing
			Private _NumNF_dmnf_J As JoinCondition = Nothing
			Private _SituacaoNF_dmnf_J As JoinCondition = Nothing
			Private _DataCad_dmnf_J As JoinCondition = Nothing
			Private _UsrCad_dmnf_J As JoinCondition = Nothing

		Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter

		#Region "JoinParameter.JoinClause TearOff's"
		''' <summary>
		''' Each property returns the JoinConditions entry for its column. If there is none, it
		''' creates an equality condition tied to the column's Parameters entry and to the
		''' DeclaracoesMunicipaisNotasFiscais table, and adds it to the JoinParameter.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffJoinParameter


			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
				Public ReadOnly Property Num_dmnf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.Num_dmnf) Then
							Return _clause.JoinConditions(ColumnNames.Num_dmnf)
						Else
							Dim jc As JoinCondition = New JoinCondition(ColumnNames.Num_dmnf, Parameters.Num_dmnf, "", WhereParameter.Operand.Equal, False, Nothing, "DeclaracoesMunicipaisNotasFiscais")
							_clause.AddJoinCondition(jc)
							Return jc
						End If
					End Get
				End Property

				Public ReadOnly Property NumDm_dmnf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.NumDm_dmnf) Then
							Return _clause.JoinConditions(ColumnNames.NumDm_dmnf)
						Else
							Dim jc As JoinCondition = New JoinCondition(ColumnNames.NumDm_dmnf, Parameters.NumDm_dmnf, "", WhereParameter.Operand.Equal, False, Nothing, "DeclaracoesMunicipaisNotasFiscais")
							_clause.AddJoinCondition(jc)
							Return jc
						End If
					End Get
				End Property

				Public ReadOnly Property TipoNF_dmnf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.TipoNF_dmnf) Then
							Return _clause.JoinConditions(ColumnNames.TipoNF_dmnf)
						Else
							Dim jc As JoinCondition = New JoinCondition(ColumnNames.TipoNF_dmnf, Parameters.TipoNF_dmnf, "", WhereParameter.Operand.Equal, False, Nothing, "DeclaracoesMunicipaisNotasFiscais")
							_clause.AddJoinCondition(jc)
							Return jc
						End If
					End Get
				End Property

				Public ReadOnly Property EmpresaNF_dmnf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaNF_dmnf) Then
							Return _clause.JoinConditions(ColumnNames.EmpresaNF_dmnf)
						Else
							Dim jc As JoinCondition = New JoinCondition(ColumnNames.EmpresaNF_dmnf, Parameters.EmpresaNF_dmnf, "", WhereParameter.Operand.Equal, False, Nothing, "DeclaracoesMunicipaisNotasFiscais")
							_clause.AddJoinCondition(jc)
							Return jc
						End If
					End Get
				End Property

				Public ReadOnly Property NumNF_dmnf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.NumNF_dmnf) Then
							Return _clause.JoinConditions(ColumnNames.NumNF_dmnf)
						Else
							Dim jc As JoinCondition = New JoinCondition(ColumnNames.NumNF_dmnf, Parameters.NumNF_dmnf, "", WhereParameter.Operand.Equal, False, Nothing, "DeclaracoesMunicipaisNotasFiscais")
							_clause.AddJoinCondition(jc)
							Return jc
						End If
					End Get
				End Property

				Public ReadOnly Property SituacaoNF_dmnf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.SituacaoNF_dmnf) Then
							Return _clause.JoinConditions(ColumnNames.SituacaoNF_dmnf)
						Else
							Dim jc As JoinCondition = New JoinCondition(ColumnNames.SituacaoNF_dmnf, Parameters.SituacaoNF_dmnf, "", WhereParameter.Operand.Equal, False, Nothing, "DeclaracoesMunicipaisNotasFiscais")
							_clause.AddJoinCondition(jc)
							Return jc
						End If
					End Get
				End Property

				Public ReadOnly Property DataCad_dmnf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_dmnf) Then
							Return _clause.JoinConditions(ColumnNames.DataCad_dmnf)
						Else
							Dim jc As JoinCondition = New JoinCondition(ColumnNames.DataCad_dmnf, Parameters.DataCad_dmnf, "", WhereParameter.Operand.Equal, False, Nothing, "DeclaracoesMunicipaisNotasFiscais")
							_clause.AddJoinCondition(jc)
							Return jc
						End If
					End Get
				End Property

				Public ReadOnly Property UsrCad_dmnf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_dmnf) Then
							Return _clause.JoinConditions(ColumnNames.UsrCad_dmnf)
						Else
							Dim jc As JoinCondition = New JoinCondition(ColumnNames.UsrCad_dmnf, Parameters.UsrCad_dmnf, "", WhereParameter.Operand.Equal, False, Nothing, "DeclaracoesMunicipaisNotasFiscais")
							_clause.AddJoinCondition(jc)
							Return jc
						End If
					End Get
				End Property


			Private _clause as JoinParameter
		End Class
		#End Region	
		End Class	

	''' <summary>
	''' The JoinsProxy is created once per entity and handed to Query.SetJoins when it is created,
	''' so the query is given the same list that later joins are added to.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	
	Private _joins As JoinsProxy = Nothing
		
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter
	
		''' <summary>
		''' Returns a new JoinClause around the stored JoinParameter on each call, or Nothing for an
		''' unknown alias. Because the wrapper is new each time, its cached condition properties
		''' start empty. They still reach the same JoinConditions dictionary, so existing conditions
		''' are found again by key.
		''' </summary>
		Default public ReadOnly Property Item(byval JoinedAlias As String) As JoinClause
			Get

				If Me.Contains(JoinedAlias) then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If

			End Get
		End Property

	End Class
	
#End Region			    

#Region "Métodos Privados"

    ''' <summary>
    ''' Runs the checks required before AddNew, Insert and Alter. The Catch rethrows with a bare
    ''' Throw, which keeps the original exception and its stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objDeclaracoesMunicipaisNotasFiscaisInfo As DeclaracoesMunicipaisNotasFiscaisInfo)
        Try
            ValidaDadosNotNull(objDeclaracoesMunicipaisNotasFiscaisInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_dmnf As Integer)
    End Sub

#End Region

#Region "Validação Null"

    ''' <summary>
    ''' Collects the names of invalid columns into a comma-terminated list, for example
    ''' "DataCad_dmnf,", and throws ExceptionValoresInvalidos with it. The date literal has no date
    ''' part, so VB gives it the date of year 1, which is the default of an unassigned Date. An info
    ''' whose DataCad_dmnf was never set therefore fails here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objDeclaracoesMunicipaisNotasFiscaisInfo As DeclaracoesMunicipaisNotasFiscaisInfo)
        Dim msgErro As String = ""

        Try

            If objDeclaracoesMunicipaisNotasFiscaisInfo.DataCad_dmnf = #12:00:00 AM# Then
                msgErro += "DataCad_dmnf,"
            End If

            If msgErro <> "" Then
                Throw New ExceptionValoresInvalidos("", msgErro)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "I - AddNew"

    ''' <summary>
    ''' Writes an info into the loaded rows rather than into the database. When rows are loaded,
    ''' FindByPrimaryKey looks for the info's key and a new row is added only if none is found, so
    ''' an existing row with that key is overwritten in place. With no rows loaded, a new row is
    ''' added directly.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objDeclaracoesMunicipaisNotasFiscaisInfo As DeclaracoesMunicipaisNotasFiscaisInfo)
        Try
            ValidaDados(objDeclaracoesMunicipaisNotasFiscaisInfo)

            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objDeclaracoesMunicipaisNotasFiscaisInfo)

                ' EOF after FindByPrimaryKey means the info's key is not among the loaded rows.
                If Me.DefaultView.EOF() Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_dmnf is not copied because it is the identity column.
            Me.NumDm_dmnf = objDeclaracoesMunicipaisNotasFiscaisInfo.NumDm_dmnf
            Me.TipoNF_dmnf = objDeclaracoesMunicipaisNotasFiscaisInfo.TipoNF_dmnf
            Me.EmpresaNF_dmnf = objDeclaracoesMunicipaisNotasFiscaisInfo.EmpresaNF_dmnf
            Me.NumNF_dmnf = objDeclaracoesMunicipaisNotasFiscaisInfo.NumNF_dmnf
            Me.SituacaoNF_dmnf = objDeclaracoesMunicipaisNotasFiscaisInfo.SituacaoNF_dmnf
            Me.DataCad_dmnf = objDeclaracoesMunicipaisNotasFiscaisInfo.DataCad_dmnf
            ' The UsrCad_dmnf property takes a String and cannot mark a null, so a null in the
            ' info is carried over with SetColumnNull instead.
            If objDeclaracoesMunicipaisNotasFiscaisInfo.IsColumnNull(objDeclaracoesMunicipaisNotasFiscaisInfo.ColumnNames.UsrCad_dmnf) Then
                Me.SetColumnNull(objDeclaracoesMunicipaisNotasFiscaisInfo.ColumnNames.UsrCad_dmnf)
            Else
                Me.UsrCad_dmnf = objDeclaracoesMunicipaisNotasFiscaisInfo.UsrCad_dmnf
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then lets the base class insert the info. The value returned is the info's
    ''' Num_dmnf as it stands after MyBase.Insert.
    ''' </summary>
    Public Function Insert(ByVal objDeclaracoesMunicipaisNotasFiscaisInfo As DeclaracoesMunicipaisNotasFiscaisInfo) As Integer
        Try
            ValidaDados(objDeclaracoesMunicipaisNotasFiscaisInfo)
            MyBase.Insert(objDeclaracoesMunicipaisNotasFiscaisInfo)
            Return objDeclaracoesMunicipaisNotasFiscaisInfo.Num_dmnf
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "II - Alter"

    ''' <summary>
    ''' Runs the same validation as Insert before the base class applies the changes.
    ''' </summary>
    Public Sub Alter(ByVal objDeclaracoesMunicipaisNotasFiscaisInfo As DeclaracoesMunicipaisNotasFiscaisInfo)
        Try
            ValidaDados(objDeclaracoesMunicipaisNotasFiscaisInfo)
            MyBase.Alter(objDeclaracoesMunicipaisNotasFiscaisInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "III - Delete"

    ''' <summary>
    ''' Shadows hides the base Delete members. This overload wraps the key in an otherwise empty
    ''' info and goes through the info overload.
    ''' </summary>
    Public Shadows Sub Delete(ByVal Num_dmnf As Integer)
        Try
            ValidaDELETE(Num_dmnf)

            Dim EntityInfo As New DeclaracoesMunicipaisNotasFiscaisInfo
            EntityInfo.Num_dmnf = Num_dmnf

            Delete(EntityInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Shadows Sub Delete(ByVal objDeclaracoesMunicipaisNotasFiscaisInfo As DeclaracoesMunicipaisNotasFiscaisInfo)
        Dim objDeclaracoesMunicipaisNotasFiscais As New DeclaracoesMunicipaisNotasFiscais
        Try
            ValidaDELETE(objDeclaracoesMunicipaisNotasFiscaisInfo.Num_dmnf)

            ' The base delete runs first; the code below only mirrors the removal in the rows
            ' already loaded.
            MyBase.Delete(objDeclaracoesMunicipaisNotasFiscaisInfo)
            If Me.RowCount <> 0 Then
                ' The current position and filter are saved before FindByPrimaryKey moves the
                ' cursor, and restored afterwards so the caller's view is kept. AcceptChanges
                ' follows the view delete so the removal is committed locally rather than left
                ' pending.
                Me.ArmazenarPosicaoEFiltro()
                Dim EntityInfo As New DeclaracoesMunicipaisNotasFiscaisInfo
                EntityInfo.Num_dmnf = objDeclaracoesMunicipaisNotasFiscaisInfo.Num_dmnf
                Me.FindByPrimaryKey(EntityInfo)

                If Me.DefaultView.EOF = False Then
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "V - GetInfoData"

    ''' <summary>
    ''' Copies the current row into a new info, including Num_dmnf, which AddNew does not copy back.
    ''' </summary>
    Public Function GetInfoData() As DeclaracoesMunicipaisNotasFiscaisInfo
        Dim EntityInfo As New DeclaracoesMunicipaisNotasFiscaisInfo
        ' Fields are copied unless the view is at BOF or EOF, where there is no current row.
        ' Then an info with default values is returned.
        If (Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False) Then
            EntityInfo.Num_dmnf = Me.Num_dmnf
            EntityInfo.NumDm_dmnf = Me.NumDm_dmnf
            EntityInfo.TipoNF_dmnf = Me.TipoNF_dmnf
            EntityInfo.EmpresaNF_dmnf = Me.EmpresaNF_dmnf
            EntityInfo.NumNF_dmnf = Me.NumNF_dmnf
            EntityInfo.SituacaoNF_dmnf = Me.SituacaoNF_dmnf
            EntityInfo.DataCad_dmnf = Me.DataCad_dmnf
            ' UsrCad_dmnf is assigned only when the column is not null, so a null column leaves
            ' the info's own UsrCad_dmnf untouched.
            If Not Me.IsColumnNull(ColumnNames.UsrCad_dmnf) Then
                EntityInfo.UsrCad_dmnf = Me.UsrCad_dmnf
            End If
        End If

        Return EntityInfo
    End Function

#End Region

	''' <summary>
	''' Plain holder of one Field per column. It loads nothing itself; the typed properties pass its
	''' slots to GetField.
	''' </summary>
	Private Class MyFields
		Private _Num_dmnf As UAUADODB.Field
		Private _NumDm_dmnf As UAUADODB.Field
		Private _TipoNF_dmnf As UAUADODB.Field
		Private _EmpresaNF_dmnf As UAUADODB.Field
		Private _NumNF_dmnf As UAUADODB.Field
		Private _SituacaoNF_dmnf As UAUADODB.Field
		Private _DataCad_dmnf As UAUADODB.Field
		Private _UsrCad_dmnf As UAUADODB.Field

			Public Property Num_dmnf() As UAUADODB.Field
				Get
					Return _Num_dmnf
				End Get
				Set(ByVal value As UAUADODB.Field)
					_Num_dmnf = value
				End Set
			End Property

			Public Property NumDm_dmnf() As UAUADODB.Field
				Get
					Return _NumDm_dmnf
				End Get
				Set(ByVal value As UAUADODB.Field)
					_NumDm_dmnf = value
				End Set
			End Property

			Public Property TipoNF_dmnf() As UAUADODB.Field
				Get
					Return _TipoNF_dmnf
				End Get
				Set(ByVal value As UAUADODB.Field)
					_TipoNF_dmnf = value
				End Set
			End Property

			Public Property EmpresaNF_dmnf() As UAUADODB.Field
				Get
					Return _EmpresaNF_dmnf
				End Get
				Set(ByVal value As UAUADODB.Field)
					_EmpresaNF_dmnf = value
				End Set
			End Property

			Public Property NumNF_dmnf() As UAUADODB.Field
				Get
					Return _NumNF_dmnf
				End Get
				Set(ByVal value As UAUADODB.Field)
					_NumNF_dmnf = value
				End Set
			End Property

			Public Property SituacaoNF_dmnf() As UAUADODB.Field
				Get
					Return _SituacaoNF_dmnf
				End Get
				Set(ByVal value As UAUADODB.Field)
					_SituacaoNF_dmnf = value
				End Set
			End Property

			Public Property DataCad_dmnf() As UAUADODB.Field
				Get
					Return _DataCad_dmnf
				End Get
				Set(ByVal value As UAUADODB.Field)
					_DataCad_dmnf = value
				End Set
			End Property

			Public Property UsrCad_dmnf() As UAUADODB.Field
				Get
					Return _UsrCad_dmnf
				End Get
				Set(ByVal value As UAUADODB.Field)
					_UsrCad_dmnf = value
				End Set
			End Property


	End Class
	
	
	''' <summary>
	''' Each Shared property builds a new Parameter on every read, so no two commands share a
	''' parameter object. The names carry the @ that GetInsertCommand and AddJoinCondition strip to
	''' get column names, so each name must equal its column with @ in front.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters
	
			Public Shared ReadOnly Property Num_dmnf() As UAUADODB.Parameter
				Get			
					Return UAUADODBUtil.CriaADODBAParameter("@Num_dmnf", System.Data.SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property NumDm_dmnf() As UAUADODB.Parameter
				Get			
					Return UAUADODBUtil.CriaADODBAParameter("@NumDm_dmnf", System.Data.SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property TipoNF_dmnf() As UAUADODB.Parameter
				Get			
					Return UAUADODBUtil.CriaADODBAParameter("@TipoNF_dmnf", System.Data.SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property EmpresaNF_dmnf() As UAUADODB.Parameter
				Get			
					Return UAUADODBUtil.CriaADODBAParameter("@EmpresaNF_dmnf", System.Data.SqlDbType.SmallInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property NumNF_dmnf() As UAUADODB.Parameter
				Get			
					Return UAUADODBUtil.CriaADODBAParameter("@NumNF_dmnf", System.Data.SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property SituacaoNF_dmnf() As UAUADODB.Parameter
				Get			
					Return UAUADODBUtil.CriaADODBAParameter("@SituacaoNF_dmnf", System.Data.SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property DataCad_dmnf() As UAUADODB.Parameter
				Get			
					Return UAUADODBUtil.CriaADODBAParameter("@DataCad_dmnf", System.Data.SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property UsrCad_dmnf() As UAUADODB.Parameter
				Get			
					' UsrCad_dmnf is the only parameter given a size, VarChar of 8; the others
					' pass 0.
					Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_dmnf", System.Data.SqlDbType.VarChar, 8)
				End Get
			End Property

	End Class
End Class
