' Maps rows of the ItensContPl table, whose key is made of eight columns, onto an ADO recordset
' held by the SqlClientEntity base, and builds the SQL used to load, insert, update and delete
' them. Typed properties and their s_ string twins read and write the current row through the base
' GetField and Get/Set helpers, while the Info-based AddNew, Insert, Alter and Delete validate an
' ItensContPlInfo and then copy it or delegate to the base. The INSERT, UPDATE and DELETE commands
' all take their parameters from the nested Parameters factory, always in the same eight-column
' order. Where, Aggregate and Joins are created on first use and add conditions to the entity's
' Query object, caching one condition per column until they are reset.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL

''' <summary>
''' Encapsulates the 'ItensContPl' table
''' </summary>
Public MustInherit Class _ItensContPl
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One MyFields instance per entity holds a Field slot for each column; every typed property
    ''' passes its slot and the column name to GetField on each read and write.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' Every SQL text built in this class, and every where parameter registered on the Query,
        ' uses this table name.
        Me.QuerySource = "ItensContPl"
    End Sub

#Region "AddNew Method"

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#End Region

#Region "Load Methods"

    ''' <summary>
    ''' Loads all rows of the ItensContPl table.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' No parameters are sent, so every row of the table is loaded; here the table name is
        ' appended without brackets, unlike the other statements in this class.
        Dim parametros As ListDictionary = Nothing
        Return Me.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads a Info object from the ItensContPl table.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( _
        ByVal ContratoServ_icp As Integer, ByVal Contrato_icp As Integer, ByVal Empresa_icp As Short, ByVal ItemContServ_icp As Short, ByVal Item_icp As String, ByVal Obra_icp As String, ByVal Prod_icp As Integer, ByVal Serv_icp As String) As Boolean

        ' The arguments arrive in alphabetical order, which matches GetPrimaryKeyFields, but the
        ' dictionary is filled in column order (Empresa, Obra, Item, Serv, Prod, Contrato,
        ' ContratoServ, ItemContServ), the same order CreateParameters and the DELETE command use.
        Dim parametros As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
        parametros.Add(_ItensContPl.Parameters.Empresa_icp, Empresa_icp)
        parametros.Add(_ItensContPl.Parameters.Obra_icp, Obra_icp)
        parametros.Add(_ItensContPl.Parameters.Item_icp, Item_icp)
        parametros.Add(_ItensContPl.Parameters.Serv_icp, Serv_icp)
        parametros.Add(_ItensContPl.Parameters.Prod_icp, Prod_icp)
        parametros.Add(_ItensContPl.Parameters.Contrato_icp, Contrato_icp)
        parametros.Add(_ItensContPl.Parameters.ContratoServ_icp, ContratoServ_icp)
        parametros.Add(_ItensContPl.Parameters.ItemContServ_icp, ItemContServ_icp)

        ' Text produced from the filled dictionary is put in front of the SELECT, so parametros
        ' must be complete before this call.
        Dim QueryText As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        ' At this point wherePrimaryKey is still the empty string, so the text ends in "WHERE ";
        ' the key predicate is added on the return line.
        QueryText = QueryText & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        ' GetWherePrimaryKey is called after the SELECT text is built, and its result is appended
        ' to QueryText when LoadFromSql is called.
        wherePrimaryKey = Me.GetWherePrimaryKey()
        Return Me.LoadFromSql(QueryText & wherePrimaryKey, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

#End Region

#Region "ColumnNames For COM"

    ''' <summary>
    ''' Created on the first ColumnNamesCOM call and reused afterwards, so COM callers get the same
    ''' column-name object every time.
    ''' </summary>
    Dim _ItensContPlColumnNamesCOM As ItensContPlColumnNames
    Public Function ColumnNamesCOM() As ItensContPlColumnNames
        If _ItensContPlColumnNamesCOM Is Nothing Then
            _ItensContPlColumnNamesCOM = New ItensContPlColumnNames()
        End If
        Return _ItensContPlColumnNamesCOM
    End Function

#End Region

#Region "Properties"

    ''' <summary>
    ''' Column types line up with the parameter factory below: SmallInt columns are Short, Int
    ''' columns are Integer and VarChar columns are String. Changing one side without the other
    ''' breaks the pairing.
    ''' </summary>
    Public Overridable Property Empresa_icp() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_icp, "Empresa_icp"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_icp, "Empresa_icp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String columns go through GetString and SetString. A value longer than the VarChar size set
    ''' in Parameters.Obra_icp (5) is not trimmed here.
    ''' </summary>
    Public Overridable Property Obra_icp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_icp, "Obra_icp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_icp, "Obra_icp"), Value)
        End Set
    End Property

    Public Overridable Property Item_icp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Item_icp, "Item_icp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Item_icp, "Item_icp"), Value)
        End Set
    End Property

    Public Overridable Property Serv_icp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Serv_icp, "Serv_icp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Serv_icp, "Serv_icp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Prod_icp, Contrato_icp and ContratoServ_icp are Integer columns that go through GetInteger
    ''' and SetInteger on the current row.
    ''' </summary>
    Public Overridable Property Prod_icp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Prod_icp, "Prod_icp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Prod_icp, "Prod_icp"), Value)
        End Set
    End Property

    Public Overridable Property Contrato_icp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_icp, "Contrato_icp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_icp, "Contrato_icp"), Value)
        End Set
    End Property

    Public Overridable Property ContratoServ_icp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.ContratoServ_icp, "ContratoServ_icp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.ContratoServ_icp, "ContratoServ_icp"), Value)
        End Set
    End Property

    Public Overridable Property ItemContServ_icp() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.ItemContServ_icp, "ItemContServ_icp"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.ItemContServ_icp, "ItemContServ_icp"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' Each s_ property maps a database null to String.Empty on read. On write, an empty value
    ''' nulls the column and any other value is converted and passed to the typed property, so a
    ''' value that does not convert to Short throws inside SetShortAsString before the column
    ''' changes.
    ''' </summary>
    Public Overridable Property s_Empresa_icp() As String
        Get
            If Me.IsColumnNull("Empresa_icp") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_icp, "Empresa_icp"))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, the = operator treats Nothing as equal to String.Empty, so
            ' assigning Nothing also nulls the column.
            If String.Empty = Value Then
                Me.SetColumnNull("Empresa_icp")
            Else
                ' The converted value goes through the typed Empresa_icp setter, so an override of
                ' that property also sees writes made through s_Empresa_icp.
                Me.Empresa_icp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_icp() As String
        Get
            If Me.IsColumnNull("Obra_icp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_icp, "Obra_icp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Obra_icp")
            Else
                Me.Obra_icp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Item_icp() As String
        Get
            If Me.IsColumnNull("Item_icp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_icp, "Item_icp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Item_icp")
            Else
                Me.Item_icp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Serv_icp() As String
        Get
            If Me.IsColumnNull("Serv_icp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_icp, "Serv_icp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Serv_icp")
            Else
                Me.Serv_icp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reading and writing use the Integer helpers. For example, "42" becomes 42 through
    ''' SetIntegerAsString, while "" clears Prod_icp to null.
    ''' </summary>
    Public Overridable Property s_Prod_icp() As String
        Get
            If Me.IsColumnNull("Prod_icp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_icp, "Prod_icp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Prod_icp")
            Else
                Me.Prod_icp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contrato_icp() As String
        Get
            If Me.IsColumnNull("Contrato_icp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_icp, "Contrato_icp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Contrato_icp")
            Else
                Me.Contrato_icp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ContratoServ_icp() As String
        Get
            If Me.IsColumnNull("ContratoServ_icp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.ContratoServ_icp, "ContratoServ_icp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ContratoServ_icp")
            Else
                Me.ContratoServ_icp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ItemContServ_icp() As String
        Get
            If Me.IsColumnNull("ItemContServ_icp") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.ItemContServ_icp, "ItemContServ_icp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ItemContServ_icp")
            Else
                Me.ItemContServ_icp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"

    ''' <summary>
    ''' Used to query the ItensContPl table.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Created on first access and kept, so conditions cached inside the same WhereClause
            ' persist across calls until WhereClauseReset.
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property
    Private _whereClause As WhereClause = Nothing

#End Region

#Region "Aggregate Clause"

    ''' <summary>
    ''' Used to query the ItensContPl table.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Created on first access and kept, so repeated reads return the same AggregateClause
            ' and its cached parameters.
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property
    Private _aggregateClause As AggregateClause = Nothing

#End Region

    ''' <summary>
    ''' Because the column list and the placeholder list both come from the same parameter
    ''' collection, the Nth column always pairs with the Nth "?".
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strSQL As StringBuilder = New StringBuilder()
        Dim strParam As StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters always appends eight parameters, so neither builder is empty and
        ' dropping the last character below stays in range.
        Me.CreateParameters(cmd)

        ' Each name loses its "@" and is bracketed, giving "[Empresa_icp]," for @Empresa_icp, and
        ' one positional "?," is added per parameter.
        For Each parameter As UAUADODB.Parameter In cmd.Parameters
            strSQL.Append("[")
            strSQL.Append(parameter.Name.Replace("@", ""))
            strSQL.Append("],")

            strParam.Append("?,")
        Next

        ' With the eight parameters the text becomes INSERT INTO [ItensContPl]
        ' ([Empresa_icp],[Obra_icp],...,[ItemContServ_icp]) VALUES (?,?,?,?,?,?,?,?), where
        ' ToString(0, Length - 1) removes each trailing comma.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQL.ToString(0, strSQL.Length - 1), strParam.ToString(0, strParam.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same parameter list as the INSERT command; the SET and WHERE text comes from
    ''' GetSQLUpdate in the base class, built from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        ' The DELETE command fills its own parameters instead of calling CreateParameters, but
        ' appends them in the same column order. Both lists have to change together when a key
        ' column is added or removed.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Empresa_icp)
        cmd.Parameters.Append(Parameters.Obra_icp)
        cmd.Parameters.Append(Parameters.Item_icp)
        cmd.Parameters.Append(Parameters.Serv_icp)
        cmd.Parameters.Append(Parameters.Prod_icp)
        cmd.Parameters.Append(Parameters.Contrato_icp)
        cmd.Parameters.Append(Parameters.ContratoServ_icp)
        cmd.Parameters.Append(Parameters.ItemContServ_icp)

        ' CommandText is first set from the parameters appended above and then extended with the
        ' DELETE statement, so the parameters must be appended before this line.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText = cmd.CommandText & "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' This order is the positional order of the "?" placeholders in INSERT and of the parameters
    ''' handed to GetSQLUpdate. Reordering these lines changes which value binds to which column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Empresa_icp)
        cmd.Parameters.Append(Parameters.Obra_icp)
        cmd.Parameters.Append(Parameters.Item_icp)
        cmd.Parameters.Append(Parameters.Serv_icp)
        cmd.Parameters.Append(Parameters.Prod_icp)
        cmd.Parameters.Append(Parameters.Contrato_icp)
        cmd.Parameters.Append(Parameters.ContratoServ_icp)
        cmd.Parameters.Append(Parameters.ItemContServ_icp)

    End Sub

    ''' <summary>
    ''' The key columns are listed alphabetically, which is not the order used by CreateParameters
    ''' or the DELETE command.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"ContratoServ_icp", "Contrato_icp", "Empresa_icp", "ItemContServ_icp", "Item_icp", "Obra_icp", "Prod_icp", "Serv_icp"}
    End Function

    Public Sub Item(ByVal Index As Integer)
        ' Index is zero-based and clamped. With RowCount 3: Index 5 rewinds and calls MoveNext
        ' twice, leaving the cursor on the last row; Index -1 or 0 stays on the first row;
        ' Index 2 calls MoveNext twice and lands on the third row. An empty set takes this
        ' branch and does only the Rewind. Each call walks from the start, so the cost grows
        ' with Index.
        If Index >= Me.RowCount Then
            Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Rewind()
        Else
            Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The first access creates the proxy and hands it to Query.SetJoins. Until Joins has been read
    ''' once, the Query has no join list from this entity.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

