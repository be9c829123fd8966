' Maps the ManifestoEletronicoDocVinculados table onto a SqlClientEntity. Each of its four columns
' is exposed as a typed property and as a string property, and both read and write through
' GetField with a per-column Field slot held in one MyFields instance. Loading goes through
' LoadAll or LoadByPrimaryKey, which build SQL text from QuerySource and pass it to LoadFromSql.
' Saving goes through the overridden insert, update and delete command builders, which share the
' parameter order set in CreateParameters. Where, Aggregate and Joins are builders created on
' first use that register conditions in the entity's Query object, and the Info-based methods move
' data between a ManifestoEletronicoDocVinculadosInfo object and the current row.
Imports System.Collections.Specialized

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Declared MustInherit, so only a subclass can be instantiated; Delete(Info) below creates a
''' ManifestoEletronicoDocVinculados for that reason.
''' </summary>
Public MustInherit Class _ManifestoEletronicoDocVinculados
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Construtor"
	'/// <summary>
	'/// Construtor simples, inicializacao das variaveis
	'/// </summary>
	Public Sub New()
		' QuerySource is the table name that every SQL string, WHERE registration and DELETE in
		' this class is built from, so it must be set before any load or save.
		Me.QuerySource = "ManifestoEletronicoDocVinculados"

	End Sub

#End Region

#Region "AddNew"
	''' <summary>
	''' Only forwards to the base. The overload that takes an info object also ends in
	''' MyBase.AddNew, but only when no row with the same key is found.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub
#End Region

#Region "LoadAll"
	'/// <summary>
	'/// Carrega todos os registros em ManifestoEletronicoDocVinculados
	'/// </summary>
	Public Function LoadAll() As Boolean

		' Nothing is passed as the parameter list because the statement below has no placeholders.
		Dim parameters As ListDictionary = Nothing

		' QuerySource is concatenated without brackets here, unlike the other statements in this
		' class, which wrap it in [ ].
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function
#End Region

#Region "LoadByPrimaryKey"
	'/// <summary>
	'/// Carrega um registro em ManifestoEletronicoDocVinculados usando como criterio a chave primaria.
	'/// </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_medv As Integer) As Boolean

		' Holds the single key value; the same dictionary is used both to emit the parameter
		' declarations and to bind the value in LoadFromSql.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim sWhere As String = ""
		Dim sSQL As String


		' The key is the Parameters.Num_medv object, which is named "@Num_medv", paired with the
		' caller's value.
		parameters.Add(_ManifestoEletronicoDocVinculados.Parameters.Num_medv, Num_medv)

		' CriaDeclaracaoParametros is called first so its output becomes the prefix of the command
		' text, ahead of the SELECT.
		sSQL = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' sWhere is still empty at this point, so this line ends in "WHERE " and the condition is
		' appended only in the LoadFromSql call below.
		sSQL = sSQL + ("SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere)

		' GetWherePrimaryKey supplies the key condition. Because it is assigned after sSQL is
		' built, it reaches the query only through the sSQL + sWhere concatenation on the return
		' line.
		sWhere = GetWherePrimaryKey()

		' The full text is the declarations, then "SELECT * FROM
		' [ManifestoEletronicoDocVinculados] WHERE ", then the primary-key condition. The returned
		' Boolean comes straight from LoadFromSql.
		Return MyBase.LoadFromSql(sSQL + sWhere, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function
#End Region

#Region "ColumnNamesCOM"
	''' <summary>
	''' Creates the COM-visible column-name holder on first call and caches it in acd, so every
	''' later call returns the same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As ManifestoEletronicoDocVinculadosColumnNames
		If acd Is Nothing Then
			acd = New ManifestoEletronicoDocVinculadosColumnNames
		End If
		Return acd
	End Function

	''' <summary>
	''' A COM-exposed mirror of ColumnNames. Each property returns the matching constant, because
	''' constants in the ComVisible(False) class are not reachable from COM.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
 Public Class ManifestoEletronicoDocVinculadosColumnNames

		Public ReadOnly Property Num_medv() As String
			Get
				Return ColumnNames.Num_medv
			End Get
		End Property

		Public ReadOnly Property NumMemd_medv() As String
			Get
				Return ColumnNames.NumMemd_medv
			End Get
		End Property

		Public ReadOnly Property EmpresaNF_medv() As String
			Get
				Return ColumnNames.EmpresaNF_medv
			End Get
		End Property

		Public ReadOnly Property NumNF_medv() As String
			Get
				Return ColumnNames.NumNF_medv
			End Get
		End Property

	End Class

	''' <summary>
	''' Backing field for ColumnNamesCOM; it stays Nothing until the first call.
	''' </summary>
	Private acd As ManifestoEletronicoDocVinculadosColumnNames
