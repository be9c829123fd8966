' Wraps the ApuracaoIRPJCSLLEmpObra table. Row data lives in the SqlClientEntity base, and typed
' properties read and write the current row's columns, with a string-converted variant for each.
' Where, Aggregate and Joins build query conditions by registering parameter objects on the base's
' Query, and each caches one object per column until it is reset. The base calls the three
' Get...Command overrides to build ADO text commands, all keyed on the identity column Num_aiceo.
' Wrappers that take an ApuracaoIRPJCSLLEmpObraInfo copy values between that object and the
' current row, and they run validation first.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' MustInherit, so callers work with the concrete ApuracaoIRPJCSLLEmpObra subclass. Delete(Info)
''' creates one of those directly.
''' </summary>
Public MustInherit Class _ApuracaoIRPJCSLLEmpObra
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource must be set before anything builds SQL. LoadAll, LoadByPrimaryKey, the
        ' insert and delete commands and every where parameter read the table name from it.
        Me.QuerySource = "ApuracaoIRPJCSLLEmpObra"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions on this table's columns. Each property returns a WhereParameter
    ''' that is already registered on the owning entity's Query. The caller then sets its value or
    ''' changes its operand before the query runs.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' Every property read here creates a new WhereParameter and registers a new condition.
        ''' Reading Num_aiceo twice therefore adds two conditions on that column, for example the
        ''' two ends of a range. The caching properties on WhereClause wrap these for the usual
        ''' single-condition case.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_aiceo() As WhereParameter
                Get
                    ' The column name and the parameter template come from the nested ColumnNames
                    ' and Parameters classes. Renaming a column means changing both, or the
                    ' condition will name one column and bind another parameter. The operand
                    ' starts as Equal.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_aiceo, Parameters.Num_aiceo, WhereParameter.Operand.Equal)
                    ' The registration is tagged with QuerySource, so the condition is qualified
                    ' by this table's name when joins bring other tables into the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAic_aiceo() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAic_aiceo, Parameters.NumAic_aiceo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_aiceo() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_aiceo, Parameters.Empresa_aiceo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_aiceo() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_aiceo, Parameters.Obra_aiceo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcReceita_aiceo() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcReceita_aiceo, Parameters.PorcReceita_aiceo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIRPJpagar_aiceo() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValIRPJpagar_aiceo, Parameters.ValIRPJpagar_aiceo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCSLLpagar_aiceo() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValCSLLpagar_aiceo, Parameters.ValCSLLpagar_aiceo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back-reference to the owning WhereClause. The tear-off reaches the entity's Query
            ''' only through this field.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