#Region "Validation and Info Methods"

    ''' <summary>
    ''' All checks are in ValidaDadosNotNull, and Throw without an argument passes the same
    ''' exception on with its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objItensContPlInfo As ItensContPlInfo)
        Try
            ValidaDadosNotNull(objItensContPlInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal ContratoServ_icp As Integer, ByVal Contrato_icp As Integer, ByVal Empresa_icp As Short, ByVal ItemContServ_icp As Short, ByVal Item_icp As String, ByVal Obra_icp As String, ByVal Prod_icp As Integer, ByVal Serv_icp As String)
    End Sub

    ''' <summary>
    ''' Only the three String key columns can be Nothing, so they are the only ones checked. An
    ''' empty string passes, and Short and Integer keys are never flagged.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objItensContPlInfo As ItensContPlInfo)
        Dim camposInvalidos As String = ""
        Try
            ' Each missing column adds its name and a comma. For example, if Obra_icp and Serv_icp
            ' are Nothing, the list is "Obra_icp,Serv_icp," with the trailing comma kept.
            If objItensContPlInfo.Obra_icp Is Nothing Then
                camposInvalidos &= "Obra_icp,"
            End If
            If objItensContPlInfo.Item_icp Is Nothing Then
                camposInvalidos &= "Item_icp,"
            End If
            If objItensContPlInfo.Serv_icp Is Nothing Then
                camposInvalidos &= "Serv_icp,"
            End If
            ' One exception reports every missing column at once instead of stopping at the first.
            If camposInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", camposInvalidos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds a row from an Info object, or overwrites a loaded one. With rows loaded,
    ''' FindByPrimaryKey runs first, and a new row is added only if the recordset is then at EOF.
    ''' Otherwise the assignments below go to whatever row is current after the search. With nothing
    ''' loaded, a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objItensContPlInfo As ItensContPlInfo)
        Try
            ValidaDados(objItensContPlInfo)
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objItensContPlInfo)
                ' DefaultView is cast to the ADO RecordsetClass to read EOF. A view of any other
                ' type would fail this cast.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The values are set through the typed properties, so they land on the row made
            ' current above, whether it is new or existing.
            Me.Empresa_icp = objItensContPlInfo.Empresa_icp
            Me.Obra_icp = objItensContPlInfo.Obra_icp
            Me.Item_icp = objItensContPlInfo.Item_icp
            Me.Serv_icp = objItensContPlInfo.Serv_icp
            Me.Prod_icp = objItensContPlInfo.Prod_icp
            Me.Contrato_icp = objItensContPlInfo.Contrato_icp
            Me.ContratoServ_icp = objItensContPlInfo.ContratoServ_icp
            Me.ItemContServ_icp = objItensContPlInfo.ItemContServ_icp
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so an Info object with a Nothing in Obra_icp,
    ''' Item_icp or Serv_icp throws and the base is never called.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objItensContPlInfo As ItensContPlInfo)
        Try
            ValidaDados(objItensContPlInfo)
            MyBase.Insert(objItensContPlInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Goes through the same not-null check as Insert before the base Alter receives the Info
    ''' object.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objItensContPlInfo As ItensContPlInfo)
        Try
            ValidaDados(objItensContPlInfo)
            MyBase.Alter(objItensContPlInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the eight key values, given in alphabetical order, into an ItensContPlInfo and sends
    ''' them through the Info-based Delete overload, so both overloads follow one path.
    ''' </summary>
    Public Overloads Sub Delete(ByVal ContratoServ_icp As Integer, ByVal Contrato_icp As Integer, ByVal Empresa_icp As Short, ByVal ItemContServ_icp As Short, ByVal Item_icp As String, ByVal Obra_icp As String, ByVal Prod_icp As Integer, ByVal Serv_icp As String)
        Try
            ValidaDELETE(ContratoServ_icp, Contrato_icp, Empresa_icp, ItemContServ_icp, Item_icp, Obra_icp, Prod_icp, Serv_icp)
            Dim objItensContPlInfo As ItensContPlInfo = New ItensContPlInfo()
            objItensContPlInfo.Empresa_icp = Empresa_icp
            objItensContPlInfo.Obra_icp = Obra_icp
            objItensContPlInfo.Item_icp = Item_icp
            objItensContPlInfo.Serv_icp = Serv_icp
            objItensContPlInfo.Prod_icp = Prod_icp
            objItensContPlInfo.Contrato_icp = Contrato_icp
            objItensContPlInfo.ContratoServ_icp = ContratoServ_icp
            objItensContPlInfo.ItemContServ_icp = ItemContServ_icp
            Delete(objItensContPlInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Calls the base Delete with the Info object. Then, if rows are loaded, it also looks for the
    ''' same key among the rows held in memory.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objItensContPlInfo As ItensContPlInfo)
        Try
            ValidaDELETE(objItensContPlInfo.ContratoServ_icp, objItensContPlInfo.Contrato_icp, objItensContPlInfo.Empresa_icp, objItensContPlInfo.ItemContServ_icp, objItensContPlInfo.Item_icp, objItensContPlInfo.Obra_icp, objItensContPlInfo.Prod_icp, objItensContPlInfo.Serv_icp)
            MyBase.Delete(objItensContPlInfo)
            ' With no rows loaded, the in-memory lookup and the position save and restore are
            ' skipped entirely.
            If Me.RowCount <> 0 Then
                ' This call and RestaurarPosicaoFiltro bracket the key search and the local
                ' delete, since FindByPrimaryKey moves the cursor.
                Me.ArmazenarPosicaoEFiltro()
                ' A separate Info object carrying only the eight key values is built for the
                ' search, rather than passing the caller's object.
                Dim objChave As ItensContPlInfo = New ItensContPlInfo()
                objChave.Empresa_icp = objItensContPlInfo.Empresa_icp
                objChave.Obra_icp = objItensContPlInfo.Obra_icp
                objChave.Item_icp = objItensContPlInfo.Item_icp
                objChave.Serv_icp = objItensContPlInfo.Serv_icp
                objChave.Prod_icp = objItensContPlInfo.Prod_icp
                objChave.Contrato_icp = objItensContPlInfo.Contrato_icp
                objChave.ContratoServ_icp = objItensContPlInfo.ContratoServ_icp
                objChave.ItemContServ_icp = objItensContPlInfo.ItemContServ_icp
                Me.FindByPrimaryKey(objChave)
                ' When the key is not among the loaded rows, the recordset is left as the search
                ' left it until the restore call.
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' The recordset delete and AcceptChanges both use adAffectCurrent, so only the
                    ' row found by the search is removed and committed in memory.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As ItensContPlInfo
        Dim objItensContPlInfo As ItensContPlInfo = New ItensContPlInfo()
        ' The condition is false when there is no current row, that is, when EOF or BOF is
        ' set. In that case the info comes back with no field copied from the recordset.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            objItensContPlInfo.Empresa_icp = Me.Empresa_icp
            objItensContPlInfo.Obra_icp = Me.Obra_icp
            objItensContPlInfo.Item_icp = Me.Item_icp
            objItensContPlInfo.Serv_icp = Me.Serv_icp
            objItensContPlInfo.Prod_icp = Me.Prod_icp
            objItensContPlInfo.Contrato_icp = Me.Contrato_icp
            objItensContPlInfo.ContratoServ_icp = Me.ContratoServ_icp
            objItensContPlInfo.ItemContServ_icp = Me.ItemContServ_icp
        End If
        Return objItensContPlInfo
    End Function

