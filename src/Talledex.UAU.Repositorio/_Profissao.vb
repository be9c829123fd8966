' Maps the Profissao table onto a SqlClientEntity. Rows are loaded into the base recordset, and
' each column is exposed both as a typed property and as a string property that maps empty text to
' database null. GetInsertCommand, GetUpdateCommand and GetDeleteCommand build the commands that
' the base class runs. Writes that take a ProfissaoInfo go through ValidaDados before reaching the
' local rows (AddNew) or the base Insert, Alter and Delete. The nested Where, Aggregate and Joins
' helpers register parameters on the base Query object and keep their own per-column caches.
' Parameters and ColumnNames give every part of the class the same parameter definitions and
' column names.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' MustInherit, so a concrete subclass such as Profissao (which Delete instantiates) is what
''' callers create. Every SQL text built here takes its table name from QuerySource, which the
''' constructor sets.
''' </summary>
Public MustInherit Class _Profissao
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each typed getter and setter passes its slot to GetField,
    ''' together with the matching ColumnNames constant.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' The clause fields start as Nothing and are created on first use by Where, Aggregate and
    ''' Joins. All later reads on the same entity then share one instance and its caches.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created and handed to Query.SetJoins only once, so the base query and this proxy always
    ''' refer to the same join list.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Sets the table name. LoadAll, LoadByPrimaryKey, the insert and delete commands and every
    ''' Where tear-off read it back through QuerySource.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "Profissao"
    End Sub

    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no parameters. listParameters is deliberately Nothing,
    ''' because the text has no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim listParameters As ListDictionary = Nothing

        ' Unlike the other statements in this class, this text does not bracket the table name, so
        ' it reads "SELECT * FROM Profissao".
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listParameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function


    ''' <summary>
    ''' Builds a parameter declaration prefix from a one-entry list holding the key value, then a
    ''' SELECT, and lets the base class run it with the same list.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_pro As Int32) As Boolean
        Dim listParameters As ListDictionary = New ListDictionary
        Dim WherePrimaryKey As String = ""

        listParameters.Add(Parameters.Num_pro, Num_pro)

        Dim SqlParameterDeclaration As String = DAL.UAUADODBUtil.CriaDeclaracaoParametros(listParameters)

        ' WherePrimaryKey is still empty at this point, so this only builds the prefix, the SELECT
        ' and " WHERE ". The key condition itself is appended two steps later.
        Dim SqlBuilder As String = SqlParameterDeclaration & "SELECT * FROM [" + Me.QuerySource + "]" + " WHERE " + WherePrimaryKey

        ' The key condition comes from the base GetWherePrimaryKey, which works from the fields
        ' that GetPrimaryKeyFields lists (here only Num_pro).
        WherePrimaryKey = Me.GetWherePrimaryKey

        SqlBuilder += WherePrimaryKey

        Return MyBase.LoadFromSql(SqlBuilder, listParameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function


    ''' <summary>
    ''' Cache for ColumnNamesCOM, so repeated calls return the same ProfissaoColumnNames object.
    ''' </summary>
    Private alf as ProfissaoColumnNames

    ''' <summary>
    ''' Hands COM callers an object whose properties return the ColumnNames constants. ColumnNames
    ''' itself is marked ComVisible(False), and constants cannot be read through an instance anyway.
    ''' </summary>
    Public Function ColumnNamesCOM() As ProfissaoColumnNames
        If alf is Nothing Then
           alf = New ProfissaoColumnNames
        End If

        Return alf
    End Function
 
    ''' <summary>
    ''' Typed column accessors. Each get and set resolves the column through GetField with its field
    ''' slot and name, then converts with the base helper for that type (Integer, String, Byte,
    ''' DateTime).
    ''' </summary>
    Public Overridable Property Num_pro As Int32
        Get
            ' No null check here, unlike s_Num_pro. What a null column yields depends on the base
            ' GetInteger.
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_pro, ColumnNames.Num_pro))
        End Get

        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_pro, ColumnNames.Num_pro), Value)
        End Set
    End Property

    Public Overridable Property Descr_pro As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descr_pro, ColumnNames.Descr_pro))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descr_pro, ColumnNames.Descr_pro), Value)
        End Set
    End Property

    Public Overridable Property AtInat_pro As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_pro, ColumnNames.AtInat_pro))
        End Get

        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AtInat_pro, ColumnNames.AtInat_pro), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_pro As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_pro, ColumnNames.UsrCad_pro))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_pro, ColumnNames.UsrCad_pro), Value)
        End Set
    End Property

    Public Overridable Property DataCad_pro As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_pro, ColumnNames.DataCad_pro))
        End Get

        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_pro, ColumnNames.DataCad_pro), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_pro As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_pro, ColumnNames.UsrAlt_pro))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_pro, ColumnNames.UsrAlt_pro), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_pro As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_pro, ColumnNames.DataAlt_pro))
        End Get

        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_pro, ColumnNames.DataAlt_pro), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of the column. An empty string stands for database null in both directions, so a
    ''' UI text box can clear the column without special handling.
    ''' </summary>
    Public Overridable Property s_Num_pro As String
        Get
            ' The null check comes before GetField, so a null column returns String.Empty and
            ' never reaches the integer-to-text conversion.
            If MyBase.IsColumnNull(ColumnNames.Num_pro) Then
                Return String.Empty
            End If

            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_pro, ColumnNames.Num_pro))
        End Get

        Set(ByVal Value As String)
            ' In Visual Basic, a string equality test treats Nothing as equal to String.Empty.
            ' Assigning Nothing therefore also sets the column to null.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_pro)
            Else
                ' Non-empty text is converted by SetIntegerAsString and then written through the
                ' typed Num_pro setter. For example, "42" ends up in the same path as Num_pro =
                ' 42.
                Me.Num_pro = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same null-as-empty pattern as s_Num_pro. The remaining s_ properties differ only
    ''' in the type helper pair they call (String, Byte, DateTime).
    ''' </summary>
    Public Overridable Property s_Descr_pro As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Descr_pro) Then
                Return String.Empty
            End If

            Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_pro, ColumnNames.Descr_pro))
        End Get

        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Descr_pro)
            Else
                Me.Descr_pro = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_AtInat_pro As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AtInat_pro) Then
                Return String.Empty
            End If

            Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_pro, ColumnNames.AtInat_pro))
        End Get

        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.AtInat_pro)
            Else
                Me.AtInat_pro = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_pro As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_pro) Then
                Return String.Empty
            End If

            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_pro, ColumnNames.UsrCad_pro))
        End Get

        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_pro)
            Else
                Me.UsrCad_pro = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date columns use GetDateTimeAsString and SetDateTimeAsString, so the text format accepted
    ''' and produced is whatever those base helpers use.
    ''' </summary>
    Public Overridable Property s_DataCad_pro As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_pro) Then
                Return String.Empty
            End If

            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_pro, ColumnNames.DataCad_pro))
        End Get

        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_pro)
            Else
                Me.DataCad_pro = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_pro As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_pro) Then
                Return String.Empty
            End If

            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_pro, ColumnNames.UsrAlt_pro))
        End Get

        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_pro)
            Else
                Me.UsrAlt_pro = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_pro As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_pro) Then
                Return String.Empty
            End If

            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_pro, ColumnNames.DataAlt_pro))
        End Get

        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_pro)
            Else
                Me.DataAlt_pro = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Lazily binds one WhereClause to this entity. Its column properties add parameters to this
    ''' entity's Query when they are first read.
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
    ''' Same lazy pattern as Where, but the AggregateClause adds aggregate parameters to the Query
    ''' instead of filter parameters.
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
    ''' Builds a parameterised INSERT that leaves out Num_pro and then reads the new identity back
    ''' into the Num_pro parameter.
    ''' </summary>
    Protected Overloads Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim columns As StringBuilder = New StringBuilder
        Dim values As StringBuilder = New StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' se tiver campos com seq o proprio SGBD ira preencher e nao serao inseridos
        CreateParameters(cmd)

        Dim p As UAUADODB.Parameter

        ' Each parameter name becomes a bracketed column name with "@" removed, plus one "?"
        ' placeholder. Num_pro is skipped because the database assigns it.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            ' Compared by Name, because each read of Parameters.Num_pro builds a new Parameter
            ' object, so comparing references would never match.
            If param.Name <> Parameters.Num_pro.Name Then
                columns.Append("[")
                columns.Append(param.Name.Replace("@", ""))
                columns.Append("],")
                values.Append("?,")
            End If
        Next

        p = New UAUADODB.Parameter
        ' The parameter is looked up by name and marked as output. This lookup requires
        ' CreateParameters to have appended Num_pro.
        cmd.Parameters.Item(Parameters.Num_pro.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' The trailing-comma trim gives, for example, "INSERT INTO [Profissao]
        ' ([Descr_pro],…,[DataAlt_pro]) VALUES (?,?,?,?,?,?) SELECT ? = SCOPE_IDENTITY()". The six
        ' placeholders bind to the first six parameters in order, and the last "?" binds to
        ' Num_pro, which is appended last.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " _
        & " SELECT {3} = SCOPE_IDENTITY() " _
        & " ", Me.QuerySource, _
                columns.ToString(0, columns.Length - 1), _
                values.ToString(0, values.Length - 1), "?")
        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same parameter set as the insert, including Num_pro, and lets the base GetSQLUpdate
    ''' build the statement text from it.
    ''' </summary>
    Protected Overloads Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' A delete needs only the key, so the command carries just the Num_pro parameter.
    ''' </summary>
    Protected Overloads Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim pkWhereParams As New StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_pro)

        ' Starts the text with the declaration prefix built from the command's parameters. The
        ' DELETE is then appended so the prefix comes first.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "]" + " WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The append order is part of the insert's contract: the six data columns come first, then
    ''' Num_pro, which matches the positional "?" list built in GetInsertCommand. Reordering these
    ''' lines changes which value binds to which column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Descr_pro)

        cmd.Parameters.Append(Parameters.AtInat_pro)

        cmd.Parameters.Append(Parameters.UsrCad_pro)

        cmd.Parameters.Append(Parameters.DataCad_pro)

        cmd.Parameters.Append(Parameters.UsrAlt_pro)

        cmd.Parameters.Append(Parameters.DataAlt_pro)

        cmd.Parameters.Append(Parameters.Num_pro)
    End Sub

    ''' <summary>
    ''' A one-element array (upper bound 0) naming the only key column. GetWherePrimaryKey depends
    ''' on it.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim pks(0) As String
        pks(0) = "Num_pro"
        Return pks
    End Function

    ''' <summary>
    ''' Names the identity column. It is the same column that the insert leaves out and fills from
    ''' SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_pro"
    End Function

    ''' <summary>
    ''' Moves the cursor by stepping from the first row, so each call costs Index moves.
    ''' Out-of-range values are clamped. For example, with RowCount = 5, Index = 2 lands on the
    ''' third row, Index &lt;= 0 lands on the first row, and Index = 7 moves 4 times, which leaves
    ''' the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With no rows loaded, any Index of 0 or more takes this branch. The loop bound is -2, so
        ' the loop does nothing and only Rewind runs.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Creates the proxy on first read and registers it with the base Query at that moment. Joins
    ''' added through the proxy are then part of that query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Single entry point for validation before AddNew, Insert and Alter. The catch only rethrows,
    ''' so the exception from ValidaDadosNotNull reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objProfissaoInfo As ProfissaoInfo)
        Try
            ValidaDadosNotNull(objProfissaoInfo)


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_pro As Int32)
    End Sub

    ''' <summary>
    ''' Checks the required fields of the info object and reports all missing ones in one exception
    ''' instead of stopping at the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objProfissaoInfo As ProfissaoInfo)
        ' Collects a comma-terminated list of field names. For example, missing Descr_pro and
        ' UsrCad_pro gives "Descr_pro,UsrCad_pro,".
        Dim campos As String = ""
        Try
            ' Only Descr_pro, UsrCad_pro and DataCad_pro are checked. AtInat_pro and the two
            ' change-tracking columns are allowed to be empty.
            If objProfissaoInfo.Descr_pro Is Nothing Then
                campos &= "Descr_pro,"
            End If

            If objProfissaoInfo.UsrCad_pro Is Nothing Then
                campos &= "UsrCad_pro,"
            End If

            If objProfissaoInfo.DataCad_pro = "#12:00:00 AM#" Then
                campos &= "DataCad_pro,"
            End If


            ' Throws only if at least one field was added, passing the accumulated list as the
            ' second argument.
            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes the info into the local rows as an upsert. When rows are loaded and a row with the
    ''' same key is found, that row is overwritten; otherwise a new row is added first.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objProfissaoInfo As ProfissaoInfo)
        Try
            ValidaDados(objProfissaoInfo)

            ' RowCount is an Integer used as a Boolean: any non-zero count is True, so the key
            ' search runs only when there are rows to search.
            If Me.RowCount Then
                Me.FindByPrimaryKey(objProfissaoInfo)
                ' The search leaving DefaultView at EOF means no row matched, so a new row is
                ' added. Otherwise the cursor stays on the matched row, which the assignments
                ' below overwrite.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If


            ' Num_pro is not copied, so a newly added row gets no key from the info object.
            Me.Descr_pro = objProfissaoInfo.Descr_pro
            Me.AtInat_pro = objProfissaoInfo.AtInat_pro
            Me.UsrCad_pro = objProfissaoInfo.UsrCad_pro
            Me.DataCad_pro = objProfissaoInfo.DataCad_pro

            ' Null in the info object is carried over as null here, instead of reading the typed
            ' property of a null column.
            If objProfissaoInfo.IsColumnNull(objProfissaoInfo.ColumnNames.UsrAlt_pro) Then
                Me.SetColumnNull(objProfissaoInfo.ColumnNames.UsrAlt_pro)
            Else
                Me.UsrAlt_pro = objProfissaoInfo.UsrAlt_pro
            End If

            If objProfissaoInfo.IsColumnNull(objProfissaoInfo.ColumnNames.DataAlt_pro) Then
                Me.SetColumnNull(objProfissaoInfo.ColumnNames.DataAlt_pro)
            Else
                Me.DataAlt_pro = objProfissaoInfo.DataAlt_pro
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, hands the info to the base Insert, and returns Num_pro as read from the info
    ''' afterwards. Any key the base call stores there is what the caller gets.
    ''' </summary>
    Public Overloads Function Insert(ByVal objProfissaoInfo As ProfissaoInfo) As Int32
        Try
            ValidaDados(objProfissaoInfo)

            MyBase.Insert(objProfissaoInfo)
            Return objProfissaoInfo.Num_pro
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same validation as Insert. The update itself is done by the base Alter, using the command
    ''' from GetUpdateCommand.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objProfissaoInfo As ProfissaoInfo)
        Try
            ValidaDados(objProfissaoInfo)

            MyBase.Alter(objProfissaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload that wraps the key in a ProfissaoInfo and delegates to the overload
    ''' that takes an info object. Only Num_pro is set on that object.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_pro As Int32)
        Try
            Me.ValidaDELETE(Num_pro)
            Dim objProfissaoInfo As New ProfissaoInfo
            objProfissaoInfo.Num_pro = Num_pro

            Delete(objProfissaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in the database first, then removes the same row from the locally loaded data so the
    ''' two stay in step.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objProfissaoInfo As ProfissaoInfo)
        Dim objProfissao As New Profissao
        Try

            Me.ValidaDELETE(objProfissaoInfo.Num_pro)

            ' The database delete runs before the local cleanup, so it still happens when no rows
            ' are loaded locally.
            MyBase.Delete(objProfissaoInfo)

            If Me.RowCount <> 0 Then
                ' The key search below moves the cursor and may change the view. Saving position
                ' and filter first lets the caller's view be restored afterwards.
                Me.ArmazenarPosicaoEFiltro()
                Dim objProfissaoInfoTemp As New ProfissaoInfo
                objProfissaoInfoTemp.Num_pro = objProfissaoInfo.Num_pro

                ' Searches with a fresh info object holding only the key, so other values in the
                ' caller's object cannot affect the search.
                Me.FindByPrimaryKey(objProfissaoInfoTemp)
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Accepting the change for the current row keeps the local delete from being
                    ' sent to the database again by a later save.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a row was found, so the position and filter saved above are
                ' always restored.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new ProfissaoInfo, the reverse of what AddNew does.
    ''' </summary>
    Public Function GetInfoData() As ProfissaoInfo

        Dim objProfissaoInfo As New ProfissaoInfo
        With objProfissaoInfo
            ' EOF or BOF means there is no current row. In that case an empty ProfissaoInfo is
            ' returned with no fields set.
            If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            
                     .Num_pro = Me.Num_pro
            
                     .Descr_pro = Me.Descr_pro
            
                     .AtInat_pro = Me.AtInat_pro
            
                     .UsrCad_pro = Me.UsrCad_pro
            
                     .DataCad_pro = Me.DataCad_pro
            
                ' The two change-tracking columns are copied only when they are not null, so the
                ' info keeps its own unset state for them. The other five columns are copied
                ' unconditionally.
                If Not Me.IsColumnNull("UsrAlt_pro") Then
                     .UsrAlt_pro = Me.UsrAlt_pro
                End If
            
                If Not Me.IsColumnNull("DataAlt_pro") Then
                     .DataAlt_pro = Me.DataAlt_pro
                End If
            
            End If
        End With
        Return objProfissaoInfo
    End Function

#Region "Class Parameters"
    ''' <summary>
    ''' Builds ADODB parameter definitions. Every property read creates a new Parameter, so values
    ''' set on one read never carry over to the next.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        ''' <summary>
        ''' Each definition is a name with "@", a SQL type and a size. Size 0 is used for fixed-size
        ''' types, and the VarChar columns give their length (100 for Descr_pro, 8 for the user
        ''' columns).
        ''' </summary>
        Public Shared ReadOnly Property Num_pro() As UAUADODB.Parameter
            Get
                Dim parameter As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@Num_pro", SqlDbType.Int, 0)
                Return parameter
            End Get
        End Property

        Public Shared ReadOnly Property Descr_pro() As UAUADODB.Parameter
            Get
                Dim parameter As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@Descr_pro", SqlDbType.VarChar, 100)
                Return parameter
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_pro() As UAUADODB.Parameter
            Get
                Dim parameter As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@AtInat_pro", SqlDbType.TinyInt, 0)
                Return parameter
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_pro() As UAUADODB.Parameter
            Get
                Dim parameter As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@UsrCad_pro", SqlDbType.VarChar, 8)
                Return parameter
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_pro() As UAUADODB.Parameter
            Get
                Dim parameter As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@DataCad_pro", SqlDbType.DateTime, 0)
                Return parameter
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_pro() As UAUADODB.Parameter
            Get
                Dim parameter As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@UsrAlt_pro", SqlDbType.VarChar, 8)
                Return parameter
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_pro() As UAUADODB.Parameter
            Get
                Dim parameter As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@DataAlt_pro", SqlDbType.DateTime, 0)
                Return parameter
            End Get
        End Property

    End Class
#End Region

#Region "Class COM ProfissaoColumnNames"
    ''' <summary>
    ''' ComClass exposes this wrapper to COM. Its properties return the ColumnNames constants, so
    ''' both views use the same strings.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class ProfissaoColumnNames

        Public ReadOnly Property Num_pro() As String
            Get
                Return ColumnNames.Num_pro
            End Get
        End Property

        Public ReadOnly Property Descr_pro() As String
            Get
                Return ColumnNames.Descr_pro
            End Get
        End Property

        Public ReadOnly Property AtInat_pro() As String
            Get
                Return ColumnNames.AtInat_pro
            End Get
        End Property

        Public ReadOnly Property UsrCad_pro() As String
            Get
                Return ColumnNames.UsrCad_pro
            End Get
        End Property

        Public ReadOnly Property DataCad_pro() As String
            Get
                Return ColumnNames.DataCad_pro
            End Get
        End Property

        Public ReadOnly Property UsrAlt_pro() As String
            Get
                Return ColumnNames.UsrAlt_pro
            End Get
        End Property

        Public ReadOnly Property DataAlt_pro() As String
            Get
                Return ColumnNames.DataAlt_pro
            End Get
        End Property

    End Class
