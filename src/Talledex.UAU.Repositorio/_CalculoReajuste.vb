' Maps one database table, whose name is set in the constructor, onto an ADO recordset-backed
' entity: typed properties read and write the current row's columns, and string twins turn an
' empty string into a database null. CreateParameters fixes a single parameter list that drives
' both the INSERT and UPDATE commands, while DELETE and LoadByPrimaryKey use only the two key
' columns, in the order GetPrimaryKeyFields gives. The Where, Aggregate and Joins builders are
' created lazily, and each registers its conditions on the shared base Query, so they stay in
' effect until the matching reset or clear call. The Info-based methods validate an info object
' first, then either copy it into the current row or pass it to the base insert, alter or delete.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Abstract entity base. Every SQL string and query registration below reads QuerySource, so the
''' constructor must run before any of them.
''' </summary>
Public MustInherit Class _CalculoReajuste
    Inherits SqlClientEntity

    Public Sub New()
        ' The INSERT, DELETE and both SELECT statements, plus the where-parameter registration,
        ' all read this value. The join tear-offs pass the same table name as their own literal,
        ' so renaming the table means changing both places.
        Me.QuerySource = "CalculoReajuste"
    End Sub

    ''' <summary>
    ''' One WhereClause per entity. The where parameters it caches stay attached to the entity's
    ''' Query across loads until WhereClause.WhereClauseReset runs.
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
    ''' Stays Nothing until Where is first read. After that it lives as long as the entity does.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Same lazy single-instance pattern as Where. Aggregate parameters registered through it
    ''' accumulate on the Query until AggregateClause.AggregateClauseReset.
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

    ''' <summary>
    ''' Builds the column list and the positional placeholders from whatever CreateParameters
    ''' appended, so both always have the same count and order. With the six parameters it produces
    ''' "INSERT INTO [CalculoReajuste] ([NumCapRH_CalReaj],...,[NumMovF_CalReaj]) VALUES
    ''' (?,?,?,?,?,?)".
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' Create the SQL Command
        Dim cmd As Command = New Command()
        Dim columns As New StringBuilder()
        Dim parms As New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' Each column name is the parameter name minus "@", so every parameter name must equal its
        ' column name exactly or the INSERT names a column that does not exist.
        For Each p As Parameter In cmd.Parameters
            columns.Append("[").Append(p.Name.Replace("@", "")).Append("],")
            ' The placeholders are positional "?" marks, so values bind by their position in
            ' cmd.Parameters, not by name.
            parms.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each builder. This needs at least
        ' one appended parameter; with none, the length passed is -1 and ToString throws.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                        Me.QuerySource, columns.ToString(0, columns.Length - 1), parms.ToString(0, parms.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same parameter list as the insert, and the base GetSQLUpdate turns it into the
    ''' statement text. Unlike the delete, no declaration prefix is added here.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Appends only the key parameters, DataFolha first and NumCapRH second. That is the order
    ''' GetPrimaryKeyFields lists, not the order CreateParameters uses.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim parms As New StringBuilder()
        ' Create the SQL Command
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.DataFolha_CalReaj)
        cmd.Parameters.Append(Parameters.NumCapRH_CalReaj)
        ' Assigned first and then extended with +=, so the parameter declaration text comes before
        ' the DELETE statement in the same command text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The key condition comes from the base GetWherePrimaryKey, which this class feeds through
        ' GetPrimaryKeyFields.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' This order fixes the insert's column order and its value binding. NumCapRH comes before
    ''' DataFolha here even though the key lists DataFolha first. Each Parameters property returns a
    ''' newly created Parameter, so each command gets its own objects.
    ''' </summary>
    Private Sub CreateParameters(cmd As Command)
        cmd.Parameters.Append(Parameters.NumCapRH_CalReaj)
        cmd.Parameters.Append(Parameters.DataFolha_CalReaj)
        cmd.Parameters.Append(Parameters.ValLiquido_CalReaj)
        cmd.Parameters.Append(Parameters.UsrCad_CalReaj)
        cmd.Parameters.Append(Parameters.DataCad_CalReaj)
        cmd.Parameters.Append(Parameters.NumMovF_CalReaj)
    End Sub

#Region "Fields Methods"

    ''' <summary>
    ''' Only defers to the base. The overload taking an info object, further down, adds validation
    ''' and duplicate-key reuse.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Key order is DataFolha_CalReaj then NumCapRH_CalReaj. GetDeleteCommand and LoadByPrimaryKey
    ''' add their parameters in this same order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"DataFolha_CalReaj", "NumCapRH_CalReaj"}
    End Function

    ''' <summary>
    ''' Positions the cursor by counting steps from the first row. Index 0 or less stays on the
    ''' first row. Example: Index 3 rewinds and then advances 3 times, landing on the fourth row. An
    ''' index of RowCount or more advances RowCount - 1 times, to where the largest valid index
    ''' stops.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' With RowCount 0 or 1, an Index of 0 already meets Index >= RowCount, so this branch
            ' runs. The loop bound 0 To -2 or 0 To -1 makes no moves, and the cursor stays where
            ' Rewind left it.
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

    ''' <summary>
    ''' One holder per entity instance. Each typed property passes its slot here, together with the
    ''' column name, to GetField on every get and set.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' The typed properties read and write the current row only, so position the cursor first
    ''' (Item, FindByPrimaryKey or a load). Reading a null column this way does not report the null;
    ''' the s_ properties check it.
    ''' </summary>
    Public Overridable Property NumCapRH_CalReaj() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRH_CalReaj, "NumCapRH_CalReaj"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRH_CalReaj, "NumCapRH_CalReaj"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Key column. AddNew(info) copies it unconditionally, and ValidaDadosNotNull checks it on info
    ''' objects.
    ''' </summary>
    Public Overridable Property DataFolha_CalReaj() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataFolha_CalReaj, "DataFolha_CalReaj"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataFolha_CalReaj, "DataFolha_CalReaj"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as Double on this side; the matching parameter below declares precision 18 and scale
    ''' 6.
    ''' </summary>
    Public Overridable Property ValLiquido_CalReaj() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValLiquido_CalReaj, "ValLiquido_CalReaj"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValLiquido_CalReaj, "ValLiquido_CalReaj"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The matching parameter declares a VarChar of size 8.
    ''' </summary>
    Public Overridable Property UsrCad_CalReaj() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_CalReaj, "UsrCad_CalReaj"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_CalReaj, "UsrCad_CalReaj"), Value)
        End Set
    End Property

    Public Overridable Property DataCad_CalReaj() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_CalReaj, "DataCad_CalReaj"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_CalReaj, "DataCad_CalReaj"), Value)
        End Set
    End Property

    Public Overridable Property NumMovF_CalReaj() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMovF_CalReaj, "NumMovF_CalReaj"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumMovF_CalReaj, "NumMovF_CalReaj"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' The string twins map database null to String.Empty on get and String.Empty to null on set.
    ''' Example: setting "42" calls SetIntegerAsString("42") and assigns the result through
    ''' NumCapRH_CalReaj, while setting "" marks the column null.
    ''' </summary>
    Public Overridable Property s_NumCapRH_CalReaj() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCapRH_CalReaj) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRH_CalReaj, "NumCapRH_CalReaj"))
            End If
        End Get
        Set(ByVal Value As String)
            ' The VB = operator on strings treats Nothing as equal to String.Empty, so assigning
            ' Nothing also nulls the column.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumCapRH_CalReaj)
            Else
                Me.NumCapRH_CalReaj = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A key column can be nulled through this setter. Only info objects go through
    ''' ValidaDadosNotNull, so the row itself is not checked.
    ''' </summary>
    Public Overridable Property s_DataFolha_CalReaj() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataFolha_CalReaj) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataFolha_CalReaj, "DataFolha_CalReaj"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataFolha_CalReaj)
            Else
                ' The text is parsed by SetDateTimeAsString before assignment. Any parse failure
                ' comes from that base helper, not from this setter.
                Me.DataFolha_CalReaj = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null check uses the ColumnNames constant, while the value read uses the cached Field slot.
    ''' Both must refer to the same column.
    ''' </summary>
    Public Overridable Property s_ValLiquido_CalReaj() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValLiquido_CalReaj) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValLiquido_CalReaj, "ValLiquido_CalReaj"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValLiquido_CalReaj)
            Else
                Me.ValLiquido_CalReaj = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' GetStringAsString and SetStringAsString pass the text through the base helpers, so the same
    ''' null-to-empty rule applies as for the numeric columns.
    ''' </summary>
    Public Overridable Property s_UsrCad_CalReaj() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_CalReaj) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_CalReaj, "UsrCad_CalReaj"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_CalReaj)
            Else
                Me.UsrCad_CalReaj = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as s_DataFolha_CalReaj but for a non-key date, so a null here is never rejected
    ''' by validation.
    ''' </summary>
    Public Overridable Property s_DataCad_CalReaj() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_CalReaj) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_CalReaj, "DataCad_CalReaj"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_CalReaj)
            Else
                Me.DataCad_CalReaj = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer twin following the s_NumCapRH_CalReaj pattern.
    ''' </summary>
    Public Overridable Property s_NumMovF_CalReaj() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumMovF_CalReaj) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumMovF_CalReaj, "NumMovF_CalReaj"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumMovF_CalReaj)
            Else
                Me.NumMovF_CalReaj = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Compile-time names used by the null checks, the where and aggregate parameters and the join
    ''' dictionary keys. Each must match the database column exactly.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const NumCapRH_CalReaj As String = "NumCapRH_CalReaj"
        Public Const DataFolha_CalReaj As String = "DataFolha_CalReaj"
        Public Const ValLiquido_CalReaj As String = "ValLiquido_CalReaj"
        Public Const UsrCad_CalReaj As String = "UsrCad_CalReaj"
        Public Const DataCad_CalReaj As String = "DataCad_CalReaj"
        Public Const NumMovF_CalReaj As String = "NumMovF_CalReaj"

    End Class

    ''' <summary>
    ''' Returns the same names as ColumnNames, but as instance properties so they appear on the COM
    ''' class interface. ColumnNamesCOM hands out one cached instance.
    ''' </summary>
    <ComClass()> _
    Public Class CalculoReajusteColumnNames

        ''' <summary>
        ''' COM classes need a public parameterless constructor.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property NumCapRH_CalReaj() As String
            Get
                Return "NumCapRH_CalReaj"
            End Get
        End Property

        Public ReadOnly Property DataFolha_CalReaj() As String
            Get
                Return "DataFolha_CalReaj"
            End Get
        End Property

        Public ReadOnly Property ValLiquido_CalReaj() As String
            Get
                Return "ValLiquido_CalReaj"
            End Get
        End Property

        Public ReadOnly Property UsrCad_CalReaj() As String
            Get
                Return "UsrCad_CalReaj"
            End Get
        End Property

        Public ReadOnly Property DataCad_CalReaj() As String
            Get
                Return "DataCad_CalReaj"
            End Get
        End Property

        Public ReadOnly Property NumMovF_CalReaj() As String
            Get
                Return "NumMovF_CalReaj"
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Every Shared property builds a new Parameter on each read, so two reads never share one
    ''' object. The types are Int, DateTime, a size-8 VarChar and a Double; size 0 is passed for the
    ''' fixed-size types.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property NumCapRH_CalReaj() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_CalReaj", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataFolha_CalReaj() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_CalReaj", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValLiquido_CalReaj() As Parameter
            Get
                ' Unlike the other parameters, this one uses the ADO DataTypeEnum overload,
                ' passing 18 and CShort(6) as extra arguments for the Double column.
                Return UAUADODBUtil.CriaADODBAParameter("@ValLiquido_CalReaj", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_CalReaj() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_CalReaj", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_CalReaj() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_CalReaj", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumMovF_CalReaj() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMovF_CalReaj", SqlDbType.Int, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Plain slots, one per column, that start as Nothing. The entity's field variable passes them
    ''' to GetField.
    ''' </summary>
    Private Class MyFields

        Public Property NumCapRH_CalReaj() As Field
            Get
                Return _NumCapRH_CalReaj
            End Get
            Set(ByVal Value As Field)
                _NumCapRH_CalReaj = Value
            End Set
        End Property
        Private _NumCapRH_CalReaj As Field

        Public Property DataFolha_CalReaj() As Field
            Get
                Return _DataFolha_CalReaj
            End Get
            Set(ByVal Value As Field)
                _DataFolha_CalReaj = Value
            End Set
        End Property
        Private _DataFolha_CalReaj As Field

        Public Property ValLiquido_CalReaj() As Field
            Get
                Return _ValLiquido_CalReaj
            End Get
            Set(ByVal Value As Field)
                _ValLiquido_CalReaj = Value
            End Set
        End Property
        Private _ValLiquido_CalReaj As Field

        Public Property UsrCad_CalReaj() As Field
            Get
                Return _UsrCad_CalReaj
            End Get
            Set(ByVal Value As Field)
                _UsrCad_CalReaj = Value
            End Set
        End Property
        Private _UsrCad_CalReaj As Field

        Public Property DataCad_CalReaj() As Field
            Get
                Return _DataCad_CalReaj
            End Get
            Set(ByVal Value As Field)
                _DataCad_CalReaj = Value
            End Set
        End Property
        Private _DataCad_CalReaj As Field

        Public Property NumMovF_CalReaj() As Field
            Get
                Return _NumMovF_CalReaj
            End Get
            Set(ByVal Value As Field)
                _NumMovF_CalReaj = Value
            End Set
        End Property
        Private _NumMovF_CalReaj As Field

    End Class

#Region "Where Clause"
    ''' <summary>
    ''' Caches one WhereParameter per column. The first read of a column goes through TearOff, which
    ''' registers a new Equal condition on the entity's Query; later reads return that same object,
    ''' so setting its value again edits one condition instead of adding another.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause and kept. Only this property creates it.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Unlike the cached properties, each read here creates a new Equal condition and registers
        ''' it. Two reads on the same column therefore add two conditions to the Query.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCapRH_CalReaj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_CalReaj, Parameters.NumCapRH_CalReaj, WhereParameter.Operand.Equal)
                    ' Registered under the entity's QuerySource, so the condition applies to this
                    ' table even when joins are present.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFolha_CalReaj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolha_CalReaj, Parameters.DataFolha_CalReaj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValLiquido_CalReaj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValLiquido_CalReaj, Parameters.ValLiquido_CalReaj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_CalReaj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_CalReaj, Parameters.UsrCad_CalReaj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_CalReaj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_CalReaj, Parameters.DataCad_CalReaj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMovF_CalReaj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMovF_CalReaj, Parameters.NumMovF_CalReaj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The cached entry point. Calling it repeatedly always yields the first condition created
        ''' for this column, until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property NumCapRH_CalReaj() As WhereParameter
            Get
                If _NumCapRH_CalReaj_W Is Nothing Then
                    _NumCapRH_CalReaj_W = TearOff.NumCapRH_CalReaj
                End If
                Return _NumCapRH_CalReaj_W
            End Get
        End Property

        Public ReadOnly Property DataFolha_CalReaj() As WhereParameter
            Get
                If _DataFolha_CalReaj_W Is Nothing Then
                    _DataFolha_CalReaj_W = TearOff.DataFolha_CalReaj
                End If
                Return _DataFolha_CalReaj_W
            End Get
        End Property

        Public ReadOnly Property ValLiquido_CalReaj() As WhereParameter
            Get
                If _ValLiquido_CalReaj_W Is Nothing Then
                    _ValLiquido_CalReaj_W = TearOff.ValLiquido_CalReaj
                End If
                Return _ValLiquido_CalReaj_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_CalReaj() As WhereParameter
            Get
                If _UsrCad_CalReaj_W Is Nothing Then
                    _UsrCad_CalReaj_W = TearOff.UsrCad_CalReaj
                End If
                Return _UsrCad_CalReaj_W
            End Get
        End Property

        Public ReadOnly Property DataCad_CalReaj() As WhereParameter
            Get
                If _DataCad_CalReaj_W Is Nothing Then
                    _DataCad_CalReaj_W = TearOff.DataCad_CalReaj
                End If
                Return _DataCad_CalReaj_W
            End Get
        End Property

        Public ReadOnly Property NumMovF_CalReaj() As WhereParameter
            Get
                If _NumMovF_CalReaj_W Is Nothing Then
                    _NumMovF_CalReaj_W = TearOff.NumMovF_CalReaj
                End If
                Return _NumMovF_CalReaj_W
            End Get
        End Property

        ''' <summary>
        ''' These caches start as Nothing. Only WhereClauseReset puts them back to Nothing.
        ''' </summary>
        Private _NumCapRH_CalReaj_W As WhereParameter = Nothing
        Private _DataFolha_CalReaj_W As WhereParameter = Nothing
        Private _ValLiquido_CalReaj_W As WhereParameter = Nothing
        Private _UsrCad_CalReaj_W As WhereParameter = Nothing
        Private _DataCad_CalReaj_W As WhereParameter = Nothing
        Private _NumMovF_CalReaj_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both the cache and the Query's where list. Doing only one would leave cached
        ''' properties returning conditions the Query no longer holds, or leave old conditions
        ''' applied to the next load.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumCapRH_CalReaj_W = Nothing
            _DataFolha_CalReaj_W = Nothing
            _ValLiquido_CalReaj_W = Nothing
            _UsrCad_CalReaj_W = Nothing
            _DataCad_CalReaj_W = Nothing
            _NumMovF_CalReaj_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Typed as BusinessEntity, so the tear-off only reaches the members it uses: Query and
        ''' QuerySource.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. They are added to the Query without a query
    ''' source name and carry no operand.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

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

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each read creates and registers a new AggregateParameter, even though the local variable
        ''' is named where.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCapRH_CalReaj() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_CalReaj, Parameters.NumCapRH_CalReaj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFolha_CalReaj() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha_CalReaj, Parameters.DataFolha_CalReaj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValLiquido_CalReaj() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValLiquido_CalReaj, Parameters.ValLiquido_CalReaj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_CalReaj() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_CalReaj, Parameters.UsrCad_CalReaj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_CalReaj() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_CalReaj, Parameters.DataCad_CalReaj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMovF_CalReaj() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMovF_CalReaj, Parameters.NumMovF_CalReaj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached like the where properties. The first read registers the aggregate; later reads
        ''' return it without adding another.
        ''' </summary>
        Public ReadOnly Property NumCapRH_CalReaj() As AggregateParameter
            Get
                If _NumCapRH_CalReaj_W Is Nothing Then
                    _NumCapRH_CalReaj_W = TearOff.NumCapRH_CalReaj
                End If
                Return _NumCapRH_CalReaj_W
            End Get
        End Property

        Public ReadOnly Property DataFolha_CalReaj() As AggregateParameter
            Get
                If _DataFolha_CalReaj_W Is Nothing Then
                    _DataFolha_CalReaj_W = TearOff.DataFolha_CalReaj
                End If
                Return _DataFolha_CalReaj_W
            End Get
        End Property

        Public ReadOnly Property ValLiquido_CalReaj() As AggregateParameter
            Get
                If _ValLiquido_CalReaj_W Is Nothing Then
                    _ValLiquido_CalReaj_W = TearOff.ValLiquido_CalReaj
                End If
                Return _ValLiquido_CalReaj_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_CalReaj() As AggregateParameter
            Get
                If _UsrCad_CalReaj_W Is Nothing Then
                    _UsrCad_CalReaj_W = TearOff.UsrCad_CalReaj
                End If
                Return _UsrCad_CalReaj_W
            End Get
        End Property

        Public ReadOnly Property DataCad_CalReaj() As AggregateParameter
            Get
                If _DataCad_CalReaj_W Is Nothing Then
                    _DataCad_CalReaj_W = TearOff.DataCad_CalReaj
                End If
                Return _DataCad_CalReaj_W
            End Get
        End Property

        Public ReadOnly Property NumMovF_CalReaj() As AggregateParameter
            Get
                If _NumMovF_CalReaj_W Is Nothing Then
                    _NumMovF_CalReaj_W = TearOff.NumMovF_CalReaj
                End If
                Return _NumMovF_CalReaj_W
            End Get
        End Property

        Private _NumCapRH_CalReaj_W As AggregateParameter = Nothing
        Private _DataFolha_CalReaj_W As AggregateParameter = Nothing
        Private _ValLiquido_CalReaj_W As AggregateParameter = Nothing
        Private _UsrCad_CalReaj_W As AggregateParameter = Nothing
        Private _DataCad_CalReaj_W As AggregateParameter = Nothing
        Private _NumMovF_CalReaj_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets the cache and flushes the Query's aggregate list together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumCapRH_CalReaj_W = Nothing
            _DataFolha_CalReaj_W = Nothing
            _ValLiquido_CalReaj_W = Nothing
            _UsrCad_CalReaj_W = Nothing
            _DataCad_CalReaj_W = Nothing
            _NumMovF_CalReaj_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter held by the Joins list. JoinsProxy builds a new wrapper on each
    ''' lookup, so the per-column caches below last only as long as one wrapper, while the
    ''' JoinParameter's own dictionary persists.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' The tear-off works directly on the wrapped JoinParameter, not on this wrapper.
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
        ''' Forwards to the JoinParameter, so result columns are recorded there and survive this
        ''' wrapper.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)

            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            _joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's conditions and this wrapper's cache together. Clearing only
        ''' the dictionary would leave cached properties returning conditions that are no longer
        ''' attached.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            _joinparameter.JoinConditions.Clear()
            _NumCapRH_CalReaj_J = Nothing
            _DataFolha_CalReaj_J = Nothing
            _ValLiquido_CalReaj_J = Nothing
            _UsrCad_CalReaj_J = Nothing
            _DataCad_CalReaj_J = Nothing
            _NumMovF_CalReaj_J = Nothing

        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String

            If FromJoinClause Is Nothing Then

                ColumnName = ColumnParameter.Name.Replace("@", "")

            Else

                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"

            End If


            ' On a duplicate key, the existing condition is returned unchanged, so an Operand
            ' passed in that call is not applied.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) = False Then

                ' The last argument is Nothing here, whereas the tear-off conditions pass the
                ' table name.
                Dim ColumnJoin As New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)

                _joinparameter.AddJoinCondition(ColumnJoin)

                Return ColumnJoin

            Else

                ' A bare key matches the ColumnNames constant, so this can return a condition the
                ' tear-off created for the same column.
                Return _joinparameter.JoinConditions.Item(ColumnName)

            End If

        End Function

        ''' <summary>
        ''' The cache avoids the dictionary lookup on repeat reads, but the tear-off itself also
        ''' returns an existing condition. So a fresh wrapper does not create a duplicate.
        ''' </summary>
        Public ReadOnly Property NumCapRH_CalReaj() As JoinCondition
            Get
                If _NumCapRH_CalReaj_J Is Nothing Then
                    _NumCapRH_CalReaj_J = TearOff.NumCapRH_CalReaj
                End If
                Return _NumCapRH_CalReaj_J
            End Get
        End Property

        Public ReadOnly Property DataFolha_CalReaj() As JoinCondition
            Get
                If _DataFolha_CalReaj_J Is Nothing Then
                    _DataFolha_CalReaj_J = TearOff.DataFolha_CalReaj
                End If
                Return _DataFolha_CalReaj_J
            End Get
        End Property

        Public ReadOnly Property ValLiquido_CalReaj() As JoinCondition
            Get
                If _ValLiquido_CalReaj_J Is Nothing Then
                    _ValLiquido_CalReaj_J = TearOff.ValLiquido_CalReaj
                End If
                Return _ValLiquido_CalReaj_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_CalReaj() As JoinCondition
            Get
                If _UsrCad_CalReaj_J Is Nothing Then
                    _UsrCad_CalReaj_J = TearOff.UsrCad_CalReaj
                End If
                Return _UsrCad_CalReaj_J
            End Get
        End Property

        Public ReadOnly Property DataCad_CalReaj() As JoinCondition
            Get
                If _DataCad_CalReaj_J Is Nothing Then
                    _DataCad_CalReaj_J = TearOff.DataCad_CalReaj
                End If
                Return _DataCad_CalReaj_J
            End Get
        End Property

        Public ReadOnly Property NumMovF_CalReaj() As JoinCondition
            Get
                If _NumMovF_CalReaj_J Is Nothing Then
                    _NumMovF_CalReaj_J = TearOff.NumMovF_CalReaj
                End If
                Return _NumMovF_CalReaj_J
            End Get
        End Property

        Private _NumCapRH_CalReaj_J As JoinCondition = Nothing
        Private _DataFolha_CalReaj_J As JoinCondition = Nothing
        Private _ValLiquido_CalReaj_J As JoinCondition = Nothing
        Private _UsrCad_CalReaj_J As JoinCondition = Nothing
        Private _DataCad_CalReaj_J As JoinCondition = Nothing
        Private _NumMovF_CalReaj_J As JoinCondition = Nothing

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each property returns the condition already stored under the column name, or creates an
        ''' Equal condition for this table and adds it. Repeated reads, even through different
        ''' JoinClause wrappers, share one condition per column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumCapRH_CalReaj() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_CalReaj) Then

                        where = Me._clause.JoinConditions.Item(ColumnNames.NumCapRH_CalReaj)

                    Else

                        ' Passes the table name literally rather than QuerySource, so it must be
                        ' kept in step with the constructor.
                        where = New JoinCondition(ColumnNames.NumCapRH_CalReaj, Parameters.NumCapRH_CalReaj, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoReajuste")
                        Me._clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFolha_CalReaj() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataFolha_CalReaj) Then

                        where = Me._clause.JoinConditions.Item(ColumnNames.DataFolha_CalReaj)

                    Else

                        where = New JoinCondition(ColumnNames.DataFolha_CalReaj, Parameters.DataFolha_CalReaj, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoReajuste")
                        Me._clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValLiquido_CalReaj() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValLiquido_CalReaj) Then

                        where = Me._clause.JoinConditions.Item(ColumnNames.ValLiquido_CalReaj)

                    Else

                        where = New JoinCondition(ColumnNames.ValLiquido_CalReaj, Parameters.ValLiquido_CalReaj, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoReajuste")
                        Me._clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_CalReaj() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_CalReaj) Then

                        where = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_CalReaj)

                    Else

                        where = New JoinCondition(ColumnNames.UsrCad_CalReaj, Parameters.UsrCad_CalReaj, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoReajuste")
                        Me._clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_CalReaj() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_CalReaj) Then

                        where = Me._clause.JoinConditions.Item(ColumnNames.DataCad_CalReaj)

                    Else

                        where = New JoinCondition(ColumnNames.DataCad_CalReaj, Parameters.DataCad_CalReaj, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoReajuste")
                        Me._clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMovF_CalReaj() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMovF_CalReaj) Then

                        where = Me._clause.JoinConditions.Item(ColumnNames.NumMovF_CalReaj)

                    Else

                        where = New JoinCondition(ColumnNames.NumMovF_CalReaj, Parameters.NumMovF_CalReaj, "", WhereParameter.Operand.Equal, False, Nothing, "CalculoReajuste")
                        Me._clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

    End Class

    ''' <summary>
    ''' Lookup by join alias. An alias that is not present returns Nothing rather than throwing, so
    ''' callers must check the result.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause on every indexer call. Its cached conditions are not shared
                    ' with earlier wrappers for the same alias.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#End Region

    ''' <summary>
    ''' Retorna a coleção para múltiplos JoinConditions.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Joins() As _CalculoReajuste.JoinsProxy
        Get
            ' Created and handed to Query.SetJoins on first access only. Later accesses reuse the
            ' same list the Query already holds.
            If _joins Is Nothing Then
                _joins = New _CalculoReajuste.JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As _CalculoReajuste.JoinsProxy = Nothing


#Region "Override Methods"

    ''' <summary>
    ''' Loads every row with no parameters. Unlike the other statements, the table name is not
    ''' bracketed here.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parms As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms)

    End Function

    ''' <summary>
    ''' Keys of the dictionary are Parameter objects and values are the arguments, in DataFolha then
    ''' NumCapRH order to match GetPrimaryKeyFields. The SQL is the parameter declarations, then the
    ''' SELECT, then the base key condition.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(DataFolha_CalReaj As Date, NumCapRH_CalReaj As Integer) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        Dim sql As String = ""

        parms.Add(Parameters.DataFolha_CalReaj, DataFolha_CalReaj)
        parms.Add(Parameters.NumCapRH_CalReaj, NumCapRH_CalReaj)

        sql = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE "
        sql += Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql, parms)

    End Function
