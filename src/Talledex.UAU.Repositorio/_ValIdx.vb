' Maps the ValIdx table onto an ADO recordset-backed entity: typed and string column accessors,
' SQL text for insert, update and delete, and composite-key loading and lookup on Data_vi and
' Idx_vi. The nested Parameters and ColumnNames types are the single source of column names and
' parameter shapes. The insert, delete, where, aggregate and join builders all read from them, so
' a column rename must change both. Where, Aggregate and Joins are created lazily and register
' their conditions with the base Query object. The ValIdxInfo-based methods (AddNew, Insert,
' Alter, Delete, GetInfoData) validate and copy values between a plain info object and the current
' recordset row.
Option Strict Off
Option Explicit On
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Abstract base for the ValIdx entity. It inherits row storage, the cursor and the generic CRUD
''' plumbing from SqlClientEntity, and adds only the column-specific wiring for the eight ValIdx
''' columns.
''' </summary>
Public MustInherit Class _ValIdx
    Inherits SqlClientEntity

    ''' <summary>
    ''' Factory for the parameter objects used wherever a ValIdx column is bound. GetInsertCommand,
    ''' CreateParameters, GetDeleteCommand, LoadByPrimaryKey and the where, aggregate and join
    ''' builders all read these.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Idx_vi() As Parameter
            Get
                ' Every read calls the factory again rather than returning a stored object. The
                ' name, with its leading @, doubles as the column name once GetInsertCommand and
                ' AddJoinCondition strip the @, so it must stay equal to the real column name.
                Return UAUADODBUtil.CriaADODBAParameter("@Idx_vi", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Data_vi() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Data_vi", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_vi() As Parameter
            Get
                ' Unlike the other columns, this one passes an ADO DataTypeEnum and two numeric
                ' arguments instead of a SqlDbType and a single size. Keep that shape if the
                ' column's type changes.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_vi", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DataFim_vi() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFim_vi", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_vi() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_vi", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_vi() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_vi", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_vi() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_vi", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property TipoCadastro_vi() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoCadastro_vi", SqlDbType.SmallInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM clients see only instance members, so this wrapper re-exposes the ColumnNames constants
    ''' as read-only instance properties. ColumnNamesCOM hands out the instance.
    ''' </summary>
    <ComClass()> _
    Public Class ValIdxColumnNames

        Public ReadOnly Property Idx_vi() As String
            Get
                Return ColumnNames.Idx_vi
            End Get
        End Property

        Public ReadOnly Property Data_vi() As String
            Get
                Return ColumnNames.Data_vi
            End Get
        End Property

        Public ReadOnly Property Valor_vi() As String
            Get
                Return ColumnNames.Valor_vi
            End Get
        End Property

        Public ReadOnly Property DataFim_vi() As String
            Get
                Return ColumnNames.DataFim_vi
            End Get
        End Property

        Public ReadOnly Property Anexos_vi() As String
            Get
                Return ColumnNames.Anexos_vi
            End Get
        End Property

        Public ReadOnly Property DataCad_vi() As String
            Get
                Return ColumnNames.DataCad_vi
            End Get
        End Property

        Public ReadOnly Property UsrCad_vi() As String
            Get
                Return ColumnNames.UsrCad_vi
            End Get
        End Property

        Public ReadOnly Property TipoCadastro_vi() As String
            Get
                Return ColumnNames.TipoCadastro_vi
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Literal column names. They are used as GetField keys, IsColumnNull and SetColumnNull
    ''' arguments, and where, aggregate and join condition keys, so each must match the database
    ''' column exactly.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        Public Const Idx_vi As String = "Idx_vi"
        Public Const Data_vi As String = "Data_vi"
        Public Const Valor_vi As String = "Valor_vi"
        Public Const DataFim_vi As String = "DataFim_vi"
        Public Const Anexos_vi As String = "Anexos_vi"
        Public Const DataCad_vi As String = "DataCad_vi"
        Public Const UsrCad_vi As String = "UsrCad_vi"
        Public Const TipoCadastro_vi As String = "TipoCadastro_vi"

    End Class

    ''' <summary>
    ''' Holds one Field slot per column. Each slot is passed, together with the column name, to
    ''' GetField on every typed property access.
    ''' </summary>
    Private Class MyFields

        Public Property Idx_vi As Field
        Public Property Data_vi As Field
        Public Property Valor_vi As Field
        Public Property DataFim_vi As Field
        Public Property Anexos_vi As Field
        Public Property DataCad_vi As Field
        Public Property UsrCad_vi As Field
        Public Property TipoCadastro_vi As Field

    End Class

    ''' <summary>
    ''' One MyFields instance per entity, so the field slots belong to this object and are not
    ''' shared between entity instances.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' QuerySource is the table name that LoadAll, LoadByPrimaryKey, the insert and delete text and
    ''' the where registration all read. Changing it retargets every query this class builds.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ValIdx"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table into the recordset through the base LoadFromSql, with no
    ''' parameters and no filter.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Loads the row or rows matching the composite key. The base sees the key values only through
    ''' the parameters dictionary, and the WHERE text comes from GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Data_vi As DateTime, ByVal Idx_vi As String) As Boolean
        Dim parameters As ListDictionary = New ListDictionary
        Dim _WhereString As String = ""

        ' Idx_vi is added before Data_vi. This order decides the order of the parameter
        ' declarations built on the next step.
        parameters.Add(_ValIdx.Parameters.Idx_vi, Idx_vi)
        parameters.Add(_ValIdx.Parameters.Data_vi, Data_vi)

        ' Produces the parameter declaration prefix from the dictionary. The SELECT is appended
        ' after it, so the final text is declarations followed by the query.
        Dim _paramString As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' _WhereString is still empty here, so the text ends in "WHERE ". The key condition is
        ' appended separately when LoadFromSql is called below.
        _paramString = _paramString + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _WhereString
        ' The key condition text comes from the base, which builds it from GetPrimaryKeyFields.
        _WhereString = Me.GetWherePrimaryKey()

        ' The final SQL is the declarations, then the SELECT ending in WHERE, then the primary-key
        ' condition. The same dictionary supplies the values.
        Return MyBase.LoadFromSql(_paramString + _WhereString, parameters)

    End Function

    ''' <summary>
    ''' Creates the COM column-name wrapper on first call and returns that same instance on every
    ''' later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As ValIdxColumnNames
        If (_ValIdx_ColumnNamesCOM Is Nothing) Then
            _ValIdx_ColumnNamesCOM = New ValIdxColumnNames()
        End If
        Return _ValIdx_ColumnNamesCOM
    End Function

    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It stays Nothing until ColumnNamesCOM is first called.
    ''' </summary>
    Dim _ValIdx_ColumnNamesCOM As ValIdxColumnNames

    ''' <summary>
    ''' Each typed property reads and writes the current recordset row through the base typed
    ''' accessors. Which row that is depends on the cursor, for example after Item, FindByPrimaryKey
    ''' or AddNew.
    ''' </summary>
    Public Overridable Property Idx_vi() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Idx_vi, "Idx_vi"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Idx_vi, "Idx_vi"), value)
        End Set
    End Property

    Public Overridable Property Data_vi() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Data_vi, "Data_vi"))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Data_vi, "Data_vi"), value)
        End Set
    End Property

    Public Overridable Property Valor_vi() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Valor_vi, "Valor_vi"))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Valor_vi, "Valor_vi"), value)
        End Set
    End Property

    Public Overridable Property DataFim_vi() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataFim_vi, "DataFim_vi"))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataFim_vi, "DataFim_vi"), value)
        End Set
    End Property

    Public Overridable Property Anexos_vi() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_vi, "Anexos_vi"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_vi, "Anexos_vi"), value)
        End Set
    End Property

    Public Overridable Property DataCad_vi() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_vi, "DataCad_vi"))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_vi, "DataCad_vi"), value)
        End Set
    End Property

    Public Overridable Property UsrCad_vi() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_vi, "UsrCad_vi"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_vi, "UsrCad_vi"), value)
        End Set
    End Property

    Public Overridable Property TipoCadastro_vi() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.TipoCadastro_vi, "TipoCadastro_vi"))
        End Get
        Set(value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.TipoCadastro_vi, "TipoCadastro_vi"), value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the column: a database null reads as an empty string, and assigning an empty
    ''' string writes a null. A non-empty value goes through the base string converter and then
    ''' through the typed property, so it takes the same path as a typed assignment.
    ''' </summary>
    Public Overridable Property s_Idx_vi() As String
        Get
            If MyBase.IsColumnNull("Idx_vi") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Idx_vi, "Idx_vi"))
        End Get
        Set(Value As String)
            ' The empty-string test is exact, so a value made only of spaces is not treated as
            ' null and goes to the converter.
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("Idx_vi")
            Else
                Me.Idx_vi = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string rule as s_Idx_vi. Non-empty text is parsed by SetDateTimeAsString
    ''' before it reaches Data_vi, and reading formats the stored DateTime with GetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_Data_vi() As String
        Get
            If MyBase.IsColumnNull("Data_vi") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_vi, "Data_vi"))
        End Get
        Set(Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("Data_vi")
            Else
                Me.Data_vi = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For example, assigning "" writes a null to Valor_vi, and reading that row back returns ""
    ''' rather than a formatted zero.
    ''' </summary>
    Public Overridable Property s_Valor_vi() As String
        Get
            If MyBase.IsColumnNull("Valor_vi") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_vi, "Valor_vi"))
        End Get
        Set(Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("Valor_vi")
            Else
                Me.Valor_vi = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataFim_vi() As String
        Get
            If MyBase.IsColumnNull("DataFim_vi") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFim_vi, "DataFim_vi"))
        End Get
        Set(Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("DataFim_vi")
            Else
                Me.DataFim_vi = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_vi() As String
        Get
            If MyBase.IsColumnNull("Anexos_vi") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_vi, "Anexos_vi"))
        End Get
        Set(Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("Anexos_vi")
            Else
                Me.Anexos_vi = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_vi() As String
        Get
            If MyBase.IsColumnNull("DataCad_vi") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_vi, "DataCad_vi"))
        End Get
        Set(Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("DataCad_vi")
            Else
                Me.DataCad_vi = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_vi() As String
        Get
            If MyBase.IsColumnNull("UsrCad_vi") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_vi, "UsrCad_vi"))
        End Get
        Set(Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("UsrCad_vi")
            Else
                Me.UsrCad_vi = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoCadastro_vi() As String
        Get
            If MyBase.IsColumnNull("TipoCadastro_vi") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.TipoCadastro_vi, "TipoCadastro_vi"))
        End Get
        Set(Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("TipoCadastro_vi")
            Else
                Me.TipoCadastro_vi = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Creates one WhereClause bound to this entity on first access. Later reads return that same
    ''' clause, so its cached parameters persist until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Backing field for Where. It stays Nothing until Where is first read.
    ''' </summary>
    Dim _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Creates one AggregateClause on first access, following the same lazy single-instance rule as
    ''' Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Dim _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Backing field for the Joins property. It is set, and handed to Query.SetJoins, only on first
    ''' access.
    ''' </summary>
    Dim _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Builds filter conditions for this entity. The plain column properties cache one condition
    ''' each, while TearOff adds a fresh condition on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Creates the tear-off helper once per WhereClause and reuses it.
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
        ''' Each property read here constructs a new equality WhereParameter and registers it with
        ''' the entity's Query at once. Reading the same property twice therefore adds two
        ''' conditions on that column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Idx_vi() As WhereParameter
                Get
                    ' The column name and the parameter shape come from the shared ColumnNames and
                    ' Parameters types. Equal is only the starting operand on the returned
                    ' parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Idx_vi, Parameters.Idx_vi, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so a condition that is merely read
                    ' is already part of the next query, even if the caller never sets it.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_vi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_vi, Parameters.Data_vi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_vi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_vi, Parameters.Valor_vi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFim_vi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFim_vi, Parameters.DataFim_vi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_vi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_vi, Parameters.Anexos_vi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_vi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_vi, Parameters.DataCad_vi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_vi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_vi, Parameters.UsrCad_vi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCadastro_vi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCadastro_vi, Parameters.TipoCadastro_vi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read takes a condition from TearOff, which registers it. Later reads return
        ''' the cached object, so repeated access to Where.Idx_vi adds only one condition.
        ''' </summary>
        Public ReadOnly Property Idx_vi() As WhereParameter
            Get
                If _Idx_vi_W Is Nothing Then
                    _Idx_vi_W = TearOff.Idx_vi
                End If
                Return _Idx_vi_W
            End Get
        End Property

        ''' <summary>
        ''' Cache for the Idx_vi condition. WhereClauseReset puts it back to Nothing.
        ''' </summary>
        Private _Idx_vi_W As WhereParameter = Nothing

        Public ReadOnly Property Data_vi() As WhereParameter
            Get
                If _Data_vi_W Is Nothing Then
                    _Data_vi_W = TearOff.Data_vi
                End If
                Return _Data_vi_W
            End Get
        End Property

        Private _Data_vi_W As WhereParameter = Nothing

        Public ReadOnly Property Valor_vi() As WhereParameter
            Get
                If _Valor_vi_W Is Nothing Then
                    _Valor_vi_W = TearOff.Valor_vi
                End If
                Return _Valor_vi_W
            End Get
        End Property

        Private _Valor_vi_W As WhereParameter = Nothing

        Public ReadOnly Property DataFim_vi() As WhereParameter
            Get
                If _DataFim_vi_W Is Nothing Then
                    _DataFim_vi_W = TearOff.DataFim_vi
                End If
                Return _DataFim_vi_W
            End Get
        End Property

        Private _DataFim_vi_W As WhereParameter = Nothing

        Public ReadOnly Property Anexos_vi() As WhereParameter
            Get
                If _Anexos_vi_W Is Nothing Then
                    _Anexos_vi_W = TearOff.Anexos_vi
                End If
                Return _Anexos_vi_W
            End Get
        End Property

        Private _Anexos_vi_W As WhereParameter = Nothing

        Public ReadOnly Property DataCad_vi() As WhereParameter
            Get
                If _DataCad_vi_W Is Nothing Then
                    _DataCad_vi_W = TearOff.DataCad_vi
                End If
                Return _DataCad_vi_W
            End Get
        End Property

        Private _DataCad_vi_W As WhereParameter = Nothing

        Public ReadOnly Property UsrCad_vi() As WhereParameter
            Get
                If _UsrCad_vi_W Is Nothing Then
                    _UsrCad_vi_W = TearOff.UsrCad_vi
                End If
                Return _UsrCad_vi_W
            End Get
        End Property

        Private _UsrCad_vi_W As WhereParameter = Nothing

        Public ReadOnly Property TipoCadastro_vi() As WhereParameter
            Get
                If _TipoCadastro_vi_W Is Nothing Then
                    _TipoCadastro_vi_W = TearOff.TipoCadastro_vi
                End If
                Return _TipoCadastro_vi_W
            End Get
        End Property

        Private _TipoCadastro_vi_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears all eight cached conditions and flushes the ones registered in Query. Both steps
        ''' are needed: without the flush the old conditions stay in the query, and without clearing
        ''' the caches a later read would return an object no longer registered, so its value would
        ''' not reach the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Idx_vi_W = Nothing
            _Data_vi_W = Nothing
            _Valor_vi_W = Nothing
            _DataFim_vi_W = Nothing
            _Anexos_vi_W = Nothing
            _DataCad_vi_W = Nothing
            _UsrCad_vi_W = Nothing
            _TipoCadastro_vi_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Mirrors WhereClause for aggregate expressions. Cached properties register once, and TearOff
    ''' properties register on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Creates the aggregate tear-off helper on first use and returns that same one afterwards.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each read builds a new AggregateParameter for the column and adds it to Query. Unlike
        ''' the where builder, it does not pass QuerySource.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Idx_vi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Idx_vi, Parameters.Idx_vi)
                    ' Registration is immediate, so reading a property here twice registers two
                    ' aggregates over the same column.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_vi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_vi, Parameters.Data_vi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_vi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_vi, Parameters.Valor_vi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFim_vi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFim_vi, Parameters.DataFim_vi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_vi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_vi, Parameters.Anexos_vi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_vi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_vi, Parameters.DataCad_vi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_vi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_vi, Parameters.UsrCad_vi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCadastro_vi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCadastro_vi, Parameters.TipoCadastro_vi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' The first read registers an aggregate through TearOff and caches it. Later reads return
        ''' the same object without registering again.
        ''' </summary>
        Public ReadOnly Property Idx_vi() As AggregateParameter 
            Get
                If _Idx_vi_W Is Nothing Then
                    _Idx_vi_W = TearOff.Idx_vi
                End If
                Return _Idx_vi_W
            End Get
        End Property

		Private _Idx_vi_W As AggregateParameter = Nothing
        Public ReadOnly Property Data_vi() As AggregateParameter 
            Get
                If _Data_vi_W Is Nothing Then
                    _Data_vi_W = TearOff.Data_vi
                End If
                Return _Data_vi_W
            End Get
        End Property

		Private _Data_vi_W As AggregateParameter = Nothing
        Public ReadOnly Property Valor_vi() As AggregateParameter 
            Get
                If _Valor_vi_W Is Nothing Then
                    _Valor_vi_W = TearOff.Valor_vi
                End If
                Return _Valor_vi_W
            End Get
        End Property

		Private _Valor_vi_W As AggregateParameter = Nothing
        Public ReadOnly Property DataFim_vi() As AggregateParameter 
            Get
                If _DataFim_vi_W Is Nothing Then
                    _DataFim_vi_W = TearOff.DataFim_vi
                End If
                Return _DataFim_vi_W
            End Get
        End Property

		Private _DataFim_vi_W As AggregateParameter = Nothing
        Public ReadOnly Property Anexos_vi() As AggregateParameter 
            Get
                If _Anexos_vi_W Is Nothing Then
                    _Anexos_vi_W = TearOff.Anexos_vi
                End If
                Return _Anexos_vi_W
            End Get
        End Property

		Private _Anexos_vi_W As AggregateParameter = Nothing
        Public ReadOnly Property DataCad_vi() As AggregateParameter 
            Get
                If _DataCad_vi_W Is Nothing Then
                    _DataCad_vi_W = TearOff.DataCad_vi
                End If
                Return _DataCad_vi_W
            End Get
        End Property

		Private _DataCad_vi_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrCad_vi() As AggregateParameter 
            Get
                If _UsrCad_vi_W Is Nothing Then
                    _UsrCad_vi_W = TearOff.UsrCad_vi
                End If
                Return _UsrCad_vi_W
            End Get
        End Property

		Private _UsrCad_vi_W As AggregateParameter = Nothing
        Public ReadOnly Property TipoCadastro_vi() As AggregateParameter 
            Get
                If _TipoCadastro_vi_W Is Nothing Then
                    _TipoCadastro_vi_W = TearOff.TipoCadastro_vi
                End If
                Return _TipoCadastro_vi_W
            End Get
        End Property

		Private _TipoCadastro_vi_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the eight cached aggregates and flushes the aggregate parameters from Query, so
        ''' that later reads register fresh ones.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Idx_vi_W = Nothing
        _Data_vi_W = Nothing
        _Valor_vi_W = Nothing
        _DataFim_vi_W = Nothing
        _Anexos_vi_W = Nothing
        _DataCad_vi_W = Nothing
        _UsrCad_vi_W = Nothing
        _TipoCadastro_vi_W = Nothing
        ' Flushing only the where side would leave aggregates in place. This line handles the
        ' aggregate list on its own.
        Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Builds an INSERT naming every column that CreateParameters appends, with one ? placeholder
    ''' for each, in the same order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim strColunas As New StringBuilder
        Dim strParams As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The parameter order set here is the column order in the INSERT and the order in which
        ' values must be bound to the placeholders.
        CreateParameters(cmd)

        ' For each parameter, its name without the @ becomes a bracketed column, followed by a
        ' comma. For example, @Idx_vi adds "[Idx_vi],".
        For Each param As Parameter In cmd.Parameters
            strColunas.Append("[")
            strColunas.Append(param.Name.Replace("@", ""))
            strColunas.Append("],")
            strParams.Append("?,")
        Next

        ' ToString(0, Length - 1) removes the trailing comma. With the eight parameters this gives
        ' eight bracketed columns and "?,?,?,?,?,?,?,?", ending in "?" rather than ",".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
                                                strColunas.ToString(0, strColunas.Length - 1), _
                                                strParams.ToString(0, strParams.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' The UPDATE text comes from the base GetSQLUpdate and is built from the same eight parameters
    ''' as the insert.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' The base receives the parameter collection in CreateParameters order, so any statement
        ' it derives follows that order.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Builds a DELETE bound only to the two key parameters. The remaining columns play no part in
    ''' deletion.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim strWhere As New StringBuilder
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Idx_vi is appended before Data_vi, matching the order in LoadByPrimaryKey rather than
        ' the order in GetPrimaryKeyFields.
        cmd.Parameters.Append(Parameters.Idx_vi)
        cmd.Parameters.Append(Parameters.Data_vi)
        ' The declaration prefix is built from the command's parameters. The DELETE statement is
        ' appended to it on the next line.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Appends all eight column parameters in one fixed order. GetInsertCommand and
    ''' GetUpdateCommand both depend on this order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Idx_vi)
        cmd.Parameters.Append(Parameters.Data_vi)
        cmd.Parameters.Append(Parameters.Valor_vi)
        cmd.Parameters.Append(Parameters.DataFim_vi)
        cmd.Parameters.Append(Parameters.Anexos_vi)
        cmd.Parameters.Append(Parameters.DataCad_vi)
        cmd.Parameters.Append(Parameters.UsrCad_vi)
        cmd.Parameters.Append(Parameters.TipoCadastro_vi)
    End Sub

    ''' <summary>
    ''' The composite key is Data_vi plus Idx_vi. The base builds GetWherePrimaryKey and
    ''' FindByPrimaryKey lookups from this list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Data_vi", "Idx_vi" }
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Out-of-range
    ''' values are clamped instead of raising an error.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim j As Integer
        Dim i As Integer

        ' An Index at or past RowCount steps RowCount - 1 times from the start, leaving the
        ' cursor on the last row instead of raising an error.
        If (Index >= RowCount) Then
            Rewind
            For i = 0 To  RowCount - 2
                MoveNext()
            Next i
            Return
        End If

        ' A zero or negative Index leaves the cursor on the first row.
        If (Index <= 0) Then
            Rewind()
            Return
        End If

        ' For example, Index 3 rewinds to row 0 and then calls MoveNext three times, ending on row
        ' 3.
        Rewind()
        For j = 0 to (Index - 1)
            MoveNext()
        Next j
    End Sub

    ''' <summary>
    ''' Creates the joins list on first access and registers it with Query once. Later reads return
    ''' the same list, so joins accumulate until the list is cleared.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                ' SetJoins is called only when the list is created, so Query keeps this same list
                ' object for the life of the entity.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Join list that returns a JoinClause wrapper when it is indexed by alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing when the alias is absent. Otherwise it wraps the stored JoinParameter in
        ''' a new JoinClause on every lookup, so wrappers from separate lookups do not share their
        ''' cached conditions.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If (Me.Contains(JoinedAlias)) Then
                    Dim joinClause As JoinClause = New JoinClause(MyBase.Item(JoinedAlias))
                    Return joinClause
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter. It adds result columns, join conditions and per-column cached
    ''' conditions for ValIdx.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

		''' <summary>
		''' Clears the stored conditions together with the eight cached ones. Otherwise a cached
		''' property would keep returning a condition that is no longer in JoinConditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear
			Me._Idx_vi_J = Nothing
			Me._Data_vi_J = Nothing
			Me._Valor_vi_J = Nothing
			Me._DataFim_vi_J = Nothing
			Me._Anexos_vi_J = Nothing
			Me._DataCad_vi_J = Nothing
			Me._UsrCad_vi_J = Nothing
			Me._TipoCadastro_vi_J = Nothing
		End Sub

        ''' <summary>
        ''' Adds a join condition keyed by column name and returns it. If a condition with that key
        ''' already exists, the existing one is returned and the Operand passed in is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim columnName As String
            ' Without a source clause the key is the bare column name, for example "Idx_vi".
            If (FromJoinClause Is Nothing) Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' The dictionary lookup uses the same key format, so a bare and a qualified name for
            ' one column count as two different conditions.
            If (Me._joinparameter.JoinConditions.ContainsKey(columnName)) Then
                Return Me._joinparameter.JoinConditions(columnName)
            End If

            ' The new condition starts with an empty value string, the chosen operand, False, and
            ' two Nothing arguments, and is added to the join parameter right away.
            Dim join As JoinCondition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
            Me._joinparameter.AddJoinCondition(join)
            Return join
        End Function

        ''' <summary>
        ''' Creates the join tear-off helper on first use, bound to this clause's JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, each property here first checks
        ''' JoinConditions, so a column gets at most one condition, keyed by its bare name.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause as JoinParameter)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Idx_vi() As JoinCondition
                Get
                    ' If a condition already exists under the bare column name, it is returned,
                    ' whether it was added here or through AddJoinCondition without a source
                    ' clause.
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Idx_vi)) Then
                        Return Me._clause.JoinConditions(ColumnNames.Idx_vi)
                    End If

                    ' Unlike the conditions built by AddJoinCondition, these pass "ValIdx" as the
                    ' last constructor argument.
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Idx_vi, Parameters.Idx_vi, "", WhereParameter.Operand.Equal, False, Nothing, "ValIdx")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_vi() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Data_vi)) Then
                        Return Me._clause.JoinConditions(ColumnNames.Data_vi)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Data_vi, Parameters.Data_vi, "", WhereParameter.Operand.Equal, False, Nothing, "ValIdx")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_vi() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_vi)) Then
                        Return Me._clause.JoinConditions(ColumnNames.Valor_vi)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Valor_vi, Parameters.Valor_vi, "", WhereParameter.Operand.Equal, False, Nothing, "ValIdx")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFim_vi() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataFim_vi)) Then
                        Return Me._clause.JoinConditions(ColumnNames.DataFim_vi)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.DataFim_vi, Parameters.DataFim_vi, "", WhereParameter.Operand.Equal, False, Nothing, "ValIdx")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_vi() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_vi)) Then
                        Return Me._clause.JoinConditions(ColumnNames.Anexos_vi)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Anexos_vi, Parameters.Anexos_vi, "", WhereParameter.Operand.Equal, False, Nothing, "ValIdx")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_vi() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_vi)) Then
                        Return Me._clause.JoinConditions(ColumnNames.DataCad_vi)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.DataCad_vi, Parameters.DataCad_vi, "", WhereParameter.Operand.Equal, False, Nothing, "ValIdx")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_vi() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_vi)) Then
                        Return Me._clause.JoinConditions(ColumnNames.UsrCad_vi)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_vi, Parameters.UsrCad_vi, "", WhereParameter.Operand.Equal, False, Nothing, "ValIdx")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCadastro_vi() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoCadastro_vi)) Then
                        Return Me._clause.JoinConditions(ColumnNames.TipoCadastro_vi)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.TipoCadastro_vi, Parameters.TipoCadastro_vi, "", WhereParameter.Operand.Equal, False, Nothing, "ValIdx")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Private _clause as JoinParameter
        End Class

        ''' <summary>
        ''' Caches the tear-off result. Because the tear-off already returns the existing condition,
        ''' the cache saves only the dictionary lookup.
        ''' </summary>
        Public ReadOnly Property Idx_vi() As JoinCondition
            Get
                If _Idx_vi_J Is Nothing Then
                    _Idx_vi_J = TearOff.Idx_vi
                End If
                Return _Idx_vi_J
            End Get
        End Property

        Private _Idx_vi_J As JoinCondition = Nothing
        Public ReadOnly Property Data_vi() As JoinCondition
            Get
                If _Data_vi_J Is Nothing Then
                    _Data_vi_J = TearOff.Data_vi
                End If
                Return _Data_vi_J
            End Get
        End Property

        Private _Data_vi_J As JoinCondition = Nothing
        Public ReadOnly Property Valor_vi() As JoinCondition
            Get
                If _Valor_vi_J Is Nothing Then
                    _Valor_vi_J = TearOff.Valor_vi
                End If
                Return _Valor_vi_J
            End Get
        End Property

        Private _Valor_vi_J As JoinCondition = Nothing
        Public ReadOnly Property DataFim_vi() As JoinCondition
            Get
                If _DataFim_vi_J Is Nothing Then
                    _DataFim_vi_J = TearOff.DataFim_vi
                End If
                Return _DataFim_vi_J
            End Get
        End Property

        Private _DataFim_vi_J As JoinCondition = Nothing
        Public ReadOnly Property Anexos_vi() As JoinCondition
            Get
                If _Anexos_vi_J Is Nothing Then
                    _Anexos_vi_J = TearOff.Anexos_vi
                End If
                Return _Anexos_vi_J
            End Get
        End Property

        Private _Anexos_vi_J As JoinCondition = Nothing
        Public ReadOnly Property DataCad_vi() As JoinCondition
            Get
                If _DataCad_vi_J Is Nothing Then
                    _DataCad_vi_J = TearOff.DataCad_vi
                End If
                Return _DataCad_vi_J
            End Get
        End Property

        Private _DataCad_vi_J As JoinCondition = Nothing
        Public ReadOnly Property UsrCad_vi() As JoinCondition
            Get
                If _UsrCad_vi_J Is Nothing Then
                    _UsrCad_vi_J = TearOff.UsrCad_vi
                End If
                Return _UsrCad_vi_J
            End Get
        End Property

        Private _UsrCad_vi_J As JoinCondition = Nothing
        Public ReadOnly Property TipoCadastro_vi() As JoinCondition
            Get
                If _TipoCadastro_vi_J Is Nothing Then
                    _TipoCadastro_vi_J = TearOff.TipoCadastro_vi
                End If
                Return _TipoCadastro_vi_J
            End Get
        End Property

        Private _TipoCadastro_vi_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Runs the not-null checks and rethrows any exception unchanged. Insert, Alter and AddNew all
    ''' call it before touching data.
    ''' </summary>
    Private Sub ValidaDados(ByVal objValIdxInfo As ValIdxInfo)
        Try
            ValidaDadosNotNull (objValIdxInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Data_vi As Date, ByVal Idx_vi As String)
    End Sub

    ''' <summary>
    ''' Collects the name of every field that fails its check into a comma-separated list, then
    ''' throws a single ExceptionValoresInvalidos carrying that list. The caller therefore sees all
    ''' failing fields at once, not only the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objValIdxInfo As ValIdxInfo)
        Dim ErrorRegistro As String = ""

        Try


            ' Only a Nothing Idx_vi is flagged. An empty string passes this check.
            If objValIdxInfo.Idx_vi Is Nothing Then
                ErrorRegistro &= "Idx_vi,"
            End If

            ' With Option Strict Off, each date is compared with a midnight literal held as a
            ' string. A match adds the column name to the error list.
            If objValIdxInfo.Data_vi = "#12:00:00 AM#" Then
                ErrorRegistro &= "Data_vi,"
            End If

            If objValIdxInfo.DataFim_vi = "#12:00:00 AM#" Then
                ErrorRegistro &= "DataFim_vi,"
            End If

            If objValIdxInfo.DataCad_vi = "#12:00:00 AM#" Then
                ErrorRegistro &= "DataCad_vi,"
            End If

            ' For example, a missing Idx_vi and a default Data_vi give "Idx_vi,Data_vi," with the
            ' trailing comma kept.
            If Not ErrorRegistro = "" Then
                Throw New ExceptionValoresInvalidos("", ErrorRegistro)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info object, then either adds a new row or positions on an existing row with
    ''' the same key. In both cases it writes every field from the info object into the current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objValIdxInfo As ValIdxInfo)
        Try
            ValidaDados(objValIdxInfo)

            ' An empty recordset has nothing to search, so a new row is added directly.
            If MyBase.RowCount = 0 Then
                MyBase.AddNew()
            Else
                ' FindByPrimaryKey moves the cursor. When a match exists, the assignments below
                ' overwrite that row instead of adding a duplicate.
                MyBase.FindByPrimaryKey(objValIdxInfo)
                ' EOF after the search means no row has this key, so a new row is added and
                ' filled.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            End If

            Me.Idx_vi = objValIdxInfo.Idx_vi
            Me.Data_vi = objValIdxInfo.Data_vi
            Me.Valor_vi = objValIdxInfo.Valor_vi
            Me.DataFim_vi = objValIdxInfo.DataFim_vi

            ' Anexos_vi and UsrCad_vi carry nulls over explicitly. The other columns are always
            ' assigned a value from the info object.
            If objValIdxInfo.IsColumnNull(objValIdxInfo.ColumnNames.Anexos_vi) Then
                MyBase.SetColumnNull(objValIdxInfo.ColumnNames.Anexos_vi)
            Else
                Me.Anexos_vi = objValIdxInfo.Anexos_vi
            End If

            Me.DataCad_vi = objValIdxInfo.DataCad_vi

            If objValIdxInfo.IsColumnNull(objValIdxInfo.ColumnNames.UsrCad_vi) Then
                MyBase.SetColumnNull(objValIdxInfo.ColumnNames.UsrCad_vi)
            Else
                Me.UsrCad_vi = objValIdxInfo.UsrCad_vi
            End If

            Me.TipoCadastro_vi = objValIdxInfo.TipoCadastro_vi

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then passes the info object to the base Insert. Nothing reaches the base when
    ''' validation throws.
    ''' </summary>
    Public Sub Insert(ByVal objValIdxInfo As ValIdxInfo)
        Try
            ValidaDados(objValIdxInfo)
            MyBase.Insert(objValIdxInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validation first, then the base Alter, so invalid data never reaches
    ''' it.
    ''' </summary>
    Public Sub Alter(ByVal objValIdxInfo As ValIdxInfo)
        Try
            ValidaDados(objValIdxInfo)
            MyBase.Alter(objValIdxInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload that turns the two key values into a ValIdxInfo and delegates to the
    ''' info-based Delete.
    ''' </summary>
    Public Sub Delete(ByVal Data_vi As Date, ByVal Idx_vi As String)
        Try
            ValidaDELETE(Data_vi, Idx_vi)
            ' Only the key fields are filled. Delete does not call ValidaDados, so the unset dates
            ' and values are never checked.
            Dim objValIdxInfo As ValIdxInfo = New ValIdxInfo()
            objValIdxInfo.Idx_vi = Idx_vi
            objValIdxInfo.Data_vi = Data_vi

            Delete(objValIdxInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base using the info object. If rows are loaded, it then removes the
    ''' matching row from the in-memory recordset so the local data follows suit.
    ''' </summary>
    Public Sub Delete(ByVal objValIdxInfo As ValIdxInfo)
        Dim objValIdx As New ValIdx

        Try
            ValidaDELETE(objValIdxInfo.Data_vi, objValIdxInfo.Idx_vi)

            ' The base delete runs first. If it throws, the local recordset is left untouched.
            MyBase.Delete(objValIdxInfo)

            ' With no loaded rows there is nothing to remove locally.
            If (Me.RowCount <> 0) Then
                ' The cursor position and filter are saved here because FindByPrimaryKey moves the
                ' cursor. RestaurarPosicaoFiltro below puts them back for the caller.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim key As ValIdxInfo = New ValIdxInfo()

                key.Idx_vi = objValIdxInfo.Idx_vi
                key.Data_vi = objValIdxInfo.Data_vi
                MyBase.FindByPrimaryKey(key)
                ' A matching row is removed only when the search landed on one. If it is not
                ' found, nothing is removed locally.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    ' The local removal is accepted for the current row only, leaving other
                    ' pending changes in the recordset as they are.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was found, so the caller's position and filter are
                ' always restored after the search.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new ValIdxInfo. Null Anexos_vi and UsrCad_vi are left at the
    ''' info object's defaults.
    ''' </summary>
    Public Function GetInfoData() As ValIdxInfo
        Dim Info As New ValIdxInfo

        ' The copy is skipped when BOF or EOF is true, that is, when there is no current row.
        ' Info then comes back with default values.
        If (CType(Me.DefaultView, RecordsetClass).EOF = False) AndAlso (CType(Me.DefaultView, RecordsetClass).BOF = False) Then
            Info.Idx_vi = Me.Idx_vi
            Info.Data_vi = Me.Data_vi
            Info.Valor_vi = Me.Valor_vi
            Info.DataFim_vi = Me.DataFim_vi

            ' The null check runs before the typed getter, which the next line would call. A null
            ' Anexos_vi is not copied, and the info object keeps its default value.
            If Not MyBase.IsColumnNull("Anexos_vi") Then
                Info.Anexos_vi = Me.Anexos_vi
            End If

            Info.DataCad_vi = Me.DataCad_vi

            If Not MyBase.IsColumnNull("UsrCad_vi") Then
                Info.UsrCad_vi = Me.UsrCad_vi
            End If

            Info.TipoCadastro_vi = Me.TipoCadastro_vi

        End If

        Return Info
    End Function

End Class
