' Maps the ProspectInteresseBairro table to an entity built on SqlClientEntity, with five integer
' columns, three of which (NumPpi_pib, NumPpt_pib, Num_Pib) form the key used for loading,
' deleting and in-memory lookups. Typed and string properties read and write the current row
' through the base GetField, GetInteger and SetInteger helpers. The nested Parameters and
' ColumnNames classes supply the parameter objects and names that the command builders and the
' where, aggregate and join helpers all reuse. Filters are built by reading properties of Where,
' Aggregate or Joins, and each first read registers a parameter with the entity's Query until a
' Reset method flushes it. The Info-based methods validate first, then either stage a row in
' memory (AddNew) or pass through to the base Insert, Alter and Delete, and Delete also drops the
' deleted row from the loaded set.
Imports System.Text
Imports Talledex.UAU.DAL

Imports UAUADODB

Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Being MustInherit, this class is only used through a subclass. Each instance keeps its own field
''' cache and its own where, aggregate and join builders, so filters set on one entity never reach
''' another.
''' </summary>
Public MustInherit Class _ProspectInteresseBairro
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one cached Field slot per column. Each typed and string property passes its slot
    ''' together with the column name to GetField, so both views of a column share the same lookup.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Created on the first read of Where and then reused, so every where parameter cached in it
    ''' belongs to this entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on the first read of Aggregate and then reused, in the same way as _whereClause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and returned on every later call.
    ''' </summary>
    Private _columnNamesCOM As ProspectInteresseBairroColumnNames

    Public Sub New()
        ' Every statement below takes its table name from QuerySource, so this value reaches
        ' LoadAll, LoadByPrimaryKey, the insert, update and delete commands, and the where and
        ' join helpers.
        Me.QuerySource = "ProspectInteresseBairro"
    End Sub

    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim parms As System.Collections.Specialized.ListDictionary = Nothing
        ' With parms left as Nothing, the base call runs plain text SQL that returns every row and
        ' column of the table.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parms, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Builds the SQL in three pieces: a parameter declaration block from CriaDeclaracaoParametros,
    ''' the SELECT ending in the WHERE keyword, and the key condition from GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumPpi_pib As Integer, ByVal NumPpt_pib As Integer, ByVal Num_Pib As Integer) As Boolean
        Dim parms As New System.Collections.Specialized.ListDictionary()
        Dim where As String = ""
        parms.Add(Parameters.NumPpt_pib, NumPpt_pib)
        parms.Add(Parameters.NumPpi_pib, NumPpi_pib)
        parms.Add(Parameters.Num_Pib, Num_Pib)
        ' The same parms dictionary feeds both the declaration text and LoadFromSql, so the
        ' declared parameters and the values bound at run time come from one source.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(CType(parms, IDictionary))
        ' where is still empty at this point, so this line only ends the text with WHERE. The
        ' condition is fetched next and appended inside the LoadFromSql call.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
        where = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & where, parms, CommandTypeEnum.adCmdText)
    End Function

    Public Function ColumnNamesCOM() As ProspectInteresseBairroColumnNames
        ' Lazy creation: the first call builds the column-name object and later calls return that
        ' same instance.
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New ProspectInteresseBairroColumnNames()
        End If
        Return _columnNamesCOM
    End Function

#Region "Properties"
    Public Overridable Property NumPpt_pib() As Integer
        Get
            ' GetField resolves the column from the cached slot and the name, and GetInteger
            ' converts the stored value to Integer.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPpt_pib, ColumnNames.NumPpt_pib))
        End Get
        Set(ByVal Value As Integer)
            ' Writes go through the same GetField lookup as reads, so a setter and its getter
            ' always address the same column.
            MyBase.SetInteger(MyBase.GetField(fields.NumPpt_pib, ColumnNames.NumPpt_pib), Value)
        End Set
    End Property

    Public Overridable Property NumPpi_pib() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPpi_pib, ColumnNames.NumPpi_pib))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumPpi_pib, ColumnNames.NumPpi_pib), Value)
        End Set
    End Property

    Public Overridable Property Num_Pib() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_Pib, ColumnNames.Num_Pib))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_Pib, ColumnNames.Num_Pib), Value)
        End Set
    End Property

    Public Overridable Property NumCid_pib() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCid_pib, ColumnNames.NumCid_pib))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCid_pib, ColumnNames.NumCid_pib), Value)
        End Set
    End Property

    Public Overridable Property NumBrr_pib() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumBrr_pib, ColumnNames.NumBrr_pib))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumBrr_pib, ColumnNames.NumBrr_pib), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' String view of NumPpt_pib. A null column reads as an empty string, and writing an empty
    ''' string sets the column to null. Any other text is converted by SetIntegerAsString and stored
    ''' through the typed property.
    ''' </summary>
    Public Overridable Property s_NumPpt_pib() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumPpt_pib) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPpt_pib, ColumnNames.NumPpt_pib))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' here also sets the column to null instead of trying to convert it.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumPpt_pib)
            Else
                ' Assigning through Me.NumPpt_pib reuses the typed setter, so the converted number
                ' is written exactly as a direct Integer assignment would be.
                Me.NumPpt_pib = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string mapping as s_NumPpt_pib, applied to NumPpi_pib.
    ''' </summary>
    Public Overridable Property s_NumPpi_pib() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumPpi_pib) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPpi_pib, ColumnNames.NumPpi_pib))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumPpi_pib)
            Else
                Me.NumPpi_pib = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string mapping as s_NumPpt_pib, applied to Num_Pib.
    ''' </summary>
    Public Overridable Property s_Num_Pib() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_Pib) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_Pib, ColumnNames.Num_Pib))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_Pib)
            Else
                Me.Num_Pib = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string mapping as s_NumPpt_pib, applied to NumCid_pib.
    ''' </summary>
    Public Overridable Property s_NumCid_pib() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCid_pib) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCid_pib, ColumnNames.NumCid_pib))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumCid_pib)
            Else
                Me.NumCid_pib = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string mapping as s_NumPpt_pib, applied to NumBrr_pib.
    ''' </summary>
    Public Overridable Property s_NumBrr_pib() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumBrr_pib) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumBrr_pib, ColumnNames.NumBrr_pib))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumBrr_pib)
            Else
                Me.NumBrr_pib = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Returns one WhereClause per entity, so its cached parameters stay registered with the Query
    ''' between reads until WhereClauseReset is called.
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
    ''' Returns one AggregateClause per entity, so its cached parameters stay registered with the
    ''' Query until AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#Region "Commands"
    ''' <summary>
    ''' Builds the INSERT from the parameter collection itself. Here it yields INSERT INTO
    ''' [ProspectInteresseBairro] ([NumPpt_pib],[NumPpi_pib],[Num_Pib],[NumCid_pib],[NumBrr_pib])
    ''' VALUES (?,?,?,?,?). The placeholders are positional, so they bind in the order
    ''' CreateParameters appended the parameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
        Dim columns As New StringBuilder()
        Dim values As New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' One pass writes both the bracketed column name, taken from the parameter name without
        ' the @, and one ? per parameter. Column order and placeholder order therefore cannot
        ' drift apart.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            columns.Append("[")
            columns.Append(param.Name.Replace("@", ""))
            columns.Append("],")
            values.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from each list, turning "?,?,?,?,?,"
        ' into "?,?,?,?,?". This relies on CreateParameters having appended at least one
        ' parameter.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Carries all five parameters. The SET and WHERE text comes from the base GetSQLUpdate, which
    ''' is given the parameter collection to build it from.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Binds only the three key parameters. The text is the declaration block from
    ''' CriaDeclaracaoParametros followed by a DELETE whose condition comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.NumPpt_pib)
        cmd.Parameters.Append(Parameters.NumPpi_pib)
        cmd.Parameters.Append(Parameters.Num_Pib)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' &= appends to the declaration text set just above, so the declaration block comes before
        ' the DELETE statement.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Appends all five parameters in column order. The insert builder reads them back in this
    ''' order, so the column list and the ? placeholders line up by position.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumPpt_pib)
        cmd.Parameters.Append(Parameters.NumPpi_pib)
        cmd.Parameters.Append(Parameters.Num_Pib)
        cmd.Parameters.Append(Parameters.NumCid_pib)
        cmd.Parameters.Append(Parameters.NumBrr_pib)
    End Sub

    ''' <summary>
    ''' The base key helpers, such as GetWherePrimaryKey, read these names. Three columns together
    ''' identify a row.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumPpi_pib", "NumPpt_pib", "Num_Pib"}
    End Function