#End Region

#Region "Class ColumnNames"
    ''' <summary>
    ''' Column name constants shared by the typed properties, the null checks, and the where,
    ''' aggregate and join builders.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const Num_pro As String = "Num_pro"
        Public Const Descr_pro As String = "Descr_pro"
        Public Const AtInat_pro As String = "AtInat_pro"
        Public Const UsrCad_pro As String = "UsrCad_pro"
        Public Const DataCad_pro As String = "DataCad_pro"
        Public Const UsrAlt_pro As String = "UsrAlt_pro"
        Public Const DataAlt_pro As String = "DataAlt_pro"

    End Class
#End Region

#Region "Class MyFields"
    ''' <summary>
    ''' Property bag with one Field reference per column. Only the typed accessors use it, through
    ''' GetField.
    ''' </summary>
    Private Class MyFields
        Public Property Num_pro As UAUADODB.Field
        Public Property Descr_pro As UAUADODB.Field
        Public Property AtInat_pro As UAUADODB.Field
        Public Property UsrCad_pro As UAUADODB.Field
        Public Property DataCad_pro As UAUADODB.Field
        Public Property UsrAlt_pro As UAUADODB.Field
        Public Property DataAlt_pro As UAUADODB.Field
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Lets callers add per-column filters to the entity's Query. The column properties cache their
    ''' first parameter, while TearOff adds a new one on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object is created once per clause. Its properties have no cache of their
        ''' own.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Each property read builds a new WhereParameter with the Equal operand and adds it to the
        ''' Query under QuerySource. Reading the same property twice adds two parameters.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_pro() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_pro, Parameters.Num_pro, WhereParameter.Operand.Equal)
                    ' The parameter is added before it is returned. Any later change the caller
                    ' makes to the returned object therefore acts on a parameter the Query already
                    ' holds.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_pro() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_pro, Parameters.Descr_pro, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_pro() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_pro, Parameters.AtInat_pro, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pro() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_pro, Parameters.UsrCad_pro, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pro() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_pro, Parameters.DataCad_pro, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_pro() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_pro, Parameters.UsrAlt_pro, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_pro() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_pro, Parameters.DataAlt_pro, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Caches the first tear-off parameter for the column. Repeated reads return the same
        ''' object and add nothing more to the Query, so a second condition on the same column has
        ''' to come from TearOff.
        ''' </summary>
        Public ReadOnly Property Num_pro() As WhereParameter 
            Get
                If _Num_pro_W Is Nothing Then
                    _Num_pro_W = TearOff.Num_pro
                End If
                Return _Num_pro_W
            End Get
        End Property

        Public ReadOnly Property Descr_pro() As WhereParameter 
            Get
                If _Descr_pro_W Is Nothing Then
                    _Descr_pro_W = TearOff.Descr_pro
                End If
                Return _Descr_pro_W
            End Get
        End Property

        Public ReadOnly Property AtInat_pro() As WhereParameter 
            Get
                If _AtInat_pro_W Is Nothing Then
                    _AtInat_pro_W = TearOff.AtInat_pro
                End If
                Return _AtInat_pro_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pro() As WhereParameter 
            Get
                If _UsrCad_pro_W Is Nothing Then
                    _UsrCad_pro_W = TearOff.UsrCad_pro
                End If
                Return _UsrCad_pro_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pro() As WhereParameter 
            Get
                If _DataCad_pro_W Is Nothing Then
                    _DataCad_pro_W = TearOff.DataCad_pro
                End If
                Return _DataCad_pro_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_pro() As WhereParameter 
            Get
                If _UsrAlt_pro_W Is Nothing Then
                    _UsrAlt_pro_W = TearOff.UsrAlt_pro
                End If
                Return _UsrAlt_pro_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_pro() As WhereParameter 
            Get
                If _DataAlt_pro_W Is Nothing Then
                    _DataAlt_pro_W = TearOff.DataAlt_pro
                End If
                Return _DataAlt_pro_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches. WhereClauseReset clears them, so the next property read adds a fresh
        ''' parameter.
        ''' </summary>
        Private _Num_pro_W As WhereParameter = Nothing
        Private _Descr_pro_W As WhereParameter = Nothing
        Private _AtInat_pro_W As WhereParameter = Nothing
        Private _UsrCad_pro_W As WhereParameter = Nothing
        Private _DataCad_pro_W As WhereParameter = Nothing
        Private _UsrAlt_pro_W As WhereParameter = Nothing
        Private _DataAlt_pro_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the caches and then flushes the Query's where parameters. Doing only one of the
        ''' two would leave the cached properties and the Query out of step.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_pro_W = Nothing
            _Descr_pro_W = Nothing
            _AtInat_pro_W = Nothing
            _UsrCad_pro_W = Nothing
            _DataCad_pro_W = Nothing
            _UsrAlt_pro_W = Nothing
            _DataAlt_pro_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class	
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same structure as WhereClause, but builds AggregateParameters, which are added without a
    ''' table name or operand.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property
		
#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each property read builds and adds a new AggregateParameter. The AggregateClause
        ''' properties below cache the first one per column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_pro() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_pro, Parameters.Num_pro)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_pro() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_pro, Parameters.Descr_pro)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_pro() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_pro, Parameters.AtInat_pro)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pro() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_pro, Parameters.UsrCad_pro)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pro() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_pro, Parameters.DataCad_pro)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_pro() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_pro, Parameters.UsrAlt_pro)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_pro() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_pro, Parameters.DataAlt_pro)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