#End Region

#Region "ColumnNames"
	''' <summary>
	''' These constants are the exact database column names. GetField, IsColumnNull and
	''' SetColumnNull look columns up by these strings, so renaming one here breaks those lookups.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		Public Const Num_medv As String = "Num_medv"
		Public Const NumMemd_medv As String = "NumMemd_medv"
		Public Const EmpresaNF_medv As String = "EmpresaNF_medv"
		Public Const NumNF_medv As String = "NumNF_medv"
	End Class
#End Region

#Region "MyFields"
	''' <summary>
	''' Holds one Field slot per column. The entity has a single instance, in the fields member, and
	''' the typed properties pass that slot together with the column name to GetField.
	''' </summary>
	Private Class MyFields
		Public Sub New()
		End Sub

		Private _Num_medv As Field
		Public Property Num_medv() As Field
			Get
				Return Me._Num_medv
			End Get
			Set(ByVal value As Field)
				Me._Num_medv = value
			End Set
		End Property

		Private _NumMemd_medv As Field
		Public Property NumMemd_medv() As Field
			Get
				Return Me._NumMemd_medv
			End Get
			Set(ByVal value As Field)
				Me._NumMemd_medv = value
			End Set
		End Property

		Private _EmpresaNF_medv As Field
		Public Property EmpresaNF_medv() As Field
			Get
				Return Me._EmpresaNF_medv
			End Get
			Set(ByVal value As Field)
				Me._EmpresaNF_medv = value
			End Set
		End Property

		Private _NumNF_medv As Field
		Public Property NumNF_medv() As Field
			Get
				Return Me._NumNF_medv
			End Get
			Set(ByVal value As Field)
				Me._NumNF_medv = value
			End Set
		End Property

	End Class
#End Region

#Region "Properties"
	''' <summary>
	''' Num_medv is the primary key and the identity column, as GetPrimaryKeyFields and
	''' GetIdentityField declare. The Info-based AddNew never assigns it.
	''' </summary>
	Public Overridable Property Num_medv() As Integer
		Get
			Return GetInteger(GetField(Me.fields.Num_medv, ColumnNames.Num_medv))
		End Get
		Set(ByVal value As Integer)
			SetInteger(GetField(Me.fields.Num_medv, ColumnNames.Num_medv), value)
		End Set
	End Property

	Public Overridable Property NumMemd_medv() As Integer
		Get
			Return GetInteger(GetField(Me.fields.NumMemd_medv, ColumnNames.NumMemd_medv))
		End Get
		Set(ByVal value As Integer)
			SetInteger(GetField(Me.fields.NumMemd_medv, ColumnNames.NumMemd_medv), value)
		End Set
	End Property

	''' <summary>
	''' EmpresaNF_medv is the only Short column. Its accessors use GetShort and SetShort, matching
	''' the SmallInt type given to its parameter in Parameters.
	''' </summary>
	Public Overridable Property EmpresaNF_medv() As Short
		Get
			Return GetShort(GetField(Me.fields.EmpresaNF_medv, ColumnNames.EmpresaNF_medv))
		End Get
		Set(ByVal value As Short)
			SetShort(GetField(Me.fields.EmpresaNF_medv, ColumnNames.EmpresaNF_medv), value)
		End Set
	End Property

	Public Overridable Property NumNF_medv() As Integer
		Get
			Return GetInteger(GetField(Me.fields.NumNF_medv, ColumnNames.NumNF_medv))
		End Get
		Set(ByVal value As Integer)
			SetInteger(GetField(Me.fields.NumNF_medv, ColumnNames.NumNF_medv), value)
		End Set
	End Property

	''' <summary>
	''' The string form maps database null to String.Empty and back. For example, a null Num_medv
	''' reads as "", and assigning "" calls SetColumnNull instead of converting a number.
	''' </summary>
	Public Overridable Property s_Num_medv() As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_medv) Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(Me.fields.Num_medv, ColumnNames.Num_medv))
			End If
		End Get
		Set(ByVal value As String)
			' In Visual Basic, comparing a string with = treats Nothing as equal to String.Empty,
			' so assigning Nothing also sets the column to null.
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.Num_medv)
			Else
				' A non-empty value goes through SetIntegerAsString and then through the typed
				' property, so it is stored by the same SetInteger path as a direct Integer
				' assignment.
				Me.Num_medv = SetIntegerAsString(CStr(value))
			End If
		End Set
	End Property

	Public Overridable Property s_NumMemd_medv() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumMemd_medv) Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(Me.fields.NumMemd_medv, ColumnNames.NumMemd_medv))
			End If
		End Get
		Set(ByVal value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.NumMemd_medv)
			Else
				Me.NumMemd_medv = SetIntegerAsString(CStr(value))
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaNF_medv() As String
		Get
			If Me.IsColumnNull(ColumnNames.EmpresaNF_medv) Then
				Return String.Empty
			Else
				Return GetShortAsString(GetField(Me.fields.EmpresaNF_medv, ColumnNames.EmpresaNF_medv))
			End If
		End Get
		Set(ByVal value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.EmpresaNF_medv)
			Else
				' The converted value passes through the Short property, so the text must be
				' acceptable to SetShortAsString as a Short; for example, "12" is stored as 12.
				Me.EmpresaNF_medv = SetShortAsString(CStr(value))
			End If
		End Set
	End Property

	Public Overridable Property s_NumNF_medv() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumNF_medv) Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(Me.fields.NumNF_medv, ColumnNames.NumNF_medv))
			End If
		End Get
		Set(ByVal value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.NumNF_medv)
			Else
				Me.NumNF_medv = SetIntegerAsString(CStr(value))
			End If
		End Set
	End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created on first access and kept in _whereClause, so all Where conditions for this entity
    ''' accumulate in the same Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Each property read here builds a new WhereParameter with the Equal operand and registers
        ''' it in Query. Reading TearOff.NumNF_medv twice therefore adds two separate conditions on
        ''' that column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_medv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_medv, Parameters.Num_medv, WhereParameter.Operand.Equal)
                    ' The condition is registered under QuerySource, which tells Query the table
                    ' the column belongs to.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMemd_medv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMemd_medv, Parameters.NumMemd_medv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaNF_medv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaNF_medv, Parameters.EmpresaNF_medv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNF_medv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNF_medv, Parameters.NumNF_medv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class