#Region "Num_aiceo"
        ''' <summary>
        ''' The first read creates and registers a condition through TearOff and stores it. Later
        ''' reads return the same object, so repeated use such as Where.Num_aiceo.Value = x;
        ''' Where.Num_aiceo.Operator = ... changes one condition instead of adding more.
        ''' </summary>
        Public ReadOnly Property Num_aiceo() As WhereParameter
            Get
                If _Num_aiceo_W Is Nothing Then
                    _Num_aiceo_W = TearOff.Num_aiceo
                End If
                Return _Num_aiceo_W
            End Get
        End Property
#End Region

#Region "NumAic_aiceo"
        Public ReadOnly Property NumAic_aiceo() As WhereParameter
            Get
                If _NumAic_aiceo_W Is Nothing Then
                    _NumAic_aiceo_W = TearOff.NumAic_aiceo
                End If
                Return _NumAic_aiceo_W
            End Get
        End Property
#End Region

#Region "Empresa_aiceo"
        Public ReadOnly Property Empresa_aiceo() As WhereParameter
            Get
                If _Empresa_aiceo_W Is Nothing Then
                    _Empresa_aiceo_W = TearOff.Empresa_aiceo
                End If
                Return _Empresa_aiceo_W
            End Get
        End Property
#End Region

#Region "Obra_aiceo"
        Public ReadOnly Property Obra_aiceo() As WhereParameter
            Get
                If _Obra_aiceo_W Is Nothing Then
                    _Obra_aiceo_W = TearOff.Obra_aiceo
                End If
                Return _Obra_aiceo_W
            End Get
        End Property
#End Region

#Region "PorcReceita_aiceo"
        Public ReadOnly Property PorcReceita_aiceo() As WhereParameter
            Get
                If _PorcReceita_aiceo_W Is Nothing Then
                    _PorcReceita_aiceo_W = TearOff.PorcReceita_aiceo
                End If
                Return _PorcReceita_aiceo_W
            End Get
        End Property
#End Region

#Region "ValIRPJpagar_aiceo"
        Public ReadOnly Property ValIRPJpagar_aiceo() As WhereParameter
            Get
                If _ValIRPJpagar_aiceo_W Is Nothing Then
                    _ValIRPJpagar_aiceo_W = TearOff.ValIRPJpagar_aiceo
                End If
                Return _ValIRPJpagar_aiceo_W
            End Get
        End Property
#End Region

#Region "ValCSLLpagar_aiceo"
        Public ReadOnly Property ValCSLLpagar_aiceo() As WhereParameter
            Get
                If _ValCSLLpagar_aiceo_W Is Nothing Then
                    _ValCSLLpagar_aiceo_W = TearOff.ValCSLLpagar_aiceo
                End If
                Return _ValCSLLpagar_aiceo_W
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Clears both the per-column cache and the Query's registered where parameters. Both steps
        ''' are needed: after a flush alone, the cached fields would still hand out parameters that
        ''' are no longer part of the query, and clearing the cache alone would leave the old
        ''' conditions active.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_aiceo_W = Nothing
            _NumAic_aiceo_W = Nothing
            _Empresa_aiceo_W = Nothing
            _Obra_aiceo_W = Nothing
            _PorcReceita_aiceo_W = Nothing
            _ValIRPJpagar_aiceo_W = Nothing
            _ValCSLLpagar_aiceo_W = Nothing

            ' Flushes every where parameter on the Query. That includes any added directly through
            ' TearOff, which this class does not track.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One cache slot per column. Nothing means no condition on that column has been requested
        ''' since construction or the last WhereClauseReset.
        ''' </summary>
        Private _Num_aiceo_W As WhereParameter = Nothing
        Private _NumAic_aiceo_W As WhereParameter = Nothing
        Private _Empresa_aiceo_W As WhereParameter = Nothing
        Private _Obra_aiceo_W As WhereParameter = Nothing
        Private _PorcReceita_aiceo_W As WhereParameter = Nothing
        Private _ValIRPJpagar_aiceo_W As WhereParameter = Nothing
        Private _ValCSLLpagar_aiceo_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives the conditions. The tear-off reaches it through _entity,
        ''' so the constructor must get the entity that will run the query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Created lazily and kept for the life of the clause. The tear-off keeps no per-column
        ''' state, so sharing one instance does not merge conditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Builds aggregate parameters on the same pattern as WhereClause. The difference is that
    ''' AddAggregateParameter receives no table name, so the condition is not qualified with
    ''' QuerySource.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_aiceo() As AggregateParameter
                Get
                    ' Each read adds a new aggregate parameter to the Query. The variable name
                    ' "where" is only a local and holds an AggregateParameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_aiceo, Parameters.Num_aiceo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAic_aiceo() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAic_aiceo, Parameters.NumAic_aiceo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_aiceo() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_aiceo, Parameters.Empresa_aiceo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_aiceo() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_aiceo, Parameters.Obra_aiceo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcReceita_aiceo() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcReceita_aiceo, Parameters.PorcReceita_aiceo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIRPJpagar_aiceo() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValIRPJpagar_aiceo, Parameters.ValIRPJpagar_aiceo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCSLLpagar_aiceo() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValCSLLpagar_aiceo, Parameters.ValCSLLpagar_aiceo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Caches the first aggregate parameter for the column, so configuring it through several
        ''' reads affects a single registered entry.
        ''' </summary>
        Public ReadOnly Property Num_aiceo() As AggregateParameter
            Get
                If _Num_aiceo_W Is Nothing Then
                    _Num_aiceo_W = TearOff.Num_aiceo
                End If
                Return _Num_aiceo_W
            End Get
        End Property

        Public ReadOnly Property NumAic_aiceo() As AggregateParameter
            Get
                If _NumAic_aiceo_W Is Nothing Then
                    _NumAic_aiceo_W = TearOff.NumAic_aiceo
                End If
                Return _NumAic_aiceo_W
            End Get
        End Property

        Public ReadOnly Property Empresa_aiceo() As AggregateParameter
            Get
                If _Empresa_aiceo_W Is Nothing Then
                    _Empresa_aiceo_W = TearOff.Empresa_aiceo
                End If
                Return _Empresa_aiceo_W
            End Get
        End Property

        Public ReadOnly Property Obra_aiceo() As AggregateParameter
            Get
                If _Obra_aiceo_W Is Nothing Then
                    _Obra_aiceo_W = TearOff.Obra_aiceo
                End If
                Return _Obra_aiceo_W
            End Get
        End Property

        Public ReadOnly Property PorcReceita_aiceo() As AggregateParameter
            Get
                If _PorcReceita_aiceo_W Is Nothing Then
                    _PorcReceita_aiceo_W = TearOff.PorcReceita_aiceo
                End If
                Return _PorcReceita_aiceo_W
            End Get
        End Property

        Public ReadOnly Property ValIRPJpagar_aiceo() As AggregateParameter
            Get
                If _ValIRPJpagar_aiceo_W Is Nothing Then
                    _ValIRPJpagar_aiceo_W = TearOff.ValIRPJpagar_aiceo
                End If
                Return _ValIRPJpagar_aiceo_W
            End Get
        End Property

        Public ReadOnly Property ValCSLLpagar_aiceo() As AggregateParameter
            Get
                If _ValCSLLpagar_aiceo_W Is Nothing Then
                    _ValCSLLpagar_aiceo_W = TearOff.ValCSLLpagar_aiceo
                End If
                Return _ValCSLLpagar_aiceo_W
            End Get
        End Property

        Private _Num_aiceo_W As AggregateParameter = Nothing
        Private _NumAic_aiceo_W As AggregateParameter = Nothing
        Private _Empresa_aiceo_W As AggregateParameter = Nothing
        Private _Obra_aiceo_W As AggregateParameter = Nothing
        Private _PorcReceita_aiceo_W As AggregateParameter = Nothing
        Private _ValIRPJpagar_aiceo_W As AggregateParameter = Nothing
        Private _ValCSLLpagar_aiceo_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets the cached slots and flushes the Query's aggregate parameters together. This
        ''' keeps the cache and the Query consistent, for the same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_aiceo_W = Nothing
            _NumAic_aiceo_W = Nothing
            _Empresa_aiceo_W = Nothing
            _Obra_aiceo_W = Nothing
            _PorcReceita_aiceo_W = Nothing
            _ValIRPJpagar_aiceo_W = Nothing
            _ValCSLLpagar_aiceo_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class
#End Region

#Region "Properties"

    ''' <summary>
    ''' Defers entirely to the base. It exists as an override so that the overload taking an Info
    ''' can sit beside it under Overloads.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row and column of the table into the base rowset as plain text with no
    ''' parameters. The Boolean comes straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row whose identity column equals the given value. The key is added to parms under
    ''' the Parameters.Num_aiceo template, and the matching condition text comes from the base's
    ''' GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_aiceo As Integer) As Boolean
        Dim parms As ListDictionary = New ListDictionary
        Dim whereSql As String = ""

        ' ListDictionary keeps insertion order. With only the key in it, both the declaration text
        ' and the bound values describe one parameter.
        parms.Add(_ApuracaoIRPJCSLLEmpObra.Parameters.Num_aiceo, Num_aiceo)
        Dim vParamDec As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' whereSql is still empty here, so sSQL ends in "WHERE ". The real condition is appended
        ' at the LoadFromSql call below, after GetWherePrimaryKey fills whereSql.
        Dim sSQL As String = vParamDec & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql

        ' GetWherePrimaryKey builds its condition from GetPrimaryKeyFields, which names only
        ' Num_aiceo. For example, loading key 42 binds 42 to the one parameter in parms.
        whereSql = Me.GetWherePrimaryKey()

        ' The final text is the parameter declarations, then "SELECT * FROM
        ' [ApuracaoIRPJCSLLEmpObra] WHERE ", then the key condition. It runs with the same parms
        ' dictionary that produced the declarations.
        Return Me.LoadFromSql(sSQL & whereSql, parms)

    End Function

    ''' <summary>
    ''' Criar um nova instancia de ColumnNames
    ''' </summary>
    Public Function ColumnNamesCOM() As ApuracaoIRPJCSLLEmpObraColumnNames
        ' Lazily creates one ApuracaoIRPJCSLLEmpObraColumnNames per entity and caches it in cq.
        ' Repeated calls return the same instance.
        If cq Is Nothing Then
            cq = New ApuracaoIRPJCSLLEmpObraColumnNames()
        End If
        Return cq
    End Function

    Dim cq As ApuracaoIRPJCSLLEmpObraColumnNames

    ''' <summary>
    ''' Criar um nova instancia de ApuracaoIRPJCSLLEmpObraColumnNames
    ''' </summary>
    <ComClass()> _
    Public Class ApuracaoIRPJCSLLEmpObraColumnNames

        ''' <summary>
        ''' Each property returns the matching ColumnNames constant. ColumnNames is hidden from COM,
        ''' so these ComClass properties are how COM clients get the same names.
        ''' </summary>
        Public ReadOnly Property Num_aiceo() As String
            Get
                Return ColumnNames.Num_aiceo
            End Get
        End Property

        Public ReadOnly Property NumAic_aiceo() As String
            Get
                Return ColumnNames.NumAic_aiceo
            End Get
        End Property

        Public ReadOnly Property Empresa_aiceo() As String
            Get
                Return ColumnNames.Empresa_aiceo
            End Get
        End Property

        Public ReadOnly Property Obra_aiceo() As String
            Get
                Return ColumnNames.Obra_aiceo
            End Get
        End Property

        Public ReadOnly Property PorcReceita_aiceo() As String
            Get
                Return ColumnNames.PorcReceita_aiceo
            End Get
        End Property

        Public ReadOnly Property ValIRPJpagar_aiceo() As String
            Get
                Return ColumnNames.ValIRPJpagar_aiceo
            End Get
        End Property

        Public ReadOnly Property ValCSLLpagar_aiceo() As String
            Get
                Return ColumnNames.ValCSLLpagar_aiceo
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The single source of column names used by the where, aggregate and join builders, the typed
    ''' properties and the null checks. Each value must equal the database column and the parameter
    ''' name without its leading "@".
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Num_aiceo As [String] = "Num_aiceo"
        Public Const NumAic_aiceo As [String] = "NumAic_aiceo"
        Public Const Empresa_aiceo As [String] = "Empresa_aiceo"
        Public Const Obra_aiceo As [String] = "Obra_aiceo"
        Public Const PorcReceita_aiceo As [String] = "PorcReceita_aiceo"
        Public Const ValIRPJpagar_aiceo As [String] = "ValIRPJpagar_aiceo"
        Public Const ValCSLLpagar_aiceo As [String] = "ValCSLLpagar_aiceo"
    End Class

#End Region
    ''' <summary>
    ''' Objeto "vazio" ao projetar para a instancia corrente...
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Auto-properties that start as Nothing. Each typed property passes its slot to GetField
        ''' together with the column name, so the class carries one slot per column.
        ''' </summary>
        Public Property Num_aiceo() As Field
        Public Property NumAic_aiceo() As Field
        Public Property Empresa_aiceo() As Field
        Public Property Obra_aiceo() As Field
        Public Property PorcReceita_aiceo() As Field
        Public Property ValIRPJpagar_aiceo() As Field
        Public Property ValCSLLpagar_aiceo() As Field
    End Class


#Region "Properties - Persistent"

#Region "Num_aiceo"

    ''' <value>Value of Num_aiceo.</value>
    Public Overridable Property Num_aiceo() As Integer
        Get
            ' Reads through GetField and GetInteger on the base's current row. There must be a
            ' current row, from a load or AddNew, before this is read.
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_aiceo, ColumnNames.Num_aiceo))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_aiceo, ColumnNames.Num_aiceo), value)
        End Set
    End Property
