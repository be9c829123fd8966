' Maps the PassoWorkFlowSeq table onto a SqlClientEntity. It has four key columns (NumPasso_pwfs,
' NumWorkflow_pwfs, NumVcwf_pwfs, Num_pwfs) plus NumSeq_pwfs and Caminho_pwfs, read and written on
' the current row through typed properties and string twins that map an empty string to NULL.
' Reads build SELECT text and hand it to LoadFromSql; inserts, updates and deletes are ADO Command
' objects returned by the Get...Command overrides, all filled from the shared Parameters factory.
' The Where, Aggregate and Joins properties are created once per entity and register column
' conditions with the inherited Query object. The Info-based AddNew, Insert, Alter and Delete run
' ValidaDados first; Delete also drops the matching row from the loaded set while keeping the
' cursor position and filter, and GetInfoData copies the current row back out.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _PassoWorkFlowSeq
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource set here is the table name read by every statement built in this class and
        ' by every Where registration.
        Me.QuerySource = "PassoWorkFlowSeq"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
        ' Passes a Nothing parameter list, so no declaration text is produced. Unlike
        ' LoadByPrimaryKey and the command builders, the table name is not wrapped in brackets
        ' here.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Arguments come in the order NumPasso, NumVcwf, NumWorkflow, Num, with the Int16 and Int32
    ''' types interleaved. This is not the order they are bound below, so callers must follow this
    ''' signature rather than the column order.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(NumPasso_pwfs As Int16, NumVcwf_pwfs As Int32, NumWorkflow_pwfs As Int16, Num_pwfs As Int32) As Boolean
        '#$ColDef
        Dim parameters As New ListDictionary
        Dim where = ""
        ' ListDictionary keeps insertion order, so this is the order in which the key parameters
        ' and their values reach CriaDeclaracaoParametros; each key is a fresh Parameter object
        ' from the Parameters class.
        parameters.Add(_PassoWorkFlowSeq.Parameters.NumPasso_pwfs, NumPasso_pwfs)
        parameters.Add(_PassoWorkFlowSeq.Parameters.NumWorkflow_pwfs, NumWorkflow_pwfs)
        parameters.Add(_PassoWorkFlowSeq.Parameters.NumVcwf_pwfs, NumVcwf_pwfs)
        parameters.Add(_PassoWorkFlowSeq.Parameters.Num_pwfs, Num_pwfs)
        ' The text from CriaDeclaracaoParametros is placed before the SELECT, the same layout
        ' GetDeleteCommand uses before its DELETE.
        Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        '#$ColDef
        sqlAccess += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
        where = GetWherePrimaryKey()

        ' When the SELECT was concatenated, where was still empty, so that text ends in "WHERE ".
        ' The key predicate from GetWherePrimaryKey is appended only in this call, and removing it
        ' here would leave a bare WHERE.
        Return MyBase.LoadFromSql(sqlAccess & where, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Created on first use by ColumnNamesCOM and reused for the life of the entity.
    ''' </summary>
    Private m_ColumnNamesCOM As PassoWorkFlowSeqColumnNames

    ''' <summary>
    ''' The ColumnNames constants are hidden from COM, so COM callers get the same column names
    ''' through this cached instance of the ComClass type.
    ''' </summary>
    Public Function ColumnNamesCOM() As PassoWorkFlowSeqColumnNames
        If Me.m_ColumnNamesCOM Is Nothing Then
            Me.m_ColumnNamesCOM = New PassoWorkFlowSeqColumnNames
        End If
        Return Me.m_ColumnNamesCOM
    End Function

#Region "ColumnNames"
    ''' <summary>
    ''' These constants are the second argument of every GetField call and the names passed to
    ''' IsColumnNull and SetColumnNull, so changing one changes which column those properties touch.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const NumPasso_pwfs As String = "NumPasso_pwfs"
        Public Const NumWorkflow_pwfs As String = "NumWorkflow_pwfs"
        Public Const NumVcwf_pwfs As String = "NumVcwf_pwfs"
        Public Const Num_pwfs As String = "Num_pwfs"
        Public Const NumSeq_pwfs As String = "NumSeq_pwfs"
        Public Const Caminho_pwfs As String = "Caminho_pwfs"

    End Class

#End Region 'ColumnNames

    '#$Property
    Public Overridable Property NumPasso_pwfs As Int16
        Get
            ' Each typed getter and setter hands GetField this column's slot in fields plus its
            ' name. It converts through the base Short, Integer or Byte helper that matches the
            ' column's SmallInt, Int or TinyInt parameter type.
            Return MyBase.GetShort(MyBase.GetField(Me.fields.NumPasso_pwfs, ColumnNames.NumPasso_pwfs))
        End Get
        Set(ByVal value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.NumPasso_pwfs, ColumnNames.NumPasso_pwfs), value)
        End Set
    End Property
    '#$Property
    Public Overridable Property NumWorkflow_pwfs As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.NumWorkflow_pwfs, ColumnNames.NumWorkflow_pwfs))
        End Get
        Set(ByVal value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.NumWorkflow_pwfs, ColumnNames.NumWorkflow_pwfs), value)
        End Set
    End Property
    '#$Property
    Public Overridable Property NumVcwf_pwfs As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVcwf_pwfs, ColumnNames.NumVcwf_pwfs))
        End Get
        Set(ByVal value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumVcwf_pwfs, ColumnNames.NumVcwf_pwfs), value)
        End Set
    End Property
    '#$Property
    Public Overridable Property Num_pwfs As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_pwfs, ColumnNames.Num_pwfs))
        End Get
        Set(ByVal value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_pwfs, ColumnNames.Num_pwfs), value)
        End Set
    End Property
    '#$Property
    Public Overridable Property NumSeq_pwfs As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.NumSeq_pwfs, ColumnNames.NumSeq_pwfs))
        End Get
        Set(ByVal value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.NumSeq_pwfs, ColumnNames.NumSeq_pwfs), value)
        End Set
    End Property
    '#$Property
    Public Overridable Property Caminho_pwfs As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Caminho_pwfs, ColumnNames.Caminho_pwfs))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Caminho_pwfs, ColumnNames.Caminho_pwfs), value)
        End Set
    End Property

    '#$PropertyStr
    Public Overridable Property s_NumPasso_pwfs As String
        Get
            ' A NULL column reads as String.Empty here, while the typed NumPasso_pwfs property has
            ' no such check; use this twin when NULL must be told apart from a value.
            If Me.IsColumnNull(ColumnNames.NumPasso_pwfs) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumPasso_pwfs, ColumnNames.NumPasso_pwfs))
            End If
        End Get
        Set(ByVal value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning either one
            ' marks the column NULL. Any other text is parsed by SetShortAsString and stored
            ' through the typed setter: "12" stores 12, while "" stores NULL and reads back as "".
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumPasso_pwfs)
            Else
                Me.NumPasso_pwfs = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    '#$PropertyStr
    Public Overridable Property s_NumWorkflow_pwfs As String
        Get
            If Me.IsColumnNull(ColumnNames.NumWorkflow_pwfs) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumWorkflow_pwfs, ColumnNames.NumWorkflow_pwfs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumWorkflow_pwfs)
            Else
                Me.NumWorkflow_pwfs = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    '#$PropertyStr
    Public Overridable Property s_NumVcwf_pwfs As String
        Get
            If Me.IsColumnNull(ColumnNames.NumVcwf_pwfs) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVcwf_pwfs, ColumnNames.NumVcwf_pwfs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumVcwf_pwfs)
            Else
                ' Same empty-to-NULL rule as the other string twins, but parsed as a 32-bit
                ' integer for the Int column.
                Me.NumVcwf_pwfs = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    '#$PropertyStr
    Public Overridable Property s_Num_pwfs As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_pwfs) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_pwfs, ColumnNames.Num_pwfs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_pwfs)
            Else
                Me.Num_pwfs = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    '#$PropertyStr
    Public Overridable Property s_NumSeq_pwfs As String
        Get
            If Me.IsColumnNull(ColumnNames.NumSeq_pwfs) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumSeq_pwfs, ColumnNames.NumSeq_pwfs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumSeq_pwfs)
            Else
                Me.NumSeq_pwfs = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    '#$PropertyStr
    Public Overridable Property s_Caminho_pwfs As String
        Get
            If Me.IsColumnNull(ColumnNames.Caminho_pwfs) Then
                Return String.Empty
            Else
                ' Byte column: the getter renders the value with GetByteAsString, and the setter
                ' parses it with SetByteAsString into the Byte-typed property.
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Caminho_pwfs, ColumnNames.Caminho_pwfs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Caminho_pwfs)
            Else
                Me.Caminho_pwfs = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