#End Region

#Region "Parameters"

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every access, so no parameter object is cached
    ''' here and every command gets its own call. The names carry the "@" prefix that
    ''' GetInsertCommand and AddJoinCondition strip off.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_icp() As UAUADODB.Parameter
            Get
                ' Numeric parameters pass 0 as the size argument; only the VarChar parameters give
                ' a length.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_icp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_icp() As UAUADODB.Parameter
            Get
                ' The VarChar sizes are 5 for Obra_icp, 50 for Item_icp and 10 for Serv_icp.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_icp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Item_icp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Item_icp", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Serv_icp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Serv_icp", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Prod_icp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Prod_icp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_icp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_icp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContratoServ_icp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContratoServ_icp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ItemContServ_icp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ItemContServ_icp", SqlDbType.SmallInt, 0)
            End Get
        End Property

    End Class

#End Region

#Region "ColumnName Class"

    ''' <summary>
    ''' A COM-visible wrapper whose properties return the same strings as the ColumnNames constants,
    ''' so COM clients can read column names without using constants.
    ''' </summary>
    <ComClass()> _
    Public Class ItensContPlColumnNames
        Public ReadOnly Property Empresa_icp() As String
            Get
                Return ColumnNames.Empresa_icp
            End Get
        End Property
        Public ReadOnly Property Obra_icp() As String
            Get
                Return ColumnNames.Obra_icp
            End Get
        End Property
        Public ReadOnly Property Item_icp() As String
            Get
                Return ColumnNames.Item_icp
            End Get
        End Property
        Public ReadOnly Property Serv_icp() As String
            Get
                Return ColumnNames.Serv_icp
            End Get
        End Property
        Public ReadOnly Property Prod_icp() As String
            Get
                Return ColumnNames.Prod_icp
            End Get
        End Property
        Public ReadOnly Property Contrato_icp() As String
            Get
                Return ColumnNames.Contrato_icp
            End Get
        End Property
        Public ReadOnly Property ContratoServ_icp() As String
            Get
                Return ColumnNames.ContratoServ_icp
            End Get
        End Property
        Public ReadOnly Property ItemContServ_icp() As String
            Get
                Return ColumnNames.ItemContServ_icp
            End Get
        End Property
    End Class

    ''' <summary>
    ''' These constants are the column names passed to WhereParameter and AggregateParameter, and
    ''' they must match the strings used by the typed properties and GetPrimaryKeyFields.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Empresa_icp As String = "Empresa_icp"
        Public Const Obra_icp As String = "Obra_icp"
        Public Const Item_icp As String = "Item_icp"
        Public Const Serv_icp As String = "Serv_icp"
        Public Const Prod_icp As String = "Prod_icp"
        Public Const Contrato_icp As String = "Contrato_icp"
        Public Const ContratoServ_icp As String = "ContratoServ_icp"
        Public Const ItemContServ_icp As String = "ItemContServ_icp"
    End Class

#End Region

#Region "Fields"

    ''' <summary>
    ''' A plain holder of one Field reference per column. The properties only store and return the
    ''' slot; what fills it is decided by GetField in the base class.
    ''' </summary>
    Private Class MyFields
        Private _Empresa_icp As UAUADODB.Field
        Private _Obra_icp As UAUADODB.Field
        Private _Item_icp As UAUADODB.Field
        Private _Serv_icp As UAUADODB.Field
        Private _Prod_icp As UAUADODB.Field
        Private _Contrato_icp As UAUADODB.Field
        Private _ContratoServ_icp As UAUADODB.Field
        Private _ItemContServ_icp As UAUADODB.Field

        Public Property Empresa_icp() As UAUADODB.Field
            Get
                Return _Empresa_icp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Empresa_icp = Value
            End Set
        End Property

        Public Property Obra_icp() As UAUADODB.Field
            Get
                Return _Obra_icp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Obra_icp = Value
            End Set
        End Property

        Public Property Item_icp() As UAUADODB.Field
            Get
                Return _Item_icp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Item_icp = Value
            End Set
        End Property

        Public Property Serv_icp() As UAUADODB.Field
            Get
                Return _Serv_icp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Serv_icp = Value
            End Set
        End Property

        Public Property Prod_icp() As UAUADODB.Field
            Get
                Return _Prod_icp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Prod_icp = Value
            End Set
        End Property

        Public Property Contrato_icp() As UAUADODB.Field
            Get
                Return _Contrato_icp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Contrato_icp = Value
            End Set
        End Property

        Public Property ContratoServ_icp() As UAUADODB.Field
            Get
                Return _ContratoServ_icp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ContratoServ_icp = Value
            End Set
        End Property

        Public Property ItemContServ_icp() As UAUADODB.Field
            Get
                Return _ItemContServ_icp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ItemContServ_icp = Value
            End Set
        End Property
    End Class

#End Region

#Region "WhereClause Class"

    ''' <summary>
    ''' Each column property returns one cached WhereParameter per clause instance. Calling TearOff
    ''' directly creates and registers a new one on every access.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One TearOffWhereParameter is created per clause and kept, and its properties reach the
        ''' entity through this clause's _entity.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If
                Return Me._tearOff
            End Get
        End Property

#Region "TearOff's"
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read builds a new equality condition on the column and adds it to the entity's
            ''' Query under QuerySource. Reading the same TearOff property twice therefore adds two
            ''' conditions.
            ''' </summary>
            Public ReadOnly Property Empresa_icp() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_icp, Parameters.Empresa_icp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' The condition is added to the Query before it is returned, so later changes
                    ' the caller makes to the returned object affect the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_icp() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Obra_icp, Parameters.Obra_icp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_icp() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Item_icp, Parameters.Item_icp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_icp() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Serv_icp, Parameters.Serv_icp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_icp() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Prod_icp, Parameters.Prod_icp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_icp() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Contrato_icp, Parameters.Contrato_icp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContratoServ_icp() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ContratoServ_icp, Parameters.ContratoServ_icp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ItemContServ_icp() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ItemContServ_icp, Parameters.ItemContServ_icp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Caches the TearOff result, so the first read adds one condition and later reads return
        ''' that same object without adding another.
        ''' </summary>
        Public ReadOnly Property Empresa_icp() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._Empresa_icp_W Is Nothing Then
                    Me._Empresa_icp_W = TearOff.Empresa_icp
                End If
                Return Me._Empresa_icp_W
            End Get
        End Property

        Public ReadOnly Property Obra_icp() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._Obra_icp_W Is Nothing Then
                    Me._Obra_icp_W = TearOff.Obra_icp
                End If
                Return Me._Obra_icp_W
            End Get
        End Property

        Public ReadOnly Property Item_icp() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._Item_icp_W Is Nothing Then
                    Me._Item_icp_W = TearOff.Item_icp
                End If
                Return Me._Item_icp_W
            End Get
        End Property

        Public ReadOnly Property Serv_icp() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._Serv_icp_W Is Nothing Then
                    Me._Serv_icp_W = TearOff.Serv_icp
                End If
                Return Me._Serv_icp_W
            End Get
        End Property

        Public ReadOnly Property Prod_icp() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._Prod_icp_W Is Nothing Then
                    Me._Prod_icp_W = TearOff.Prod_icp
                End If
                Return Me._Prod_icp_W
            End Get
        End Property

        Public ReadOnly Property Contrato_icp() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._Contrato_icp_W Is Nothing Then
                    Me._Contrato_icp_W = TearOff.Contrato_icp
                End If
                Return Me._Contrato_icp_W
            End Get
        End Property

        Public ReadOnly Property ContratoServ_icp() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._ContratoServ_icp_W Is Nothing Then
                    Me._ContratoServ_icp_W = TearOff.ContratoServ_icp
                End If
                Return Me._ContratoServ_icp_W
            End Get
        End Property

        Public ReadOnly Property ItemContServ_icp() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._ItemContServ_icp_W Is Nothing Then
                    Me._ItemContServ_icp_W = TearOff.ItemContServ_icp
                End If
                Return Me._ItemContServ_icp_W
            End Get
        End Property

        Private _Empresa_icp_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Obra_icp_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Item_icp_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Serv_icp_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Prod_icp_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Contrato_icp_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ContratoServ_icp_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ItemContServ_icp_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cached condition and flushes the Query's where parameters. The next read of
        ''' a column property then creates and registers a fresh condition instead of returning a
        ''' stale one.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Empresa_icp_W = Nothing
            Me._Obra_icp_W = Nothing
            Me._Item_icp_W = Nothing
            Me._Serv_icp_W = Nothing
            Me._Prod_icp_W = Nothing
            Me._Contrato_icp_W = Nothing
            Me._ContratoServ_icp_W = Nothing
            Me._ItemContServ_icp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