#End Region

#Region "NumAic_aiceo"

    ''' <value>Value of NumAic_aiceo.</value>
    Public Overridable Property NumAic_aiceo() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumAic_aiceo, ColumnNames.NumAic_aiceo))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumAic_aiceo, ColumnNames.NumAic_aiceo), value)
        End Set
    End Property
#End Region

#Region "Empresa_aiceo"

    ''' <value>Value of Empresa_aiceo.</value>
    Public Overridable Property Empresa_aiceo() As Short
        Get
            ' Empresa_aiceo is a Short, matching the SmallInt parameter declared for it below.
            ' Values outside -32768 to 32767 cannot be assigned.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_aiceo, ColumnNames.Empresa_aiceo))
        End Get
        Set(value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_aiceo, ColumnNames.Empresa_aiceo), value)
        End Set
    End Property
#End Region

#Region "Obra_aiceo"

    ''' <value>Value of Obra_aiceo.</value>
    Public Overridable Property Obra_aiceo() As String
        Get
            ' The Obra_aiceo parameter is declared as VarChar of size 5 below. A longer string set
            ' here is stored in the row but must fit that size when saved.
            Return MyBase.GetString(MyBase.GetField(fields.Obra_aiceo, ColumnNames.Obra_aiceo))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_aiceo, ColumnNames.Obra_aiceo), value)
        End Set
    End Property
#End Region

#Region "PorcReceita_aiceo"

    ''' <value>Value of PorcReceita_aiceo.</value>
    Public Overridable Property PorcReceita_aiceo() As Double
        Get
            ' PorcReceita_aiceo and the two value columns are Double here. The parameters below
            ' declare them with adDouble and 18 as the size argument, with 15 as the last argument
            ' for PorcReceita_aiceo and 2 for the two value columns.
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcReceita_aiceo, ColumnNames.PorcReceita_aiceo))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcReceita_aiceo, ColumnNames.PorcReceita_aiceo), value)
        End Set
    End Property
#End Region

#Region "ValIRPJpagar_aiceo"

    ''' <value>Value of ValIRPJpagar_aiceo.</value>
    Public Overridable Property ValIRPJpagar_aiceo() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValIRPJpagar_aiceo, ColumnNames.ValIRPJpagar_aiceo))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValIRPJpagar_aiceo, ColumnNames.ValIRPJpagar_aiceo), value)
        End Set
    End Property
#End Region

#Region "ValCSLLpagar_aiceo"

    ''' <value>Value of ValCSLLpagar_aiceo.</value>
    Public Overridable Property ValCSLLpagar_aiceo() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValCSLLpagar_aiceo, ColumnNames.ValCSLLpagar_aiceo))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValCSLLpagar_aiceo, ColumnNames.ValCSLLpagar_aiceo), value)
        End Set
    End Property
