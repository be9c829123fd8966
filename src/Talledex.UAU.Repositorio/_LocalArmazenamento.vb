' Maps the LocalArmazenamento table onto an entity built on SqlClientEntity. It loads rows with
' SQL text, exposes each of the six columns as typed and string properties over the current
' recordset row, and supplies the insert, update and delete commands for the base class. Queries
' are composed through nested helpers: WhereClause and AggregateClause register parameters on the
' entity's Query, and JoinsProxy with JoinClause builds join conditions keyed by column. The
' Parameters class supplies the ADODB parameter definitions used by loads, where and aggregate
' parameters, join conditions and the generated commands. Write operations first check required
' fields and then delegate to the base class, and Delete also removes the matching row from the
' loaded recordset.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Abstract base for this entity. The load, insert and delete SQL built here names its table
''' through QuerySource, so those statements target whatever the constructor stores there.
''' </summary>
Public MustInherit Class _LocalArmazenamento
    Inherits SqlClientEntity

    Public Sub New()
        ' Set before any load or command is built. TearOffJoinParameter writes the same table name
        ' as a literal, so both must change together if the table is renamed.
        Me.QuerySource = "LocalArmazenamento"
    End Sub

    ''' <summary>
    ''' Plain pass-through to the base AddNew. The Overloads AddNew taking a LocalArmazenamentoInfo
    ''' is the variant that validates and fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no filter. parameters stays Nothing because the statement has no
    ''' placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    Public Overridable Function LoadByPrimaryKey(Cod_LocArm As String) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim strWhereClause As String = ""
        ' The key parameter is VarChar of size 10, as defined in Parameters.
        parameters.Add(_LocalArmazenamento.Parameters.Cod_LocArm, Cod_LocArm)
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' strWhereClause is still empty here, so the text ends at "WHERE " and the key condition
        ' is joined on at the LoadFromSql call below.
        strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhereClause

        strWhereClause = Me.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strSQL + strWhereClause, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Cached instance handed out by ColumnNamesCOM, created on the first request.
    ''' </summary>
    Private _columnNamesCOM As LocalArmazenamentoColumnNames

    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every read, passing the column name
    ''' prefixed by @, its SQL type and a size. The size is 0 for the TinyInt and DateTime columns.
    ''' GetInsertCommand and AddJoinCondition derive column names by stripping the @, so these names
    ''' must match the table's columns.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Cod_LocArm() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cod_LocArm", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_LocArm() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_LocArm", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_LocArm() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_LocArm", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_LocArm() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_LocArm", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_LocArm() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_LocArm", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_LocArm() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_LocArm", SqlDbType.DateTime, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Compile-time column names. LocalArmazenamentoColumnNames exposes the same strings as
    ''' instance properties on a class marked ComClass, so COM callers can read them too.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Cod_LocArm As String = "Cod_LocArm"
        Public Const Descricao_LocArm As String = "Descricao_LocArm"
        Public Const AtInat_LocArm As String = "AtInat_LocArm"
        Public Const Anexos_LocArm As String = "Anexos_LocArm"
        Public Const UsrAlt_LocArm As String = "UsrAlt_LocArm"
        Public Const DataAlt_LocArm As String = "DataAlt_LocArm"
    End Class

    ''' <summary>
    ''' Each property returns the matching ColumnNames constant, so the two stay in step as long as
    ''' only ColumnNames is edited.
    ''' </summary>
    <ComClass()> _
    Public Class LocalArmazenamentoColumnNames

        Public ReadOnly Property Cod_LocArm() As String
            Get
                Return ColumnNames.Cod_LocArm
            End Get
        End Property

        Public ReadOnly Property Descricao_LocArm() As String
            Get
                Return ColumnNames.Descricao_LocArm
            End Get
        End Property

        Public ReadOnly Property AtInat_LocArm() As String
            Get
                Return ColumnNames.AtInat_LocArm
            End Get
        End Property

        Public ReadOnly Property Anexos_LocArm() As String
            Get
                Return ColumnNames.Anexos_LocArm
            End Get
        End Property

        Public ReadOnly Property UsrAlt_LocArm() As String
            Get
                Return ColumnNames.UsrAlt_LocArm
            End Get
        End Property

        Public ReadOnly Property DataAlt_LocArm() As String
            Get
                Return ColumnNames.DataAlt_LocArm
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Lazily creates one LocalArmazenamentoColumnNames per entity and returns that same instance
    ''' on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As LocalArmazenamentoColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New LocalArmazenamentoColumnNames()
        End If

        Return _columnNamesCOM
    End Function


