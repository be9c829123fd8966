' Maps the TabIndicadorOperacao table onto an ADO-backed entity. Each of its five columns gets
' typed and string-form accessors, ADO parameter factories, and fluent where, aggregate and join
' builders. Loads hand SQL text and parameters to the base LoadFromSql. Inserts, updates and
' deletes are built by the Get*Command overrides from the parameter list that CreateParameters
' appends. The Info-based AddNew, Insert, Alter and Delete run ValidaDados first and then work on
' the entity's loaded rows. The Where, Aggregate and Joins builders are created on first use and
' cached for the life of the entity.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices
Imports UAUADODB

''' <summary>
''' Abstract base for the table entity. Every accessor resolves its column through the shared fields
''' slots and the base GetField, so the entity reads and writes whichever row the base cursor is on.
''' </summary>
Public MustInherit Class _TabIndicadorOperacao
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' QuerySource is set before anything else runs because LoadAll, the insert and delete commands
    ''' and the where builders all take the table name from it.
    ''' </summary>
    Public Sub New()
        MyBase.QuerySource = "TabIndicadorOperacao"

    End Sub


    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Passes Nothing as the parameter list because the statement has no placeholders; the result
    ''' is whatever the base LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As System.Collections.Specialized.ListDictionary = Nothing


        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row whose key equals Codigo_tiop by joining three pieces: the parameter
    ''' declaration text, the base select text, and the primary-key filter from GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_tiop As String) As Boolean

        Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim whereSQL As String = ""


        parameters.Add(_TabIndicadorOperacao.Parameters.Codigo_tiop, Codigo_tiop)


        ' The declaration text is built from the same dictionary that is later passed to
        ' LoadFromSql, so the declared names match the bound value.
        Dim declaracaoParam As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        Dim CodeSQL As String = declaracaoParam
        Dim codigoLoad As String = Me.GetSQLSELECT()
        CodeSQL += codigoLoad & whereSQL
        ' whereSQL is still empty when it is concatenated on the line above, so the primary-key
        ' filter reaches the statement only through this assignment and the concatenation in the
        ' return.
        whereSQL = Me.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(CodeSQL + whereSQL, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' ADO parameter factories, one per column. Each getter calls CriaADODBAParameter on every
    ''' access rather than caching the result, so callers that append these to a Command get a
    ''' parameter built for that call.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' The size argument matches the VarChar width of the column: 6 here, 500 for Descr_tiop
        ''' and 8 for UsrCad_tiop.
        ''' </summary>
        Public Shared ReadOnly Property Codigo_tiop As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_tiop", System.Data.SqlDbType.VarChar, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_tiop As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_tiop", System.Data.SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_tiop As Parameter
            Get
                ' TinyInt and DateTime are fixed-width types, so 0 is passed as the size.
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_tiop", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_tiop As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_tiop", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_tiop As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_tiop", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The column names as compile-time constants. The where, aggregate and join tear-offs build
    ''' their parameters from these constants.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const Codigo_tiop As String = "Codigo_tiop"
        Public Const Descr_tiop As String = "Descr_tiop"
        Public Const AtInat_tiop As String = "AtInat_tiop"
        Public Const DataCad_tiop As String = "DataCad_tiop"
        Public Const UsrCad_tiop As String = "UsrCad_tiop"

    End Class

    ''' <summary>
    ''' Holds the instance that ColumnNamesCOM creates on first call and returns afterwards, so one
    ''' entity always hands out the same object.
    ''' </summary>
    Dim aru As TabIndicadorOperacaoColumnNames

    Public Function ColumnNamesCOM() As TabIndicadorOperacaoColumnNames

        If aru Is Nothing Then aru = New TabIndicadorOperacaoColumnNames()

        Return aru

    End Function

    ''' <summary>
    ''' Exposes the same names through instance properties for COM clients. ColumnNames is marked
    ''' not visible to COM and offers only constants, so it cannot serve them.
    ''' </summary>
    <ComClass>
    Public Class TabIndicadorOperacaoColumnNames

        Public ReadOnly Property Codigo_tiop As String
            Get
                Return ColumnNames.Codigo_tiop
            End Get
        End Property

        Public ReadOnly Property Descr_tiop As String
            Get
                Return ColumnNames.Descr_tiop
            End Get
        End Property

        Public ReadOnly Property AtInat_tiop As String
            Get
                Return ColumnNames.AtInat_tiop
            End Get
        End Property

        Public ReadOnly Property DataCad_tiop As String
            Get
                Return ColumnNames.DataCad_tiop
            End Get
        End Property

        Public ReadOnly Property UsrCad_tiop As String
            Get
                Return ColumnNames.UsrCad_tiop
            End Get
        End Property

    End Class

    ''' <summary>
    ''' One Field slot per column. Each accessor passes its slot together with the column name to
    ''' GetField.
    ''' </summary>
    Private Class MyFields
        Public Property Codigo_tiop As Field
        Public Property Descr_tiop As Field
        Public Property AtInat_tiop As Field
        Public Property DataCad_tiop As Field
        Public Property UsrCad_tiop As Field
    End Class

    ''' <summary>
    ''' Shared by every typed and s_ accessor below.
    ''' </summary>
    Private fields As New MyFields()

    <ComVisible(False)>
    Public Overridable Property Codigo_tiop As String
        Get
            Return Me.GetString(MyBase.GetField(fields.Codigo_tiop, "Codigo_tiop"))
        End Get
        Set(ByVal Value As String)

            Me.SetString(MyBase.GetField(fields.Codigo_tiop, "Codigo_tiop"), Value)
        End Set
    End Property

    <ComVisible(False)>
    Public Overridable Property Descr_tiop As String
        Get
            Return Me.GetString(MyBase.GetField(fields.Descr_tiop, "Descr_tiop"))
        End Get
        Set(ByVal Value As String)

            Me.SetString(MyBase.GetField(fields.Descr_tiop, "Descr_tiop"), Value)
        End Set
    End Property

    <ComVisible(False)>
    Public Overridable Property AtInat_tiop As Byte
        Get
            Return Me.GetByte(MyBase.GetField(fields.AtInat_tiop, "AtInat_tiop"))
        End Get
        Set(ByVal Value As Byte)

            Me.SetByte(MyBase.GetField(fields.AtInat_tiop, "AtInat_tiop"), Value)
        End Set
    End Property

    <ComVisible(False)>
    Public Overridable Property DataCad_tiop As Date
        Get
            Return Me.GetDateTime(MyBase.GetField(fields.DataCad_tiop, "DataCad_tiop"))
        End Get
        Set(ByVal Value As Date)

            Me.SetDateTime(MyBase.GetField(fields.DataCad_tiop, "DataCad_tiop"), Value)
        End Set
    End Property

    <ComVisible(False)>
    Public Overridable Property UsrCad_tiop As String
        Get
            Return Me.GetString(MyBase.GetField(fields.UsrCad_tiop, "UsrCad_tiop"))
        End Get
        Set(ByVal Value As String)

            Me.SetString(MyBase.GetField(fields.UsrCad_tiop, "UsrCad_tiop"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String-form accessors. A null column reads as String.Empty, and assigning an empty string
    ''' stores null, so a stored empty string and a null column cannot be told apart on read.
    ''' </summary>
    <ComVisible(False)>
    Public Overridable Property s_Codigo_tiop As String
        Get
            Return If(Me.IsColumnNull("Codigo_tiop"), String.Empty, Me.GetStringAsString(MyBase.GetField(fields.Codigo_tiop, "Codigo_tiop")))
        End Get
        Set(ByVal value As String)
            ' In Visual Basic, = on strings treats Nothing as "", so assigning Nothing also takes
            ' this branch and nulls the column.
            If String.Empty = value Then
                Me.SetColumnNull("Codigo_tiop")
            Else
                ' Non-empty text goes through SetStringAsString and then through the typed setter,
                ' so it takes the same path as a direct assignment.
                Codigo_tiop = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    <ComVisible(False)>
    Public Overridable Property s_Descr_tiop As String
        Get
            Return If(Me.IsColumnNull("Descr_tiop"), String.Empty, Me.GetStringAsString(MyBase.GetField(fields.Descr_tiop, "Descr_tiop")))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Descr_tiop")
            Else
                Descr_tiop = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    <ComVisible(False)>
    Public Overridable Property s_AtInat_tiop As String
        Get
            Return If(Me.IsColumnNull("AtInat_tiop"), String.Empty, Me.GetByteAsString(MyBase.GetField(fields.AtInat_tiop, "AtInat_tiop")))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("AtInat_tiop")
            Else
                ' The text is converted by SetByteAsString before it reaches the Byte property.
                AtInat_tiop = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    <ComVisible(False)>
    Public Overridable Property s_DataCad_tiop As String
        Get
            Return If(Me.IsColumnNull("DataCad_tiop"), String.Empty, Me.GetDateTimeAsString(MyBase.GetField(fields.DataCad_tiop, "DataCad_tiop")))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataCad_tiop")
            Else
                ' The text is converted by SetDateTimeAsString before it reaches the Date
                ' property.
                DataCad_tiop = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    <ComVisible(False)>
    Public Overridable Property s_UsrCad_tiop As String
        Get
            Return If(Me.IsColumnNull("UsrCad_tiop"), String.Empty, Me.GetStringAsString(MyBase.GetField(fields.UsrCad_tiop, "UsrCad_tiop")))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("UsrCad_tiop")
            Else
                UsrCad_tiop = Me.SetStringAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on first access and kept, so the where parameters cached inside the clause survive
    ''' between calls on the same entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            If (_whereClause Is Nothing) Then

                _whereClause = New WhereClause(Me)

            End If

            Return _whereClause
        End Get

    End Property

    ''' <summary>
    ''' Created lazily in the same way as the where clause, so aggregate parameters stay cached per
    ''' entity.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If (_aggregateClause Is Nothing) Then

                _aggregateClause = New AggregateClause(Me)

            End If

            Return _aggregateClause
        End Get

    End Property

    ''' <summary>
    ''' Builds the column list and the placeholder list in one pass over the appended parameters, so
    ''' the Nth "?" always pairs with the Nth column. With the five parameters the result is INSERT
    ''' INTO [TabIndicadorOperacao]
    ''' ([Codigo_tiop],[Descr_tiop],[AtInat_tiop],[DataCad_tiop],[UsrCad_tiop]) VALUES (?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()
        Dim sqlNames As New System.Text.StringBuilder()
        Dim sqlValues As New System.Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' Placeholders are positional, so the order in which CreateParameters appends the
        ' parameters is the order the values bind in.
        For Each par As Parameter In cmd.Parameters
            sqlNames.Append("[")
            sqlNames.Append(par.Name.Replace("@", ""))
            sqlNames.Append("],")
            sqlValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. It relies on at least
        ' one parameter being appended, because an empty builder would give a length of -1 and
        ' make ToString throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlNames.ToString(0, sqlNames.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Appends all five parameters and lets the base GetSQLUpdate turn that collection into the
    ''' statement text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended, so the delete binds nothing except Codigo_tiop.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sb As New System.Text.StringBuilder()
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_TabIndicadorOperacao.Parameters.Codigo_tiop)
        ' CommandText starts with the declaration for the appended parameter, and the DELETE
        ' statement is added after it, so the declaration comes first in the text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()


        Return cmd
    End Function

    ''' <summary>
    ''' The append order here sets both the column order of the insert and the binding order of the
    ''' placeholders.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_TabIndicadorOperacao.Parameters.Codigo_tiop)
        cmd.Parameters.Append(_TabIndicadorOperacao.Parameters.Descr_tiop)
        cmd.Parameters.Append(_TabIndicadorOperacao.Parameters.AtInat_tiop)
        cmd.Parameters.Append(_TabIndicadorOperacao.Parameters.DataCad_tiop)
        cmd.Parameters.Append(_TabIndicadorOperacao.Parameters.UsrCad_tiop)

    End Sub

    ''' <summary>
    ''' A single key column; the key-based lookups and the key filter depend on it.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Codigo_tiop"}
    End Function

    ''' <summary>
    ''' The index is clamped rather than rejected. Zero or less rewinds to the first row.
    ''' RowCount or more rewinds and then steps forward once per row after the first, which
    ''' leaves the cursor on the last row. Otherwise it steps Index times, so Index 3 ends on
    ''' the fourth row.
    ''' Every call starts from Rewind, so its cost grows with Index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i = 0 To (Index - 1)
                Me.MoveNext()
            Next
        End If
    End Sub
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is created and registered with Query.SetJoins once. Later calls return the same
    ''' instance, so joins added through it stay attached to this query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Runs only the not-null checks. Throw with no argument rethrows the same exception and keeps
    ''' its stack trace.
    ''' </summary>
    Private Sub ValidaDados(objTabIndicadorOperacaoInfo As TabIndicadorOperacaoInfo)
        Try


            ValidaDadosNotNull(objTabIndicadorOperacaoInfo)


        Catch excecao As Exception

            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Codigo_tiop As String)

    End Sub

    ''' <summary>
    ''' Collects the name of every missing field into one comma-separated string, so a single
    ''' exception reports all of them. For example, if Codigo_tiop and UsrCad_tiop are Nothing the
    ''' string is "Codigo_tiop,UsrCad_tiop," including the trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objTabIndicadorOperacaoInfo As TabIndicadorOperacaoInfo)
        Dim i_campos_invalidos = ""
        Try


            ' Reference checks catch Nothing but let an empty string through. AtInat_tiop is not
            ' checked.
            If objTabIndicadorOperacaoInfo.Codigo_tiop Is Nothing Then
                i_campos_invalidos = i_campos_invalidos & "Codigo_tiop" & ","
            End If


            If objTabIndicadorOperacaoInfo.Descr_tiop Is Nothing Then
                i_campos_invalidos = i_campos_invalidos & "Descr_tiop" & ","
            End If


            If objTabIndicadorOperacaoInfo.DataCad_tiop = "#12:00:00 AM#" Then
                i_campos_invalidos = i_campos_invalidos & "DataCad_tiop" & ","
            End If


            If objTabIndicadorOperacaoInfo.UsrCad_tiop Is Nothing Then
                i_campos_invalidos = i_campos_invalidos & "UsrCad_tiop" & ","
            End If


            ' The exception is raised only after every check has run, with the collected names as
            ' its second argument.
            If i_campos_invalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", i_campos_invalidos)
            End If

        Catch excecao As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Upserts into the loaded rows. If a row with the same key is already loaded, the cursor moves
    ''' to it and its values are overwritten; otherwise a new row is added. The five values are
    ''' copied onto whichever row the cursor is left on.
    ''' </summary>
    Public Overloads Sub AddNew(objTabIndicadorOperacaoInfo As TabIndicadorOperacaoInfo)
        Try


            ValidaDados(objTabIndicadorOperacaoInfo)

            ' With no rows loaded, FindByPrimaryKey is skipped and a new row is always added.
            If Me.RowCount <> 0 Then

                MyBase.FindByPrimaryKey(objTabIndicadorOperacaoInfo)

                ' EOF after the search means no loaded row has this key, so a new row is appended.
                ' Otherwise the cursor stays on the match.
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' These assignments write to the current row, so the branch above must have positioned
            ' the cursor before they run.
            Codigo_tiop = objTabIndicadorOperacaoInfo.Codigo_tiop
            Descr_tiop = objTabIndicadorOperacaoInfo.Descr_tiop
            AtInat_tiop = objTabIndicadorOperacaoInfo.AtInat_tiop
            DataCad_tiop = objTabIndicadorOperacaoInfo.DataCad_tiop
            UsrCad_tiop = objTabIndicadorOperacaoInfo.UsrCad_tiop

        Catch excecao As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the Info object first, so a missing required field raises
    ''' ExceptionValoresInvalidos before the base Insert is reached.
    ''' </summary>
    Public Sub Insert(objTabIndicadorOperacaoInfo As TabIndicadorOperacaoInfo)
        Try


            ValidaDados(objTabIndicadorOperacaoInfo)

            MyBase.Insert(objTabIndicadorOperacaoInfo)

        Catch excecao As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same validation as Insert before handing the Info object to the base Alter.
    ''' </summary>
    Public Sub Alter(objTabIndicadorOperacaoInfo As TabIndicadorOperacaoInfo)
        Try


            ValidaDados(objTabIndicadorOperacaoInfo)

            MyBase.Alter(objTabIndicadorOperacaoInfo)

        Catch excecao As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in an otherwise empty Info object so that the Info overload does the work.
    ''' </summary>
    Public Sub Delete(ByVal Codigo_tiop As String)
        Try
            ValidaDELETE(Codigo_tiop)
            Dim objTabIndicadorOperacaoInfo As New TabIndicadorOperacaoInfo
            objTabIndicadorOperacaoInfo.Codigo_tiop = Codigo_tiop

            Delete(objTabIndicadorOperacaoInfo)

        Catch excecao As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Calls the base Delete first, then removes the matching row from the loaded rows so the
    ''' in-memory view reflects the deletion.
    ''' </summary>
    Public Sub Delete(objTabIndicadorOperacaoInfo As TabIndicadorOperacaoInfo)
        Dim TabIndicadorOperacao As New TabIndicadorOperacao
        Try
            ValidaDELETE(objTabIndicadorOperacaoInfo.Codigo_tiop)

            MyBase.Delete(objTabIndicadorOperacaoInfo)

            ' When nothing is loaded there is no local row to remove, so the cursor bookkeeping is
            ' skipped.
            If Me.RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor, so
                ' RestaurarPosicaoFiltro can put the caller back where it was.
                MyBase.ArmazenarPosicaoEFiltro()

                ' The search uses a fresh Info object that carries only the key.
                Dim objTabIndicadorOperacaoInfoKey As New TabIndicadorOperacaoInfo
                objTabIndicadorOperacaoInfoKey.Codigo_tiop = objTabIndicadorOperacaoInfo.Codigo_tiop

                MyBase.FindByPrimaryKey(objTabIndicadorOperacaoInfoKey)


                ' The row is removed only if the search found it. AcceptChanges then commits the
                ' removal in the view.
                If Me.DefaultView.EOF = False Then
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If

                ' Runs whether or not a row was found, so a cursor move made by the search is
                ' undone either way.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch excecao As Exception

            Throw
        End Try

    End Sub

    Public Function GetInfoData() As TabIndicadorOperacaoInfo

        Dim objTabIndicadorOperacaoInfo As New TabIndicadorOperacaoInfo

        ' The fields are copied only when the view is at neither EOF nor BOF. Otherwise a
        ' TabIndicadorOperacaoInfo with default values is returned, never Nothing.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

            objTabIndicadorOperacaoInfo.Codigo_tiop = Me.Codigo_tiop
            objTabIndicadorOperacaoInfo.Descr_tiop = Me.Descr_tiop
            objTabIndicadorOperacaoInfo.AtInat_tiop = Me.AtInat_tiop
            objTabIndicadorOperacaoInfo.DataCad_tiop = Me.DataCad_tiop
            objTabIndicadorOperacaoInfo.UsrCad_tiop = Me.UsrCad_tiop

        End If

        Return objTabIndicadorOperacaoInfo

    End Function

#Region "WhereClause"

#Region "TearOff's"
    ''' <summary>
    ''' Fluent where builder tied to one entity. Reading a column property registers an equality
    ''' where parameter on the entity's query and returns it so the caller can set its value.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created once per clause and reused.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If (_tearOff Is Nothing) Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Unlike the cached properties below, each read here creates and registers a new
            ''' parameter, so reading Codigo_tiop twice adds two conditions.
            ''' </summary>
            Public ReadOnly Property Codigo_tiop() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_tiop, Parameters.Codigo_tiop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_tiop() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_tiop, Parameters.Descr_tiop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_tiop() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_tiop, Parameters.AtInat_tiop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_tiop() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_tiop, Parameters.DataCad_tiop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_tiop() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_tiop, Parameters.UsrCad_tiop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Caches the tear-off's result, so repeated reads return the same parameter and register
        ''' it only once.
        ''' </summary>
        Public ReadOnly Property Codigo_tiop() As WhereParameter
            Get
                If _Codigo_tiop_W Is Nothing Then
                    _Codigo_tiop_W = TearOff.Codigo_tiop
                End If
                Return _Codigo_tiop_W
            End Get
        End Property

        Public ReadOnly Property Descr_tiop() As WhereParameter
            Get
                If _Descr_tiop_W Is Nothing Then
                    _Descr_tiop_W = TearOff.Descr_tiop
                End If
                Return _Descr_tiop_W
            End Get
        End Property

        Public ReadOnly Property AtInat_tiop() As WhereParameter
            Get
                If _AtInat_tiop_W Is Nothing Then
                    _AtInat_tiop_W = TearOff.AtInat_tiop
                End If
                Return _AtInat_tiop_W
            End Get
        End Property

        Public ReadOnly Property DataCad_tiop() As WhereParameter
            Get
                If _DataCad_tiop_W Is Nothing Then
                    _DataCad_tiop_W = TearOff.DataCad_tiop
                End If
                Return _DataCad_tiop_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_tiop() As WhereParameter
            Get
                If _UsrCad_tiop_W Is Nothing Then
                    _UsrCad_tiop_W = TearOff.UsrCad_tiop
                End If
                Return _UsrCad_tiop_W
            End Get
        End Property


        Private _Codigo_tiop_W As WhereParameter = Nothing
        Private _Descr_tiop_W As WhereParameter = Nothing
        Private _AtInat_tiop_W As WhereParameter = Nothing
        Private _DataCad_tiop_W As WhereParameter = Nothing
        Private _UsrCad_tiop_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both the caches and the query's where parameters are cleared. Flushing only the query
        ''' would leave the cached properties returning parameters the query no longer holds without
        ''' adding them again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Codigo_tiop_W = Nothing
            _Descr_tiop_W = Nothing
            _AtInat_tiop_W = Nothing
            _DataCad_tiop_W = Nothing
            _UsrCad_tiop_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Aggregate builder with the same structure as WhereClause. Reading a column registers an
    ''' AggregateParameter through AddAggregateParameter.
    ''' </summary>
    <ComVisible(False)>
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

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each read builds a new AggregateParameter for the column and adds it to the query.
            ''' </summary>
            Public ReadOnly Property Codigo_tiop() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_tiop, Parameters.Codigo_tiop)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_tiop() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_tiop, Parameters.Descr_tiop)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_tiop() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_tiop, Parameters.AtInat_tiop)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_tiop() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_tiop, Parameters.DataCad_tiop)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_tiop() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_tiop, Parameters.UsrCad_tiop)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Cached per clause, so a column is added as an aggregate only once until
        ''' AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Codigo_tiop() As AggregateParameter
            Get
                If _Codigo_tiop_W Is Nothing Then
                    _Codigo_tiop_W = TearOff.Codigo_tiop
                End If
                Return _Codigo_tiop_W
            End Get
        End Property

        Public ReadOnly Property Descr_tiop() As AggregateParameter
            Get
                If _Descr_tiop_W Is Nothing Then
                    _Descr_tiop_W = TearOff.Descr_tiop
                End If
                Return _Descr_tiop_W
            End Get
        End Property

        Public ReadOnly Property AtInat_tiop() As AggregateParameter
            Get
                If _AtInat_tiop_W Is Nothing Then
                    _AtInat_tiop_W = TearOff.AtInat_tiop
                End If
                Return _AtInat_tiop_W
            End Get
        End Property

        Public ReadOnly Property DataCad_tiop() As AggregateParameter
            Get
                If _DataCad_tiop_W Is Nothing Then
                    _DataCad_tiop_W = TearOff.DataCad_tiop
                End If
                Return _DataCad_tiop_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_tiop() As AggregateParameter
            Get
                If _UsrCad_tiop_W Is Nothing Then
                    _UsrCad_tiop_W = TearOff.UsrCad_tiop
                End If
                Return _UsrCad_tiop_W
            End Get
        End Property