#End Region

#End Region

#Region "Properties - Conversion String"

#Region "Num_aiceo"

    ''' <summary>
    ''' Gets or sets the Num_aiceo converted to String.
    ''' </summary>
    ''' <value>Value of Num_aiceo.</value>
    ''' <returns>If the column value is null returns String.Empty(""), else the value converted to String.</returns>
    Public Overridable Property s_Num_aiceo() As String
        Get
            ' A null column yields an empty string rather than going through GetIntegerAsString.
            ' An empty result can therefore mean either null or an empty conversion.
            If Me.IsColumnNull(ColumnNames.Num_aiceo) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_aiceo, ColumnNames.Num_aiceo))
            End If
        End Get
        Set(value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning either ""
            ' or Nothing stores a database null instead of parsing.
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.Num_aiceo)
            Else
                ' A non-empty value is converted by the base's SetIntegerAsString and then goes
                ' through the typed Num_aiceo setter. Any conversion failure comes from that
                ' helper.
                Me.Num_aiceo = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "NumAic_aiceo"

    ''' <summary>
    ''' Gets or sets the NumAic_aiceo converted to String.
    ''' </summary>
    ''' <value>Value of NumAic_aiceo.</value>
    ''' <returns>If the column value is null returns String.Empty(""), else the value converted to String.</returns>
    Public Overridable Property s_NumAic_aiceo() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumAic_aiceo) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAic_aiceo, ColumnNames.NumAic_aiceo))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.NumAic_aiceo)
            Else
                Me.NumAic_aiceo = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "Empresa_aiceo"

    ''' <summary>
    ''' Gets or sets the Empresa_aiceo converted to String.
    ''' </summary>
    ''' <value>Value of Empresa_aiceo.</value>
    ''' <returns>If the column value is null returns String.Empty(""), else the value converted to String.</returns>
    Public Overridable Property s_Empresa_aiceo() As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_aiceo) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_aiceo, ColumnNames.Empresa_aiceo))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.Empresa_aiceo)
            Else
                Me.Empresa_aiceo = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "Obra_aiceo"

    ''' <summary>
    ''' Gets or sets the Obra_aiceo converted to String.
    ''' </summary>
    ''' <value>Value of Obra_aiceo.</value>
    ''' <returns>If the column value is null returns String.Empty(""), else the value converted to String.</returns>
    Public Overridable Property s_Obra_aiceo() As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_aiceo) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_aiceo, ColumnNames.Obra_aiceo))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.Obra_aiceo)
            Else
                ' A string column still goes through the SetStringAsString and GetStringAsString
                ' helpers. The conversion rule stays the same for every s_ property, but a
                ' non-empty string can never be stored as-is here if the helper changes it.
                Me.Obra_aiceo = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "PorcReceita_aiceo"

    ''' <summary>
    ''' Gets or sets the PorcReceita_aiceo converted to String.
    ''' </summary>
    ''' <value>Value of PorcReceita_aiceo.</value>
    ''' <returns>If the column value is null returns String.Empty(""), else the value converted to String.</returns>
    Public Overridable Property s_PorcReceita_aiceo() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcReceita_aiceo) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcReceita_aiceo, ColumnNames.PorcReceita_aiceo))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.PorcReceita_aiceo)
            Else
                ' For example, "0.25" is converted by SetDoubleAsString and stored through
                ' PorcReceita_aiceo. How the decimal separator is read depends on that helper.
                Me.PorcReceita_aiceo = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "ValIRPJpagar_aiceo"

    ''' <summary>
    ''' Gets or sets the ValIRPJpagar_aiceo converted to String.
    ''' </summary>
    ''' <value>Value of ValIRPJpagar_aiceo.</value>
    ''' <returns>If the column value is null returns String.Empty(""), else the value converted to String.</returns>
    Public Overridable Property s_ValIRPJpagar_aiceo() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValIRPJpagar_aiceo) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValIRPJpagar_aiceo, ColumnNames.ValIRPJpagar_aiceo))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.ValIRPJpagar_aiceo)
            Else
                Me.ValIRPJpagar_aiceo = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "ValCSLLpagar_aiceo"

    ''' <summary>
    ''' Gets or sets the ValCSLLpagar_aiceo converted to String.
    ''' </summary>
    ''' <value>Value of ValCSLLpagar_aiceo.</value>
    ''' <returns>If the column value is null returns String.Empty(""), else the value converted to String.</returns>
    Public Overridable Property s_ValCSLLpagar_aiceo() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValCSLLpagar_aiceo) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCSLLpagar_aiceo, ColumnNames.ValCSLLpagar_aiceo))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.ValCSLLpagar_aiceo)
            Else
                Me.ValCSLLpagar_aiceo = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
#End Region

#End Region


#Region " Where Clause "

    ''' <summary>
    ''' One WhereClause per entity, created on first use. Its cached conditions persist until
    ''' WhereClauseReset is called.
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


#End Region