#End Region

#Region "AggregateClause Class"

    ''' <summary>
    ''' Same layout as WhereClause: TearOff properties add a new AggregateParameter on every read,
    ''' and the column properties cache the first one until AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffAggregateParameter(Me)
                End If
                Return Me._tearOff
            End Get
        End Property

#Region "TearOff's"
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_icp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Empresa_icp, Parameters.Empresa_icp)
                    ' Unlike the where conditions, aggregate parameters are added to the Query
                    ' without the table name.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_icp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Obra_icp, Parameters.Obra_icp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_icp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Item_icp, Parameters.Item_icp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_icp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Serv_icp, Parameters.Serv_icp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_icp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Prod_icp, Parameters.Prod_icp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_icp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Contrato_icp, Parameters.Contrato_icp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContratoServ_icp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ContratoServ_icp, Parameters.ContratoServ_icp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ItemContServ_icp() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ItemContServ_icp, Parameters.ItemContServ_icp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        Public ReadOnly Property Empresa_icp() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Later reads return this cached parameter; only the first read adds one to the
                ' Query.
                If Me._Empresa_icp_W Is Nothing Then
                    Me._Empresa_icp_W = TearOff.Empresa_icp
                End If
                Return Me._Empresa_icp_W
            End Get
        End Property

        Public ReadOnly Property Obra_icp() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._Obra_icp_W Is Nothing Then
                    Me._Obra_icp_W = TearOff.Obra_icp
                End If
                Return Me._Obra_icp_W
            End Get
        End Property

        Public ReadOnly Property Item_icp() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._Item_icp_W Is Nothing Then
                    Me._Item_icp_W = TearOff.Item_icp
                End If
                Return Me._Item_icp_W
            End Get
        End Property

        Public ReadOnly Property Serv_icp() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._Serv_icp_W Is Nothing Then
                    Me._Serv_icp_W = TearOff.Serv_icp
                End If
                Return Me._Serv_icp_W
            End Get
        End Property

        Public ReadOnly Property Prod_icp() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._Prod_icp_W Is Nothing Then
                    Me._Prod_icp_W = TearOff.Prod_icp
                End If
                Return Me._Prod_icp_W
            End Get
        End Property

        Public ReadOnly Property Contrato_icp() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._Contrato_icp_W Is Nothing Then
                    Me._Contrato_icp_W = TearOff.Contrato_icp
                End If
                Return Me._Contrato_icp_W
            End Get
        End Property

        Public ReadOnly Property ContratoServ_icp() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._ContratoServ_icp_W Is Nothing Then
                    Me._ContratoServ_icp_W = TearOff.ContratoServ_icp
                End If
                Return Me._ContratoServ_icp_W
            End Get
        End Property

        Public ReadOnly Property ItemContServ_icp() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._ItemContServ_icp_W Is Nothing Then
                    Me._ItemContServ_icp_W = TearOff.ItemContServ_icp
                End If
                Return Me._ItemContServ_icp_W
            End Get
        End Property

        Private _Empresa_icp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Obra_icp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Item_icp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Serv_icp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Prod_icp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Contrato_icp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _ContratoServ_icp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _ItemContServ_icp_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        ''' <summary>
        ''' After the reset, the next read of a column property adds a new aggregate parameter,
        ''' because the Query's list has been flushed and every cache is Nothing.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Empresa_icp_W = Nothing
            Me._Obra_icp_W = Nothing
            Me._Item_icp_W = Nothing
            Me._Serv_icp_W = Nothing
            Me._Prod_icp_W = Nothing
            Me._Contrato_icp_W = Nothing
            Me._ContratoServ_icp_W = Nothing
            Me._ItemContServ_icp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

