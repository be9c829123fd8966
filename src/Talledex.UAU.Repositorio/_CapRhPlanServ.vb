' Maps rows of the CapRhPlanServ table onto a data-access entity built on SqlClientEntity and
' ADODB. Typed properties read and write the current row through the base field accessors, and the
' s_ variants turn an empty string into a database null. The overloads taking a CapRhPlanServInfo
' first validate the required columns. They then either copy the values into the current row or
' hand the info to the base Insert, Alter and Delete. Insert, update and delete commands are built
' from the Parameters factory, whose parameter names double as column names, and Num_RhServ is the
' only key column. Where, Aggregate and Joins are each created once per entity, on first read, and
' register their conditions on the base Query.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Partial Public MustInherit Class _CapRhPlanServ
    Inherits SqlClientEntity

    ''' <summary>
    ''' One Field slot per column. Every typed property hands its slot to GetField together with the
    ''' column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created by the Where property on first read; Nothing until then.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created by the Aggregate property on first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created by the Joins property, which also registers it with the Query at that moment.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Shared instance returned by ColumnNamesCOM, created on its first call.
    ''' </summary>
    Private _columnNamesCOM As CapRhPlanServColumnNames

    Public Sub New()
        ' QuerySource names the table in LoadAll, LoadByPrimaryKey and the INSERT and DELETE text.
        ' The where tear-offs also file their conditions under it.
        Me.QuerySource = "CapRhPlanServ"
    End Sub

    ''' <summary>
    ''' Forwards unchanged to the base. The overload that takes a CapRhPlanServInfo, further down,
    ''' validates and fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every row with no parameters; paramList stays Nothing. Unlike the other statements
    ''' here, the table name is not bracketed. Returns whatever LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim paramList As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_RhServ As Integer) As Boolean
        Dim paramList As New ListDictionary()
        Dim wherePk As String = ""
        paramList.Add(Parameters.Num_RhServ, Num_RhServ)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        ' wherePk is still empty here, so the text ends at WHERE. The key condition is appended in
        ' the LoadFromSql call, after GetWherePrimaryKey has filled wherePk.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePk
        wherePk = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & wherePk, paramList, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Returns one CapRhPlanServColumnNames per entity, created on the first call. It gives COM
    ''' clients the names that ColumnNames holds as constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As CapRhPlanServColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New CapRhPlanServColumnNames()
        End If
        Return _columnNamesCOM
    End Function

#Region "Properties"
    ''' <summary>
    ''' Reads and writes the current row's column through the base Integer accessors, passing
    ''' GetField both the Field slot and the column name. The property is Overridable, and
    ''' s_Num_RhServ assigns through it, so an override also sees values that arrive as text.
    ''' </summary>
    Public Overridable Property Num_RhServ() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_RhServ, ColumnNames.Num_RhServ))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_RhServ, ColumnNames.Num_RhServ), Value)
        End Set
    End Property

    ''' <summary>
    ''' Date column read and written through GetDateTime and SetDateTime. ValidaDadosNotNull
    ''' requires it, together with MesPl_RhServ and DataAlt_RhServ.
    ''' </summary>
    Public Overridable Property MesFolha_RhServ() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.MesFolha_RhServ, ColumnNames.MesFolha_RhServ))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.MesFolha_RhServ, ColumnNames.MesFolha_RhServ), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short column, matching the SmallInt parameter that Parameters builds for it.
    ''' </summary>
    Public Overridable Property Empresa_RhServ() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_RhServ, ColumnNames.Empresa_RhServ))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_RhServ, ColumnNames.Empresa_RhServ), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column. Its parameter is VarChar 5, and validation only rejects Nothing, not an empty
    ''' string.
    ''' </summary>
    Public Overridable Property Obra_RhServ() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_RhServ, ColumnNames.Obra_RhServ))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_RhServ, ColumnNames.Obra_RhServ), Value)
        End Set
    End Property

    Public Overridable Property Item_RhServ() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Item_RhServ, ColumnNames.Item_RhServ))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Item_RhServ, ColumnNames.Item_RhServ), Value)
        End Set
    End Property

    Public Overridable Property NumCapRH_RhServ() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_RhServ, ColumnNames.NumCapRH_RhServ))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_RhServ, ColumnNames.NumCapRH_RhServ), Value)
        End Set
    End Property

    Public Overridable Property MesPl_RhServ() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.MesPl_RhServ, ColumnNames.MesPl_RhServ))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.MesPl_RhServ, ColumnNames.MesPl_RhServ), Value)
        End Set
    End Property

    Public Overridable Property Serv_RhServ() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Serv_RhServ, ColumnNames.Serv_RhServ))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Serv_RhServ, ColumnNames.Serv_RhServ), Value)
        End Set
    End Property

    Public Overridable Property Prod_RhServ() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Prod_RhServ, ColumnNames.Prod_RhServ))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Prod_RhServ, ColumnNames.Prod_RhServ), Value)
        End Set
    End Property

    Public Overridable Property Contrato_RhServ() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_RhServ, ColumnNames.Contrato_RhServ))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_RhServ, ColumnNames.Contrato_RhServ), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column, matching the adDouble parameter built with 18 and 6.
    ''' </summary>
    Public Overridable Property Qtde_RhServ() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_RhServ, ColumnNames.Qtde_RhServ))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Qtde_RhServ, ColumnNames.Qtde_RhServ), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_RhServ() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_RhServ, ColumnNames.DataAlt_RhServ))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_RhServ, ColumnNames.DataAlt_RhServ), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column with a VarChar 8 parameter. It is one of the seven columns that validation
    ''' requires.
    ''' </summary>
    Public Overridable Property UsrAlt_RhServ() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_RhServ, ColumnNames.UsrAlt_RhServ))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_RhServ, ColumnNames.UsrAlt_RhServ), Value)
        End Set
    End Property

    ''' <summary>
    ''' The only column that AddNew and GetInfoData treat as optional: both check IsColumnNull
    ''' before copying it.
    ''' </summary>
    Public Overridable Property NumMovF_RhServ() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumMovF_RhServ, ColumnNames.NumMovF_RhServ))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumMovF_RhServ, ColumnNames.NumMovF_RhServ), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' Text view of the column: a database null reads as String.Empty, and any other value goes
    ''' through GetIntegerAsString. On write, String.Empty sets the column null, and so does
    ''' Nothing, because VB string equality treats Nothing as empty. Any other text is converted by
    ''' SetIntegerAsString and stored through Num_RhServ.
    ''' </summary>
    Public Overridable Property s_Num_RhServ() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_RhServ) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_RhServ, ColumnNames.Num_RhServ))
            End If
        End Get
        Set(ByVal Value As String)
            ' The null test comes first, so the conversion only ever sees non-empty text.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_RhServ)
            Else
                Num_RhServ = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text round-trips through GetDateTimeAsString and SetDateTimeAsString. An empty string
    ''' stores null, not a default date.
    ''' </summary>
    Public Overridable Property s_MesFolha_RhServ() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.MesFolha_RhServ) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.MesFolha_RhServ, ColumnNames.MesFolha_RhServ))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.MesFolha_RhServ)
            Else
                MesFolha_RhServ = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_RhServ() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_RhServ) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_RhServ, ColumnNames.Empresa_RhServ))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_RhServ)
            Else
                Empresa_RhServ = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For a String column, an empty string never reaches the row through this property; it always
    ''' becomes null. Assign Obra_RhServ directly to store an empty string.
    ''' </summary>
    Public Overridable Property s_Obra_RhServ() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_RhServ) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_RhServ, ColumnNames.Obra_RhServ))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obra_RhServ)
            Else
                Obra_RhServ = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Item_RhServ() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Item_RhServ) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_RhServ, ColumnNames.Item_RhServ))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Item_RhServ)
            Else
                Item_RhServ = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null handling for NumCapRH_RhServ. A non-empty value is parsed by SetIntegerAsString
    ''' and written through the typed property.
    ''' </summary>
    Public Overridable Property s_NumCapRH_RhServ() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCapRH_RhServ) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_RhServ, ColumnNames.NumCapRH_RhServ))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumCapRH_RhServ)
            Else
                NumCapRH_RhServ = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_MesPl_RhServ() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.MesPl_RhServ) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.MesPl_RhServ, ColumnNames.MesPl_RhServ))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.MesPl_RhServ)
            Else
                MesPl_RhServ = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Serv_RhServ() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Serv_RhServ) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_RhServ, ColumnNames.Serv_RhServ))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Serv_RhServ)
            Else
                Serv_RhServ = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Prod_RhServ() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Prod_RhServ) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_RhServ, ColumnNames.Prod_RhServ))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Prod_RhServ)
            Else
                Prod_RhServ = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contrato_RhServ() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Contrato_RhServ) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_RhServ, ColumnNames.Contrato_RhServ))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Contrato_RhServ)
            Else
                Contrato_RhServ = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Qtde_RhServ is read through GetDoubleAsString, and written text is parsed by
    ''' SetDoubleAsString before going through the Double property.
    ''' </summary>
    Public Overridable Property s_Qtde_RhServ() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Qtde_RhServ) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_RhServ, ColumnNames.Qtde_RhServ))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Qtde_RhServ)
            Else
                Qtde_RhServ = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_RhServ() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_RhServ) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_RhServ, ColumnNames.DataAlt_RhServ))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_RhServ)
            Else
                DataAlt_RhServ = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' As with Obra_RhServ, an empty string for UsrAlt_RhServ becomes null. Only the typed property
    ''' stores empty text.
    ''' </summary>
    Public Overridable Property s_UsrAlt_RhServ() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_RhServ) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_RhServ, ColumnNames.UsrAlt_RhServ))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_RhServ)
            Else
                UsrAlt_RhServ = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' NumMovF_RhServ set to empty text becomes null, which AddNew and GetInfoData then keep as
    ''' null.
    ''' </summary>
    Public Overridable Property s_NumMovF_RhServ() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumMovF_RhServ) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMovF_RhServ, ColumnNames.NumMovF_RhServ))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumMovF_RhServ)
            Else
                NumMovF_RhServ = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' One WhereClause per entity, created on first read with Me, so its parameters register on
    ''' this entity's Query.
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
    ''' One AggregateClause per entity, built the same way as Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a positional INSERT covering all fourteen columns. Each parameter name minus its @
    ''' becomes a bracketed column name and adds a ? marker, so column order and marker order both
    ''' follow CreateParameters. After the first two parameters, the builders hold
    ''' [Num_RhServ],[MesFolha_RhServ], and ?,?.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim columns As New StringBuilder()
        Dim values As New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        For Each param As Parameter In cmd.Parameters
            columns.Append("[")
            ' Replace removes every @. Since each Parameters name is @ followed by the column
            ' constant, what remains is the column name.
            columns.Append(param.Name.Replace("@", ""))
            columns.Append("],")
            values.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma of each list. The result reads INSERT
        ' INTO [CapRhPlanServ] ([Num_RhServ],...,[NumMovF_RhServ]) VALUES (?,...,?) with fourteen
        ' markers.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Appends the same fourteen parameters in the same order. The statement text comes from the
    ''' base GetSQLUpdate, given that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Appends only the key parameter. The command text starts with what CriaDeclaracaoParametros
    ''' returns for the command, followed by DELETE with the condition from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_RhServ)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Appends one parameter per column in table order. This order fixes the column and marker
    ''' order of the INSERT. A new column therefore needs an entry here, in Parameters and in
    ''' ColumnNames, with the parameter name equal to @ plus the constant.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Num_RhServ)
        cmd.Parameters.Append(Parameters.MesFolha_RhServ)
        cmd.Parameters.Append(Parameters.Empresa_RhServ)
        cmd.Parameters.Append(Parameters.Obra_RhServ)
        cmd.Parameters.Append(Parameters.Item_RhServ)
        cmd.Parameters.Append(Parameters.NumCapRH_RhServ)
        cmd.Parameters.Append(Parameters.MesPl_RhServ)
        cmd.Parameters.Append(Parameters.Serv_RhServ)
        cmd.Parameters.Append(Parameters.Prod_RhServ)
        cmd.Parameters.Append(Parameters.Contrato_RhServ)
        cmd.Parameters.Append(Parameters.Qtde_RhServ)
        cmd.Parameters.Append(Parameters.DataAlt_RhServ)
        cmd.Parameters.Append(Parameters.UsrAlt_RhServ)
        cmd.Parameters.Append(Parameters.NumMovF_RhServ)
    End Sub

    ''' <summary>
    ''' Num_RhServ alone is the key. LoadByPrimaryKey and Delete(Integer) accordingly take just that
    ''' value.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Num_RhServ}
    End Function

    ''' <summary>
    ''' Positions by a zero-based index counted from the first row. Index &lt;= 0 gives the first
    ''' row. Index &gt;= RowCount moves RowCount - 1 times, which reaches the last row. With
    ''' RowCount 5, Index 2 is Rewind plus 2 MoveNext, the third row; Index 7 is Rewind plus 4
    ''' MoveNext. Cost grows linearly with the index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With RowCount 0, any Index of 0 or more lands here. The loop bound is then -2, so it
        ' only rewinds.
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

    ''' <summary>
    ''' Created once per entity and registered with the Query through SetJoins at that moment. Later
    ''' reads return the same proxy without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' The single validation entry used by AddNew, Insert and Alter. The catch rethrows with a bare
    ''' Throw, which keeps the original exception and its stack trace, so ExceptionValoresInvalidos
    ''' reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCapRhPlanServInfo As CapRhPlanServInfo)
        Try
            ValidaDadosNotNull(objCapRhPlanServInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_RhServ As Integer)
    End Sub

    ''' <summary>
    ''' Collects every required column that is unset and throws once, naming all of them. A date
    ''' counts as unset when it equals the midnight value from CDate; a string only when it is
    ''' Nothing, so an empty string passes. Numeric columns are not checked, so zero passes.
    ''' Example: with MesFolha_RhServ unset and Obra_RhServ Nothing, campos becomes
    ''' MesFolha_RhServ,Obra_RhServ, with a trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCapRhPlanServInfo As CapRhPlanServInfo)
        Dim campos As String = ""
        Try
            If objCapRhPlanServInfo.MesFolha_RhServ = CDate("#12:00:00 AM#") Then
                campos &= "MesFolha_RhServ,"
            End If
            If objCapRhPlanServInfo.Obra_RhServ Is Nothing Then
                campos &= "Obra_RhServ,"
            End If
            If objCapRhPlanServInfo.Item_RhServ Is Nothing Then
                campos &= "Item_RhServ,"
            End If
            If objCapRhPlanServInfo.MesPl_RhServ = CDate("#12:00:00 AM#") Then
                campos &= "MesPl_RhServ,"
            End If
            If objCapRhPlanServInfo.Serv_RhServ Is Nothing Then
                campos &= "Serv_RhServ,"
            End If
            If objCapRhPlanServInfo.DataAlt_RhServ = CDate("#12:00:00 AM#") Then
                campos &= "DataAlt_RhServ,"
            End If
            If objCapRhPlanServInfo.UsrAlt_RhServ Is Nothing Then
                campos &= "UsrAlt_RhServ,"
            End If
            ' campos stays empty only when all seven checks pass. Otherwise the list becomes the
            ' second argument of ExceptionValoresInvalidos, and the first argument is empty.
            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then picks the row to fill. With rows loaded it looks up the key, reuses the row
    ''' found and adds a new row only when the lookup leaves the view at EOF; with no rows it simply
    ''' adds. An info whose key is already loaded therefore overwrites that row in memory instead of
    ''' adding a duplicate.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCapRhPlanServInfo As CapRhPlanServInfo)
        Try
            ValidaDados(objCapRhPlanServInfo)
            ' RowCount 0 skips the lookup, since there is nothing to search.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objCapRhPlanServInfo)
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Every column is then copied into the current row. Required ones have passed
            ' validation, while numeric columns copy whatever the info holds, zero included.
            Num_RhServ = objCapRhPlanServInfo.Num_RhServ
            MesFolha_RhServ = objCapRhPlanServInfo.MesFolha_RhServ
            Empresa_RhServ = objCapRhPlanServInfo.Empresa_RhServ
            Obra_RhServ = objCapRhPlanServInfo.Obra_RhServ
            Item_RhServ = objCapRhPlanServInfo.Item_RhServ
            NumCapRH_RhServ = objCapRhPlanServInfo.NumCapRH_RhServ
            MesPl_RhServ = objCapRhPlanServInfo.MesPl_RhServ
            Serv_RhServ = objCapRhPlanServInfo.Serv_RhServ
            Prod_RhServ = objCapRhPlanServInfo.Prod_RhServ
            Contrato_RhServ = objCapRhPlanServInfo.Contrato_RhServ
            Qtde_RhServ = objCapRhPlanServInfo.Qtde_RhServ
            DataAlt_RhServ = objCapRhPlanServInfo.DataAlt_RhServ
            UsrAlt_RhServ = objCapRhPlanServInfo.UsrAlt_RhServ
            ' A null NumMovF_RhServ in the info is kept by setting the column null, instead of
            ' copying the info's default value. The column name comes from the info's own
            ' ColumnNames().
            If objCapRhPlanServInfo.IsColumnNull(objCapRhPlanServInfo.ColumnNames().NumMovF_RhServ) Then
                MyBase.SetColumnNull(objCapRhPlanServInfo.ColumnNames().NumMovF_RhServ)
            Else
                NumMovF_RhServ = objCapRhPlanServInfo.NumMovF_RhServ
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so an info with missing required columns throws before the base
    ''' Insert sees it.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objCapRhPlanServInfo As CapRhPlanServInfo)
        Try
            ValidaDados(objCapRhPlanServInfo)
            MyBase.Insert(objCapRhPlanServInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: an invalid info never reaches the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objCapRhPlanServInfo As CapRhPlanServInfo)
        Try
            ValidaDados(objCapRhPlanServInfo)
            MyBase.Alter(objCapRhPlanServInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info that carries only the key and delegates to the info overload, which reads
    ''' nothing else from it.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_RhServ As Integer)
        Try
            ValidaDELETE(Num_RhServ)
            Dim objInfo As New CapRhPlanServInfo()
            objInfo.Num_RhServ = Num_RhServ
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base with the info, then removes the same key from the loaded rows so
    ''' the in-memory set matches. The position and filter are stored before FindByPrimaryKey moves
    ''' the cursor and restored afterwards. The lookup uses a fresh info that holds only the key.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objCapRhPlanServInfo As CapRhPlanServInfo)
        Try
            ValidaDELETE(objCapRhPlanServInfo.Num_RhServ)
            MyBase.Delete(objCapRhPlanServInfo)
            ' With no rows loaded there is nothing to remove locally, and the position is not
            ' touched.
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfo As New CapRhPlanServInfo()
                objInfo.Num_RhServ = objCapRhPlanServInfo.Num_RhServ
                MyBase.FindByPrimaryKey(objInfo)
                ' EOF after the lookup means the key is not loaded. In that case only the restore
                ' runs.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' Deletes only the current record and accepts the change for that record
                    ' alone, so other pending row changes stay as they are.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info. When the view is at BOF or EOF, with no current
    ''' row, the info keeps its default values.
    ''' </summary>
    Public Function GetInfoData() As CapRhPlanServInfo
        Dim objInfo As New CapRhPlanServInfo()
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            objInfo.Num_RhServ = Num_RhServ
            objInfo.MesFolha_RhServ = MesFolha_RhServ
            objInfo.Empresa_RhServ = Empresa_RhServ
            objInfo.Obra_RhServ = Obra_RhServ
            objInfo.Item_RhServ = Item_RhServ
            objInfo.NumCapRH_RhServ = NumCapRH_RhServ
            objInfo.MesPl_RhServ = MesPl_RhServ
            objInfo.Serv_RhServ = Serv_RhServ
            objInfo.Prod_RhServ = Prod_RhServ
            objInfo.Contrato_RhServ = Contrato_RhServ
            objInfo.Qtde_RhServ = Qtde_RhServ
            objInfo.DataAlt_RhServ = DataAlt_RhServ
            objInfo.UsrAlt_RhServ = UsrAlt_RhServ
            ' A null NumMovF_RhServ is left at the info's default instead of being read through
            ' the typed getter.
            If Not MyBase.IsColumnNull(ColumnNames.NumMovF_RhServ) Then
                objInfo.NumMovF_RhServ = NumMovF_RhServ
            End If
        End If
        Return objInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Factory of ADODB parameters: every property read calls CriaADODBAParameter again, so each
    ''' command and condition gets its own call. Names are @ plus the column constant, which
    ''' GetInsertCommand and AddJoinCondition rely on when they strip the @.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Num_RhServ As Parameter
            Get
                ' Int parameters pass size 0, as do the SmallInt and DateTime ones.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_RhServ", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MesFolha_RhServ As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MesFolha_RhServ", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_RhServ As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_RhServ", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_RhServ As Parameter
            Get
                ' VarChar sizes are 5 for Obra_RhServ, 50 for Item_RhServ, 10 for Serv_RhServ and
                ' 8 for UsrAlt_RhServ.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_RhServ", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Item_RhServ As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Item_RhServ", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property NumCapRH_RhServ As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_RhServ", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MesPl_RhServ As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MesPl_RhServ", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Serv_RhServ As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Serv_RhServ", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Prod_RhServ As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Prod_RhServ", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_RhServ As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_RhServ", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_RhServ As Parameter
            Get
                ' The only parameter built from an ADODB DataTypeEnum, adDouble, with two numbers,
                ' 18 and 6, instead of an SqlDbType and one size.
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_RhServ", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_RhServ As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_RhServ", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_RhServ As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_RhServ", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property NumMovF_RhServ As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMovF_RhServ", SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' COM-facing copy of the column names. ComClass exposes these instance properties to COM,
    ''' whereas ColumnNames is marked ComVisible(False) and holds constants. Each property returns
    ''' the matching constant.
    ''' </summary>
    <ComClass()> Public Class CapRhPlanServColumnNames

        Public ReadOnly Property Num_RhServ() As String
            Get
                Return ColumnNames.Num_RhServ
            End Get
        End Property

        Public ReadOnly Property MesFolha_RhServ() As String
            Get
                Return ColumnNames.MesFolha_RhServ
            End Get
        End Property

        Public ReadOnly Property Empresa_RhServ() As String
            Get
                Return ColumnNames.Empresa_RhServ
            End Get
        End Property

        Public ReadOnly Property Obra_RhServ() As String
            Get
                Return ColumnNames.Obra_RhServ
            End Get
        End Property

        Public ReadOnly Property Item_RhServ() As String
            Get
                Return ColumnNames.Item_RhServ
            End Get
        End Property

        Public ReadOnly Property NumCapRH_RhServ() As String
            Get
                Return ColumnNames.NumCapRH_RhServ
            End Get
        End Property

        Public ReadOnly Property MesPl_RhServ() As String
            Get
                Return ColumnNames.MesPl_RhServ
            End Get
        End Property

        Public ReadOnly Property Serv_RhServ() As String
            Get
                Return ColumnNames.Serv_RhServ
            End Get
        End Property

        Public ReadOnly Property Prod_RhServ() As String
            Get
                Return ColumnNames.Prod_RhServ
            End Get
        End Property

        Public ReadOnly Property Contrato_RhServ() As String
            Get
                Return ColumnNames.Contrato_RhServ
            End Get
        End Property

        Public ReadOnly Property Qtde_RhServ() As String
            Get
                Return ColumnNames.Qtde_RhServ
            End Get
        End Property

        Public ReadOnly Property DataAlt_RhServ() As String
            Get
                Return ColumnNames.DataAlt_RhServ
            End Get
        End Property

        Public ReadOnly Property UsrAlt_RhServ() As String
            Get
                Return ColumnNames.UsrAlt_RhServ
            End Get
        End Property

        Public ReadOnly Property NumMovF_RhServ() As String
            Get
                Return ColumnNames.NumMovF_RhServ
            End Get
        End Property


    End Class

#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Column names as constants. Each equals its Parameters name without the @, and
    ''' TearOffJoinParameter looks up conditions by the same literal strings.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const Num_RhServ As String = "Num_RhServ"
        Public Const MesFolha_RhServ As String = "MesFolha_RhServ"
        Public Const Empresa_RhServ As String = "Empresa_RhServ"
        Public Const Obra_RhServ As String = "Obra_RhServ"
        Public Const Item_RhServ As String = "Item_RhServ"
        Public Const NumCapRH_RhServ As String = "NumCapRH_RhServ"
        Public Const MesPl_RhServ As String = "MesPl_RhServ"
        Public Const Serv_RhServ As String = "Serv_RhServ"
        Public Const Prod_RhServ As String = "Prod_RhServ"
        Public Const Contrato_RhServ As String = "Contrato_RhServ"
        Public Const Qtde_RhServ As String = "Qtde_RhServ"
        Public Const DataAlt_RhServ As String = "DataAlt_RhServ"
        Public Const UsrAlt_RhServ As String = "UsrAlt_RhServ"
        Public Const NumMovF_RhServ As String = "NumMovF_RhServ"

    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' Private holder of one Field reference per column. The typed properties use it only as the
    ''' first argument to GetField.
    ''' </summary>
    Private Class MyFields
        Private _Num_RhServ As Field
        Private _MesFolha_RhServ As Field
        Private _Empresa_RhServ As Field
        Private _Obra_RhServ As Field
        Private _Item_RhServ As Field
        Private _NumCapRH_RhServ As Field
        Private _MesPl_RhServ As Field
        Private _Serv_RhServ As Field
        Private _Prod_RhServ As Field
        Private _Contrato_RhServ As Field
        Private _Qtde_RhServ As Field
        Private _DataAlt_RhServ As Field
        Private _UsrAlt_RhServ As Field
        Private _NumMovF_RhServ As Field

        Public Property Num_RhServ() As Field
            Get
                Return _Num_RhServ
            End Get
            Set(ByVal value As Field)
                _Num_RhServ = value
            End Set
        End Property

        Public Property MesFolha_RhServ() As Field
            Get
                Return _MesFolha_RhServ
            End Get
            Set(ByVal value As Field)
                _MesFolha_RhServ = value
            End Set
        End Property

        Public Property Empresa_RhServ() As Field
            Get
                Return _Empresa_RhServ
            End Get
            Set(ByVal value As Field)
                _Empresa_RhServ = value
            End Set
        End Property

        Public Property Obra_RhServ() As Field
            Get
                Return _Obra_RhServ
            End Get
            Set(ByVal value As Field)
                _Obra_RhServ = value
            End Set
        End Property

        Public Property Item_RhServ() As Field
            Get
                Return _Item_RhServ
            End Get
            Set(ByVal value As Field)
                _Item_RhServ = value
            End Set
        End Property

        Public Property NumCapRH_RhServ() As Field
            Get
                Return _NumCapRH_RhServ
            End Get
            Set(ByVal value As Field)
                _NumCapRH_RhServ = value
            End Set
        End Property

        Public Property MesPl_RhServ() As Field
            Get
                Return _MesPl_RhServ
            End Get
            Set(ByVal value As Field)
                _MesPl_RhServ = value
            End Set
        End Property

        Public Property Serv_RhServ() As Field
            Get
                Return _Serv_RhServ
            End Get
            Set(ByVal value As Field)
                _Serv_RhServ = value
            End Set
        End Property

        Public Property Prod_RhServ() As Field
            Get
                Return _Prod_RhServ
            End Get
            Set(ByVal value As Field)
                _Prod_RhServ = value
            End Set
        End Property

        Public Property Contrato_RhServ() As Field
            Get
                Return _Contrato_RhServ
            End Get
            Set(ByVal value As Field)
                _Contrato_RhServ = value
            End Set
        End Property

        Public Property Qtde_RhServ() As Field
            Get
                Return _Qtde_RhServ
            End Get
            Set(ByVal value As Field)
                _Qtde_RhServ = value
            End Set
        End Property

        Public Property DataAlt_RhServ() As Field
            Get
                Return _DataAlt_RhServ
            End Get
            Set(ByVal value As Field)
                _DataAlt_RhServ = value
            End Set
        End Property

        Public Property UsrAlt_RhServ() As Field
            Get
                Return _UsrAlt_RhServ
            End Get
            Set(ByVal value As Field)
                _UsrAlt_RhServ = value
            End Set
        End Property

        Public Property NumMovF_RhServ() As Field
            Get
                Return _NumMovF_RhServ
            End Get
            Set(ByVal value As Field)
                _NumMovF_RhServ = value
            End Set
        End Property

    End Class
#End Region

#Region "Dynamic Clause"
    ''' <summary>
    ''' Join builder for one joined table. It wraps a JoinParameter whose JoinConditions dictionary
    ''' holds the conditions by column key. Column properties cache the condition from TearOff, and
    ''' both TearOff and AddJoinCondition reuse an existing dictionary entry, so each key has one
    ''' condition.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        ''' <summary>
        ''' Cache per column, filled by the matching property and cleared by ClearJoinConditions.
        ''' </summary>
        Private _Num_RhServ_J As JoinCondition = Nothing
        Private _MesFolha_RhServ_J As JoinCondition = Nothing
        Private _Empresa_RhServ_J As JoinCondition = Nothing
        Private _Obra_RhServ_J As JoinCondition = Nothing
        Private _Item_RhServ_J As JoinCondition = Nothing
        Private _NumCapRH_RhServ_J As JoinCondition = Nothing
        Private _MesPl_RhServ_J As JoinCondition = Nothing
        Private _Serv_RhServ_J As JoinCondition = Nothing
        Private _Prod_RhServ_J As JoinCondition = Nothing
        Private _Contrato_RhServ_J As JoinCondition = Nothing
        Private _Qtde_RhServ_J As JoinCondition = Nothing
        Private _DataAlt_RhServ_J As JoinCondition = Nothing
        Private _UsrAlt_RhServ_J As JoinCondition = Nothing
        Private _NumMovF_RhServ_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' JoinsProxy builds a new instance around the stored JoinParameter on each lookup, so
        ''' these caches start empty every time.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built over the JoinParameter itself rather than over this clause, and reused after the
        ''' first read.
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
        ''' Forwards to the JoinParameter, which is the object that keeps the result column list.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and every cache field together. Clearing only the dictionary would
        ''' leave the properties returning conditions that are no longer in it. The method is
        ''' Protected, so only a derived clause can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_RhServ_J = Nothing
            _MesFolha_RhServ_J = Nothing
            _Empresa_RhServ_J = Nothing
            _Obra_RhServ_J = Nothing
            _Item_RhServ_J = Nothing
            _NumCapRH_RhServ_J = Nothing
            _MesPl_RhServ_J = Nothing
            _Serv_RhServ_J = Nothing
            _Prod_RhServ_J = Nothing
            _Contrato_RhServ_J = Nothing
            _Qtde_RhServ_J = Nothing
            _DataAlt_RhServ_J = Nothing
            _UsrAlt_RhServ_J = Nothing
            _NumMovF_RhServ_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or fetches a condition keyed by the column taken from ColumnParameter. Without
        ''' FromJoinClause the key is the bare column, the same key the tear-offs use. With one, the
        ''' key is qualified by that clause's alias: alias B and Parameters.Obra_RhServ give
        ''' [B].[Obra_RhServ]. An existing entry is returned as is, so the Operand of a repeat call
        ''' is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim mywhere As JoinCondition
            Dim columnName As String
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                mywhere = _joinparameter.JoinConditions(columnName)
            Else
                ' New conditions get the given Operand and Nothing as the last argument, where the
                ' tear-offs pass CapRhPlanServ.
                mywhere = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(mywhere)
            End If
            Return mywhere
        End Function

        ''' <summary>
        ''' Caches the tear-off result. The tear-off already reuses the dictionary entry, so the
        ''' cache only spares the lookup.
        ''' </summary>
        Public ReadOnly Property Num_RhServ() As JoinCondition
            Get
                If _Num_RhServ_J Is Nothing Then
                    _Num_RhServ_J = TearOff.Num_RhServ
                End If
                Return _Num_RhServ_J
            End Get
        End Property

        Public ReadOnly Property MesFolha_RhServ() As JoinCondition
            Get
                If _MesFolha_RhServ_J Is Nothing Then
                    _MesFolha_RhServ_J = TearOff.MesFolha_RhServ
                End If
                Return _MesFolha_RhServ_J
            End Get
        End Property

        Public ReadOnly Property Empresa_RhServ() As JoinCondition
            Get
                If _Empresa_RhServ_J Is Nothing Then
                    _Empresa_RhServ_J = TearOff.Empresa_RhServ
                End If
                Return _Empresa_RhServ_J
            End Get
        End Property

        Public ReadOnly Property Obra_RhServ() As JoinCondition
            Get
                If _Obra_RhServ_J Is Nothing Then
                    _Obra_RhServ_J = TearOff.Obra_RhServ
                End If
                Return _Obra_RhServ_J
            End Get
        End Property

        Public ReadOnly Property Item_RhServ() As JoinCondition
            Get
                If _Item_RhServ_J Is Nothing Then
                    _Item_RhServ_J = TearOff.Item_RhServ
                End If
                Return _Item_RhServ_J
            End Get
        End Property

        Public ReadOnly Property NumCapRH_RhServ() As JoinCondition
            Get
                If _NumCapRH_RhServ_J Is Nothing Then
                    _NumCapRH_RhServ_J = TearOff.NumCapRH_RhServ
                End If
                Return _NumCapRH_RhServ_J
            End Get
        End Property

        Public ReadOnly Property MesPl_RhServ() As JoinCondition
            Get
                If _MesPl_RhServ_J Is Nothing Then
                    _MesPl_RhServ_J = TearOff.MesPl_RhServ
                End If
                Return _MesPl_RhServ_J
            End Get
        End Property

        Public ReadOnly Property Serv_RhServ() As JoinCondition
            Get
                If _Serv_RhServ_J Is Nothing Then
                    _Serv_RhServ_J = TearOff.Serv_RhServ
                End If
                Return _Serv_RhServ_J
            End Get
        End Property

        Public ReadOnly Property Prod_RhServ() As JoinCondition
            Get
                If _Prod_RhServ_J Is Nothing Then
                    _Prod_RhServ_J = TearOff.Prod_RhServ
                End If
                Return _Prod_RhServ_J
            End Get
        End Property

        Public ReadOnly Property Contrato_RhServ() As JoinCondition
            Get
                If _Contrato_RhServ_J Is Nothing Then
                    _Contrato_RhServ_J = TearOff.Contrato_RhServ
                End If
                Return _Contrato_RhServ_J
            End Get
        End Property

        Public ReadOnly Property Qtde_RhServ() As JoinCondition
            Get
                If _Qtde_RhServ_J Is Nothing Then
                    _Qtde_RhServ_J = TearOff.Qtde_RhServ
                End If
                Return _Qtde_RhServ_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_RhServ() As JoinCondition
            Get
                If _DataAlt_RhServ_J Is Nothing Then
                    _DataAlt_RhServ_J = TearOff.DataAlt_RhServ
                End If
                Return _DataAlt_RhServ_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_RhServ() As JoinCondition
            Get
                If _UsrAlt_RhServ_J Is Nothing Then
                    _UsrAlt_RhServ_J = TearOff.UsrAlt_RhServ
                End If
                Return _UsrAlt_RhServ_J
            End Get
        End Property

        Public ReadOnly Property NumMovF_RhServ() As JoinCondition
            Get
                If _NumMovF_RhServ_J Is Nothing Then
                    _NumMovF_RhServ_J = TearOff.NumMovF_RhServ
                End If
                Return _NumMovF_RhServ_J
            End Get
        End Property


#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Per-column factory over a JoinParameter. It returns the condition already stored under
        ''' the column name, or creates an Equal condition tagged CapRhPlanServ and adds it. Unlike
        ''' the where and aggregate tear-offs, repeat reads return the same condition.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_RhServ() As JoinCondition
                Get
                    Dim mywhere As JoinCondition
                    ' The key is a literal equal to ColumnNames.Num_RhServ, matching the key
                    ' AddJoinCondition builds when FromJoinClause is Nothing. Both paths therefore
                    ' share one entry.
                    If Me._clause.JoinConditions.ContainsKey("Num_RhServ") Then
                        mywhere = Me._clause.JoinConditions("Num_RhServ")
                    Else
                        ' Created with the Equal operand, an empty string and the CapRhPlanServ
                        ' tag, then stored through AddJoinCondition so the next read finds it.
                        mywhere = New JoinCondition(ColumnNames.Num_RhServ, Parameters.Num_RhServ, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServ")
                        Me._clause.AddJoinCondition(mywhere)
                    End If
                    Return mywhere
                End Get
            End Property

            Public ReadOnly Property MesFolha_RhServ() As JoinCondition
                Get
                    Dim mywhere As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("MesFolha_RhServ") Then
                        mywhere = Me._clause.JoinConditions("MesFolha_RhServ")
                    Else
                        mywhere = New JoinCondition(ColumnNames.MesFolha_RhServ, Parameters.MesFolha_RhServ, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServ")
                        Me._clause.AddJoinCondition(mywhere)
                    End If
                    Return mywhere
                End Get
            End Property

            Public ReadOnly Property Empresa_RhServ() As JoinCondition
                Get
                    Dim mywhere As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Empresa_RhServ") Then
                        mywhere = Me._clause.JoinConditions("Empresa_RhServ")
                    Else
                        mywhere = New JoinCondition(ColumnNames.Empresa_RhServ, Parameters.Empresa_RhServ, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServ")
                        Me._clause.AddJoinCondition(mywhere)
                    End If
                    Return mywhere
                End Get
            End Property

            Public ReadOnly Property Obra_RhServ() As JoinCondition
                Get
                    Dim mywhere As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Obra_RhServ") Then
                        mywhere = Me._clause.JoinConditions("Obra_RhServ")
                    Else
                        mywhere = New JoinCondition(ColumnNames.Obra_RhServ, Parameters.Obra_RhServ, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServ")
                        Me._clause.AddJoinCondition(mywhere)
                    End If
                    Return mywhere
                End Get
            End Property

            Public ReadOnly Property Item_RhServ() As JoinCondition
                Get
                    Dim mywhere As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Item_RhServ") Then
                        mywhere = Me._clause.JoinConditions("Item_RhServ")
                    Else
                        mywhere = New JoinCondition(ColumnNames.Item_RhServ, Parameters.Item_RhServ, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServ")
                        Me._clause.AddJoinCondition(mywhere)
                    End If
                    Return mywhere
                End Get
            End Property

            Public ReadOnly Property NumCapRH_RhServ() As JoinCondition
                Get
                    Dim mywhere As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumCapRH_RhServ") Then
                        mywhere = Me._clause.JoinConditions("NumCapRH_RhServ")
                    Else
                        mywhere = New JoinCondition(ColumnNames.NumCapRH_RhServ, Parameters.NumCapRH_RhServ, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServ")
                        Me._clause.AddJoinCondition(mywhere)
                    End If
                    Return mywhere
                End Get
            End Property

            Public ReadOnly Property MesPl_RhServ() As JoinCondition
                Get
                    Dim mywhere As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("MesPl_RhServ") Then
                        mywhere = Me._clause.JoinConditions("MesPl_RhServ")
                    Else
                        mywhere = New JoinCondition(ColumnNames.MesPl_RhServ, Parameters.MesPl_RhServ, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServ")
                        Me._clause.AddJoinCondition(mywhere)
                    End If
                    Return mywhere
                End Get
            End Property

            Public ReadOnly Property Serv_RhServ() As JoinCondition
                Get
                    Dim mywhere As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Serv_RhServ") Then
                        mywhere = Me._clause.JoinConditions("Serv_RhServ")
                    Else
                        mywhere = New JoinCondition(ColumnNames.Serv_RhServ, Parameters.Serv_RhServ, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServ")
                        Me._clause.AddJoinCondition(mywhere)
                    End If
                    Return mywhere
                End Get
            End Property

            Public ReadOnly Property Prod_RhServ() As JoinCondition
                Get
                    Dim mywhere As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Prod_RhServ") Then
                        mywhere = Me._clause.JoinConditions("Prod_RhServ")
                    Else
                        mywhere = New JoinCondition(ColumnNames.Prod_RhServ, Parameters.Prod_RhServ, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServ")
                        Me._clause.AddJoinCondition(mywhere)
                    End If
                    Return mywhere
                End Get
            End Property

            Public ReadOnly Property Contrato_RhServ() As JoinCondition
                Get
                    Dim mywhere As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Contrato_RhServ") Then
                        mywhere = Me._clause.JoinConditions("Contrato_RhServ")
                    Else
                        mywhere = New JoinCondition(ColumnNames.Contrato_RhServ, Parameters.Contrato_RhServ, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServ")
                        Me._clause.AddJoinCondition(mywhere)
                    End If
                    Return mywhere
                End Get
            End Property

            Public ReadOnly Property Qtde_RhServ() As JoinCondition
                Get
                    Dim mywhere As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Qtde_RhServ") Then
                        mywhere = Me._clause.JoinConditions("Qtde_RhServ")
                    Else
                        mywhere = New JoinCondition(ColumnNames.Qtde_RhServ, Parameters.Qtde_RhServ, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServ")
                        Me._clause.AddJoinCondition(mywhere)
                    End If
                    Return mywhere
                End Get
            End Property

            Public ReadOnly Property DataAlt_RhServ() As JoinCondition
                Get
                    Dim mywhere As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataAlt_RhServ") Then
                        mywhere = Me._clause.JoinConditions("DataAlt_RhServ")
                    Else
                        mywhere = New JoinCondition(ColumnNames.DataAlt_RhServ, Parameters.DataAlt_RhServ, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServ")
                        Me._clause.AddJoinCondition(mywhere)
                    End If
                    Return mywhere
                End Get
            End Property

            Public ReadOnly Property UsrAlt_RhServ() As JoinCondition
                Get
                    Dim mywhere As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrAlt_RhServ") Then
                        mywhere = Me._clause.JoinConditions("UsrAlt_RhServ")
                    Else
                        mywhere = New JoinCondition(ColumnNames.UsrAlt_RhServ, Parameters.UsrAlt_RhServ, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServ")
                        Me._clause.AddJoinCondition(mywhere)
                    End If
                    Return mywhere
                End Get
            End Property

            Public ReadOnly Property NumMovF_RhServ() As JoinCondition
                Get
                    Dim mywhere As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumMovF_RhServ") Then
                        mywhere = Me._clause.JoinConditions("NumMovF_RhServ")
                    Else
                        mywhere = New JoinCondition(ColumnNames.NumMovF_RhServ, Parameters.NumMovF_RhServ, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServ")
                        Me._clause.AddJoinCondition(mywhere)
                    End If
                    Return mywhere
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose dictionary every property reads and fills.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

    End Class

    ''' <summary>
    ''' Joins list indexed by alias. The entity's Joins property registers it with the Query when it
    ''' creates it.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Each lookup wraps the stored JoinParameter in a new JoinClause. Its cached properties do
        ''' not carry over between lookups, but the conditions persist in the JoinParameter's
        ''' dictionary. An alias not in the list returns Nothing.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region

End Class
