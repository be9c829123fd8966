' Maps the Programas table onto an entity derived from SqlClientEntity, whose current row is read
' and written through typed properties and through string-form s_ properties that treat an empty
' string as SQL null. Where, Aggregate and Joins build query criteria on the base Query object,
' and reading one of their column properties is itself what registers a condition. The Get*Command
' overrides build parameterized ADODB commands from one shared, ordered parameter list. The
' methods taking a ProgramasInfo check the required fields and copy values between the info object
' and the current row. Delete also removes the matching row from the loaded recordset while
' keeping the cursor position and filter.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices


''' <summary>
''' MustInherit, so callers use a derived class; the table name set in the constructor feeds every
''' SELECT, INSERT, UPDATE, DELETE and where parameter built here.
''' </summary>
Public MustInherit Class _Programas
    Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' One ADODB field slot per column; each typed property passes its slot to GetField together
	''' with the matching ColumnNames constant.
	''' </summary>
	Private Class MyFields
		Private _Cod_prg As UAUADODB.Field
		Private _Tit_prg As UAUADODB.Field
		Private _Seq_prg As UAUADODB.Field
		Private _Status_prg As UAUADODB.Field
		Private _Anexos_prg As UAUADODB.Field
		Private _Obs_prg As UAUADODB.Field
		Private _AtInat_prg As UAUADODB.Field

		Public Property Cod_prg() As UAUADODB.Field
			Get
				Return _Cod_prg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Cod_prg = Value
			End Set
		End Property
		Public Property Tit_prg() As UAUADODB.Field
			Get
				Return _Tit_prg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Tit_prg = Value
			End Set
		End Property
		Public Property Seq_prg() As UAUADODB.Field
			Get
				Return _Seq_prg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Seq_prg = Value
			End Set
		End Property
		Public Property Status_prg() As UAUADODB.Field
			Get
				Return _Status_prg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Status_prg = Value
			End Set
		End Property
		Public Property Anexos_prg() As UAUADODB.Field
			Get
				Return _Anexos_prg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Anexos_prg = Value
			End Set
		End Property
		Public Property Obs_prg() As UAUADODB.Field
			Get
				Return _Obs_prg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Obs_prg = Value
			End Set
		End Property
		Public Property AtInat_prg() As UAUADODB.Field
			Get
				Return _AtInat_prg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_AtInat_prg = Value
			End Set
		End Property
	End Class

    ''' <summary>
    ''' A single instance per entity, shared by all typed and s_ properties.
    ''' </summary>
    Dim fields As New MyFields()

	Public Sub New()
		' QuerySource must be set before any load or command is built, because LoadAll,
		' LoadByPrimaryKey, the insert and delete commands and the where parameters all read it.
		MyBase.QuerySource = "Programas"
	End Sub

	''' <summary>
	''' Only forwards to the base; the overload below that takes a ProgramasInfo is what fills in
	''' the new row.
	''' </summary>
	Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Selects every column of every row; the table name is concatenated without brackets here,
	''' unlike the other statements.
	''' </summary>
	Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource)
	End Function

	Overridable Function LoadByPrimaryKey(ByVal Cod_prg As String) As Boolean
        Dim parms As ListDictionary = New ListDictionary
        Dim strWhere As String = ""

        ' The key is a new ADODB parameter for Cod_prg (VarChar 30) and the value is the string to
        ' match.
        parms.Add(Parameters.Cod_prg, Cod_prg)

        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        strSQL &= "SELECT " & "* FROM [" & QuerySource & "] WHERE " & strWhere & GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strSQL, parms)

    End Function

	''' <summary>
	''' Cached ProgramasColumnNames for COM callers, who cannot reach the ColumnNames constants
	''' because that class is ComVisible(False).
	''' </summary>
	Dim ali As ProgramasColumnNames
	Public Function ColumnNamesCOM() As ProgramasColumnNames
		' Created on the first call and reused after that, so every call returns the same
		' instance.
		If ali Is Nothing Then
			ali = New ProgramasColumnNames()
		End If

		Return ali
	End Function


    ''' <summary>
    ''' Typed accessors for the current row: String columns go through GetString and SetString and
    ''' Byte columns through GetByte and SetByte. When a column may hold null, check IsColumnNull
    ''' first or use the matching s_ property.
    ''' </summary>
    Public Overridable Property Cod_prg() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cod_prg, ColumnNames.Cod_prg))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Cod_prg, ColumnNames.Cod_prg), Value)
        End Set
    End Property
    Public Overridable Property Tit_prg() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Tit_prg, ColumnNames.Tit_prg))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Tit_prg, ColumnNames.Tit_prg), Value)
        End Set
    End Property
    Public Overridable Property Seq_prg() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Seq_prg, ColumnNames.Seq_prg))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Seq_prg, ColumnNames.Seq_prg), Value)
        End Set
    End Property
    ''' <summary>
    ''' Byte matches the TinyInt parameter declared in Parameters, so values are limited to 0
    ''' through 255.
    ''' </summary>
    Public Overridable Property Status_prg() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Status_prg, ColumnNames.Status_prg))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_prg, ColumnNames.Status_prg), Value)
        End Set
    End Property
    Public Overridable Property Anexos_prg() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_prg, ColumnNames.Anexos_prg))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_prg, ColumnNames.Anexos_prg), Value)
        End Set
    End Property
    Public Overridable Property Obs_prg() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obs_prg, ColumnNames.Obs_prg))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obs_prg, ColumnNames.Obs_prg), Value)
        End Set
    End Property
    Public Overridable Property AtInat_prg() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_prg, ColumnNames.AtInat_prg))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AtInat_prg, ColumnNames.AtInat_prg), Value)
        End Set
    End Property


    ''' <summary>
    ''' String form of each column: null reads back as String.Empty, and assigning String.Empty
    ''' stores null. Any other text goes through the SetXAsString helper and then the typed setter.
    ''' For example, s_Status_prg = "3" sets Status_prg to 3, while s_Status_prg = "" nulls the
    ''' column, and reading it then returns "".
    ''' </summary>
    Public Overridable Property s_Cod_prg() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Cod_prg) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Cod_prg, ColumnNames.Cod_prg))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to "", so assigning Nothing also nulls
            ' the column; a real empty string can only be stored through the typed Cod_prg
            ' property.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Cod_prg)
            Else
                Cod_prg = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Tit_prg() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tit_prg) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Tit_prg, ColumnNames.Tit_prg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Tit_prg)
            Else
                Tit_prg = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Seq_prg() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Seq_prg) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Seq_prg, ColumnNames.Seq_prg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Seq_prg)
            Else
                Seq_prg = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Byte columns use the Byte conversion helpers in both directions, so the text must convert to
    ''' a Byte for the typed setter to accept it.
    ''' </summary>
    Public Overridable Property s_Status_prg() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Status_prg) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_prg, ColumnNames.Status_prg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Status_prg)
            Else
                Status_prg = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Anexos_prg() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_prg) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_prg, ColumnNames.Anexos_prg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_prg)
            Else
                Anexos_prg = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Obs_prg() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obs_prg) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_prg, ColumnNames.Obs_prg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Obs_prg)
            Else
                Obs_prg = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_AtInat_prg() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AtInat_prg) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_prg, ColumnNames.AtInat_prg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.AtInat_prg)
            Else
                AtInat_prg = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created lazily once per entity and then reused, so conditions stay attached to the query
    ''' until WhereClauseReset is called.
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

    ''' <summary>
    ''' Lazily created once per entity, like Where; AggregateClauseReset clears what it has added.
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

    ''' <summary>
    ''' Each column property returns a cached WhereParameter, created on first read through TearOff,
    ''' which adds it to the entity's query. Reading Where.Cod_prg twice therefore yields one
    ''' condition, while reading TearOff.Cod_prg twice adds two separate conditions on the same
    ''' column.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One TearOffWhereParameter per clause, created on first use.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' The first read adds an Equal condition to the query even if the caller never sets a
        ''' value on it.
        ''' </summary>
        Public ReadOnly Property Cod_prg() As WhereParameter
            Get
                If _Cod_prg_W Is Nothing Then
                    _Cod_prg_W = TearOff.Cod_prg
                End If
                Return _Cod_prg_W
            End Get
        End Property
        Public ReadOnly Property Tit_prg() As WhereParameter
            Get
                If _Tit_prg_W Is Nothing Then
                    _Tit_prg_W = TearOff.Tit_prg
                End If
                Return _Tit_prg_W
            End Get
        End Property
        Public ReadOnly Property Seq_prg() As WhereParameter
            Get
                If _Seq_prg_W Is Nothing Then
                    _Seq_prg_W = TearOff.Seq_prg
                End If
                Return _Seq_prg_W
            End Get
        End Property
        Public ReadOnly Property Status_prg() As WhereParameter
            Get
                If _Status_prg_W Is Nothing Then
                    _Status_prg_W = TearOff.Status_prg
                End If
                Return _Status_prg_W
            End Get
        End Property
        Public ReadOnly Property Anexos_prg() As WhereParameter
            Get
                If _Anexos_prg_W Is Nothing Then
                    _Anexos_prg_W = TearOff.Anexos_prg
                End If
                Return _Anexos_prg_W
            End Get
        End Property
        Public ReadOnly Property Obs_prg() As WhereParameter
            Get
                If _Obs_prg_W Is Nothing Then
                    _Obs_prg_W = TearOff.Obs_prg
                End If
                Return _Obs_prg_W
            End Get
        End Property
        Public ReadOnly Property AtInat_prg() As WhereParameter
            Get
                If _AtInat_prg_W Is Nothing Then
                    _AtInat_prg_W = TearOff.AtInat_prg
                End If
                Return _AtInat_prg_W
            End Get
        End Property

        ''' <summary>
        ''' Caches that keep repeated reads of Where.X from adding duplicate conditions; they are
        ''' cleared only by WhereClauseReset.
        ''' </summary>
        Private _Cod_prg_W As WhereParameter = Nothing
        Private _Tit_prg_W As WhereParameter = Nothing
        Private _Seq_prg_W As WhereParameter = Nothing
        Private _Status_prg_W As WhereParameter = Nothing
        Private _Anexos_prg_W As WhereParameter = Nothing
        Private _Obs_prg_W As WhereParameter = Nothing
        Private _AtInat_prg_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the caches and then flushes the query's where parameters, and both steps are
        ''' needed. Flushing alone would leave the caches pointing at removed parameters, so later
        ''' reads would not add them again. Clearing the caches alone would leave the old conditions
        ''' in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Cod_prg_W = Nothing
            _Tit_prg_W = Nothing
            _Seq_prg_W = Nothing
            _Status_prg_W = Nothing
            _Anexos_prg_W = Nothing
            _Obs_prg_W = Nothing
            _AtInat_prg_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives the parameters; TearOffWhereParameter reaches it through
        ''' its clause.
        ''' </summary>
        Private _entity As BusinessEntity
		''' <summary>
		''' Every property read builds a new WhereParameter from the column name, a fresh ADODB
		''' parameter and the Equal operand. It registers that parameter under the entity's
		''' QuerySource and returns it, with no caching or duplicate check.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Cod_prg() As WhereParameter
                Get
                    ' Parameters.Cod_prg creates a new ADODB parameter on each read, so each
                    ' condition gets its own parameter object.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_prg, Parameters.Cod_prg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Tit_prg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tit_prg, Parameters.Tit_prg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Seq_prg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Seq_prg, Parameters.Seq_prg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Status_prg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_prg, Parameters.Status_prg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Anexos_prg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_prg, Parameters.Anexos_prg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Obs_prg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_prg, Parameters.Obs_prg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property AtInat_prg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_prg, Parameters.AtInat_prg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
    End Class

    ''' <summary>
    ''' Same pattern as WhereClause: the column properties cache the AggregateParameter from their
    ''' first TearOff read, and TearOff adds a new one to the query on every read.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One TearOffAggregateParameter per clause, created on first use.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' The first read registers an aggregate parameter for Cod_prg with the query.
        ''' </summary>
        Public ReadOnly Property Cod_prg() As AggregateParameter
            Get
                If _Cod_prg_W Is Nothing Then
                    _Cod_prg_W = TearOff.Cod_prg
                End If
                Return _Cod_prg_W
            End Get
        End Property
        Public ReadOnly Property Tit_prg() As AggregateParameter
            Get
                If _Tit_prg_W Is Nothing Then
                    _Tit_prg_W = TearOff.Tit_prg
                End If
                Return _Tit_prg_W
            End Get
        End Property
        Public ReadOnly Property Seq_prg() As AggregateParameter
            Get
                If _Seq_prg_W Is Nothing Then
                    _Seq_prg_W = TearOff.Seq_prg
                End If
                Return _Seq_prg_W
            End Get
        End Property
        Public ReadOnly Property Status_prg() As AggregateParameter
            Get
                If _Status_prg_W Is Nothing Then
                    _Status_prg_W = TearOff.Status_prg
                End If
                Return _Status_prg_W
            End Get
        End Property
        Public ReadOnly Property Anexos_prg() As AggregateParameter
            Get
                If _Anexos_prg_W Is Nothing Then
                    _Anexos_prg_W = TearOff.Anexos_prg
                End If
                Return _Anexos_prg_W
            End Get
        End Property
        Public ReadOnly Property Obs_prg() As AggregateParameter
            Get
                If _Obs_prg_W Is Nothing Then
                    _Obs_prg_W = TearOff.Obs_prg
                End If
                Return _Obs_prg_W
            End Get
        End Property
        Public ReadOnly Property AtInat_prg() As AggregateParameter
            Get
                If _AtInat_prg_W Is Nothing Then
                    _AtInat_prg_W = TearOff.AtInat_prg
                End If
                Return _AtInat_prg_W
            End Get
        End Property

        ''' <summary>
        ''' Caches cleared only by AggregateClauseReset.
        ''' </summary>
        Private _Cod_prg_W As AggregateParameter = Nothing
        Private _Tit_prg_W As AggregateParameter = Nothing
        Private _Seq_prg_W As AggregateParameter = Nothing
        Private _Status_prg_W As AggregateParameter = Nothing
        Private _Anexos_prg_W As AggregateParameter = Nothing
        Private _Obs_prg_W As AggregateParameter = Nothing
        Private _AtInat_prg_W As AggregateParameter = Nothing

        ''' <summary>
        ''' As with WhereClauseReset, the caches and the query's aggregate list must both be
        ''' cleared, or later reads of the clause would return parameters the query no longer holds.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Cod_prg_W = Nothing
        _Tit_prg_W = Nothing
        _Seq_prg_W = Nothing
        _Status_prg_W = Nothing
        _Anexos_prg_W = Nothing
        _Obs_prg_W = Nothing
        _AtInat_prg_W = Nothing
        	Me._entity.Query.FlushAggregateParameters()

        End Sub

    	''' <summary>
    	''' The entity whose Query collects the aggregate parameters.
    	''' </summary>
    	Private _entity As BusinessEntity

		''' <summary>
		''' Each read creates and registers a new AggregateParameter, so reading the same column
		''' twice adds it twice.
		''' </summary>
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
			End Sub
		
		
		Public ReadOnly Property Cod_prg() As AggregateParameter
            Get
                ' Unlike the where tear-off, no table name is passed; the parameter is added with
                ' only the column name and its ADODB parameter.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_prg, Parameters.Cod_prg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
				End Get
		End Property

		Public ReadOnly Property Tit_prg() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tit_prg, Parameters.Tit_prg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
				End Get
		End Property

		Public ReadOnly Property Seq_prg() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Seq_prg, Parameters.Seq_prg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
				End Get
		End Property

		Public ReadOnly Property Status_prg() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_prg, Parameters.Status_prg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
				End Get
		End Property

		Public ReadOnly Property Anexos_prg() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_prg, Parameters.Anexos_prg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
				End Get
		End Property

		Public ReadOnly Property Obs_prg() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_prg, Parameters.Obs_prg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
				End Get
		End Property

		Public ReadOnly Property AtInat_prg() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_prg, Parameters.AtInat_prg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
				End Get
		End Property


				Private _clause as AggregateClause
		End Class
	End Class

	''' <summary>
	''' Builds the column list and the placeholder list from the same parameter collection, in the
	''' same order, so each positional "?" matches its column. With the seven parameters from
	''' CreateParameters this gives INSERT INTO [Programas] ([Cod_prg],[Tit_prg],...,[AtInat_prg])
	''' VALUES (?,?,?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim campos As New System.Text.StringBuilder
		Dim valores As New System.Text.StringBuilder

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		For Each param As UAUADODB.Parameter In cmd.Parameters
			campos.Append("[")
			' The column name is the parameter name without "@", for example "@Tit_prg" becomes
			' "Tit_prg", so parameter names must match the column names exactly.
			campos.Append(param.Name.Replace("@", ""))
			campos.Append("],")
			valores.Append("?,")
		Next


		' ToString(0, Length - 1) drops the trailing comma and needs at least one parameter; with
		' an empty collection the length would be -1 and the call would throw.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' Uses the same seven parameters as the insert; the SQL text comes from the base GetSQLUpdate,
	''' built from this parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Only the key parameter is appended; its declaration text comes first and is followed by the
	''' DELETE filtered by GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim declaraParametro As New System.Text.StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Cod_prg)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += ("DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey())

        Return cmd

    End Function

    ''' <summary>
    ''' Shared by the insert and update commands; the order set here is the column order of the
    ''' INSERT and the order in which the placeholders are bound.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Cod_prg)
        cmd.Parameters.Append(Parameters.Tit_prg)
        cmd.Parameters.Append(Parameters.Seq_prg)
        cmd.Parameters.Append(Parameters.Status_prg)
        cmd.Parameters.Append(Parameters.Anexos_prg)
        cmd.Parameters.Append(Parameters.Obs_prg)
        cmd.Parameters.Append(Parameters.AtInat_prg)

    End Sub

    ''' <summary>
    ''' Cod_prg is the only key column, matching the single parameter used by LoadByPrimaryKey,
    ''' GetDeleteCommand and FindByPrimaryKey lookups.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Cod_prg"}

    End Function

    ''' <summary>
    ''' Each Shared property creates a new ADODB parameter on every read, with the column name
    ''' prefixed by "@", the SQL type and the size. The VarChar sizes are 30, 100, 10 and 255.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

		Public Shared ReadOnly Property Cod_prg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_prg", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Tit_prg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tit_prg", SqlDbType.VarChar, 100)
			End Get
		End Property

		Public Shared ReadOnly Property Seq_prg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Seq_prg", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Status_prg() As UAUADODB.Parameter
			Get
				' TinyInt columns are declared with size 0, unlike the VarChar ones, which carry
				' their length.
				Return UAUADODBUtil.CriaADODBAParameter("@Status_prg", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_prg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_prg", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obs_prg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obs_prg", SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property AtInat_prg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_prg", SqlDbType.TinyInt, 0)
			End Get
		End Property

    End Class

    ''' <summary>
    ''' COM-visible instance wrapper that returns the same strings as the ColumnNames constants,
    ''' reached through ColumnNamesCOM.
    ''' </summary>
    <ComClass()> Public Class ProgramasColumnNames

		Public ReadOnly Property Cod_prg() As String
            Get
                Return ColumnNames.Cod_prg
            End Get
        End Property
        Public ReadOnly Property Tit_prg() As String
            Get
                Return ColumnNames.Tit_prg
            End Get
        End Property
        Public ReadOnly Property Seq_prg() As String
            Get
                Return ColumnNames.Seq_prg
            End Get
        End Property
        Public ReadOnly Property Status_prg() As String
            Get
                Return ColumnNames.Status_prg
            End Get
        End Property
        Public ReadOnly Property Anexos_prg() As String
            Get
                Return ColumnNames.Anexos_prg
            End Get
        End Property
        Public ReadOnly Property Obs_prg() As String
            Get
                Return ColumnNames.Obs_prg
            End Get
        End Property
        Public ReadOnly Property AtInat_prg() As String
            Get
                Return ColumnNames.AtInat_prg
            End Get
        End Property

    End Class
	
	''' <summary>
	''' Column names used as field keys, where parameter columns and join lookup keys; each
	''' parameter name in Parameters is one of these with "@" in front.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames
        Public Const Cod_prg As String = "Cod_prg"
        Public Const Tit_prg As String = "Tit_prg"
        Public Const Seq_prg As String = "Seq_prg"
        Public Const Status_prg As String = "Status_prg"
        Public Const Anexos_prg As String = "Anexos_prg"
        Public Const Obs_prg As String = "Obs_prg"
        Public Const AtInat_prg As String = "AtInat_prg"

    End Class


    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward Index times, so the cost grows with
    ''' Index. With RowCount 5, Item(2) lands on the third row, Item(0) or any negative index lands
    ''' on the first, and Item(5) or more moves to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With RowCount 0, every non-negative Index takes this branch and the loop below runs zero
        ' times, so only Rewind happens.
        If Index >= Me.RowCount Then
            Me.Rewind()

            ' Rewind sits on the first row, so RowCount - 1 moves reach the last row; with
            ' RowCount 5 the loop runs for i = 0 to 3, four moves in all.
            For i = 0 To RowCount - 2
                Me.MoveNext()
            Next i
            Exit Sub
        End If


        If Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If

        Me.Rewind()
        ' Index moves from the first row: Index 2 runs i = 0 and 1, two moves, landing on the
        ' third row.
        For i = 0 To Index - 1
            Me.MoveNext()
        Next i

    End Sub


#Region "Class JoinsProxy"

    ''' <summary>
    ''' Created on the first read and registered with Query.SetJoins at that moment, so the query
    ''' holds the same proxy that callers fill in.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins

        End Get
    End Property

    ''' <summary>
    ''' The indexer wraps the stored join parameter for an alias in a new JoinClause on each lookup,
    ''' or returns Nothing when no join has that alias. The clause's cached conditions therefore do
    ''' not carry over between lookups; the tear-off's key lookup finds conditions already stored.
    ''' </summary>
    <ComVisible(False)> Public class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Operates on one join parameter: it adds result columns from the joined table and adds or
    ''' reuses join conditions, either per column through TearOff or from any parameter through
    ''' AddJoinCondition.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
		End Sub
		
        ''' <summary>
        ''' One TearOffJoinParameter per JoinClause, built over the same join parameter.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

		Private _tearOff As TearOffJoinParameter

		Private _joinparameter As JoinParameter

		''' <summary>
		''' Adds a column of the joined table to the result set.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the join parameter's conditions together with every cached column condition;
        ''' clearing only one of them would leave the caches returning conditions the join no longer
        ''' holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Cod_prg_J = Nothing
            Me._Tit_prg_J = Nothing
            Me._Seq_prg_J = Nothing
            Me._Status_prg_J = Nothing
            Me._Anexos_prg_J = Nothing
            Me._Obs_prg_J = Nothing
            Me._AtInat_prg_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
   			Dim fromColumn As String

            If FromJoinClause Is Nothing Then
                'entity column
                fromColumn = ColumnParameter.Name.Replace("@", "")
            Else
                'joined column
                fromColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

			Dim condition as JoinCondition
            If Me._joinparameter.JoinConditions.ContainsKey(fromColumn) Then
                condition = Me._joinparameter.JoinConditions(fromColumn)
                Return condition
            Else
                ' Built with Nothing as the last argument, whereas the tear-off properties pass
                ' "Programas" there.
                condition = New JoinCondition(fromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
            End If

            Me._joinparameter.AddJoinCondition(condition)
            Return condition
        End Function

        ''' <summary>
        ''' Cached after the first read; the tear-off reuses a condition already stored under the
        ''' column name.
        ''' </summary>
        Public ReadOnly Property Cod_prg() As JoinCondition
            Get
                If _Cod_prg_J Is Nothing Then
                    _Cod_prg_J = TearOff.Cod_prg
                End If
                Return _Cod_prg_J
            End Get
        End Property
        Public ReadOnly Property Tit_prg() As JoinCondition
            Get
                If _Tit_prg_J Is Nothing Then
                    _Tit_prg_J = TearOff.Tit_prg
                End If
                Return _Tit_prg_J
            End Get
        End Property
        Public ReadOnly Property Seq_prg() As JoinCondition
            Get
                If _Seq_prg_J Is Nothing Then
                    _Seq_prg_J = TearOff.Seq_prg
                End If
                Return _Seq_prg_J
            End Get
        End Property
        Public ReadOnly Property Status_prg() As JoinCondition
            Get
                If _Status_prg_J Is Nothing Then
                    _Status_prg_J = TearOff.Status_prg
                End If
                Return _Status_prg_J
            End Get
        End Property
        Public ReadOnly Property Anexos_prg() As JoinCondition
            Get
                If _Anexos_prg_J Is Nothing Then
                    _Anexos_prg_J = TearOff.Anexos_prg
                End If
                Return _Anexos_prg_J
            End Get
        End Property
        Public ReadOnly Property Obs_prg() As JoinCondition
            Get
                If _Obs_prg_J Is Nothing Then
                    _Obs_prg_J = TearOff.Obs_prg
                End If
                Return _Obs_prg_J
            End Get
        End Property
        Public ReadOnly Property AtInat_prg() As JoinCondition
            Get
                If _AtInat_prg_J Is Nothing Then
                    _AtInat_prg_J = TearOff.AtInat_prg
                End If
                Return _AtInat_prg_J
            End Get
        End Property

        ''' <summary>
        ''' Caches cleared by ClearJoinConditions.
        ''' </summary>
        Private _Cod_prg_J As JoinCondition = Nothing
        Private _Tit_prg_J As JoinCondition = Nothing
        Private _Seq_prg_J As JoinCondition = Nothing
        Private _Status_prg_J As JoinCondition = Nothing
        Private _Anexos_prg_J As JoinCondition = Nothing
        Private _Obs_prg_J As JoinCondition = Nothing
        Private _AtInat_prg_J As JoinCondition = Nothing

        ''' <summary>
        ''' Each property first looks for a condition stored under the column name and returns it.
        ''' Only when none exists does it create an Equal condition tagged "Programas" and add it.
        ''' Unlike the where tear-off, repeated reads here add no duplicates.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

            Public ReadOnly Property Cod_prg() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey("Cod_prg") Then
                    where = Me._clause.JoinConditions("Cod_prg")
                Else
                    where = New JoinCondition(ColumnNames.Cod_prg, Parameters.Cod_prg, "", WhereParameter.Operand.Equal, False, Nothing, "Programas")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
            End Property
            Public ReadOnly Property Tit_prg() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey("Tit_prg") Then
                    where = Me._clause.JoinConditions("Tit_prg")
                Else
                    where = New JoinCondition(ColumnNames.Tit_prg, Parameters.Tit_prg, "", WhereParameter.Operand.Equal, False, Nothing, "Programas")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
            End Property
            Public ReadOnly Property Seq_prg() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey("Seq_prg") Then
                    where = Me._clause.JoinConditions("Seq_prg")
                Else
                    where = New JoinCondition(ColumnNames.Seq_prg, Parameters.Seq_prg, "", WhereParameter.Operand.Equal, False, Nothing, "Programas")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
            End Property
            Public ReadOnly Property Status_prg() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey("Status_prg") Then
                    where = Me._clause.JoinConditions("Status_prg")
                Else
                    where = New JoinCondition(ColumnNames.Status_prg, Parameters.Status_prg, "", WhereParameter.Operand.Equal, False, Nothing, "Programas")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
            End Property
            Public ReadOnly Property Anexos_prg() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey("Anexos_prg") Then
                    where = Me._clause.JoinConditions("Anexos_prg")
                Else
                    where = New JoinCondition(ColumnNames.Anexos_prg, Parameters.Anexos_prg, "", WhereParameter.Operand.Equal, False, Nothing, "Programas")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
            End Property
            Public ReadOnly Property Obs_prg() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey("Obs_prg") Then
                    where = Me._clause.JoinConditions("Obs_prg")
                Else
                    where = New JoinCondition(ColumnNames.Obs_prg, Parameters.Obs_prg, "", WhereParameter.Operand.Equal, False, Nothing, "Programas")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
            End Property
            Public ReadOnly Property AtInat_prg() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey("AtInat_prg") Then
                    where = Me._clause.JoinConditions("AtInat_prg")
                Else
                    where = New JoinCondition(ColumnNames.AtInat_prg, Parameters.AtInat_prg, "", WhereParameter.Operand.Equal, False, Nothing, "Programas")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
            End Property


            ''' <summary>
            ''' The join parameter that holds the conditions these properties look up and add.
            ''' </summary>
            private _clause as JoinParameter

		End Class
    End Class

		
#End Region	

	''' <summary>
	''' Runs only the not-null check; Throw rethrows the original exception with its stack trace
	''' kept.
	''' </summary>
	Private Sub ValidaDados(ByVal objProgramasInfo As ProgramasInfo)
		Try
			ValidaDadosNotNull(objProgramasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub


	Private Sub ValidaDELETE(ByVal Cod_prg As String)
	End Sub


	''' <summary>
	''' Collects every required field that is Nothing and raises one exception that names them all.
	''' For example, Cod_prg and Obs_prg missing give "Cod_prg,Obs_prg," with a trailing comma. Byte
	''' columns are not checked, since a value type cannot be Nothing.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objProgramasInfo As ProgramasInfo)
		Dim strCamposNull As String = ""
 
		Try

			If objProgramasInfo.Cod_prg Is Nothing Then
				strCamposNull &= "Cod_prg,"
			End If
			If objProgramasInfo.Tit_prg Is Nothing Then
				strCamposNull &= "Tit_prg,"
			End If
			If objProgramasInfo.Obs_prg Is Nothing Then
				strCamposNull &= "Obs_prg,"
			End If

			'VERIFICA SE TEM ALGUM CAMPO QUE É NULO E NÃO PODE
			If strCamposNull <> "" Then
				' Raised only after all three fields have been checked, so the caller sees every
				' missing field at once.
				Throw (New Talledex.UAU.DAL.ExceptionValoresInvalidos("", strCamposNull))
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub


	'' Programas
	Public Overloads Sub AddNew(ByVal objProgramasInfo As Talledex.UAU.Repositorio.ProgramasInfo)
		' Validates first, then picks the row to fill. When rows are loaded, FindByPrimaryKey
		' looks for the info's key, and a new row is added only when the search ends at EOF;
		' otherwise the matching row is overwritten. When no rows are loaded, a new row is added
		' directly. For example, with "X" already loaded, AddNew for key "X" updates that row
		' instead of adding a second one.
		Try
			ValidaDados(objProgramasInfo)

			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objProgramasInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Every column is then written to whichever row is current, found or new.
			Me.Cod_prg = objProgramasInfo.Cod_prg
			Me.Tit_prg = objProgramasInfo.Tit_prg
			' Seq_prg and Anexos_prg are the only columns whose null state is copied across; the
			' rest are assigned directly.
			If objProgramasInfo.IsColumnNull(objProgramasInfo.ColumnNames().Seq_prg) Then
				Me.SetColumnNull(objProgramasInfo.ColumnNames().Seq_prg)
			Else
				Me.Seq_prg = objProgramasInfo.Seq_prg
			End If
			Me.Status_prg = objProgramasInfo.Status_prg
			If objProgramasInfo.IsColumnNull(objProgramasInfo.ColumnNames().Anexos_prg) Then
				Me.SetColumnNull(objProgramasInfo.ColumnNames().Anexos_prg)
			Else
				Me.Anexos_prg = objProgramasInfo.Anexos_prg
			End If
			Me.Obs_prg = objProgramasInfo.Obs_prg
			Me.AtInat_prg = objProgramasInfo.AtInat_prg

        Catch ex As Exception
            Throw
        End Try
    End Sub
	
	Public Sub Insert(ByVal objProgramasInfo As Talledex.UAU.Repositorio.ProgramasInfo)
        Try
            ' The info is validated before the base receives it, so missing required fields raise
            ' ExceptionValoresInvalidos first.
            ValidaDados(objProgramasInfo)
            MyBase.Insert(objProgramasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

	Public Sub Alter(ByVal objProgramasInfo As Talledex.UAU.Repositorio.ProgramasInfo)
        Try
            ' Same validation as Insert before the base Alter runs.
            ValidaDados(objProgramasInfo)
            MyBase.Alter(objProgramasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

	Public Sub Delete(ByVal Cod_prg As String)

		Try
			' Builds an info that carries only the key and passes it to the other overload, which
			' does not run ValidaDados, so the empty non-key fields are allowed.
			ValidaDELETE(Cod_prg)
			Dim _Programas As Talledex.UAU.Repositorio.ProgramasInfo = New Talledex.UAU.Repositorio.ProgramasInfo()

			_Programas.Cod_prg = Cod_prg
			Delete(_Programas)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Sub Delete(ByVal objProgramasInfo As Talledex.UAU.Repositorio.ProgramasInfo)
		Dim objProgramas As New Programas

		Try
			ValidaDELETE(objProgramasInfo.Cod_prg)
			' After the base Delete, the matching row is also removed from the loaded recordset so
			' it no longer shows the deleted row.
			MyBase.Delete(objProgramasInfo)

            If Me.RowCount <> 0 Then

                ' Saved before FindByPrimaryKey moves the cursor, and restored at the end, so the
                ' caller keeps its position and filter.
                Me.ArmazenarPosicaoEFiltro()

                Dim objProgramasPesq As Talledex.UAU.Repositorio.ProgramasInfo = New Talledex.UAU.Repositorio.ProgramasInfo()

                objProgramasPesq.Cod_prg = objProgramasInfo.Cod_prg

                Me.FindByPrimaryKey(objProgramasPesq)
                ' EOF after the search means the key is not loaded, and then nothing is removed
                ' locally.
                If Not Me.DefaultView.EOF Then
                    ' Both calls affect only the current row, so other pending changes in the
                    ' recordset are left as they are.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

	Public Function GetInfoData() As Talledex.UAU.Repositorio.ProgramasInfo
		Dim objProgramasInfo As Talledex.UAU.Repositorio.ProgramasInfo = New Talledex.UAU.Repositorio.ProgramasInfo()

		' The returned info stays empty when BOF or EOF is true, that is when the view has no
		' current row.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			' Seq_prg and Anexos_prg are copied only when not null, so a null column leaves the
			' info's own field unset; the other columns are copied directly.
			objProgramasInfo.Cod_prg = Me.Cod_prg
			objProgramasInfo.Tit_prg = Me.Tit_prg
			If Not Me.IsColumnNull("Seq_prg") Then
				objProgramasInfo.Seq_prg = Me.Seq_prg
			End If
			objProgramasInfo.Status_prg = Me.Status_prg
			If Not Me.IsColumnNull("Anexos_prg") Then
				objProgramasInfo.Anexos_prg = Me.Anexos_prg
			End If
			objProgramasInfo.Obs_prg = Me.Obs_prg
			objProgramasInfo.AtInat_prg = Me.AtInat_prg

		End If

		Return objProgramasInfo
	End Function

End Class
