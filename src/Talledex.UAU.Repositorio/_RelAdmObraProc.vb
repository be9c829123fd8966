' Maps the RelAdmObraProc table onto an entity built on SqlClientEntity, with a key made of seven
' columns. Typed and string-valued properties read and write the current row through GetField.
' LoadAll and LoadByPrimaryKey fill the entity with SELECT text, and the Get*Command overrides
' give the base class INSERT, UPDATE and DELETE commands whose parameters come from the nested
' Parameters class. AddNew, Insert and Alter check the two string key fields for Nothing before
' calling the base operations, and Delete also removes the matching row from the loaded view.
' Nested Where, Aggregate and Join classes register column conditions with the base Query object
' and cache them until they are reset.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' MustInherit, so callers work through a derived class. The table name set in the constructor is
''' the single source of the table name for every statement and where condition built in this class.
''' </summary>
Public MustInherit Class _RelAdmObraProc
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one ADO Field slot per column. Each property passes its slot together with the
    ''' matching ColumnNames constant to GetField, so the slot and the name must refer to the same
    ''' column whenever a column is added or renamed.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on the first read of Where and kept for the life of the entity. WhereClauseReset
    ''' clears the contents of this clause, not this reference.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on the first read of Aggregate. AggregateClauseReset empties it without replacing
    ''' it.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created and registered with Query.SetJoins on the first read of Joins, so the query and this
    ''' field always share one list.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Filled on the first call to ColumnNamesCOM, then reused.
    ''' </summary>
    Private api As RelAdmObraProcColumnNames

    Public Sub New()
        ' LoadAll uses this name without brackets, the other SQL statements use it inside
        ' brackets, and every where condition is registered with it as its source.
        Me.QuerySource = "RelAdmObraProc"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with a Nothing parameter list. The table name is concatenated into plain
    ''' text.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parms As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The arguments follow the alphabetical order of GetPrimaryKeyFields, not the order used for
    ''' the properties and parameters. Positional callers must match this signature; for example,
    ''' the second argument is NumNfe_RelProc, not ObraProc_RelProc.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_RelProc As Int16, ByVal NumNfe_RelProc As Int32, ByVal NumParc_RelProc As Int16, ByVal NumProc_RelProc As Int32, ByVal NumRelAdm_RelProc As Int32, ByVal ObraProc_RelProc As String, ByVal ObraRelAdm_RelProc As String) As Boolean

        Dim parms As ListDictionary = New ListDictionary
        Dim sqlWhere As String = ""

        ' Each dictionary key is the ADO Parameter object returned by the Parameters class, and
        ' its value is the matching argument. They are added in the same order as CreateParameters
        ' and GetDeleteCommand.
        parms.Add(_RelAdmObraProc.Parameters.Empresa_RelProc, Empresa_RelProc)
        parms.Add(_RelAdmObraProc.Parameters.ObraProc_RelProc, ObraProc_RelProc)
        parms.Add(_RelAdmObraProc.Parameters.NumProc_RelProc, NumProc_RelProc)
        parms.Add(_RelAdmObraProc.Parameters.NumParc_RelProc, NumParc_RelProc)
        parms.Add(_RelAdmObraProc.Parameters.NumNfe_RelProc, NumNfe_RelProc)
        parms.Add(_RelAdmObraProc.Parameters.ObraRelAdm_RelProc, ObraRelAdm_RelProc)
        parms.Add(_RelAdmObraProc.Parameters.NumRelAdm_RelProc, NumRelAdm_RelProc)

        ' The parameter declaration text from CriaDeclaracaoParametros comes first, then the
        ' SELECT. sqlWhere is still empty here, so the text ends with "WHERE " and the key
        ' condition is joined on only in the return statement.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        sql = String.Concat(sql, "SELECT * FROM [", Me.QuerySource, "] WHERE ", sqlWhere)

        ' Only this value, appended in the final concatenation, completes the WHERE clause started
        ' above.
        sqlWhere = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(String.Concat(sql, sqlWhere), parms, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Returns the same COM-visible name holder on every call after the first, so COM callers can
    ''' cache it or fetch it again.
    ''' </summary>
    Public Function ColumnNamesCOM() As RelAdmObraProcColumnNames
        If (Me.api Is Nothing) Then
            Me.api = New RelAdmObraProcColumnNames()
        End If
        Return Me.api
    End Function

#Region "Properties"
#Region "Empresa_RelProc"
    ''' <summary>
    ''' Typed accessors read and write the current row of the loaded recordset. GetShort, GetInteger
    ''' and GetString match the SmallInt, Int and VarChar types declared for each column in
    ''' Parameters.
    ''' </summary>
    Public Overridable Property Empresa_RelProc As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_RelProc, ColumnNames.Empresa_RelProc))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_RelProc, ColumnNames.Empresa_RelProc), Value)
        End Set
    End Property
#End Region