#Region "Propriedades"

    ''' <summary>
    ''' The typed properties read and write the current row through the base class, handing GetField
    ''' both the matching slot in fields and the column name. GetInfoData checks EOF and BOF before
    ''' reading them.
    ''' </summary>
    Public Overridable Property Cod_LocArm As String
        Get
            Return Me.GetString(Me.GetField(fields.Cod_LocArm, "Cod_LocArm"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.Cod_LocArm, "Cod_LocArm"), Value)
        End Set
    End Property

    Public Overridable Property Descricao_LocArm As String
        Get
            Return Me.GetString(Me.GetField(fields.Descricao_LocArm, "Descricao_LocArm"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.Descricao_LocArm, "Descricao_LocArm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' AtInat_LocArm and Anexos_LocArm are TinyInt columns mapped to Byte, so they hold values from
    ''' 0 to 255.
    ''' </summary>
    Public Overridable Property AtInat_LocArm As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.AtInat_LocArm, "AtInat_LocArm"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.AtInat_LocArm, "AtInat_LocArm"), Value)
        End Set
    End Property

    Public Overridable Property Anexos_LocArm As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.Anexos_LocArm, "Anexos_LocArm"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.Anexos_LocArm, "Anexos_LocArm"), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_LocArm As String
        Get
            Return Me.GetString(Me.GetField(fields.UsrAlt_LocArm, "UsrAlt_LocArm"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.UsrAlt_LocArm, "UsrAlt_LocArm"), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_LocArm As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataAlt_LocArm, "DataAlt_LocArm"))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataAlt_LocArm, "DataAlt_LocArm"), Value)
        End Set
    End Property

#Region "Propriedades Wrapper"

    ''' <summary>
    ''' The s_ wrappers turn a database NULL into String.Empty on read and turn String.Empty back
    ''' into NULL on write, so they cannot store an empty string as a value. Any other text is
    ''' converted by the matching Set...AsString helper and assigned through the typed property
    ''' above.
    ''' </summary>
    Public Overridable Property s_Cod_LocArm As String
        Get
            If Me.IsColumnNull("Cod_LocArm") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Cod_LocArm, "Cod_LocArm"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to an empty string, so assigning Nothing
            ' also sets the column to NULL.
            If String.Empty = Value Then
                Me.SetColumnNull("Cod_LocArm")
            Else
                Me.Cod_LocArm = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_LocArm As String
        Get
            If Me.IsColumnNull("Descricao_LocArm") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Descricao_LocArm, "Descricao_LocArm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Descricao_LocArm")
            Else
                Me.Descricao_LocArm = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Even for this Byte column, an empty string stores NULL rather than 0. Other text goes
    ''' through SetByteAsString.
    ''' </summary>
    Public Overridable Property s_AtInat_LocArm As String
        Get
            If Me.IsColumnNull("AtInat_LocArm") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.AtInat_LocArm, "AtInat_LocArm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("AtInat_LocArm")
            Else
                Me.AtInat_LocArm = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_LocArm As String
        Get
            If Me.IsColumnNull("Anexos_LocArm") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.Anexos_LocArm, "Anexos_LocArm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Anexos_LocArm")
            Else
                Me.Anexos_LocArm = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_LocArm As String
        Get
            If Me.IsColumnNull("UsrAlt_LocArm") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsrAlt_LocArm, "UsrAlt_LocArm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrAlt_LocArm")
            Else
                Me.UsrAlt_LocArm = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Read and written as text through GetDateTimeAsString and SetDateTimeAsString, so the text
    ''' format is whatever those base helpers use.
    ''' </summary>
    Public Overridable Property s_DataAlt_LocArm As String
        Get
            If Me.IsColumnNull("DataAlt_LocArm") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataAlt_LocArm, "DataAlt_LocArm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataAlt_LocArm")
            Else
                Me.DataAlt_LocArm = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region

#End Region


    ''' <summary>
    ''' Holds one Field slot per column for the typed properties to pass to GetField. It is created
    ''' with the entity.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Created on first use of Where and kept for the life of the entity, so its cached per-column
    ''' parameters persist between queries until WhereClauseReset.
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
    ''' Same lazy single instance as Where, but for aggregate parameters. Its cached parameters are
    ''' cleared through AggregateClauseReset.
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
    ''' Builds filter conditions for the entity's Query. Reading a column property on the clause
    ''' returns one cached WhereParameter per column. Reading it through TearOff creates and
    ''' registers a fresh one on each read, which allows more than one condition on the same column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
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

            Public ReadOnly Property Cod_LocArm() As WhereParameter
                Get
                    ' Each read builds an Equal condition on the column and adds it to the
                    ' entity's Query under QuerySource before returning it. The returned object is
                    ' therefore already part of the query when the caller adjusts it, and reading
                    ' the property twice adds two conditions.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_LocArm, Parameters.Cod_LocArm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_LocArm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_LocArm, Parameters.Descricao_LocArm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_LocArm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_LocArm, Parameters.AtInat_LocArm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_LocArm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_LocArm, Parameters.Anexos_LocArm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_LocArm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_LocArm, Parameters.UsrAlt_LocArm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_LocArm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_LocArm, Parameters.DataAlt_LocArm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class


        ''' <summary>
        ''' Clears the cached per-column parameters and flushes every where parameter from the
        ''' Query. Both steps are needed: a cached parameter left behind after a flush would no
        ''' longer be in the query, and the next read would return it without adding it again.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Cod_LocArm_W = Nothing
            Me._Descricao_LocArm_W = Nothing
            Me._AtInat_LocArm_W = Nothing
            Me._Anexos_LocArm_W = Nothing
            Me._UsrAlt_LocArm_W = Nothing
            Me._DataAlt_LocArm_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Cod_LocArm_W As WhereParameter = Nothing
        ''' <summary>
        ''' The first read registers a condition through TearOff. Later reads return that same
        ''' object without adding another, until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Cod_LocArm() As WhereParameter
            Get
                If _Cod_LocArm_W Is Nothing Then
                    _Cod_LocArm_W = TearOff.Cod_LocArm
                End If
                Return _Cod_LocArm_W
            End Get
        End Property

        Private _Descricao_LocArm_W As WhereParameter = Nothing
        Public ReadOnly Property Descricao_LocArm() As WhereParameter
            Get
                If _Descricao_LocArm_W Is Nothing Then
                    _Descricao_LocArm_W = TearOff.Descricao_LocArm
                End If
                Return _Descricao_LocArm_W
            End Get
        End Property

        Private _AtInat_LocArm_W As WhereParameter = Nothing
        Public ReadOnly Property AtInat_LocArm() As WhereParameter
            Get
                If _AtInat_LocArm_W Is Nothing Then
                    _AtInat_LocArm_W = TearOff.AtInat_LocArm
                End If
                Return _AtInat_LocArm_W
            End Get
        End Property

        Private _Anexos_LocArm_W As WhereParameter = Nothing
        Public ReadOnly Property Anexos_LocArm() As WhereParameter
            Get
                If _Anexos_LocArm_W Is Nothing Then
                    _Anexos_LocArm_W = TearOff.Anexos_LocArm
                End If
                Return _Anexos_LocArm_W
            End Get
        End Property

        Private _UsrAlt_LocArm_W As WhereParameter = Nothing
        Public ReadOnly Property UsrAlt_LocArm() As WhereParameter
            Get
                If _UsrAlt_LocArm_W Is Nothing Then
                    _UsrAlt_LocArm_W = TearOff.UsrAlt_LocArm
                End If
                Return _UsrAlt_LocArm_W
            End Get
        End Property

        Private _DataAlt_LocArm_W As WhereParameter = Nothing
        Public ReadOnly Property DataAlt_LocArm() As WhereParameter
            Get
                If _DataAlt_LocArm_W Is Nothing Then
                    _DataAlt_LocArm_W = TearOff.DataAlt_LocArm
                End If
                Return _DataAlt_LocArm_W
            End Get
        End Property

        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. It keeps cached per-column parameters, hands
    ''' out fresh ones through TearOff that are added to the Query with AddAggregateParameter, and
    ''' clears both through AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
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

            Public ReadOnly Property Cod_LocArm() As AggregateParameter
                Get
                    ' Unlike the where version, no QuerySource is passed when registering. Each
                    ' read adds a new aggregate parameter to the Query.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_LocArm, Parameters.Cod_LocArm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_LocArm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_LocArm, Parameters.Descricao_LocArm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_LocArm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_LocArm, Parameters.AtInat_LocArm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_LocArm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_LocArm, Parameters.Anexos_LocArm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_LocArm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_LocArm, Parameters.UsrAlt_LocArm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_LocArm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_LocArm, Parameters.DataAlt_LocArm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class


        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the Query, for the same
        ''' reason as WhereClauseReset: a cached parameter must not outlive its registration.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Cod_LocArm_W = Nothing
            Me._Descricao_LocArm_W = Nothing
            Me._AtInat_LocArm_W = Nothing
            Me._Anexos_LocArm_W = Nothing
            Me._UsrAlt_LocArm_W = Nothing
            Me._DataAlt_LocArm_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Cod_LocArm_W As AggregateParameter = Nothing
        Public ReadOnly Property Cod_LocArm() As AggregateParameter
            Get
                If _Cod_LocArm_W Is Nothing Then
                    _Cod_LocArm_W = TearOff.Cod_LocArm
                End If
                Return _Cod_LocArm_W
            End Get
        End Property

        Private _Descricao_LocArm_W As AggregateParameter = Nothing
        Public ReadOnly Property Descricao_LocArm() As AggregateParameter
            Get
                If _Descricao_LocArm_W Is Nothing Then
                    _Descricao_LocArm_W = TearOff.Descricao_LocArm
                End If
                Return _Descricao_LocArm_W
            End Get
        End Property

        Private _AtInat_LocArm_W As AggregateParameter = Nothing
        Public ReadOnly Property AtInat_LocArm() As AggregateParameter
            Get
                If _AtInat_LocArm_W Is Nothing Then
                    _AtInat_LocArm_W = TearOff.AtInat_LocArm
                End If
                Return _AtInat_LocArm_W
            End Get
        End Property

        Private _Anexos_LocArm_W As AggregateParameter = Nothing
        Public ReadOnly Property Anexos_LocArm() As AggregateParameter
            Get
                If _Anexos_LocArm_W Is Nothing Then
                    _Anexos_LocArm_W = TearOff.Anexos_LocArm
                End If
                Return _Anexos_LocArm_W
            End Get
        End Property

        Private _UsrAlt_LocArm_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrAlt_LocArm() As AggregateParameter
            Get
                If _UsrAlt_LocArm_W Is Nothing Then
                    _UsrAlt_LocArm_W = TearOff.UsrAlt_LocArm
                End If
                Return _UsrAlt_LocArm_W
            End Get
        End Property

        Private _DataAlt_LocArm_W As AggregateParameter = Nothing
        Public ReadOnly Property DataAlt_LocArm() As AggregateParameter
            Get
                If _DataAlt_LocArm_W Is Nothing Then
                    _DataAlt_LocArm_W = TearOff.DataAlt_LocArm
                End If
                Return _DataAlt_LocArm_W
            End Get
        End Property

        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and adds conditions to it. Conditions live in
    ''' the JoinParameter's JoinConditions, keyed by an origin string, and a key already present is
    ''' returned instead of duplicated. The dictionary, not the cached fields, therefore decides
    ''' what is in the join.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first use and bound to the same JoinParameter as this clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result. ClearResultColumn removes all such
        ''' columns.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the join's conditions and the cached per-column conditions together, so no
        ''' cached condition outlives its entry in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            Me._joinparameter.JoinConditions.Clear()
            Me._Cod_LocArm_J = Nothing
            Me._Descricao_LocArm_J = Nothing
            Me._AtInat_LocArm_J = Nothing
            Me._Anexos_LocArm_J = Nothing
            Me._UsrAlt_LocArm_J = Nothing
            Me._DataAlt_LocArm_J = Nothing

        End Sub

        ''' <summary>
        ''' Adds or returns a condition comparing ColumnParameter's column with an origin
        ''' expression. With no FromJoinClause the origin is the bare column name; otherwise it is
        ''' qualified by the other join's alias. For example, a FromJoinClause with alias L and the
        ''' Cod_LocArm parameter gives the key [L].[Cod_LocArm]. If that key already exists, the
        ''' stored condition is returned and Operand is ignored.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim originTable As String = ""

            If FromJoinClause Is Nothing Then
                ' Parameter names carry the @ prefix given in Parameters, which is stripped here
                ' to get the column name.
                originTable = ColumnParameter.Name.Replace("@", "")
            Else
                originTable = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim condtition As JoinCondition

            If Me._joinparameter.JoinConditions.ContainsKey(originTable) Then

                condtition = Me._joinparameter.JoinConditions(originTable)

            Else

                condtition = New JoinCondition(originTable, ColumnParameter, "", Operand, False, Nothing, Nothing)

                Me._joinparameter.AddJoinCondition(
                    condtition
                    )
            End If

            Return condtition

        End Function

        ''' <summary>
        ''' These caches belong to one JoinClause instance only. JoinsProxy returns a new JoinClause
        ''' on each lookup, so the cache starts empty then, but the TearOff still finds any existing
        ''' condition by its key.
        ''' </summary>
        Public ReadOnly Property Cod_LocArm() As JoinCondition
            Get
                If _Cod_LocArm_J Is Nothing Then
                    _Cod_LocArm_J = TearOff.Cod_LocArm
                End If
                Return _Cod_LocArm_J
            End Get
        End Property

        Public ReadOnly Property Descricao_LocArm() As JoinCondition
            Get
                If _Descricao_LocArm_J Is Nothing Then
                    _Descricao_LocArm_J = TearOff.Descricao_LocArm
                End If
                Return _Descricao_LocArm_J
            End Get
        End Property

        Public ReadOnly Property AtInat_LocArm() As JoinCondition
            Get
                If _AtInat_LocArm_J Is Nothing Then
                    _AtInat_LocArm_J = TearOff.AtInat_LocArm
                End If
                Return _AtInat_LocArm_J
            End Get
        End Property

        Public ReadOnly Property Anexos_LocArm() As JoinCondition
            Get
                If _Anexos_LocArm_J Is Nothing Then
                    _Anexos_LocArm_J = TearOff.Anexos_LocArm
                End If
                Return _Anexos_LocArm_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_LocArm() As JoinCondition
            Get
                If _UsrAlt_LocArm_J Is Nothing Then
                    _UsrAlt_LocArm_J = TearOff.UsrAlt_LocArm
                End If
                Return _UsrAlt_LocArm_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_LocArm() As JoinCondition
            Get
                If _DataAlt_LocArm_J Is Nothing Then
                    _DataAlt_LocArm_J = TearOff.DataAlt_LocArm
                End If
                Return _DataAlt_LocArm_J
            End Get
        End Property

        ''' <summary>
        ''' Each property looks its column name up in JoinConditions and returns the stored
        ''' condition if one is present. Otherwise it creates an Equal condition tied to the
        ''' LocalArmazenamento table and adds it.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Cod_LocArm() As JoinCondition
                Get
                    ' The key is the bare column name, the same form AddJoinCondition uses when
                    ' FromJoinClause is Nothing. Both paths therefore share one entry per column.
                    If Not _clause.JoinConditions.ContainsKey("Cod_LocArm") Then
                        Dim where As JoinCondition = New JoinCondition("Cod_LocArm", _LocalArmazenamento.Parameters.Cod_LocArm, "", WhereParameter.Operand.Equal, False, Nothing, "LocalArmazenamento")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    Else
                        Return Me._clause.JoinConditions("Cod_LocArm")
                    End If
                End Get
            End Property

            Public ReadOnly Property Descricao_LocArm() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("Descricao_LocArm") Then
                        Dim where As JoinCondition = New JoinCondition("Descricao_LocArm", _LocalArmazenamento.Parameters.Descricao_LocArm, "", WhereParameter.Operand.Equal, False, Nothing, "LocalArmazenamento")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    Else
                        Return Me._clause.JoinConditions("Descricao_LocArm")
                    End If
                End Get
            End Property

            Public ReadOnly Property AtInat_LocArm() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("AtInat_LocArm") Then
                        Dim where As JoinCondition = New JoinCondition("AtInat_LocArm", _LocalArmazenamento.Parameters.AtInat_LocArm, "", WhereParameter.Operand.Equal, False, Nothing, "LocalArmazenamento")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    Else
                        Return Me._clause.JoinConditions("AtInat_LocArm")
                    End If
                End Get
            End Property

            Public ReadOnly Property Anexos_LocArm() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("Anexos_LocArm") Then
                        Dim where As JoinCondition = New JoinCondition("Anexos_LocArm", _LocalArmazenamento.Parameters.Anexos_LocArm, "", WhereParameter.Operand.Equal, False, Nothing, "LocalArmazenamento")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    Else
                        Return Me._clause.JoinConditions("Anexos_LocArm")
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrAlt_LocArm() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("UsrAlt_LocArm") Then
                        Dim where As JoinCondition = New JoinCondition("UsrAlt_LocArm", _LocalArmazenamento.Parameters.UsrAlt_LocArm, "", WhereParameter.Operand.Equal, False, Nothing, "LocalArmazenamento")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    Else
                        Return Me._clause.JoinConditions("UsrAlt_LocArm")
                    End If
                End Get
            End Property

            Public ReadOnly Property DataAlt_LocArm() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey("DataAlt_LocArm") Then
                        Dim where As JoinCondition = New JoinCondition("DataAlt_LocArm", _LocalArmazenamento.Parameters.DataAlt_LocArm, "", WhereParameter.Operand.Equal, False, Nothing, "LocalArmazenamento")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    Else
                        Return Me._clause.JoinConditions("DataAlt_LocArm")
                    End If
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
        Private _Cod_LocArm_J As JoinCondition = Nothing
        Private _Descricao_LocArm_J As JoinCondition = Nothing
        Private _AtInat_LocArm_J As JoinCondition = Nothing
        Private _Anexos_LocArm_J As JoinCondition = Nothing
        Private _UsrAlt_LocArm_J As JoinCondition = Nothing
        Private _DataAlt_LocArm_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Join list for this entity, indexed by alias. The indexer wraps the stored JoinParameter in a
    ''' new JoinClause on every access, or returns Nothing for an alias not in the list, so callers
    ''' must check for Nothing.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
    ''' Created once and registered with the Query through SetJoins on first access. Later accesses
    ''' return the same list, so joins added through it stay attached to the query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#Region "Strutureds Methods"
    ''' <summary>
    ''' Runs the required-field check. The Catch only rethrows, so any exception reaches the caller
    ''' unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objLocalArmazenamentoInfo As LocalArmazenamentoInfo)

        Try
            ValidaDadosNotNull(objLocalArmazenamentoInfo)
        Catch
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Called by both Delete overloads with the key before the base delete runs.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Cod_LocArm As String)


    End Sub

    ''' <summary>
    ''' Collects the name of every required field that is missing, each followed by a comma, and
    ''' throws one ExceptionValoresInvalidos listing them all. For example, with Cod_LocArm and
    ''' UsrAlt_LocArm both Nothing the list is "Cod_LocArm,UsrAlt_LocArm,". The Byte fields are not
    ''' checked, because a Byte cannot be Nothing.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objLocalArmazenamentoInfo As LocalArmazenamentoInfo)

        Dim strMensagemCampos As String = ""

        Try

            If objLocalArmazenamentoInfo.Cod_LocArm Is Nothing Then
                strMensagemCampos += "Cod_LocArm,"
            End If
            If objLocalArmazenamentoInfo.Descricao_LocArm Is Nothing Then
                strMensagemCampos += "Descricao_LocArm,"
            End If
            If objLocalArmazenamentoInfo.UsrAlt_LocArm Is Nothing Then
                strMensagemCampos += "UsrAlt_LocArm,"
            End If
            ' DataAlt_LocArm is a DateTime, which cannot be Nothing, so a missing value is
            ' detected by comparing it with this midnight value instead.
            If objLocalArmazenamentoInfo.DataAlt_LocArm = CDate("#12:00:00 AM#") Then
                strMensagemCampos += "DataAlt_LocArm,"
            End If

            If strMensagemCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", strMensagemCampos)
            End If
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the current row from an info object. After validation, if rows are loaded, it
    ''' searches them for the key: a match is overwritten in place and no match appends a new row.
    ''' With no rows loaded it appends.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objLocalArmazenamentoInfo As LocalArmazenamentoInfo)

        Try

            ValidaDados(objLocalArmazenamentoInfo)

            If Not MyBase.RowCount = 0 Then
                MyBase.FindByPrimaryKey(objLocalArmazenamentoInfo)
                ' EOF after FindByPrimaryKey means the key is not among the loaded rows.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.Cod_LocArm = objLocalArmazenamentoInfo.Cod_LocArm
            Me.Descricao_LocArm = objLocalArmazenamentoInfo.Descricao_LocArm
            Me.AtInat_LocArm = objLocalArmazenamentoInfo.AtInat_LocArm
            ' Anexos_LocArm may be NULL on the info object, so its null state is copied as NULL
            ' instead of reading the Byte value.
            If objLocalArmazenamentoInfo.IsColumnNull(objLocalArmazenamentoInfo.ColumnNames().Anexos_LocArm) Then
                Me.SetColumnNull(objLocalArmazenamentoInfo.ColumnNames().Anexos_LocArm)
            Else
                Me.Anexos_LocArm = objLocalArmazenamentoInfo.Anexos_LocArm
            End If
            Me.UsrAlt_LocArm = objLocalArmazenamentoInfo.UsrAlt_LocArm
            Me.DataAlt_LocArm = objLocalArmazenamentoInfo.DataAlt_LocArm

        Catch
            Throw
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Validates first, so missing required fields raise ExceptionValoresInvalidos before the base
    ''' Insert runs.
    ''' </summary>
    Public Sub Insert(ByVal objLocalArmazenamentoInfo As LocalArmazenamentoInfo)

        Try

            ValidaDados(objLocalArmazenamentoInfo)
            MyBase.Insert(objLocalArmazenamentoInfo)
        Catch
            Throw
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Same order as Insert: validate, then hand the info object to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objLocalArmazenamentoInfo As LocalArmazenamentoInfo)

        Try

            ValidaDados(objLocalArmazenamentoInfo)
            MyBase.Alter(objLocalArmazenamentoInfo)
        Catch
            Throw
        Finally
        End Try

    End Sub


    ''' <summary>
    ''' Deletes by key alone. It builds an info object with only Cod_LocArm set and calls the other
    ''' overload.
    ''' </summary>
    Public Sub Delete(ByVal Cod_LocArm As String)

        Try

            ValidaDELETE(Cod_LocArm)

            Dim objLocalArmazenamentoInfo As LocalArmazenamentoInfo = New LocalArmazenamentoInfo()
            objLocalArmazenamentoInfo.Cod_LocArm = Cod_LocArm
            Me.Delete(objLocalArmazenamentoInfo)

        Catch
            Throw
        Finally
        End Try

    End Sub


    ''' <summary>
    ''' Deletes through the base class and then, when rows are loaded, removes the same key from the
    ''' local recordset too. Position and filter are saved before the search and restored
    ''' afterwards, so the caller's cursor and filter survive the FindByPrimaryKey move. A key not
    ''' among the loaded rows leaves the recordset as it was.
    ''' </summary>
    Public Sub Delete(ByVal objLocalArmazenamentoInfo As LocalArmazenamentoInfo)

        Dim objLocalArmazenamentoInfoFind As LocalArmazenamentoInfo = Nothing
        Try

            ValidaDELETE(objLocalArmazenamentoInfo.Cod_LocArm)

            MyBase.Delete(objLocalArmazenamentoInfo)

            ' With no rows loaded there is nothing local to remove, so the search and the save and
            ' restore are skipped.
            If Not MyBase.RowCount = 0 Then

                MyBase.ArmazenarPosicaoEFiltro()

                ' A fresh info object carrying only the key is used for the search.
                objLocalArmazenamentoInfoFind = New LocalArmazenamentoInfo()
                objLocalArmazenamentoInfoFind.Cod_LocArm = objLocalArmazenamentoInfo.Cod_LocArm
                MyBase.FindByPrimaryKey(objLocalArmazenamentoInfoFind)

                ' Not EOF means the key was found, and the cursor now sits on that row, which is
                ' the only one deleted and accepted.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch
            Throw
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. Anexos_LocArm is copied only when it is not
    ''' NULL, so a NULL column leaves the info object's own default in place.
    ''' </summary>
    Public Function GetInfoData() As LocalArmazenamentoInfo

        Dim objResult As LocalArmazenamentoInfo = New LocalArmazenamentoInfo()

        ' With no current row, where EOF or BOF is set, a blank info object is
        ' returned. Any other position reads the current row.
        If (Not CType(Me.DefaultView, RecordsetClass).EOF) AndAlso (Not CType(Me.DefaultView, RecordsetClass).BOF) Then

            objResult.Cod_LocArm = Me.Cod_LocArm
            objResult.Descricao_LocArm = Me.Descricao_LocArm
            objResult.AtInat_LocArm = Me.AtInat_LocArm
            If Not Me.IsColumnNull("Anexos_LocArm") Then
                objResult.Anexos_LocArm = Me.Anexos_LocArm
            End If
            objResult.UsrAlt_LocArm = Me.UsrAlt_LocArm
            objResult.DataAlt_LocArm = Me.DataAlt_LocArm
        End If

        Return objResult

    End Function