#End Region

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Index &lt;=
    ''' 0 gives the first row. For example, Index 2 rewinds and calls MoveNext twice, landing on the
    ''' third row. With RowCount 3 and Index 5, it calls MoveNext twice from the first row, to the
    ''' last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With RowCount 0 every Index takes this branch. The loop then runs from 0 to -2, so it
        ' only rewinds and never calls MoveNext.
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

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read, always with SqlDbType.Int and size 0.
    ''' Callers get a parameter made at that moment, not a stored member.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property NumPpt_pib() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPpt_pib", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPpi_pib() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPpi_pib", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_Pib() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Pib", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCid_pib() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCid_pib", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumBrr_pib() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumBrr_pib", SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region

#Region "Column Names"
    ''' <summary>
    ''' The ComClass attribute exposes these names to COM as instance properties. The
    ''' ComVisible(False) ColumnNames constants are not available there. The strings returned match
    ''' the ColumnNames constants.
    ''' </summary>
    <ComClass()> _
    Public Class ProspectInteresseBairroColumnNames

        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property NumPpt_pib() As String
            Get
                Return "NumPpt_pib"
            End Get
        End Property

        Public ReadOnly Property NumPpi_pib() As String
            Get
                Return "NumPpi_pib"
            End Get
        End Property

        Public ReadOnly Property Num_Pib() As String
            Get
                Return "Num_Pib"
            End Get
        End Property

        Public ReadOnly Property NumCid_pib() As String
            Get
                Return "NumCid_pib"
            End Get
        End Property

        Public ReadOnly Property NumBrr_pib() As String
            Get
                Return "NumBrr_pib"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time constants used by the properties, the null checks and the where, aggregate and
    ''' join helpers. They are hidden from COM, and ProspectInteresseBairroColumnNames covers that
    ''' case.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        Public Const NumPpt_pib As String = "NumPpt_pib"
        Public Const NumPpi_pib As String = "NumPpi_pib"
        Public Const Num_Pib As String = "Num_Pib"
        Public Const NumCid_pib As String = "NumCid_pib"
        Public Const NumBrr_pib As String = "NumBrr_pib"
    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' Plain per-column storage for Field references. It has no logic of its own; the entity passes
    ''' each slot to GetField.
    ''' </summary>
    Private Class MyFields
        Private _NumPpt_pib As UAUADODB.Field
        Private _NumPpi_pib As UAUADODB.Field
        Private _Num_Pib As UAUADODB.Field
        Private _NumCid_pib As UAUADODB.Field
        Private _NumBrr_pib As UAUADODB.Field

        Public Property NumPpt_pib() As UAUADODB.Field
            Get
                Return _NumPpt_pib
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumPpt_pib = Value
            End Set
        End Property

        Public Property NumPpi_pib() As UAUADODB.Field
            Get
                Return _NumPpi_pib
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumPpi_pib = Value
            End Set
        End Property

        Public Property Num_Pib() As UAUADODB.Field
            Get
                Return _Num_Pib
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Num_Pib = Value
            End Set
        End Property

        Public Property NumCid_pib() As UAUADODB.Field
            Get
                Return _NumCid_pib
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumCid_pib = Value
            End Set
        End Property

        Public Property NumBrr_pib() As UAUADODB.Field
            Get
                Return _NumBrr_pib
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumBrr_pib = Value
            End Set
        End Property
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this entity's Query. TearOff registers a new WhereParameter on
    ''' every read, while the column properties below cache the first one, so repeated reads refine
    ''' a single condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created once per WhereClause and reused afterwards.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Each property read creates a WhereParameter and registers it with the entity's Query.
        ''' Reading the same property twice adds two conditions for that column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property NumPpt_pib() As WhereParameter
                Get
                    ' The operand defaults to Equal; callers can change the returned
                    ' WhereParameter after it has been registered.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPpt_pib, Parameters.NumPpt_pib, WhereParameter.Operand.Equal)
                    ' Registration is keyed by the entity's QuerySource, so the condition is tied
                    ' to this table when the query is assembled.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPpi_pib() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPpi_pib, Parameters.NumPpi_pib, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_Pib() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Pib, Parameters.Num_Pib, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCid_pib() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCid_pib, Parameters.NumCid_pib, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumBrr_pib() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumBrr_pib, Parameters.NumBrr_pib, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
        
        ''' <summary>
        ''' The first read registers through TearOff and caches the result. Later reads return that
        ''' same parameter without registering it again.
        ''' </summary>
        Public ReadOnly Property NumPpt_pib() As WhereParameter 
            Get
                If _NumPpt_pib_W Is Nothing Then
                    _NumPpt_pib_W = TearOff.NumPpt_pib
                End If
                Return _NumPpt_pib_W
            End Get
        End Property

        Public ReadOnly Property NumPpi_pib() As WhereParameter 
            Get
                If _NumPpi_pib_W Is Nothing Then
                    _NumPpi_pib_W = TearOff.NumPpi_pib
                End If
                Return _NumPpi_pib_W
            End Get
        End Property

        Public ReadOnly Property Num_Pib() As WhereParameter 
            Get
                If _Num_Pib_W Is Nothing Then
                    _Num_Pib_W = TearOff.Num_Pib
                End If
                Return _Num_Pib_W
            End Get
        End Property

        Public ReadOnly Property NumCid_pib() As WhereParameter 
            Get
                If _NumCid_pib_W Is Nothing Then
                    _NumCid_pib_W = TearOff.NumCid_pib
                End If
                Return _NumCid_pib_W
            End Get
        End Property

        Public ReadOnly Property NumBrr_pib() As WhereParameter 
            Get
                If _NumBrr_pib_W Is Nothing Then
                    _NumBrr_pib_W = TearOff.NumBrr_pib
                End If
                Return _NumBrr_pib_W
            End Get
        End Property

        Private _NumPpt_pib_W As WhereParameter = Nothing
        Private _NumPpi_pib_W As WhereParameter = Nothing
        Private _Num_Pib_W As WhereParameter = Nothing
        Private _NumCid_pib_W As WhereParameter = Nothing
        Private _NumBrr_pib_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cached where parameter and then flushes the Query's where list. After this,
        ''' the next property read registers a fresh condition instead of returning a stale one.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumPpt_pib_W = Nothing
            _NumPpi_pib_W = Nothing
            _Num_Pib_W = Nothing
            _NumCid_pib_W = Nothing
            _NumBrr_pib_W = Nothing
            ' Clearing only the cache would leave the old conditions in the Query. Clearing only
            ' the Query would leave cached objects that are no longer registered. Both are done,
            ' so the two stay in step.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class


#End Region    

#Region "Aggregate Clause"
    ''' <summary>
    ''' Works like WhereClause but registers AggregateParameters through AddAggregateParameter. No
    ''' table name is passed, unlike the where registration.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' The tear-off is created once per AggregateClause and reused afterwards.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Each property read creates and registers a new AggregateParameter, so reading one twice
        ''' adds two aggregates for the same column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property NumPpt_pib() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPpt_pib, Parameters.NumPpt_pib)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPpi_pib() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPpi_pib, Parameters.NumPpi_pib)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_Pib() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Pib, Parameters.Num_Pib)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCid_pib() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCid_pib, Parameters.NumCid_pib)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumBrr_pib() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumBrr_pib, Parameters.NumBrr_pib)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
        
        ''' <summary>
        ''' The first read registers through TearOff and caches the result, so later reads return
        ''' that parameter without adding another.
        ''' </summary>
        Public ReadOnly Property NumPpt_pib() As AggregateParameter 
            Get
                If _NumPpt_pib_W Is Nothing Then
                    _NumPpt_pib_W = TearOff.NumPpt_pib
                End If
                Return _NumPpt_pib_W
            End Get
        End Property

        Public ReadOnly Property NumPpi_pib() As AggregateParameter 
            Get
                If _NumPpi_pib_W Is Nothing Then
                    _NumPpi_pib_W = TearOff.NumPpi_pib
                End If
                Return _NumPpi_pib_W
            End Get
        End Property

        Public ReadOnly Property Num_Pib() As AggregateParameter 
            Get
                If _Num_Pib_W Is Nothing Then
                    _Num_Pib_W = TearOff.Num_Pib
                End If
                Return _Num_Pib_W
            End Get
        End Property

        Public ReadOnly Property NumCid_pib() As AggregateParameter 
            Get
                If _NumCid_pib_W Is Nothing Then
                    _NumCid_pib_W = TearOff.NumCid_pib
                End If
                Return _NumCid_pib_W
            End Get
        End Property

        Public ReadOnly Property NumBrr_pib() As AggregateParameter 
            Get
                If _NumBrr_pib_W Is Nothing Then
                    _NumBrr_pib_W = TearOff.NumBrr_pib
                End If
                Return _NumBrr_pib_W
            End Get
        End Property

        Private _NumPpt_pib_W As AggregateParameter = Nothing
        Private _NumPpi_pib_W As AggregateParameter = Nothing
        Private _Num_Pib_W As AggregateParameter = Nothing
        Private _NumCid_pib_W As AggregateParameter = Nothing
        Private _NumBrr_pib_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregate parameters and then flushes the Query's aggregate list, for
        ''' the same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        	_NumPpt_pib_W = Nothing
        	_NumPpi_pib_W = Nothing
        	_Num_Pib_W = Nothing
        	_NumCid_pib_W = Nothing
        	_NumBrr_pib_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class