#Region "ObraProc_RelProc"
    ''' <summary>
    ''' Declared in Parameters.ObraProc_RelProc as VarChar with size 5.
    ''' </summary>
    Public Overridable Property ObraProc_RelProc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraProc_RelProc, ColumnNames.ObraProc_RelProc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraProc_RelProc, ColumnNames.ObraProc_RelProc), Value)
        End Set
    End Property
#End Region

#Region "NumProc_RelProc"
    ''' <summary>
    ''' Int32 column, matching the Int parameter type. A NULL column is read through GetInteger with
    ''' no separate null check here; s_NumProc_RelProc is the property that checks for NULL.
    ''' </summary>
    Public Overridable Property NumProc_RelProc As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_RelProc, ColumnNames.NumProc_RelProc))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumProc_RelProc, ColumnNames.NumProc_RelProc), Value)
        End Set
    End Property
#End Region

#Region "NumParc_RelProc"
    ''' <summary>
    ''' Typed as Int16 to match the SmallInt parameter. With VB's checked conversions, assigning a
    ''' wider integer outside the Int16 range raises an OverflowException before the setter runs.
    ''' </summary>
    Public Overridable Property NumParc_RelProc As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumParc_RelProc, ColumnNames.NumParc_RelProc))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.NumParc_RelProc, ColumnNames.NumParc_RelProc), Value)
        End Set
    End Property
#End Region

#Region "NumNfe_RelProc"
    ''' <summary>
    ''' Int32 column, with the same typed path as NumProc_RelProc.
    ''' </summary>
    Public Overridable Property NumNfe_RelProc As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumNfe_RelProc, ColumnNames.NumNfe_RelProc))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumNfe_RelProc, ColumnNames.NumNfe_RelProc), Value)
        End Set
    End Property
#End Region

#Region "ObraRelAdm_RelProc"
    ''' <summary>
    ''' The second VarChar key column, size 5 in Parameters.ObraRelAdm_RelProc. ValidaDadosNotNull
    ''' checks it alongside ObraProc_RelProc.
    ''' </summary>
    Public Overridable Property ObraRelAdm_RelProc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraRelAdm_RelProc, ColumnNames.ObraRelAdm_RelProc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraRelAdm_RelProc, ColumnNames.ObraRelAdm_RelProc), Value)
        End Set
    End Property
#End Region

#Region "NumRelAdm_RelProc"
    ''' <summary>
    ''' The last key column in the append order used by CreateParameters, GetDeleteCommand and
    ''' LoadByPrimaryKey.
    ''' </summary>
    Public Overridable Property NumRelAdm_RelProc As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumRelAdm_RelProc, ColumnNames.NumRelAdm_RelProc))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumRelAdm_RelProc, ColumnNames.NumRelAdm_RelProc), Value)
        End Set
    End Property
#End Region

#End Region

#Region "String Properies"
#Region "Empresa_RelProc"
    ''' <summary>
    ''' String view of the column: a NULL column reads as String.Empty, and assigning String.Empty
    ''' sets the column to NULL. Any other text is converted by SetShortAsString and stored through
    ''' the typed property, so the typed setter's conversion rules apply to it.
    ''' </summary>
    Public Overridable Property s_Empresa_RelProc As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_RelProc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_RelProc, ColumnNames.Empresa_RelProc))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as an empty string, so assigning Nothing also sets
            ' the column to NULL.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Empresa_RelProc)
            Else
                Me.Empresa_RelProc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "ObraProc_RelProc"
    ''' <summary>
    ''' For text columns this mapping means an empty string value can never be written through
    ''' s_ObraProc_RelProc. Assigning "" stores NULL; use ObraProc_RelProc to store an empty string.
    ''' </summary>
    Public Overridable Property s_ObraProc_RelProc As String
        Get
            If Me.IsColumnNull(ColumnNames.ObraProc_RelProc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProc_RelProc, ColumnNames.ObraProc_RelProc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ObraProc_RelProc)
            Else
                Me.ObraProc_RelProc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "NumProc_RelProc"
    ''' <summary>
    ''' Same NULL and empty-string mapping as s_Empresa_RelProc, using the Integer conversions for
    ''' this Int32 column.
    ''' </summary>
    Public Overridable Property s_NumProc_RelProc As String
        Get
            If Me.IsColumnNull(ColumnNames.NumProc_RelProc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_RelProc, ColumnNames.NumProc_RelProc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumProc_RelProc)
            Else
                Me.NumProc_RelProc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "NumParc_RelProc"
    ''' <summary>
    ''' Int16 column, converted with GetShortAsString and SetShortAsString. Text for a number
    ''' outside the Int16 range fails when it is converted or assigned.
    ''' </summary>
    Public Overridable Property s_NumParc_RelProc As String
        Get
            If Me.IsColumnNull(ColumnNames.NumParc_RelProc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumParc_RelProc, ColumnNames.NumParc_RelProc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumParc_RelProc)
            Else
                Me.NumParc_RelProc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "NumNfe_RelProc"
    ''' <summary>
    ''' Int32 column. Reading a NULL column returns String.Empty rather than "0", so callers can
    ''' tell a missing value from a zero.
    ''' </summary>
    Public Overridable Property s_NumNfe_RelProc As String
        Get
            If Me.IsColumnNull(ColumnNames.NumNfe_RelProc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNfe_RelProc, ColumnNames.NumNfe_RelProc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumNfe_RelProc)
            Else
                Me.NumNfe_RelProc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "ObraRelAdm_RelProc"
    ''' <summary>
    ''' Same as s_ObraProc_RelProc: empty input becomes NULL rather than an empty VarChar value.
    ''' </summary>
    Public Overridable Property s_ObraRelAdm_RelProc As String
        Get
            If Me.IsColumnNull(ColumnNames.ObraRelAdm_RelProc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraRelAdm_RelProc, ColumnNames.ObraRelAdm_RelProc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ObraRelAdm_RelProc)
            Else
                Me.ObraRelAdm_RelProc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "NumRelAdm_RelProc"
    ''' <summary>
    ''' Int32 column, converted with GetIntegerAsString and SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_NumRelAdm_RelProc As String
        Get
            If Me.IsColumnNull(ColumnNames.NumRelAdm_RelProc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumRelAdm_RelProc, ColumnNames.NumRelAdm_RelProc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumRelAdm_RelProc)
            Else
                Me.NumRelAdm_RelProc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