#End Region	'TearOff's

#Region "Where Methods"
#Region "Num_medv"
        ''' <summary>
        ''' Caches the first tear-off result, so repeated reads of Where.Num_medv return the same
        ''' parameter and register at most one condition until WhereClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Num_medv() As WhereParameter
            Get
                If _Num_medv_W Is Nothing Then
                    _Num_medv_W = TearOff.Num_medv
                End If
                Return _Num_medv_W
            End Get
        End Property

        Private _Num_medv_W As WhereParameter = Nothing
#End Region	

#Region "NumMemd_medv"
        Public ReadOnly Property NumMemd_medv() As WhereParameter
            Get
                If _NumMemd_medv_W Is Nothing Then
                    _NumMemd_medv_W = TearOff.NumMemd_medv
                End If
                Return _NumMemd_medv_W
            End Get
        End Property

        Private _NumMemd_medv_W As WhereParameter = Nothing
#End Region	

#Region "EmpresaNF_medv"
        Public ReadOnly Property EmpresaNF_medv() As WhereParameter
            Get
                If _EmpresaNF_medv_W Is Nothing Then
                    _EmpresaNF_medv_W = TearOff.EmpresaNF_medv
                End If
                Return _EmpresaNF_medv_W
            End Get
        End Property

        Private _EmpresaNF_medv_W As WhereParameter = Nothing
#End Region	

#Region "NumNF_medv"
        Public ReadOnly Property NumNF_medv() As WhereParameter
            Get
                If _NumNF_medv_W Is Nothing Then
                    _NumNF_medv_W = TearOff.NumNF_medv
                End If
                Return _NumNF_medv_W
            End Get
        End Property

        Private _NumNF_medv_W As WhereParameter = Nothing
#End Region	

        ''' <summary>
        ''' Clears all four cached conditions and flushes every WHERE parameter in Query. After a
        ''' reset, the next read of a Where property registers a fresh condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_medv_W = Nothing
            _NumMemd_medv_W = Nothing
            _EmpresaNF_medv_W = Nothing
            _NumNF_medv_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
