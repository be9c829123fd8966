' Maps the ObrasConfig table onto an entity built on SqlClientEntity. Typed properties read and
' write the four columns of the current row, and their string twins map empty text to database
' null. ADODB commands are built for insert, update and delete, keyed on the identity column
' Num_ocf. Nested builder classes let callers add where filters, aggregates and join conditions to
' the entity's Query, and each builder caches what it registered until its reset method clears
' both the cache and the query. The Parameters class supplies the ADODB parameter names, types and
' sizes used by every command, and the CRUD region validates an info object before delegating to
' the base Insert, Alter and Delete while keeping the loaded rows in step.
Option Strict On
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized

Partial Public MustInherit Class _ObrasConfig
	Inherits SqlClientEntity

    Public Sub New() 

        ' QuerySource is the table name that LoadAll, LoadByPrimaryKey and the insert and delete
        ' commands put into their SQL, so it has to be set before any of them runs.
        Me.QuerySource = "ObrasConfig"
    End Sub

    ''' <summary>
    ''' Adds a blank row through the base class only; the overload taking an ObrasConfigInfo in the
    ''' CRUD region also fills the columns.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub


	''' <summary>
	''' Loads every row of the table with no filter and no parameters; the result is whatever the
	''' base LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim listaParametros As ListDictionary = Nothing

		' A null parameter list is passed because the statement has no placeholders, and the table
		' name is not bracketed here, unlike in the other statements.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the single row whose identity key equals Num_ocf, using a parameter declaration block
	''' followed by a SELECT filtered on the primary key.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_ocf As Integer) As Boolean

		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim clausulaWhere As String = ""

		listaParametros.Add(_ObrasConfig.Parameters.Num_ocf, Num_ocf)

        ' The declaration text for @Num_ocf comes first, so the WHERE clause appended below can
        ' refer to that parameter by name.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(CType(listaParametros, IDictionary))
		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + clausulaWhere
        ' clausulaWhere is still empty when appended above, so the key predicate only enters the
        ' statement through the concatenation in the Return line.
        clausulaWhere = Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql + clausulaWhere, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

    ''' <summary>
    ''' ComClass exposes these read-only properties to COM clients, which cannot read the Const
    ''' members of ColumnNames; each property returns the matching constant.
    ''' </summary>
    <ComClass()>
    Public Class ObrasConfigColumnNames

        Public ReadOnly Property Num_ocf() As String
            Get
                Return _ObrasConfig.ColumnNames.Num_ocf
            End Get
        End Property

        Public ReadOnly Property Empresa_ocf() As String
            Get
                Return _ObrasConfig.ColumnNames.Empresa_ocf
            End Get
        End Property

        Public ReadOnly Property Obra_ocf() As String
            Get
                Return _ObrasConfig.ColumnNames.Obra_ocf
            End Get
        End Property

        Public ReadOnly Property AlterarParcialContAprov_ocf() As String
            Get
                Return _ObrasConfig.ColumnNames.AlterarParcialContAprov_ocf
            End Get
        End Property

    End Class


	''' <summary>
	''' Created once on first call to ColumnNamesCOM and then reused for the life of this entity.
	''' </summary>
	Private _ObrasConfigColumnNames As ObrasConfigColumnNames = Nothing

	Public Function ColumnNamesCOM() As ObrasConfigColumnNames

		If _ObrasConfigColumnNames Is Nothing Then
			_ObrasConfigColumnNames = New ObrasConfigColumnNames
		End If

		Return _ObrasConfigColumnNames

	End Function

	''' <summary>
	''' The single source of column-name strings, used by the typed properties, the null checks and
	''' the where, aggregate and join builders.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		Public Const Num_ocf As String = "Num_ocf"
		Public Const Empresa_ocf As String = "Empresa_ocf"
		Public Const Obra_ocf As String = "Obra_ocf"
		Public Const AlterarParcialContAprov_ocf As String = "AlterarParcialContAprov_ocf"

    End Class

    ''' <summary>
    ''' Holds one Field slot per column, which the typed properties pass to the base GetField
    ''' together with the column name.
    ''' </summary>
    Private Class MyFields

        Private _Num_ocf As Field
        Public Property Num_ocf As Field
            Get
                Return _Num_ocf
            End Get
            Set(value As Field)
                _Num_ocf = value
            End Set
        End Property

        Private _Empresa_ocf As Field
        Public Property Empresa_ocf As Field
            Get
                Return _Empresa_ocf
            End Get
            Set(value As Field)
                _Empresa_ocf = value
            End Set
        End Property

        Private _Obra_ocf As Field
        Public Property Obra_ocf As Field
            Get
                Return _Obra_ocf
            End Get
            Set(value As Field)
                _Obra_ocf = value
            End Set
        End Property

        Private _AlterarParcialContAprov_ocf As Field
        Public Property AlterarParcialContAprov_ocf As Field
            Get
                Return _AlterarParcialContAprov_ocf
            End Get
            Set(value As Field)
                _AlterarParcialContAprov_ocf = value
            End Set
        End Property

    End Class

    Private fields As MyFields = New MyFields()

	''' <summary>
	''' Identity and primary key column. Insert reads it back as an output parameter rather than
	''' sending it as a value.
	''' </summary>
	Public Overridable Property Num_ocf As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_ocf, ColumnNames.Num_ocf))

        End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_ocf, ColumnNames.Num_ocf), Value)
		End Set
	End Property

	''' <summary>
	''' Stored as Short, matching the SmallInt parameter type declared in Parameters.
	''' </summary>
	Public Overridable Property Empresa_ocf As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ocf, ColumnNames.Empresa_ocf))

        End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_ocf, ColumnNames.Empresa_ocf), Value)
		End Set
	End Property

	''' <summary>
	''' Backed by a VarChar parameter of size 5 in Parameters, and ValidaDadosNotNull rejects an
	''' info whose value is Nothing.
	''' </summary>
	Public Overridable Property Obra_ocf As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_ocf, ColumnNames.Obra_ocf))

        End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_ocf, ColumnNames.Obra_ocf), Value)
		End Set
	End Property

	''' <summary>
	''' Matches the Bit parameter type; the string twin converts through GetBooleanAsString and
	''' SetBooleanAsString.
	''' </summary>
	Public Overridable Property AlterarParcialContAprov_ocf As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.AlterarParcialContAprov_ocf, ColumnNames.AlterarParcialContAprov_ocf))

        End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.AlterarParcialContAprov_ocf, ColumnNames.AlterarParcialContAprov_ocf), Value)
		End Set
	End Property

	''' <summary>
	''' The string form checks the null flag before reading, so a null column reads back as an empty
	''' string instead of going through GetIntegerAsString.
	''' </summary>
	Public Overridable Property s_Num_ocf As String
		Get
			If IsColumnNull(ColumnNames.Num_ocf) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ocf, ColumnNames.Num_ocf))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty string sets the column to database null; any other text is converted by
			' SetIntegerAsString and then stored through the typed Num_ocf setter.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_ocf)
			Else
				Me.Num_ocf = MyBase.SetIntegerAsString(Value)
			End If
		End Set

	End Property


	''' <summary>
	''' Same pattern as s_Num_ocf: empty text sets null, and other text is parsed with
	''' SetShortAsString before assignment.
	''' </summary>
	Public Overridable Property s_Empresa_ocf As String
		Get
			If IsColumnNull(ColumnNames.Empresa_ocf) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ocf, ColumnNames.Empresa_ocf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_ocf)
			Else
				Me.Empresa_ocf = MyBase.SetShortAsString(Value)
			End If
		End Set

	End Property


	''' <summary>
	''' Even for a string column, an empty value becomes database null rather than an empty string,
	''' so blank text cannot be stored through this property.
	''' </summary>
	Public Overridable Property s_Obra_ocf As String
		Get
			If IsColumnNull(ColumnNames.Obra_ocf) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_ocf, ColumnNames.Obra_ocf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Obra_ocf)
			Else
				Me.Obra_ocf = MyBase.SetStringAsString(Value)
			End If
		End Set

	End Property


	''' <summary>
	''' The text is parsed with SetBooleanAsString; empty text sets the column to null, which the
	''' typed Boolean property cannot express.
	''' </summary>
	Public Overridable Property s_AlterarParcialContAprov_ocf As String
		Get
			If IsColumnNull(ColumnNames.AlterarParcialContAprov_ocf) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AlterarParcialContAprov_ocf, ColumnNames.AlterarParcialContAprov_ocf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.AlterarParcialContAprov_ocf)
			Else
				Me.AlterarParcialContAprov_ocf = MyBase.SetBooleanAsString(Value)
			End If
		End Set

	End Property

    ' ---------------------------------------------------------------------------'
    '           Where Clause - Class BUILDER
    ' ---------------------------------------------------------------------------'
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause
        ''' <summary>
        ''' Builds equality filters on this table for the entity's Query; it is created lazily by
        ''' the Where property and keeps a reference to the owning entity.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created once and shared by every cached property of this clause.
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
        ''' Each property getter creates a new WhereParameter and registers it with the Query on
        ''' every read, so reading the same tear-off property twice adds two filters.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ocf() As WhereParameter
                Get
                    ' Every filter uses the Equal operand, the column name from ColumnNames and a
                    ' parameter from Parameters, and is scoped by the entity's QuerySource.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ocf, Parameters.Num_ocf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_ocf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ocf, Parameters.Empresa_ocf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ocf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ocf, Parameters.Obra_ocf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AlterarParcialContAprov_ocf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AlterarParcialContAprov_ocf, Parameters.AlterarParcialContAprov_ocf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Caches the first tear-off result, so repeated reads of Where.Num_ocf register only one
        ''' filter until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Num_ocf() As WhereParameter
            Get
                If _Num_ocf_W Is Nothing Then
                    _Num_ocf_W = TearOff.Num_ocf
                End If
                Return _Num_ocf_W
            End Get
        End Property

        Public ReadOnly Property Empresa_ocf() As WhereParameter
            Get
                If _Empresa_ocf_W Is Nothing Then
                    _Empresa_ocf_W = TearOff.Empresa_ocf
                End If
                Return _Empresa_ocf_W
            End Get
        End Property

        Public ReadOnly Property Obra_ocf() As WhereParameter
            Get
                If _Obra_ocf_W Is Nothing Then
                    _Obra_ocf_W = TearOff.Obra_ocf
                End If
                Return _Obra_ocf_W
            End Get
        End Property

        Public ReadOnly Property AlterarParcialContAprov_ocf() As WhereParameter
            Get
                If _AlterarParcialContAprov_ocf_W Is Nothing Then
                    _AlterarParcialContAprov_ocf_W = TearOff.AlterarParcialContAprov_ocf
                End If
                Return _AlterarParcialContAprov_ocf_W
            End Get
        End Property

        Private _Num_ocf_W As WhereParameter = Nothing
        Private _Empresa_ocf_W As WhereParameter = Nothing
        Private _Obra_ocf_W As WhereParameter = Nothing
        Private _AlterarParcialContAprov_ocf_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the four cached filters and flushes all where parameters from the Query; without
        ''' both steps, a cached object could point at a filter the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_ocf_W = Nothing
            _Empresa_ocf_W = Nothing
            _Obra_ocf_W = Nothing
            _AlterarParcialContAprov_ocf_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' One WhereClause per entity, created on first access and kept for the entity's lifetime.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ' ---------------------------------------------------------------------------'
    '           Aggregate Clause - Class BUILDER
    ' ---------------------------------------------------------------------------'
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause
        ''' <summary>
        ''' Registers aggregate parameters on the entity's Query, following the same caching pattern
        ''' as WhereClause.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created once; reading its properties directly registers a new aggregate
        ''' on every read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
            ''' <summary>
            ''' Builds an AggregateParameter from the column name and its ADODB parameter, then adds
            ''' it to the Query before returning it.
            ''' </summary>
            Public ReadOnly Property Num_ocf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ocf, Parameters.Num_ocf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_ocf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ocf, Parameters.Empresa_ocf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ocf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ocf, Parameters.Obra_ocf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AlterarParcialContAprov_ocf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AlterarParcialContAprov_ocf, Parameters.AlterarParcialContAprov_ocf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Cached wrapper: the first read registers an aggregate through the tear-off, and later
        ''' reads return the same object until AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Num_ocf() As AggregateParameter 
            Get
                If _Num_ocf_W Is Nothing Then
                    _Num_ocf_W = TearOff.Num_ocf
                End If
                Return _Num_ocf_W
            End Get
        End Property

        Public ReadOnly Property Empresa_ocf() As AggregateParameter 
            Get
                If _Empresa_ocf_W Is Nothing Then
                    _Empresa_ocf_W = TearOff.Empresa_ocf
                End If
                Return _Empresa_ocf_W
            End Get
        End Property

        Public ReadOnly Property Obra_ocf() As AggregateParameter 
            Get
                If _Obra_ocf_W Is Nothing Then
                    _Obra_ocf_W = TearOff.Obra_ocf
                End If
                Return _Obra_ocf_W
            End Get
        End Property

        Public ReadOnly Property AlterarParcialContAprov_ocf() As AggregateParameter 
            Get
                If _AlterarParcialContAprov_ocf_W Is Nothing Then
                    _AlterarParcialContAprov_ocf_W = TearOff.AlterarParcialContAprov_ocf
                End If
                Return _AlterarParcialContAprov_ocf_W
            End Get
        End Property

		Private _Num_ocf_W As AggregateParameter  = Nothing
		Private _Empresa_ocf_W As AggregateParameter  = Nothing
		Private _Obra_ocf_W As AggregateParameter  = Nothing
		Private _AlterarParcialContAprov_ocf_W As AggregateParameter  = Nothing

		''' <summary>
		''' Drops the cached aggregates and flushes every aggregate parameter from the Query, so the
		''' next property read registers a fresh one.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_ocf_W = Nothing
		_Empresa_ocf_W = Nothing
		_Obra_ocf_W = Nothing
		_AlterarParcialContAprov_ocf_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

	Private _aggregateClause As AggregateClause = Nothing
    
    ''' <summary>
    ''' Created lazily, one per entity, like the Where property.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
				_aggregateClause = new AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
    
	''' <summary>
	''' Builds a parameterized INSERT that sends every column except the identity Num_ocf and then
	''' reads the new identity back through an output parameter.
	''' </summary>
	Protected overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		Dim updateFields As StringBuilder ' List Tabela
		Dim updateSql As StringBuilder ' Values Parameters
		Dim scopeSql As String

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		updateFields = New StringBuilder
		updateSql = New StringBuilder
		' CreateParameters appends Num_ocf last, so the three value placeholders come first and
		' the trailing output placeholder lines up with Num_ocf, as ADODB placeholders are matched
		' by position.
		CreateParameters(cmd)

		' Each non-key parameter adds a bracketed column name with its @ removed and a ?
		' placeholder; with the three value columns this gives
		' "[Empresa_ocf],[Obra_ocf],[AlterarParcialContAprov_ocf]," and "?,?,?,".
		For Each p As UAUADODB.Parameter In cmd.Parameters
			If p.Name <> _ObrasConfig.Parameters.Num_ocf.Name Then
				updateFields.Append("[")
				updateFields.Append(p.Name.Replace("@", ""))
				updateFields.Append("],")
				updateSql.Append("?,")
			End If
		Next

		Dim parametro As Parameter = New Parameter
		parametro = cmd.Parameters(_ObrasConfig.Parameters.Num_ocf.Name)
		' Marking Num_ocf as output lets the provider write the generated key back into this
		' parameter after execution.
		parametro.Direction = ParameterDirectionEnum.adParamOutput
		' SCOPE_IDENTITY returns the last identity value generated in the current scope, so the
		' key assigned by this INSERT is read rather than one from another session.
		scopeSql = "SELECT {3} = SCOPE_IDENTITY()"

		' ToString(0, Length - 1) trims the trailing comma from both lists, and {3} becomes the
		' final ?, giving "SELECT ? = SCOPE_IDENTITY()" after the INSERT.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " + scopeSql + "  ", New Object() {Me.QuerySource, updateFields.ToString(0, updateFields.Length - 1), updateSql.ToString(0, updateSql.Length - 1), "?"})

		Return cmd

	End Function
    ''' <summary>
    ''' Uses the same four parameters as the insert, including the key, and leaves the SQL text to
    ''' the base GetSQLUpdate.
    ''' </summary>
    Protected overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function
    ''' <summary>
    ''' Only the key parameter is appended, so the DELETE is filtered solely by Num_ocf.
    ''' </summary>
    Protected overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sqlUpdate As StringBuilder = New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.Command

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_ocf)
        ' The declaration block for @Num_ocf comes first so that the WHERE text from
        ' GetWherePrimaryKey can reference it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText +=
            "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd
    End Function

	''' <summary>
	''' The order here is load-bearing for GetInsertCommand: value columns first, then the Num_ocf
	''' key.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Empresa_ocf)
        cmd.Parameters.Append(Parameters.Obra_ocf)
        cmd.Parameters.Append(Parameters.AlterarParcialContAprov_ocf)
        cmd.Parameters.Append(Parameters.Num_ocf)
    End Sub

	''' <summary>
	''' Names the single key column; it has to agree with GetIdentityField and with the parameter
	''' made output in GetInsertCommand.
	''' </summary>
	Protected overrides Function GetPrimaryKeyFields() As String()

		Return New String(){"Num_ocf"}

	End Function

    Protected overrides Function GetIdentityField() As String

        Return "Num_ocf"

    End Function

    ''' <summary>
    ''' Shadows hides any base Item member, so a call through a base-typed reference does not reach
    ''' this version.
    ''' </summary>
    Public Shadows Sub Item(ByVal Index As Integer)

        ' The row is found by rewinding and stepping forward, so the cost grows with the index.
        ' For example, Index 3 means Rewind and then three MoveNext calls. Zero or negative means
        ' Rewind only. An index at or past RowCount is clamped to RowCount - 1 steps, so RowCount
        ' 5 with Index 9 gives four MoveNext calls.
        If Index >= RowCount Then
            Rewind()
            Dim i As Integer = RowCount - 2

            For ix As Integer = 0 To i
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            Rewind()
        Else
            Rewind()
            Dim i As Integer = Index - 1

            For ix As Integer = 0 To i
                MoveNext()
            Next
        End If

    End Sub

	''' <summary>
	''' Created on first access to Joins and registered with the Query once, so later reads return
	''' the same list already attached to the query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
    
	Public ReadOnly Property Joins As JoinsProxy
		Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
		End Get
	End Property
    ''' <summary>
    ''' Wraps one JoinParameter, the join against this table, and exposes per-column join conditions
    ''' and the result columns taken from the joined table.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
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
		''' Both result-column methods pass straight through to the wrapped JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as String)

			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

		End Sub
   
		Public Sub ClearResultColumn()

			Me._joinparameter.ClearResultColumnFromJoinedTable()

		End Sub
   

		''' <summary>
		''' Clears the conditions dictionary and the four cached conditions together; clearing only
		''' one side would leave cached objects that are no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
	
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_ocf_J = Nothing
			Me._Empresa_ocf_J = Nothing
			Me._Obra_ocf_J = Nothing
			Me._AlterarParcialContAprov_ocf_J = Nothing

		End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

            Dim joincon As JoinCondition
            Dim colToAdd As String

            If FromJoinClause Is Nothing Then
                colToAdd = ColumnParameter.Name.Replace("@", "")
            Else
                colToAdd = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' An existing condition under the same key is returned unchanged, so a second call
            ' with a different Operand does not alter the stored condition.
            If Me._joinparameter.JoinConditions.ContainsKey(colToAdd) Then
                joincon = Me._joinparameter.JoinConditions(colToAdd)
            Else
                joincon = new JoinCondition(colToAdd, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joincon)
            End If

            Return joincon
        End Function

        ''' <summary>
        ''' Looks up a condition by bare column name and creates it only when missing, so repeated
        ''' reads never add duplicates to the JoinParameter.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ocf() As JoinCondition
                Get
                        Dim joincon As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_ocf) Then
                            joincon = Me._clause.JoinConditions(ColumnNames.Num_ocf)
                        Else
                            ' New conditions use Equal, the matching ADODB parameter and the table
                            ' name ObrasConfig as their last argument.
                            joincon = New JoinCondition(ColumnNames.Num_ocf, Parameters.Num_ocf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,nothing,"ObrasConfig")
                            Me._clause.AddJoinCondition(joincon)                                  
                        End If

                        Return joincon
                End Get
            End Property

            Public ReadOnly Property Empresa_ocf() As JoinCondition
                Get
                        Dim joincon As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ocf) Then
                            joincon = Me._clause.JoinConditions(ColumnNames.Empresa_ocf)
                        Else
                            joincon = New JoinCondition(ColumnNames.Empresa_ocf, Parameters.Empresa_ocf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,nothing,"ObrasConfig")
                            Me._clause.AddJoinCondition(joincon)                                  
                        End If

                        Return joincon
                End Get
            End Property

            Public ReadOnly Property Obra_ocf() As JoinCondition
                Get
                        Dim joincon As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_ocf) Then
                            joincon = Me._clause.JoinConditions(ColumnNames.Obra_ocf)
                        Else
                            joincon = New JoinCondition(ColumnNames.Obra_ocf, Parameters.Obra_ocf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,nothing,"ObrasConfig")
                            Me._clause.AddJoinCondition(joincon)                                  
                        End If

                        Return joincon
                End Get
            End Property

            Public ReadOnly Property AlterarParcialContAprov_ocf() As JoinCondition
                Get
                        Dim joincon As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.AlterarParcialContAprov_ocf) Then
                            joincon = Me._clause.JoinConditions(ColumnNames.AlterarParcialContAprov_ocf)
                        Else
                            joincon = New JoinCondition(ColumnNames.AlterarParcialContAprov_ocf, Parameters.AlterarParcialContAprov_ocf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,nothing,"ObrasConfig")
                            Me._clause.AddJoinCondition(joincon)                                  
                        End If

                        Return joincon
                End Get
            End Property


            Private _clause As JoinParameter

        End Class

        Private _tearOff As TearOffJoinParameter

		Private _Num_ocf_J As JoinCondition = Nothing
		Private _Empresa_ocf_J As JoinCondition = Nothing
		Private _Obra_ocf_J As JoinCondition = Nothing
		Private _AlterarParcialContAprov_ocf_J As JoinCondition = Nothing

        ''' <summary>
        ''' Caches the condition from the tear-off; ClearJoinConditions resets this cache together
        ''' with the dictionary.
        ''' </summary>
        Public ReadOnly Property Num_ocf() As JoinCondition
            Get
                If _Num_ocf_J Is Nothing Then
                    _Num_ocf_J = TearOff.Num_ocf
                End If
                Return _Num_ocf_J
            End Get
        End Property

        Public ReadOnly Property Empresa_ocf() As JoinCondition
            Get
                If _Empresa_ocf_J Is Nothing Then
                    _Empresa_ocf_J = TearOff.Empresa_ocf
                End If
                Return _Empresa_ocf_J
            End Get
        End Property

        Public ReadOnly Property Obra_ocf() As JoinCondition
            Get
                If _Obra_ocf_J Is Nothing Then
                    _Obra_ocf_J = TearOff.Obra_ocf
                End If
                Return _Obra_ocf_J
            End Get
        End Property

        Public ReadOnly Property AlterarParcialContAprov_ocf() As JoinCondition
            Get
                If _AlterarParcialContAprov_ocf_J Is Nothing Then
                    _AlterarParcialContAprov_ocf_J = TearOff.AlterarParcialContAprov_ocf
                End If
                Return _AlterarParcialContAprov_ocf_J
            End Get
        End Property

        Private _joinparameter As JoinParameter
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias. Otherwise it builds a new JoinClause on every
        ''' read, so cached conditions on one wrapper are not seen by the next, although they share
        ''' the same JoinParameter.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
    #Region "Parameters"
    ''' <summary>
    ''' Every ADODB parameter used by the commands, builders and joins comes from here, and each
    ''' property calls CriaADODBAParameter again on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Num_ocf As UAUADODB.Parameter
            Get
                ' Size 0 is passed for the fixed-size types, while Obra_ocf passes 5 as its
                ' VarChar length.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ocf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_ocf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ocf", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_ocf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_ocf", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property AlterarParcialContAprov_ocf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AlterarParcialContAprov_ocf", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

	End Class
    #End Region

	#Region "CRUDBASELIB"
		''' <summary>
		''' Wraps the null check and rethrows with Throw, which keeps the original stack trace.
		''' </summary>
		Private Sub ValidaDados(ByVal objObrasConfigInfo As ObrasConfigInfo)

			Try
				ValidaDadosNotNull(objObrasConfigInfo)
			Catch ex As Exception
				Throw
			End Try

		End Sub

		Private Sub ValidaDELETE(ByVal Num_ocf as Integer)

		End Sub

		''' <summary>
		''' Only Obra_ocf is checked. The names of failing fields are gathered comma-terminated, so
		''' a single failure gives "Obra_ocf,", which is passed to ExceptionValoresInvalidos.
		''' </summary>
		Private Sub ValidaDadosNotNull(objObrasConfigInfo As ObrasConfigInfo)
			Dim DadosInvalidos As String = ""
			Try

				If (objObrasConfigInfo.Obra_ocf Is Nothing) Then
					DadosInvalidos += "Obra_ocf" & ","
				End If
				If DadosInvalidos <> "" Then
					Throw New ExceptionValoresInvalidos("", DadosInvalidos)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Fills a row in the loaded set from an info object after validation, either reusing the
		''' row that has the same key or adding a new one.
		''' </summary>
		Public Overloads Sub AddNew(ByVal objObrasConfigInfo As ObrasConfigInfo)
			Try
				ValidaDados(objObrasConfigInfo)

				' When rows are loaded, FindByPrimaryKey positions on any row with the same key
				' and a new row is added only if none is found (EOF); otherwise the found row is
				' overwritten.
				If (Me.RowCount <> 0) Then
					Me.FindByPrimaryKey(objObrasConfigInfo)
					If Me.DefaultView.EOF Then
						MyBase.AddNew()
					End If
				Else
					MyBase.AddNew()
				End If

				' Num_ocf is not copied because it is the identity column, generated on insert.
				Me.Empresa_ocf = objObrasConfigInfo.Empresa_ocf
				Me.Obra_ocf = objObrasConfigInfo.Obra_ocf
				Me.AlterarParcialContAprov_ocf = objObrasConfigInfo.AlterarParcialContAprov_ocf
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Validates, delegates to the base Insert, and returns the Num_ocf held by the info after
		''' that call.
		''' </summary>
		Public Overloads Function Insert(ByVal objObrasConfigInfo As ObrasConfigInfo) As Integer
			Try
				ValidaDados(objObrasConfigInfo)
				MyBase.Insert(objObrasConfigInfo)
				Return objObrasConfigInfo.Num_ocf
			Catch ex As Exception
				Throw
			End Try
		End Function

		Public Overloads Sub Alter(ByVal objObrasConfigInfo As ObrasConfigInfo)
			Try
				ValidaDados(objObrasConfigInfo)
				MyBase.Alter(objObrasConfigInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Builds an info that carries only the key and passes it to the other Delete overload.
		''' </summary>
		Public Overloads Sub Delete(ByVal Num_ocf As Integer)
			Try
				ValidaDELETE(Num_ocf)
				Dim objInfo As ObrasConfigInfo = New ObrasConfigInfo()
				objInfo.Num_ocf = Num_ocf
				Delete(objInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		Public Overloads Sub Delete(ByVal objObrasConfigInfo As ObrasConfigInfo)
			Dim objObrasConfig As ObrasConfig = New ObrasConfig()
			Try
				ValidaDELETE(objObrasConfigInfo.Num_ocf)
				' The base Delete runs first; the block below only updates the rows held in memory
				' to match.
				MyBase.Delete(objObrasConfigInfo)

				If (Me.RowCount <> 0) Then
					' Position and filter are saved because FindByPrimaryKey moves the cursor, and
					' RestaurarPosicaoFiltro puts both back once the row is removed.
					MyBase.ArmazenarPosicaoEFiltro()
					Dim objInfo As ObrasConfigInfo = New ObrasConfigInfo()
					objInfo.Num_ocf = objObrasConfigInfo.Num_ocf
					MyBase.FindByPrimaryKey(objInfo)
					If Not Me.DefaultView.EOF Then
						' Deletes only the current row from the view and accepts that change
						' alone, so other pending edits in the set are left untouched.
						Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
						Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
					End If
					MyBase.RestaurarPosicaoFiltro()
				End If
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Copies the current row into a new ObrasConfigInfo, including the key, so the result can
		''' be passed back to Alter or Delete.
		''' </summary>
		Public Function GetInfoData() As ObrasConfigInfo
			Dim objInfo As ObrasConfigInfo = New ObrasConfigInfo()

			' Fields are copied only when there is a current row, that is, when the view is at
			' neither BOF nor EOF. Otherwise the info comes back with its default values.
			If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
				objInfo.Num_ocf = Me.Num_ocf
				objInfo.Empresa_ocf = Me.Empresa_ocf
				objInfo.Obra_ocf = Me.Obra_ocf
				objInfo.AlterarParcialContAprov_ocf = Me.AlterarParcialContAprov_ocf
			End If

			Return objInfo
		End Function
	#End Region

End Class