#End Region

#End Region

    ''' <summary>
    ''' Creates the WhereClause once per entity. Conditions registered through it stay on the base
    ''' Query until WhereClauseReset flushes them.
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
    ''' Creates the AggregateClause once per entity. Its parameters stay on the base Query until
    ''' AggregateClauseReset flushes them.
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
    ''' Builds the INSERT from the parameters that CreateParameters appends. Each parameter name
    ''' without its "@" becomes a bracketed column, and each gets one positional "?", so the values
    ''' are bound in the append order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim c1 As StringBuilder = New StringBuilder()
        Dim c2 As StringBuilder = New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        Dim p As UAUADODB.Parameter
        ' With the seven parameters, c1 ends as
        ' "[Empresa_RelProc],[ObraProc_RelProc],…,[NumRelAdm_RelProc]," and c2 as
        ' "?,?,?,?,?,?,?,". The trailing comma is trimmed below.
        For Each p In cmd.Parameters
            c1.Append("[")
            c1.Append(p.Name.Replace("@", ""))
            c1.Append("],")
            c2.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the last comma. An empty builder would give a length of -1
        ' and throw; CreateParameters always appends seven parameters, so the builders are never
        ' empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
            Me.QuerySource, c1.ToString(0, c1.Length - 1), _
            c2.ToString(0, c2.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' GetSQLUpdate receives cmd.Parameters as its only input, so the parameters must be appended
    ''' before the text is built.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' The DELETE uses the same seven key parameters. They are declared through
    ''' CriaDeclaracaoParametros ahead of the DELETE text, and the row filter comes from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The append order matches CreateParameters and LoadByPrimaryKey. The declaration text
        ' built from this collection follows the same order.
        cmd.Parameters.Append(_RelAdmObraProc.Parameters.Empresa_RelProc)
        cmd.Parameters.Append(_RelAdmObraProc.Parameters.ObraProc_RelProc)
        cmd.Parameters.Append(_RelAdmObraProc.Parameters.NumProc_RelProc)
        cmd.Parameters.Append(_RelAdmObraProc.Parameters.NumParc_RelProc)
        cmd.Parameters.Append(_RelAdmObraProc.Parameters.NumNfe_RelProc)
        cmd.Parameters.Append(_RelAdmObraProc.Parameters.ObraRelAdm_RelProc)
        cmd.Parameters.Append(_RelAdmObraProc.Parameters.NumRelAdm_RelProc)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' "&=" keeps the declaration text in front of the DELETE in a single batch.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends all seven mapped columns, and every one of them is also a key column, so the INSERT
    ''' and UPDATE commands carry the full key.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_RelAdmObraProc.Parameters.Empresa_RelProc)
        cmd.Parameters.Append(_RelAdmObraProc.Parameters.ObraProc_RelProc)
        cmd.Parameters.Append(_RelAdmObraProc.Parameters.NumProc_RelProc)
        cmd.Parameters.Append(_RelAdmObraProc.Parameters.NumParc_RelProc)
        cmd.Parameters.Append(_RelAdmObraProc.Parameters.NumNfe_RelProc)
        cmd.Parameters.Append(_RelAdmObraProc.Parameters.ObraRelAdm_RelProc)
        cmd.Parameters.Append(_RelAdmObraProc.Parameters.NumRelAdm_RelProc)

    End Sub

    ''' <summary>
    ''' Lists the seven key columns in alphabetical order. This is the argument order of
    ''' LoadByPrimaryKey, Delete and ValidaDELETE, not the order in which CreateParameters appends
    ''' them.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Empresa_RelProc", "NumNfe_RelProc", "NumParc_RelProc", "NumProc_RelProc", "NumRelAdm_RelProc", "ObraProc_RelProc", "ObraRelAdm_RelProc"}

    End Function

    ''' <summary>
    ''' Positions the cursor by walking from the first row, so the cost grows with Index. Index 0 or
    ''' less gives the first row. Index 2 gives two MoveNext calls, which lands on the third row.
    ''' Index equal to or above RowCount moves RowCount - 1 times from the start and ends on the
    ''' last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' RowCount is checked first. On an empty recordset, any Index of 0 or more takes this
        ' branch, rewinds, and makes no moves because the loop runs from 0 to -2.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' A negative Index on an empty recordset lands here and only rewinds.
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins only on the first read. Later reads return
    ''' the same list, so joins added through it accumulate.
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

#Region "Validation and Maintenance"
    ''' <summary>
    ''' Throw with no operand rethrows the caught exception and keeps its original stack trace. The
    ''' only check applied is ValidaDadosNotNull.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRelAdmObraProcInfo As RelAdmObraProcInfo)
        Try
            ValidaDadosNotNull(objRelAdmObraProcInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_RelProc As Int16, ByVal NumNfe_RelProc As Int32, ByVal NumParc_RelProc As Int16, ByVal NumProc_RelProc As Int32, ByVal NumRelAdm_RelProc As Int32, ByVal ObraProc_RelProc As String, ByVal ObraRelAdm_RelProc As String)
    End Sub

    ''' <summary>
    ''' Collects the name of each string key field that is Nothing into one comma-terminated list
    ''' and throws a single ExceptionValoresInvalidos for all of them. The numeric keys are value
    ''' types and are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRelAdmObraProcInfo As RelAdmObraProcInfo)
        Dim campos As String = ""
        Try
            If objRelAdmObraProcInfo.ObraProc_RelProc Is Nothing Then
                campos &= "ObraProc_RelProc,"
            End If
            If objRelAdmObraProcInfo.ObraRelAdm_RelProc Is Nothing Then
                campos &= "ObraRelAdm_RelProc,"
            End If
            ' Example: if both fields are Nothing, campos is
            ' "ObraProc_RelProc,ObraRelAdm_RelProc," with its trailing comma. An empty string is
            ' not Nothing and passes.
            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works as add-or-update within the loaded rows. If rows are loaded and FindByPrimaryKey
    ''' leaves the view on a row, that row is overwritten. If the view ends at EOF, or nothing is
    ''' loaded, a new row is added first. The seven values are then copied from the info.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRelAdmObraProcInfo As RelAdmObraProcInfo)
        Try
            ValidaDados(objRelAdmObraProcInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objRelAdmObraProcInfo)
                ' At EOF after the search, no loaded row matched the info's key, so a new row is
                ' appended.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The key fields are written even when an existing row was found, using the same
            ' values that matched it.
            Me.Empresa_RelProc = objRelAdmObraProcInfo.Empresa_RelProc
            Me.ObraProc_RelProc = objRelAdmObraProcInfo.ObraProc_RelProc
            Me.NumProc_RelProc = objRelAdmObraProcInfo.NumProc_RelProc
            Me.NumParc_RelProc = objRelAdmObraProcInfo.NumParc_RelProc
            Me.NumNfe_RelProc = objRelAdmObraProcInfo.NumNfe_RelProc
            Me.ObraRelAdm_RelProc = objRelAdmObraProcInfo.ObraRelAdm_RelProc
            Me.NumRelAdm_RelProc = objRelAdmObraProcInfo.NumRelAdm_RelProc
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then passes the whole info to the base Insert. A validation failure throws before
    ''' the base Insert is reached.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objRelAdmObraProcInfo As RelAdmObraProcInfo)
        Try
            ValidaDados(objRelAdmObraProcInfo)
            MyBase.Insert(objRelAdmObraProcInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert, then the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objRelAdmObraProcInfo As RelAdmObraProcInfo)
        Try
            ValidaDados(objRelAdmObraProcInfo)
            MyBase.Alter(objRelAdmObraProcInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the seven arguments into a new info and delegates to the Info overload, so both
    ''' overloads share the cleanup of the loaded view.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_RelProc As Int16, ByVal NumNfe_RelProc As Int32, ByVal NumParc_RelProc As Int16, ByVal NumProc_RelProc As Int32, ByVal NumRelAdm_RelProc As Int32, ByVal ObraProc_RelProc As String, ByVal ObraRelAdm_RelProc As String)
        Try
            ValidaDELETE(Empresa_RelProc, NumNfe_RelProc, NumParc_RelProc, NumProc_RelProc, NumRelAdm_RelProc, ObraProc_RelProc, ObraRelAdm_RelProc)
            Dim info As RelAdmObraProcInfo = New RelAdmObraProcInfo()
            info.Empresa_RelProc = Empresa_RelProc
            info.ObraProc_RelProc = ObraProc_RelProc
            info.NumProc_RelProc = NumProc_RelProc
            info.NumParc_RelProc = NumParc_RelProc
            info.NumNfe_RelProc = NumNfe_RelProc
            info.ObraRelAdm_RelProc = ObraRelAdm_RelProc
            info.NumRelAdm_RelProc = NumRelAdm_RelProc
            Delete(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After the base Delete, the matching row is also removed from the loaded recordset when it is
    ''' present. The search is bracketed by ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro, so
    ''' the view's position and filter are saved before it and restored after it.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objRelAdmObraProcInfo As RelAdmObraProcInfo)
        Try
            ValidaDELETE(objRelAdmObraProcInfo.Empresa_RelProc, objRelAdmObraProcInfo.NumNfe_RelProc, objRelAdmObraProcInfo.NumParc_RelProc, objRelAdmObraProcInfo.NumProc_RelProc, objRelAdmObraProcInfo.NumRelAdm_RelProc, objRelAdmObraProcInfo.ObraProc_RelProc, objRelAdmObraProcInfo.ObraRelAdm_RelProc)
            MyBase.Delete(objRelAdmObraProcInfo)
            ' Skipped when nothing is loaded, so deleting through an empty entity only calls the
            ' base Delete.
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search uses a new info that holds the same seven key values as the argument.
                Dim info As RelAdmObraProcInfo = New RelAdmObraProcInfo()
                info.Empresa_RelProc = objRelAdmObraProcInfo.Empresa_RelProc
                info.ObraProc_RelProc = objRelAdmObraProcInfo.ObraProc_RelProc
                info.NumProc_RelProc = objRelAdmObraProcInfo.NumProc_RelProc
                info.NumParc_RelProc = objRelAdmObraProcInfo.NumParc_RelProc
                info.NumNfe_RelProc = objRelAdmObraProcInfo.NumNfe_RelProc
                info.ObraRelAdm_RelProc = objRelAdmObraProcInfo.ObraRelAdm_RelProc
                info.NumRelAdm_RelProc = objRelAdmObraProcInfo.NumRelAdm_RelProc
                MyBase.FindByPrimaryKey(info)
                ' At EOF there is no local copy and nothing is removed. Otherwise only the current
                ' row is deleted, and AcceptChanges is applied to that row alone.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was found, so whenever no exception is thrown the
                ' saved position and filter are restored.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new RelAdmObraProcInfo from the seven typed properties of the current row. The
    ''' values are copied, so changing the info later does not change the row.
    ''' </summary>
    Public Function GetInfoData() As RelAdmObraProcInfo
        Dim info As RelAdmObraProcInfo = New RelAdmObraProcInfo()
        ' The copy is skipped when BOF or EOF is true, which ADO reports when there is no current
        ' row. In that case the returned info keeps its default values and is never Nothing.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            info.Empresa_RelProc = Me.Empresa_RelProc
            info.ObraProc_RelProc = Me.ObraProc_RelProc
            info.NumProc_RelProc = Me.NumProc_RelProc
            info.NumParc_RelProc = Me.NumParc_RelProc
            info.NumNfe_RelProc = Me.NumNfe_RelProc
            info.ObraRelAdm_RelProc = Me.ObraRelAdm_RelProc
            info.NumRelAdm_RelProc = Me.NumRelAdm_RelProc
        End If
        Return info
    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read with the column's "@" name, SQL type
    ''' and size. The size is 0 for the numeric columns and 5 for the two VarChar columns.
    ''' GetInsertCommand strips the "@" from these names to get the column names.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_RelProc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_RelProc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ObraProc_RelProc() As UAUADODB.Parameter
            Get
                ' VarChar with size 5; the two string keys are the only parameters given a
                ' non-zero size.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_RelProc", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumProc_RelProc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_RelProc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumParc_RelProc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_RelProc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumNfe_RelProc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumNfe_RelProc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ObraRelAdm_RelProc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraRelAdm_RelProc", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumRelAdm_RelProc() As UAUADODB.Parameter
            Get
                ' The Int parameters here and for NumProc_RelProc and NumNfe_RelProc use size 0,
                ' like the SmallInt ones.
                Return UAUADODBUtil.CriaADODBAParameter("@NumRelAdm_RelProc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Gives COM callers the column names as instance properties, because ColumnNames is marked
    ''' ComVisible(False). Each value must stay equal to the matching ColumnNames constant.
    ''' </summary>
    <ComClass()> _
    Public Class RelAdmObraProcColumnNames

        Public ReadOnly Property Empresa_RelProc() As String
            Get
                Return "Empresa_RelProc"
            End Get
        End Property
        Public ReadOnly Property ObraProc_RelProc() As String
            Get
                Return "ObraProc_RelProc"
            End Get
        End Property
        Public ReadOnly Property NumProc_RelProc() As String
            Get
                Return "NumProc_RelProc"
            End Get
        End Property
        Public ReadOnly Property NumParc_RelProc() As String
            Get
                Return "NumParc_RelProc"
            End Get
        End Property
        Public ReadOnly Property NumNfe_RelProc() As String
            Get
                Return "NumNfe_RelProc"
            End Get
        End Property
        Public ReadOnly Property ObraRelAdm_RelProc() As String
            Get
                Return "ObraRelAdm_RelProc"
            End Get
        End Property
        Public ReadOnly Property NumRelAdm_RelProc() As String
            Get
                Return "NumRelAdm_RelProc"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column names used by the typed properties, the NULL checks and the where, aggregate and join
    ''' parameters. Each value equals its Parameters name without the "@".
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Empresa_RelProc As String = "Empresa_RelProc"
        Public Const ObraProc_RelProc As String = "ObraProc_RelProc"
        Public Const NumProc_RelProc As String = "NumProc_RelProc"
        Public Const NumParc_RelProc As String = "NumParc_RelProc"
        Public Const NumNfe_RelProc As String = "NumNfe_RelProc"
        Public Const ObraRelAdm_RelProc As String = "ObraRelAdm_RelProc"
        Public Const NumRelAdm_RelProc As String = "NumRelAdm_RelProc"
    End Class
#End Region

#Region "StoredProperties"
    ''' <summary>
    ''' Private holder with one settable Field per column. The entity keeps a single instance of it
    ''' in the fields field.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_RelProc() As UAUADODB.Field
            Get
                Return _Empresa_RelProc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Empresa_RelProc = Value
            End Set
        End Property

        Public Property ObraProc_RelProc() As UAUADODB.Field
            Get
                Return _ObraProc_RelProc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ObraProc_RelProc = Value
            End Set
        End Property

        Public Property NumProc_RelProc() As UAUADODB.Field
            Get
                Return _NumProc_RelProc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumProc_RelProc = Value
            End Set
        End Property

        Public Property NumParc_RelProc() As UAUADODB.Field
            Get
                Return _NumParc_RelProc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumParc_RelProc = Value
            End Set
        End Property

        Public Property NumNfe_RelProc() As UAUADODB.Field
            Get
                Return _NumNfe_RelProc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumNfe_RelProc = Value
            End Set
        End Property

        Public Property ObraRelAdm_RelProc() As UAUADODB.Field
            Get
                Return _ObraRelAdm_RelProc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ObraRelAdm_RelProc = Value
            End Set
        End Property

        Public Property NumRelAdm_RelProc() As UAUADODB.Field
            Get
                Return _NumRelAdm_RelProc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumRelAdm_RelProc = Value
            End Set
        End Property

        ''' <summary>
        ''' Backing slots start as Nothing. No code in this class assigns them directly; they are
        ''' only passed to GetField.
        ''' </summary>
        Private _Empresa_RelProc As UAUADODB.Field
        Private _ObraProc_RelProc As UAUADODB.Field
        Private _NumProc_RelProc As UAUADODB.Field
        Private _NumParc_RelProc As UAUADODB.Field
        Private _NumNfe_RelProc As UAUADODB.Field
        Private _ObraRelAdm_RelProc As UAUADODB.Field
        Private _NumRelAdm_RelProc As UAUADODB.Field

    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Each column property caches the WhereParameter it gets from TearOff, so repeated reads reuse
    ''' one condition. Reading TearOff directly registers a new condition on every read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once and kept across WhereClauseReset; its only state is the reference back to
        ''' this clause.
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
        ''' The first read registers an Equal condition on Empresa_RelProc with the query. Later
        ''' reads return that same object until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_RelProc() As WhereParameter
            Get
                If _Empresa_RelProc_W Is Nothing Then
                    _Empresa_RelProc_W = TearOff.Empresa_RelProc
                End If
                Return _Empresa_RelProc_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Empresa_RelProc. The condition carries the VarChar(5) parameter from
        ''' Parameters.ObraProc_RelProc.
        ''' </summary>
        Public ReadOnly Property ObraProc_RelProc() As WhereParameter
            Get
                If _ObraProc_RelProc_W Is Nothing Then
                    _ObraProc_RelProc_W = TearOff.ObraProc_RelProc
                End If
                Return _ObraProc_RelProc_W
            End Get
        End Property

        Public ReadOnly Property NumProc_RelProc() As WhereParameter
            Get
                If _NumProc_RelProc_W Is Nothing Then
                    _NumProc_RelProc_W = TearOff.NumProc_RelProc
                End If
                Return _NumProc_RelProc_W
            End Get
        End Property

        Public ReadOnly Property NumParc_RelProc() As WhereParameter
            Get
                If _NumParc_RelProc_W Is Nothing Then
                    _NumParc_RelProc_W = TearOff.NumParc_RelProc
                End If
                Return _NumParc_RelProc_W
            End Get
        End Property

        Public ReadOnly Property NumNfe_RelProc() As WhereParameter
            Get
                If _NumNfe_RelProc_W Is Nothing Then
                    _NumNfe_RelProc_W = TearOff.NumNfe_RelProc
                End If
                Return _NumNfe_RelProc_W
            End Get
        End Property

        Public ReadOnly Property ObraRelAdm_RelProc() As WhereParameter
            Get
                If _ObraRelAdm_RelProc_W Is Nothing Then
                    _ObraRelAdm_RelProc_W = TearOff.ObraRelAdm_RelProc
                End If
                Return _ObraRelAdm_RelProc_W
            End Get
        End Property

        ''' <summary>
        ''' The last cached where condition. WhereClauseReset clears it together with the other six.
        ''' </summary>
        Public ReadOnly Property NumRelAdm_RelProc() As WhereParameter
            Get
                If _NumRelAdm_RelProc_W Is Nothing Then
                    _NumRelAdm_RelProc_W = TearOff.NumRelAdm_RelProc
                End If
                Return _NumRelAdm_RelProc_W
            End Get
        End Property

        ''' <summary>
        ''' Clearing the caches together with FlushWhereParameters keeps them in step. If only the
        ''' query were flushed, the properties would return parameters the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_RelProc_W = Nothing
            _ObraProc_RelProc_W = Nothing
            _NumProc_RelProc_W = Nothing
            _NumParc_RelProc_W = Nothing
            _NumNfe_RelProc_W = Nothing
            _ObraRelAdm_RelProc_W = Nothing
            _NumRelAdm_RelProc_W = Nothing
            ' Reaches the query through the entity given to the constructor, the same entity the
            ' tear-off registers conditions on.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Empresa_RelProc_W As WhereParameter = Nothing
        Private _ObraProc_RelProc_W As WhereParameter = Nothing
        Private _NumProc_RelProc_W As WhereParameter = Nothing
        Private _NumParc_RelProc_W As WhereParameter = Nothing
        Private _NumNfe_RelProc_W As WhereParameter = Nothing
        Private _ObraRelAdm_RelProc_W As WhereParameter = Nothing
        Private _NumRelAdm_RelProc_W As WhereParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

#Region "TearOff's"
        ''' <summary>
        ''' Every property read builds a new WhereParameter with the Equal operand and adds it to
        ''' the entity's Query under QuerySource. Two reads of the same property register two
        ''' conditions on that column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_RelProc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_RelProc, Parameters.Empresa_RelProc, WhereParameter.Operand.Equal)
                    ' The condition is registered before it is returned, so setting its value
                    ' afterwards changes a parameter the query already holds.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_RelProc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc_RelProc, Parameters.ObraProc_RelProc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_RelProc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_RelProc, Parameters.NumProc_RelProc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_RelProc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_RelProc, Parameters.NumParc_RelProc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNfe_RelProc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNfe_RelProc, Parameters.NumNfe_RelProc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraRelAdm_RelProc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraRelAdm_RelProc, Parameters.ObraRelAdm_RelProc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRelAdm_RelProc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRelAdm_RelProc, Parameters.NumRelAdm_RelProc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause: each column property caches an AggregateParameter from TearOff until
    ''' AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once and kept across AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers an aggregate on Empresa_RelProc; later reads return the cached
        ''' object.
        ''' </summary>
        Public ReadOnly Property Empresa_RelProc() As AggregateParameter
            Get
                If _Empresa_RelProc_W Is Nothing Then
                    _Empresa_RelProc_W = TearOff.Empresa_RelProc
                End If
                Return _Empresa_RelProc_W
            End Get
        End Property

        Public ReadOnly Property ObraProc_RelProc() As AggregateParameter
            Get
                If _ObraProc_RelProc_W Is Nothing Then
                    _ObraProc_RelProc_W = TearOff.ObraProc_RelProc
                End If
                Return _ObraProc_RelProc_W
            End Get
        End Property

        Public ReadOnly Property NumProc_RelProc() As AggregateParameter
            Get
                If _NumProc_RelProc_W Is Nothing Then
                    _NumProc_RelProc_W = TearOff.NumProc_RelProc
                End If
                Return _NumProc_RelProc_W
            End Get
        End Property

        Public ReadOnly Property NumParc_RelProc() As AggregateParameter
            Get
                If _NumParc_RelProc_W Is Nothing Then
                    _NumParc_RelProc_W = TearOff.NumParc_RelProc
                End If
                Return _NumParc_RelProc_W
            End Get
        End Property

        Public ReadOnly Property NumNfe_RelProc() As AggregateParameter
            Get
                If _NumNfe_RelProc_W Is Nothing Then
                    _NumNfe_RelProc_W = TearOff.NumNfe_RelProc
                End If
                Return _NumNfe_RelProc_W
            End Get
        End Property

        Public ReadOnly Property ObraRelAdm_RelProc() As AggregateParameter
            Get
                If _ObraRelAdm_RelProc_W Is Nothing Then
                    _ObraRelAdm_RelProc_W = TearOff.ObraRelAdm_RelProc
                End If
                Return _ObraRelAdm_RelProc_W
            End Get
        End Property

        Public ReadOnly Property NumRelAdm_RelProc() As AggregateParameter
            Get
                If _NumRelAdm_RelProc_W Is Nothing Then
                    _NumRelAdm_RelProc_W = TearOff.NumRelAdm_RelProc
                End If
                Return _NumRelAdm_RelProc_W
            End Get
        End Property

        ''' <summary>
        ''' Drops the cached parameters and flushes the query's aggregate list together, so the next
        ''' property read registers a new aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_RelProc_W = Nothing
            _ObraProc_RelProc_W = Nothing
            _NumProc_RelProc_W = Nothing
            _NumParc_RelProc_W = Nothing
            _NumNfe_RelProc_W = Nothing
            _ObraRelAdm_RelProc_W = Nothing
            _NumRelAdm_RelProc_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Empresa_RelProc_W As AggregateParameter = Nothing
        Private _ObraProc_RelProc_W As AggregateParameter = Nothing
        Private _NumProc_RelProc_W As AggregateParameter = Nothing
        Private _NumParc_RelProc_W As AggregateParameter = Nothing
        Private _NumNfe_RelProc_W As AggregateParameter = Nothing
        Private _ObraRelAdm_RelProc_W As AggregateParameter = Nothing
        Private _NumRelAdm_RelProc_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each read builds a new AggregateParameter and adds it through AddAggregateParameter.
        ''' Unlike the where path, QuerySource is not passed.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_RelProc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_RelProc, Parameters.Empresa_RelProc)
                    ' Registered at once, like the where tear-off, so reading a tear-off property
                    ' twice adds two aggregates on the same column.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_RelProc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc_RelProc, Parameters.ObraProc_RelProc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_RelProc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_RelProc, Parameters.NumProc_RelProc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_RelProc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_RelProc, Parameters.NumParc_RelProc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNfe_RelProc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNfe_RelProc, Parameters.NumNfe_RelProc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraRelAdm_RelProc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraRelAdm_RelProc, Parameters.ObraRelAdm_RelProc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRelAdm_RelProc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRelAdm_RelProc, Parameters.NumRelAdm_RelProc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

    End Class
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. Conditions live in its JoinConditions
    ''' dictionary, keyed by column text; the _J fields only cache the conditions this wrapper has
    ''' already fetched.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built on first read from the wrapped JoinParameter, not from this clause, so the
        ''' tear-off and AddJoinCondition write to the same dictionary.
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
        ''' Adds a column of the joined table to the result; the work is delegated entirely to the
        ''' JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears the result columns added through AddResultColumn; the join conditions are left in
        ''' place.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the shared dictionary and the local caches together, so the column properties
        ''' create fresh conditions on their next read.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_RelProc_J = Nothing
            Me._ObraProc_RelProc_J = Nothing
            Me._NumProc_RelProc_J = Nothing
            Me._NumParc_RelProc_J = Nothing
            Me._NumNfe_RelProc_J = Nothing
            Me._ObraRelAdm_RelProc_J = Nothing
            Me._NumRelAdm_RelProc_J = Nothing
        End Sub

        ''' <summary>
        ''' The condition is created with Operand and with ColumnParameter as its value parameter. An
        ''' existing condition for the same column text is returned unchanged.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            ' Key example for parameter "@NumNfe_RelProc": with no FromJoinClause the key is
            ' "NumNfe_RelProc", the same key the tear-off properties use. With a FromJoinClause
            ' whose JoinedAlias is R, the key is "[R].[NumNfe_RelProc]", which is a separate
            ' entry.
            Dim Col As String
            If FromJoinClause Is Nothing Then
                Col = ColumnParameter.Name.Replace("@", "")
            Else
                Col = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            Dim jc As JoinCondition
            If Me._joinparameter.JoinConditions.ContainsKey(Col) Then
                jc = Me._joinparameter.JoinConditions(Col)
            Else
                ' Unlike the tear-off conditions, which pass "RelAdmObraProc" as the last
                ' argument, this condition is created with Nothing there.
                jc = New JoinCondition(Col, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If
            Return jc
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on each lookup, so a
        ''' fresh wrapper finds a stored condition again through the dictionary, not through this
        ''' cache.
        ''' </summary>
        Public ReadOnly Property Empresa_RelProc() As JoinCondition
            Get
                If _Empresa_RelProc_J Is Nothing Then
                    _Empresa_RelProc_J = TearOff.Empresa_RelProc
                End If
                Return _Empresa_RelProc_J
            End Get
        End Property

        ''' <summary>
        ''' Same pattern as Empresa_RelProc, for the VarChar key column.
        ''' </summary>
        Public ReadOnly Property ObraProc_RelProc() As JoinCondition
            Get
                If _ObraProc_RelProc_J Is Nothing Then
                    _ObraProc_RelProc_J = TearOff.ObraProc_RelProc
                End If
                Return _ObraProc_RelProc_J
            End Get
        End Property

        Public ReadOnly Property NumProc_RelProc() As JoinCondition
            Get
                If _NumProc_RelProc_J Is Nothing Then
                    _NumProc_RelProc_J = TearOff.NumProc_RelProc
                End If
                Return _NumProc_RelProc_J
            End Get
        End Property

        Public ReadOnly Property NumParc_RelProc() As JoinCondition
            Get
                If _NumParc_RelProc_J Is Nothing Then
                    _NumParc_RelProc_J = TearOff.NumParc_RelProc
                End If
                Return _NumParc_RelProc_J
            End Get
        End Property

        Public ReadOnly Property NumNfe_RelProc() As JoinCondition
            Get
                If _NumNfe_RelProc_J Is Nothing Then
                    _NumNfe_RelProc_J = TearOff.NumNfe_RelProc
                End If
                Return _NumNfe_RelProc_J
            End Get
        End Property

        Public ReadOnly Property ObraRelAdm_RelProc() As JoinCondition
            Get
                If _ObraRelAdm_RelProc_J Is Nothing Then
                    _ObraRelAdm_RelProc_J = TearOff.ObraRelAdm_RelProc
                End If
                Return _ObraRelAdm_RelProc_J
            End Get
        End Property

        ''' <summary>
        ''' ClearJoinConditions resets this cache along with the other six.
        ''' </summary>
        Public ReadOnly Property NumRelAdm_RelProc() As JoinCondition
            Get
                If _NumRelAdm_RelProc_J Is Nothing Then
                    _NumRelAdm_RelProc_J = TearOff.NumRelAdm_RelProc
                End If
                Return _NumRelAdm_RelProc_J
            End Get
        End Property

        Private _Empresa_RelProc_J As JoinCondition = Nothing
        Private _ObraProc_RelProc_J As JoinCondition = Nothing
        Private _NumProc_RelProc_J As JoinCondition = Nothing
        Private _NumParc_RelProc_J As JoinCondition = Nothing
        Private _NumNfe_RelProc_J As JoinCondition = Nothing
        Private _ObraRelAdm_RelProc_J As JoinCondition = Nothing
        Private _NumRelAdm_RelProc_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

#Region "JoinParameters TearOff's"
        ''' <summary>
        ''' Looks up each column's condition in the JoinParameter's dictionary by bare column name
        ''' and creates one only when it is absent, using Equal and the table name "RelAdmObraProc".
        ''' Repeated reads therefore return the same condition.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_RelProc() As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' The lookup key equals the ColumnNames constant. A condition added earlier by
                    ' AddJoinCondition without a FromJoinClause is found here and returned instead
                    ' of a new one.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_RelProc) Then
                        where = Me._clause.JoinConditions(ColumnNames.Empresa_RelProc)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_RelProc, Parameters.Empresa_RelProc, "", WhereParameter.Operand.Equal, False, Nothing, "RelAdmObraProc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property ObraProc_RelProc() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraProc_RelProc) Then
                        where = Me._clause.JoinConditions(ColumnNames.ObraProc_RelProc)
                    Else
                        where = New JoinCondition(ColumnNames.ObraProc_RelProc, Parameters.ObraProc_RelProc, "", WhereParameter.Operand.Equal, False, Nothing, "RelAdmObraProc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumProc_RelProc() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_RelProc) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumProc_RelProc)
                    Else
                        where = New JoinCondition(ColumnNames.NumProc_RelProc, Parameters.NumProc_RelProc, "", WhereParameter.Operand.Equal, False, Nothing, "RelAdmObraProc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumParc_RelProc() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParc_RelProc) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumParc_RelProc)
                    Else
                        where = New JoinCondition(ColumnNames.NumParc_RelProc, Parameters.NumParc_RelProc, "", WhereParameter.Operand.Equal, False, Nothing, "RelAdmObraProc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumNfe_RelProc() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumNfe_RelProc) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumNfe_RelProc)
                    Else
                        where = New JoinCondition(ColumnNames.NumNfe_RelProc, Parameters.NumNfe_RelProc, "", WhereParameter.Operand.Equal, False, Nothing, "RelAdmObraProc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property ObraRelAdm_RelProc() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraRelAdm_RelProc) Then
                        where = Me._clause.JoinConditions(ColumnNames.ObraRelAdm_RelProc)
                    Else
                        where = New JoinCondition(ColumnNames.ObraRelAdm_RelProc, Parameters.ObraRelAdm_RelProc, "", WhereParameter.Operand.Equal, False, Nothing, "RelAdmObraProc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumRelAdm_RelProc() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumRelAdm_RelProc) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumRelAdm_RelProc)
                    Else
                        ' Created and stored only on the first lookup for this column; later
                        ' lookups return it from the dictionary.
                        where = New JoinCondition(ColumnNames.NumRelAdm_RelProc, Parameters.NumRelAdm_RelProc, "", WhereParameter.Operand.Equal, False, Nothing, "RelAdmObraProc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
#End Region

    End Class

    ''' <summary>
    ''' Typed indexer over ListJoinsParameter that returns JoinClause wrappers for the stored join
    ''' parameters.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list, so callers must check before
        ''' chaining. Each read wraps the stored JoinParameter in a new JoinClause.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clause As JoinClause = Nothing
                If MyBase.Contains(JoinedAlias) Then
                    clause = New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return clause
            End Get
        End Property

    End Class
#End Region

End Class