#End Region
    Private fc As CalculoReajusteColumnNames

    ''' <summary>
    ''' Lazily creates one CalculoReajusteColumnNames per entity and returns that same instance
    ''' every time.
    ''' </summary>
    Public Function ColumnNamesCOM() As CalculoReajusteColumnNames
        If fc Is Nothing Then
            fc = New CalculoReajusteColumnNames()
        End If
        Return fc
    End Function

#Region "Helper Methods"

    ''' <summary>
    ''' Currently consists only of the not-null check. A bare Throw rethrows with the original stack
    ''' trace, so callers see the exception from ValidaDadosNotNull.
    ''' </summary>
    Private Sub ValidaDados(objCalculoReajusteInfo As CalculoReajusteInfo)
        Try

            ValidaDadosNotNull(objCalculoReajusteInfo)

        Catch ex As Exception

            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(DataFolha_CalReaj As Date, NumCapRH_CalReaj As Integer)

    End Sub

    ''' <summary>
    ''' Collects the names of invalid columns into msg and throws once if any were found. Only
    ''' DataFolha_CalReaj is tested, against the value CDate produces from that literal.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objCalculoReajusteInfo As CalculoReajusteInfo)

        Dim msg As String = ""
        Try

            If objCalculoReajusteInfo.DataFolha_CalReaj = CDate("#12:00:00 AM#") Then
                ' The trailing comma stays, so a failure reports msg as "DataFolha_CalReaj,".
                msg += "DataFolha_CalReaj,"
            End If

            If msg <> "" Then
                ' The first constructor argument is passed empty, and the column list goes in the
                ' second.
                Throw New ExceptionValoresInvalidos("", msg)
            End If

        Catch ex As Exception
            Throw
        End Try


    End Sub

#End Region

#Region "Def de Insert, Update & Delete"

    Public Overloads Sub AddNew(objCalculoReajusteInfo As CalculoReajusteInfo)

        Try

            Me.ValidaDados(objCalculoReajusteInfo)

            'Evitando que exista uma primary KEY *EXATAMENTE* igual, se 
            'já encontrar uma igual, usa a que já existe e sobrepoe.
            'acaba com a possibilidade de ter duas chaves iguais na 
            'mesma collection de objeto...
            If MyBase.RowCount <> 0 Then

                ' Positions DefaultView on a row whose key matches the info object. The code
                ' expects EOF afterwards when no row matches.
                MyBase.FindByPrimaryKey(DirectCast(objCalculoReajusteInfo, Info))

                If Me.DefaultView.EOF Then MyBase.AddNew()

            Else
                MyBase.AddNew()
            End If

            ' The key columns are copied even when a matching row was reused, which rewrites them
            ' with equal values. The nullable columns that follow copy a null as a null.
            Me.NumCapRH_CalReaj = objCalculoReajusteInfo.NumCapRH_CalReaj
            Me.DataFolha_CalReaj = objCalculoReajusteInfo.DataFolha_CalReaj
            ' The column name comes from the info object's ColumnNames() but is nulled on this
            ' entity's row, so both must use identical names.
            If objCalculoReajusteInfo.IsColumnNull(objCalculoReajusteInfo.ColumnNames().ValLiquido_CalReaj) Then
                MyBase.SetColumnNull(objCalculoReajusteInfo.ColumnNames().ValLiquido_CalReaj)
            Else
                Me.ValLiquido_CalReaj = objCalculoReajusteInfo.ValLiquido_CalReaj
            End If
            If objCalculoReajusteInfo.IsColumnNull(objCalculoReajusteInfo.ColumnNames().UsrCad_CalReaj) Then
                MyBase.SetColumnNull(objCalculoReajusteInfo.ColumnNames().UsrCad_CalReaj)
            Else
                Me.UsrCad_CalReaj = objCalculoReajusteInfo.UsrCad_CalReaj
            End If
            If objCalculoReajusteInfo.IsColumnNull(objCalculoReajusteInfo.ColumnNames().DataCad_CalReaj) Then
                MyBase.SetColumnNull(objCalculoReajusteInfo.ColumnNames().DataCad_CalReaj)
            Else
                Me.DataCad_CalReaj = objCalculoReajusteInfo.DataCad_CalReaj
            End If
            If objCalculoReajusteInfo.IsColumnNull(objCalculoReajusteInfo.ColumnNames().NumMovF_CalReaj) Then
                MyBase.SetColumnNull(objCalculoReajusteInfo.ColumnNames().NumMovF_CalReaj)
            Else
                Me.NumMovF_CalReaj = objCalculoReajusteInfo.NumMovF_CalReaj
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only validation happens locally. The row is written by the base Insert, and this entity's
    ''' current row is not changed here.
    ''' </summary>
    Public Sub Insert(objCalculoReajusteInfo As CalculoReajusteInfo)
        Try

            Me.ValidaDados(objCalculoReajusteInfo)

            MyBase.Insert(DirectCast(objCalculoReajusteInfo, Info))

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the info object to the base Alter. As with Insert, no local row fields
    ''' are copied.
    ''' </summary>
    Public Sub Alter(objCalculoReajusteInfo As CalculoReajusteInfo)
        Try

            Me.ValidaDados(objCalculoReajusteInfo)

            MyBase.Alter(DirectCast(objCalculoReajusteInfo, Info))

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the two key values and delegates to the other overload.
    ''' All other fields stay at their defaults.
    ''' </summary>
    Public Sub Delete(DataFolha_CalReaj As Date, NumCapRH_CalReaj As Integer)

        Try

            ValidaDELETE(DataFolha_CalReaj, NumCapRH_CalReaj)

            Dim objCalculoReajusteInfo As CalculoReajusteInfo = New CalculoReajusteInfo()

            objCalculoReajusteInfo.DataFolha_CalReaj = DataFolha_CalReaj
            objCalculoReajusteInfo.NumCapRH_CalReaj = NumCapRH_CalReaj
            Delete(objCalculoReajusteInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base, then, if rows are loaded, also removes the matching row from the
    ''' local recordset so the in-memory view matches the table.
    ''' </summary>
    Public Sub Delete(objCalculoReajusteInfo As CalculoReajusteInfo)
        Dim Dal As CalculoReajuste = New CalculoReajuste()
        Try

            ValidaDELETE(objCalculoReajusteInfo.DataFolha_CalReaj, objCalculoReajusteInfo.NumCapRH_CalReaj)

            MyBase.Delete(DirectCast(objCalculoReajusteInfo, Info))

            If MyBase.RowCount <> 0 Then

                ' Saved before the search because FindByPrimaryKey moves the cursor and may change
                ' the filter. RestaurarPosicaoFiltro puts them back afterwards.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A fresh info object carrying only the key, so the search depends on nothing but
                ' the two key values.
                Dim _objCalculoReajusteInfo As CalculoReajusteInfo = New CalculoReajusteInfo()
                _objCalculoReajusteInfo.DataFolha_CalReaj = objCalculoReajusteInfo.DataFolha_CalReaj
                _objCalculoReajusteInfo.NumCapRH_CalReaj = objCalculoReajusteInfo.NumCapRH_CalReaj

                MyBase.FindByPrimaryKey(DirectCast(_objCalculoReajusteInfo, Info))

                ' Not EOF means a matching row was found. It is removed, and AcceptChanges on the
                ' current record keeps it from remaining as a pending change.
                If Me.DefaultView.EOF = False Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region



    ''' <summary>
    ''' Copies the current row into a new info object. When the cursor is at BOF or EOF, the object
    ''' comes back with every field at its default.
    ''' </summary>
    Public Function GetInfoData() As CalculoReajusteInfo
        Dim infoObj As New CalculoReajusteInfo()

        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' Key columns are copied without a null check, while the other columns are copied only
            ' when not null, leaving the info's own default otherwise.
            infoObj.NumCapRH_CalReaj = Me.NumCapRH_CalReaj
            infoObj.DataFolha_CalReaj = Me.DataFolha_CalReaj
            If Not MyBase.IsColumnNull("ValLiquido_CalReaj") Then
                infoObj.ValLiquido_CalReaj = Me.ValLiquido_CalReaj
            End If

            If Not MyBase.IsColumnNull("UsrCad_CalReaj") Then
                infoObj.UsrCad_CalReaj = Me.UsrCad_CalReaj
            End If

            If Not MyBase.IsColumnNull("DataCad_CalReaj") Then
                infoObj.DataCad_CalReaj = Me.DataCad_CalReaj
            End If

            If Not MyBase.IsColumnNull("NumMovF_CalReaj") Then
                infoObj.NumMovF_CalReaj = Me.NumMovF_CalReaj
            End If

        End If

        Return infoObj
    End Function

End Class