#End Region	'Where Methods

		''' <summary>
		''' The entity is stored so the tear-off class can reach its Query and QuerySource through
		''' _clause._entity.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once per WhereClause and reused; the tear-off itself holds no per-column cache.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffWhereParameter(Me)
				end if

				return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter

		Private _entity As BusinessEntity
    End Class
#End Region	'Where Clause

#Region "Aggregate Clause"
    ''' <summary>
    ''' Created on first access and cached in _aggregateClause, following the same pattern as Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffAggregateParameter(Me)
				end if

				return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each read creates and registers a new AggregateParameter. Unlike the WHERE tear-offs, no
        ''' QuerySource is passed to AddAggregateParameter.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_medv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_medv, Parameters.Num_medv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMemd_medv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMemd_medv, Parameters.NumMemd_medv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaNF_medv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaNF_medv, Parameters.EmpresaNF_medv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNF_medv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNF_medv, Parameters.NumNF_medv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Caches the first aggregate parameter for the column, so repeated reads of
        ''' Aggregate.Num_medv add it to Query only once until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_medv() As AggregateParameter
            Get
                If _Num_medv_W Is Nothing Then
                    _Num_medv_W = TearOff.Num_medv
                End If
                Return _Num_medv_W
            End Get
        End Property

        Private _Num_medv_W As AggregateParameter = Nothing
        Public ReadOnly Property NumMemd_medv() As AggregateParameter
            Get
                If _NumMemd_medv_W Is Nothing Then
                    _NumMemd_medv_W = TearOff.NumMemd_medv
                End If
                Return _NumMemd_medv_W
            End Get
        End Property

        Private _NumMemd_medv_W As AggregateParameter = Nothing
        Public ReadOnly Property EmpresaNF_medv() As AggregateParameter
            Get
                If _EmpresaNF_medv_W Is Nothing Then
                    _EmpresaNF_medv_W = TearOff.EmpresaNF_medv
                End If
                Return _EmpresaNF_medv_W
            End Get
        End Property

        Private _EmpresaNF_medv_W As AggregateParameter = Nothing
        Public ReadOnly Property NumNF_medv() As AggregateParameter
            Get
                If _NumNF_medv_W Is Nothing Then
                    _NumNF_medv_W = TearOff.NumNF_medv
                End If
                Return _NumNF_medv_W
            End Get
        End Property

        Private _NumNF_medv_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Clears the four cached aggregate parameters and then flushes all aggregate parameters
        ''' from Query, so later reads start from an empty list.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_medv_W = Nothing
        _NumMemd_medv_W = Nothing
        _EmpresaNF_medv_W = Nothing
        _NumNF_medv_W = Nothing
                Me._entity.Query.FlushAggregateParameters()

        End Sub

		Private _tearOff As TearOffAggregateParameter

		Private _entity As BusinessEntity
    End Class	
#End Region	

#Region "Parameters"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class Parameters 
        
        ''' <summary>
        ''' Each read calls CriaADODBAParameter again instead of returning a stored object. Code
        ''' that compares parameters, as GetInsertCommand does, therefore matches them by Name.
        ''' </summary>
        Public Shared ReadOnly Property Num_medv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_medv", System.Data.SqlDbType.Int, 0) 
            End Get
        End Property

        Public Shared ReadOnly Property NumMemd_medv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMemd_medv", System.Data.SqlDbType.Int, 0) 
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaNF_medv As Parameter
            Get
                ' SmallInt matches the Short type of the EmpresaNF_medv property; the other three
                ' columns are Int.
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaNF_medv", System.Data.SqlDbType.SmallInt, 0) 
            End Get
        End Property

        Public Shared ReadOnly Property NumNF_medv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumNF_medv", System.Data.SqlDbType.Int, 0) 
            End Get
        End Property


	End Class	
#End Region	

