' Maps the PermAcessoEstrutCons table onto a SqlClientEntity. It holds column-name constants,
' ADODB parameter factories and typed accessors over the current row. It also has builders for
' where, aggregate and join criteria, which register themselves on the entity's Query as a side
' effect of being read. Rows are loaded by LoadAll or LoadByPrimaryKey, which both pass SQL text
' and a ListDictionary of parameters to the inherited LoadFromSql. Writes go through AddNew,
' Insert, Alter and Delete, which validate and then call base methods, while the base obtains its
' INSERT, UPDATE and DELETE commands from the overrides here. The six columns in
' GetPrimaryKeyFields identify a row, and the lazily created Where, Aggregate, Joins and fields
' objects are state kept per entity instance across calls.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so it is only used through a derived class; every member below works on
''' the base recordset's current row and on the base Query object.
''' </summary>
Public MustInherit Class _PermAcessoEstrutCons
    Inherits SqlClientEntity
	Public Sub New()
		' QuerySource holds the table name that every statement built in this class concatenates
		' in, and that where parameters receive as their table qualifier.
		Me.QuerySource = "PermAcessoEstrutCons"
	End Sub

	'=================================================================
	' Public Overrides Sub AddNew()
	'=================================================================
	'
	'=================================================================
	Public Overrides Sub AddNew()
		' Only forwards to the base; the overload taking a PermAcessoEstrutConsInfo adds
		' validation, a key lookup and field assignment on top of this.
		MyBase.AddNew()
	End Sub

	'=================================================================
	'  	Public Function LoadAll() As Boolean
	'=================================================================
	'  Loads all of the records in the database, and sets the currentRow to the first row
	'=================================================================
	Public Function LoadAll() As Boolean
		' The SELECT has no placeholders, so no parameter dictionary is passed.
		Dim parameters As ListDictionary = Nothing

		' The table name is appended here without the square brackets used by the other statements
		' in this class; the Boolean comes straight from LoadFromSql.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	'=================================================================
	'  	Public Overridable Function LoadByPrimaryKey()  As Boolean
	'=================================================================
	'  Loads a single row of via the primary key
	'=================================================================
	Public Overridable Function LoadByPrimaryKey(ByVal IntExtEstrut_paetc As Byte, ByVal IntExtPasta_paetc As Byte, ByVal NumEtc_paetc As Int32, ByVal NumPasta_paetc As Int32, ByVal TipoPasta_paetc As Byte, ByVal Usuario_paetc As String) As Boolean

		' Keys of this dictionary are Parameter objects and values are the arguments; LoadFromSql
		' receives both the text and this dictionary.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		' The six key parameters go in the same order as the first six that CreateParameters
		' appends, which is not the argument order or the GetPrimaryKeyFields order.
		parameters.Add(_PermAcessoEstrutCons.Parameters.Usuario_paetc, Usuario_paetc)
		parameters.Add(_PermAcessoEstrutCons.Parameters.NumPasta_paetc, NumPasta_paetc)
		parameters.Add(_PermAcessoEstrutCons.Parameters.TipoPasta_paetc, TipoPasta_paetc)
		parameters.Add(_PermAcessoEstrutCons.Parameters.NumEtc_paetc, NumEtc_paetc)
		parameters.Add(_PermAcessoEstrutCons.Parameters.IntExtEstrut_paetc, IntExtEstrut_paetc)
		parameters.Add(_PermAcessoEstrutCons.Parameters.IntExtPasta_paetc, IntExtPasta_paetc)
		' Starts the command text with the declaration text built from the dictionary, so the
		' declarations and the SELECT travel as one text command.
		Dim sqlDefinicao As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' wherePrimaryKey is still empty at this point, so the text ends with "WHERE "; the key
		' predicate is appended only in the LoadFromSql call below.
		sqlDefinicao += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		' GetWherePrimaryKey is inherited; its text is what restricts the SELECT to one row.
		wherePrimaryKey = GetWherePrimaryKey()

		' Final text is declarations, then SELECT * FROM [PermAcessoEstrutCons] WHERE, then the
		' key predicate.
		Return MyBase.LoadFromSql(sqlDefinicao + wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' A Static local in an instance function is kept per instance, so each entity creates its
	''' column-names object on the first call and returns that same object afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As PermAcessoEstrutConsColumnNames
		Static objColumnNames As PermAcessoEstrutConsColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New PermAcessoEstrutConsColumnNames()
		End If
		Return objColumnNames
	End Function

	''' <summary>
	''' Mirrors ColumnNames as read-only instance properties so COM clients can read the names,
	''' since ColumnNames itself is marked ComVisible(False).
	''' </summary>
	<Microsoft.VisualBasic.ComClass()>
	Public Class PermAcessoEstrutConsColumnNames
		''' <summary>
		''' An empty public parameterless constructor lets COM create the class.
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' Each property returns the literal column name, identical to the matching ColumnNames
		''' constant, so renaming a column means changing both places.
		''' </summary>
		Public ReadOnly Property Usuario_paetc As String
			Get
				Return "Usuario_paetc"
			End Get
		End Property
		Public ReadOnly Property NumPasta_paetc As String
			Get
				Return "NumPasta_paetc"
			End Get
		End Property
		Public ReadOnly Property TipoPasta_paetc As String
			Get
				Return "TipoPasta_paetc"
			End Get
		End Property
		Public ReadOnly Property NumEtc_paetc As String
			Get
				Return "NumEtc_paetc"
			End Get
		End Property
		Public ReadOnly Property IntExtEstrut_paetc As String
			Get
				Return "IntExtEstrut_paetc"
			End Get
		End Property
		Public ReadOnly Property IntExtPasta_paetc As String
			Get
				Return "IntExtPasta_paetc"
			End Get
		End Property
		''' <summary>
		''' UsrCad_paetc and DataCad_paetc are the two non-key columns; they take part in insert and
		''' update but not in key lookups or delete.
		''' </summary>
		Public ReadOnly Property UsrCad_paetc As String
			Get
				Return "UsrCad_paetc"
			End Get
		End Property
		Public ReadOnly Property DataCad_paetc As String
			Get
				Return "DataCad_paetc"
			End Get
		End Property
	End Class

    ''' <summary>
    ''' These constants are the keys used by GetField, IsColumnNull and SetColumnNull and by the
    ''' join-condition dictionaries, so their text must match the database column names exactly.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
		''' <summary>
		''' Eight columns in total; the first six form the primary key returned by
		''' GetPrimaryKeyFields.
		''' </summary>
		Public Const Usuario_paetc As String = "Usuario_paetc"
		Public Const NumPasta_paetc As String = "NumPasta_paetc"
		Public Const TipoPasta_paetc As String = "TipoPasta_paetc"
		Public Const NumEtc_paetc As String = "NumEtc_paetc"
		Public Const IntExtEstrut_paetc As String = "IntExtEstrut_paetc"
		Public Const IntExtPasta_paetc As String = "IntExtPasta_paetc"
		Public Const UsrCad_paetc As String = "UsrCad_paetc"
		Public Const DataCad_paetc As String = "DataCad_paetc"
	End Class

    ''' <summary>
    ''' Each Shared property calls the factory on every read instead of caching, so each command or
    ''' dictionary that uses one gets the object returned by that call.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters
		Public Shared ReadOnly Property Usuario_paetc As Parameter
			Get
				' The '@' prefix is part of the name; GetInsertCommand and AddJoinCondition strip
				' it to recover the column name, so names here must stay "@" plus the column name.
				' The string columns are sized 8.
				Return UAUADODBUtil.CriaADODBAParameter("@Usuario_paetc", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property NumPasta_paetc As Parameter
			Get
				' Fixed-size types such as Int, TinyInt and DateTime are passed with size 0.
				Return UAUADODBUtil.CriaADODBAParameter("@NumPasta_paetc", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TipoPasta_paetc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoPasta_paetc", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumEtc_paetc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumEtc_paetc", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property IntExtEstrut_paetc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IntExtEstrut_paetc", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property IntExtPasta_paetc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IntExtPasta_paetc", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UsrCad_paetc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_paetc", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DataCad_paetc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_paetc", SqlDbType.DateTime, 0)
			End Get
		End Property
	End Class

    ''' <summary>
    ''' Slot holder for the eight UAUADODB.Field references; each typed property passes its slot
    ''' together with the column name to GetField.
    ''' </summary>
    Private Class MyFields
		Public Property Usuario_paetc As UAUADODB.Field
		Public Property NumPasta_paetc As UAUADODB.Field
		Public Property TipoPasta_paetc As UAUADODB.Field
		Public Property NumEtc_paetc As UAUADODB.Field
		Public Property IntExtEstrut_paetc As UAUADODB.Field
		Public Property IntExtPasta_paetc As UAUADODB.Field
		Public Property UsrCad_paetc As UAUADODB.Field
		Public Property DataCad_paetc As UAUADODB.Field
	End Class

    ''' <summary>
    ''' Builds equality conditions per column for the entity's Query; each property registers one
    ''' condition on first read and returns the cached object afterwards, so reading
    ''' Where.Usuario_paetc twice adds only one condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per WhereClause; unlike the cached properties below, every read of a
		''' TearOff property adds a fresh condition, which is how a second condition on the same
		''' column can be added.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
				End Get
		End Property

		''' <summary>
		''' First read calls TearOff.Usuario_paetc, which registers the parameter on Query; later
		''' reads return the same cached object without registering again.
		''' </summary>
		Public ReadOnly Property Usuario_paetc() As WhereParameter
			Get
				If _Usuario_paetc_W Is Nothing Then
					_Usuario_paetc_W = TearOff.Usuario_paetc
				End If
				Return _Usuario_paetc_W
				End Get
		End Property
		Public ReadOnly Property NumPasta_paetc() As WhereParameter
			Get
				If _NumPasta_paetc_W Is Nothing Then
					_NumPasta_paetc_W = TearOff.NumPasta_paetc
				End If
				Return _NumPasta_paetc_W
				End Get
		End Property
		Public ReadOnly Property TipoPasta_paetc() As WhereParameter
			Get
				If _TipoPasta_paetc_W Is Nothing Then
					_TipoPasta_paetc_W = TearOff.TipoPasta_paetc
				End If
				Return _TipoPasta_paetc_W
				End Get
		End Property
		Public ReadOnly Property NumEtc_paetc() As WhereParameter
			Get
				If _NumEtc_paetc_W Is Nothing Then
					_NumEtc_paetc_W = TearOff.NumEtc_paetc
				End If
				Return _NumEtc_paetc_W
				End Get
		End Property
		Public ReadOnly Property IntExtEstrut_paetc() As WhereParameter
			Get
				If _IntExtEstrut_paetc_W Is Nothing Then
					_IntExtEstrut_paetc_W = TearOff.IntExtEstrut_paetc
				End If
				Return _IntExtEstrut_paetc_W
				End Get
		End Property
		Public ReadOnly Property IntExtPasta_paetc() As WhereParameter
			Get
				If _IntExtPasta_paetc_W Is Nothing Then
					_IntExtPasta_paetc_W = TearOff.IntExtPasta_paetc
				End If
				Return _IntExtPasta_paetc_W
				End Get
		End Property
		Public ReadOnly Property UsrCad_paetc() As WhereParameter
			Get
				If _UsrCad_paetc_W Is Nothing Then
					_UsrCad_paetc_W = TearOff.UsrCad_paetc
				End If
				Return _UsrCad_paetc_W
				End Get
		End Property
		Public ReadOnly Property DataCad_paetc() As WhereParameter
			Get
				If _DataCad_paetc_W Is Nothing Then
					_DataCad_paetc_W = TearOff.DataCad_paetc
				End If
				Return _DataCad_paetc_W
				End Get
		End Property
		''' <summary>
		''' Per-column caches; WhereClauseReset sets them back to Nothing.
		''' </summary>
		Private _Usuario_paetc_W As WhereParameter = Nothing
		Private _NumPasta_paetc_W As WhereParameter = Nothing
		Private _TipoPasta_paetc_W As WhereParameter = Nothing
		Private _NumEtc_paetc_W As WhereParameter = Nothing
		Private _IntExtEstrut_paetc_W As WhereParameter = Nothing
		Private _IntExtPasta_paetc_W As WhereParameter = Nothing
		Private _UsrCad_paetc_W As WhereParameter = Nothing
		Private _DataCad_paetc_W As WhereParameter = Nothing

			''' <summary>
			''' Clears the caches before flushing the Query's where list; if only the flush ran, the
			''' next read would return a cached parameter that Query no longer holds and the
			''' condition would silently drop out.
			''' </summary>
			Public Sub WhereClauseReset()

			_Usuario_paetc_W = Nothing
			_NumPasta_paetc_W = Nothing
			_TipoPasta_paetc_W = Nothing
			_NumEtc_paetc_W = Nothing
			_IntExtEstrut_paetc_W = Nothing
			_IntExtPasta_paetc_W = Nothing
			_UsrCad_paetc_W = Nothing
			_DataCad_paetc_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub

		''' <summary>
		''' Also read by TearOffWhereParameter through _clause._entity, which a nested class may
		''' access although it is Private.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

    ''' <summary>
    ''' Each property builds a new WhereParameter with the Equal operand and registers it on the
    ''' entity's Query under QuerySource at the moment it is read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Usuario_paetc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Usuario_paetc, Parameters.Usuario_paetc, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading the property
					' changes the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPasta_paetc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPasta_paetc, Parameters.NumPasta_paetc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPasta_paetc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPasta_paetc, Parameters.TipoPasta_paetc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEtc_paetc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEtc_paetc, Parameters.NumEtc_paetc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExtEstrut_paetc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtEstrut_paetc, Parameters.IntExtEstrut_paetc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExtPasta_paetc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtPasta_paetc, Parameters.IntExtPasta_paetc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_paetc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_paetc, Parameters.UsrCad_paetc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_paetc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_paetc, Parameters.DataCad_paetc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The owning WhereClause, used only to reach its entity.
			''' </summary>
			Private _clause As WhereClause
		End Class
	End Class

    ''' <summary>
    ''' Same pattern as WhereClause for aggregate parameters: properties cache one parameter per
    ''' column, while TearOff reads add a new one each time.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per AggregateClause and kept for its lifetime.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' First read registers an aggregate parameter through TearOff; later reads return the
		''' cache until AggregateClauseReset runs.
		''' </summary>
		Public ReadOnly Property Usuario_paetc() As AggregateParameter
			Get
				If _Usuario_paetc_W Is Nothing Then
					_Usuario_paetc_W = TearOff.Usuario_paetc
				End If
				Return _Usuario_paetc_W
			End Get
		End Property

		Public ReadOnly Property NumPasta_paetc() As AggregateParameter
			Get
				If _NumPasta_paetc_W Is Nothing Then
					_NumPasta_paetc_W = TearOff.NumPasta_paetc
				End If
				Return _NumPasta_paetc_W
			End Get
		End Property

		Public ReadOnly Property TipoPasta_paetc() As AggregateParameter
			Get
				If _TipoPasta_paetc_W Is Nothing Then
					_TipoPasta_paetc_W = TearOff.TipoPasta_paetc
				End If
				Return _TipoPasta_paetc_W
			End Get
		End Property

		Public ReadOnly Property NumEtc_paetc() As AggregateParameter
			Get
				If _NumEtc_paetc_W Is Nothing Then
					_NumEtc_paetc_W = TearOff.NumEtc_paetc
				End If
				Return _NumEtc_paetc_W
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_paetc() As AggregateParameter
			Get
				If _IntExtEstrut_paetc_W Is Nothing Then
					_IntExtEstrut_paetc_W = TearOff.IntExtEstrut_paetc
				End If
				Return _IntExtEstrut_paetc_W
			End Get
		End Property

		Public ReadOnly Property IntExtPasta_paetc() As AggregateParameter
			Get
				If _IntExtPasta_paetc_W Is Nothing Then
					_IntExtPasta_paetc_W = TearOff.IntExtPasta_paetc
				End If
				Return _IntExtPasta_paetc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_paetc() As AggregateParameter
			Get
				If _UsrCad_paetc_W Is Nothing Then
					_UsrCad_paetc_W = TearOff.UsrCad_paetc
				End If
				Return _UsrCad_paetc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_paetc() As AggregateParameter
			Get
				If _DataCad_paetc_W Is Nothing Then
					_DataCad_paetc_W = TearOff.DataCad_paetc
				End If
				Return _DataCad_paetc_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches cleared by AggregateClauseReset.
		''' </summary>
		Private _Usuario_paetc_W As AggregateParameter = Nothing
		Private _NumPasta_paetc_W As AggregateParameter = Nothing
		Private _TipoPasta_paetc_W As AggregateParameter = Nothing
		Private _NumEtc_paetc_W As AggregateParameter = Nothing
		Private _IntExtEstrut_paetc_W As AggregateParameter = Nothing
		Private _IntExtPasta_paetc_W As AggregateParameter = Nothing
		Private _UsrCad_paetc_W As AggregateParameter = Nothing
		Private _DataCad_paetc_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and then flushes the Query's aggregate list, keeping the two in step,
		''' as WhereClauseReset does for where parameters.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Usuario_paetc_W = Nothing
		_NumPasta_paetc_W = Nothing
		_TipoPasta_paetc_W = Nothing
		_NumEtc_paetc_W = Nothing
		_IntExtEstrut_paetc_W = Nothing
		_IntExtPasta_paetc_W = Nothing
		_UsrCad_paetc_W = Nothing
		_DataCad_paetc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' Read by TearOffAggregateParameter through _clause._entity.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

    ''' <summary>
    ''' Each property creates an AggregateParameter from the column name and its Parameter and adds
    ''' it to Query; no table qualifier is passed, unlike the where case.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

		Public ReadOnly Property Usuario_paetc() As AggregateParameter
			Get
				' Appended to the Query's aggregate list on every read of this property.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usuario_paetc, Parameters.Usuario_paetc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPasta_paetc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPasta_paetc, Parameters.NumPasta_paetc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoPasta_paetc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPasta_paetc, Parameters.TipoPasta_paetc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumEtc_paetc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEtc_paetc, Parameters.NumEtc_paetc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_paetc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtEstrut_paetc, Parameters.IntExtEstrut_paetc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IntExtPasta_paetc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtPasta_paetc, Parameters.IntExtPasta_paetc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_paetc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_paetc, Parameters.UsrCad_paetc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_paetc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_paetc, Parameters.DataCad_paetc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			''' <summary>
			''' The owning AggregateClause, used only to reach its entity.
			''' </summary>
			Private _clause As AggregateClause
		End Class
	End Class

    ''' <summary>
    ''' Wraps one JoinParameter; conditions live in that parameter's JoinConditions dictionary keyed
    ''' by column text, so asking again for an existing key returns the stored condition instead of
    ''' adding a duplicate.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off receives the JoinParameter itself, not this clause, so both share the same
		''' JoinConditions dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
				End Get
		End Property

		''' <summary>
		''' Adds a column from the joined table to the result set of the join.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary and the per-column caches together; clearing only the dictionary
		''' would leave cached properties returning conditions no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Usuario_paetc_J = Nothing
			Me._NumPasta_paetc_J = Nothing
			Me._TipoPasta_paetc_J = Nothing
			Me._NumEtc_paetc_J = Nothing
			Me._IntExtEstrut_paetc_J = Nothing
			Me._IntExtPasta_paetc_J = Nothing
			Me._UsrCad_paetc_J = Nothing
			Me._DataCad_paetc_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim jc As JoinCondition = Nothing
			Dim ColumnName As String
			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + "." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' An existing condition is returned as is, so the Operand passed on this call is not
			' applied to it.
			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				jc = _joinparameter.JoinConditions(ColumnName)
				Else
				' New conditions carry the column parameter and the chosen Operand and are added
				' to the JoinParameter.
				jc = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
				End If
			Return jc
			End Function

		''' <summary>
		''' Cached per JoinClause instance; the cache starts empty each time the JoinsProxy indexer
		''' builds a new JoinClause.
		''' </summary>
		Public ReadOnly Property Usuario_paetc() As JoinCondition
			Get
				If _Usuario_paetc_J Is Nothing Then
					_Usuario_paetc_J = TearOff.Usuario_paetc
				End If
				Return _Usuario_paetc_J
				End Get
		End Property
		Public ReadOnly Property NumPasta_paetc() As JoinCondition
			Get
				If _NumPasta_paetc_J Is Nothing Then
					_NumPasta_paetc_J = TearOff.NumPasta_paetc
				End If
				Return _NumPasta_paetc_J
				End Get
		End Property
		Public ReadOnly Property TipoPasta_paetc() As JoinCondition
			Get
				If _TipoPasta_paetc_J Is Nothing Then
					_TipoPasta_paetc_J = TearOff.TipoPasta_paetc
				End If
				Return _TipoPasta_paetc_J
				End Get
		End Property
		Public ReadOnly Property NumEtc_paetc() As JoinCondition
			Get
				If _NumEtc_paetc_J Is Nothing Then
					_NumEtc_paetc_J = TearOff.NumEtc_paetc
				End If
				Return _NumEtc_paetc_J
				End Get
		End Property
		Public ReadOnly Property IntExtEstrut_paetc() As JoinCondition
			Get
				If _IntExtEstrut_paetc_J Is Nothing Then
					_IntExtEstrut_paetc_J = TearOff.IntExtEstrut_paetc
				End If
				Return _IntExtEstrut_paetc_J
				End Get
		End Property
		Public ReadOnly Property IntExtPasta_paetc() As JoinCondition
			Get
				If _IntExtPasta_paetc_J Is Nothing Then
					_IntExtPasta_paetc_J = TearOff.IntExtPasta_paetc
				End If
				Return _IntExtPasta_paetc_J
				End Get
		End Property
		Public ReadOnly Property UsrCad_paetc() As JoinCondition
			Get
				If _UsrCad_paetc_J Is Nothing Then
					_UsrCad_paetc_J = TearOff.UsrCad_paetc
				End If
				Return _UsrCad_paetc_J
				End Get
		End Property
		Public ReadOnly Property DataCad_paetc() As JoinCondition
			Get
				If _DataCad_paetc_J Is Nothing Then
					_DataCad_paetc_J = TearOff.DataCad_paetc
				End If
				Return _DataCad_paetc_J
				End Get
		End Property

			''' <summary>
			''' Per-column condition caches, cleared by ClearJoinConditions.
			''' </summary>
			Private _Usuario_paetc_J As JoinCondition = Nothing
			Private _NumPasta_paetc_J As JoinCondition = Nothing
			Private _TipoPasta_paetc_J As JoinCondition = Nothing
			Private _NumEtc_paetc_J As JoinCondition = Nothing
			Private _IntExtEstrut_paetc_J As JoinCondition = Nothing
			Private _IntExtPasta_paetc_J As JoinCondition = Nothing
			Private _UsrCad_paetc_J As JoinCondition = Nothing
			Private _DataCad_paetc_J As JoinCondition = Nothing


		''' <summary>
		''' The underlying join state shared with the tear-off and the Query's join list.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

    ''' <summary>
    ''' Looks up conditions by plain column name, so it finds conditions added through
    ''' AddJoinCondition with FromJoinClause Nothing and adds a new Equal condition tagged with the
    ''' table name when none exists.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


		Public ReadOnly Property Usuario_paetc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.Usuario_paetc) Then
					where = _clause.JoinConditions(ColumnNames.Usuario_paetc)
				Else
					' The last argument passes this table's name literally rather than
					' QuerySource.
					where = New JoinCondition(ColumnNames.Usuario_paetc, Parameters.Usuario_paetc, "", WhereParameter.Operand.Equal, False, Nothing, "PermAcessoEstrutCons")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property NumPasta_paetc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumPasta_paetc) Then
					where = _clause.JoinConditions(ColumnNames.NumPasta_paetc)
				Else
					where = New JoinCondition(ColumnNames.NumPasta_paetc, Parameters.NumPasta_paetc, "", WhereParameter.Operand.Equal, False, Nothing, "PermAcessoEstrutCons")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property TipoPasta_paetc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.TipoPasta_paetc) Then
					where = _clause.JoinConditions(ColumnNames.TipoPasta_paetc)
				Else
					where = New JoinCondition(ColumnNames.TipoPasta_paetc, Parameters.TipoPasta_paetc, "", WhereParameter.Operand.Equal, False, Nothing, "PermAcessoEstrutCons")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property NumEtc_paetc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumEtc_paetc) Then
					where = _clause.JoinConditions(ColumnNames.NumEtc_paetc)
				Else
					where = New JoinCondition(ColumnNames.NumEtc_paetc, Parameters.NumEtc_paetc, "", WhereParameter.Operand.Equal, False, Nothing, "PermAcessoEstrutCons")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property IntExtEstrut_paetc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.IntExtEstrut_paetc) Then
					where = _clause.JoinConditions(ColumnNames.IntExtEstrut_paetc)
				Else
					where = New JoinCondition(ColumnNames.IntExtEstrut_paetc, Parameters.IntExtEstrut_paetc, "", WhereParameter.Operand.Equal, False, Nothing, "PermAcessoEstrutCons")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property IntExtPasta_paetc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.IntExtPasta_paetc) Then
					where = _clause.JoinConditions(ColumnNames.IntExtPasta_paetc)
				Else
					where = New JoinCondition(ColumnNames.IntExtPasta_paetc, Parameters.IntExtPasta_paetc, "", WhereParameter.Operand.Equal, False, Nothing, "PermAcessoEstrutCons")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property UsrCad_paetc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_paetc) Then
					where = _clause.JoinConditions(ColumnNames.UsrCad_paetc)
				Else
					where = New JoinCondition(ColumnNames.UsrCad_paetc, Parameters.UsrCad_paetc, "", WhereParameter.Operand.Equal, False, Nothing, "PermAcessoEstrutCons")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property DataCad_paetc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_paetc) Then
					where = _clause.JoinConditions(ColumnNames.DataCad_paetc)
				Else
					where = New JoinCondition(ColumnNames.DataCad_paetc, Parameters.DataCad_paetc, "", WhereParameter.Operand.Equal, False, Nothing, "PermAcessoEstrutCons")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


			''' <summary>
			''' The JoinParameter that receives the conditions.
			''' </summary>
			Private _clause As JoinParameter
		End Class
	End Class

    ''' <summary>
    ''' Typed view over the base join list; the indexer wraps a stored JoinParameter in this table's
    ''' JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Public Sub New()
		End Sub

		''' <summary>
		''' Returns a new JoinClause on every call, or Nothing when the alias is unknown, so callers
		''' must check for Nothing before reading conditions.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As _PermAcessoEstrutCons.JoinClause
			Get
				Dim result As _PermAcessoEstrutCons.JoinClause
					If MyBase.Contains(JoinedAlias) Then
						result = New _PermAcessoEstrutCons.JoinClause(MyBase.Item(JoinedAlias))
					Else
						result = Nothing
					End If

					Return result
			End Get
		End Property
	End Class

#Region "Where Clause"
    ''' <summary>
    ''' One WhereClause per entity, created on first access and kept until the entity goes away.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property
#End Region


#Region "Aggregate Clause"
	''' <summary>
	''' One AggregateClause per entity, created on first access.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return Me._aggregateClause
		End Get
	End Property
#End Region

    'INSERT INTO Tabela Saida (Campo1, Campo2,..Campo3) VALUES (Valor1, Valor2,...ValorN)
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' Builds a positional INSERT from the same parameter list the base fills with values, so
        ' column order and '?' order always match.
        Dim cmd As UAUADODB.Command
        Dim cmdClass As UAUADODB.CommandClass
        Dim sCampos As System.Text.StringBuilder
        Dim sValores As System.Text.StringBuilder

        ' The concrete CommandClass is kept to set CommandText, while the method returns it
        ' through the Command interface.
        cmdClass = New UAUADODB.CommandClass
        cmd = cmdClass

        sCampos = New StringBuilder
        sValores = New StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' All eight columns go into the INSERT, the two non-key ones included.
        CreateParameters(cmd)

		' For each parameter the '@' is stripped and the name bracketed; for "@Usuario_paetc" this
		' appends "[Usuario_paetc]," to the column list and "?," to the values list.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			sCampos.Append("[")
			sCampos.Append(param.Name.Replace("@", ""))
			sCampos.Append("],")

			sValores.Append("?,")


		Next
        ' ToString(0, Length - 1) drops the trailing comma, which needs at least one parameter;
        ' with the eight appended it yields INSERT INTO [PermAcessoEstrutCons]
        ' ([Usuario_paetc],...,[DataCad_paetc]) VALUES (?,?,?,?,?,?,?,?).
        cmdClass.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sCampos.ToString(0, sCampos.Length - 1), sValores.ToString(0, sValores.Length - 1))

        Return cmd
    End Function

    'UPADATE Tabela SET Campo1 = ?, Campo2 = ?,  Campo3 = ?   WHERE  PK1 = ? AND   PK2 = ?

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' The UPDATE text comes from the inherited GetSQLUpdate, given the full eight-parameter
        ' collection.
        Dim cmd As UAUADODB.Command
        Dim cmdClass As UAUADODB.CommandClass

        cmdClass = New CommandClass
        cmd = cmdClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Parameters must be appended before GetSQLUpdate reads the collection.
        CreateParameters(cmd)
        cmdClass.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    'DELETE FROM Tabela  WHERE  PK1 = ? AND   PK2 = ?

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sql As StringBuilder
        Dim cmd As UAUADODB.Command
        Dim cmdClass As UAUADODB.CommandClass

        sql = New StringBuilder
        cmdClass = New CommandClass
        cmd = cmdClass

        ' Only the six key parameters are appended, in the same order as the first six in
        ' CreateParameters.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmdClass.Parameters.Append(_PermAcessoEstrutCons.Parameters.Usuario_paetc)
        cmdClass.Parameters.Append(_PermAcessoEstrutCons.Parameters.NumPasta_paetc)
        cmdClass.Parameters.Append(_PermAcessoEstrutCons.Parameters.TipoPasta_paetc)
        cmdClass.Parameters.Append(_PermAcessoEstrutCons.Parameters.NumEtc_paetc)
        cmdClass.Parameters.Append(_PermAcessoEstrutCons.Parameters.IntExtEstrut_paetc)
        cmdClass.Parameters.Append(_PermAcessoEstrutCons.Parameters.IntExtPasta_paetc)

        ' The declaration text built from the command's parameters comes first, then the DELETE is
        ' appended to the same text.
        cmdClass.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' Deletes the row matching the inherited primary-key predicate.
        cmdClass.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The append order here fixes the positional order of the '?' markers in GetInsertCommand and
    ''' what GetUpdateCommand receives, so reordering changes which value lands in which column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(_PermAcessoEstrutCons.Parameters.Usuario_paetc)
        cmd.Parameters.Append(_PermAcessoEstrutCons.Parameters.NumPasta_paetc)
        cmd.Parameters.Append(_PermAcessoEstrutCons.Parameters.TipoPasta_paetc)
        cmd.Parameters.Append(_PermAcessoEstrutCons.Parameters.NumEtc_paetc)
        cmd.Parameters.Append(_PermAcessoEstrutCons.Parameters.IntExtEstrut_paetc)
        cmd.Parameters.Append(_PermAcessoEstrutCons.Parameters.IntExtPasta_paetc)
        cmd.Parameters.Append(_PermAcessoEstrutCons.Parameters.UsrCad_paetc)
        cmd.Parameters.Append(_PermAcessoEstrutCons.Parameters.DataCad_paetc)
    End Sub

    ''' <summary>
    ''' Lists the six key columns in alphabetical order, which differs from the parameter order used
    ''' elsewhere.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"IntExtEstrut_paetc", "IntExtPasta_paetc", "NumEtc_paetc", "NumPasta_paetc", "TipoPasta_paetc", "Usuario_paetc"}
    End Function


#Region "Aggregate Clause"
    ''' <summary>
    ''' Created lazily by the Aggregate property.
    ''' </summary>
    Private _aggregateClause As _PermAcessoEstrutCons.AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Field slots shared by all typed properties of this instance.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Created lazily by the Where property.
    ''' </summary>
    Private _whereClause As _PermAcessoEstrutCons.WhereClause = Nothing

    ''' <summary>
    ''' Moves the cursor to a zero-based row: Index 0 or below stays on the first row after Rewind;
    ''' Index 2 with five rows does Rewind and then two MoveNext calls, landing on the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        Dim i2 As Integer
        Dim fim As Integer
        ' An Index at or above RowCount steps RowCount - 1 times, which moves to the last row.
        ' With RowCount 0 and Index 0 this branch runs, fim is -2, and the loop body never
        ' executes.
        If Index >= Me.RowCount Then
            Me.Rewind()
            fim = Me.RowCount - 2
            For i2 = 0 To fim
                Me.MoveNext()
            Next
        Else
            If (Index <= 0) Then
                Me.Rewind()

            Else
                Me.Rewind()
                fim = Index - 1
                For i = 0 To fim
                    Me.MoveNext()
                Next


            End If

        End If

    End Sub