#End Region	

        ''' <summary>
        ''' Returns the cached aggregate parameter if there is one, so reading it again does not add
        ''' a second aggregate for the column.
        ''' </summary>
        Public ReadOnly Property Num_pro() As AggregateParameter 
            Get
                If _Num_pro_W Is Nothing Then
                    _Num_pro_W = TearOff.Num_pro
                End If
                Return _Num_pro_W
            End Get
        End Property

        Public ReadOnly Property Descr_pro() As AggregateParameter 
            Get
                If _Descr_pro_W Is Nothing Then
                    _Descr_pro_W = TearOff.Descr_pro
                End If
                Return _Descr_pro_W
            End Get
        End Property

        Public ReadOnly Property AtInat_pro() As AggregateParameter 
            Get
                If _AtInat_pro_W Is Nothing Then
                    _AtInat_pro_W = TearOff.AtInat_pro
                End If
                Return _AtInat_pro_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pro() As AggregateParameter 
            Get
                If _UsrCad_pro_W Is Nothing Then
                    _UsrCad_pro_W = TearOff.UsrCad_pro
                End If
                Return _UsrCad_pro_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pro() As AggregateParameter 
            Get
                If _DataCad_pro_W Is Nothing Then
                    _DataCad_pro_W = TearOff.DataCad_pro
                End If
                Return _DataCad_pro_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_pro() As AggregateParameter 
            Get
                If _UsrAlt_pro_W Is Nothing Then
                    _UsrAlt_pro_W = TearOff.UsrAlt_pro
                End If
                Return _UsrAlt_pro_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_pro() As AggregateParameter 
            Get
                If _DataAlt_pro_W Is Nothing Then
                    _DataAlt_pro_W = TearOff.DataAlt_pro
                End If
                Return _DataAlt_pro_W
            End Get
        End Property

        Private _Num_pro_W As AggregateParameter = Nothing
        Private _Descr_pro_W As AggregateParameter = Nothing
        Private _AtInat_pro_W As AggregateParameter = Nothing
        Private _UsrCad_pro_W As AggregateParameter = Nothing
        Private _DataCad_pro_W As AggregateParameter = Nothing
        Private _UsrAlt_pro_W As AggregateParameter = Nothing
        Private _DataAlt_pro_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Mirrors WhereClauseReset: clears all seven caches and flushes the Query's aggregate
        ''' parameters, so the next reads start from an empty list.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_pro_W = Nothing
        _Descr_pro_W = Nothing
        _AtInat_pro_W = Nothing
        _UsrCad_pro_W = Nothing
        _DataCad_pro_W = Nothing
        _UsrAlt_pro_W = Nothing
        _DataAlt_pro_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class	
#End Region	

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter, the join to a given alias. It adds result columns and join
    ''' conditions to that join.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Forwards the column name to the wrapped join. The clearing method below removes all such
        ''' columns again.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the join's condition dictionary and the cached per-column conditions together.
        ''' Otherwise the cached properties would keep returning conditions that are no longer in
        ''' the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_pro_J = Nothing
            _Descr_pro_J = Nothing
            _AtInat_pro_J = Nothing
            _UsrCad_pro_J = Nothing
            _DataCad_pro_J = Nothing
            _UsrAlt_pro_J = Nothing
            _DataAlt_pro_J = Nothing
        End Sub

        ''' <summary>
        ''' Gets or creates the condition for a column. An existing condition is returned as it is,
        ''' so Operand only has an effect when the condition is first created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String
            ' With no source clause, the key is the bare column name, for example "Num_pro". That
            ' is the same key the TearOffJoinParameter properties look up.
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause, the column is qualified by that clause's alias. For
                ' example, alias "P" with Parameters.Num_pro gives "[P].[Num_pro]".
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = _joinparameter.JoinConditions(columnName)
            Else
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If
            Return condition
        End Function