#End Region	
	
#Region "JoinClause, JoinsCollection & Join"
    ''' <summary>
    ''' Wraps one JoinParameter, taken from the Joins collection by alias. Conditions and result
    ''' columns are stored in that JoinParameter, not in this wrapper.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
        ''' <summary>
        ''' Created once per JoinClause and bound to the same JoinParameter, so conditions added
        ''' through it land in the shared JoinConditions.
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
        ''' Forwards to the JoinParameter, which keeps the list of columns selected from the joined
        ''' table.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Forwards to the JoinParameter, clearing the columns selected from the joined table.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Private _tearOff As TearOffJoinParameter
		
		''' <summary>
		''' Empties the JoinConditions dictionary in the join parameter. Any condition cached in
		''' this JoinClause is also set back to Nothing.
		''' </summary>
		Protected sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear
			Me._NumPpt_pib_J = Nothing
			Me._NumPpi_pib_J = Nothing
			Me._Num_Pib_J = Nothing
			Me._NumCid_pib_J = Nothing
			Me._NumBrr_pib_J = Nothing
        End Sub
		
		Public function AddJoinCondition(FromJoinClause as JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim jc as JoinCondition
			Dim columnName as string
			if FromJoinClause is nothing then
				 columnName = ColumnParameter.name.replace("@","")	
			else
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.name.replace("@","") + "]"
			End if
				
			
			' An existing condition under the same key is returned as is. Repeated calls with the
			' same column therefore never add a duplicate, and the Operand argument applies only
			' when the condition is first created.
			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
				jc = Me._joinparameter.JoinConditions(columnName)
			Else
				' New conditions are built with an empty string, False and two Nothing arguments,
				' and only the name, parameter and Operand come from the call.
				jc = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)
			End If
			
            Return jc
        End Function

        ''' <summary>
        ''' The first read fetches or creates the condition through TearOff and caches it.
        ''' ClearJoinConditions resets these caches together with the dictionary.
        ''' </summary>
        Public ReadOnly Property NumPpt_pib() As JoinCondition
            Get
                If _NumPpt_pib_J Is Nothing Then
                    _NumPpt_pib_J = TearOff.NumPpt_pib
                End If
                Return _NumPpt_pib_J
            End Get
        End Property

        Public ReadOnly Property NumPpi_pib() As JoinCondition
            Get
                If _NumPpi_pib_J Is Nothing Then
                    _NumPpi_pib_J = TearOff.NumPpi_pib
                End If
                Return _NumPpi_pib_J
            End Get
        End Property

        Public ReadOnly Property Num_Pib() As JoinCondition
            Get
                If _Num_Pib_J Is Nothing Then
                    _Num_Pib_J = TearOff.Num_Pib
                End If
                Return _Num_Pib_J
            End Get
        End Property

        Public ReadOnly Property NumCid_pib() As JoinCondition
            Get
                If _NumCid_pib_J Is Nothing Then
                    _NumCid_pib_J = TearOff.NumCid_pib
                End If
                Return _NumCid_pib_J
            End Get
        End Property

        Public ReadOnly Property NumBrr_pib() As JoinCondition
            Get
                If _NumBrr_pib_J Is Nothing Then
                    _NumBrr_pib_J = TearOff.NumBrr_pib
                End If
                Return _NumBrr_pib_J
            End Get
        End Property

        Private _NumPpt_pib_J As JoinCondition = Nothing
        Private _NumPpi_pib_J As JoinCondition = Nothing
        Private _Num_Pib_J As JoinCondition = Nothing
        Private _NumCid_pib_J As JoinCondition = Nothing
        Private _NumBrr_pib_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, each property looks the column up in
        ''' JoinConditions first. It only creates a condition, marked with the table name
        ''' ProspectInteresseBairro, when none exists, so repeated reads share one condition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumPpt_pib() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The lookup uses the bare column name as key, the same key AddJoinCondition
                    ' builds when no FromJoinClause is given.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumPpt_pib) Then
                        where = _clause.JoinConditions(ColumnNames.NumPpt_pib)
                    Else
                        where = New JoinCondition(ColumnNames.NumPpt_pib, Parameters.NumPpt_pib, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectInteresseBairro")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPpi_pib() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumPpi_pib) Then
                        where = _clause.JoinConditions(ColumnNames.NumPpi_pib)
                    Else
                        where = New JoinCondition(ColumnNames.NumPpi_pib, Parameters.NumPpi_pib, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectInteresseBairro")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_Pib() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_Pib) Then
                        where = _clause.JoinConditions(ColumnNames.Num_Pib)
                    Else
                        where = New JoinCondition(ColumnNames.Num_Pib, Parameters.Num_Pib, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectInteresseBairro")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCid_pib() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCid_pib) Then
                        where = _clause.JoinConditions(ColumnNames.NumCid_pib)
                    Else
                        where = New JoinCondition(ColumnNames.NumCid_pib, Parameters.NumCid_pib, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectInteresseBairro")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumBrr_pib() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumBrr_pib) Then
                        where = _clause.JoinConditions(ColumnNames.NumBrr_pib)
                    Else
                        where = New JoinCondition(ColumnNames.NumBrr_pib, Parameters.NumBrr_pib, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectInteresseBairro")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' The joins collection exposed by this entity. Its indexer adds typed access to each join by
    ''' alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Each read wraps the stored JoinParameter in a new JoinClause, or returns Nothing for an
        ''' unknown alias. Cached condition fields do not survive between reads, but the conditions
        ''' themselves stay in the JoinParameter and TearOff finds them again.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim jc As JoinClause
                If MyBase.Contains(JoinedAlias) Then
                    jc = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    jc = Nothing
                End If
                Return jc
            End Get
        End Property
    End Class
	
	''' <summary>
	''' Created on first access and handed to Query.SetJoins only then. The Query keeps referring to
	''' this one proxy for the entity's lifetime.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
        Get
            If  _joinsProxy Is nothing Then
				_joinsProxy = new JoinsProxy()
				' Registering inside the Nothing check means SetJoins runs once. Joins added later
				' through the proxy are visible to the Query without registering again.
				me.Query.SetJoins(_joinsProxy)
			End If
			Return _joinsProxy
        End Get
    End Property

	Private _joinsProxy as JoinsProxy = Nothing	    
#End Region

#Region "Custom Validations"
		
		''' <summary>
		''' Sample Validate Method 01 - standard generated validation method. 
		''' </summary>
		Private Sub ValidaDados(ByVal objProspectInteresseBairroInfo As ProspectInteresseBairroInfo)
			' The Catch only rethrows with Throw, which keeps the original exception and stack
			' trace, so validation errors reach the caller unchanged.
			Try 
				ValidaDadosNotNull(objProspectInteresseBairroInfo)
				
			Catch ex As Exception
				Throw
			End Try
		End Sub
		
		''' <summary>
		''' Sample Validate Method 02 - standard generated validation method. 
		''' </summary>
		Private Sub ValidaDELETE(ByVal NumPpi_pib as Int32,ByVal NumPpt_pib as Int32,ByVal Num_Pib as Int32)
			
		End Sub
		
		''' <summary>
		''' Sample Validate Method 03 - standard generated validation method. 
		''' </summary>
		Private Sub ValidaDadosNotNull(objProspectInteresseBairroInfo As ProspectInteresseBairroInfo)
			Dim msg As String = ""
			Try
				' ExceptionValoresInvalidos is raised only when msg holds text.
				If msg <> "" Then
					Throw New ExceptionValoresInvalidos("",msg) 
				End If
			Catch ex As Exception
				Throw
			End Try
		End Sub
        
#End Region

#Region "Custom Methods"
		
		''' <summary>
		''' Sample Custom Method - standard generated custom method. 
		''' </summary>
		Public Overloads Sub AddNew(objProspectInteresseBairroInfo As ProspectInteresseBairroInfo)
			' Stages a row in memory rather than writing to the database. If a loaded row has the
			' same key it is overwritten, otherwise a new row is added.
			Try
				ValidaDados(objProspectInteresseBairroInfo)
				' With no rows loaded there is nothing to match, so the lookup is skipped and a
				' row is added directly.
				If Me.RowCount<>0 Then
				    Me.FindByPrimaryKey(objProspectInteresseBairroInfo) 
				    ' EOF after the lookup means no loaded row has this key. Otherwise the found
				    ' row stays current and the assignments below overwrite it.
				    If Me.DefaultView.EOF Then
				        MyBase.AddNew()
    				End If
				Else
					MyBase.AddNew()
				End If
				' All four non-nullable columns are copied unconditionally. They apply to
				' whichever row is current after the branch above: the new row or the matched one.
				Me.NumPpt_pib = objProspectInteresseBairroInfo.NumPpt_pib
				Me.NumPpi_pib = objProspectInteresseBairroInfo.NumPpi_pib
				Me.Num_Pib = objProspectInteresseBairroInfo.Num_Pib
				Me.NumCid_pib = objProspectInteresseBairroInfo.NumCid_pib
				' A null NumBrr_pib in the info object is carried over as a null column instead of
				' being read as a number.
				If objProspectInteresseBairroInfo.IsColumnNull(objProspectInteresseBairroInfo.ColumnNames.NumBrr_pib) Then
					MyBase.SetColumnNull(objProspectInteresseBairroInfo.ColumnNames.NumBrr_pib)
				Else
					Me.NumBrr_pib = objProspectInteresseBairroInfo.NumBrr_pib
				End If
			Catch ex As Exception
				Throw
			End Try
		End Sub
		
		''' <summary>
		''' Sample Custom Method - standard generated custom method. 
		''' </summary>
		Public Sub Insert(objProspectInteresseBairroInfo As ProspectInteresseBairroInfo)
			Try
				' Validation runs before the base call, so a validation exception stops the insert
				' before anything is sent.
				ValidaDados(objProspectInteresseBairroInfo)
				MyBase.Insert(objProspectInteresseBairroInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub
		
		''' <summary>
		''' Sample Custom Method - standard generated custom method. 
		''' </summary>
		Public Sub Alter(objProspectInteresseBairroInfo As ProspectInteresseBairroInfo)
			Try
				' Validation runs before the base call, so a validation exception stops the update
				' before anything is sent.
				ValidaDados(objProspectInteresseBairroInfo)
				MyBase.Alter(objProspectInteresseBairroInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub
	
		
		''' <summary>
		''' Sample Custom Method - standard generated custom method. 
		''' </summary>
		Public Sub Delete(NumPpi_pib as Int32,NumPpt_pib as Int32,Num_Pib as Int32)
			Try
				' Convenience overload: only the three key columns are set on the info object,
				' which is enough for the key-based delete in the other overload.
				ValidaDELETE(NumPpi_pib,NumPpt_pib,Num_Pib)
				Dim objProspectInteresseBairroInfo as New ProspectInteresseBairroInfo()
				objProspectInteresseBairroInfo.NumPpt_pib = NumPpt_pib
				objProspectInteresseBairroInfo.NumPpi_pib = NumPpi_pib
				objProspectInteresseBairroInfo.Num_Pib = Num_Pib
                Delete(objProspectInteresseBairroInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub
		
		''' <summary>
		''' Sample Custom Method - standard generated custom method. 
		''' </summary>
		Public Sub Delete(objProspectInteresseBairroInfo As ProspectInteresseBairroInfo)
			Dim objECProspectInteresseBairro As new ProspectInteresseBairro()
			Try
				ValidaDELETE(objProspectInteresseBairroInfo.NumPpi_pib,objProspectInteresseBairroInfo.NumPpt_pib,objProspectInteresseBairroInfo.Num_Pib)
				' The base delete runs first. The lines below only adjust the rows already loaded
				' in this entity.
				MyBase.Delete(objProspectInteresseBairroInfo)
                'Foi encontrado um bug, após exclusão sendo feita pelo UAU, caso o registro na tela principal possuia filhos, 
                'os mesmos não sumiam da tela.
                'Assim, adicionei a rotina abaixo, somente se existir algum registro... 
                If Me.RowCount <> 0 Then
                    ' ArmazenarPosicaoEFiltro is called before FindByPrimaryKey moves the cursor,
                    ' and RestaurarPosicaoFiltro after the row is removed, so the pair surrounds
                    ' every step that changes the view.
                    MyBase.ArmazenarPosicaoEFiltro()
                    Dim objProspectInteresseBairroInfoCheck As New ProspectInteresseBairroInfo()
                    objProspectInteresseBairroInfoCheck.NumPpt_pib = objProspectInteresseBairroInfo.NumPpt_pib
                    objProspectInteresseBairroInfoCheck.NumPpi_pib = objProspectInteresseBairroInfo.NumPpi_pib
                    objProspectInteresseBairroInfoCheck.Num_Pib = objProspectInteresseBairroInfo.Num_Pib
                    ' The check object carries only the three key values, which is what
                    ' FindByPrimaryKey matches on.
                    Me.FindByPrimaryKey(objProspectInteresseBairroInfoCheck)
                    If Not Me.DefaultView.EOF Then
                        ' Reached only when the lookup found the row, so Delete acts on the
                        ' matching row. AcceptChanges is then scoped with adAffectCurrent to that
                        ' row.
                        Me.DefaultView.Delete()
                        Me.AcceptChanges(AffectEnum.adAffectCurrent)
                    End If
                    MyBase.RestaurarPosicaoFiltro()
                End If

			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Copies the current row into a new info object. When the view has no current row, EOF
		''' or BOF is set and the object comes back with nothing assigned.
		''' </summary>
		Public Function GetInfoData() As ProspectInteresseBairroInfo
			Dim objProspectInteresseBairroInfo as New ProspectInteresseBairroInfo()
			If ((Not me.DefaultView.EOF) AndAlso (Not me.DefaultView.BOF)) Then
                'quando usar a biblioteca C# VirtualDB.dll, no select * from, caso nao haja nada no cursor, ocorre erro na coluna NumPpt_pib
				objProspectInteresseBairroInfo.NumPpt_pib = Me.NumPpt_pib
				objProspectInteresseBairroInfo.NumPpi_pib = Me.NumPpi_pib
				objProspectInteresseBairroInfo.Num_Pib = Me.Num_Pib
				objProspectInteresseBairroInfo.NumCid_pib = Me.NumCid_pib
				' A null NumBrr_pib leaves the info object's value unassigned.
				If Not MyBase.IsColumnNull("NumBrr_pib") Then
					objProspectInteresseBairroInfo.NumBrr_pib = Me.NumBrr_pib
				End If
			End If
			Return objProspectInteresseBairroInfo
		End Function
#End Region

End Class
