' Maps the FaixaBoletoOffDetalhe table onto an ADO recordset entity built on the base
' SqlClientEntity. Typed and string properties read and write the current row's six columns, and
' LoadAll and LoadByPrimaryKey fill the recordset with SELECT statements. Insert, update and
' delete commands are built from the same nested Parameters factory, so each column's name, SQL
' type and parameter order are kept in one place. The nested Where, Aggregate and Joins builders
' register filters, aggregates and join conditions on the base Query object and cache one object
' per column until reset. The Info-based AddNew, Insert, Alter, Delete and GetInfoData move data
' between a FaixaBoletoOffDetalheInfo and the recordset, and they use the composite key Banco_fbod
' plus Num_fbod to find rows.
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Reflection
Imports Microsoft.VisualBasic


''' <summary>
''' Abstract, so it cannot be created directly; a concrete FaixaBoletoOffDetalhe type derives from
''' it. Every column property is Overridable, so a subclass can change how one column is read or
''' written without touching the SQL builders below.
''' </summary>
Public MustInherit Class _FaixaBoletoOffDetalhe
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one ADO Field slot per column. Every typed getter and setter passes the matching slot,
    ''' together with its ColumnNames constant, to the base GetField.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' The three builders start as Nothing and are created on first access through the Where,
    ''' Aggregate and Joins properties, so an entity that never filters or joins never allocates
    ''' them.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    Public Sub New()
        ' The table name is spliced into every SELECT, INSERT and DELETE built in this class. The
        ' join tear-offs further down pass the same name as a literal string, so a rename must
        ' change both places.
        Me.QuerySource = "FaixaBoletoOffDetalhe"
    End Sub


    ''' <summary>
    ''' Only delegates to the base. It exists so that the Overloads AddNew taking an Info object can
    ''' sit beside the parameterless form.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
    ''' <summary>
    ''' No placeholders appear in the statement, so the parameter dictionary stays Nothing. The
    ''' Boolean comes straight from the base LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing


        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Builds a parameter declaration prefix from the dictionary, then the SELECT, then the key
    ''' condition from the base GetWherePrimaryKey. For example, loading bank 1, number 10 sends the
    ''' declaration text followed by "SELECT * FROM [FaixaBoletoOffDetalhe] WHERE " and the base key
    ''' clause.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Banco_fbod As Int16, ByVal Num_fbod As Int32) As Boolean

        Dim parameters As ListDictionary = New ListDictionary
        Dim sqlColumnList As String = ""
        ' The dictionary keys are fresh ADO Parameter objects from the Parameters class, and the
        ' values are the caller's arguments. CriaDeclaracaoParametros reads both to write the
        ' declaration text.
        parameters.Add(_FaixaBoletoOffDetalhe.Parameters.Num_fbod, Num_fbod)
        parameters.Add(_FaixaBoletoOffDetalhe.Parameters.Banco_fbod, Banco_fbod)

        Dim sqlparam As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' sqlColumnList is still empty at this point, so the text ends at "WHERE ". The key
        ' condition is appended only after GetWherePrimaryKey fills the variable on the next line.
        Dim sqlquery As String = sqlparam & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlColumnList
        sqlColumnList = MyBase.GetWherePrimaryKey()
        sqlquery = sqlquery + sqlColumnList

        Return MyBase.LoadFromSql(sqlquery, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read instead of caching the result. The
    ''' name is the column name with an "@" prefix, and the SQL type matches the .NET type of the
    ''' typed property: Int for Int32, SmallInt for Int16, BigInt for Int64. The size argument is 0
    ''' for all of them.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Num_fbod As UAUADODB.Parameter
            Get
                ' Int matches the Int32 typed property Num_fbod and the Int32 argument of
                ' LoadByPrimaryKey.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_fbod", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Banco_fbod As UAUADODB.Parameter
            Get
                ' SmallInt matches the Int16 Banco_fbod property, so values outside -32768 to
                ' 32767 cannot be carried by this parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@Banco_fbod", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property SeuNumIni_fbod As UAUADODB.Parameter
            Get
                ' BigInt matches the Int64 SeuNumIni_fbod property; SeuNumFim_fbod below uses the
                ' same type.
                Return UAUADODBUtil.CriaADODBAParameter("@SeuNumIni_fbod", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property SeuNumFim_fbod As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SeuNumFim_fbod", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumRemessaIni_fbod As UAUADODB.Parameter
            Get
                ' The two NumRemessa parameters are Int, matching their Int32 typed properties.
                Return UAUADODBUtil.CriaADODBAParameter("@NumRemessaIni_fbod", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumRemessaFim_fbod As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumRemessaFim_fbod", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Exposes the ColumnNames constants as instance properties through ComClass. ColumnNames
    ''' itself is ComVisible(False), so a COM caller reaches the names through this class, usually
    ''' by way of ColumnNamesCOM.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class FaixaBoletoOffDetalheColumnNames

        Public ReadOnly Property Num_fbod As String
            Get
                Return ColumnNames.Num_fbod
            End Get
        End Property

        Public ReadOnly Property Banco_fbod As String
            Get
                Return ColumnNames.Banco_fbod
            End Get
        End Property

        Public ReadOnly Property SeuNumIni_fbod As String
            Get
                Return ColumnNames.SeuNumIni_fbod
            End Get
        End Property

        Public ReadOnly Property SeuNumFim_fbod As String
            Get
                Return ColumnNames.SeuNumFim_fbod
            End Get
        End Property

        Public ReadOnly Property NumRemessaIni_fbod As String
            Get
                Return ColumnNames.NumRemessaIni_fbod
            End Get
        End Property

        Public ReadOnly Property NumRemessaFim_fbod As String
            Get
                Return ColumnNames.NumRemessaFim_fbod
            End Get
        End Property

    End Class
    ''' <summary>
    ''' These strings are the keys passed to GetField, IsColumnNull, SetColumnNull, the where and
    ''' aggregate parameters and GetPrimaryKeyFields, so each must equal the table column exactly.
    ''' The Parameters names are these strings with "@" in front, and GetInsertCommand recovers the
    ''' column by removing the "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        Public Const Num_fbod As String = "Num_fbod"
        Public Const Banco_fbod As String = "Banco_fbod"
        Public Const SeuNumIni_fbod As String = "SeuNumIni_fbod"
        Public Const SeuNumFim_fbod As String = "SeuNumFim_fbod"
        Public Const NumRemessaIni_fbod As String = "NumRemessaIni_fbod"
        Public Const NumRemessaFim_fbod As String = "NumRemessaFim_fbod"

    End Class
    ''' <summary>
    ''' A Static local in an instance method is kept per instance in Visual Basic. Each entity
    ''' therefore builds its wrapper on the first call and returns that same object on later calls.
    ''' </summary>
    Public Function ColumnNamesCOM() As FaixaBoletoOffDetalheColumnNames
        Static s_ColumnNames As FaixaBoletoOffDetalheColumnNames
        If s_ColumnNames Is Nothing Then
            s_ColumnNames = New FaixaBoletoOffDetalheColumnNames()
        End If
        Return s_ColumnNames
    End Function

    ''' <summary>
    ''' A plain holder with one Field per column. Nothing but the fields member of this class uses
    ''' it.
    ''' </summary>
    Private Class MyFields

        Public Property [Num_fbod] As UAUADODB.Field
            Get
                Return _Num_fbod
            End Get
            Set(value As UAUADODB.Field)
                _Num_fbod = value
            End Set
        End Property
        Dim _Num_fbod As UAUADODB.Field

        Public Property [Banco_fbod] As UAUADODB.Field
            Get
                Return _Banco_fbod
            End Get
            Set(value As UAUADODB.Field)
                _Banco_fbod = value
            End Set
        End Property
        Dim _Banco_fbod As UAUADODB.Field

        Public Property [SeuNumIni_fbod] As UAUADODB.Field
            Get
                Return _SeuNumIni_fbod
            End Get
            Set(value As UAUADODB.Field)
                _SeuNumIni_fbod = value
            End Set
        End Property
        Dim _SeuNumIni_fbod As UAUADODB.Field

        Public Property [SeuNumFim_fbod] As UAUADODB.Field
            Get
                Return _SeuNumFim_fbod
            End Get
            Set(value As UAUADODB.Field)
                _SeuNumFim_fbod = value
            End Set
        End Property
        Dim _SeuNumFim_fbod As UAUADODB.Field

        Public Property [NumRemessaIni_fbod] As UAUADODB.Field
            Get
                Return _NumRemessaIni_fbod
            End Get
            Set(value As UAUADODB.Field)
                _NumRemessaIni_fbod = value
            End Set
        End Property
        Dim _NumRemessaIni_fbod As UAUADODB.Field

        Public Property [NumRemessaFim_fbod] As UAUADODB.Field
            Get
                Return _NumRemessaFim_fbod
            End Get
            Set(value As UAUADODB.Field)
                _NumRemessaFim_fbod = value
            End Set
        End Property
        Dim _NumRemessaFim_fbod As UAUADODB.Field

    End Class
    ''' <summary>
    ''' String form of Num_fbod, used where a NULL has to be shown as text. A NULL column reads as
    ''' an empty string instead of going through GetInteger. Writing "42" passes through
    ''' SetIntegerAsString and then the typed Num_fbod setter, so any override of that setter also
    ''' runs.
    ''' </summary>
    Public Overridable Property s_Num_fbod As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_fbod) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_fbod, ColumnNames.Num_fbod))
            End If
        End Get
        Set(reValue As String)
            ' The Visual Basic = operator treats Nothing as equal to an empty string, so both ""
            ' and Nothing store NULL rather than a number.
            If String.Empty = reValue Then
                Me.SetColumnNull(ColumnNames.Num_fbod)
            Else
                Me.Num_fbod = MyBase.SetIntegerAsString(reValue)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern with the Int16 helpers. An empty string reads back for NULL, and an empty
    ''' string or Nothing written here clears the column.
    ''' </summary>
    Public Overridable Property s_Banco_fbod As String
        Get
            If Me.IsColumnNull(ColumnNames.Banco_fbod) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Banco_fbod, ColumnNames.Banco_fbod))
            End If
        End Get
        Set(reValue As String)
            If String.Empty = reValue Then
                Me.SetColumnNull(ColumnNames.Banco_fbod)
            Else
                Me.Banco_fbod = MyBase.SetShortAsString(reValue)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern with the Int64 helpers, for the SeuNumIni_fbod column.
    ''' </summary>
    Public Overridable Property s_SeuNumIni_fbod As String
        Get
            If Me.IsColumnNull(ColumnNames.SeuNumIni_fbod) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.SeuNumIni_fbod, ColumnNames.SeuNumIni_fbod))
            End If
        End Get
        Set(reValue As String)
            If String.Empty = reValue Then
                Me.SetColumnNull(ColumnNames.SeuNumIni_fbod)
            Else
                Me.SeuNumIni_fbod = MyBase.SetLongAsString(reValue)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same as s_SeuNumIni_fbod, for the SeuNumFim_fbod column.
    ''' </summary>
    Public Overridable Property s_SeuNumFim_fbod As String
        Get
            If Me.IsColumnNull(ColumnNames.SeuNumFim_fbod) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.SeuNumFim_fbod, ColumnNames.SeuNumFim_fbod))
            End If
        End Get
        Set(reValue As String)
            If String.Empty = reValue Then
                Me.SetColumnNull(ColumnNames.SeuNumFim_fbod)
            Else
                Me.SeuNumFim_fbod = MyBase.SetLongAsString(reValue)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern with the Int32 helpers, for NumRemessaIni_fbod.
    ''' </summary>
    Public Overridable Property s_NumRemessaIni_fbod As String
        Get
            If Me.IsColumnNull(ColumnNames.NumRemessaIni_fbod) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumRemessaIni_fbod, ColumnNames.NumRemessaIni_fbod))
            End If
        End Get
        Set(reValue As String)
            If String.Empty = reValue Then
                Me.SetColumnNull(ColumnNames.NumRemessaIni_fbod)
            Else
                Me.NumRemessaIni_fbod = MyBase.SetIntegerAsString(reValue)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same as s_NumRemessaIni_fbod, for NumRemessaFim_fbod.
    ''' </summary>
    Public Overridable Property s_NumRemessaFim_fbod As String
        Get
            If Me.IsColumnNull(ColumnNames.NumRemessaFim_fbod) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumRemessaFim_fbod, ColumnNames.NumRemessaFim_fbod))
            End If
        End Get
        Set(reValue As String)
            If String.Empty = reValue Then
                Me.SetColumnNull(ColumnNames.NumRemessaFim_fbod)
            Else
                Me.NumRemessaFim_fbod = MyBase.SetIntegerAsString(reValue)
            End If
        End Set
    End Property


    ''' <summary>
    ''' The typed getters do not test IsColumnNull first, so on a NULL column the result is whatever
    ''' GetInteger does. Code that can meet NULL should test IsColumnNull or use the s_ form.
    ''' </summary>
    Public Overridable Property Num_fbod As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_fbod, ColumnNames.Num_fbod))
        End Get
        Set(reValue As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_fbod, ColumnNames.Num_fbod), reValue)
        End Set
    End Property

    ''' <summary>
    ''' Int16 accessor for the first of the two key columns.
    ''' </summary>
    Public Overridable Property Banco_fbod As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Banco_fbod, ColumnNames.Banco_fbod))
        End Get
        Set(reValue As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Banco_fbod, ColumnNames.Banco_fbod), reValue)
        End Set
    End Property

    ''' <summary>
    ''' Int64 accessor. SeuNumIni_fbod and SeuNumFim_fbod are the only BigInt columns.
    ''' </summary>
    Public Overridable Property SeuNumIni_fbod As Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(Me.fields.SeuNumIni_fbod, ColumnNames.SeuNumIni_fbod))
        End Get
        Set(reValue As Int64)
            MyBase.SetLong(MyBase.GetField(Me.fields.SeuNumIni_fbod, ColumnNames.SeuNumIni_fbod), reValue)
        End Set
    End Property

    Public Overridable Property SeuNumFim_fbod As Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(Me.fields.SeuNumFim_fbod, ColumnNames.SeuNumFim_fbod))
        End Get
        Set(reValue As Int64)
            MyBase.SetLong(MyBase.GetField(Me.fields.SeuNumFim_fbod, ColumnNames.SeuNumFim_fbod), reValue)
        End Set
    End Property

    Public Overridable Property NumRemessaIni_fbod As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumRemessaIni_fbod, ColumnNames.NumRemessaIni_fbod))
        End Get
        Set(reValue As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumRemessaIni_fbod, ColumnNames.NumRemessaIni_fbod), reValue)
        End Set
    End Property

    Public Overridable Property NumRemessaFim_fbod As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumRemessaFim_fbod, ColumnNames.NumRemessaFim_fbod))
        End Get
        Set(reValue As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumRemessaFim_fbod, ColumnNames.NumRemessaFim_fbod), reValue)
        End Set
    End Property


    ''' <summary>
    ''' One WhereClause per entity, created on first read and then reused. Its per-column caches
    ''' therefore persist across calls until WhereClauseReset clears them.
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
    ''' One AggregateClause per entity, kept the same way as Where until AggregateClauseReset.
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
    ''' The column list comes from the parameter names and there is one positional "?" per
    ''' parameter. With the six parameters from CreateParameters the text is "INSERT INTO
    ''' [FaixaBoletoOffDetalhe]
    ''' ([Num_fbod],[Banco_fbod],[SeuNumIni_fbod],[SeuNumFim_fbod],[NumRemessaIni_fbod],[NumRemessaFim_fbod])
    ''' VALUES (?,?,?,?,?,?)". Because ADO binds "?" by position, the column order and the parameter
    ''' order must stay the same.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        Dim _CampoInsert As StringBuilder = New StringBuilder()
        Dim _CampoValor As StringBuilder = New StringBuilder()

        Me.CreateParameters(cmd)

        Dim p As UAUADODB.Parameter
        For Each p In cmd.Parameters

            _CampoInsert.Append("[")
            ' Removing the "@" from the parameter name gives the column name, because every name
            ' in Parameters is "@" plus a ColumnNames value.
            _CampoInsert.Append(p.Name.Replace("@", ""))
            _CampoInsert.Append("],")
            _CampoValor.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
        ' appends six parameters, so neither builder is empty at this point.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _CampoInsert.ToString(0, _CampoInsert.Length - 1), _CampoValor.ToString(0, _CampoValor.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same six parameters in the same order as the insert; the base GetSQLUpdate turns
    ''' that collection into the UPDATE text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the two key parameters are appended. The text is a declaration prefix for them followed
    ''' by a DELETE whose condition comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlquery As StringBuilder = New StringBuilder()

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_fbod)
        cmd.Parameters.Append(Parameters.Banco_fbod)

        ' Called here with the command rather than a dictionary, so the declaration prefix is
        ' built from the two key parameters already appended to cmd.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText = cmd.CommandText & "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function
    ''' <summary>
    ''' Sets the shared parameter order for the insert and update commands. A new column needs an
    ''' entry here as well as in Parameters, ColumnNames, MyFields, the properties and the clause
    ''' tear-offs.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)


        cmd.Parameters.Append(Parameters.Num_fbod)

        cmd.Parameters.Append(Parameters.Banco_fbod)

        cmd.Parameters.Append(Parameters.SeuNumIni_fbod)

        cmd.Parameters.Append(Parameters.SeuNumFim_fbod)

        cmd.Parameters.Append(Parameters.NumRemessaIni_fbod)

        cmd.Parameters.Append(Parameters.NumRemessaFim_fbod)

    End Sub
    ''' <summary>
    ''' A two-element composite key, Banco_fbod then Num_fbod; columns(1) declares indexes 0 and 1.
    ''' The key-based methods in this class, LoadByPrimaryKey, GetDeleteCommand and both Delete
    ''' overloads, each supply exactly these two values.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim columns(1) As String
        columns(0) = _FaixaBoletoOffDetalhe.ColumnNames.Banco_fbod
        columns(1) = _FaixaBoletoOffDetalhe.ColumnNames.Num_fbod
        Return columns
    End Function
    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so each
    ''' call costs up to RowCount moves. With RowCount 5 and Index 7, it rewinds and then calls
    ''' MoveNext 4 times, ending on the last row. A negative Index or 0 leaves it on the first
    ''' row. Index 3 lands on the fourth row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' Para conseguir a propriedade Item é necessário adicionar um método para casos extremos onde o índice é maior que o retornado por Rowcount
        Dim I As Integer
        ' An empty recordset always takes this branch, whatever the Index. The loop then runs from
        ' 0 to -2, which is no passes, so only Rewind happens.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For I = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            ' Index is at least 1 here and below RowCount, so Index moves from the first row
            ' always stay inside the recordset.
            For I = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' The proxy is created and passed to Query.SetJoins only once. Joins that callers add through
    ''' this property therefore land in the same object the query reads.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then

                _joins = New JoinsProxy
                Me.Query.SetJoins(_joins)

            End If

            Return _joins

        End Get
    End Property


    ''' <summary>
    ''' Forwards to ValidaDadosNotNull. The bare Throw rethrows the same exception with its stack
    ''' trace intact, so callers see where the validation failed.
    ''' </summary>
    Private Sub ValidaDados(objFaixaBoletoOffDetalheInfo As FaixaBoletoOffDetalheInfo)
        Try
            ValidaDadosNotNull(objFaixaBoletoOffDetalheInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Banco_fbod As Int16, Num_fbod As Int32)

    End Sub

    ''' <summary>
    ''' Collects a message in mensagemCampoNaoPodeNulo and throws ExceptionValoresInvalidos only
    ''' when that message is not empty.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objFaixaBoletoOffDetalheInfo As FaixaBoletoOffDetalheInfo)

        Dim mensagemCampoNaoPodeNulo As String = ""

        Try
            If mensagemCampoNaoPodeNulo <> "" Then
                Throw New ExceptionValoresInvalidos("", mensagemCampoNaoPodeNulo)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Acts as an upsert on the local recordset. An empty recordset gets a new row. Otherwise
    ''' FindByPrimaryKey moves to the row matching the Info's key, and EOF means no match, so a new
    ''' row is added. For example, with a loaded row for bank 1, number 10, an Info holding 1 and 10
    ''' overwrites that row, while 1 and 11 appends one.
    ''' </summary>
    Public Overloads Sub AddNew(objFaixaBoletoOffDetalheInfo As FaixaBoletoOffDetalheInfo)

        Try

            ValidaDados(objFaixaBoletoOffDetalheInfo)

            If Me.RowCount = 0 Then
                MyBase.AddNew()
            Else
                MyBase.FindByPrimaryKey(objFaixaBoletoOffDetalheInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            End If

            ' The key columns are assigned on both paths. On a row found by key they already hold
            ' these values, and on a new row they set the key.
            Me.Num_fbod = objFaixaBoletoOffDetalheInfo.Num_fbod
            Me.Banco_fbod = objFaixaBoletoOffDetalheInfo.Banco_fbod
            Me.SeuNumIni_fbod = objFaixaBoletoOffDetalheInfo.SeuNumIni_fbod
            Me.SeuNumFim_fbod = objFaixaBoletoOffDetalheInfo.SeuNumFim_fbod
            Me.NumRemessaIni_fbod = objFaixaBoletoOffDetalheInfo.NumRemessaIni_fbod
            Me.NumRemessaFim_fbod = objFaixaBoletoOffDetalheInfo.NumRemessaFim_fbod

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Validates first, then hands the whole Info to the base Insert. Validation failures are
    ''' rethrown before anything is sent.
    ''' </summary>
    Public Sub Insert(objFaixaBoletoOffDetalheInfo As FaixaBoletoOffDetalheInfo)
        Try
            ValidaDados(objFaixaBoletoOffDetalheInfo)

            MyBase.Insert(objFaixaBoletoOffDetalheInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validate, then the base Alter with the full Info.
    ''' </summary>
    Public Sub Alter(objFaixaBoletoOffDetalheInfo As FaixaBoletoOffDetalheInfo)
        Try
            ValidaDados(objFaixaBoletoOffDetalheInfo)

            MyBase.Alter(objFaixaBoletoOffDetalheInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Wraps the two key values in an Info whose other fields keep their defaults, then goes
    ''' through the Info overload so both entry points share one path.
    ''' </summary>
    Public Sub Delete(Banco_fbod As Int16, Num_fbod As Int32)
        Try
            ValidaDELETE(Banco_fbod, Num_fbod)
            Dim objFaixaBoletoOffDetalheInfo As New FaixaBoletoOffDetalheInfo
            objFaixaBoletoOffDetalheInfo.Num_fbod = Num_fbod
            objFaixaBoletoOffDetalheInfo.Banco_fbod = Banco_fbod
            Me.Delete(objFaixaBoletoOffDetalheInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row in the database through the base class, then removes the same row from the
    ''' loaded recordset so the local copy matches. The cursor position and filter are saved before
    ''' the search and restored afterwards, so the caller's place in the recordset survives the
    ''' lookup.
    ''' </summary>
    Public Sub Delete(objFaixaBoletoOffDetalheInfo As FaixaBoletoOffDetalheInfo)
        Dim objFaixaBoletoOffDetalhe As FaixaBoletoOffDetalhe = New FaixaBoletoOffDetalhe()
        Try
            ValidaDELETE(objFaixaBoletoOffDetalheInfo.Banco_fbod, objFaixaBoletoOffDetalheInfo.Num_fbod)
            'apaga o registro na base
            MyBase.Delete(objFaixaBoletoOffDetalheInfo)

            If Me.RowCount <> 0 Then
                'grava a posicao atual
                MyBase.ArmazenarPosicaoEFiltro()

                ' A new Info carrying only the key is enough for FindByPrimaryKey. The caller's
                ' object is not passed for this search.
                Dim obj As New FaixaBoletoOffDetalheInfo
                obj.Num_fbod = objFaixaBoletoOffDetalheInfo.Num_fbod
                obj.Banco_fbod = objFaixaBoletoOffDetalheInfo.Banco_fbod
                MyBase.FindByPrimaryKey(obj)


                ' EOF after the search means the row was never loaded locally, so only the
                ' database delete was needed.
                If Not Me.DefaultView.EOF Then
                    'ExcluiRecordset
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' adAffectCurrent limits the accept to the row just deleted, so other pending
                    ' edits in the recordset are left as they are.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                'restaura a posicao
                MyBase.RestaurarPosicaoFiltro()
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns a new Info on every call. The values are read through the typed properties, so
    ''' overrides of those properties shape the copied values.
    ''' </summary>
    Public Function GetInfoData() As FaixaBoletoOffDetalheInfo

        Dim objFaixaBoletoOffDetalheInfo As New FaixaBoletoOffDetalheInfo

        ' The fields are copied unless the recordset is at EOF or at BOF, which means it has no
        ' current row. Then the caller gets a new Info object holding only its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objFaixaBoletoOffDetalheInfo.Num_fbod = Me.Num_fbod
            objFaixaBoletoOffDetalheInfo.Banco_fbod = Me.Banco_fbod
            objFaixaBoletoOffDetalheInfo.SeuNumIni_fbod = Me.SeuNumIni_fbod
            objFaixaBoletoOffDetalheInfo.SeuNumFim_fbod = Me.SeuNumFim_fbod
            objFaixaBoletoOffDetalheInfo.NumRemessaIni_fbod = Me.NumRemessaIni_fbod
            objFaixaBoletoOffDetalheInfo.NumRemessaFim_fbod = Me.NumRemessaFim_fbod

        End If

        Return objFaixaBoletoOffDetalheInfo

    End Function

    ''' <summary>
    ''' Caches one WhereParameter per column, so reading Where.Num_fbod twice registers one filter.
    ''' Reading TearOff.Num_fbod directly adds a new filter each time, which allows two conditions
    ''' on one column. For example, two TearOff reads register two parameters for Num_fbod.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_fbod() As WhereParameter
                Get
                    ' The parameter is added to the query under QuerySource as soon as the
                    ' property is read, with Equal as its operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_fbod, Parameters.Num_fbod, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_fbod() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_fbod, Parameters.Banco_fbod, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SeuNumIni_fbod() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SeuNumIni_fbod, Parameters.SeuNumIni_fbod, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SeuNumFim_fbod() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SeuNumFim_fbod, Parameters.SeuNumFim_fbod, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRemessaIni_fbod() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRemessaIni_fbod, Parameters.NumRemessaIni_fbod, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRemessaFim_fbod() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRemessaFim_fbod, Parameters.NumRemessaFim_fbod, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region


        ''' <summary>
        ''' The first read stores the tear-off result. Later reads return that same object until
        ''' WhereClauseReset sets the field back to Nothing.
        ''' </summary>
        Public ReadOnly Property Num_fbod() As WhereParameter
            Get
                If _Num_fbod_W Is Nothing Then
                    _Num_fbod_W = TearOff.Num_fbod
                End If
                Return _Num_fbod_W
            End Get
        End Property

        Private _Num_fbod_W As WhereParameter = Nothing
        Public ReadOnly Property Banco_fbod() As WhereParameter
            Get
                If _Banco_fbod_W Is Nothing Then
                    _Banco_fbod_W = TearOff.Banco_fbod
                End If
                Return _Banco_fbod_W
            End Get
        End Property

        Private _Banco_fbod_W As WhereParameter = Nothing
        Public ReadOnly Property SeuNumIni_fbod() As WhereParameter
            Get
                If _SeuNumIni_fbod_W Is Nothing Then
                    _SeuNumIni_fbod_W = TearOff.SeuNumIni_fbod
                End If
                Return _SeuNumIni_fbod_W
            End Get
        End Property

        Private _SeuNumIni_fbod_W As WhereParameter = Nothing
        Public ReadOnly Property SeuNumFim_fbod() As WhereParameter
            Get
                If _SeuNumFim_fbod_W Is Nothing Then
                    _SeuNumFim_fbod_W = TearOff.SeuNumFim_fbod
                End If
                Return _SeuNumFim_fbod_W
            End Get
        End Property

        Private _SeuNumFim_fbod_W As WhereParameter = Nothing
        Public ReadOnly Property NumRemessaIni_fbod() As WhereParameter
            Get
                If _NumRemessaIni_fbod_W Is Nothing Then
                    _NumRemessaIni_fbod_W = TearOff.NumRemessaIni_fbod
                End If
                Return _NumRemessaIni_fbod_W
            End Get
        End Property

        Private _NumRemessaIni_fbod_W As WhereParameter = Nothing
        Public ReadOnly Property NumRemessaFim_fbod() As WhereParameter
            Get
                If _NumRemessaFim_fbod_W Is Nothing Then
                    _NumRemessaFim_fbod_W = TearOff.NumRemessaFim_fbod
                End If
                Return _NumRemessaFim_fbod_W
            End Get
        End Property

        Private _NumRemessaFim_fbod_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Clearing only the caches would leave the old filters in the
        ''' query. Flushing only the query would leave cached parameters that the query no longer
        ''' holds, so later reads would return objects with no effect.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_fbod_W = Nothing
            _Banco_fbod_W = Nothing
            _SeuNumIni_fbod_W = Nothing
            _SeuNumFim_fbod_W = Nothing
            _NumRemessaIni_fbod_W = Nothing
            _NumRemessaFim_fbod_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Typed as BusinessEntity, so the clause reaches only Query and QuerySource on the owning
        ''' entity.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Same caching scheme as WhereClause. The cached properties add one aggregate per column, and
    ''' each TearOff read adds another.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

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
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_fbod() As AggregateParameter
                Get
                    ' Unlike the where tear-offs, no operand is given here, and
                    ' AddAggregateParameter takes no table name.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_fbod, Parameters.Num_fbod)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_fbod() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_fbod, Parameters.Banco_fbod)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SeuNumIni_fbod() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SeuNumIni_fbod, Parameters.SeuNumIni_fbod)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SeuNumFim_fbod() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SeuNumFim_fbod, Parameters.SeuNumFim_fbod)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRemessaIni_fbod() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRemessaIni_fbod, Parameters.NumRemessaIni_fbod)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRemessaFim_fbod() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRemessaFim_fbod, Parameters.NumRemessaFim_fbod)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region


        ''' <summary>
        ''' The first read stores the tear-off result, and later reads return it until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_fbod() As AggregateParameter
            Get
                If _Num_fbod_W Is Nothing Then
                    _Num_fbod_W = TearOff.Num_fbod
                End If
                Return _Num_fbod_W
            End Get
        End Property

        Private _Num_fbod_W As AggregateParameter = Nothing
        Public ReadOnly Property Banco_fbod() As AggregateParameter
            Get
                If _Banco_fbod_W Is Nothing Then
                    _Banco_fbod_W = TearOff.Banco_fbod
                End If
                Return _Banco_fbod_W
            End Get
        End Property

        Private _Banco_fbod_W As AggregateParameter = Nothing
        Public ReadOnly Property SeuNumIni_fbod() As AggregateParameter
            Get
                If _SeuNumIni_fbod_W Is Nothing Then
                    _SeuNumIni_fbod_W = TearOff.SeuNumIni_fbod
                End If
                Return _SeuNumIni_fbod_W
            End Get
        End Property

        Private _SeuNumIni_fbod_W As AggregateParameter = Nothing
        Public ReadOnly Property SeuNumFim_fbod() As AggregateParameter
            Get
                If _SeuNumFim_fbod_W Is Nothing Then
                    _SeuNumFim_fbod_W = TearOff.SeuNumFim_fbod
                End If
                Return _SeuNumFim_fbod_W
            End Get
        End Property

        Private _SeuNumFim_fbod_W As AggregateParameter = Nothing
        Public ReadOnly Property NumRemessaIni_fbod() As AggregateParameter
            Get
                If _NumRemessaIni_fbod_W Is Nothing Then
                    _NumRemessaIni_fbod_W = TearOff.NumRemessaIni_fbod
                End If
                Return _NumRemessaIni_fbod_W
            End Get
        End Property

        Private _NumRemessaIni_fbod_W As AggregateParameter = Nothing
        Public ReadOnly Property NumRemessaFim_fbod() As AggregateParameter
            Get
                If _NumRemessaFim_fbod_W Is Nothing Then
                    _NumRemessaFim_fbod_W = TearOff.NumRemessaFim_fbod
                End If
                Return _NumRemessaFim_fbod_W
            End Get
        End Property

        Private _NumRemessaFim_fbod_W As AggregateParameter = Nothing


        ''' <summary>
        ''' Clears the caches and flushes the query's aggregates together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_fbod_W = Nothing
            _Banco_fbod_W = Nothing
            _SeuNumIni_fbod_W = Nothing
            _SeuNumFim_fbod_W = Nothing
            _NumRemessaIni_fbod_W = Nothing
            _NumRemessaFim_fbod_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter from JoinsProxy. Each proxy lookup builds a new JoinClause, so the
    ''' _J caches last only for that wrapper. Because the tear-offs look up JoinConditions by key,
    ''' repeated lookups still return the same condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only this class or a subclass can call it. It empties the shared condition
        ''' dictionary and the local caches together, so no cached property keeps returning a
        ''' condition that was removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_fbod_J = Nothing
            Me._Banco_fbod_J = Nothing
            Me._SeuNumIni_fbod_J = Nothing
            Me._SeuNumFim_fbod_J = Nothing
            Me._NumRemessaIni_fbod_J = Nothing
            Me._NumRemessaFim_fbod_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim sql As String

            If FromJoinClause Is Nothing Then
                sql = ColumnParameter.Name.Replace("@", "")
            Else
                sql = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim jc As Talledex.UAU.DAL.JoinCondition

            If Me._joinparameter.JoinConditions.ContainsKey(sql) Then
                jc = Me._joinparameter.JoinConditions(sql)

            Else
                jc = New Talledex.UAU.DAL.JoinCondition(sql, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function


        ''' <summary>
        ''' The first read stores the tear-off condition, and ClearJoinConditions resets it along
        ''' with the other columns.
        ''' </summary>
        Public ReadOnly Property Num_fbod() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Num_fbod_J Is Nothing Then
                    _Num_fbod_J = TearOff.Num_fbod
                End If
                Return _Num_fbod_J
            End Get
        End Property

        Private _Num_fbod_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Public ReadOnly Property Banco_fbod() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Banco_fbod_J Is Nothing Then
                    _Banco_fbod_J = TearOff.Banco_fbod
                End If
                Return _Banco_fbod_J
            End Get
        End Property

        Private _Banco_fbod_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Public ReadOnly Property SeuNumIni_fbod() As Talledex.UAU.DAL.JoinCondition
            Get
                If _SeuNumIni_fbod_J Is Nothing Then
                    _SeuNumIni_fbod_J = TearOff.SeuNumIni_fbod
                End If
                Return _SeuNumIni_fbod_J
            End Get
        End Property

        Private _SeuNumIni_fbod_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Public ReadOnly Property SeuNumFim_fbod() As Talledex.UAU.DAL.JoinCondition
            Get
                If _SeuNumFim_fbod_J Is Nothing Then
                    _SeuNumFim_fbod_J = TearOff.SeuNumFim_fbod
                End If
                Return _SeuNumFim_fbod_J
            End Get
        End Property

        Private _SeuNumFim_fbod_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Public ReadOnly Property NumRemessaIni_fbod() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumRemessaIni_fbod_J Is Nothing Then
                    _NumRemessaIni_fbod_J = TearOff.NumRemessaIni_fbod
                End If
                Return _NumRemessaIni_fbod_J
            End Get
        End Property

        Private _NumRemessaIni_fbod_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Public ReadOnly Property NumRemessaFim_fbod() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumRemessaFim_fbod_J Is Nothing Then
                    _NumRemessaFim_fbod_J = TearOff.NumRemessaFim_fbod
                End If
                Return _NumRemessaFim_fbod_J
            End Get
        End Property

        Private _NumRemessaFim_fbod_J As Talledex.UAU.DAL.JoinCondition = Nothing


        ''' <summary>
        ''' Each property looks up its condition by bare column name before creating one.
        ''' AddJoinCondition with no FromJoinClause uses the same key, so both routes share one
        ''' condition for a given column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_fbod() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("Num_fbod") Then
                        where = Me._clause.JoinConditions("Num_fbod")
                    Else
                        ' Created with the Equal operand, and the last argument is the table name
                        ' as a literal string.
                        where = New Talledex.UAU.DAL.JoinCondition("Num_fbod", Parameters.Num_fbod, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FaixaBoletoOffDetalhe")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_fbod() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("Banco_fbod") Then
                        where = Me._clause.JoinConditions("Banco_fbod")
                    Else
                        ' Same look-up-or-create step as Num_fbod, keyed by "Banco_fbod".
                        where = New Talledex.UAU.DAL.JoinCondition("Banco_fbod", Parameters.Banco_fbod, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FaixaBoletoOffDetalhe")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property SeuNumIni_fbod() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("SeuNumIni_fbod") Then
                        where = Me._clause.JoinConditions("SeuNumIni_fbod")
                    Else
                        ' The key and the column are both the bare name "SeuNumIni_fbod", with the
                        ' BigInt parameter.
                        where = New Talledex.UAU.DAL.JoinCondition("SeuNumIni_fbod", Parameters.SeuNumIni_fbod, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FaixaBoletoOffDetalhe")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property SeuNumFim_fbod() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("SeuNumFim_fbod") Then
                        where = Me._clause.JoinConditions("SeuNumFim_fbod")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("SeuNumFim_fbod", Parameters.SeuNumFim_fbod, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FaixaBoletoOffDetalhe")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRemessaIni_fbod() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("NumRemessaIni_fbod") Then
                        where = Me._clause.JoinConditions("NumRemessaIni_fbod")
                    Else
                        ' Same pattern for NumRemessaIni_fbod, with the Int parameter and the
                        ' literal table name.
                        where = New Talledex.UAU.DAL.JoinCondition("NumRemessaIni_fbod", Parameters.NumRemessaIni_fbod, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FaixaBoletoOffDetalhe")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRemessaFim_fbod() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("NumRemessaFim_fbod") Then
                        where = Me._clause.JoinConditions("NumRemessaFim_fbod")
                    Else
                        ' Same pattern for NumRemessaFim_fbod. This is the last of the six
                        ' columns, and each has its own key.
                        where = New Talledex.UAU.DAL.JoinCondition("NumRemessaFim_fbod", Parameters.NumRemessaFim_fbod, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FaixaBoletoOffDetalhe")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class

        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Shadows hides the base Item with a version that returns a new JoinClause around the stored
    ''' JoinParameter. An unknown alias returns Nothing, so callers must check the result before
    ''' using it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Public Shadows Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

End Class
