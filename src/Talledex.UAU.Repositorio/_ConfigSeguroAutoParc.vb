' Maps the ConfigSeguroAutoParc table onto a SqlClientEntity. Typed and string properties read and
' write the current row's four columns, and the Get...Command overrides build the ADO commands
' that insert, update and delete a row by its two-column key. Callers load rows with LoadAll or
' LoadByPrimaryKey, move with Item, and change data through AddNew, Insert, Alter and Delete,
' which validate or locate the row before handing off to the base class. The nested Parameters and
' ColumnNames classes supply the parameter definitions and column names for the queries built
' here. Where, Aggregate and Joins create helper objects on first use, and these add conditions to
' the entity's shared Query.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports UAUADODB
Imports System.Text

''' <summary>
''' Summary of _ConfigSeguroAutoParc.
''' </summary>
Public MustInherit Class _ConfigSeguroAutoParc
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource names the table for the statements built in this class: LoadAll,
        ' LoadByPrimaryKey, the insert and delete commands, and each WHERE condition registered
        ' through the Where helper.
        MyBase.QuerySource = "ConfigSeguroAutoParc"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub


    Public Function LoadAll() As Boolean

        ' No parameters are needed because the statement has no placeholders; it selects every row
        ' and every column.
        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal NumCsa_csap As Integer, ByVal TipoPar_csap As String) As Boolean
        ' Both key values are bound here, in key order, before the declaration text is generated
        ' from this same list, so the list must hold exactly the parameters that the WHERE text
        ' refers to.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
        parameters.Add(ConfigSeguroAutoParc.Parameters.NumCsa_csap, NumCsa_csap)
        parameters.Add(ConfigSeguroAutoParc.Parameters.TipoPar_csap, TipoPar_csap)

        ' The statement text starts with the declaration text generated from the bound parameters,
        ' and the SELECT follows it in the same batch.
        Dim declarations As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' At this point the text ends with "WHERE ". The key condition is appended only on the
        ' return line, after GetWherePrimaryKey has filled wherePrimaryKey.
        declarations &= "SELECT * FROM [" & QuerySource & "] WHERE " & wherePrimaryKey
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(declarations + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)
    End Function

    Private ky As ConfigSeguroAutoParcColumnNames
    ''' <summary>
    ''' Creates the column-name object on the first call and returns that same instance on every
    ''' later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfigSeguroAutoParcColumnNames
        If Me.ky Is Nothing Then
            Me.ky = New ConfigSeguroAutoParcColumnNames()
        End If
        Return Me.ky
    End Function


    ''' <summary>
    ''' Typed accessors pass both the column's slot in fields and its name to GetField; the s_
    ''' variants below wrap these same accessors for string input and output.
    ''' </summary>
    Public Overridable Property NumCsa_csap() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCsa_csap, ColumnNames.NumCsa_csap))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCsa_csap, ColumnNames.NumCsa_csap), Value)
        End Set
    End Property

    Public Overridable Property TipoPar_csap() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.TipoPar_csap, ColumnNames.TipoPar_csap))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.TipoPar_csap, ColumnNames.TipoPar_csap), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_csap() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_csap, ColumnNames.UsrCad_csap))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_csap, ColumnNames.UsrCad_csap), Value)
        End Set
    End Property

    Public Overridable Property DataCad_csap() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_csap, ColumnNames.DataCad_csap))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_csap, ColumnNames.DataCad_csap), Value)
        End Set
    End Property

    ''' <summary>
    ''' An empty string stands for database null in both directions: a null column reads as "", and
    ''' assigning "" nulls the column instead of parsing. Any other value is converted by
    ''' SetIntegerAsString and stored through NumCsa_csap, so it follows the same path as a typed
    ''' assignment.
    ''' </summary>
    Public Overridable Property s_NumCsa_csap() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCsa_csap) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCsa_csap, ColumnNames.NumCsa_csap))
        End Get
        Set(ByVal value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull(ColumnNames.NumCsa_csap)
            Else
                Me.NumCsa_csap = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null rule as s_NumCsa_csap, applied to the key text column; assigning ""
    ''' nulls the column rather than storing an empty string.
    ''' </summary>
    Public Overridable Property s_TipoPar_csap() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoPar_csap) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoPar_csap, ColumnNames.TipoPar_csap))
        End Get
        Set(ByVal value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull(ColumnNames.TipoPar_csap)
            Else
                Me.TipoPar_csap = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null mapping for the UsrCad_csap column, with non-empty text passed through
    ''' SetStringAsString.
    ''' </summary>
    Public Overridable Property s_UsrCad_csap() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_csap) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_csap, ColumnNames.UsrCad_csap))
        End Get
        Set(ByVal value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_csap)
            Else
                Me.UsrCad_csap = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null mapping for the date column; non-empty text is converted by
    ''' SetDateTimeAsString before it reaches DataCad_csap.
    ''' </summary>
    Public Overridable Property s_DataCad_csap() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_csap) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_csap, ColumnNames.DataCad_csap))
        End Get
        Set(ByVal value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull(ColumnNames.DataCad_csap)
            Else
                Me.DataCad_csap = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on the first use of Where and kept for the life of the entity, so the conditions
    ''' cached inside it persist across calls.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created on first use like _whereClause, with one instance per entity.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds the column list and the placeholder list from the same parameter collection in one
    ''' pass, so the nth column lines up with the nth question mark. With the four parameters from
    ''' CreateParameters, the text becomes INSERT INTO [ConfigSeguroAutoParc]
    ''' ([NumCsa_csap],[TipoPar_csap],[UsrCad_csap],[DataCad_csap]) VALUES (?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command


        Dim cmd As Command = New Command()
        Dim parms As StringBuilder = New StringBuilder()
        Dim values As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        For Each param As Parameter In cmd.Parameters
            parms.Append("[")
            ' Column names come from parameter names minus the @ prefix, so each Parameters entry
            ' must be named @ plus its column.
            parms.Append(param.Name.Replace("@", ""))
            parms.Append("],")

            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. This needs at least one parameter,
        ' which CreateParameters always supplies.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, parms.ToString(0,
        parms.Length - 1),
        values.ToString(0, values.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Binds all four columns and lets the base class produce the UPDATE text from that same
    ''' parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command


        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Binds only the two key parameters, then puts declaration text generated from them in front
    ''' of the DELETE, the same pattern LoadByPrimaryKey uses for its SELECT.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command


        Dim cmd As Command = New Command()
        Dim parms As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(ConfigSeguroAutoParc.Parameters.NumCsa_csap)
        cmd.Parameters.Append(ConfigSeguroAutoParc.Parameters.TipoPar_csap)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Appends the four column parameters in a fixed order. GetInsertCommand takes its column and
    ''' placeholder order from this list, so a column added here also needs a Parameters entry and a
    ''' ColumnNames constant.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)


        cmd.Parameters.Append(ConfigSeguroAutoParc.Parameters.NumCsa_csap)
        cmd.Parameters.Append(ConfigSeguroAutoParc.Parameters.TipoPar_csap)
        cmd.Parameters.Append(ConfigSeguroAutoParc.Parameters.UsrCad_csap)
        cmd.Parameters.Append(ConfigSeguroAutoParc.Parameters.DataCad_csap)

    End Sub


    ''' <summary>
    ''' Names the composite key, NumCsa_csap plus TipoPar_csap; LoadByPrimaryKey and
    ''' GetDeleteCommand bind parameters for exactly these two columns.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.NumCsa_csap, ColumnNames.TipoPar_csap}
    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward Index times; there is no direct
    ''' seek. An Index of zero or less lands on the first row. With RowCount = 3, Index 2 makes
    ''' two MoveNext calls and lands on the third row. Index 5 makes two MoveNext calls and
    ''' ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()
            ' With an empty set, RowCount is 0, so any Index of zero or more takes this branch and
            ' the loop from 0 to -2 never runs, leaving only the Rewind.
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            If (Index <= 0) Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                For i As Integer = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Created on the first access of Joins and attached to the Query at that moment, so later
    ''' accesses return the proxy the query already holds.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get

            If _joins Is Nothing Then

                _joins = New JoinsProxy()

                ' Registration happens only once, inside the Nothing check; if _joins were
                ' replaced elsewhere, the query would still hold the old proxy.
                Me.Query.SetJoins(_joins)

            End If

            Return _joins

        End Get
    End Property

    ''' <summary>
    ''' Single validation entry point used by AddNew, Insert and Alter. It runs only the
    ''' required-field check and rethrows with Throw, which keeps the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(objConfigSeguroAutoParcInfo As ConfigSeguroAutoParcInfo)

        Try

            ValidaDadosNotNull(objConfigSeguroAutoParcInfo)

        Catch ex As System.Exception

            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal NumCsa_csap As Int32, ByVal TipoPar_csap As String)

    End Sub

    ''' <summary>
    ''' Collects every missing required field before throwing, so one ExceptionValoresInvalidos
    ''' reports all of them as a comma-separated list with a trailing comma. If TipoPar_csap and
    ''' UsrCad_csap are both Nothing, the list is "TipoPar_csap,UsrCad_csap,". NumCsa_csap is not
    ''' checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objConfigSeguroAutoParcInfo As ConfigSeguroAutoParcInfo)

        Dim StrValNot As String = ""

        Try

            If objConfigSeguroAutoParcInfo.TipoPar_csap Is Nothing Then
                StrValNot += ColumnNames.TipoPar_csap + ","
            End If
            If objConfigSeguroAutoParcInfo.UsrCad_csap Is Nothing Then
                StrValNot += ColumnNames.UsrCad_csap + ","
            End If
            If objConfigSeguroAutoParcInfo.DataCad_csap = "#12:00:00 AM#" Then
                StrValNot += ColumnNames.DataCad_csap + ","
            End If

            ' An empty accumulator means every check passed, and the method returns without
            ' throwing.
            If StrValNot <> "" Then
                Throw New ExceptionValoresInvalidos("", StrValNot)
            End If

        Catch ex As System.Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Works as an in-memory upsert keyed on the two key columns. When rows are loaded, it searches
    ''' for the key and adds a row only if the search leaves DefaultView at EOF; otherwise the four
    ''' fields are written onto the row that is current after the search.
    ''' </summary>
    Public Overloads Sub AddNew(objConfigSeguroAutoParcInfo As ConfigSeguroAutoParcInfo)

        Try

            ValidaDados(objConfigSeguroAutoParcInfo)


            ' On an empty set there is nothing to search, so a row is added directly.
            If MyBase.RowCount <> 0 Then

                MyBase.FindByPrimaryKey(objConfigSeguroAutoParcInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else

                MyBase.AddNew()

            End If

            ' These assignments run in both branches and write to whatever row is current after
            ' the branch above, so the key columns are set on a new row as well as on a found one.
            Me.NumCsa_csap = objConfigSeguroAutoParcInfo.NumCsa_csap
            Me.TipoPar_csap = objConfigSeguroAutoParcInfo.TipoPar_csap
            Me.UsrCad_csap = objConfigSeguroAutoParcInfo.UsrCad_csap
            Me.DataCad_csap = objConfigSeguroAutoParcInfo.DataCad_csap

        Catch ex As System.Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates required fields before the base Insert, so an invalid object raises
    ''' ExceptionValoresInvalidos and nothing is passed to the base class.
    ''' </summary>
    Public Sub Insert(objConfigSeguroAutoParcInfo As ConfigSeguroAutoParcInfo)


        Try

            ValidaDados(objConfigSeguroAutoParcInfo)

            MyBase.Insert(objConfigSeguroAutoParcInfo)

        Catch ex As System.Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same validation step as Insert, run before the base Alter.
    ''' </summary>
    Public Sub Alter(objConfigSeguroAutoParcInfo As ConfigSeguroAutoParcInfo)

        Try

            ValidaDados(objConfigSeguroAutoParcInfo)

            MyBase.Alter(objConfigSeguroAutoParcInfo)
        Catch ex As System.Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds a key-only info object and passes it to the other Delete overload. UsrCad_csap and
    ''' DataCad_csap keep their defaults, which does not matter because that overload never runs
    ''' ValidaDados and reads only the key.
    ''' </summary>
    Public Sub Delete(ByVal NumCsa_csap As Int32, ByVal TipoPar_csap As String)


        Try
            ValidaDELETE(NumCsa_csap, TipoPar_csap)

            Dim objConfigSeguroAutoParcInfo As ConfigSeguroAutoParcInfo = New ConfigSeguroAutoParcInfo()
            objConfigSeguroAutoParcInfo.NumCsa_csap = NumCsa_csap
            objConfigSeguroAutoParcInfo.TipoPar_csap = TipoPar_csap

            Delete(objConfigSeguroAutoParcInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the row through the base class, then drops the matching row from the loaded set so
    ''' the in-memory data matches the table.
    ''' </summary>
    Public Sub Delete(objConfigSeguroAutoParcInfo As ConfigSeguroAutoParcInfo)

        Dim objConfigSeguroAutoParc = New Repositorio.ConfigSeguroAutoParc

        Try

            ValidaDELETE(objConfigSeguroAutoParcInfo.NumCsa_csap, objConfigSeguroAutoParcInfo.TipoPar_csap)

            MyBase.Delete(objConfigSeguroAutoParcInfo)

            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor, so the caller's position and filter are saved
                ' first and restored at the end, whether or not a matching row was found.
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search uses a fresh object that holds only the two key values.
                Dim obj_ConfigSeguroAutoParcInfo As New ConfigSeguroAutoParcInfo()

                obj_ConfigSeguroAutoParcInfo.NumCsa_csap = objConfigSeguroAutoParcInfo.NumCsa_csap
                obj_ConfigSeguroAutoParcInfo.TipoPar_csap = objConfigSeguroAutoParcInfo.TipoPar_csap
                MyBase.FindByPrimaryKey(obj_ConfigSeguroAutoParcInfo)

                If Not Me.DefaultView.EOF Then
                    ' The view delete is followed at once by AcceptChanges on the current row, so
                    ' the removal is settled in the loaded set within this call.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)

                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As System.Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object through the typed properties, so callers get
    ''' the four column values in an object separate from the entity's cursor.
    ''' </summary>
    Public Function GetInfoData() As ConfigSeguroAutoParcInfo

        Dim outInfo As ConfigSeguroAutoParcInfo = New ConfigSeguroAutoParcInfo()
        ' EOF or BOF means the set has no current row. In that case the returned object
        ' keeps its default values instead of failing on a field read.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

            With outInfo
                .NumCsa_csap = NumCsa_csap
                .TipoPar_csap = TipoPar_csap
                .UsrCad_csap = UsrCad_csap
                .DataCad_csap = DataCad_csap
            End With

        End If

        Return outInfo

    End Function

    ''' <summary>
    ''' Every get on these properties calls the parameter factory again, so each command, WHERE
    ''' condition and join condition receives its own call result. Names are @ plus the column name,
    ''' which GetInsertCommand and JoinClause.AddJoinCondition rely on when they strip the @.
    ''' VarChar sizes are 3 for TipoPar_csap and 8 for UsrCad_csap; the Int and DateTime parameters
    ''' pass 0.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters
        Public Shared ReadOnly Property NumCsa_csap() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCsa_csap", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoPar_csap() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoPar_csap", SqlDbType.VarChar, 3)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_csap() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_csap", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_csap() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_csap", SqlDbType.DateTime, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Exposes the ColumnNames constants as instance properties so that COM clients, which cannot
    ''' see the ColumnNames class because it is marked not COM visible, can still read the column
    ''' names. ColumnNamesCOM hands out one shared instance.
    ''' </summary>
    <ComClass()>
    Public Class ConfigSeguroAutoParcColumnNames
        Public ReadOnly Property NumCsa_csap() As String
            Get
                Return ColumnNames.NumCsa_csap
            End Get
        End Property

        Public ReadOnly Property TipoPar_csap() As String
            Get
                Return ColumnNames.TipoPar_csap
            End Get
        End Property

        Public ReadOnly Property UsrCad_csap() As String
            Get
                Return ColumnNames.UsrCad_csap
            End Get
        End Property

        Public ReadOnly Property DataCad_csap() As String
            Get
                Return ColumnNames.DataCad_csap
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Each constant equals the matching parameter name without its @ prefix; the where, aggregate
    ''' and join helpers use these names as their column keys.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        Public Const NumCsa_csap As String = "NumCsa_csap"
        Public Const TipoPar_csap As String = "TipoPar_csap"
        Public Const UsrCad_csap As String = "UsrCad_csap"
        Public Const DataCad_csap As String = "DataCad_csap"
    End Class

#Region "WhereClause"
    ''' <summary>
    ''' Each column has two entry points. The TearOff property creates a fresh WhereParameter and
    ''' adds it to the entity's Query on every get, while the plain property caches the first one,
    ''' so reading Where.NumCsa_csap twice yields one condition, not two. WhereClauseReset clears
    ''' both the caches and the query's where list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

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

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCsa_csap() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumCsa_csap, Parameters.NumCsa_csap, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' The condition is registered under the entity's QuerySource when it is
                    ' created, before the caller sets any value on it.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPar_csap() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoPar_csap, Parameters.TipoPar_csap, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_csap() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrCad_csap, Parameters.UsrCad_csap, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_csap() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataCad_csap, Parameters.DataCad_csap, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        Public ReadOnly Property NumCsa_csap() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumCsa_csap_W Is Nothing Then
                    ' The first read builds the parameter through TearOff and so registers it;
                    ' later reads skip TearOff and add nothing to the query.
                    _NumCsa_csap_W = TearOff.NumCsa_csap
                End If
                Return _NumCsa_csap_W
            End Get
        End Property

        Public ReadOnly Property TipoPar_csap() As Talledex.UAU.DAL.WhereParameter
            Get
                If _TipoPar_csap_W Is Nothing Then
                    _TipoPar_csap_W = TearOff.TipoPar_csap
                End If
                Return _TipoPar_csap_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_csap() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UsrCad_csap_W Is Nothing Then
                    _UsrCad_csap_W = TearOff.UsrCad_csap
                End If
                Return _UsrCad_csap_W
            End Get
        End Property

        Public ReadOnly Property DataCad_csap() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataCad_csap_W Is Nothing Then
                    _DataCad_csap_W = TearOff.DataCad_csap
                End If
                Return _DataCad_csap_W
            End Get
        End Property

        Private _NumCsa_csap_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _TipoPar_csap_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UsrCad_csap_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataCad_csap_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' Clearing the caches together with the query's list keeps them in step: if only the query
        ''' were flushed, the plain properties would keep returning parameters that are no longer
        ''' registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumCsa_csap_W = Nothing
            _TipoPar_csap_W = Nothing
            _UsrCad_csap_W = Nothing
            _DataCad_csap_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

    End Class

#End Region	'WhereClause

#Region "AggregateClause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters: TearOff properties create and register a new
    ''' AggregateParameter on every get, and the plain properties cache the first one per column
    ''' until AggregateClauseReset runs.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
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

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCsa_csap() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumCsa_csap, ConfigSeguroAutoParc.Parameters.NumCsa_csap)
                    ' Unlike where conditions, aggregate parameters are added without a
                    ' QuerySource.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPar_csap() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoPar_csap, ConfigSeguroAutoParc.Parameters.TipoPar_csap)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_csap() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrCad_csap, ConfigSeguroAutoParc.Parameters.UsrCad_csap)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_csap() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataCad_csap, ConfigSeguroAutoParc.Parameters.DataCad_csap)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        Public ReadOnly Property NumCsa_csap() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumCsa_csap_W Is Nothing Then
                    ' The first read registers the aggregate through TearOff; later reads return
                    ' the cached one without adding another.
                    _NumCsa_csap_W = TearOff.NumCsa_csap
                End If
                Return _NumCsa_csap_W
            End Get
        End Property

        Public ReadOnly Property TipoPar_csap() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _TipoPar_csap_W Is Nothing Then
                    _TipoPar_csap_W = TearOff.TipoPar_csap
                End If
                Return _TipoPar_csap_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_csap() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _UsrCad_csap_W Is Nothing Then
                    _UsrCad_csap_W = TearOff.UsrCad_csap
                End If
                Return _UsrCad_csap_W
            End Get
        End Property

        Public ReadOnly Property DataCad_csap() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _DataCad_csap_W Is Nothing Then
                    _DataCad_csap_W = TearOff.DataCad_csap
                End If
                Return _DataCad_csap_W
            End Get
        End Property

        Private _NumCsa_csap_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _TipoPar_csap_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _UsrCad_csap_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DataCad_csap_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters together with the query's aggregate list, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumCsa_csap_W = Nothing
            _TipoPar_csap_W = Nothing
            _UsrCad_csap_W = Nothing
            _DataCad_csap_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter and adds conditions to it for the joined table; apart from the
    ''' per-column cache, all state lives in that JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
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
        ''' Resetting the cached fields along with the dictionary makes the next plain property
        ''' access recreate its condition instead of returning one that was removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumCsa_csap_J = Nothing
            Me._TipoPar_csap_J = Nothing
            Me._UsrCad_csap_J = Nothing
            Me._DataCad_csap_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As ConfigSeguroAutoParc.JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim cond As JoinCondition
            Dim _ColumnName As String
            If FromJoinClause Is Nothing Then
                _ColumnName = ColumnParameter.Name.Replace("@", String.Empty)
            Else
                _ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", String.Empty) & "]"
            End If

            If (Me._joinparameter.JoinConditions.ContainsKey(_ColumnName)) Then
                cond = Me._joinparameter.JoinConditions(_ColumnName)
            Else
                cond = New JoinCondition(_ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(cond)
            End If

            Return cond
        End Function

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these properties look up the JoinConditions
        ''' dictionary by bare column name first and add a condition only if none exists, so
        ''' repeated gets never add duplicates. New conditions carry the table name
        ''' ConfigSeguroAutoParc as their last argument.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCsa_csap() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The lookup key is the bare column name, the same form AddJoinCondition
                    ' builds when FromJoinClause is Nothing, so both paths find the condition the
                    ' other one created for this column.
                    If Me._clause.JoinConditions.ContainsKey("NumCsa_csap") Then
                        where = Me._clause.JoinConditions.Item("NumCsa_csap")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NumCsa_csap", ConfigSeguroAutoParc.Parameters.NumCsa_csap, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSeguroAutoParc")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPar_csap() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TipoPar_csap") Then
                        where = Me._clause.JoinConditions.Item("TipoPar_csap")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("TipoPar_csap", ConfigSeguroAutoParc.Parameters.TipoPar_csap, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSeguroAutoParc")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_csap() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_csap") Then
                        where = Me._clause.JoinConditions.Item("UsrCad_csap")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("UsrCad_csap", ConfigSeguroAutoParc.Parameters.UsrCad_csap, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSeguroAutoParc")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_csap() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCad_csap") Then
                        where = Me._clause.JoinConditions.Item("DataCad_csap")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataCad_csap", ConfigSeguroAutoParc.Parameters.DataCad_csap, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSeguroAutoParc")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Caches the condition per JoinClause instance. Because JoinsProxy builds a new JoinClause
        ''' on each lookup, this cache starts empty each time, and the dictionary check in TearOff
        ''' is what returns the existing condition.
        ''' </summary>
        Public ReadOnly Property NumCsa_csap() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumCsa_csap_J Is Nothing Then
                    _NumCsa_csap_J = TearOff.NumCsa_csap
                End If
                Return _NumCsa_csap_J
            End Get
        End Property

        Public ReadOnly Property TipoPar_csap() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoPar_csap_J Is Nothing Then
                    _TipoPar_csap_J = TearOff.TipoPar_csap
                End If
                Return _TipoPar_csap_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_csap() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrCad_csap_J Is Nothing Then
                    _UsrCad_csap_J = TearOff.UsrCad_csap
                End If
                Return _UsrCad_csap_J
            End Get
        End Property

        Public ReadOnly Property DataCad_csap() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataCad_csap_J Is Nothing Then
                    _DataCad_csap_J = TearOff.DataCad_csap
                End If
                Return _DataCad_csap_J
            End Get
        End Property

        Private _NumCsa_csap_J As JoinCondition = Nothing
        Private _TipoPar_csap_J As JoinCondition = Nothing
        Private _UsrCad_csap_J As JoinCondition = Nothing
        Private _DataCad_csap_J As JoinCondition = Nothing


        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Indexes joins by alias on top of ListJoinsParameter, handing out JoinClause wrappers instead
    ''' of raw JoinParameter objects.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Shadows Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

            Get
                Dim join As JoinClause

                ' Each successful lookup wraps the stored JoinParameter in a new JoinClause, so
                ' two lookups of one alias share conditions but not cached fields. An unknown
                ' alias returns Nothing rather than throwing.
                If MyBase.Contains(JoinedAlias) Then
                    join = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    join = Nothing
                End If

                Return join
            End Get

        End Property
    End Class
#End Region	'JoinClause

    ''' <summary>
    ''' Holds one Field slot per column, which every typed property hands to GetField together with
    ''' the column name; the slots start as Nothing.
    ''' </summary>
    Private fields As New MyFields()
    Private Class MyFields
        Public Property NumCsa_csap() As UAUADODB.Field
        Public Property TipoPar_csap() As UAUADODB.Field
        Public Property UsrCad_csap() As UAUADODB.Field
        Public Property DataCad_csap() As UAUADODB.Field

    End Class

End Class