#Region "Fields Methods"

    ''' <summary>
    ''' One MyFields per entity instance holds the Field slot that each column property passes to
    ''' GetField.
    ''' </summary>
    Private fields As New MyFields

    ''' <summary>
    ''' A plain holder with one Field per column; every slot starts as Nothing and changes only
    ''' through these setters.
    ''' </summary>
    Private Class MyFields

        Private _NumPasso_pwfs As Field
        Private _NumWorkflow_pwfs As Field
        Private _NumVcwf_pwfs As Field
        Private _Num_pwfs As Field
        Private _NumSeq_pwfs As Field
        Private _Caminho_pwfs As Field

        Public Property NumPasso_pwfs() As Field
            Get
                Return _NumPasso_pwfs
            End Get
            Set(ByVal value As Field)
                _NumPasso_pwfs = value
            End Set
        End Property

        Public Property NumWorkflow_pwfs() As Field
            Get
                Return _NumWorkflow_pwfs
            End Get
            Set(ByVal value As Field)
                _NumWorkflow_pwfs = value
            End Set
        End Property

        Public Property NumVcwf_pwfs() As Field
            Get
                Return _NumVcwf_pwfs
            End Get
            Set(ByVal value As Field)
                _NumVcwf_pwfs = value
            End Set
        End Property

        Public Property Num_pwfs() As Field
            Get
                Return _Num_pwfs
            End Get
            Set(ByVal value As Field)
                _Num_pwfs = value
            End Set
        End Property

        Public Property NumSeq_pwfs() As Field
            Get
                Return _NumSeq_pwfs
            End Get
            Set(ByVal value As Field)
                _NumSeq_pwfs = value
            End Set
        End Property

        Public Property Caminho_pwfs() As Field
            Get
                Return _Caminho_pwfs
            End Get
            Set(ByVal value As Field)
                _Caminho_pwfs = value
            End Set
        End Property

    End Class