#Region " Aggregate Clause "

    ''' <summary>
    ''' One AggregateClause per entity, created on first use. The same caching rules apply, reset
    ''' through AggregateClauseReset.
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

#End Region


#Region " Advanced SQL "
    ''' <summary>
    ''' Builds the INSERT for a new row and returns the generated identity through the Num_aiceo
    ''' parameter. The base fills parameter values from the row, which happens outside this method.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As New UAUADODB.Command
        Dim colsFields As New StringBuilder
        Dim valsFields As New StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' CreateParameters appends the six data columns and then Num_aiceo last. The loop below
        ' relies on the parameter names matching the column names once the "@" is removed.
        Me.CreateParameters(cmd)
        Dim objParam As Parameter
        For Each objParam In cmd.Parameters
            ' The identity column is left out of the column and value lists because the database
            ' generates it.
            If objParam.Name <> Parameters.Num_aiceo.Name Then
                colsFields.Append("[")
                colsFields.Append(objParam.Name.Replace("@", ""))
                colsFields.Append("],")

                ' Placeholders are bound by position, so the order of this list follows
                ' cmd.Parameters. With six data columns the values part becomes "?,?,?,?,?,?" once
                ' the trailing comma is cut.
                valsFields.Append("?,")
            End If
        Next

        Dim param As New Parameter
        ' Looks up the key by name and changes its direction, so this parameter only receives the
        ' identity and sends no input value.
        param = cmd.Parameters.Item(Parameters.Num_aiceo.Name)
        param.Direction = ParameterDirectionEnum.adParamOutput

        ' The trailing comma of each builder is dropped with ToString(0, Length - 1). The key is
        ' the last parameter, so it binds to the final "?" in "SELECT ? = SCOPE_IDENTITY()", which
        ' returns the identity the insert created in this scope.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1})" & _
            " VALUES ({2}) " & _
            " SELECT {3} = SCOPE_IDENTITY()  ", _
            Me.QuerySource, _
            colsFields.ToString(0, colsFields.Length - 1), _
            valsFields.ToString(0, valsFields.Length - 1), _
            "?")
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same parameter set as insert. The SET and WHERE text comes from the base's
    ''' GetSQLUpdate, which receives the whole parameter collection, including the key.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As New UAUADODB.Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Deletes by primary key only. Of the columns, only Num_aiceo is appended as a parameter.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strSQL As New StringBuilder()
        Dim cmd As New UAUADODB.Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_aiceo)
        ' The command text starts with what CriaDeclaracaoParametros builds from the command's
        ' parameters. The DELETE statement is then appended, as LoadByPrimaryKey does with its
        ' SELECT.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        With cmd
            ' GetWherePrimaryKey supplies the condition on Num_aiceo, which the appended parameter
            ' binds.
            .CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        End With
        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the parameter order shared by the insert and update commands. GetInsertCommand depends
    ''' on the data columns coming first and on Num_aiceo being one of the parameters.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumAic_aiceo)
        cmd.Parameters.Append(Parameters.Empresa_aiceo)
        cmd.Parameters.Append(Parameters.Obra_aiceo)
        cmd.Parameters.Append(Parameters.PorcReceita_aiceo)
        cmd.Parameters.Append(Parameters.ValIRPJpagar_aiceo)
        cmd.Parameters.Append(Parameters.ValCSLLpagar_aiceo)
        ' Last on purpose: the identity output must line up with the final placeholder in the
        ' INSERT text.
        cmd.Parameters.Append(Parameters.Num_aiceo)

    End Sub

#Region "Primary Key"
    ''' <summary>
    ''' Must list the same name as ColumnNames.Num_aiceo. GetWherePrimaryKey, which serves
    ''' LoadByPrimaryKey and the delete command, builds its condition from these names.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_aiceo"}
    End Function
#End Region
#Region "Identity Field"
    ''' <summary>
    ''' Marks Num_aiceo as database-generated, which matches GetInsertCommand leaving it out of the
    ''' INSERT column list.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_aiceo"
    End Function