#Region "Join Clause"
		
	#Region "TearOff's"		
    ''' <summary>
    ''' Wraps one JoinParameter taken from Joins. All join conditions and result columns live in
    ''' that JoinParameter, not in this wrapper.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class JoinClause
		
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
				
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				end if

				return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ColumnName As String)
		
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		
		End Sub
		
		Public Sub ClearResultColumn()
		
			_joinparameter.ClearResultColumnFromJoinedTable()
		
		End Sub
	
        ''' <summary>
        ''' Empties the underlying condition dictionary and the four cached conditions together, so
        ''' no cached reference outlives its removal.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_medv_J = Nothing
            _NumMemd_medv_J = Nothing
            _EmpresaNF_medv_J = Nothing
            _NumNF_medv_J = Nothing
        End Sub
		
		''' <summary>
		''' Returns the condition stored under a computed key, creating it only if that key is
		''' absent. On an existing key the Operand argument is ignored.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		
			Dim obj As JoinCondition
			Dim key As String
		
        ' Without a source clause the key is the bare column name; for example,
        ' Parameters.NumNF_medv yields "NumNF_medv", the same key the tear-off properties use, so
        ' the two paths share one entry.
        if FromJoinClause Is Nothing then
			key = ColumnParameter.Name.Replace("@", "")
        Else
			' With a source clause whose alias is "M", Parameters.NumNF_medv yields the key
			' "[M].[NumNF_medv]", so conditions from different joined tables stay distinct.
			key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
        End If	

        if _joinparameter.JoinConditions.ContainsKey(key) Then
            obj = _joinparameter.JoinConditions.Item(key)            
        Else
            obj = New JoinCondition(key, ColumnParameter, String.Empty, Operand, False, Nothing, Nothing)
            _joinparameter.AddJoinCondition(obj)
        End If

		return obj
		
		End Function
		
		''' <summary>
		''' Caches the tear-off result in this wrapper. Because JoinsProxy.Item returns a new
		''' JoinClause on each call, the cache lasts only as long as the wrapper, but the tear-off
		''' finds the stored condition again by key.
		''' </summary>
		Public ReadOnly Property Num_medv As JoinCondition 
			Get
				If _Num_medv_J Is Nothing Then
					_Num_medv_J = TearOff.Num_medv
				End If
				
				return _Num_medv_J
			End Get
		End Property
		
		Private _Num_medv_J As JoinCondition = Nothing
		
		Public ReadOnly Property NumMemd_medv As JoinCondition 
			Get
				If _NumMemd_medv_J Is Nothing Then
					_NumMemd_medv_J = TearOff.NumMemd_medv
				End If
				
				return _NumMemd_medv_J
			End Get
		End Property
		
		Private _NumMemd_medv_J As JoinCondition = Nothing
		
		Public ReadOnly Property EmpresaNF_medv As JoinCondition 
			Get
				If _EmpresaNF_medv_J Is Nothing Then
					_EmpresaNF_medv_J = TearOff.EmpresaNF_medv
				End If
				
				return _EmpresaNF_medv_J
			End Get
		End Property
		
		Private _EmpresaNF_medv_J As JoinCondition = Nothing
		
		Public ReadOnly Property NumNF_medv As JoinCondition 
			Get
				If _NumNF_medv_J Is Nothing Then
					_NumNF_medv_J = TearOff.NumNF_medv
				End If
				
				return _NumNF_medv_J
			End Get
		End Property
		
		Private _NumNF_medv_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter

		Private _tearOff As TearOffJoinParameter
				
		''' <summary>
		''' Looks each column up by its bare name before adding, so each column has at most one
		''' condition per JoinParameter, created with the Equal operand and tagged with this table's
		''' name.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_medv() As JoinCondition
				Get
					Dim where As JoinCondition
				
					' The lookup runs first so that repeated reads, even through different
					' JoinClause wrappers, return the same JoinCondition instead of adding
					' duplicates.
					If _clause.JoinConditions.ContainsKey("Num_medv") Then
						where = _clause.JoinConditions.Item("Num_medv")
					Else				
						where = New JoinCondition("Num_medv", Parameters.Num_medv, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoDocVinculados")
						_clause.AddJoinCondition(where)
					End If
					
					return where
				End Get
			End Property

			Public ReadOnly Property NumMemd_medv() As JoinCondition
				Get
					Dim where As JoinCondition
				
					If _clause.JoinConditions.ContainsKey("NumMemd_medv") Then
						where = _clause.JoinConditions.Item("NumMemd_medv")
					Else				
						where = New JoinCondition("NumMemd_medv", Parameters.NumMemd_medv, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoDocVinculados")
						_clause.AddJoinCondition(where)
					End If
					
					return where
				End Get
			End Property

			Public ReadOnly Property EmpresaNF_medv() As JoinCondition
				Get
					Dim where As JoinCondition
				
					If _clause.JoinConditions.ContainsKey("EmpresaNF_medv") Then
						where = _clause.JoinConditions.Item("EmpresaNF_medv")
					Else				
						where = New JoinCondition("EmpresaNF_medv", Parameters.EmpresaNF_medv, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoDocVinculados")
						_clause.AddJoinCondition(where)
					End If
					
					return where
				End Get
			End Property

			Public ReadOnly Property NumNF_medv() As JoinCondition
				Get
					Dim where As JoinCondition
				
					If _clause.JoinConditions.ContainsKey("NumNF_medv") Then
						where = _clause.JoinConditions.Item("NumNF_medv")
					Else				
						where = New JoinCondition("NumNF_medv", Parameters.NumNF_medv, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoDocVinculados")
						_clause.AddJoinCondition(where)
					End If
					
					return where
				End Get
			End Property

			Private _clause as JoinParameter
		End Class	
	End Class
	#End Region	
	
	''' <summary>
	''' Lets callers index joins by alias and receive a typed JoinClause instead of the raw
	''' JoinParameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
        Inherits ListJoinsParameter

		Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
					
				' An unknown alias returns Nothing instead of throwing, so callers must check the
				' result before using it.
				If Me.Contains(JoinedAlias) Then
					' A new JoinClause is built on every lookup. Only the JoinParameter it wraps
					' is shared between lookups.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing			
				End If
					
			End Get
		End Property
	End Class	
#End Region	

#Region "Fields Methods"	
 ''' <summary>
 ''' One MyFields per entity instance. Every typed and string property goes through these slots.
 ''' </summary>
 Private fields as MyFields = new MyFields
 
#End Region	

#Region "Aggregate Clause"
    Private _aggregateClause as AggregateClause = nothing
#End Region	

#Region "Where Clause"
    Private _whereClause as WhereClause = nothing

    ''' <summary>
    ''' Builds an INSERT that omits the identity column and returns the generated key through an
    ''' output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim strSQL As New System.Text.StringBuilder
        Dim strSQLValue As New System.Text.StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters appends the three data columns and then Num_medv. The "?" placeholders
        ' are positional, so this order must match the order in the text built below.
        CreateParameters(cmd)

        Dim param As Parameter

        For Each param In cmd.Parameters
            ' Num_medv is skipped because it is the identity column, so only the other three
            ' columns go into the column list and the VALUES list.
            If param.Name <> Parameters.Num_medv.Name Then
                strSQL.Append("[")
                strSQL.Append(param.Name.Replace("@", ""))
                strSQL.Append("],")
                strSQLValue.Append("?,")
            End If
        Next	
        
        Dim paramRet As Parameter = new ParameterClass() 
        ' The fourth parameter, Num_medv, becomes an output parameter and binds to the last "?" in
        ' "SELECT ? = SCOPE_IDENTITY()", which receives the identity generated by this insert.
        cmd.Parameters(Parameters.Num_medv.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        
	 	
		' ToString(0, Length - 1) drops the trailing comma. With the three data columns the text
		' reads INSERT INTO [ManifestoEletronicoDocVinculados]
		' ([NumMemd_medv],[EmpresaNF_medv],[NumNF_medv]) VALUES (?,?,?) followed by the SELECT.
		' This needs at least one non-identity parameter, otherwise the length would be -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  " _
            , New Object() {Me.QuerySource, strSQL.ToString(0, (strSQL.Length - 1)), strSQLValue.ToString(0, (strSQLValue.Length - 1)), "?"})
				
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Uses the same parameter set and order as the insert; GetSQLUpdate builds the statement
        ' text from that collection.
        CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)        
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As Command
        Dim sqlDelete As New System.Text.StringBuilder

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Only the key parameter is needed, because the statement deletes by primary key alone.
        cmd.Parameters.Append(Parameters.Num_medv)
        ' The declaration text is assigned first, and the DELETE is appended to it with &= on the
        ' next statement.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)


        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
				
        Return cmd

    End Function

    ''' <summary>
    ''' This order (three data columns, then Num_medv) is shared by the insert and update commands.
    ''' The insert relies on Num_medv being last for its positional output placeholder.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.NumMemd_medv)
        cmd.Parameters.Append(Parameters.EmpresaNF_medv)
        cmd.Parameters.Append(Parameters.NumNF_medv)
        cmd.Parameters.Append(Parameters.Num_medv)
    End Sub

    ''' <summary>
    ''' The single key column is also the identity, so the primary-key WHERE text and the identity
    ''' handling refer to the same column.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim pk As String() = {"Num_medv"}
        Return pk
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return "Num_medv"
    End Function

#End Region

#Region "Primary Key"

    ''' <summary>
    '''  Posiciona no registro pelo indice, index começa em 1.
    ''' </summary>	
    ''' <param name="Index">Passando valor Zero, será enviado para o Rewind()</param>
    Public Sub Item(ByVal Index As Integer)

        ' An index at or beyond RowCount lands on the last row: Rewind and then RowCount - 1
        ' moves. With RowCount 5 and Index 7 that is 4 moves, reaching row 5. With RowCount 0 the
        ' loop runs zero times.
        If Index >= RowCount Then
            Rewind()
            For i As Integer = 0 To RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Rewind()
        Else 'index comeca com 1, maior que zero
            ' For 1 <= Index < RowCount the cursor moves Index - 1 times from the first row, so
            ' Index 3 makes 2 moves and reaches the third row.
            Rewind()
            Dim offset As Integer = Index - 1
            For i As Integer = 1 To offset
                Me.MoveNext()
            Next
        End If
    End Sub

#End Region
		
#Region "Joins Methods"
	''' <summary>
	''' The first access creates the proxy and registers it with Query.SetJoins exactly once. Later
	''' accesses return the same proxy, so joins added through it reach the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			if _joins Is Nothing then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			end if
				
			return _joins
		End Get
	End Property
	
	Private _joins As JoinsProxy = Nothing
#End Region	

#Region "ValidaDados"
    ''' <summary>
    ''' The single validation entry point shared by AddNew, Insert and Alter. Any exception from
    ''' ValidaDadosNotNull propagates to the caller.
    ''' </summary>
    Private Sub ValidaDados(ByVal objManifestoEletronicoDocVinculadosInfo As ManifestoEletronicoDocVinculadosInfo)
        Try

            ValidaDadosNotNull(objManifestoEletronicoDocVinculadosInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Num_medv As Integer)

    End Sub

    ''' <summary>
    ''' Throws ExceptionValoresInvalidos carrying CamposObrigatorios whenever that string is
    ''' non-empty when the check runs.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objManifestoEletronicoDocVinculadosInfo As ManifestoEletronicoDocVinculadosInfo)

        Dim CamposObrigatorios As String = ""

        Try
            If CamposObrigatorios <> "" Then
                Throw New ExceptionValoresInvalidos(
                  "", CamposObrigatorios)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "AddNew"
    ''' <summary>
    ''' Adds a row or reuses an existing one, then copies the three data fields from the info object
    ''' into the current row. Num_medv is never written here because it is the identity.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objManifestoEletronicoDocVinculadosInfo As ManifestoEletronicoDocVinculadosInfo)

        Try
            ValidaDados(objManifestoEletronicoDocVinculadosInfo)

            'Passo 2 - checar se já existe esta chave cadastrada
            If RowCount <> 0 Then
                ' Positions the view by the info's key. The EOF check that follows decides the
                ' case: EOF means no match, so a new row is appended; otherwise the matched row is
                ' overwritten.
                Me.FindByPrimaryKey(objManifestoEletronicoDocVinculadosInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded there is nothing to search, so a new row is always appended.
                MyBase.AddNew()
            End If

            Me.NumMemd_medv = objManifestoEletronicoDocVinculadosInfo.NumMemd_medv
            Me.EmpresaNF_medv = objManifestoEletronicoDocVinculadosInfo.EmpresaNF_medv
            Me.NumNF_medv = objManifestoEletronicoDocVinculadosInfo.NumNF_medv
            
			
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Insert Main"
    ''' <summary>
    ''' Validates, delegates the insert to the base, and returns Num_medv as read from the info
    ''' object after MyBase.Insert, not from this entity's fields.
    ''' </summary>
    Public Function Insert(ByVal objManifestoEletronicoDocVinculadosInfo As ManifestoEletronicoDocVinculadosInfo) As Integer

        Try
            ValidaDados(objManifestoEletronicoDocVinculadosInfo)


            MyBase.Insert(objManifestoEletronicoDocVinculadosInfo)
            Return objManifestoEletronicoDocVinculadosInfo.Num_medv
        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

#Region "Alter Main"
    ''' <summary>
    ''' Validation runs before the base update, so an ExceptionValoresInvalidos stops the call
    ''' before any change is sent.
    ''' </summary>
    Public Sub Alter(ByVal objManifestoEletronicoDocVinculadosInfo As ManifestoEletronicoDocVinculadosInfo)

        Try
            ValidaDados(objManifestoEletronicoDocVinculadosInfo)
            MyBase.Alter(objManifestoEletronicoDocVinculadosInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region	

#Region "Delete"
    ''' <summary>
    ''' Builds an info object holding only the key and hands it to the info-based overload, so both
    ''' deletion paths share the same steps.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_medv As Integer)

        Try

            ValidaDELETE(Num_medv)

            Dim objDeleteInfo As ManifestoEletronicoDocVinculadosInfo = New ManifestoEletronicoDocVinculadosInfo()
            objDeleteInfo.Num_medv = Num_medv

            Delete(objDeleteInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overloads Sub Delete(ByVal objManifestoEletronicoDocVinculadosInfo As ManifestoEletronicoDocVinculadosInfo)


        Dim objManifestoEletronicoDocVinculados As New ManifestoEletronicoDocVinculados()

        Try
            ValidaDELETE(objManifestoEletronicoDocVinculadosInfo.Num_medv)

            ' The base delete runs first. The steps after it then remove the same key from the
            ' rows already loaded in this entity, if any are loaded.
            MyBase.Delete(objManifestoEletronicoDocVinculadosInfo)

            If RowCount <> 0 Then
                ' Saves the current position and filter before FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro puts them back whether or not a row was found.
                ArmazenarPosicaoEFiltro()

                ' A new info object carrying only Num_medv is used for the lookup, so only the key
                ' takes part in the search.
                Dim objManifestoEletronicoDocVinculadosInfoE As ManifestoEletronicoDocVinculadosInfo = New ManifestoEletronicoDocVinculadosInfo()
                objManifestoEletronicoDocVinculadosInfoE.Num_medv = objManifestoEletronicoDocVinculadosInfo.Num_medv
                FindByPrimaryKey(objManifestoEletronicoDocVinculadosInfoE)

                If Not Me.DefaultView.EOF Then
                    ' Removes only the current, matched row from the view, and AcceptChanges on
                    ' that row marks the local deletion as done.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)				
                End If

                RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Get Info Data"
    ''' <summary>
    ''' Returns a new info object on every call, filled from the current row's four columns. No
    ''' later change to the entity is reflected in an info object already returned.
    ''' </summary>
    Public Function GetInfoData() As ManifestoEletronicoDocVinculadosInfo

        Dim objManifestoEletronicoDocVinculadosInfo As ManifestoEletronicoDocVinculadosInfo

        objManifestoEletronicoDocVinculadosInfo = New ManifestoEletronicoDocVinculadosInfo()

        ' BOF or EOF means there is no current row, and the info is returned with its default
        ' values.
        If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
		'sem registro corrente
		Else
			objManifestoEletronicoDocVinculadosInfo.Num_medv = Me.Num_medv
			objManifestoEletronicoDocVinculadosInfo.NumMemd_medv = Me.NumMemd_medv
			objManifestoEletronicoDocVinculadosInfo.EmpresaNF_medv = Me.EmpresaNF_medv
			objManifestoEletronicoDocVinculadosInfo.NumNF_medv = Me.NumNF_medv
		End If

        Return objManifestoEletronicoDocVinculadosInfo

    End Function
#End Region


End Class