#End Region


#Region "Generated Columns Fields"

    ''' <summary>
    ''' Per-column Field slots that the typed properties pass to GetField along with the column
    ''' name.
    ''' </summary>
    Private Class MyFields
        Public Property Cod_LocArm As Field
        Public Property Descricao_LocArm As Field
        Public Property AtInat_LocArm As Field
        Public Property Anexos_LocArm As Field
        Public Property UsrAlt_LocArm As Field
        Public Property DataAlt_LocArm As Field

    End Class
#End Region

#Region "Comandos"

    ''' <summary>
    ''' Builds a positional INSERT over every parameter that CreateParameters appends. Column names
    ''' come from the parameter names with @ removed, and one ? is written per parameter, so the
    ''' placeholders bind in the order the parameters were appended.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()
        Dim colunas As StringBuilder = New StringBuilder()
        Dim valores As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        For Each parametro As Parameter In cmd.Parameters
            colunas.Append("[")
            colunas.Append(parametro.Name.Replace("@", ""))
            colunas.Append("],")
            valores.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from both lists. With the six
        ' parameters the values read ?,?,?,?,?,? and the columns read
        ' [Cod_LocArm],[Descricao_LocArm],[AtInat_LocArm],[Anexos_LocArm],[UsrAlt_LocArm],[DataAlt_LocArm].
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colunas.ToString(0, colunas.Length - 1), valores.ToString(0, valores.Length - 1))
        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same six parameters as the insert. The SQL text comes from the base GetSQLUpdate,
    ''' built from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended. The text is a parameter declaration prefix from
    ''' CriaDeclaracaoParametros followed by a DELETE with the base primary key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_LocalArmazenamento.Parameters.Cod_LocArm)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' Appends the six column parameters in a fixed order. The insert and update commands both take
    ''' their columns from this list, so a new column needs a line here as well as in Parameters.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_LocalArmazenamento.Parameters.Cod_LocArm)
        cmd.Parameters.Append(_LocalArmazenamento.Parameters.Descricao_LocArm)
        cmd.Parameters.Append(_LocalArmazenamento.Parameters.AtInat_LocArm)
        cmd.Parameters.Append(_LocalArmazenamento.Parameters.Anexos_LocArm)
        cmd.Parameters.Append(_LocalArmazenamento.Parameters.UsrAlt_LocArm)
        cmd.Parameters.Append(_LocalArmazenamento.Parameters.DataAlt_LocArm)

    End Sub

#End Region

#Region " Primary Key "

#Region " Get Primary Key Fields From Database"

    Protected Overrides Function GetPrimaryKeyFields() As String()

        Dim arFields() As String = {"Cod_LocArm"}
        Return arFields

    End Function
#End Region

#End Region

    ''' <summary>
    ''' Moves the cursor to a zero-based row rather than returning one. Read the row afterwards
    ''' through the typed properties or GetInfoData.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer

        ' An index at or past RowCount moves the cursor to the last row, because from the
        ' first row RowCount - 1 MoveNext calls reach it. Zero and negative indexes land on
        ' the first row. For example, Index 2 rewinds and then moves twice, to the third row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If

    End Sub

End Class