#End Region 'Fields Methods

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for this entity. Each column property returns a WhereParameter that
    ''' has been registered with the entity's Query under its QuerySource.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause. Its properties are the uncached path, which the column
        ''' properties below use only on first access.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumPasso_pwfs() As WhereParameter
                Get
                    ' Each read builds a new equality WhereParameter and registers it with Query.
                    ' Reading the same TearOff property twice therefore adds two conditions on
                    ' that column; the WhereClause column properties avoid this by caching.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPasso_pwfs, Parameters.NumPasso_pwfs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumWorkflow_pwfs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumWorkflow_pwfs, Parameters.NumWorkflow_pwfs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumVcwf_pwfs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVcwf_pwfs, Parameters.NumVcwf_pwfs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Num_pwfs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_pwfs, Parameters.Num_pwfs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumSeq_pwfs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSeq_pwfs, Parameters.NumSeq_pwfs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Caminho_pwfs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Caminho_pwfs, Parameters.Caminho_pwfs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        Public ReadOnly Property NumPasso_pwfs() As WhereParameter
            Get
                ' The first read creates and registers the condition through TearOff. Later reads
                ' return the same object and register nothing more, until WhereClauseReset clears
                ' it.
                If _NumPasso_pwfs_W Is Nothing Then
                    _NumPasso_pwfs_W = TearOff.NumPasso_pwfs
                End If
                Return _NumPasso_pwfs_W
            End Get
        End Property

        Public ReadOnly Property NumWorkflow_pwfs() As WhereParameter
            Get
                If _NumWorkflow_pwfs_W Is Nothing Then
                    _NumWorkflow_pwfs_W = TearOff.NumWorkflow_pwfs
                End If
                Return _NumWorkflow_pwfs_W
            End Get
        End Property

        Public ReadOnly Property NumVcwf_pwfs() As WhereParameter
            Get
                If _NumVcwf_pwfs_W Is Nothing Then
                    _NumVcwf_pwfs_W = TearOff.NumVcwf_pwfs
                End If
                Return _NumVcwf_pwfs_W
            End Get
        End Property

        Public ReadOnly Property Num_pwfs() As WhereParameter
            Get
                If _Num_pwfs_W Is Nothing Then
                    _Num_pwfs_W = TearOff.Num_pwfs
                End If
                Return _Num_pwfs_W
            End Get
        End Property

        Public ReadOnly Property NumSeq_pwfs() As WhereParameter
            Get
                If _NumSeq_pwfs_W Is Nothing Then
                    _NumSeq_pwfs_W = TearOff.NumSeq_pwfs
                End If
                Return _NumSeq_pwfs_W
            End Get
        End Property

        Public ReadOnly Property Caminho_pwfs() As WhereParameter
            Get
                If _Caminho_pwfs_W Is Nothing Then
                    _Caminho_pwfs_W = TearOff.Caminho_pwfs
                End If
                Return _Caminho_pwfs_W
            End Get
        End Property

        ''' <summary>
        ''' Both steps are needed. Clearing only the cache would leave old conditions in the query,
        ''' and flushing only the query would let later reads return cached conditions that are no
        ''' longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumPasso_pwfs_W = Nothing
            _NumWorkflow_pwfs_W = Nothing
            _NumVcwf_pwfs_W = Nothing
            _Num_pwfs_W = Nothing
            _NumSeq_pwfs_W = Nothing
            _Caminho_pwfs_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _NumPasso_pwfs_W As WhereParameter = Nothing
        Private _NumWorkflow_pwfs_W As WhereParameter = Nothing
        Private _NumVcwf_pwfs_W As WhereParameter = Nothing
        Private _Num_pwfs_W As WhereParameter = Nothing
        Private _NumSeq_pwfs_W As WhereParameter = Nothing
        Private _Caminho_pwfs_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives the conditions; the TearOff reaches it through
        ''' _clause._entity.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, built lazily and bound to this entity, so all filter calls share
    ''' the same cache and Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region 'Where Clause

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates, with the same TearOff and cache pattern. Parameters are
    ''' added with AddAggregateParameter, which takes no table name, and they carry no operand.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumPasso_pwfs() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPasso_pwfs, Parameters.NumPasso_pwfs)
                    ' Registration is unconditional, as in TearOffWhereParameter, so every read of
                    ' this property adds another aggregate entry.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumWorkflow_pwfs() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumWorkflow_pwfs, Parameters.NumWorkflow_pwfs)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumVcwf_pwfs() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVcwf_pwfs, Parameters.NumVcwf_pwfs)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Num_pwfs() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_pwfs, Parameters.Num_pwfs)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumSeq_pwfs() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSeq_pwfs, Parameters.NumSeq_pwfs)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Caminho_pwfs() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Caminho_pwfs, Parameters.Caminho_pwfs)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        Public ReadOnly Property NumPasso_pwfs() As AggregateParameter
            Get
                ' Cached after the first read; within this class only AggregateClauseReset clears
                ' it.
                If _NumPasso_pwfs_W Is Nothing Then
                    _NumPasso_pwfs_W = TearOff.NumPasso_pwfs
                End If
                Return _NumPasso_pwfs_W
            End Get
        End Property

        Public ReadOnly Property NumWorkflow_pwfs() As AggregateParameter
            Get
                If _NumWorkflow_pwfs_W Is Nothing Then
                    _NumWorkflow_pwfs_W = TearOff.NumWorkflow_pwfs
                End If
                Return _NumWorkflow_pwfs_W
            End Get
        End Property

        Public ReadOnly Property NumVcwf_pwfs() As AggregateParameter
            Get
                If _NumVcwf_pwfs_W Is Nothing Then
                    _NumVcwf_pwfs_W = TearOff.NumVcwf_pwfs
                End If
                Return _NumVcwf_pwfs_W
            End Get
        End Property

        Public ReadOnly Property Num_pwfs() As AggregateParameter
            Get
                If _Num_pwfs_W Is Nothing Then
                    _Num_pwfs_W = TearOff.Num_pwfs
                End If
                Return _Num_pwfs_W
            End Get
        End Property

        Public ReadOnly Property NumSeq_pwfs() As AggregateParameter
            Get
                If _NumSeq_pwfs_W Is Nothing Then
                    _NumSeq_pwfs_W = TearOff.NumSeq_pwfs
                End If
                Return _NumSeq_pwfs_W
            End Get
        End Property

        Public ReadOnly Property Caminho_pwfs() As AggregateParameter
            Get
                If _Caminho_pwfs_W Is Nothing Then
                    _Caminho_pwfs_W = TearOff.Caminho_pwfs
                End If
                Return _Caminho_pwfs_W
            End Get
        End Property

        ''' <summary>
        ''' Resets the caches and flushes the Query's aggregate list together, for the same reason
        ''' as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumPasso_pwfs_W = Nothing
            _NumWorkflow_pwfs_W = Nothing
            _NumVcwf_pwfs_W = Nothing
            _Num_pwfs_W = Nothing
            _NumSeq_pwfs_W = Nothing
            _Caminho_pwfs_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _NumPasso_pwfs_W As AggregateParameter = Nothing
        Private _NumWorkflow_pwfs_W As AggregateParameter = Nothing
        Private _NumVcwf_pwfs_W As AggregateParameter = Nothing
        Private _Num_pwfs_W As AggregateParameter = Nothing
        Private _NumSeq_pwfs_W As AggregateParameter = Nothing
        Private _Caminho_pwfs_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Lazily created and kept per entity, so every aggregate request shares one AggregateClause
    ''' and its cache.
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
#End Region ' Aggregate Clause

    ''' <summary>
    ''' Builds a positional INSERT over all six columns. The column list is taken from the parameter
    ''' names, and each column gets one ? placeholder, so values bind in the order CreateParameters
    ''' appends them.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command
        Dim sParams, sValue As New System.Text.StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        Dim p As Parameter
        ' With six parameters this yields "[NumPasso_pwfs],[NumWorkflow_pwfs],...,[Caminho_pwfs],"
        ' and "?,?,?,?,?,?,", each with a trailing comma.
        For Each p In cmd.Parameters
            sParams.Append("[")
            sParams.Append(p.Name.Replace("@", ""))
            sParams.Append("],")
            sValue.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma. It relies on CreateParameters adding
        ' at least one parameter, since an empty builder would give a length of -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sParams.ToString(0, sParams.Length - 1), sValue.ToString(0, sValue.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Unlike the insert, the SQL text comes from the base GetSQLUpdate, which receives all six
    ''' parameters, including the key columns.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the four key parameters are bound, so a delete is built from key values alone;
    ''' NumSeq_pwfs and Caminho_pwfs play no part.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim sParams As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.NumPasso_pwfs)
        cmd.Parameters.Append(Parameters.NumWorkflow_pwfs)
        cmd.Parameters.Append(Parameters.NumVcwf_pwfs)
        cmd.Parameters.Append(Parameters.Num_pwfs)
        ' The declaration text becomes the start of the command. The DELETE with the key predicate
        ' is appended after it, the same layout LoadByPrimaryKey uses for its SELECT.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

        Return cmd

    End Function

    ''' <summary>
    ''' Appends all six parameters in a fixed order, key columns first. The INSERT column list and
    ''' placeholders follow this order, so reordering here changes the INSERT text too.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.NumPasso_pwfs)
        cmd.Parameters.Append(Parameters.NumWorkflow_pwfs)
        cmd.Parameters.Append(Parameters.NumVcwf_pwfs)
        cmd.Parameters.Append(Parameters.Num_pwfs)
        cmd.Parameters.Append(Parameters.NumSeq_pwfs)
        cmd.Parameters.Append(Parameters.Caminho_pwfs)

    End Sub

    ''' <summary>
    ''' Names the four key columns as plain strings, the same values as the ColumnNames constants,
    ''' listing NumVcwf_pwfs before NumWorkflow_pwfs.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumPasso_pwfs", "NumVcwf_pwfs", "NumWorkflow_pwfs", "Num_pwfs"}
    End Function

    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer

        ' Positions the cursor by zero-based index by rewinding and then stepping forward. An
        ' index at or beyond RowCount steps RowCount - 1 times, which ends on the last row.
        ' Zero or a negative index stays on the first row. With 5 rows, Index 2 calls MoveNext
        ' twice and lands on the third row. Index 9 calls it four times.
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

    Private _joins As JoinsProxy
    ''' <summary>
    ''' The proxy is created on first read and given to Query.SetJoins only once. Later reads return
    ''' the object the query already holds, so joins added through it reach the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get

    End Property

    '#$Procedures
    Private Sub ValidaDados(ByVal objPassoWorkFlowSeqInfo As PassoWorkFlowSeqInfo)
        ' The bare Throw rethrows whatever the not-null check raises, with its original stack
        ' trace, so callers see that exception as it was thrown.
        Try
            ValidaDadosNotNull(objPassoWorkFlowSeqInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumPasso_pwfs As Int16, ByVal NumVcwf_pwfs As Int32, ByVal NumWorkflow_pwfs As Int16, ByVal Num_pwfs As Int32)

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objPassoWorkFlowSeqInfo As PassoWorkFlowSeqInfo)
        ' A non-empty MensagemErro is raised as a single ExceptionValoresInvalidos with an empty
        ' first argument.
        Dim MensagemErro As String = ""
        Try
            If MensagemErro <> "" Then
                Throw New ExceptionValoresInvalidos("", MensagemErro)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Acts as an upsert on the loaded rows. After validation it reuses the row with the same key
    ''' if the set holds one, otherwise it adds a row, and then it writes every column from the info
    ''' object.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPassoWorkFlowSeqInfo As PassoWorkFlowSeqInfo)
        Try
            Me.ValidaDados(objPassoWorkFlowSeqInfo)

            ' With an empty set there is nothing to match, so a row is added without any lookup.
            If Me.RowCount = 0 Then
                MyBase.AddNew()
            Else
                ' FindByPrimaryKey moves the default view's cursor, and EOF afterwards means no
                ' row has this key. Example: with rows keyed (1,1,1,1) and (1,1,1,2) loaded, an
                ' info keyed (1,1,1,2) overwrites the second row instead of adding a third.
                Me.FindByPrimaryKey(objPassoWorkFlowSeqInfo)
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            End If

            ' Unlike NumSeq_pwfs and Caminho_pwfs, the key columns are copied without any null
            ' check.
            Me.NumPasso_pwfs = objPassoWorkFlowSeqInfo.NumPasso_pwfs
            Me.NumWorkflow_pwfs = objPassoWorkFlowSeqInfo.NumWorkflow_pwfs
            Me.NumVcwf_pwfs = objPassoWorkFlowSeqInfo.NumVcwf_pwfs
            Me.Num_pwfs = objPassoWorkFlowSeqInfo.Num_pwfs

            ' A NULL in the info becomes NULL on the row rather than the property's default value;
            ' the column name is taken from the info's own ColumnNames().
            If objPassoWorkFlowSeqInfo.IsColumnNull(objPassoWorkFlowSeqInfo.ColumnNames().NumSeq_pwfs) Then
                Me.SetColumnNull(objPassoWorkFlowSeqInfo.ColumnNames().NumSeq_pwfs)
            Else
                Me.NumSeq_pwfs = objPassoWorkFlowSeqInfo.NumSeq_pwfs
            End If
            If objPassoWorkFlowSeqInfo.IsColumnNull(objPassoWorkFlowSeqInfo.ColumnNames().Caminho_pwfs) Then
                Me.SetColumnNull(objPassoWorkFlowSeqInfo.ColumnNames().Caminho_pwfs)
            Else
                Me.Caminho_pwfs = objPassoWorkFlowSeqInfo.Caminho_pwfs
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so a failing check stops the base Insert before it starts; any
    ''' exception is rethrown unchanged.
    ''' </summary>
    Public Sub Insert(ByVal objPassoWorkFlowSeqInfo As PassoWorkFlowSeqInfo)
        Try
            Me.ValidaDados(objPassoWorkFlowSeqInfo)

            MyBase.Insert(objPassoWorkFlowSeqInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(ByVal objPassoWorkFlowSeqInfo As PassoWorkFlowSeqInfo)

        Try
            ' Same validate-then-delegate order as Insert, with the base Alter doing the work.
            Me.ValidaDados(objPassoWorkFlowSeqInfo)
            MyBase.Alter(objPassoWorkFlowSeqInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Takes arguments in the same order as LoadByPrimaryKey. It copies them into a new info object
    ''' that holds only the key and lets the Info overload do the work, so ValidaDELETE runs twice.
    ''' </summary>
    Public Sub Delete(ByVal NumPasso_pwfs As Int16, ByVal NumVcwf_pwfs As Int32, ByVal NumWorkflow_pwfs As Int16, ByVal Num_pwfs As Int32)
        Try
            ValidaDELETE(NumPasso_pwfs, NumVcwf_pwfs, NumWorkflow_pwfs, Num_pwfs)
            Dim objPassoWorkFlowSeqInfo As New PassoWorkFlowSeqInfo

            objPassoWorkFlowSeqInfo.NumPasso_pwfs = NumPasso_pwfs
            objPassoWorkFlowSeqInfo.NumWorkflow_pwfs = NumWorkflow_pwfs
            objPassoWorkFlowSeqInfo.NumVcwf_pwfs = NumVcwf_pwfs
            objPassoWorkFlowSeqInfo.Num_pwfs = Num_pwfs

            Me.Delete(objPassoWorkFlowSeqInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then keeps the in-memory set consistent by removing the same
    ''' key from the loaded rows, if present.
    ''' </summary>
    Public Sub Delete(ByVal objPassoWorkFlowSeqInfo As PassoWorkFlowSeqInfo)

        Dim objPassoWorkFlowSeq As New PassoWorkFlowSeq

        Try
            Me.ValidaDELETE(objPassoWorkFlowSeqInfo.NumPasso_pwfs, objPassoWorkFlowSeqInfo.NumVcwf_pwfs, objPassoWorkFlowSeqInfo.NumWorkflow_pwfs, objPassoWorkFlowSeqInfo.Num_pwfs)
            MyBase.Delete(objPassoWorkFlowSeqInfo)

            ' With no rows loaded there is nothing to mirror, so the save, lookup and restore
            ' steps are skipped.
            If Me.RowCount <> 0 Then
                ' Position and filter are saved before the lookup because FindByPrimaryKey moves
                ' the cursor; RestaurarPosicaoFiltro puts them back after the row is gone.
                Me.ArmazenarPosicaoEFiltro()
                ' The lookup uses a fresh info holding only the four key fields, so non-key values
                ' on the caller's object have no effect on which row is found.
                Dim objInfoPassoWorkFlowSeq As New PassoWorkFlowSeqInfo
                objInfoPassoWorkFlowSeq.NumPasso_pwfs = objPassoWorkFlowSeqInfo.NumPasso_pwfs
                objInfoPassoWorkFlowSeq.NumWorkflow_pwfs = objPassoWorkFlowSeqInfo.NumWorkflow_pwfs
                objInfoPassoWorkFlowSeq.NumVcwf_pwfs = objPassoWorkFlowSeqInfo.NumVcwf_pwfs
                objInfoPassoWorkFlowSeq.Num_pwfs = objPassoWorkFlowSeqInfo.Num_pwfs

                Me.FindByPrimaryKey(objInfoPassoWorkFlowSeq)
                If Me.DefaultView.EOF = False Then
                    ' Not EOF means the key was found. The current row is removed from the view,
                    ' and AcceptChanges is limited to adAffectCurrent as well, so only that row's
                    ' change is accepted.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As PassoWorkFlowSeqInfo

        Dim objPassoWorkFlowSeqInfo As New PassoWorkFlowSeqInfo

        ' Copies only when both EOF and BOF are false, so with no current row (either true) it
        ' returns an info with all defaults. NumSeq and Caminho are assigned only when not
        ' null; otherwise the returned info keeps its own value for them.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            objPassoWorkFlowSeqInfo.NumPasso_pwfs = Me.NumPasso_pwfs
            objPassoWorkFlowSeqInfo.NumWorkflow_pwfs = Me.NumWorkflow_pwfs
            objPassoWorkFlowSeqInfo.NumVcwf_pwfs = Me.NumVcwf_pwfs
            objPassoWorkFlowSeqInfo.Num_pwfs = Me.Num_pwfs

            If Not Me.IsColumnNull("NumSeq_pwfs") Then
                objPassoWorkFlowSeqInfo.NumSeq_pwfs = Me.NumSeq_pwfs
            End If
            If Not Me.IsColumnNull("Caminho_pwfs") Then
                objPassoWorkFlowSeqInfo.Caminho_pwfs = Me.Caminho_pwfs
            End If
        End If

        Return objPassoWorkFlowSeqInfo

    End Function

    ''' <summary>
    ''' Factory for the ADO parameters: each property read calls CriaADODBAParameter again, naming
    ''' the parameter "@" plus the column name with a size of 0. GetInsertCommand strips that "@" to
    ''' get column names, and AddJoinCondition strips it to build keys.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property NumPasso_pwfs() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPasso_pwfs", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumWorkflow_pwfs() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumWorkflow_pwfs", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumVcwf_pwfs() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVcwf_pwfs", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Num_pwfs() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_pwfs", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumSeq_pwfs() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSeq_pwfs", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Caminho_pwfs() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Caminho_pwfs", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM-visible counterpart of ColumnNames that returns the same strings through read-only
    ''' properties; it is reached through ColumnNamesCOM.
    ''' </summary>
    <ComClass()> _
    Public Class PassoWorkFlowSeqColumnNames

        Public ReadOnly Property NumPasso_pwfs() As String
            Get
                Return "NumPasso_pwfs"
            End Get
        End Property

        Public ReadOnly Property NumWorkflow_pwfs() As String
            Get
                Return "NumWorkflow_pwfs"
            End Get
        End Property

        Public ReadOnly Property NumVcwf_pwfs() As String
            Get
                Return "NumVcwf_pwfs"
            End Get
        End Property

        Public ReadOnly Property Num_pwfs() As String
            Get
                Return "Num_pwfs"
            End Get
        End Property

        Public ReadOnly Property NumSeq_pwfs() As String
            Get
                Return "NumSeq_pwfs"
            End Get
        End Property

        Public ReadOnly Property Caminho_pwfs() As String
            Get
                Return "Caminho_pwfs"
            End Get
        End Property

    End Class


#Region "Dynamic Query Methods"

    ''' <summary>
    ''' Wraps one JoinParameter from the entity's join list. The conditions it adds are stored in
    ''' that JoinParameter, while the cached _J fields last only as long as this wrapper.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Lazily created over the same JoinParameter. Each of its properties checks for the key
        ''' before adding, so none of them adds a second condition for a column.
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
        ''' Only forwards to the JoinParameter; this wrapper keeps no result-column state of its
        ''' own.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions and forgets the cached ones. Without nulling the
        ''' _J fields, later reads would return conditions that are no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumPasso_pwfs_J = Nothing
            Me._NumWorkflow_pwfs_J = Nothing
            Me._NumVcwf_pwfs_J = Nothing
            Me._Num_pwfs_J = Nothing
            Me._NumSeq_pwfs_J = Nothing
            Me._Caminho_pwfs_J = Nothing
        End Sub

        ''' <summary>
        ''' Gets or adds a condition keyed by column, reusing an existing one with the same key. On
        ''' reuse the Operand argument is ignored, so the first call decides the operand.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim join As JoinCondition

            Dim key As String
            ' Without a source clause the key is the bare column name ("@Num_pwfs" gives
            ' "Num_pwfs"), the same key the TearOff properties use, so both routes share one
            ' condition. With a source clause whose JoinedAlias is X, the key is "[X].[Num_pwfs]".
            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                join = Me._joinparameter.JoinConditions.Item(key)
            Else
                ' New conditions here get an empty string, False, and Nothing for the last two
                ' arguments, whereas the TearOff properties pass the table name as the last one.
                join = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(join)
            End If

            Return join

        End Function

        ''' <summary>
        ''' Per-column get-or-add over the JoinParameter's JoinConditions, keyed by the bare column
        ''' name.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumPasso_pwfs() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumPasso_pwfs") Then
                        join = Me._clause.JoinConditions("NumPasso_pwfs")
                    Else
                        ' The new condition uses Equal and names PassoWorkFlowSeq as its last
                        ' argument. An existing entry under this key, including one added by
                        ' AddJoinCondition, is returned unchanged.
                        join = New JoinCondition("NumPasso_pwfs", Parameters.NumPasso_pwfs, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkFlowSeq")
                        Me._clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property
            Public ReadOnly Property NumWorkflow_pwfs() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumWorkflow_pwfs") Then
                        join = Me._clause.JoinConditions("NumWorkflow_pwfs")
                    Else
                        join = New JoinCondition("NumWorkflow_pwfs", Parameters.NumWorkflow_pwfs, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkFlowSeq")
                        Me._clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property
            Public ReadOnly Property NumVcwf_pwfs() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumVcwf_pwfs") Then
                        join = Me._clause.JoinConditions("NumVcwf_pwfs")
                    Else
                        join = New JoinCondition("NumVcwf_pwfs", Parameters.NumVcwf_pwfs, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkFlowSeq")
                        Me._clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property
            Public ReadOnly Property Num_pwfs() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Num_pwfs") Then
                        join = Me._clause.JoinConditions("Num_pwfs")
                    Else
                        join = New JoinCondition("Num_pwfs", Parameters.Num_pwfs, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkFlowSeq")
                        Me._clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property
            Public ReadOnly Property NumSeq_pwfs() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumSeq_pwfs") Then
                        join = Me._clause.JoinConditions("NumSeq_pwfs")
                    Else
                        join = New JoinCondition("NumSeq_pwfs", Parameters.NumSeq_pwfs, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkFlowSeq")
                        Me._clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property
            Public ReadOnly Property Caminho_pwfs() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Caminho_pwfs") Then
                        join = Me._clause.JoinConditions("Caminho_pwfs")
                    Else
                        join = New JoinCondition("Caminho_pwfs", Parameters.Caminho_pwfs, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkFlowSeq")
                        Me._clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property


            Private _clause As JoinParameter


        End Class

        Public ReadOnly Property NumPasso_pwfs() As JoinCondition
            Get
                ' Because JoinsProxy builds a new JoinClause for each lookup, this cache starts
                ' empty per lookup. The TearOff still finds the stored condition by key, so
                ' repeated reads reach the same JoinCondition.
                If _NumPasso_pwfs_J Is Nothing Then
                    _NumPasso_pwfs_J = TearOff.NumPasso_pwfs
                End If
                Return _NumPasso_pwfs_J
            End Get
        End Property

        Public ReadOnly Property NumWorkflow_pwfs() As JoinCondition
            Get
                If _NumWorkflow_pwfs_J Is Nothing Then
                    _NumWorkflow_pwfs_J = TearOff.NumWorkflow_pwfs
                End If
                Return _NumWorkflow_pwfs_J
            End Get
        End Property

        Public ReadOnly Property NumVcwf_pwfs() As JoinCondition
            Get
                If _NumVcwf_pwfs_J Is Nothing Then
                    _NumVcwf_pwfs_J = TearOff.NumVcwf_pwfs
                End If
                Return _NumVcwf_pwfs_J
            End Get
        End Property

        Public ReadOnly Property Num_pwfs() As JoinCondition
            Get
                If _Num_pwfs_J Is Nothing Then
                    _Num_pwfs_J = TearOff.Num_pwfs
                End If
                Return _Num_pwfs_J
            End Get
        End Property

        Public ReadOnly Property NumSeq_pwfs() As JoinCondition
            Get
                If _NumSeq_pwfs_J Is Nothing Then
                    _NumSeq_pwfs_J = TearOff.NumSeq_pwfs
                End If
                Return _NumSeq_pwfs_J
            End Get
        End Property

        Public ReadOnly Property Caminho_pwfs() As JoinCondition
            Get
                If _Caminho_pwfs_J Is Nothing Then
                    _Caminho_pwfs_J = TearOff.Caminho_pwfs
                End If
                Return _Caminho_pwfs_J
            End Get
        End Property

        Private _NumPasso_pwfs_J As JoinCondition = Nothing
        Private _NumWorkflow_pwfs_J As JoinCondition = Nothing
        Private _NumVcwf_pwfs_J As JoinCondition = Nothing
        Private _Num_pwfs_J As JoinCondition = Nothing
        Private _NumSeq_pwfs_J As JoinCondition = Nothing
        Private _Caminho_pwfs_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' This is the join list handed to Query.SetJoins. Its indexer shadows the base one and returns
    ''' JoinClause wrappers instead of raw JoinParameter entries.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy

        Inherits ListJoinsParameter

        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias returns Nothing, so callers must check before using the clause;
                ' each match wraps the stored JoinParameter in a new JoinClause.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region 'Dynamic Query Methods

End Class