#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Get-or-create by column name in the join's dictionary. Unlike the where tear-off,
        ''' reading a property twice returns the same condition instead of adding another.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_pro() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The lookup uses the bare ColumnNames value, so a condition added earlier
                    ' through AddJoinCondition with no source clause is found and reused here.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_pro) then
                        where = Me._clause.JoinConditions(ColumnNames.Num_pro)
                    Else
                        ' New conditions use the Equal operand and pass "Profissao" as their last
                        ' argument, while conditions made by AddJoinCondition pass Nothing there.
                        where = new JoinCondition(ColumnNames.Num_pro, Parameters.Num_pro, "", WhereParameter.Operand.Equal, False, Nothing, "Profissao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_pro() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_pro) then
                        where = Me._clause.JoinConditions(ColumnNames.Descr_pro)
                    Else
                        where = new JoinCondition(ColumnNames.Descr_pro, Parameters.Descr_pro, "", WhereParameter.Operand.Equal, False, Nothing, "Profissao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_pro() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_pro) then
                        where = Me._clause.JoinConditions(ColumnNames.AtInat_pro)
                    Else
                        where = new JoinCondition(ColumnNames.AtInat_pro, Parameters.AtInat_pro, "", WhereParameter.Operand.Equal, False, Nothing, "Profissao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pro() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_pro) then
                        where = Me._clause.JoinConditions(ColumnNames.UsrCad_pro)
                    Else
                        where = new JoinCondition(ColumnNames.UsrCad_pro, Parameters.UsrCad_pro, "", WhereParameter.Operand.Equal, False, Nothing, "Profissao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pro() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_pro) then
                        where = Me._clause.JoinConditions(ColumnNames.DataCad_pro)
                    Else
                        where = new JoinCondition(ColumnNames.DataCad_pro, Parameters.DataCad_pro, "", WhereParameter.Operand.Equal, False, Nothing, "Profissao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_pro() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_pro) then
                        where = Me._clause.JoinConditions(ColumnNames.UsrAlt_pro)
                    Else
                        where = new JoinCondition(ColumnNames.UsrAlt_pro, Parameters.UsrAlt_pro, "", WhereParameter.Operand.Equal, False, Nothing, "Profissao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_pro() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_pro) then
                        where = Me._clause.JoinConditions(ColumnNames.DataAlt_pro)
                    Else
                        where = new JoinCondition(ColumnNames.DataAlt_pro, Parameters.DataAlt_pro, "", WhereParameter.Operand.Equal, False, Nothing, "Profissao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
#End Region	

        ''' <summary>
        ''' Caches the condition for this JoinClause instance. JoinsProxy returns a new JoinClause
        ''' on every indexer read, so this cache does not outlive that wrapper, but the dictionary
        ''' lookup still returns the same condition.
        ''' </summary>
        Public ReadOnly Property Num_pro() As JoinCondition
            Get
                If _Num_pro_J Is Nothing Then
                    _Num_pro_J = TearOff.Num_pro
                End If
                Return _Num_pro_J
            End Get
        End Property

        Public ReadOnly Property Descr_pro() As JoinCondition
            Get
                If _Descr_pro_J Is Nothing Then
                    _Descr_pro_J = TearOff.Descr_pro
                End If
                Return _Descr_pro_J
            End Get
        End Property

        Public ReadOnly Property AtInat_pro() As JoinCondition
            Get
                If _AtInat_pro_J Is Nothing Then
                    _AtInat_pro_J = TearOff.AtInat_pro
                End If
                Return _AtInat_pro_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_pro() As JoinCondition
            Get
                If _UsrCad_pro_J Is Nothing Then
                    _UsrCad_pro_J = TearOff.UsrCad_pro
                End If
                Return _UsrCad_pro_J
            End Get
        End Property

        Public ReadOnly Property DataCad_pro() As JoinCondition
            Get
                If _DataCad_pro_J Is Nothing Then
                    _DataCad_pro_J = TearOff.DataCad_pro
                End If
                Return _DataCad_pro_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_pro() As JoinCondition
            Get
                If _UsrAlt_pro_J Is Nothing Then
                    _UsrAlt_pro_J = TearOff.UsrAlt_pro
                End If
                Return _UsrAlt_pro_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_pro() As JoinCondition
            Get
                If _DataAlt_pro_J Is Nothing Then
                    _DataAlt_pro_J = TearOff.DataAlt_pro
                End If
                Return _DataAlt_pro_J
            End Get
        End Property

        Private _Num_pro_J As JoinCondition = Nothing
        Private _Descr_pro_J As JoinCondition = Nothing
        Private _AtInat_pro_J As JoinCondition = Nothing
        Private _UsrCad_pro_J As JoinCondition = Nothing
        Private _DataCad_pro_J As JoinCondition = Nothing
        Private _UsrAlt_pro_J As JoinCondition = Nothing
        Private _DataAlt_pro_J As JoinCondition = Nothing

        ''' <summary>
        ''' The wrapped join. It is shared with the proxy's list, so conditions and result columns
        ''' added here change the registered join.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class	
#End Region	

#Region "Class Proxy JoinsProxy"
    ''' <summary>
    ''' The join list registered with the Query. This class only adds a typed indexer that wraps the
    ''' stored join in a JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list, so callers must check the result
        ''' before using it.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) then
                    ' Builds a new wrapper on every read, around the same stored JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region	

End Class