#End Region

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Out-of-range
    ''' values are clamped to the first or last row instead of failing.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An Index at or past RowCount steps RowCount - 1 times from the first row, which
        ' leaves the cursor on the last row and raises no error. With RowCount 5 and Index 7,
        ' MoveNext runs four times.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()

            For i = 0 To MyBase.RowCount - 2

                MyBase.MoveNext()

            Next
            Return
        End If

        ' Zero or any negative Index rewinds to the first row. This check runs after the upper
        ' bound, so with RowCount 0 every Index takes the first branch.
        If Index <= 0 Then
            MyBase.Rewind()
            Return

        End If

        ' For example, Index 3 with RowCount 5 rewinds and calls MoveNext three times, leaving the
        ' fourth row current.
        MyBase.Rewind()

        For i = 0 To Index - 1

            MyBase.MoveNext()

        Next
    End Sub


#End Region

#Region "Parameters"

    ''' <summary>
    ''' Templates for the ADO parameters. Their names are the column names prefixed with "@", and
    ''' that correspondence is what GetInsertCommand and AddJoinCondition rely on when they strip
    ''' the "@".
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

#Region "Num_aiceo"
        Public Shared ReadOnly Property Num_aiceo() As Parameter
            Get
                ' Every read calls CriaADODBAParameter again, so each command and where parameter
                ' gets its own Parameter from the helper rather than a shared field.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_aiceo", SqlDbType.Int, 0)
            End Get
        End Property
#End Region

#Region "NumAic_aiceo"
        Public Shared ReadOnly Property NumAic_aiceo() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAic_aiceo", SqlDbType.Int, 0)
            End Get
        End Property
#End Region

#Region "Empresa_aiceo"
        Public Shared ReadOnly Property Empresa_aiceo() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_aiceo", SqlDbType.SmallInt, 0)
            End Get
        End Property
#End Region

#Region "Obra_aiceo"
        Public Shared ReadOnly Property Obra_aiceo() As Parameter
            Get
                ' Size 5 is the declared length used when Obra_aiceo is bound.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_aiceo", SqlDbType.VarChar, 5)
            End Get
        End Property
#End Region

#Region "PorcReceita_aiceo"
        Public Shared ReadOnly Property PorcReceita_aiceo() As Parameter
            Get
                ' Unlike the three preceding templates, which pass SqlDbType values, this one and
                ' the two after it pass the ADO DataTypeEnum.adDouble together with two numeric
                ' arguments.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcReceita_aiceo", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property
#End Region

#Region "ValIRPJpagar_aiceo"
        Public Shared ReadOnly Property ValIRPJpagar_aiceo() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIRPJpagar_aiceo", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property
#End Region

#Region "ValCSLLpagar_aiceo"
        Public Shared ReadOnly Property ValCSLLpagar_aiceo() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValCSLLpagar_aiceo", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property
#End Region

    End Class
#End Region

#Region " Joins "

    ''' <summary>
    ''' A typed view over one JoinParameter, which is the joined table entry held by the Query's
    ''' join list. Join conditions live in that JoinParameter, while this class only caches
    ''' shortcuts to them.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' The wrapper does not own the JoinParameter. JoinsProxy creates a new JoinClause on each
        ''' lookup, so conditions added through any wrapper land in the same JoinParameter.
        ''' </summary>
        Sub New(JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Created once per JoinClause over the same JoinParameter. Its properties reuse existing
        ''' conditions, so repeated reads do not duplicate them.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the query's result by passing the name straight
        ''' to the JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's conditions and the cached fields together. Otherwise the
        ''' cache would keep returning conditions that are no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_aiceo_J = Nothing
            _NumAic_aiceo_J = Nothing
            _Empresa_aiceo_J = Nothing
            _Obra_aiceo_J = Nothing
            _PorcReceita_aiceo_J = Nothing
            _ValIRPJpagar_aiceo_J = Nothing
            _ValCSLLpagar_aiceo_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a join condition on ColumnParameter's column, or returns the existing one if that
        ''' column name is already a key. In that case the Operand argument is ignored and the
        ''' stored condition keeps its original operand.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim CompleteColumnName As String
            ' With no FromJoinClause the key is the bare column name. For example,
            ' Parameters.Empresa_aiceo gives "Empresa_aiceo".
            If FromJoinClause Is Nothing Then
                CompleteColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause the column is qualified by that clause's alias. For
                ' example, alias "o" gives "[o].[Empresa_aiceo]", so the same column from two
                ' different joined tables yields two separate keys.
                CompleteColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            If _joinparameter.JoinConditions.ContainsKey(CompleteColumnName) Then
                Return _joinparameter.JoinConditions(CompleteColumnName)
            Else
                ' The table argument is Nothing here, whereas the tear-off properties pass this
                ' table's QuerySource name.
                Dim objJoinCond As New JoinCondition(CompleteColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(objJoinCond)
                Return objJoinCond
            End If
        End Function

        ''' <summary>
        ''' The first read gets or creates the condition through the tear-off, and later reads on
        ''' this wrapper return the cached object.
        ''' </summary>
        Public ReadOnly Property Num_aiceo() As JoinCondition
            Get
                If _Num_aiceo_J Is Nothing Then
                    _Num_aiceo_J = TearOff.Num_aiceo
                End If
                Return _Num_aiceo_J
            End Get
        End Property

        Public ReadOnly Property NumAic_aiceo() As JoinCondition
            Get
                If _NumAic_aiceo_J Is Nothing Then
                    _NumAic_aiceo_J = TearOff.NumAic_aiceo
                End If
                Return _NumAic_aiceo_J
            End Get
        End Property

        Public ReadOnly Property Empresa_aiceo() As JoinCondition
            Get
                If _Empresa_aiceo_J Is Nothing Then
                    _Empresa_aiceo_J = TearOff.Empresa_aiceo
                End If
                Return _Empresa_aiceo_J
            End Get
        End Property

        Public ReadOnly Property Obra_aiceo() As JoinCondition
            Get
                If _Obra_aiceo_J Is Nothing Then
                    _Obra_aiceo_J = TearOff.Obra_aiceo
                End If
                Return _Obra_aiceo_J
            End Get
        End Property

        Public ReadOnly Property PorcReceita_aiceo() As JoinCondition
            Get
                If _PorcReceita_aiceo_J Is Nothing Then
                    _PorcReceita_aiceo_J = TearOff.PorcReceita_aiceo
                End If
                Return _PorcReceita_aiceo_J
            End Get
        End Property

        Public ReadOnly Property ValIRPJpagar_aiceo() As JoinCondition
            Get
                If _ValIRPJpagar_aiceo_J Is Nothing Then
                    _ValIRPJpagar_aiceo_J = TearOff.ValIRPJpagar_aiceo
                End If
                Return _ValIRPJpagar_aiceo_J
            End Get
        End Property

        Public ReadOnly Property ValCSLLpagar_aiceo() As JoinCondition
            Get
                If _ValCSLLpagar_aiceo_J Is Nothing Then
                    _ValCSLLpagar_aiceo_J = TearOff.ValCSLLpagar_aiceo
                End If
                Return _ValCSLLpagar_aiceo_J
            End Get
        End Property

        Private _Num_aiceo_J As JoinCondition = Nothing
        Private _NumAic_aiceo_J As JoinCondition = Nothing
        Private _Empresa_aiceo_J As JoinCondition = Nothing
        Private _Obra_aiceo_J As JoinCondition = Nothing
        Private _PorcReceita_aiceo_J As JoinCondition = Nothing
        Private _ValIRPJpagar_aiceo_J As JoinCondition = Nothing
        Private _ValCSLLpagar_aiceo_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter

#Region "TearOff"

        ''' <summary>
        ''' Gets or creates one equality condition per column of this table in a JoinParameter. The
        ''' lookup key is the bare column name, so each column has at most one condition under that
        ''' key.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_aiceo() As JoinCondition
                Get
                    ' Returns the stored condition when the key exists, so reading the property
                    ' again, even through a new tear-off, does not add a second condition.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_aiceo) Then
                        Return _clause.JoinConditions(ColumnNames.Num_aiceo)
                    Else
                        ' The condition is tagged with the table name "ApuracaoIRPJCSLLEmpObra",
                        ' which matches QuerySource, and starts with the Equal operand and an
                        ' empty value argument.
                        Dim objJoinCond As New JoinCondition(ColumnNames.Num_aiceo, _ApuracaoIRPJCSLLEmpObra.Parameters.Num_aiceo, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLEmpObra")
                        _clause.AddJoinCondition(objJoinCond)
                        Return objJoinCond
                    End If
                End Get
            End Property

            Public ReadOnly Property NumAic_aiceo() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumAic_aiceo) Then
                        Return _clause.JoinConditions(ColumnNames.NumAic_aiceo)
                    Else
                        Dim objJoinCond As New JoinCondition(ColumnNames.NumAic_aiceo, _ApuracaoIRPJCSLLEmpObra.Parameters.NumAic_aiceo, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLEmpObra")
                        _clause.AddJoinCondition(objJoinCond)
                        Return objJoinCond
                    End If
                End Get
            End Property

            Public ReadOnly Property Empresa_aiceo() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_aiceo) Then
                        Return _clause.JoinConditions(ColumnNames.Empresa_aiceo)
                    Else
                        Dim objJoinCond As New JoinCondition(ColumnNames.Empresa_aiceo, _ApuracaoIRPJCSLLEmpObra.Parameters.Empresa_aiceo, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLEmpObra")
                        _clause.AddJoinCondition(objJoinCond)
                        Return objJoinCond
                    End If
                End Get
            End Property

            Public ReadOnly Property Obra_aiceo() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_aiceo) Then
                        Return _clause.JoinConditions(ColumnNames.Obra_aiceo)
                    Else
                        Dim objJoinCond As New JoinCondition(ColumnNames.Obra_aiceo, _ApuracaoIRPJCSLLEmpObra.Parameters.Obra_aiceo, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLEmpObra")
                        _clause.AddJoinCondition(objJoinCond)
                        Return objJoinCond
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcReceita_aiceo() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.PorcReceita_aiceo) Then
                        Return _clause.JoinConditions(ColumnNames.PorcReceita_aiceo)
                    Else
                        Dim objJoinCond As New JoinCondition(ColumnNames.PorcReceita_aiceo, _ApuracaoIRPJCSLLEmpObra.Parameters.PorcReceita_aiceo, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLEmpObra")
                        _clause.AddJoinCondition(objJoinCond)
                        Return objJoinCond
                    End If
                End Get
            End Property

            Public ReadOnly Property ValIRPJpagar_aiceo() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValIRPJpagar_aiceo) Then
                        Return _clause.JoinConditions(ColumnNames.ValIRPJpagar_aiceo)
                    Else
                        Dim objJoinCond As New JoinCondition(ColumnNames.ValIRPJpagar_aiceo, _ApuracaoIRPJCSLLEmpObra.Parameters.ValIRPJpagar_aiceo, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLEmpObra")
                        _clause.AddJoinCondition(objJoinCond)
                        Return objJoinCond
                    End If
                End Get
            End Property

            Public ReadOnly Property ValCSLLpagar_aiceo() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValCSLLpagar_aiceo) Then
                        Return _clause.JoinConditions(ColumnNames.ValCSLLpagar_aiceo)
                    Else
                        Dim objJoinCond As New JoinCondition(ColumnNames.ValCSLLpagar_aiceo, _ApuracaoIRPJCSLLEmpObra.Parameters.ValCSLLpagar_aiceo, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLEmpObra")
                        _clause.AddJoinCondition(objJoinCond)
                        Return objJoinCond
                    End If
                End Get
            End Property

            Private _clause As JoinParameter

        End Class

#End Region

    End Class

    ''' <summary>
    ''' Replaces the base list's indexer so that callers get the typed JoinClause for an alias
    ''' instead of the raw JoinParameter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias not in the list, so callers must check before using the
        ''' result.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is built on every lookup. JoinClause's cached fields therefore
                    ' last only as long as the caller keeps the returned object.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    Dim _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created once and registered with the Query on first access. Later reads return the same
    ''' proxy without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Shared slot holder passed to GetField by every typed property. It is created with the entity
    ''' and never replaced.
    ''' </summary>
    Private fields As MyFields = New MyFields

#Region "Alterações manuais - NÃO substituído"

    ''' <summary>
    ''' Valida regras do negócio ao tentar alterar dados do ApuracaoIRPJCSLLEmpObra
    ''' </summary>
    ''' <param name="objApuracaoIRPJCSLLEmpObraInfo">Dados do ApuracaoIRPJCSLLEmpObraInfo para serem validados</param>
    Private Sub ValidaDados(objApuracaoIRPJCSLLEmpObraInfo As ApuracaoIRPJCSLLEmpObraInfo)

        ' Business validation run before AddNew, Insert and Alter. At present it consists only of
        ' ValidaDadosNotNull, and any exception is rethrown unchanged.
        Try

            '''
            ''' Valida regras do negócio
            '''
            Me.ValidaDadosNotNull(objApuracaoIRPJCSLLEmpObraInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Valida regras do negócio ao tentar excluir dados do ApuracaoIRPJCSLLEmpObra.
    ''' </summary>
    Private Sub ValidaDELETE(Num_aiceo As Integer)

    End Sub

    ''' <summary>
    ''' Valida valores não nulos ao tentar alterar dados do ApuracaoIRPJCSLLEmpObra
    ''' </summary>
    ''' <param name="objApuracaoIRPJCSLLEmpObraInfo">Dados do ApuracaoIRPJCSLLEmpObraInfo para serem validados</param>
    Private Sub ValidaDadosNotNull(objApuracaoIRPJCSLLEmpObraInfo As ApuracaoIRPJCSLLEmpObraInfo)

        ' ValidaDadosNotNull throws ExceptionValoresInvalidos only when errorMsg holds text. The
        ' bare Throw in the Catch keeps the original stack trace.
        Dim errorMsg As String = ""

        Try

            If (errorMsg <> "") Then
                Throw New ExceptionValoresInvalidos("", errorMsg)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Copies an Info into the local rowset. It either updates the loaded row with the same key or
    ''' appends a new one. Nothing is sent to the database here; Num_aiceo is not copied, since the
    ''' insert command generates it.
    ''' </summary>
    Public Overloads Sub AddNew(objApuracaoIRPJCSLLEmpObraInfo As ApuracaoIRPJCSLLEmpObraInfo)
        Try
            Me.ValidaDados(objApuracaoIRPJCSLLEmpObraInfo)
            ' With rows loaded, FindByPrimaryKey positions the view on the matching key. Finding
            ' it makes the copy below overwrite that row, and not finding it (EOF) appends a new
            ' row.
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objApuracaoIRPJCSLLEmpObraInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' An empty rowset cannot contain the key, so a new row is added without searching.
                MyBase.AddNew()
            End If

            ' The three nullable columns copy a null as a null. Otherwise the typed value would
            ' overwrite the column.
            If objApuracaoIRPJCSLLEmpObraInfo.IsColumnNull(objApuracaoIRPJCSLLEmpObraInfo.ColumnNames.NumAic_aiceo) Then
                MyBase.SetColumnNull(objApuracaoIRPJCSLLEmpObraInfo.ColumnNames.NumAic_aiceo)
            Else
                Me.NumAic_aiceo = objApuracaoIRPJCSLLEmpObraInfo.NumAic_aiceo
            End If
            If objApuracaoIRPJCSLLEmpObraInfo.IsColumnNull(objApuracaoIRPJCSLLEmpObraInfo.ColumnNames.Empresa_aiceo) Then
                MyBase.SetColumnNull(objApuracaoIRPJCSLLEmpObraInfo.ColumnNames.Empresa_aiceo)
            Else
                Me.Empresa_aiceo = objApuracaoIRPJCSLLEmpObraInfo.Empresa_aiceo
            End If
            If objApuracaoIRPJCSLLEmpObraInfo.IsColumnNull(objApuracaoIRPJCSLLEmpObraInfo.ColumnNames.Obra_aiceo) Then
                MyBase.SetColumnNull(objApuracaoIRPJCSLLEmpObraInfo.ColumnNames.Obra_aiceo)
            Else
                Me.Obra_aiceo = objApuracaoIRPJCSLLEmpObraInfo.Obra_aiceo
            End If
            ' These three Double columns are copied without a null check, so the row always gets
            ' whatever value the Info's properties return.
            Me.PorcReceita_aiceo = objApuracaoIRPJCSLLEmpObraInfo.PorcReceita_aiceo
            Me.ValIRPJpagar_aiceo = objApuracaoIRPJCSLLEmpObraInfo.ValIRPJpagar_aiceo
            Me.ValCSLLpagar_aiceo = objApuracaoIRPJCSLLEmpObraInfo.ValCSLLpagar_aiceo

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Método de chamada à store procedure utilizada para a inclusão de um novo registro.
    ''' </summary>
    ''' <param name="objApuracaoIRPJCSLLEmpObraInfo">Objeto ApuracaoIRPJCSLLEmpObraInfo criado na camada de controle e a ser inserido</param>
    Public Overloads Function Insert(objApuracaoIRPJCSLLEmpObraInfo As ApuracaoIRPJCSLLEmpObraInfo) As Integer
        ' Validates, then lets the base insert the Info's data, which uses the command built in
        ' GetInsertCommand.
        Try
            Me.ValidaDados(objApuracaoIRPJCSLLEmpObraInfo)
            MyBase.Insert(DirectCast(objApuracaoIRPJCSLLEmpObraInfo, Info))
            ' The returned key is read from the Info after MyBase.Insert, so the caller gets
            ' whatever Num_aiceo the Info holds once the insert has run.
            Return objApuracaoIRPJCSLLEmpObraInfo.Num_aiceo

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método de chamada à store procedure utilizada para alteração de um registro.
    ''' </summary>
    ''' <param name="objApuracaoIRPJCSLLEmpObraInfo">Objeto ApuracaoIRPJCSLLEmpObraInfo criado na camada de controle e a ser alterado</param>
    Public Overloads Sub Alter(objApuracaoIRPJCSLLEmpObraInfo As ApuracaoIRPJCSLLEmpObraInfo)
        Try
            ' Validates and then hands the Info to the base's Alter, which uses the command from
            ' GetUpdateCommand.
            Me.ValidaDados(objApuracaoIRPJCSLLEmpObraInfo)
            MyBase.Alter(DirectCast(objApuracaoIRPJCSLLEmpObraInfo, Info))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Método de chamada à store procedure utilizada para exclusão de um registro.
    ''' </summary>
    ''' <param name="Num_aiceo">Chave Primária do Objeto</param>
    Public Overloads Sub Delete(Num_aiceo As Integer)
        Try
            Me.ValidaDELETE(Num_aiceo)
            ' Only the key is set on a new Info, which is enough because the delete command binds
            ' only Num_aiceo.
            Dim tmp__objApuracaoIRPJCSLLEmpObraInfo As ApuracaoIRPJCSLLEmpObraInfo = New ApuracaoIRPJCSLLEmpObraInfo()
            tmp__objApuracaoIRPJCSLLEmpObraInfo.Num_aiceo = Num_aiceo
            Delete(tmp__objApuracaoIRPJCSLLEmpObraInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Método de chamada à store procedure utilizada para exclusão de um registro.
    ''' </summary>
    ''' <param name="objApuracaoIRPJCSLLEmpObraInfo">Objeto ApuracaoIRPJCSLLEmpObraInfo criado na camada de controle e a ser excluído</param>
    Public Overloads Sub Delete(objApuracaoIRPJCSLLEmpObraInfo As ApuracaoIRPJCSLLEmpObraInfo)
        Dim cmd As ApuracaoIRPJCSLLEmpObra = New ApuracaoIRPJCSLLEmpObra()
        Try
            Me.ValidaDELETE(objApuracaoIRPJCSLLEmpObraInfo.Num_aiceo)
            ' The database delete runs first. The local rowset is only adjusted afterwards, so a
            ' failure here leaves the loaded rows untouched.
            MyBase.Delete(DirectCast(objApuracaoIRPJCSLLEmpObraInfo, Info))
            ' The position and filter are saved before FindByPrimaryKey moves the cursor, and
            ' restored afterwards. The caller's current row and filter therefore survive the local
            ' removal.
            If Me.RowCount <> 0 Then
                '''
                ''' Armazenar posição e filtro do objeto
                '''
                MyBase.ArmazenarPosicaoEFiltro()

                '''
                ''' Localizar o item via FindByPrimaryKey e excluí-lo
                '''
                Dim tmp__objApuracaoIRPJCSLLEmpObraInfo As ApuracaoIRPJCSLLEmpObraInfo = New ApuracaoIRPJCSLLEmpObraInfo()
                ' A separate Info carrying only the key drives the search, so FindByPrimaryKey
                ' matches on Num_aiceo alone.
                tmp__objApuracaoIRPJCSLLEmpObraInfo.Num_aiceo = objApuracaoIRPJCSLLEmpObraInfo.Num_aiceo
                MyBase.FindByPrimaryKey(tmp__objApuracaoIRPJCSLLEmpObraInfo)
                If Me.DefaultView.EOF = False Then
                    ' Removes the matching local row so the loaded data matches the table. If the
                    ' key is not loaded, EOF skips this step.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Accepting the change for the current row only marks the local deletion as
                    ' done, so the base does not send it to the database a second time.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                '''
                ''' Restaurar posição e filtro do objeto
                '''
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As ApuracaoIRPJCSLLEmpObraInfo
        Dim objInfo As ApuracaoIRPJCSLLEmpObraInfo = New ApuracaoIRPJCSLLEmpObraInfo()
        ' This is false when EOF or BOF is set, which means there is no current row. In that
        ' case an Info with no values assigned is returned.
        If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then
            ' Num_aiceo is copied without a null check. The identity column is treated as always
            ' set on a loaded row.
            objInfo.Num_aiceo = Me.Num_aiceo
            ' Null columns are skipped, so the corresponding Info properties keep whatever a new
            ' Info holds for them.
            If Not MyBase.IsColumnNull(ColumnNames.NumAic_aiceo) Then
                objInfo.NumAic_aiceo = Me.NumAic_aiceo
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Empresa_aiceo) Then
                objInfo.Empresa_aiceo = Me.Empresa_aiceo
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Obra_aiceo) Then
                objInfo.Obra_aiceo = Me.Obra_aiceo
            End If
            ' The three Double columns are copied without null checks, which mirrors the way
            ' AddNew copies them back.
            objInfo.PorcReceita_aiceo = Me.PorcReceita_aiceo
            objInfo.ValIRPJpagar_aiceo = Me.ValIRPJpagar_aiceo
            objInfo.ValCSLLpagar_aiceo = Me.ValCSLLpagar_aiceo
        End If
        Return objInfo
    End Function
#End Region

End Class
