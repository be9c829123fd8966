' Data-access entity for the MascaraGeralEmpresa table, built on SqlClientEntity, whose rows are
' keyed by Ano_mge, Empresa_mge and NumMsc_mge. Typed and string properties read and write the
' current row of the loaded recordset. Where, Aggregate and Joins hand out builder objects that
' register parameters into the entity's shared Query. Insert, update and delete commands all take
' their parameters from the Parameters factory, so column order stays consistent. The Info-based
' methods validate first, then delegate to the base class and keep the in-memory rows in step with
' what was written.
#Region "Includes"
Imports Talledex.UAU.DAL
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB
#End Region

''' <summary>
''' _MascaraGeralEmpresa Layer Generator VB
''' </summary>
Public MustInherit Class _MascaraGeralEmpresa
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one UAUADODB.Field slot per column; every typed property passes its slot and the
	''' column name to GetField to reach the current row's value.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		' QuerySource is the table name spliced into every statement below (LoadAll,
		' LoadByPrimaryKey, insert and delete text) and passed to the Where builder when it
		' registers conditions.
		Me.QuerySource = "MascaraGeralEmpresa"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Runs an unfiltered SELECT over the whole table with no parameter list, replacing whatever
	''' rows were loaded before.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim paramList As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the single row matching the three key values; the Boolean comes straight from
	''' LoadFromSql.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Ano_mge As Short, Empresa_mge As Short, NumMsc_mge As Short) As Boolean

		Dim paramList As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""

		paramList.Add(_MascaraGeralEmpresa.Parameters.Empresa_mge, Empresa_mge)
		paramList.Add(_MascaraGeralEmpresa.Parameters.Ano_mge, Ano_mge)
		paramList.Add(_MascaraGeralEmpresa.Parameters.NumMsc_mge, NumMsc_mge)
		' CriaDeclaracaoParametros turns the three parameters into declaration text that is
		' prefixed to the query, so the WHERE text can refer to them by their @ names.
		Dim sqlDeclaration As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)

		sqlDeclaration += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere
		' strWhere is still empty when it is concatenated on the previous line, so the key
		' condition reaches the SQL only through this assignment and the concatenation in the
		' return; reordering these lines would drop or duplicate the condition.
		strWhere = Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlDeclaration + strWhere, paramList, CommandTypeEnum.adCmdText)
	End Function

	#Region "Parameters"
	''' <summary>
	''' Each property builds a fresh parameter object on every read, so appending the same property
	''' to two commands never shares one instance; the @ prefix on each name is stripped elsewhere
	''' to recover the column name.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters 
		Public Shared ReadOnly Property Empresa_mge As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_mge", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Ano_mge As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ano_mge", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumMsc_mge As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumMsc_mge", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_mge As UAUADODB.Parameter
			Get
				' UsrCad_mge is the only text column and is declared with a size of 8; the other
				' parameters pass 0 as the size.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_mge", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_mge As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_mge", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_mge As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_mge", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
	#End Region	

	#Region "ColumnNames"
	''' <summary>
	''' Compile-time column names used by the where, aggregate and join builders and by the null
	''' checks in the string properties.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
		
		Public Const Empresa_mge As String = "Empresa_mge"
		Public Const Ano_mge As String = "Ano_mge"
		Public Const NumMsc_mge As String = "NumMsc_mge"
		Public Const UsrCad_mge As String = "UsrCad_mge"
		Public Const DataCad_mge As String = "DataCad_mge"
		Public Const Anexos_mge As String = "Anexos_mge"

	End Class
	#End Region	

	
	#Region "MascaraGeralEmpresaColumnNames"
	''' <summary>
	''' Mirrors ColumnNames as instance properties on a ComClass type, so COM callers can read the
	''' same names that .NET code gets from the constants.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()>
	Public Class MascaraGeralEmpresaColumnNames	
	
		Public ReadOnly Property Empresa_mge() As String
			Get
				Return _MascaraGeralEmpresa.ColumnNames.Empresa_mge
			End Get
		End Property
	
		Public ReadOnly Property Ano_mge() As String
			Get
				Return _MascaraGeralEmpresa.ColumnNames.Ano_mge
			End Get
		End Property
	
		Public ReadOnly Property NumMsc_mge() As String
			Get
				Return _MascaraGeralEmpresa.ColumnNames.NumMsc_mge
			End Get
		End Property
	
		Public ReadOnly Property UsrCad_mge() As String
			Get
				Return _MascaraGeralEmpresa.ColumnNames.UsrCad_mge
			End Get
		End Property
	
		Public ReadOnly Property DataCad_mge() As String
			Get
				Return _MascaraGeralEmpresa.ColumnNames.DataCad_mge
			End Get
		End Property
	
		Public ReadOnly Property Anexos_mge() As String
			Get
				Return _MascaraGeralEmpresa.ColumnNames.Anexos_mge
			End Get
		End Property
	
	End Class
	Private acv As MascaraGeralEmpresaColumnNames
	''' <summary>
	''' Creates the COM name holder on first call and returns that same instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As MascaraGeralEmpresaColumnNames
		If acv Is Nothing Then 
			acv = New MascaraGeralEmpresaColumnNames
		End If
		Return acv
	End Function
	#End Region	

	#Region "MyFields"
	''' <summary>
	''' Plain container for the per-column Field slots; it has no logic and is owned by a single
	''' entity through the fields member.
	''' </summary>
	Private Class MyFields
		Private _Empresa_mge As UAUADODB.Field
		Private _Ano_mge As UAUADODB.Field
		Private _NumMsc_mge As UAUADODB.Field
		Private _UsrCad_mge As UAUADODB.Field
		Private _DataCad_mge As UAUADODB.Field
		Private _Anexos_mge As UAUADODB.Field

		Public Property Empresa_mge As UAUADODB.Field
			Get
				Return _Empresa_mge
			End Get
			Set
				_Empresa_mge = value
			End Set
		End Property

		Public Property Ano_mge As UAUADODB.Field
			Get
				Return _Ano_mge
			End Get
			Set
				_Ano_mge = value
			End Set
		End Property

		Public Property NumMsc_mge As UAUADODB.Field
			Get
				Return _NumMsc_mge
			End Get
			Set
				_NumMsc_mge = value
			End Set
		End Property

		Public Property UsrCad_mge As UAUADODB.Field
			Get
				Return _UsrCad_mge
			End Get
			Set
				_UsrCad_mge = value
			End Set
		End Property

		Public Property DataCad_mge As UAUADODB.Field
			Get
				Return _DataCad_mge
			End Get
			Set
				_DataCad_mge = value
			End Set
		End Property

		Public Property Anexos_mge As UAUADODB.Field
			Get
				Return _Anexos_mge
			End Get
			Set
				_Anexos_mge = value
			End Set
		End Property
	End Class
	#End Region
	
	#Region "Properties" 
		''' <summary>
		''' Typed accessors on the current row; they read and write through the base Get/Set helpers
		''' for the column's type (Short, String, DateTime, Byte), so a cursor must be on a row
		''' before they are used.
		''' </summary>
		Public Overridable Property Empresa_mge As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_mge, "Empresa_mge"))
			End Get
			Set
				MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_mge, "Empresa_mge"), value)
			End Set
		End Property

		Public Overridable Property Ano_mge As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.Ano_mge, "Ano_mge"))
			End Get
			Set
				MyBase.SetShort(MyBase.GetField(Me.fields.Ano_mge, "Ano_mge"), value)
			End Set
		End Property

		Public Overridable Property NumMsc_mge As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.NumMsc_mge, "NumMsc_mge"))
			End Get
			Set
				MyBase.SetShort(MyBase.GetField(Me.fields.NumMsc_mge, "NumMsc_mge"), value)
			End Set
		End Property

		Public Overridable Property UsrCad_mge As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_mge, "UsrCad_mge"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_mge, "UsrCad_mge"), value)
			End Set
		End Property

		Public Overridable Property DataCad_mge As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_mge, "DataCad_mge"))
			End Get
			Set
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_mge, "DataCad_mge"), value)
			End Set
		End Property

		Public Overridable Property Anexos_mge As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_mge, "Anexos_mge"))
			End Get
			Set
				MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_mge, "Anexos_mge"), value)
			End Set
		End Property

	#End Region	

	#Region "String Properties" 

		''' <summary>
		''' String views of the columns map NULL to String.Empty in both directions: a NULL column
		''' reads back as "", and assigning "" sets the column to NULL instead of converting it.
		''' </summary>
		Public Overridable Property s_Empresa_mge As String
			Get
				If Me.IsColumnNull(MascaraGeralEmpresa.ColumnNames.Empresa_mge) Then 
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_mge, "Empresa_mge"))
				End If
			End Get
			Set
				' Example: setting s_Ano_mge to "" calls SetColumnNull, and a later read of
				' s_Ano_mge returns "" because IsColumnNull is now true.
				If String.Empty = value Then
					Me.SetColumnNull(MascaraGeralEmpresa.ColumnNames.Empresa_mge)
				Else
					' Non-empty text is converted by the base SetShortAsString and then assigned
					' through the typed property, so it goes through the same path as a direct
					' numeric assignment.
					Me.Empresa_mge = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Ano_mge As String
			Get
				If Me.IsColumnNull(MascaraGeralEmpresa.ColumnNames.Ano_mge) Then 
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Ano_mge, "Ano_mge"))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(MascaraGeralEmpresa.ColumnNames.Ano_mge)
				Else
					Me.Ano_mge = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumMsc_mge As String
			Get
				If Me.IsColumnNull(MascaraGeralEmpresa.ColumnNames.NumMsc_mge) Then 
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumMsc_mge, "NumMsc_mge"))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(MascaraGeralEmpresa.ColumnNames.NumMsc_mge)
				Else
					Me.NumMsc_mge = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrCad_mge As String
			Get
				If Me.IsColumnNull(MascaraGeralEmpresa.ColumnNames.UsrCad_mge) Then 
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_mge, "UsrCad_mge"))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(MascaraGeralEmpresa.ColumnNames.UsrCad_mge)
				Else
					Me.UsrCad_mge = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataCad_mge As String
			Get
				If Me.IsColumnNull(MascaraGeralEmpresa.ColumnNames.DataCad_mge) Then 
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_mge, "DataCad_mge"))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(MascaraGeralEmpresa.ColumnNames.DataCad_mge)
				Else
					Me.DataCad_mge = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Anexos_mge As String
			Get
				If Me.IsColumnNull(MascaraGeralEmpresa.ColumnNames.Anexos_mge) Then 
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_mge, "Anexos_mge"))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(MascaraGeralEmpresa.ColumnNames.Anexos_mge)
				Else
					Me.Anexos_mge = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

	#End Region	

	#Region "Where Clause"
	''' <summary>
	''' Builds equality conditions for this entity's Query; each condition object is created once
	''' per column and reused until WhereClauseReset.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created lazily and kept, so all of its property reads go through one
		''' instance bound to this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If Me._tearOff Is Nothing Then
					Me._tearOff = new TearOffWhereParameter(Me)
				End If

				Return Me._tearOff
			End Get
		End Property

		#Region "TearOff's"
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub

		
			''' <summary>
			''' Every read of a tear-off property creates a new WhereParameter and adds it to the
			''' entity's Query, so reading it twice adds two conditions; the cached properties below
			''' avoid that.
			''' </summary>
			Public ReadOnly Property Empresa_mge() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Empresa_mge, Parameters.Empresa_mge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Ano_mge() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Ano_mge, Parameters.Ano_mge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumMsc_mge() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.NumMsc_mge, Parameters.NumMsc_mge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property UsrCad_mge() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.UsrCad_mge, Parameters.UsrCad_mge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataCad_mge() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.DataCad_mge, Parameters.DataCad_mge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Anexos_mge() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Anexos_mge, Parameters.Anexos_mge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property


			Private _clause as WhereClause		
		End Class
		#End Region	

		''' <summary>
		''' First access registers the condition through the tear-off; later accesses return the
		''' same object without adding another, so a caller can set its value repeatedly.
		''' </summary>
		Public ReadOnly Property Empresa_mge() As WhereParameter 
			Get
				If Me._Empresa_mge_W Is Nothing Then
					Me._Empresa_mge_W = TearOff.Empresa_mge
				End If
				Return Me._Empresa_mge_W
			End Get
		End Property

		Public ReadOnly Property Ano_mge() As WhereParameter 
			Get
				If Me._Ano_mge_W Is Nothing Then
					Me._Ano_mge_W = TearOff.Ano_mge
				End If
				Return Me._Ano_mge_W
			End Get
		End Property

		Public ReadOnly Property NumMsc_mge() As WhereParameter 
			Get
				If Me._NumMsc_mge_W Is Nothing Then
					Me._NumMsc_mge_W = TearOff.NumMsc_mge
				End If
				Return Me._NumMsc_mge_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_mge() As WhereParameter 
			Get
				If Me._UsrCad_mge_W Is Nothing Then
					Me._UsrCad_mge_W = TearOff.UsrCad_mge
				End If
				Return Me._UsrCad_mge_W
			End Get
		End Property

		Public ReadOnly Property DataCad_mge() As WhereParameter 
			Get
				If Me._DataCad_mge_W Is Nothing Then
					Me._DataCad_mge_W = TearOff.DataCad_mge
				End If
				Return Me._DataCad_mge_W
			End Get
		End Property

		Public ReadOnly Property Anexos_mge() As WhereParameter 
			Get
				If Me._Anexos_mge_W Is Nothing Then
					Me._Anexos_mge_W = TearOff.Anexos_mge
				End If
				Return Me._Anexos_mge_W
			End Get
		End Property

		Private _Empresa_mge_W As WhereParameter = Nothing
		Private _Ano_mge_W As WhereParameter = Nothing
		Private _NumMsc_mge_W As WhereParameter = Nothing
		Private _UsrCad_mge_W As WhereParameter = Nothing
		Private _DataCad_mge_W As WhereParameter = Nothing
		Private _Anexos_mge_W As WhereParameter = Nothing

		''' <summary>
		''' Clearing the caches and flushing the Query's where list must go together: without the
		''' flush the old conditions stay in the query, and without clearing the caches the
		''' properties would hand back parameters that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_mge_W = Nothing
		_Ano_mge_W = Nothing
		_NumMsc_mge_W = Nothing
		_UsrCad_mge_W = Nothing
		_DataCad_mge_W = Nothing
		_Anexos_mge_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, created on first use and bound to this entity's Query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If Me._whereClause Is Nothing Then
				Me._whereClause = New WhereClause(Me)
			End If

			Return Me._whereClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing
	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Same pattern as WhereClause, but each column parameter is registered with
	''' AddAggregateParameter and carries no operand.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If Me._tearOff Is Nothing Then
					Me._tearOff = new TearOffAggregateParameter(Me)
				End If

				Return Me._tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub
	
			''' <summary>
			''' Each read adds a new aggregate parameter to the Query; go through the cached
			''' AggregateClause properties to register a column once.
			''' </summary>
			Public ReadOnly Property Empresa_mge() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_mge, Parameters.Empresa_mge)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Ano_mge() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Ano_mge, Parameters.Ano_mge)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumMsc_mge() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumMsc_mge, Parameters.NumMsc_mge)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property UsrCad_mge() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_mge, Parameters.UsrCad_mge)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataCad_mge() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_mge, Parameters.DataCad_mge)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Anexos_mge() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_mge, Parameters.Anexos_mge)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the tear-off result so repeated reads of Empresa_mge refer to a single aggregate
		''' entry.
		''' </summary>
		Public ReadOnly Property Empresa_mge() As AggregateParameter 
			Get
				If Me._Empresa_mge_W Is Nothing Then
					Me._Empresa_mge_W = TearOff.Empresa_mge
				End If
				Return Me._Empresa_mge_W
			End Get
		End Property

		Public ReadOnly Property Ano_mge() As AggregateParameter 
			Get
				If Me._Ano_mge_W Is Nothing Then
					Me._Ano_mge_W = TearOff.Ano_mge
				End If
				Return Me._Ano_mge_W
			End Get
		End Property

		Public ReadOnly Property NumMsc_mge() As AggregateParameter 
			Get
				If Me._NumMsc_mge_W Is Nothing Then
					Me._NumMsc_mge_W = TearOff.NumMsc_mge
				End If
				Return Me._NumMsc_mge_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_mge() As AggregateParameter 
			Get
				If Me._UsrCad_mge_W Is Nothing Then
					Me._UsrCad_mge_W = TearOff.UsrCad_mge
				End If
				Return Me._UsrCad_mge_W
			End Get
		End Property

		Public ReadOnly Property DataCad_mge() As AggregateParameter 
			Get
				If Me._DataCad_mge_W Is Nothing Then
					Me._DataCad_mge_W = TearOff.DataCad_mge
				End If
				Return Me._DataCad_mge_W
			End Get
		End Property

		Public ReadOnly Property Anexos_mge() As AggregateParameter 
			Get
				If Me._Anexos_mge_W Is Nothing Then
					Me._Anexos_mge_W = TearOff.Anexos_mge
				End If
				Return Me._Anexos_mge_W
			End Get
		End Property

		Private _Empresa_mge_W As AggregateParameter = Nothing
		Private _Ano_mge_W As AggregateParameter = Nothing
		Private _NumMsc_mge_W As AggregateParameter = Nothing
		Private _UsrCad_mge_W As AggregateParameter = Nothing
		Private _DataCad_mge_W As AggregateParameter = Nothing
		Private _Anexos_mge_W As AggregateParameter = Nothing

		''' <summary>
		''' Drops the cached aggregate parameters and flushes them from the Query, so the next
		''' access registers fresh ones.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_mge_W = Nothing
		_Ano_mge_W = Nothing
		_NumMsc_mge_W = Nothing
		_UsrCad_mge_W = Nothing
		_DataCad_mge_W = Nothing
		_Anexos_mge_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created lazily, one per entity, and shared by all callers.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If Me._aggregateClause Is Nothing Then
				Me._aggregateClause = New AggregateClause(Me)
			End If

			Return Me._aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
	#End Region	

	''' <summary>
	''' Column list and placeholder list are built from the same parameter collection, so the Nth
	''' column always lines up with the Nth ? and the Nth parameter value.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim val As StringBuilder = New StringBuilder()	
		Dim par As StringBuilder = New StringBuilder()	

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		For Each objEach As UAUADODB.Parameter In cmd.Parameters
			val.Append("[")
			val.Append(objEach.Name.Replace("@", ""))
			val.Append("],")
			par.Append("?,")
		Next
		' ToString(0, Length - 1) trims the trailing comma; with the six parameters the text
		' becomes INSERT INTO [MascaraGeralEmpresa]
		' ([Empresa_mge],[Ano_mge],[NumMsc_mge],[UsrCad_mge],[DataCad_mge],[Anexos_mge]) VALUES
		' (?,?,?,?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",Me.QuerySource,val.ToString(0, (val.Length - 1)), par.ToString(0, (par.Length - 1)))

		Return cmd
	End Function

	''' <summary>
	''' Appends all six parameters and lets the base GetSQLUpdate derive the UPDATE text from that
	''' collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Only the three key parameters are appended, so the delete identifies the row by key alone.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim columns As StringBuilder = New StringBuilder()	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Empresa_mge)
		cmd.Parameters.Append(Parameters.Ano_mge)
		cmd.Parameters.Append(Parameters.NumMsc_mge)
		' The declaration text generated from the command's parameters is written first, and the
		' DELETE is appended after it, so the WHERE clause can use the declared key values.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Single source of parameter order for the insert and update commands: Empresa_mge, Ano_mge,
	''' NumMsc_mge, then the three data columns.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Empresa_mge)
		cmd.Parameters.Append(Parameters.Ano_mge)
		cmd.Parameters.Append(Parameters.NumMsc_mge)
		cmd.Parameters.Append(Parameters.UsrCad_mge)
		cmd.Parameters.Append(Parameters.DataCad_mge)
		cmd.Parameters.Append(Parameters.Anexos_mge)
	End Sub	

	''' <summary>
	''' Supplies the three key column names to SqlClientEntity as a 0-based array of length 3.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim colNames(2) As String

		colNames(0) = "Ano_mge"
		colNames(1) = "Empresa_mge"
		colNames(2) = "NumMsc_mge"
		Return colNames
	End Function	

	''' <summary>
	''' Positions the cursor by moving forward from the first row. With 5 rows, Index 2 rewinds
	''' and moves twice, landing on the third row. Index 0 or below stays on the first row.
	''' Index 5 or more moves four times, to the last row.
	''' </summary>
	Public Sub Item(Index As Integer)
		Dim i as Integer	
		' Any index at or past the end clamps to the last row by rewinding and taking RowCount - 1
		' steps; with no rows, RowCount - 2 is -2, so the loop does not run and the cursor stays
		' rewound.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i = 0 To MyBase.RowCount - 2 
				MyBase.MoveNext()
			Next
		Else
			If Index <= 0 Then
				MyBase.Rewind()
			Else
				MyBase.Rewind()
				For i = 0 To Index - 1 
					MyBase.MoveNext()
				Next
			End If
		End If
	End Sub

	#Region "Join Code"
	''' <summary>
	''' Wraps a single JoinParameter and builds join conditions on it, either from this table's
	''' columns through the tear-off or from another join's alias through AddJoinCondition.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause
		
		Public Sub New(JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If Me._tearOff Is Nothing Then
					Me._tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return Me._tearOff
			End Get
		End Property

		#Region "Result Columns Code"
		Public Overloads Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Overloads Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		#End Region

		#Region "JoinConditions Code"
		''' <summary>
		''' Empties the JoinParameter's condition dictionary and the local caches together, so the
		''' cached properties don't return conditions that were cleared.
		''' </summary>
		Protected Overloads Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_mge_J = Nothing
			Me._Ano_mge_J = Nothing
			Me._NumMsc_mge_J = Nothing
			Me._UsrCad_mge_J = Nothing
			Me._DataCad_mge_J = Nothing
			Me._Anexos_mge_J = Nothing
		End Sub

		#End Region

		#Region "TearOff's JoinCondition"

		''' <summary>
		''' Looks up or creates a condition keyed by column text; when the key already exists, the
		''' existing condition is returned unchanged and the Operand argument is ignored.
		''' </summary>
		Public Overloads Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim retJoin As JoinCondition
			Dim columnFromName As String

			If FromJoinClause Is Nothing Then
				columnFromName = ColumnParameter.Name.Replace("@", "")
			Else
				' The key is qualified with the other join's alias. Example: Parameters.Ano_mge
				' with alias M gives [M].[Ano_mge], while without a FromJoinClause the key is just
				' Ano_mge.
				columnFromName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(columnFromName) Then
				retJoin = Me._joinparameter.JoinConditions(columnFromName)
			Else
				retJoin = New JoinCondition(columnFromName, ColumnParameter, "", Operand, False, Nothing, Nothing) 
				Me._joinparameter.AddJoinCondition(retJoin)
			End If
	
			Return retJoin
		End function

		''' <summary>
		''' Column accessors that find or create the join condition for each column on the wrapped
		''' JoinParameter, tagged with the table name MascaraGeralEmpresa.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(clause As JoinParameter)
				Me._clause = clause
			End Sub


						Public ReadOnly Property Empresa_mge() As JoinCondition
							Get
								Dim retJoin As JoinCondition
								' The bare column name is the dictionary key, so repeated reads,
								' even through different JoinClause wrappers over the same
								' JoinParameter, reuse one condition instead of adding a
								' duplicate.
								If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_mge) Then
									retJoin = Me._clause.JoinConditions(ColumnNames.Empresa_mge)
								Else
									retJoin = New JoinCondition(ColumnNames.Empresa_mge, Parameters.Empresa_mge, "", WhereParameter.Operand.Equal, False, nothing, "MascaraGeralEmpresa")
									Me._clause.AddJoinCondition(retJoin)
								End If

								Return retJoin
							End Get
						End Property

						Public ReadOnly Property Ano_mge() As JoinCondition
							Get
								Dim retJoin As JoinCondition
								If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ano_mge) Then
									retJoin = Me._clause.JoinConditions(ColumnNames.Ano_mge)
								Else
									retJoin = New JoinCondition(ColumnNames.Ano_mge, Parameters.Ano_mge, "", WhereParameter.Operand.Equal, False, nothing, "MascaraGeralEmpresa")
									Me._clause.AddJoinCondition(retJoin)
								End If

								Return retJoin
							End Get
						End Property

						Public ReadOnly Property NumMsc_mge() As JoinCondition
							Get
								Dim retJoin As JoinCondition
								If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMsc_mge) Then
									retJoin = Me._clause.JoinConditions(ColumnNames.NumMsc_mge)
								Else
									retJoin = New JoinCondition(ColumnNames.NumMsc_mge, Parameters.NumMsc_mge, "", WhereParameter.Operand.Equal, False, nothing, "MascaraGeralEmpresa")
									Me._clause.AddJoinCondition(retJoin)
								End If

								Return retJoin
							End Get
						End Property

						Public ReadOnly Property UsrCad_mge() As JoinCondition
							Get
								Dim retJoin As JoinCondition
								If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_mge) Then
									retJoin = Me._clause.JoinConditions(ColumnNames.UsrCad_mge)
								Else
									retJoin = New JoinCondition(ColumnNames.UsrCad_mge, Parameters.UsrCad_mge, "", WhereParameter.Operand.Equal, False, nothing, "MascaraGeralEmpresa")
									Me._clause.AddJoinCondition(retJoin)
								End If

								Return retJoin
							End Get
						End Property

						Public ReadOnly Property DataCad_mge() As JoinCondition
							Get
								Dim retJoin As JoinCondition
								If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_mge) Then
									retJoin = Me._clause.JoinConditions(ColumnNames.DataCad_mge)
								Else
									retJoin = New JoinCondition(ColumnNames.DataCad_mge, Parameters.DataCad_mge, "", WhereParameter.Operand.Equal, False, nothing, "MascaraGeralEmpresa")
									Me._clause.AddJoinCondition(retJoin)
								End If

								Return retJoin
							End Get
						End Property

						Public ReadOnly Property Anexos_mge() As JoinCondition
							Get
								Dim retJoin As JoinCondition
								If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_mge) Then
									retJoin = Me._clause.JoinConditions(ColumnNames.Anexos_mge)
								Else
									retJoin = New JoinCondition(ColumnNames.Anexos_mge, Parameters.Anexos_mge, "", WhereParameter.Operand.Equal, False, nothing, "MascaraGeralEmpresa")
									Me._clause.AddJoinCondition(retJoin)
								End If

								Return retJoin
							End Get
						End Property
	
			Private _clause as JoinParameter
		End Class
		#End Region	

					''' <summary>
					''' Caches the condition per wrapper; since the tear-off already deduplicates by
					''' key, the cache only saves the dictionary lookup.
					''' </summary>
					Public ReadOnly Property Empresa_mge() As JoinCondition
						Get
							If Me._Empresa_mge_J Is Nothing Then
								Me._Empresa_mge_J = TearOff.Empresa_mge
							End If
							Return Me._Empresa_mge_J
						End Get
					End Property

					Public ReadOnly Property Ano_mge() As JoinCondition
						Get
							If Me._Ano_mge_J Is Nothing Then
								Me._Ano_mge_J = TearOff.Ano_mge
							End If
							Return Me._Ano_mge_J
						End Get
					End Property

					Public ReadOnly Property NumMsc_mge() As JoinCondition
						Get
							If Me._NumMsc_mge_J Is Nothing Then
								Me._NumMsc_mge_J = TearOff.NumMsc_mge
							End If
							Return Me._NumMsc_mge_J
						End Get
					End Property

					Public ReadOnly Property UsrCad_mge() As JoinCondition
						Get
							If Me._UsrCad_mge_J Is Nothing Then
								Me._UsrCad_mge_J = TearOff.UsrCad_mge
							End If
							Return Me._UsrCad_mge_J
						End Get
					End Property

					Public ReadOnly Property DataCad_mge() As JoinCondition
						Get
							If Me._DataCad_mge_J Is Nothing Then
								Me._DataCad_mge_J = TearOff.DataCad_mge
							End If
							Return Me._DataCad_mge_J
						End Get
					End Property

					Public ReadOnly Property Anexos_mge() As JoinCondition
						Get
							If Me._Anexos_mge_J Is Nothing Then
								Me._Anexos_mge_J = TearOff.Anexos_mge
							End If
							Return Me._Anexos_mge_J
						End Get
					End Property

		Private _Empresa_mge_J As JoinCondition = Nothing
		Private _Ano_mge_J As JoinCondition = Nothing
		Private _NumMsc_mge_J As JoinCondition = Nothing
		Private _UsrCad_mge_J As JoinCondition = Nothing
		Private _DataCad_mge_J As JoinCondition = Nothing
		Private _Anexos_mge_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

	End Class

	''' <summary>
	''' Join list attached to the entity's Query; the indexer wraps the stored JoinParameter for the
	''' given alias in a JoinClause.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy

		Inherits DynamicQuery.ListJoinsParameter

		Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					' A new JoinClause is built on every lookup, so its cached conditions are not
					' shared between lookups, but the underlying JoinParameter is. An unknown
					' alias returns Nothing instead of throwing.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return nothing
				End If
			End Get
		End Property

	End Class

	Public ReadOnly Property Joins As JoinsProxy
		Get
			If Me._joins Is Nothing Then
				Me._joins = new JoinsProxy()
				' The proxy is handed to the Query once, on creation, so the joins added through
				' this property are the ones the query sees.
				Me.Query.SetJoins(Me._joins)
			End If

			Return Me._joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	#End Region

	#Region "Funções para Manipulação da Tabela"

	''' <summary>
	''' Single validation entry point used by AddNew, Insert and Alter; it currently consists of the
	''' not-null check, and its exceptions pass through unchanged.
	''' </summary>
	Private Sub ValidaDados(objMascaraGeralEmpresaInfo As MascaraGeralEmpresaInfo)

	Try
		ValidaDadosNotNull(objMascaraGeralEmpresaInfo )
	Catch ex as Exception
		Throw
	End Try

	End Sub

	Private Sub ValidaDELETE(Ano_mge As Short, Empresa_mge As Short, NumMsc_mge As Short)

	End Sub

	''' <summary>
	''' Collects the names of required columns that hold no value into a comma-terminated list and
	''' throws ExceptionValoresInvalidos with that list.
	''' </summary>
	Private Sub ValidaDadosNotNull(objMascaraGeralEmpresaInfo As MascaraGeralEmpresaInfo)

		Dim strColunasNULL As String = ""

		Try
			'DataCad_mge
			If objMascaraGeralEmpresaInfo.DataCad_mge = "#12:00:00 AM#" Then
				' When DataCad_mge equals the literal compared above, it counts as missing and its
				' name is added with a trailing comma.
				strColunasNULL += "DataCad_mge,"
			End If

			' Throws only when at least one column name was collected; the list is passed as the
			' second argument with the first left empty.
			If (strColunasNULL <> "") Then
				Throw New ExceptionValoresInvalidos("", strColunasNULL)
			End If

		Catch ex as Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Upserts into the loaded recordset: if a row with the same key is already loaded, it is
	''' overwritten in place; otherwise a new row is added. No database command runs here.
	''' </summary>
	Public Overloads Sub AddNew(objMascaraGeralEmpresaInfo As MascaraGeralEmpresaInfo)
		Try
			ValidaDados(objMascaraGeralEmpresaInfo)

			' FindByPrimaryKey is only attempted when rows exist; with an empty recordset a new
			' row is added directly.
			If Not (Me.RowCount = 0) Then
				MyBase.FindByPrimaryKey(objMascaraGeralEmpresaInfo)

				' EOF after the search means no loaded row has this key; otherwise the cursor now
				' sits on the matching row, which the assignments below overwrite.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
					MyBase.AddNew()
			End If

			Me.Empresa_mge = objMascaraGeralEmpresaInfo.Empresa_mge
			Me.Ano_mge = objMascaraGeralEmpresaInfo.Ano_mge
			Me.NumMsc_mge = objMascaraGeralEmpresaInfo.NumMsc_mge
			' UsrCad_mge and Anexos_mge are nullable, so a NULL in the Info is copied as NULL
			' rather than read through the typed property.
			If objMascaraGeralEmpresaInfo.IsColumnNull(objMascaraGeralEmpresaInfo.ColumnNames().UsrCad_mge) Then
				Me.SetColumnNull(objMascaraGeralEmpresaInfo.ColumnNames().UsrCad_mge)
			Else
				Me.UsrCad_mge = objMascaraGeralEmpresaInfo.UsrCad_mge
			End If
			' DataCad_mge is copied unconditionally; ValidaDados has already rejected the value it
			' treats as missing.
			Me.DataCad_mge = objMascaraGeralEmpresaInfo.DataCad_mge
			If objMascaraGeralEmpresaInfo.IsColumnNull(objMascaraGeralEmpresaInfo.ColumnNames().Anexos_mge) Then
				Me.SetColumnNull(objMascaraGeralEmpresaInfo.ColumnNames().Anexos_mge)
			Else
				Me.Anexos_mge = objMascaraGeralEmpresaInfo.Anexos_mge
			End If
		Catch ex as Exception
	
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates and then hands the Info to the base Insert; the loaded recordset is not touched
	''' here.
	''' </summary>
	Public Sub Insert(objMascaraGeralEmpresaInfo As MascaraGeralEmpresaInfo)

		Try
			ValidaDados(objMascaraGeralEmpresaInfo)

			MyBase.Insert(objMascaraGeralEmpresaInfo)

		Catch ex as Exception

			Throw
		End Try

	End Sub

	''' <summary>
	''' Same flow as Insert, delegating to the base Alter once validation passes.
	''' </summary>
	Public Sub Alter(objMascaraGeralEmpresaInfo As MascaraGeralEmpresaInfo)

		Try
			ValidaDados(objMascaraGeralEmpresaInfo)

			MyBase.Alter(objMascaraGeralEmpresaInfo)

		Catch ex as Exception

			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds an Info carrying only the three key values and routes through the Info overload, so
	''' both delete paths share the same sync logic.
	''' </summary>
	Public Sub Delete(Ano_mge As Short, Empresa_mge As Short, NumMsc_mge As Short)

		Try
			ValidaDELETE(Ano_mge, Empresa_mge, NumMsc_mge)
			Dim objNewMascaraGeralEmpresaInfo As MascaraGeralEmpresaInfo = new MascaraGeralEmpresaInfo()
			objNewMascaraGeralEmpresaInfo.Empresa_mge=  Empresa_mge
			objNewMascaraGeralEmpresaInfo.Ano_mge=  Ano_mge
			objNewMascaraGeralEmpresaInfo.NumMsc_mge=  NumMsc_mge

			Me.Delete(objNewMascaraGeralEmpresaInfo)

		Catch ex as Exception

			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes through the base class, then removes the same key from the loaded recordset so the
	''' in-memory rows match the database.
	''' </summary>
	Public Sub Delete(objMascaraGeralEmpresaInfo As MascaraGeralEmpresaInfo)

		Dim objMascaraGeralEmpresa As MascaraGeralEmpresa = new MascaraGeralEmpresa()

		Try
			ValidaDELETE(objMascaraGeralEmpresaInfo.Ano_mge, objMascaraGeralEmpresaInfo.Empresa_mge, objMascaraGeralEmpresaInfo.NumMsc_mge)
			MyBase.Delete(objMascaraGeralEmpresaInfo)
			' The local cleanup is skipped when nothing is loaded, since there is no row to find.
			If Not (Me.RowCount = 0) Then
				' The current position and filter are saved first, because FindByPrimaryKey moves
				' the cursor; RestaurarPosicaoFiltro puts them back afterwards.
				Me.ArmazenarPosicaoEFiltro()

				Dim objFindMascaraGeralEmpresaInfo = New MascaraGeralEmpresaInfo()
				objFindMascaraGeralEmpresaInfo.Empresa_mge = objMascaraGeralEmpresaInfo.Empresa_mge
				objFindMascaraGeralEmpresaInfo.Ano_mge = objMascaraGeralEmpresaInfo.Ano_mge
				objFindMascaraGeralEmpresaInfo.NumMsc_mge = objMascaraGeralEmpresaInfo.NumMsc_mge
				MyBase.FindByPrimaryKey(objFindMascaraGeralEmpresaInfo)

				' When the key is found, the row is deleted from the view and AcceptChanges
				' commits that deletion locally, so later saves do not try to delete it again.
				' When it is not found, nothing local changes.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Runs whether or not a matching row was found, so the caller's position and
				' filter are restored in both cases.
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex as Exception

			Throw
		End Try

	End Sub

	''' <summary>
	''' With no current row (the view is at BOF or EOF), the Info comes back with no values
	''' copied. When UsrCad_mge or Anexos_mge is NULL, that member is left unset on the returned
	''' Info.
	''' </summary>
	Public Function GetInfoData() As MascaraGeralEmpresaInfo
		Dim objMascaraGeralEmpresaInfo As MascaraGeralEmpresaInfo = New MascaraGeralEmpresaInfo()

		If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
			objMascaraGeralEmpresaInfo.Empresa_mge = Me.Empresa_mge
			objMascaraGeralEmpresaInfo.Ano_mge = Me.Ano_mge
			objMascaraGeralEmpresaInfo.NumMsc_mge = Me.NumMsc_mge
			If Not Me.IsColumnNull("UsrCad_mge") Then
				objMascaraGeralEmpresaInfo.UsrCad_mge = Me.UsrCad_mge
			End If
			' DataCad_mge is copied without a null check, unlike UsrCad_mge and Anexos_mge.
			objMascaraGeralEmpresaInfo.DataCad_mge = Me.DataCad_mge
			If Not Me.IsColumnNull("Anexos_mge") Then
				objMascaraGeralEmpresaInfo.Anexos_mge = Me.Anexos_mge
			End If
		End If

		Return objMascaraGeralEmpresaInfo
	End Function
	#End Region 'MÉTODOS PARA MANIPULAÇÃO DA TABELA

End Class
