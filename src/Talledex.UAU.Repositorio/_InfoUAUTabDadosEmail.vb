' Compiled only when MANUTENCAO is 0, this abstract entity maps the InfoUAUTabDadosEmail table
' onto an ADO recordset: a composite key of two integer columns plus two string columns. Typed
' properties and empty-string-as-null variants read and write the current row. Whole rows move in
' and out through InfoUAUTabDadosEmailInfo objects via AddNew, Insert, Alter, Delete and
' GetInfoData, with validation first. Insert, update and delete commands are assembled from the
' shared Parameters factory. The Where, Aggregate and Joins helpers are created on first use and
' register their filters on the base Query, and their reset methods clear them again.
#If MANUTENCAO = 0 Then

Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices


''' <summary>
''' Description: Properties, making it easier to work with the query results and stored procedure parameters.
''' </summary>
Public MustInherit Class _InfoUAUTabDadosEmail : Inherits SqlClientEntity

    ''' <summary>
    ''' One Field slot per column; every typed and string-form accessor passes its slot, together
    ''' with the matching ColumnNames constant, to GetField.
    ''' </summary>
    Private fields As _InfoUAUTabDadosEmail.MyFields = New _InfoUAUTabDadosEmail.MyFields()

#Region "Where Clause"
    ''' <summary>
    ''' Created on first read of Where and then kept, so every caller shares one clause and its
    ''' cached parameters.
    ''' </summary>
    Private _whereClause As _InfoUAUTabDadosEmail.WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    Private _aggregateClause As _InfoUAUTabDadosEmail.AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Created on first read of Joins, which is also the point where it is handed to the base
    ''' Query.
    ''' </summary>
    Private _joins As _InfoUAUTabDadosEmail.JoinsProxy = Nothing

    ''' <summary>
    ''' QuerySource is the table name used by every SQL string built below and by each where
    ''' parameter the clause registers.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "InfoUAUTabDadosEmail"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row and column of the table; the name is not bracketed here, unlike the other
    ''' statements in this class.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource))
    End Function

    ''' <summary>
    ''' The composite key is passed as two named parameters, added in the same order as
    ''' GetPrimaryKeyFields lists them: NumIagd_ITabCons first, then Num_ITabcons.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( _
                    ByVal NumIagd_ITabCons As Integer, _
                    ByVal Num_ITabcons As Integer) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim strWhereAux As String = ""
        parameters.Add(_InfoUAUTabDadosEmail.Parameters.NumIagd_ITabCons, NumIagd_ITabCons)
        parameters.Add(_InfoUAUTabDadosEmail.Parameters.Num_ITabcons, Num_ITabcons)

        ' Builds the parameter declaration prefix from the dictionary; the SELECT text is appended
        ' to it.
        Dim strSqlDeclare As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        Dim strSqlInsert As String = strSqlDeclare & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhereAux
        ' strWhereAux was still empty when strSqlInsert was built, so the key condition is added
        ' only in the final concatenation on the next line, after the "WHERE" keyword.
        strWhereAux = MyBase.GetWherePrimaryKey()

        ' Returns the Boolean result of LoadFromSql, with the composite-key parameters supplied
        ' for the key condition.
        Return MyBase.LoadFromSql(strSqlInsert + strWhereAux, parameters)
    End Function

    ''' <summary>
    ''' Cached wrapper returned by ColumnNamesCOM, created on first call and reused afterwards.
    ''' </summary>
    Private wu As _InfoUAUTabDadosEmail.InfoUAUTabDadosEmailColumnNames

    ''' <summary>
    ''' Gives COM clients the column names as instance properties, because shared constants such as
    ''' those in ColumnNames are not exposed through COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As _InfoUAUTabDadosEmail.InfoUAUTabDadosEmailColumnNames
       If wu Is Nothing Then
         wu = New _InfoUAUTabDadosEmail.InfoUAUTabDadosEmailColumnNames()
       End If
       Return wu
    End Function



    ''' <summary>
    ''' Reads and writes the current row's value through GetField; the s_ variants below add the
    ''' null handling that this typed form does not have.
    ''' </summary>
    Public Overridable Property NumIagd_ITabCons() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumIagd_ITabCons, _InfoUAUTabDadosEmail.ColumnNames.NumIagd_ITabCons))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumIagd_ITabCons, _InfoUAUTabDadosEmail.ColumnNames.NumIagd_ITabCons), Value)
        End Set
    End Property

    Public Overridable Property Num_ITabcons() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_ITabcons, _InfoUAUTabDadosEmail.ColumnNames.Num_ITabcons))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_ITabcons, _InfoUAUTabDadosEmail.ColumnNames.Num_ITabcons), Value)
        End Set
    End Property

    Public Overridable Property Coluna_ITabCons() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Coluna_ITabCons, _InfoUAUTabDadosEmail.ColumnNames.Coluna_ITabCons))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Coluna_ITabCons, _InfoUAUTabDadosEmail.ColumnNames.Coluna_ITabCons), Value)
        End Set
    End Property

    Public Overridable Property Alias_ITabCons() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Alias_ITabCons, _InfoUAUTabDadosEmail.ColumnNames.Alias_ITabCons))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Alias_ITabCons, _InfoUAUTabDadosEmail.ColumnNames.Alias_ITabCons), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of the column: a null column reads as an empty string, and an empty string
    ''' written here sets the column to null, so the two round-trip.
    ''' </summary>
    Public Overridable Property s_NumIagd_ITabCons() As String
        Get
            If Me.IsColumnNull(_InfoUAUTabDadosEmail.ColumnNames.NumIagd_ITabCons) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumIagd_ITabCons, _InfoUAUTabDadosEmail.ColumnNames.NumIagd_ITabCons))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also nulls the column.
            If String.Empty = Value Then
                Me.SetColumnNull(_InfoUAUTabDadosEmail.ColumnNames.NumIagd_ITabCons)
            Else
                ' Non-empty text is converted by SetIntegerAsString and then stored through the
                ' typed property, so it takes the same write path as an integer assignment.
                Me.NumIagd_ITabCons = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_ITabcons() As String
        Get
            If Me.IsColumnNull(_InfoUAUTabDadosEmail.ColumnNames.Num_ITabcons) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_ITabcons, _InfoUAUTabDadosEmail.ColumnNames.Num_ITabcons))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_InfoUAUTabDadosEmail.ColumnNames.Num_ITabcons)
            Else
                Me.Num_ITabcons = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping as the integer variants; a non-empty value passes through
    ''' SetStringAsString before being stored.
    ''' </summary>
    Public Overridable Property s_Coluna_ITabCons() As String
        Get
            If Me.IsColumnNull(_InfoUAUTabDadosEmail.ColumnNames.Coluna_ITabCons) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Coluna_ITabCons, _InfoUAUTabDadosEmail.ColumnNames.Coluna_ITabCons))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_InfoUAUTabDadosEmail.ColumnNames.Coluna_ITabCons)
            Else
                Me.Coluna_ITabCons = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Alias_ITabCons() As String
        Get
            If Me.IsColumnNull(_InfoUAUTabDadosEmail.ColumnNames.Alias_ITabCons) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Alias_ITabCons, _InfoUAUTabDadosEmail.ColumnNames.Alias_ITabCons))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_InfoUAUTabDadosEmail.ColumnNames.Alias_ITabCons)
            Else
                Me.Alias_ITabCons = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the single WhereClause bound to this entity; the parameters it hands out are added
    ''' to this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As _InfoUAUTabDadosEmail.WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New _InfoUAUTabDadosEmail.WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Works like Where, but registers aggregate parameters on the Query instead of filter
    ''' conditions.
    ''' </summary>
    Public ReadOnly Property Aggregate() As _InfoUAUTabDadosEmail.AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New _InfoUAUTabDadosEmail.AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a positional INSERT covering all four columns. Column names come from the parameter
    ''' names with "@" removed, and each column gets a "?" placeholder.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass
        Dim sbParam As New StringBuilder()
        Dim sbName As New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Fills cmd.Parameters in the fixed order set by CreateParameters; the column list and the
        ' placeholders follow that same order.
        Me.CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters
            sbName.Append("[")
            sbName.Append(p.Name.Replace("@", ""))
            sbName.Append("],")
            sbParam.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With the four parameters it yields
        ' INSERT INTO [InfoUAUTabDadosEmail]
        ' ([NumIagd_ITabCons],[Num_ITabcons],[Coluna_ITabCons],[Alias_ITabCons]) VALUES (?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbName.ToString(0, sbName.Length - 1), sbParam.ToString(0, sbParam.Length - 1))
        Return cmd

    End Function


    ''' <summary>
    ''' Uses the same four parameters as the insert; the UPDATE text itself comes from GetSQLUpdate
    ''' in the base class, built from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function


    ''' <summary>
    ''' Only the two key parameters are appended, so the delete targets a single row by its
    ''' composite key.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim cmdUpdate As Command = New CommandClass
        cmdUpdate.CommandType = CommandTypeEnum.adCmdText
        cmdUpdate.Parameters.Append(_InfoUAUTabDadosEmail.Parameters.NumIagd_ITabCons)
        cmdUpdate.Parameters.Append(_InfoUAUTabDadosEmail.Parameters.Num_ITabcons)

        ' Starts the command text with the parameter declarations, and the DELETE statement is
        ' concatenated after them.
        cmdUpdate.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdUpdate)

        ' The WHERE text comes from GetWherePrimaryKey, the same source LoadByPrimaryKey uses, so
        ' loading and deleting match rows the same way.
        cmdUpdate.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

        Return cmdUpdate

    End Function


    ''' <summary>
    ''' Defines the column order shared by the insert and update commands; adding a column needs a
    ''' new line here as well as new entries in Parameters and ColumnNames.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_InfoUAUTabDadosEmail.Parameters.NumIagd_ITabCons)
        cmd.Parameters.Append(_InfoUAUTabDadosEmail.Parameters.Num_ITabcons)
        cmd.Parameters.Append(_InfoUAUTabDadosEmail.Parameters.Coluna_ITabCons)
        cmd.Parameters.Append(_InfoUAUTabDadosEmail.Parameters.Alias_ITabCons)

    End Sub

    ''' <summary>
    ''' The returned names equal the ColumnNames constants for the two integer columns, forming the
    ''' composite key that the base class uses.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"NumIagd_ITabCons", "Num_ITabcons"}

    End Function

    ''' <summary>
    ''' Positions the recordset cursor on a zero-based row index by rewinding and then stepping
    ''' forward, so each call costs up to RowCount - 1 moves.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim I As Integer
        ' An index at or past RowCount moves RowCount - 1 times, which leaves the cursor on
        ' the last row. Zero or a negative index rewinds to the first row.
        If Index >= Me.RowCount Then
            Call Me.Rewind
            For I = 0 To (Me.RowCount - 2)
                Me.MoveNext()
            Next I
        ElseIf Index <= 0 Then
            Call Me.Rewind
        Else
            Call Me.Rewind
            ' For an index k between 1 and RowCount - 1, the loop moves k times; for example,
            ' index 3 rewinds and makes three moves, landing on the fourth row.
            For I = 0 To (Index - 1)
                Me.MoveNext()
            Next I
        End If
    End Sub

    ''' <summary>
    ''' The proxy is passed to Query.SetJoins only once, on the first read; later reads return the
    ''' same instance already attached to the query.
    ''' </summary>
    Public ReadOnly Property Joins() As _InfoUAUTabDadosEmail.JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New _InfoUAUTabDadosEmail.JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Runs the not-null checks; the Catch only rethrows, and a bare Throw keeps the original stack
    ''' trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objInfoUAUTabDadosEmailInfo As InfoUAUTabDadosEmailInfo)
        Try
            ValidaDadosNotNull(objInfoUAUTabDadosEmailInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumIagd_ITabCons As Integer, ByVal Num_ITabcons As Integer)
    End Sub

    ''' <summary>
    ''' Only the two string fields are checked, because the integer key fields are value types and
    ''' cannot be Nothing.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objInfoUAUTabDadosEmailInfo As InfoUAUTabDadosEmailInfo)
        Dim strCampos As String = ""
        Try
            If objInfoUAUTabDadosEmailInfo.Coluna_ITabCons Is Nothing Then
                strCampos &= "Coluna_ITabCons,"
            End If
            If objInfoUAUTabDadosEmailInfo.Alias_ITabCons Is Nothing Then
                strCampos &= "Alias_ITabCons,"
            End If
            ' Names of missing fields build up with a trailing comma; for example, when both
            ' fields are Nothing the exception receives "Coluna_ITabCons,Alias_ITabCons,".
            If strCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, then either reuses the loaded row that has the same key or appends a new
    ''' one, and finally copies all four values onto the current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objInfoUAUTabDadosEmailInfo As InfoUAUTabDadosEmailInfo)
        Try
            ValidaDados(objInfoUAUTabDadosEmailInfo)
            ' With no rows loaded there is nothing to search, so a new row is added straight away.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objInfoUAUTabDadosEmailInfo)
                ' EOF after the key search means no match was found, so a new row is added;
                ' otherwise the matching row stays current and its values are overwritten below,
                ' which avoids a duplicate key in memory.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            Me.NumIagd_ITabCons = objInfoUAUTabDadosEmailInfo.NumIagd_ITabCons
            Me.Num_ITabcons = objInfoUAUTabDadosEmailInfo.Num_ITabcons
            Me.Coluna_ITabCons = objInfoUAUTabDadosEmailInfo.Coluna_ITabCons
            Me.Alias_ITabCons = objInfoUAUTabDadosEmailInfo.Alias_ITabCons
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so an Info object with a null string field never
    ''' reaches the database call.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objInfoUAUTabDadosEmailInfo As InfoUAUTabDadosEmailInfo)
        Try
            ValidaDados(objInfoUAUTabDadosEmailInfo)
            MyBase.Insert(objInfoUAUTabDadosEmailInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert; the base Alter then works on the validated object.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objInfoUAUTabDadosEmailInfo As InfoUAUTabDadosEmailInfo)
        Try
            ValidaDados(objInfoUAUTabDadosEmailInfo)
            MyBase.Alter(objInfoUAUTabDadosEmailInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the two key values in a new Info object and routes the call through the Info overload,
    ''' so both overloads follow one path.
    ''' </summary>
    Public Overloads Sub Delete(ByVal NumIagd_ITabCons As Integer, ByVal Num_ITabcons As Integer)
        Try
            ValidaDELETE(NumIagd_ITabCons, Num_ITabcons)
            Dim objInfo As New InfoUAUTabDadosEmailInfo()
            objInfo.NumIagd_ITabCons = NumIagd_ITabCons
            objInfo.Num_ITabcons = Num_ITabcons
            Me.Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the row through the base Delete, then also removes it from the loaded recordset so
    ''' the in-memory data stays in step.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objInfoUAUTabDadosEmailInfo As InfoUAUTabDadosEmailInfo)
        Try
            ValidaDELETE(objInfoUAUTabDadosEmailInfo.NumIagd_ITabCons, objInfoUAUTabDadosEmailInfo.Num_ITabcons)
            MyBase.Delete(objInfoUAUTabDadosEmailInfo)
            ' The in-memory cleanup runs only when rows are loaded; with an empty recordset only
            ' the base delete takes place.
            If MyBase.RowCount <> 0 Then
                ' Saves the cursor position and filter before the key search moves them, and
                ' RestaurarPosicaoFiltro puts them back afterwards.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfo As New InfoUAUTabDadosEmailInfo()
                objInfo.NumIagd_ITabCons = objInfoUAUTabDadosEmailInfo.NumIagd_ITabCons
                objInfo.Num_ITabcons = objInfoUAUTabDadosEmailInfo.Num_ITabcons
                MyBase.FindByPrimaryKey(objInfo)
                ' Only a row that was found (not EOF) is deleted; AcceptChanges on the current row
                ' then commits that deletion locally.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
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
    ''' Copies the current row's four values into a new, separate Info object, so later changes to
    ''' that object do not affect the recordset.
    ''' </summary>
    Public Function GetInfoData() As InfoUAUTabDadosEmailInfo
        Dim objInfo As New InfoUAUTabDadosEmailInfo()
        ' With no current row, where EOF or BOF is true, an info object with no fields set is
        ' returned.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            objInfo.NumIagd_ITabCons = Me.NumIagd_ITabCons
            objInfo.Num_ITabcons = Me.Num_ITabcons
            objInfo.Coluna_ITabCons = Me.Coluna_ITabCons
            objInfo.Alias_ITabCons = Me.Alias_ITabCons
        End If
        Return objInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Factory for the ADO parameters shared by the command builders, the where and aggregate
    ''' clauses, and the join conditions.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class Parameters

        ''' <summary>
        ''' Calls CriaADODBAParameter on every read, with no caching; the integer parameters pass 0
        ''' as the size.
        ''' </summary>
        Public Shared ReadOnly Property NumIagd_ITabCons() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumIagd_ITabCons", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_ITabcons() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ITabcons", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' The string columns are declared as VarChar with a size of 255.
        ''' </summary>
        Public Shared ReadOnly Property Coluna_ITabCons() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Coluna_ITabCons", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property Alias_ITabCons() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Alias_ITabCons", SqlDbType.VarChar, 255)
            End Get
        End Property


    End Class
#End Region

    ''' <summary>
    ''' COM-visible mirror of ColumnNames, reached through ColumnNamesCOM; each property returns the
    ''' matching constant.
    ''' </summary>
    <ComClass()>
    Public Class InfoUAUTabDadosEmailColumnNames

        Public ReadOnly Property NumIagd_ITabCons() As String
            Get
                Return _InfoUAUTabDadosEmail.ColumnNames.NumIagd_ITabCons
            End Get
        End Property

        Public ReadOnly Property Num_ITabcons() As String
            Get
                Return _InfoUAUTabDadosEmail.ColumnNames.Num_ITabcons
            End Get
        End Property

        Public ReadOnly Property Coluna_ITabCons() As String
            Get
                Return _InfoUAUTabDadosEmail.ColumnNames.Coluna_ITabCons
            End Get
        End Property

        Public ReadOnly Property Alias_ITabCons() As String
            Get
                Return _InfoUAUTabDadosEmail.ColumnNames.Alias_ITabCons
            End Get
        End Property

    
    End Class

#Region "ColumnNames"
    ''' <summary>
    ''' The constants match the database column names; GetField, IsColumnNull, SetColumnNull and the
    ''' clause builders all use them as lookup keys.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class ColumnNames

        Public Const NumIagd_ITabCons As String = "NumIagd_ITabCons"
        Public Const Num_ITabcons As String = "Num_ITabcons"
        Public Const Coluna_ITabCons As String = "Coluna_ITabCons"
        Public Const Alias_ITabCons As String = "Alias_ITabCons"

    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Plain holder for one Field reference per column; it has no logic of its own.
    ''' </summary>
    Private Class MyFields

        Public Property NumIagd_ITabCons() As UAUADODB.Field
            Get
                Return _NumIagd_ITabCons
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumIagd_ITabCons = value
            End Set
        End Property

        Public Property Num_ITabcons() As UAUADODB.Field
            Get
                Return _Num_ITabcons
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Num_ITabcons = value
            End Set
        End Property

        Public Property Coluna_ITabCons() As UAUADODB.Field
            Get
                Return _Coluna_ITabCons
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Coluna_ITabCons = value
            End Set
        End Property

        Public Property Alias_ITabCons() As UAUADODB.Field
            Get
                Return _Alias_ITabCons
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Alias_ITabCons = value
            End Set
        End Property

        Private _NumIagd_ITabCons As UAUADODB.Field

        Private _Num_ITabcons As UAUADODB.Field

        Private _Coluna_ITabCons As UAUADODB.Field

        Private _Alias_ITabCons As UAUADODB.Field

    End Class

    ''' <summary>
    ''' Builds equality filters on this entity's Query. Each column property is cached, so repeated
    ''' reads return the same WhereParameter and register it only once.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created once per clause and kept; unlike the column properties above, it
        ''' does not cache what it returns.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers the condition through TearOff and stores it; later reads return
        ''' that stored parameter without adding another condition.
        ''' </summary>
        Public Overridable ReadOnly Property NumIagd_ITabCons() As WhereParameter
            Get
                If _NumIagd_ITabCons_W Is Nothing Then
                    _NumIagd_ITabCons_W = TearOff.NumIagd_ITabCons
                End If
                Return _NumIagd_ITabCons_W
            End Get
        End Property

        Public Overridable ReadOnly Property Num_ITabcons() As WhereParameter
            Get
                If _Num_ITabcons_W Is Nothing Then
                    _Num_ITabcons_W = TearOff.Num_ITabcons
                End If
                Return _Num_ITabcons_W
            End Get
        End Property

        Public Overridable ReadOnly Property Coluna_ITabCons() As WhereParameter
            Get
                If _Coluna_ITabCons_W Is Nothing Then
                    _Coluna_ITabCons_W = TearOff.Coluna_ITabCons
                End If
                Return _Coluna_ITabCons_W
            End Get
        End Property

        Public Overridable ReadOnly Property Alias_ITabCons() As WhereParameter
            Get
                If _Alias_ITabCons_W Is Nothing Then
                    _Alias_ITabCons_W = TearOff.Alias_ITabCons
                End If
                Return _Alias_ITabCons_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and also flushes them from the Query, so the next column
        ''' read registers a fresh condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumIagd_ITabCons_W = Nothing
            _Num_ITabcons_W = Nothing
            _Coluna_ITabCons_W = Nothing
            _Alias_ITabCons_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub

    Private _NumIagd_ITabCons_W As WhereParameter = Nothing

    Private _Num_ITabcons_W As WhereParameter = Nothing

    Private _Coluna_ITabCons_W As WhereParameter = Nothing

    Private _Alias_ITabCons_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
        <ComVisibleAttribute(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each read creates a new equality WhereParameter and adds it to the query under
            ''' QuerySource, so reading twice adds two conditions.
            ''' </summary>
            Public ReadOnly Property NumIagd_ITabCons() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_InfoUAUTabDadosEmail.ColumnNames.NumIagd_ITabCons, Parameters.NumIagd_ITabCons, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_ITabcons() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_InfoUAUTabDadosEmail.ColumnNames.Num_ITabcons, Parameters.Num_ITabcons, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Coluna_ITabCons() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_InfoUAUTabDadosEmail.ColumnNames.Coluna_ITabCons, Parameters.Coluna_ITabCons, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Alias_ITabCons() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_InfoUAUTabDadosEmail.ColumnNames.Alias_ITabCons, Parameters.Alias_ITabCons, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Works like WhereClause, but for aggregate parameters, which are added to the Query without a
    ''' source table name.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers the aggregate through TearOff; later reads return the cached
        ''' parameter until AggregateClauseReset is called.
        ''' </summary>
        Public ReadOnly Property NumIagd_ITabCons() As AggregateParameter
            Get
                If _NumIagd_ITabCons_W Is Nothing Then
                    _NumIagd_ITabCons_W = TearOff.NumIagd_ITabCons
                End If
                Return _NumIagd_ITabCons_W
            End Get
        End Property

        Public ReadOnly Property Num_ITabcons() As AggregateParameter
            Get
                If _Num_ITabcons_W Is Nothing Then
                    _Num_ITabcons_W = TearOff.Num_ITabcons
                End If
                Return _Num_ITabcons_W
            End Get
        End Property

        Public ReadOnly Property Coluna_ITabCons() As AggregateParameter
            Get
                If _Coluna_ITabCons_W Is Nothing Then
                    _Coluna_ITabCons_W = TearOff.Coluna_ITabCons
                End If
                Return _Coluna_ITabCons_W
            End Get
        End Property

        Public ReadOnly Property Alias_ITabCons() As AggregateParameter
            Get
                If _Alias_ITabCons_W Is Nothing Then
                    _Alias_ITabCons_W = TearOff.Alias_ITabCons
                End If
                Return _Alias_ITabCons_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes them from the Query, so the next column read
        ''' registers a fresh aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumIagd_ITabCons_W = Nothing
        _Num_ITabcons_W = Nothing
        _Coluna_ITabCons_W = Nothing
        _Alias_ITabCons_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

    Private _NumIagd_ITabCons_W As AggregateParameter = Nothing
    Private _Num_ITabcons_W As AggregateParameter = Nothing
    Private _Coluna_ITabCons_W As AggregateParameter = Nothing
    Private _Alias_ITabCons_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
        ''' <summary>
        ''' Each read creates a new AggregateParameter and adds it to the Query without checking for
        ''' an existing one.
        ''' </summary>
        <ComVisibleAttribute(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property NumIagd_ITabCons() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(_InfoUAUTabDadosEmail.ColumnNames.NumIagd_ITabCons, Parameters.NumIagd_ITabCons)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_ITabcons() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(_InfoUAUTabDadosEmail.ColumnNames.Num_ITabcons, Parameters.Num_ITabcons)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Coluna_ITabCons() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(_InfoUAUTabDadosEmail.ColumnNames.Coluna_ITabCons, Parameters.Coluna_ITabCons)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Alias_ITabCons() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(_InfoUAUTabDadosEmail.ColumnNames.Alias_ITabCons, Parameters.Alias_ITabCons)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class

    End Class
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps a JoinParameter to manage its result columns and join conditions. The conditions are
    ''' kept in the JoinParameter's JoinConditions dictionary, keyed by column or by alias plus
    ''' column.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = Jparameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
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
        ''' Empties the dictionary and the cached conditions together, so the column properties
        ''' cannot hand back conditions that were removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear
            Me._NumIagd_ITabCons_J = Nothing
            Me._Num_ITabcons_J = Nothing
            Me._Coluna_ITabCons_J = Nothing
            Me._Alias_ITabCons_J = Nothing
        End Sub


        ''' <summary>
        ''' Returns the existing condition for the key when there is one, so the Operand argument is
        ''' used only when a new condition is created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition 
            
            Dim condition As JoinCondition

            Dim key As String
            ' Without a source clause the key is the bare column name, for example "@Num_ITabcons"
            ' becomes "Num_ITabcons", the same key the tear-off properties use. With a source
            ' clause it becomes "[alias].[Num_ITabcons]".
            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@","")
            Else
                key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
            End If
            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                condition = Me._joinparameter.JoinConditions(key)
            Else
                Condition = New JoinCondition(key, ColumnParameter,"",Operand,False,nothing,nothing)
                Me._joinparameter.AddJoinCondition(Condition)
                
            End If
            
            Return condition
        End Function

        ''' <summary>
        ''' Cached on first read. Because the tear-off also looks conditions up by key, even an
        ''' uncached read finds the condition already stored in the dictionary.
        ''' </summary>
        Public ReadOnly Property NumIagd_ITabCons() As JoinCondition
            Get
                If _NumIagd_ITabCons_J Is Nothing Then
                    _NumIagd_ITabCons_J = TearOff.NumIagd_ITabCons
                End If
                Return _NumIagd_ITabCons_J
            End Get
        End Property

        Public ReadOnly Property Num_ITabcons() As JoinCondition
            Get
                If _Num_ITabcons_J Is Nothing Then
                    _Num_ITabcons_J = TearOff.Num_ITabcons
                End If
                Return _Num_ITabcons_J
            End Get
        End Property

        Public ReadOnly Property Coluna_ITabCons() As JoinCondition
            Get
                If _Coluna_ITabCons_J Is Nothing Then
                    _Coluna_ITabCons_J = TearOff.Coluna_ITabCons
                End If
                Return _Coluna_ITabCons_J
            End Get
        End Property

        Public ReadOnly Property Alias_ITabCons() As JoinCondition
            Get
                If _Alias_ITabCons_J Is Nothing Then
                    _Alias_ITabCons_J = TearOff.Alias_ITabCons
                End If
                Return _Alias_ITabCons_J
            End Get
        End Property

    Private _NumIagd_ITabCons_J As JoinCondition = Nothing

    Private _Num_ITabcons_J As JoinCondition = Nothing

    Private _Coluna_ITabCons_J As JoinCondition = Nothing

    Private _Alias_ITabCons_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
        <ComVisibleAttribute(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

        
            ''' <summary>
            ''' Reuses a condition already stored under the column name or adds a new one, so
            ''' repeated reads never add a duplicate. New conditions are tagged with
            ''' "InfoUAUTabDadosEmail" as their last argument.
            ''' </summary>
            Public ReadOnly Property NumIagd_ITabCons() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_InfoUAUTabDadosEmail.ColumnNames.NumIagd_ITabCons) Then
                        where = Me._clause.JoinConditions(_InfoUAUTabDadosEmail.ColumnNames.NumIagd_ITabCons)
                    Else
                        where = New JoinCondition(_InfoUAUTabDadosEmail.ColumnNames.NumIagd_ITabCons, Parameters.NumIagd_ITabCons,"",WhereParameter.Operand.Equal,False,Nothing,"InfoUAUTabDadosEmail")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_ITabcons() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_InfoUAUTabDadosEmail.ColumnNames.Num_ITabcons) Then
                        where = Me._clause.JoinConditions(_InfoUAUTabDadosEmail.ColumnNames.Num_ITabcons)
                    Else
                        where = New JoinCondition(_InfoUAUTabDadosEmail.ColumnNames.Num_ITabcons, Parameters.Num_ITabcons,"",WhereParameter.Operand.Equal,False,Nothing,"InfoUAUTabDadosEmail")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Coluna_ITabCons() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_InfoUAUTabDadosEmail.ColumnNames.Coluna_ITabCons) Then
                        where = Me._clause.JoinConditions(_InfoUAUTabDadosEmail.ColumnNames.Coluna_ITabCons)
                    Else
                        where = New JoinCondition(_InfoUAUTabDadosEmail.ColumnNames.Coluna_ITabCons, Parameters.Coluna_ITabCons,"",WhereParameter.Operand.Equal,False,Nothing,"InfoUAUTabDadosEmail")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Alias_ITabCons() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_InfoUAUTabDadosEmail.ColumnNames.Alias_ITabCons) Then
                        where = Me._clause.JoinConditions(_InfoUAUTabDadosEmail.ColumnNames.Alias_ITabCons)
                    Else
                        where = New JoinCondition(_InfoUAUTabDadosEmail.ColumnNames.Alias_ITabCons, Parameters.Alias_ITabCons,"",WhereParameter.Operand.Equal,False,Nothing,"InfoUAUTabDadosEmail")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause as JoinParameter
        End Class
    End Class
#End Region

#Region "Joins Proxy"
    ''' <summary>
    ''' List of the joins attached to the Query through the Joins property, indexed by the joined
    ''' table's alias.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Each read wraps the JoinParameter in a new JoinClause, so that clause's cached
        ''' conditions last only as long as the caller keeps it. The conditions themselves persist
        ''' in the JoinParameter. An unknown alias returns Nothing.
        ''' </summary>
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
#End Region

    
    End Class
#End If