#Region "Joins"

    ''' <summary>
    ''' The proxy is created on first access and handed to Query once through SetJoins, so joins
    ''' added later are already visible to the query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)

            End If
            Return Me._joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

#End Region

#Region "Validação dos dados para INSERT/UPDATE/DELETE"

    ''' <summary>
    ''' The only check made is ValidaDadosNotNull; the Catch rethrows the same exception without
    ''' change.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPermAcessoEstrutConsInfo As PermAcessoEstrutConsInfo)

        Try
            ValidaDadosNotNull(objPermAcessoEstrutConsInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub



    Private Sub ValidaDELETE(ByVal IntExtEstrut_paetc As Byte, ByVal IntExtPasta_paetc As Byte, ByVal NumEtc_paetc As Integer, ByVal NumPasta_paetc As Integer, ByVal TipoPasta_paetc As Byte, ByVal Usuario_paetc As String)




    End Sub

    ''' <summary>
    ''' Collects the name of every failing field into one comma-ended list and throws once, so a
    ''' caller sees all problems together; with both string fields Nothing the list is
    ''' "Usuario_paetc,UsrCad_paetc,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPermAcessoEstrutConsInfo As PermAcessoEstrutConsInfo)
        Dim strErro As String = ""
        Try
            If objPermAcessoEstrutConsInfo.Usuario_paetc Is Nothing Then
                strErro &= "Usuario_paetc,"
            End If

            If objPermAcessoEstrutConsInfo.UsrCad_paetc Is Nothing Then
                strErro &= "UsrCad_paetc,"
            End If

            If objPermAcessoEstrutConsInfo.DataCad_paetc = "#12:00:00 AM#" Then
                strErro &= "DataCad_paetc,"
            End If

            ' Throws only when at least one field failed; otherwise the method returns normally.
            If strErro <> "" Then
                Throw New Talledex.UAU.Repositorio.ExceptionValoresInvalidos("", strErro)

            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Métodos de uso geral estático"


    ''' <summary>
    ''' Acts as an in-memory upsert: when a row with the same key is already loaded it becomes
    ''' current and is overwritten; otherwise a new row is added and filled.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPermAcessoEstrutConsInfo As PermAcessoEstrutConsInfo)
        Try
            ValidaDados(objPermAcessoEstrutConsInfo)

            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If Me.RowCount = 0 Then

                MyBase.AddNew()

            Else

                ' FindByPrimaryKey moves the cursor; being at EOF afterwards means no loaded row
                ' has this key.
                MyBase.FindByPrimaryKey(objPermAcessoEstrutConsInfo)
                If MyBase.DefaultView.EOF Then

                    MyBase.AddNew()

                End If

            End If

            ' All eight values are written to whichever row is now current, the new one or the
            ' matched one.
            Me.Usuario_paetc = objPermAcessoEstrutConsInfo.Usuario_paetc
            Me.NumPasta_paetc = objPermAcessoEstrutConsInfo.NumPasta_paetc
            Me.TipoPasta_paetc = objPermAcessoEstrutConsInfo.TipoPasta_paetc
            Me.NumEtc_paetc = objPermAcessoEstrutConsInfo.NumEtc_paetc
            Me.IntExtEstrut_paetc = objPermAcessoEstrutConsInfo.IntExtEstrut_paetc
            Me.IntExtPasta_paetc = objPermAcessoEstrutConsInfo.IntExtPasta_paetc
            Me.UsrCad_paetc = objPermAcessoEstrutConsInfo.UsrCad_paetc
            Me.DataCad_paetc = objPermAcessoEstrutConsInfo.DataCad_paetc

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so the base Insert is never reached with a missing required field.
    ''' </summary>
    Public Sub Insert(ByVal objPermAcessoEstrutConsInfo As PermAcessoEstrutConsInfo)
        Try
            ValidaDados(objPermAcessoEstrutConsInfo)
            MyBase.Insert(objPermAcessoEstrutConsInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert before the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objPermAcessoEstrutConsInfo As PermAcessoEstrutConsInfo)
        Try
            ValidaDados(objPermAcessoEstrutConsInfo)

            MyBase.Alter(objPermAcessoEstrutConsInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info object carrying only the six key values and routes it to the Delete overload
    ''' that takes an Info object; the two non-key fields stay at their defaults.
    ''' </summary>
    Public Sub Delete(ByVal IntExtEstrut_paetc As Byte, ByVal IntExtPasta_paetc As Byte, ByVal NumEtc_paetc As Integer, ByVal NumPasta_paetc As Integer, ByVal TipoPasta_paetc As Byte, ByVal Usuario_paetc As String)
        Try
            ValidaDELETE(IntExtEstrut_paetc, IntExtPasta_paetc, NumEtc_paetc, NumPasta_paetc, TipoPasta_paetc, Usuario_paetc)

            Dim objPermAcessoEstrutCons As New PermAcessoEstrutConsInfo()

            objPermAcessoEstrutCons.Usuario_paetc = Usuario_paetc
            objPermAcessoEstrutCons.NumPasta_paetc = NumPasta_paetc
            objPermAcessoEstrutCons.TipoPasta_paetc = TipoPasta_paetc
            objPermAcessoEstrutCons.NumEtc_paetc = NumEtc_paetc
            objPermAcessoEstrutCons.IntExtEstrut_paetc = IntExtEstrut_paetc
            objPermAcessoEstrutCons.IntExtPasta_paetc = IntExtPasta_paetc
            Delete(objPermAcessoEstrutCons)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base and then removes the same row from the loaded recordset, so
    ''' in-memory data reflects the deletion.
    ''' </summary>
    Public Sub Delete(ByVal objPermAcessoEstrutConsInfo As PermAcessoEstrutConsInfo)
        Dim objPermAcessoEstrutCons As Repositorio.PermAcessoEstrutCons = Nothing
        Dim objNewPermAcessoEstrutConsInfo As Repositorio.PermAcessoEstrutConsInfo = Nothing
        Try

            objPermAcessoEstrutCons = New Repositorio.PermAcessoEstrutCons()


            ValidaDELETE(objPermAcessoEstrutConsInfo.IntExtEstrut_paetc, objPermAcessoEstrutConsInfo.IntExtPasta_paetc, objPermAcessoEstrutConsInfo.NumEtc_paetc, objPermAcessoEstrutConsInfo.NumPasta_paetc, objPermAcessoEstrutConsInfo.TipoPasta_paetc, objPermAcessoEstrutConsInfo.Usuario_paetc)

            ' The base delete runs first; an exception there skips the recordset cleanup below.
            MyBase.Delete(objPermAcessoEstrutConsInfo)

            ' With no rows loaded there is nothing to remove from memory.
            If Me.RowCount = 0 Then
                Exit Sub
            End If

            ' Saves cursor position and filter because FindByPrimaryKey below moves the cursor;
            ' RestaurarPosicaoFiltro puts them back.
            MyBase.ArmazenarPosicaoEFiltro()

            ' A fresh Info object holding only the key values is used for the lookup.
            objNewPermAcessoEstrutConsInfo = New Repositorio.PermAcessoEstrutConsInfo()

            objNewPermAcessoEstrutConsInfo.Usuario_paetc = objPermAcessoEstrutConsInfo.Usuario_paetc
            objNewPermAcessoEstrutConsInfo.NumPasta_paetc = objPermAcessoEstrutConsInfo.NumPasta_paetc
            objNewPermAcessoEstrutConsInfo.TipoPasta_paetc = objPermAcessoEstrutConsInfo.TipoPasta_paetc
            objNewPermAcessoEstrutConsInfo.NumEtc_paetc = objPermAcessoEstrutConsInfo.NumEtc_paetc
            objNewPermAcessoEstrutConsInfo.IntExtEstrut_paetc = objPermAcessoEstrutConsInfo.IntExtEstrut_paetc
            objNewPermAcessoEstrutConsInfo.IntExtPasta_paetc = objPermAcessoEstrutConsInfo.IntExtPasta_paetc
            MyBase.FindByPrimaryKey(objNewPermAcessoEstrutConsInfo)
            If Not MyBase.DefaultView.EOF Then
                ' Removes only the matching current row, then accepts that change so it is not
                ' left pending.
                MyBase.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If
            ' Restores the position and filter saved before the lookup.
            MyBase.RestaurarPosicaoFiltro()


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the eight column values of the current row into a new PermAcessoEstrutConsInfo.
    ''' </summary>
    Public Function GetInfoData() As PermAcessoEstrutConsInfo

        Dim objPermAcessoEstrutConsInfo As New PermAcessoEstrutConsInfo()
        ' Values are read only when the cursor is at neither BOF nor EOF, that is, on a current
        ' row. Otherwise the returned object keeps its default values.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

            objPermAcessoEstrutConsInfo.Usuario_paetc = Me.Usuario_paetc
            objPermAcessoEstrutConsInfo.NumPasta_paetc = Me.NumPasta_paetc
            objPermAcessoEstrutConsInfo.TipoPasta_paetc = Me.TipoPasta_paetc
            objPermAcessoEstrutConsInfo.NumEtc_paetc = Me.NumEtc_paetc
            objPermAcessoEstrutConsInfo.IntExtEstrut_paetc = Me.IntExtEstrut_paetc
            objPermAcessoEstrutConsInfo.IntExtPasta_paetc = Me.IntExtPasta_paetc
            objPermAcessoEstrutConsInfo.UsrCad_paetc = Me.UsrCad_paetc
            objPermAcessoEstrutConsInfo.DataCad_paetc = Me.DataCad_paetc
        End If
        Return objPermAcessoEstrutConsInfo
    End Function
#End Region

#Region "Properties dos campos"
	''' <summary>
	''' Typed accessors read and write the current row through GetField, which receives the field
	''' slot and the column name; the conversion is done by the typed base Get and Set methods.
	''' </summary>
	Public Overridable Property Usuario_paetc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Usuario_paetc, ColumnNames.Usuario_paetc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Usuario_paetc, ColumnNames.Usuario_paetc), Value)
		End Set
	End Property

	Public Overridable Property NumPasta_paetc As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPasta_paetc, ColumnNames.NumPasta_paetc))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumPasta_paetc, ColumnNames.NumPasta_paetc), Value)
		End Set
	End Property

	Public Overridable Property TipoPasta_paetc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoPasta_paetc, ColumnNames.TipoPasta_paetc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoPasta_paetc, ColumnNames.TipoPasta_paetc), Value)
		End Set
	End Property

	Public Overridable Property NumEtc_paetc As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumEtc_paetc, ColumnNames.NumEtc_paetc))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumEtc_paetc, ColumnNames.NumEtc_paetc), Value)
		End Set
	End Property

	Public Overridable Property IntExtEstrut_paetc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.IntExtEstrut_paetc, ColumnNames.IntExtEstrut_paetc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.IntExtEstrut_paetc, ColumnNames.IntExtEstrut_paetc), Value)
		End Set
	End Property

	Public Overridable Property IntExtPasta_paetc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.IntExtPasta_paetc, ColumnNames.IntExtPasta_paetc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.IntExtPasta_paetc, ColumnNames.IntExtPasta_paetc), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_paetc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_paetc, ColumnNames.UsrCad_paetc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_paetc, ColumnNames.UsrCad_paetc), Value)
		End Set
	End Property

	Public Overridable Property DataCad_paetc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_paetc, ColumnNames.DataCad_paetc))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_paetc, ColumnNames.DataCad_paetc), Value)
		End Set
	End Property


	''' <summary>
	''' String views of each column: a database null reads as String.Empty, and assigning an empty
	''' string writes a null instead of storing an empty value.
	''' </summary>
	Public Overridable Property s_Usuario_paetc As String
		Get
			' The null check comes first so the typed getter is never asked to convert a null
			' column.
			If Me.IsColumnNull(ColumnNames.Usuario_paetc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Usuario_paetc, ColumnNames.Usuario_paetc))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' also sets the column to null.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Usuario_paetc)
			Else
				' The value goes through the typed property, so it is stored the same way as a
				' direct assignment would store it.
				Me.Usuario_paetc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Example: assigning "12" converts it through SetIntegerAsString and stores it via
	''' NumPasta_paetc; assigning "" sets the column to null.
	''' </summary>
	Public Overridable Property s_NumPasta_paetc As String
		Get
			If Me.IsColumnNull(ColumnNames.NumPasta_paetc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPasta_paetc, ColumnNames.NumPasta_paetc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumPasta_paetc)
			Else
				Me.NumPasta_paetc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The text is converted to a Byte through SetByteAsString and stored via TipoPasta_paetc; an
	''' empty string sets the column to null.
	''' </summary>
	Public Overridable Property s_TipoPasta_paetc As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoPasta_paetc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoPasta_paetc, ColumnNames.TipoPasta_paetc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.TipoPasta_paetc)
			Else
				Me.TipoPasta_paetc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumEtc_paetc As String
		Get
			If Me.IsColumnNull(ColumnNames.NumEtc_paetc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEtc_paetc, ColumnNames.NumEtc_paetc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumEtc_paetc)
			Else
				Me.NumEtc_paetc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_IntExtEstrut_paetc As String
		Get
			If Me.IsColumnNull(ColumnNames.IntExtEstrut_paetc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.IntExtEstrut_paetc, ColumnNames.IntExtEstrut_paetc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.IntExtEstrut_paetc)
			Else
				Me.IntExtEstrut_paetc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_IntExtPasta_paetc As String
		Get
			If Me.IsColumnNull(ColumnNames.IntExtPasta_paetc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.IntExtPasta_paetc, ColumnNames.IntExtPasta_paetc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.IntExtPasta_paetc)
			Else
				Me.IntExtPasta_paetc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_paetc As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_paetc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_paetc, ColumnNames.UsrCad_paetc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrCad_paetc)
			Else
				Me.UsrCad_paetc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date text is converted through SetDateTimeAsString and stored via DataCad_paetc; an empty
	''' string nulls the column, and the getter returns String.Empty for a null column.
	''' </summary>
	Public Overridable Property s_DataCad_paetc As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_paetc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_paetc, ColumnNames.DataCad_paetc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataCad_paetc)
			Else
				Me.DataCad_paetc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property


#End Region

End Class
