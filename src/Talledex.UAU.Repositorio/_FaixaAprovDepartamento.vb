' Maps the FaixaAprovDepartamento table onto an ADODB-backed entity: the constructor sets
' QuerySource, and every SQL statement built here and every clause it registers with the base
' Query uses that table name. Typed properties read and write the current recordset row through
' the base GetField and the Get/Set helpers, and the s_ variants turn SQL nulls into empty strings
' and back. Where, Aggregate and Joins create their builder objects lazily and add parameters to
' the shared base Query as their properties are first read. The insert, update and delete commands
' are built from the Parameters factory, and the Info-based AddNew, Insert, Alter and Delete
' validate the record before calling the base class.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

'==========================================
'	Class:			_FaixaAprovDepartamento
'	Schema Table:	FaixaAprovDepartamento
'	Schema:			dbo
'	DataBase		WS_UAU
'==========================================
'
Partial Public MustInherit Class _FaixaAprovDepartamento
    Inherits SqlClientEntity
    '
    Public Sub New()
        ' Every SQL string and clause registration in this class reads QuerySource, so it must be
        ' set before any load, insert, update or delete runs.
        Me.QuerySource = "FaixaAprovDepartamento"
    End Sub

    '
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    '
    Public Function LoadAll() As Boolean
        ' No parameters are passed, so the base runs the text as it stands and returns what
        ' LoadFromSql reports.
        Dim parameters As System.Collections.Specialized.ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    '
    Overloads Public Overridable Function LoadByPrimaryKey(ByVal CodCadCargos_fApDep As String, ByVal CodCadDepartamentos_fApDep As String, ByVal NumEstAp_fApDep As Integer) As Boolean
        ' The parameters are added in the order Departamentos, NumEstAp, Cargos. GetDeleteCommand
        ' appends its parameters in the same order. GetPrimaryKeyFields lists the key columns in a
        ' different order (Cargos, Departamentos, NumEstAp), so keep all three lists in mind when
        ' changing the key.
        Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary
        Dim wherePK As String = ""
        '
        ' Create Parameters
        '
        parameters.Add(_FaixaAprovDepartamento.Parameters.CodCadDepartamentos_fApDep, CodCadDepartamentos_fApDep)
        parameters.Add(_FaixaAprovDepartamento.Parameters.NumEstAp_fApDep, NumEstAp_fApDep)
        parameters.Add(_FaixaAprovDepartamento.Parameters.CodCadCargos_fApDep, CodCadCargos_fApDep)

        '
        Dim sql As String
        ' The statement starts with the parameter declarations built from the dictionary, and the
        ' SELECT is appended to that text.
        sql = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' wherePK is still empty at this point, so the text ends in "WHERE ". The real key
        ' condition from GetWherePrimaryKey is appended in the Return statement, and that order
        ' must be kept, or the SELECT ends with a dangling WHERE.
        sql = sql + "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePK
        wherePK = MyBase.GetWherePrimaryKey
        '
        Return MyBase.LoadFromSql(sql + wherePK, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Each property calls the factory on every read, so each caller gets a new Parameter object
    ''' rather than a shared one. The two code columns are VarChar of length 5. The Int and TinyInt
    ''' columns pass size 0, and TinyInt matches the Byte type of Sequencia_fApDep.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters
        '
        Public Shared ReadOnly Property CodCadDepartamentos_fApDep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCadDepartamentos_fApDep", Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        '
        Public Shared ReadOnly Property NumFaixaAp_fApDep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumFaixaAp_fApDep", Data.SqlDbType.Int, 0)
            End Get
        End Property
        '
        Public Shared ReadOnly Property NumEstAp_fApDep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumEstAp_fApDep", Data.SqlDbType.Int, 0)
            End Get
        End Property
        '
        Public Shared ReadOnly Property CodCadCargos_fApDep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCadCargos_fApDep", Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        '
        Public Shared ReadOnly Property Sequencia_fApDep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Sequencia_fApDep", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants give the column names used as keys by WhereParameter, AggregateParameter and
    ''' the join-condition lookups in TearOffJoinParameter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        '
        Public Const CodCadDepartamentos_fApDep As String = "CodCadDepartamentos_fApDep"
        Public Const NumFaixaAp_fApDep As String = "NumFaixaAp_fApDep"
        Public Const NumEstAp_fApDep As String = "NumEstAp_fApDep"
        Public Const CodCadCargos_fApDep As String = "CodCadCargos_fApDep"
        Public Const Sequencia_fApDep As String = "Sequencia_fApDep"

    End Class


    ''' <summary>
    ''' This is a COM-exposed copy of ColumnNames. It uses instance properties because COM clients
    ''' cannot read shared constants, and its values must stay identical to the constants above.
    ''' </summary>
    <ComClass()> Public Class FaixaAprovDepartamentoColumnNames
        '
        Public ReadOnly Property CodCadDepartamentos_fApDep() As String
            Get
                Return "CodCadDepartamentos_fApDep"
            End Get
        End Property

        Public ReadOnly Property NumFaixaAp_fApDep() As String
            Get
                Return "NumFaixaAp_fApDep"
            End Get
        End Property

        Public ReadOnly Property NumEstAp_fApDep() As String
            Get
                Return "NumEstAp_fApDep"
            End Get
        End Property

        Public ReadOnly Property CodCadCargos_fApDep() As String
            Get
                Return "CodCadCargos_fApDep"
            End Get
        End Property

        Public ReadOnly Property Sequencia_fApDep() As String
            Get
                Return "Sequencia_fApDep"
            End Get
        End Property

    End Class

    '
    Public Function ColumnNamesCOM() As _FaixaAprovDepartamento.FaixaAprovDepartamentoColumnNames
        ' A Static local in an instance method lives once per entity instance, so each entity
        ' builds its column-name object on the first call and returns that same object afterwards.
        Static objColumnNames As _FaixaAprovDepartamento.FaixaAprovDepartamentoColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New _FaixaAprovDepartamento.FaixaAprovDepartamentoColumnNames
        End If
        Return objColumnNames
    End Function

    '
    Private fields As MyFields = New MyFields

    '
    Private Class MyFields
        ''' <summary>
        ''' This class has one Field slot per column. Each slot is passed together with the column
        ''' name into MyBase.GetField on every typed get and set below.
        ''' </summary>
        Public Property CodCadDepartamentos_fApDep() As UAUADODB.Field
        Public Property NumFaixaAp_fApDep() As UAUADODB.Field
        Public Property NumEstAp_fApDep() As UAUADODB.Field
        Public Property CodCadCargos_fApDep() As UAUADODB.Field
        Public Property Sequencia_fApDep() As UAUADODB.Field
    End Class

    '
    ''' <summary>
    ''' Busca o valor do campo CodCadDepartamentos_fApDep
    ''' </summary>
    Public Overridable Property CodCadDepartamentos_fApDep() As String
        Get
            ' The string getters and setters hand the field slot and the literal column name to
            ' the base class. The literal must match the recordset column name exactly.
            Return MyBase.GetString(MyBase.GetField(fields.CodCadDepartamentos_fApDep, "CodCadDepartamentos_fApDep"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodCadDepartamentos_fApDep, "CodCadDepartamentos_fApDep"), Value)
        End Set
    End Property

    '
    ''' <summary>
    ''' Busca o valor do campo NumFaixaAp_fApDep
    ''' </summary>
    Public Overridable Property NumFaixaAp_fApDep() As Integer
        Get
            ' A null column value is not turned into anything special here; the base GetInteger
            ' decides what comes back. Use s_NumFaixaAp_fApDep when a null must show up as an
            ' empty string.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumFaixaAp_fApDep, "NumFaixaAp_fApDep"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumFaixaAp_fApDep, "NumFaixaAp_fApDep"), Value)
        End Set
    End Property

    '
    ''' <summary>
    ''' Busca o valor do campo NumEstAp_fApDep
    ''' </summary>
    Public Overridable Property NumEstAp_fApDep() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumEstAp_fApDep, "NumEstAp_fApDep"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumEstAp_fApDep, "NumEstAp_fApDep"), Value)
        End Set
    End Property

    '
    ''' <summary>
    ''' Busca o valor do campo CodCadCargos_fApDep
    ''' </summary>
    Public Overridable Property CodCadCargos_fApDep() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodCadCargos_fApDep, "CodCadCargos_fApDep"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodCadCargos_fApDep, "CodCadCargos_fApDep"), Value)
        End Set
    End Property

    '
    ''' <summary>
    ''' Busca o valor do campo Sequencia_fApDep
    ''' </summary>
    Public Overridable Property Sequencia_fApDep() As Byte
        Get
            ' The column is read as a Byte, so the values run from 0 to 255, matching the TinyInt
            ' parameter.
            Return MyBase.GetByte(MyBase.GetField(fields.Sequencia_fApDep, "Sequencia_fApDep"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Sequencia_fApDep, "Sequencia_fApDep"), Value)
        End Set
    End Property

    '
    Public Overridable Property s_CodCadDepartamentos_fApDep() As String
        Get
            ' A null column reads as String.Empty. For the string columns this means a null and a
            ' stored empty string cannot be told apart through this property.
            If Me.IsColumnNull("CodCadDepartamentos_fApDep") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCadDepartamentos_fApDep, "CodCadDepartamentos_fApDep"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Assigning an empty string stores a SQL null rather than "". Any other text goes
            ' through SetStringAsString and then the typed property, so the same length rules
            ' apply as for a direct set.
            If String.Empty = value Then
                Me.SetColumnNull("CodCadDepartamentos_fApDep")
            Else
                CodCadDepartamentos_fApDep = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumFaixaAp_fApDep() As String
        Get
            If Me.IsColumnNull("NumFaixaAp_fApDep") Then
                Return String.Empty
            Else
                ' GetIntegerAsString formats the stored value. For example, a stored 3 reads as
                ' "3" and a null reads as "".
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumFaixaAp_fApDep, "NumFaixaAp_fApDep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumFaixaAp_fApDep")
            Else
                ' Any non-empty text is parsed by SetIntegerAsString before it reaches the typed
                ' setter, so text that is not a number fails there. An empty string stores a null.
                NumFaixaAp_fApDep = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumEstAp_fApDep() As String
        Get
            If Me.IsColumnNull("NumEstAp_fApDep") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEstAp_fApDep, "NumEstAp_fApDep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumEstAp_fApDep")
            Else
                NumEstAp_fApDep = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodCadCargos_fApDep() As String
        Get
            If Me.IsColumnNull("CodCadCargos_fApDep") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCadCargos_fApDep, "CodCadCargos_fApDep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CodCadCargos_fApDep")
            Else
                CodCadCargos_fApDep = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Sequencia_fApDep() As String
        Get
            If Me.IsColumnNull("Sequencia_fApDep") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Sequencia_fApDep, "Sequencia_fApDep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Sequencia_fApDep")
            Else
                ' The text must parse to a Byte through SetByteAsString. An empty string stores a
                ' null instead of 0.
                Sequencia_fApDep = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    '
    ' WhereClause
    '
    <ComVisible(False)> Public Class WhereClause

        '
        Public Sub New(ByVal entity As BusinessEntity)
            ' The entity is kept so that each tear-off property can register its WhereParameter
            ' with this entity's Query and QuerySource.
            Me._entity = entity
        End Sub

        '
        Public ReadOnly Property [TearOff]() As TearOffWhereParameter
            Get
                ' One tear-off object is created per WhereClause and reused. Its properties,
                ' however, create and register a new WhereParameter on every read.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''
        Private _CodCadDepartamentos_fApDep_W As WhereParameter = Nothing

        ''
        Public ReadOnly Property CodCadDepartamentos_fApDep() As WhereParameter
            Get
                ' The first read creates and registers one equality condition for the column, and
                ' later reads return that same object. To put a second condition on one column,
                ' such as both ends of a range, read TearOff.CodCadDepartamentos_fApDep directly;
                ' each such read registers another condition.
                If _CodCadDepartamentos_fApDep_W Is Nothing Then
                    _CodCadDepartamentos_fApDep_W = TearOff.CodCadDepartamentos_fApDep
                End If
                Return _CodCadDepartamentos_fApDep_W
            End Get
        End Property

        ''
        Private _NumFaixaAp_fApDep_W As WhereParameter = Nothing

        ''
        Public ReadOnly Property NumFaixaAp_fApDep() As WhereParameter
            Get
                If _NumFaixaAp_fApDep_W Is Nothing Then
                    _NumFaixaAp_fApDep_W = TearOff.NumFaixaAp_fApDep
                End If
                Return _NumFaixaAp_fApDep_W
            End Get
        End Property

        ''
        Private _NumEstAp_fApDep_W As WhereParameter = Nothing

        ''
        Public ReadOnly Property NumEstAp_fApDep() As WhereParameter
            Get
                If _NumEstAp_fApDep_W Is Nothing Then
                    _NumEstAp_fApDep_W = TearOff.NumEstAp_fApDep
                End If
                Return _NumEstAp_fApDep_W
            End Get
        End Property

        ''
        Private _CodCadCargos_fApDep_W As WhereParameter = Nothing

        ''
        Public ReadOnly Property CodCadCargos_fApDep() As WhereParameter
            Get
                If _CodCadCargos_fApDep_W Is Nothing Then
                    _CodCadCargos_fApDep_W = TearOff.CodCadCargos_fApDep
                End If
                Return _CodCadCargos_fApDep_W
            End Get
        End Property

        ''
        Private _Sequencia_fApDep_W As WhereParameter = Nothing

        ''
        Public ReadOnly Property Sequencia_fApDep() As WhereParameter
            Get
                If _Sequencia_fApDep_W Is Nothing Then
                    _Sequencia_fApDep_W = TearOff.Sequencia_fApDep
                End If
                Return _Sequencia_fApDep_W
            End Get
        End Property

        ''' <summary>
        ''' Clearing only the cached fields would leave the old conditions registered on the Query,
        ''' and clearing only the Query would leave the cache holding parameters that are no longer
        ''' registered. Both steps are needed so that the next property read registers a new
        ''' condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _CodCadDepartamentos_fApDep_W = Nothing
            _NumFaixaAp_fApDep_W = Nothing
            _NumEstAp_fApDep_W = Nothing
            _CodCadCargos_fApDep_W = Nothing
            _Sequencia_fApDep_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Each property here builds a WhereParameter with the Equal operand from the ColumnNames
        ''' constant and a new Parameter. It adds it to the entity's Query under QuerySource and
        ''' returns it so the caller can set its value or change the operand.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property CodCadDepartamentos_fApDep() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCadDepartamentos_fApDep, Parameters.CodCadDepartamentos_fApDep, WhereParameter.Operand.Equal)
                    ' The parameter is registered before it is returned, so it takes part in the
                    ' query even if the caller never sets anything on it.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get

            End Property

            Public ReadOnly Property NumFaixaAp_fApDep() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumFaixaAp_fApDep, Parameters.NumFaixaAp_fApDep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get

            End Property

            Public ReadOnly Property NumEstAp_fApDep() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEstAp_fApDep, Parameters.NumEstAp_fApDep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get

            End Property

            Public ReadOnly Property CodCadCargos_fApDep() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCadCargos_fApDep, Parameters.CodCadCargos_fApDep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get

            End Property

            Public ReadOnly Property Sequencia_fApDep() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Sequencia_fApDep, Parameters.Sequencia_fApDep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get

            End Property


            Private _clause As WhereClause
        End Class
    End Class

    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
    Private _whereClause As WhereClause = Nothing

    '
    ' Aggregate Clause
    '
    <ComVisible(False)> Public Class AggregateClause

        ''' <summary>
        ''' This mirrors WhereClause. The entity is kept so that its tear-off can add
        ''' AggregateParameter objects to the entity's Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property [TearOff]() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' These cached fields play the same role as in WhereClause: one registered aggregate per
        ''' column until AggregateClauseReset clears them.
        ''' </summary>
        Private _CodCadDepartamentos_fApDep_W As AggregateParameter = Nothing
        Public ReadOnly Property CodCadDepartamentos_fApDep() As AggregateParameter
            Get
                If _CodCadDepartamentos_fApDep_W Is Nothing Then
                    _CodCadDepartamentos_fApDep_W = TearOff.CodCadDepartamentos_fApDep
                End If
                Return _CodCadDepartamentos_fApDep_W
            End Get
        End Property

        Private _NumFaixaAp_fApDep_W As AggregateParameter = Nothing
        Public ReadOnly Property NumFaixaAp_fApDep() As AggregateParameter
            Get
                If _NumFaixaAp_fApDep_W Is Nothing Then
                    _NumFaixaAp_fApDep_W = TearOff.NumFaixaAp_fApDep
                End If
                Return _NumFaixaAp_fApDep_W
            End Get
        End Property

        Private _NumEstAp_fApDep_W As AggregateParameter = Nothing
        Public ReadOnly Property NumEstAp_fApDep() As AggregateParameter
            Get
                If _NumEstAp_fApDep_W Is Nothing Then
                    _NumEstAp_fApDep_W = TearOff.NumEstAp_fApDep
                End If
                Return _NumEstAp_fApDep_W
            End Get
        End Property

        Private _CodCadCargos_fApDep_W As AggregateParameter = Nothing
        Public ReadOnly Property CodCadCargos_fApDep() As AggregateParameter
            Get
                If _CodCadCargos_fApDep_W Is Nothing Then
                    _CodCadCargos_fApDep_W = TearOff.CodCadCargos_fApDep
                End If
                Return _CodCadCargos_fApDep_W
            End Get
        End Property

        Private _Sequencia_fApDep_W As AggregateParameter = Nothing
        Public ReadOnly Property Sequencia_fApDep() As AggregateParameter
            Get
                If _Sequencia_fApDep_W Is Nothing Then
                    _Sequencia_fApDep_W = TearOff.Sequencia_fApDep
                End If
                Return _Sequencia_fApDep_W
            End Get
        End Property

        ''' <summary>
        ''' As with WhereClauseReset, both the cached fields and the Query's aggregate list are
        ''' cleared, so the next read registers a new aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _CodCadDepartamentos_fApDep_W = Nothing
            _NumFaixaAp_fApDep_W = Nothing
            _NumEstAp_fApDep_W = Nothing
            _CodCadCargos_fApDep_W = Nothing
            _Sequencia_fApDep_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Unlike the where tear-off, these properties pass no table name to AddAggregateParameter,
        ''' and no operand is set.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodCadDepartamentos_fApDep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCadDepartamentos_fApDep, Parameters.CodCadDepartamentos_fApDep)
                    ' Each read adds one more aggregate to the Query. The cached properties of
                    ' AggregateClause are the way to avoid adding duplicates.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumFaixaAp_fApDep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumFaixaAp_fApDep, Parameters.NumFaixaAp_fApDep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEstAp_fApDep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEstAp_fApDep, Parameters.NumEstAp_fApDep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCadCargos_fApDep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCadCargos_fApDep, Parameters.CodCadCargos_fApDep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Sequencia_fApDep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Sequencia_fApDep, Parameters.Sequencia_fApDep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
    End Class

    ''' <summary>
    ''' The clause is created once per entity and reused, so the aggregates cached in it persist
    ''' until AggregateClauseReset is called.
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

    Protected Overloads Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim strBCols As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim strBValues As System.Text.StringBuilder = New System.Text.StringBuilder
        ' Example of the text built below: "INSERT INTO [FaixaAprovDepartamento]
        ' ([CodCadDepartamentos_fApDep],[NumFaixaAp_fApDep],[NumEstAp_fApDep],[CodCadCargos_fApDep],[Sequencia_fApDep])
        ' VALUES (?,?,?,?,?)". The column names come from the parameter names with "@" removed.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        '
        '' Create Parameters
        ''
        Me.CreateParameters(cmd)
        ' The "?" markers are positional, so the column list and the parameter collection must
        ' stay in the same order. Both follow the order in which CreateParameters appends the
        ' parameters.
        For Each p As UAUADODB.Parameter In cmd.Parameters
            strBCols.Append("[")
            strBCols.Append(p.Name.Replace("@", ""))
            strBCols.Append("],")
            strBValues.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from each list. The loop must have
        ' added at least one entry, because with no parameters the length would be -1 and the call
        ' would fail; CreateParameters always appends five.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strBCols.ToString(0, strBCols.Length - 1), strBValues.ToString(0, strBValues.Length - 1))
        Return cmd
    End Function

    '
    Protected Overloads Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' The base class builds the UPDATE text from the full parameter collection, so all five
        ' columns are bound, in CreateParameters order.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function


    Protected Overloads Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strBWhere As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        ' Only the three key columns are bound, in the same order as in LoadByPrimaryKey.
        ' NumFaixaAp_fApDep and Sequencia_fApDep play no part in which row is deleted.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        '
        ' Create Parameters, only use columns are primary Keys
        '
        cmd.Parameters.Append(Parameters.CodCadDepartamentos_fApDep)
        cmd.Parameters.Append(Parameters.NumEstAp_fApDep)
        cmd.Parameters.Append(Parameters.CodCadCargos_fApDep)
        ' As in LoadByPrimaryKey, the parameter declarations come first and the DELETE with the
        ' key condition is appended to them.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey

        Return cmd
    End Function


    '
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' The append order fixes both the column order and the "?" order in the INSERT, and the
        ' parameter order given to GetSQLUpdate. Adding a column means adding it here and to
        ' Parameters and ColumnNames.
        cmd.Parameters.Append(Parameters.CodCadDepartamentos_fApDep)
        cmd.Parameters.Append(Parameters.NumFaixaAp_fApDep)
        cmd.Parameters.Append(Parameters.NumEstAp_fApDep)
        cmd.Parameters.Append(Parameters.CodCadCargos_fApDep)
        cmd.Parameters.Append(Parameters.Sequencia_fApDep)

    End Sub

    '
    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' The key is the pair of codes plus NumEstAp_fApDep. NumFaixaAp_fApDep is not part of it,
        ' so two rows that differ only in NumFaixaAp_fApDep count as the same key.
        Return New String() {ColumnNames.CodCadCargos_fApDep, ColumnNames.CodCadDepartamentos_fApDep, ColumnNames.NumEstAp_fApDep}

    End Function

    '		
    Public Sub Item(ByVal Index As Integer)
        ' Moves the cursor to row Index, counting from 0. With 3 rows, Index 2 rewinds and
        ' moves twice to the third row. Index 0 or less stays on the first row. Index 3 or
        ' more moves 2 times and leaves the cursor on the last row.
        Dim i As Integer

        ' With no rows loaded, RowCount is 0, so any Index of 0 or more takes this branch: Rewind
        ' is called and the loop from 0 to -2 runs zero times.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else

            If Index <= 0 Then 'Primeiro registro						
                MyBase.Rewind()
            Else                    'Qualquer outro registro                  
                MyBase.Rewind()
                For i = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If

        End If

    End Sub
    '
    ' JoinClause
    '
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created and handed to the Query once, on the first read. Joins added to
            ' it later are seen by the Query because both share the same list object.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
    Private _joins As JoinsProxy = Nothing

    '
    <ComVisible(False)> Public Class JoinClause

        ''' <summary>
        ''' A JoinClause only wraps an existing JoinParameter. JoinsProxy.Item creates a new wrapper
        ''' on each lookup, so the _J caches below live only as long as the wrapper the caller
        ''' keeps.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        '
        Public ReadOnly Property [TearOff]() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)

            ' Columns added here are read from the joined table into the result set, and
            ' ClearResultColumn removes them all.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            Me._joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Clearing the dictionary alone would leave the cached _J fields pointing at conditions
        ''' that are no longer registered. Resetting them makes the next property read register a
        ''' new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._CodCadDepartamentos_fApDep_J = Nothing
            Me._NumFaixaAp_fApDep_J = Nothing
            Me._NumEstAp_fApDep_J = Nothing
            Me._CodCadCargos_fApDep_J = Nothing
            Me._Sequencia_fApDep_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter,
        Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As DAL.JoinCondition
            Dim joinCond As DAL.JoinCondition
            Dim key As String
            ' Without a source clause the key is the bare column name. With a source clause it is
            ' qualified with that clause's alias; for example, alias "D" and parameter
            ' "@CodCadCargos_fApDep" give the key "[D].[CodCadCargos_fApDep]".
            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                ' If a condition with this key already exists, it is returned as it is and the
                ' Operand argument is not applied, so calling again with a different operand does
                ' not change an existing condition.
                joinCond = Me._joinparameter.JoinConditions.Item(key)
            Else
                ' A new condition starts with the given operand.
                joinCond = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joinCond)
            End If

            Return joinCond
        End Function

        Private _CodCadDepartamentos_fApDep_J As JoinCondition = Nothing

        '
        Public ReadOnly Property CodCadDepartamentos_fApDep() As JoinCondition
            Get
                If _CodCadDepartamentos_fApDep_J Is Nothing Then
                    _CodCadDepartamentos_fApDep_J = TearOff.CodCadDepartamentos_fApDep
                End If
                Return _CodCadDepartamentos_fApDep_J
            End Get
        End Property

        Private _NumFaixaAp_fApDep_J As JoinCondition = Nothing

        '
        Public ReadOnly Property NumFaixaAp_fApDep() As JoinCondition
            Get
                If _NumFaixaAp_fApDep_J Is Nothing Then
                    _NumFaixaAp_fApDep_J = TearOff.NumFaixaAp_fApDep
                End If
                Return _NumFaixaAp_fApDep_J
            End Get
        End Property

        Private _NumEstAp_fApDep_J As JoinCondition = Nothing

        '
        Public ReadOnly Property NumEstAp_fApDep() As JoinCondition
            Get
                If _NumEstAp_fApDep_J Is Nothing Then
                    _NumEstAp_fApDep_J = TearOff.NumEstAp_fApDep
                End If
                Return _NumEstAp_fApDep_J
            End Get
        End Property

        Private _CodCadCargos_fApDep_J As JoinCondition = Nothing

        '
        Public ReadOnly Property CodCadCargos_fApDep() As JoinCondition
            Get
                If _CodCadCargos_fApDep_J Is Nothing Then
                    _CodCadCargos_fApDep_J = TearOff.CodCadCargos_fApDep
                End If
                Return _CodCadCargos_fApDep_J
            End Get
        End Property

        Private _Sequencia_fApDep_J As JoinCondition = Nothing

        '
        Public ReadOnly Property Sequencia_fApDep() As JoinCondition
            Get
                If _Sequencia_fApDep_J Is Nothing Then
                    _Sequencia_fApDep_J = TearOff.Sequencia_fApDep
                End If
                Return _Sequencia_fApDep_J
            End Get
        End Property

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' The clause here is the JoinParameter itself. Each property looks up its condition by
        ''' column name and creates and registers a new Equal condition only when none exists, so
        ''' repeated reads, even through different JoinClause wrappers, return the same condition.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodCadDepartamentos_fApDep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCadDepartamentos_fApDep) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.CodCadDepartamentos_fApDep)
                    Else
                        ' The last argument names this table, so that the condition refers to the
                        ' FaixaAprovDepartamento side of the join.
                        where = New JoinCondition("CodCadDepartamentos_fApDep", Parameters.CodCadDepartamentos_fApDep, "", WhereParameter.Operand.Equal, False, Nothing, "FaixaAprovDepartamento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get

            End Property
            Public ReadOnly Property NumFaixaAp_fApDep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumFaixaAp_fApDep) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumFaixaAp_fApDep)
                    Else
                        where = New JoinCondition("NumFaixaAp_fApDep", Parameters.NumFaixaAp_fApDep, "", WhereParameter.Operand.Equal, False, Nothing, "FaixaAprovDepartamento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get

            End Property
            Public ReadOnly Property NumEstAp_fApDep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumEstAp_fApDep) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumEstAp_fApDep)
                    Else
                        where = New JoinCondition("NumEstAp_fApDep", Parameters.NumEstAp_fApDep, "", WhereParameter.Operand.Equal, False, Nothing, "FaixaAprovDepartamento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get

            End Property
            Public ReadOnly Property CodCadCargos_fApDep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCadCargos_fApDep) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.CodCadCargos_fApDep)
                    Else
                        where = New JoinCondition("CodCadCargos_fApDep", Parameters.CodCadCargos_fApDep, "", WhereParameter.Operand.Equal, False, Nothing, "FaixaAprovDepartamento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get

            End Property
            Public ReadOnly Property Sequencia_fApDep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Sequencia_fApDep) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Sequencia_fApDep)
                    Else
                        where = New JoinCondition("Sequencia_fApDep", Parameters.Sequencia_fApDep, "", WhereParameter.Operand.Equal, False, Nothing, "FaixaAprovDepartamento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get

            End Property


            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Unlike ListJoinsParameter, the indexer returns a JoinClause wrapper for the alias.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias returns Nothing instead of failing, so callers must check the
                ' result before using it. A known alias gets a new wrapper on every call.
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Every Info-based write (AddNew, Insert and Alter) passes through here first. Right now the
    ''' only check is the not-null test, and any exception it throws reaches the caller as it is.
    ''' </summary>
    Private Sub ValidaDados(ByVal objFaixaAprovDepartamentoInfo As FaixaAprovDepartamentoInfo)
        Try

            ValidaDadosNotNull(objFaixaAprovDepartamentoInfo)
            '/ ****************************************************************************
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
    '
    Private Sub ValidaDELETE(ByVal CodCadCargos_fApDep As String, ByVal CodCadDepartamentos_fApDep As String, ByVal NumEstAp_fApDep As Integer, ByVal NumFaixaAp_fApDep As Integer)

    End Sub

    ''' <summary>
    ''' Only the two string key columns are checked, because the Integer and Byte fields cannot be
    ''' Nothing. An empty string is not Nothing and passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objFaixaAprovDepartamentoInfo As FaixaAprovDepartamentoInfo)
        Dim strNull As String = ""

        Try
            '/ ****************************************************************************
            If objFaixaAprovDepartamentoInfo.CodCadDepartamentos_fApDep Is Nothing Then strNull = strNull & "CodCadDepartamentos_fApDep,"

            ' The names of the missing fields are collected so that one exception reports all of
            ' them. For example, with both codes Nothing, strNull becomes
            ' "CodCadDepartamentos_fApDep,CodCadCargos_fApDep,", trailing comma included.
            If objFaixaAprovDepartamentoInfo.CodCadCargos_fApDep Is Nothing Then strNull = strNull & "CodCadCargos_fApDep,"

            '/ ****************************************************************************
            If strNull <> "" Then
                ' The exception gets an empty first argument and the comma-separated list of
                ' missing fields.
                Throw New ExceptionValoresInvalidos("", strNull)
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This works like an upsert on the loaded recordset. With rows loaded, it looks for the key;
    ''' if the key is found, the current row is overwritten with the Info values, and if the cursor
    ''' ends at EOF a new row is added. With no rows loaded, it always adds a row. The values are
    ''' set on the recordset only; nothing here writes them to the database.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objFaixaAprovDepartamentoInfo As FaixaAprovDepartamentoInfo)

        Try

            ValidaDados(objFaixaAprovDepartamentoInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objFaixaAprovDepartamentoInfo)
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If
            ' The values go through the typed setters, so they are written to whichever row the
            ' cursor is on after the search or AddNew above.
            Me.CodCadDepartamentos_fApDep = objFaixaAprovDepartamentoInfo.CodCadDepartamentos_fApDep
            Me.NumFaixaAp_fApDep = objFaixaAprovDepartamentoInfo.NumFaixaAp_fApDep
            Me.NumEstAp_fApDep = objFaixaAprovDepartamentoInfo.NumEstAp_fApDep
            Me.CodCadCargos_fApDep = objFaixaAprovDepartamentoInfo.CodCadCargos_fApDep
            Me.Sequencia_fApDep = objFaixaAprovDepartamentoInfo.Sequencia_fApDep

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The record is validated before the base Insert runs, so a record missing a key code never
    ''' reaches the database.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objFaixaAprovDepartamentoInfo As FaixaAprovDepartamentoInfo)
        Try
            ValidaDados(objFaixaAprovDepartamentoInfo)
            MyBase.Insert(objFaixaAprovDepartamentoInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Alter(ByVal objFaixaAprovDepartamentoInfo As FaixaAprovDepartamentoInfo)
        Try
            ' The same validation as Insert runs before the base Alter, so a record missing a key
            ' code fails here rather than in the base class.
            ValidaDados(objFaixaAprovDepartamentoInfo)
            MyBase.Alter(objFaixaAprovDepartamentoInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The four values are packed into a new Info object and passed to Delete(Info), so the
    ''' recordset sync done there also applies to this overload.
    ''' </summary>
    Overloads Public Sub Delete(ByVal CodCadCargos_fApDep As String, ByVal CodCadDepartamentos_fApDep As String, ByVal NumEstAp_fApDep As Integer, ByVal NumFaixaAp_fApDep As Integer)
        Try
            ValidaDELETE(CodCadCargos_fApDep, CodCadDepartamentos_fApDep, NumEstAp_fApDep, NumFaixaAp_fApDep)
            Dim objinfo As FaixaAprovDepartamentoInfo = New FaixaAprovDepartamentoInfo
            objinfo.CodCadCargos_fApDep = CodCadCargos_fApDep
            objinfo.CodCadDepartamentos_fApDep = CodCadDepartamentos_fApDep
            objinfo.NumEstAp_fApDep = NumEstAp_fApDep
            objinfo.NumFaixaAp_fApDep = NumFaixaAp_fApDep
            Delete(objinfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal objFaixaAprovDepartamentoInfo As FaixaAprovDepartamentoInfo)
        Dim objFaixaAprovDepartamento As FaixaAprovDepartamento = New FaixaAprovDepartamento
        Try

            ValidaDELETE(objFaixaAprovDepartamentoInfo.CodCadCargos_fApDep, objFaixaAprovDepartamentoInfo.CodCadDepartamentos_fApDep, objFaixaAprovDepartamentoInfo.NumEstAp_fApDep, objFaixaAprovDepartamentoInfo.NumFaixaAp_fApDep)
            ' The base Delete receives the full Info object. The in-memory rows are adjusted
            ' afterwards, and only when some rows are loaded.
            MyBase.Delete(objFaixaAprovDepartamentoInfo)

            If MyBase.RowCount <> 0 Then
                ' Saving the position and filter before FindByPrimaryKey moves the cursor lets the
                ' caller's view be put back afterwards. Without it the caller's current row would
                ' change.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfoPK As New FaixaAprovDepartamentoInfo
                objInfoPK.CodCadCargos_fApDep = objFaixaAprovDepartamentoInfo.CodCadCargos_fApDep
                objInfoPK.CodCadDepartamentos_fApDep = objFaixaAprovDepartamentoInfo.CodCadDepartamentos_fApDep
                objInfoPK.NumEstAp_fApDep = objFaixaAprovDepartamentoInfo.NumEstAp_fApDep
                objInfoPK.NumFaixaAp_fApDep = objFaixaAprovDepartamentoInfo.NumFaixaAp_fApDep

                ' If no loaded row has this key, the cursor is at EOF and nothing is removed from
                ' the recordset.
                MyBase.FindByPrimaryKey(objInfoPK)
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' Only the row the cursor is on is deleted, and the change is accepted at
                    ' once, so the row does not stay pending in the recordset.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' The saved position and filter are restored after the in-memory delete, whether
                ' or not a matching row was found.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As System.Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new record. When the recordset is at BOF or EOF, with no
    ''' current row, the record keeps its default values.
    ''' </summary>
    Public Function GetInfoData() As FaixaAprovDepartamentoInfo

        ' The object is created before the test, so a caller always gets a record and never
        ' Nothing, even when no row is current.
        Dim objFaixaAprovDepartamentoInfo As FaixaAprovDepartamentoInfo = New FaixaAprovDepartamentoInfo
        ' 
        ' Test if has info in this entity
        '
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            '				
            ' Bind data from business entity to info
            '
            objFaixaAprovDepartamentoInfo.CodCadDepartamentos_fApDep = Me.CodCadDepartamentos_fApDep
            ' Each value is read through the typed getters, so a null column gives whatever the
            ' base Get helpers return for null rather than an empty string.
            objFaixaAprovDepartamentoInfo.NumFaixaAp_fApDep = Me.NumFaixaAp_fApDep
            objFaixaAprovDepartamentoInfo.NumEstAp_fApDep = Me.NumEstAp_fApDep
            objFaixaAprovDepartamentoInfo.CodCadCargos_fApDep = Me.CodCadCargos_fApDep
            objFaixaAprovDepartamentoInfo.Sequencia_fApDep = Me.Sequencia_fApDep

        End If

        ' The record is a separate object. Changing it does not touch the recordset until it is
        ' passed back to AddNew or Alter.
        Return objFaixaAprovDepartamentoInfo
    End Function

End Class