#End Region

        Private _Codigo_tiop_W As AggregateParameter = Nothing
        Private _Descr_tiop_W As AggregateParameter = Nothing
        Private _AtInat_tiop_W As AggregateParameter = Nothing
        Private _DataCad_tiop_W As AggregateParameter = Nothing
        Private _UsrCad_tiop_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and then flushes the query's aggregate parameters, so the next read
        ''' registers a fresh parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Codigo_tiop_W = Nothing
            _Descr_tiop_W = Nothing
            _AtInat_tiop_W = Nothing
            _DataCad_tiop_W = Nothing
            _UsrCad_tiop_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

#Region "BetweenWhereClause"

#End Region

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Wraps one JoinParameter and builds join conditions against it. Conditions are keyed by
    ''' column text in JoinConditions, so asking twice for the same column reuses the existing
    ''' condition.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off holds the JoinParameter directly, so the conditions it creates live on that
        ''' parameter, not on this wrapper.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_tiop() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The lookup comes first, so a condition already present under the bare column
                    ' name is returned rather than added twice.
                    If _clause.JoinConditions.ContainsKey("Codigo_tiop") Then
                        where = _clause.JoinConditions("Codigo_tiop")
                    Else
                        ' New conditions use the Equal operand and carry the table name
                        ' TabIndicadorOperacao as their last argument.
                        where = New JoinCondition("Codigo_tiop", Parameters.Codigo_tiop, "", WhereParameter.Operand.Equal, False, Nothing, "TabIndicadorOperacao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_tiop() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Descr_tiop") Then
                        where = _clause.JoinConditions("Descr_tiop")
                    Else
                        where = New JoinCondition("Descr_tiop", Parameters.Descr_tiop, "", WhereParameter.Operand.Equal, False, Nothing, "TabIndicadorOperacao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_tiop() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("AtInat_tiop") Then
                        where = _clause.JoinConditions("AtInat_tiop")
                    Else
                        where = New JoinCondition("AtInat_tiop", Parameters.AtInat_tiop, "", WhereParameter.Operand.Equal, False, Nothing, "TabIndicadorOperacao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_tiop() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCad_tiop") Then
                        where = _clause.JoinConditions("DataCad_tiop")
                    Else
                        where = New JoinCondition("DataCad_tiop", Parameters.DataCad_tiop, "", WhereParameter.Operand.Equal, False, Nothing, "TabIndicadorOperacao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_tiop() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrCad_tiop") Then
                        where = _clause.JoinConditions("UsrCad_tiop")
                    Else
                        where = New JoinCondition("UsrCad_tiop", Parameters.UsrCad_tiop, "", WhereParameter.Operand.Equal, False, Nothing, "TabIndicadorOperacao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Cached in this wrapper. JoinsProxy builds a new wrapper on every indexer call, so the
        ''' cache lasts for one wrapper only; the key lookup in the tear-off still finds conditions
        ''' added earlier.
        ''' </summary>
        Public ReadOnly Property Codigo_tiop() As JoinCondition
            Get
                If _Codigo_tiop_J Is Nothing Then
                    _Codigo_tiop_J = TearOff.Codigo_tiop
                End If
                Return _Codigo_tiop_J
            End Get
        End Property

        Public ReadOnly Property Descr_tiop() As JoinCondition
            Get
                If _Descr_tiop_J Is Nothing Then
                    _Descr_tiop_J = TearOff.Descr_tiop
                End If
                Return _Descr_tiop_J
            End Get
        End Property

        Public ReadOnly Property AtInat_tiop() As JoinCondition
            Get
                If _AtInat_tiop_J Is Nothing Then
                    _AtInat_tiop_J = TearOff.AtInat_tiop
                End If
                Return _AtInat_tiop_J
            End Get
        End Property

        Public ReadOnly Property DataCad_tiop() As JoinCondition
            Get
                If _DataCad_tiop_J Is Nothing Then
                    _DataCad_tiop_J = TearOff.DataCad_tiop
                End If
                Return _DataCad_tiop_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_tiop() As JoinCondition
            Get
                If _UsrCad_tiop_J Is Nothing Then
                    _UsrCad_tiop_J = TearOff.UsrCad_tiop
                End If
                Return _UsrCad_tiop_J
            End Get
        End Property

#End Region

        Private _Codigo_tiop_J As JoinCondition = Nothing
        Private _Descr_tiop_J As JoinCondition = Nothing
        Private _AtInat_tiop_J As JoinCondition = Nothing
        Private _DataCad_tiop_J As JoinCondition = Nothing
        Private _UsrCad_tiop_J As JoinCondition = Nothing

        ''' <summary>
        ''' Result columns are recorded on the JoinParameter, so they persist across wrappers for
        ''' the same alias.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()

        End Sub


        ''' <summary>
        ''' Clears the shared condition dictionary and this wrapper's caches together, so no cached
        ''' property keeps returning a removed condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Codigo_tiop_J = Nothing
            _Descr_tiop_J = Nothing
            _AtInat_tiop_J = Nothing
            _DataCad_tiop_J = Nothing
            _UsrCad_tiop_J = Nothing
        End Sub

        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Finds or creates a join condition for ColumnParameter. The key is the bare column name,
        ''' or the name qualified with another join's alias when FromJoinClause is given.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

            Dim cond As JoinCondition
            Dim Param As String

            ' With no source clause the key is the parameter name without "@"; for @Codigo_tiop
            ' that is Codigo_tiop.
            If FromJoinClause Is Nothing Then
                Param = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose alias is T1, the key becomes [T1].[Codigo_tiop].
                Param = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' Reuses an existing condition with the same key, so the Operand argument is ignored
            ' when one is already present.
            If _joinparameter.JoinConditions.ContainsKey(Param) Then
                cond = _joinparameter.JoinConditions(Param)
            Else
                cond = New JoinCondition(Param, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(cond)
            End If

            Return cond
        End Function

        Private _tearOff As TearOffJoinParameter
    End Class
    ''' <summary>
    ''' A join list whose string indexer hands out JoinClause wrappers.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        ''' <summary>
        ''' Returns Nothing for an unknown alias. For a known alias it returns a new JoinClause
        ''' around the stored JoinParameter on every call.
        ''' </summary>
        Default Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
    End Class

#End Region


End Class