#Region "Joins"

    ''' <summary>
    ''' Inherits the join list that Joins hands to Query.SetJoins, and adds an alias indexer typed
    ''' for this table.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Returns Nothing for an unknown alias instead of throwing. Each call wraps the stored
        ''' JoinParameter in a new JoinClause, so the cached conditions and TearOff of one wrapper
        ''' are not seen through the next indexer call.
        ''' </summary>
        Default Public ReadOnly Property [Item](ByVal JoinedAlias As String) As JoinClause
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
    ''' Wraps one JoinParameter and adds typed access to its join conditions. The underlying
    ''' JoinConditions dictionary is keyed by column text, and that key is what keeps conditions
    ''' from being duplicated between wrappers.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Result columns are forwarded to the wrapped JoinParameter as given; nothing here checks
        ''' the name.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and every cached condition together. If only the dictionary were
        ''' cleared, the typed properties would keep returning conditions that are no longer in it.
        ''' The TearOff is kept, since it looks conditions up in the dictionary on each read.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_icp_J = Nothing
            Me._Obra_icp_J = Nothing
            Me._Item_icp_J = Nothing
            Me._Serv_icp_J = Nothing
            Me._Prod_icp_J = Nothing
            Me._Contrato_icp_J = Nothing
            Me._ContratoServ_icp_J = Nothing
            Me._ItemContServ_icp_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition stored under the computed key, or creates and adds one. When the
        ''' key already exists the stored condition is returned as it is, and the Operand argument
        ''' is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim JC As Talledex.UAU.DAL.JoinCondition
            Dim key As String
            ' With no source clause, the key is the bare column name, for example "Obra_icp" for
            ' @Obra_icp. With a source clause whose alias is T2, the key becomes
            ' "[T2].[Obra_icp]".
            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' A bare-name key is the same key the TearOff properties use, so
            ' AddJoinCondition(Nothing, Parameters.Obra_icp) and TearOff.Obra_icp return the same
            ' condition.
            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                JC = Me._joinparameter.JoinConditions(key)
            Else
                JC = New Talledex.UAU.DAL.JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(JC)
            End If
            Return JC
        End Function

        ''' <summary>
        ''' The first read takes the condition from the TearOff, which finds it in or adds it to the
        ''' dictionary. Later reads on this wrapper return the cached object.
        ''' </summary>
        Public ReadOnly Property Empresa_icp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Empresa_icp_J Is Nothing Then
                    Me._Empresa_icp_J = TearOff.Empresa_icp
                End If
                Return Me._Empresa_icp_J
            End Get
        End Property

        Public ReadOnly Property Obra_icp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Obra_icp_J Is Nothing Then
                    Me._Obra_icp_J = TearOff.Obra_icp
                End If
                Return Me._Obra_icp_J
            End Get
        End Property

        Public ReadOnly Property Item_icp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Item_icp_J Is Nothing Then
                    Me._Item_icp_J = TearOff.Item_icp
                End If
                Return Me._Item_icp_J
            End Get
        End Property

        Public ReadOnly Property Serv_icp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Serv_icp_J Is Nothing Then
                    Me._Serv_icp_J = TearOff.Serv_icp
                End If
                Return Me._Serv_icp_J
            End Get
        End Property

        Public ReadOnly Property Prod_icp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Prod_icp_J Is Nothing Then
                    Me._Prod_icp_J = TearOff.Prod_icp
                End If
                Return Me._Prod_icp_J
            End Get
        End Property

        Public ReadOnly Property Contrato_icp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Contrato_icp_J Is Nothing Then
                    Me._Contrato_icp_J = TearOff.Contrato_icp
                End If
                Return Me._Contrato_icp_J
            End Get
        End Property

        Public ReadOnly Property ContratoServ_icp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ContratoServ_icp_J Is Nothing Then
                    Me._ContratoServ_icp_J = TearOff.ContratoServ_icp
                End If
                Return Me._ContratoServ_icp_J
            End Get
        End Property

        Public ReadOnly Property ItemContServ_icp() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ItemContServ_icp_J Is Nothing Then
                    Me._ItemContServ_icp_J = TearOff.ItemContServ_icp
                End If
                Return Me._ItemContServ_icp_J
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Each property looks its column up by bare name in JoinConditions and creates an equality
        ''' condition tied to "ItensContPl" only if none exists, so repeated reads never add
        ''' duplicates.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_icp() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' A condition added earlier under this key through AddJoinCondition is
                    ' returned as it is, even if it was created with a different operand.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_icp") Then
                        Return Me._clause.JoinConditions("Empresa_icp")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Empresa_icp", Parameters.Empresa_icp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensContPl")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Obra_icp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Obra_icp") Then
                        Return Me._clause.JoinConditions("Obra_icp")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Obra_icp", Parameters.Obra_icp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensContPl")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Item_icp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Item_icp") Then
                        Return Me._clause.JoinConditions("Item_icp")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Item_icp", Parameters.Item_icp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensContPl")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Serv_icp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Serv_icp") Then
                        Return Me._clause.JoinConditions("Serv_icp")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Serv_icp", Parameters.Serv_icp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensContPl")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Prod_icp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Prod_icp") Then
                        Return Me._clause.JoinConditions("Prod_icp")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Prod_icp", Parameters.Prod_icp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensContPl")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Contrato_icp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Contrato_icp") Then
                        Return Me._clause.JoinConditions("Contrato_icp")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Contrato_icp", Parameters.Contrato_icp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensContPl")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ContratoServ_icp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ContratoServ_icp") Then
                        Return Me._clause.JoinConditions("ContratoServ_icp")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ContratoServ_icp", Parameters.ContratoServ_icp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensContPl")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ItemContServ_icp() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ItemContServ_icp") Then
                        Return Me._clause.JoinConditions("ItemContServ_icp")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ItemContServ_icp", Parameters.ItemContServ_icp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensContPl")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class
#End Region

        Private _Empresa_icp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Obra_icp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Item_icp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Serv_icp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Prod_icp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Contrato_icp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ContratoServ_icp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ItemContServ_icp_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _joinparameter As Talledex.UAU.DAL.JoinParameter

        Private _tearOff As TearOffJoinParameter = Nothing
        ''' <summary>
        ''' Created on the first read from this wrapper's JoinParameter. Because the indexer builds
        ''' a new JoinClause each time, each wrapper gets its own TearOff over the same shared
        ''' dictionary.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return Me._tearOff
            End Get
        End Property

    End Class

#End Region

End Class
