' Maps rows of the ComissaoParcelasDesconsiderar table onto an entity built on SqlClientEntity.
' The table is keyed by NumCfc_cpd, Num_cpd and TipoPar_cpd, and Num_cpd is the identity column.
' Rows are loaded with LoadAll or LoadByPrimaryKey, and the typed properties read and write the
' current row of the loaded set; their s_ variants map empty strings to database nulls. Writes
' take an info object, check it through ValidaDados and hand it to the base Insert, Alter and
' Delete, while the overridden Get...Command functions build the ADO insert, update and delete
' commands from the shared Parameters factories. The nested WhereClause, AggregateClause and
' JoinClause types add conditions to the entity's Query, keeping one cached condition per column
' until they are reset.
Imports System
Imports System.Collections.Specialized

Imports System.Data
Imports System.Data.SqlClient
Imports System.Text

Imports UAUADODB
Imports Microsoft.VisualBasic
Imports Talledex.UAU.DAL

Public MustInherit Class _ComissaoParcelasDesconsiderar
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed accessor passes its slot together with the
    ''' matching ColumnNames constant to GetField, so the two must stay paired column by column.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' These three are created on first read by Where, Aggregate and Joins, and are then reused for
    ''' the life of the entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    Public Sub New()
        ' QuerySource names the table in every statement built here: LoadAll, LoadByPrimaryKey,
        ' the insert and delete texts, and the source given when where parameters are registered.
        Me.QuerySource = "ComissaoParcelasDesconsiderar"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads all of the records in the database.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' The SELECT has no WHERE, so the whole table is loaded; the Boolean is whatever
        ' LoadFromSql returns.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal NumCfc_cpd As Integer, ByVal Num_cpd As Integer, ByVal TipoPar_cpd As String) As Boolean

        Dim parms As ListDictionary = New ListDictionary
        Dim strSql As String = ""

        ' Parameters are added in the order Num_cpd, NumCfc_cpd, TipoPar_cpd, which is not the
        ' order returned by GetPrimaryKeyFields.
        parms.Add(_ComissaoParcelasDesconsiderar.Parameters.Num_cpd, Num_cpd)
        parms.Add(_ComissaoParcelasDesconsiderar.Parameters.NumCfc_cpd, NumCfc_cpd)
        parms.Add(_ComissaoParcelasDesconsiderar.Parameters.TipoPar_cpd, TipoPar_cpd)

        ' CriaDeclaracaoParametros turns the dictionary into text that is placed in front of the
        ' SELECT.
        Dim strAux As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' strSql is still empty at this point, so this appends only the SELECT text ending in
        ' WHERE. The condition itself comes from GetWherePrimaryKey on the next line and is joined
        ' on at the return.
        strAux = strAux + "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strSql
        strSql = MyBase.GetWherePrimaryKey
        Return MyBase.LoadFromSql(strAux + strSql, parms)

    End Function

    ''' <summary>
    ''' Column name constants used as keys for every field access, null check, and where, aggregate
    ''' and join parameter below; renaming a column means changing it here.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames

        Public Const Num_cpd As String = "Num_cpd"
        Public Const NumCfc_cpd As String = "NumCfc_cpd"
        Public Const TipoPar_cpd As String = "TipoPar_cpd"
        Public Const UsrCad_cpd As String = "UsrCad_cpd"
        Public Const DataCad_cpd As String = "DataCad_cpd"

    End Class
    ''' <summary>
    ''' Wrapper returned by ColumnNamesCOM. It is built on the first call and the same instance is
    ''' returned afterwards.
    ''' </summary>
    Private it As ComissaoParcelasDesconsiderarColumnNames
    Public Function ColumnNamesCOM() As ComissaoParcelasDesconsiderarColumnNames
        If it Is Nothing Then
            it = New ComissaoParcelasDesconsiderarColumnNames
        End If

        Return it
    End Function
    ''' <summary>
    ''' Gives COM callers the ColumnNames strings as read-only instance properties, each returning
    ''' the matching constant.
    ''' </summary>
    <ComClass()> Public Class ComissaoParcelasDesconsiderarColumnNames

        Public ReadOnly Property Num_cpd() As String
            Get
                Return ColumnNames.Num_cpd
            End Get
        End Property

        Public ReadOnly Property NumCfc_cpd() As String
            Get
                Return ColumnNames.NumCfc_cpd
            End Get
        End Property

        Public ReadOnly Property TipoPar_cpd() As String
            Get
                Return ColumnNames.TipoPar_cpd
            End Get
        End Property

        Public ReadOnly Property UsrCad_cpd() As String
            Get
                Return ColumnNames.UsrCad_cpd
            End Get
        End Property

        Public ReadOnly Property DataCad_cpd() As String
            Get
                Return ColumnNames.DataCad_cpd
            End Get
        End Property

    End Class

    ' Write property accessors for the business entity
    Public Overridable Property Num_cpd() As Integer
        Get
            ' GetInteger reads the Field that GetField resolves from the Num_cpd slot and name.
            ' The setter uses the same pair, so reading and writing touch the same column of the
            ' current row.
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_cpd, ColumnNames.Num_cpd))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_cpd, ColumnNames.Num_cpd), Value)
        End Set
    End Property

    Public Overridable Property NumCfc_cpd() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCfc_cpd, ColumnNames.NumCfc_cpd))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCfc_cpd, ColumnNames.NumCfc_cpd), Value)
        End Set
    End Property

    Public Overridable Property TipoPar_cpd() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.TipoPar_cpd, ColumnNames.TipoPar_cpd))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.TipoPar_cpd, ColumnNames.TipoPar_cpd), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_cpd() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_cpd, ColumnNames.UsrCad_cpd))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_cpd, ColumnNames.UsrCad_cpd), Value)
        End Set
    End Property

    Public Overridable Property DataCad_cpd() As DateTime
        Get
            ' DataCad_cpd is handled as DateTime both ways. Its string view s_DataCad_cpd goes
            ' through the AsString helpers instead.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_cpd, ColumnNames.DataCad_cpd))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_cpd, ColumnNames.DataCad_cpd), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of Num_cpd. A null column reads as String.Empty, and assigning String.Empty sets
    ''' the column to null instead of parsing it, so an empty string round-trips as null. Any other
    ''' text is converted by SetIntegerAsString and stored through the typed Num_cpd setter.
    ''' </summary>
    Public Overridable Property s_Num_cpd() As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_cpd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_cpd, ColumnNames.Num_cpd))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also makes the column null.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_cpd)
            Else
                Me.Num_cpd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCfc_cpd() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCfc_cpd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCfc_cpd, ColumnNames.NumCfc_cpd))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumCfc_cpd)
            Else
                Me.NumCfc_cpd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping as s_Num_cpd. Non-empty text passes through SetStringAsString before the
    ''' typed TipoPar_cpd setter.
    ''' </summary>
    Public Overridable Property s_TipoPar_cpd() As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoPar_cpd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoPar_cpd, ColumnNames.TipoPar_cpd))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoPar_cpd)
            Else
                Me.TipoPar_cpd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_cpd() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_cpd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_cpd, ColumnNames.UsrCad_cpd))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrCad_cpd)
            Else
                Me.UsrCad_cpd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text is converted by SetDateTimeAsString; String.Empty or Nothing stores a null
    ''' date.
    ''' </summary>
    Public Overridable Property s_DataCad_cpd() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_cpd) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_cpd, ColumnNames.DataCad_cpd))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataCad_cpd)
            Else
                Me.DataCad_cpd = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Bound to Me on first read, so conditions built through it are added to this entity's Query.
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
    ''' Built on first read like Where and bound to this entity, so aggregate parameters go into its
    ''' Query.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Protected Overrides Function GetInsertCommand() As Command

        ' Create the SQL Command object
        Dim cmd As Command = New CommandClass()

        Dim strColNames As StringBuilder = New StringBuilder()
        Dim strColValues As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Create the parameters according to the defined style
        CreateParameters(cmd)

        Dim p As Parameter

        ' CreateParameters appended NumCfc_cpd, TipoPar_cpd, UsrCad_cpd, DataCad_cpd and then
        ' Num_cpd. The loop leaves out the identity column, so the column list becomes
        ' [NumCfc_cpd],[TipoPar_cpd],[UsrCad_cpd],[DataCad_cpd], and one ? is written per kept
        ' parameter, giving ?,?,?,? in the same order as the parameters.
        For Each p In cmd.Parameters
            If p.Name <> Parameters.Num_cpd.Name Then
                'quando for identity ele não adiciona
                strColNames.Append("[")
                strColNames.Append(p.Name.Replace("@", ""))
                strColNames.Append("],")

                strColValues.Append("?,")
            End If
        Next p

        Dim returnParameter As Parameter = New ParameterClass

        ' Num_cpd is looked up by name in the command's collection and made an output parameter,
        ' so after execution it carries the value chosen by the trailing SELECT.
        returnParameter = cmd.Parameters(Parameters.Num_cpd.Name)
        returnParameter.Direction = ParameterDirectionEnum.adParamOutput

        ' The fifth ? sits in SELECT ? = SCOPE_IDENTITY(). ADO text commands bind ? placeholders
        ' by position, so Num_cpd must stay the last parameter appended in CreateParameters or the
        ' identity would bind to a value column. ToString(0, Length - 1) drops the trailing comma
        ' of each list; this needs at least one non-identity parameter, and the four fixed ones
        ' supply it.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
                                        " SELECT {3} = SCOPE_IDENTITY()  ", _
                                        Me.QuerySource, _
                                            strColNames.ToString(0, strColNames.Length() - 1), _
                                            strColValues.ToString(0, strColValues.Length() - 1), _
                                            "?")

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same five parameters, in the same order as the insert, and leaves the statement
    ''' text to GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        ' Create the SQL Command object
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Create the parameters according to the defined style
        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the three key columns become parameters. Declarations built from cmd are placed before
    ''' the DELETE, and GetWherePrimaryKey supplies the condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim strWhere As New StringBuilder

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_ComissaoParcelasDesconsiderar.Parameters.Num_cpd)
        cmd.Parameters.Append(_ComissaoParcelasDesconsiderar.Parameters.NumCfc_cpd)
        cmd.Parameters.Append(_ComissaoParcelasDesconsiderar.Parameters.TipoPar_cpd)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey

        Return cmd

    End Function

    ''' <summary>
    ''' Shared by the insert and update commands. Order matters for the insert, whose placeholders
    ''' are positional and which expects Num_cpd last.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_ComissaoParcelasDesconsiderar.Parameters.NumCfc_cpd)
        cmd.Parameters.Append(_ComissaoParcelasDesconsiderar.Parameters.TipoPar_cpd)
        cmd.Parameters.Append(_ComissaoParcelasDesconsiderar.Parameters.UsrCad_cpd)
        cmd.Parameters.Append(_ComissaoParcelasDesconsiderar.Parameters.DataCad_cpd)
        cmd.Parameters.Append(_ComissaoParcelasDesconsiderar.Parameters.Num_cpd)

    End Sub

    ''' <summary>
    ''' Key order is NumCfc_cpd, Num_cpd, TipoPar_cpd. Num_cpd is both part of the key and the
    ''' identity column.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumCfc_cpd", "Num_cpd", "TipoPar_cpd"}
    End Function

    ''' <summary>
    ''' The insert command leaves this column out of its column list and reads it back as an output
    ''' parameter.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.Num_cpd
    End Function

    ' Working with the current Row
    Sub Item(ByVal Index As Integer)

        ' For an index at or past RowCount, MoveNext is called once per row after the first
        ' starting from the first row. This leaves the cursor on the last row; e.g. RowCount
        ' 3 with Index 5 gives two moves.
        If Index >= Me.RowCount Then
            ' With RowCount 0 every Index takes this branch. The loop from 0 to -2 then runs no
            ' times, so only Rewind happens.
            Me.Rewind()
            Dim i As Integer
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            ' Index 0 or any negative index selects the first row.
            If Index <= 0 Then
                Me.Rewind()
                Return
            End If

            ' Starting from the first row, Index moves land on the row with that zero-based index.
            ' For example, RowCount 5 and Index 2 give two MoveNext calls, stopping on the third
            ' row.
            Me.Rewind()

            Dim i As Integer
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Created on first read and handed to Query.SetJoins only that once. Later reads return the
    ''' same proxy, so joins added through it stay registered with this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' -- Método que verifica Not null
    Private Sub ValidaDados(ByVal objComissaoParcelasDesconsiderarInfo As ComissaoParcelasDesconsiderarInfo)
        ' Throw without an argument rethrows the original exception with its stack trace, so this
        ' Try adds no handling of its own.
        Try
            'Verifica se os valores NOT NULL estão preenchidos
            ValidaDadosNotNull(objComissaoParcelasDesconsiderarInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumCfc_cpd As Int32, ByVal Num_cpd As Int32, ByVal TipoPar_cpd As System.String)

    End Sub

    ''' -- Valida se foi passado os valores das colunas do NOT NULL
    Private Sub ValidaDadosNotNull(ByVal objComissaoParcelasDesconsiderarInfo As ComissaoParcelasDesconsiderarInfo)
        ' Collects the names of every missing required column instead of stopping at the first, so
        ' one exception reports them all. For example, TipoPar_cpd Nothing plus an unset
        ' DataCad_cpd gives strCol "TipoPar_cpd,DataCad_cpd," with its trailing comma.
        Dim strCol As String = ""
        Try
            'valida o preenchimento dos valores NOT NULL

            If objComissaoParcelasDesconsiderarInfo.TipoPar_cpd Is Nothing Then
                ' Only Nothing counts as missing; an empty string for TipoPar_cpd or UsrCad_cpd
                ' passes this check.
                strCol += "TipoPar_cpd,"
            End If

            If objComissaoParcelasDesconsiderarInfo.UsrCad_cpd Is Nothing Then
                strCol += "UsrCad_cpd,"
            End If

            ' A DateTime cannot be Nothing, so an unset DataCad_cpd is detected by comparing it
            ' with the midnight value CDate returns for this literal.
            If objComissaoParcelasDesconsiderarInfo.DataCad_cpd = CDate("#12:00:00 AM#") Then
                strCol += "DataCad_cpd,"
            End If

            If strCol <> "" Then
                ' Raised only when at least one column was collected; the comma-separated list is
                ' passed as the second argument.
                Throw New ExceptionValoresInvalidos("", strCol)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so an info missing required values never adds a row. When rows are loaded,
    ''' the key is looked up and a row is added only if the lookup ends at EOF. Otherwise the
    ''' assignments below overwrite the row the lookup left current, so a duplicate key changes that
    ''' row in memory instead of adding a second one. With no rows loaded, a row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objComissaoParcelasDesconsiderarInfo As ComissaoParcelasDesconsiderarInfo)
        Try
            ValidaDados(objComissaoParcelasDesconsiderarInfo)

            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objComissaoParcelasDesconsiderarInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_cpd is not assigned here; GetInsertCommand excludes it from the column list and
            ' reads it back as output.
            NumCfc_cpd = objComissaoParcelasDesconsiderarInfo.NumCfc_cpd
            TipoPar_cpd = objComissaoParcelasDesconsiderarInfo.TipoPar_cpd
            UsrCad_cpd = objComissaoParcelasDesconsiderarInfo.UsrCad_cpd
            DataCad_cpd = objComissaoParcelasDesconsiderarInfo.DataCad_cpd

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the Num_cpd the info holds after MyBase.Insert, so the caller gets the generated
    ''' value only if the base writes it back into the info.
    ''' </summary>
    Public Function Insert(ByVal objComissaoParcelasDesconsiderarInfo As ComissaoParcelasDesconsiderarInfo) As Integer
        Try
            ValidaDados(objComissaoParcelasDesconsiderarInfo)

            MyBase.Insert(objComissaoParcelasDesconsiderarInfo)

            Return objComissaoParcelasDesconsiderarInfo.Num_cpd

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the same required-column checks as Insert before handing the info to MyBase.Alter.
    ''' </summary>
    Public Sub Alter(ByVal objComissaoParcelasDesconsiderarInfo As ComissaoParcelasDesconsiderarInfo)
        Try
            ValidaDados(objComissaoParcelasDesconsiderarInfo)

            MyBase.Alter(objComissaoParcelasDesconsiderarInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info holding only the three key values and forwards it to the info overload.
    ''' UsrCad_cpd and DataCad_cpd stay at their defaults, and the delete path never calls
    ''' ValidaDados, so they are not checked.
    ''' </summary>
    Public Sub Delete(ByVal NumCfc_cpd As Int32, ByVal Num_cpd As Int32, ByVal TipoPar_cpd As System.String)

        Try
            ValidaDELETE(NumCfc_cpd, Num_cpd, TipoPar_cpd)

            Dim objComissaoParcelasDesconsiderarInfo As New ComissaoParcelasDesconsiderarInfo

            objComissaoParcelasDesconsiderarInfo.Num_cpd = Num_cpd
            objComissaoParcelasDesconsiderarInfo.NumCfc_cpd = NumCfc_cpd
            objComissaoParcelasDesconsiderarInfo.TipoPar_cpd = TipoPar_cpd

            Me.Delete(objComissaoParcelasDesconsiderarInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objComissaoParcelasDesconsiderarInfo As ComissaoParcelasDesconsiderarInfo)
        Dim objComissaoParcelasDesconsiderar As New ComissaoParcelasDesconsiderar
        Try
            ValidaDELETE(objComissaoParcelasDesconsiderarInfo.NumCfc_cpd, objComissaoParcelasDesconsiderarInfo.Num_cpd, objComissaoParcelasDesconsiderarInfo.TipoPar_cpd)

            ' The database delete runs first; the block below only brings the rows already loaded
            ' in this entity into line with it.
            MyBase.Delete(objComissaoParcelasDesconsiderarInfo)

            If Me.RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor and
                ' restored afterwards, so callers walking the loaded rows keep their place.
                Me.ArmazenarPosicaoEFiltro()

                ' A separate info carrying only the key is used for the lookup, leaving the
                ' caller's object untouched.
                Dim _objComissaoParcelasDesconsiderarInfo As New ComissaoParcelasDesconsiderarInfo

                _objComissaoParcelasDesconsiderarInfo.Num_cpd = objComissaoParcelasDesconsiderarInfo.Num_cpd
                _objComissaoParcelasDesconsiderarInfo.NumCfc_cpd = objComissaoParcelasDesconsiderarInfo.NumCfc_cpd
                _objComissaoParcelasDesconsiderarInfo.TipoPar_cpd = objComissaoParcelasDesconsiderarInfo.TipoPar_cpd

                MyBase.FindByPrimaryKey(_objComissaoParcelasDesconsiderarInfo)

                If Not Me.DefaultView.EOF Then
                    ' The matching loaded row is deleted from DefaultView and the change is
                    ' accepted at once, so it does not stay as a pending change in the loaded set.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As ComissaoParcelasDesconsiderarInfo

        Dim objComissaoParcelasDesconsiderar As New ComissaoParcelasDesconsiderarInfo

        ' This condition is false when the view is at BOF or EOF, where there is no current
        ' row. In that case an info holding only default values is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objComissaoParcelasDesconsiderar.Num_cpd = Num_cpd
            objComissaoParcelasDesconsiderar.NumCfc_cpd = NumCfc_cpd
            objComissaoParcelasDesconsiderar.TipoPar_cpd = TipoPar_cpd
            objComissaoParcelasDesconsiderar.UsrCad_cpd = UsrCad_cpd
            objComissaoParcelasDesconsiderar.DataCad_cpd = DataCad_cpd
        End If

        Return objComissaoParcelasDesconsiderar

    End Function

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every access instead of caching a parameter. The
    ''' VarChar sizes are 3 for TipoPar_cpd and 8 for UsrCad_cpd, and 0 is passed for the Int and
    ''' DateTime columns. The leading @ in each name is what GetInsertCommand and AddJoinCondition
    ''' strip off.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Num_cpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_cpd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCfc_cpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCfc_cpd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoPar_cpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoPar_cpd", SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_cpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cpd", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_cpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cpd", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' One Field slot per column, owned by a single entity instance through its fields member.
    ''' </summary>
    Private Class MyFields
        Public Property Num_cpd() As Field
        Public Property NumCfc_cpd() As Field
        Public Property TipoPar_cpd() As Field
        Public Property UsrCad_cpd() As Field
        Public Property DataCad_cpd() As Field
    End Class

    ''' <summary>
    ''' Entry point for filter conditions on this entity's Query. Each column property returns one
    ''' cached condition, while TearOff builds a new one on every read.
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

        ''' <summary>
        ''' Every read of a property here builds a new WhereParameter and registers it with the
        ''' entity's Query under QuerySource. Reading the same property twice therefore adds two
        ''' conditions, which is how a column can get more than one condition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_cpd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_cpd, Parameters.Num_cpd)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCfc_cpd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCfc_cpd, Parameters.NumCfc_cpd)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPar_cpd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPar_cpd, Parameters.TipoPar_cpd)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cpd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cpd, Parameters.UsrCad_cpd)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cpd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cpd, Parameters.DataCad_cpd)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Keeps the first parameter obtained from TearOff, so repeated reads return and register
        ''' only one condition per column until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_cpd() As WhereParameter
            Get
                If Me._Num_cpd_W Is Nothing Then
                    Me._Num_cpd_W = TearOff.Num_cpd
                End If
                Return Me._Num_cpd_W
            End Get
        End Property

        Public ReadOnly Property NumCfc_cpd() As WhereParameter
            Get
                If Me._NumCfc_cpd_W Is Nothing Then
                    Me._NumCfc_cpd_W = TearOff.NumCfc_cpd
                End If
                Return Me._NumCfc_cpd_W
            End Get
        End Property

        Public ReadOnly Property TipoPar_cpd() As WhereParameter
            Get
                If Me._TipoPar_cpd_W Is Nothing Then
                    Me._TipoPar_cpd_W = TearOff.TipoPar_cpd
                End If
                Return Me._TipoPar_cpd_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cpd() As WhereParameter
            Get
                If Me._UsrCad_cpd_W Is Nothing Then
                    Me._UsrCad_cpd_W = TearOff.UsrCad_cpd
                End If
                Return Me._UsrCad_cpd_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cpd() As WhereParameter
            Get
                If Me._DataCad_cpd_W Is Nothing Then
                    Me._DataCad_cpd_W = TearOff.DataCad_cpd
                End If
                Return Me._DataCad_cpd_W
            End Get
        End Property

        Private _Num_cpd_W As WhereParameter = Nothing
        Private _NumCfc_cpd_W As WhereParameter = Nothing
        Private _TipoPar_cpd_W As WhereParameter = Nothing
        Private _UsrCad_cpd_W As WhereParameter = Nothing
        Private _DataCad_cpd_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes the query's where list together. Clearing only
        ''' the cache would leave the old conditions in the query, and flushing only the query would
        ''' let cached parameters be reused without being registered again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_cpd_W = Nothing
            _NumCfc_cpd_W = Nothing
            _TipoPar_cpd_W = Nothing
            _UsrCad_cpd_W = Nothing
            _DataCad_cpd_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Works like WhereClause, but registers through AddAggregateParameter, which takes no query
    ''' source.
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

        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read adds a new aggregate parameter to the Query; the cached properties of
            ''' AggregateClause below read this only once per column.
            ''' </summary>
            Public ReadOnly Property Num_cpd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_cpd, Parameters.Num_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCfc_cpd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCfc_cpd, Parameters.NumCfc_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPar_cpd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPar_cpd, Parameters.TipoPar_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cpd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cpd, Parameters.UsrCad_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cpd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cpd, Parameters.DataCad_cpd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        Public ReadOnly Property Num_cpd() As AggregateParameter
            Get
                If Me._Num_cpd_W Is Nothing Then
                    Me._Num_cpd_W = TearOff.Num_cpd
                End If
                Return Me._Num_cpd_W
            End Get
        End Property

        Public ReadOnly Property NumCfc_cpd() As AggregateParameter
            Get
                If Me._NumCfc_cpd_W Is Nothing Then
                    Me._NumCfc_cpd_W = TearOff.NumCfc_cpd
                End If
                Return Me._NumCfc_cpd_W
            End Get
        End Property

        Public ReadOnly Property TipoPar_cpd() As AggregateParameter
            Get
                If Me._TipoPar_cpd_W Is Nothing Then
                    Me._TipoPar_cpd_W = TearOff.TipoPar_cpd
                End If
                Return Me._TipoPar_cpd_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cpd() As AggregateParameter
            Get
                If Me._UsrCad_cpd_W Is Nothing Then
                    Me._UsrCad_cpd_W = TearOff.UsrCad_cpd
                End If
                Return Me._UsrCad_cpd_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cpd() As AggregateParameter
            Get
                If Me._DataCad_cpd_W Is Nothing Then
                    Me._DataCad_cpd_W = TearOff.DataCad_cpd
                End If
                Return Me._DataCad_cpd_W
            End Get
        End Property

        Private _Num_cpd_W As AggregateParameter = Nothing
        Private _NumCfc_cpd_W As AggregateParameter = Nothing
        Private _TipoPar_cpd_W As AggregateParameter = Nothing
        Private _UsrCad_cpd_W As AggregateParameter = Nothing
        Private _DataCad_cpd_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cache and flushes the query's aggregate list together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_cpd_W = Nothing
            _NumCfc_cpd_W = Nothing
            _TipoPar_cpd_W = Nothing
            _UsrCad_cpd_W = Nothing
            _DataCad_cpd_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter taken from the Joins proxy. Its conditions live in the
    ''' JoinConditions dictionary of that parameter, keyed by the name of the column on the from
    ''' side.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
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


        ''' <summary>
        ''' Adiciona uma coluna que deve ser retornada juntamente com as colunas da tabela primária.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Remove todas as colunas que deveriam ser retornadas juntamente com as colunas da tabela primária
        ''' </summary>
        ''' <remarks>Se nenhuma coluna for adecionada a esta coleção todas as colunas da tabela serão retornadas</remarks>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Remove todas as coleções de JoinCondition
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The cached conditions are cleared along with the dictionary, so the properties below
            ' create and register new conditions instead of returning ones no longer in the join.
            _joinparameter.JoinConditions.Clear()
            _Num_cpd_J = Nothing
            _NumCfc_cpd_J = Nothing
            _TipoPar_cpd_J = Nothing
            _UsrCad_cpd_J = Nothing
            _DataCad_cpd_J = Nothing
        End Sub

        ''' <summary>
        ''' Adiciona uma coleção de JoinCondition a coleção de condições
        ''' para o relacionamento entre uma coluna da tabela primária e uma coluna do tabela Host.
        ''' </summary>
        ''' <param name="FromJoinClause">Objeto que contém as condições de Join a expressão estará vinculado, quando nulo é vinculado com a tabela primária</param>
        ''' <param name="Operand">Define a forma da expressão de comparação. Entre os valores possíveis estão <see>Operand.Equal</see>, <see>Operand.LessThan</see>, <see>Operand.GreatThan</see> e outros</param>
        Public Function AddJoinCondition(ByVal FromJoinClause As _ComissaoParcelasDesconsiderar.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            ' The key is the bare column name when FromJoinClause is Nothing, for example
            ' @NumCfc_cpd becomes NumCfc_cpd, and the alias-qualified name otherwise, for example
            ' [P].[NumCfc_cpd] for alias P. If the key already exists, the stored condition is
            ' returned unchanged, so Operand applies only when the condition is first created.
            Dim fromJoinName As String
            Dim Cond As JoinCondition

            If FromJoinClause Is Nothing Then
                fromJoinName = ColumnParameter.Name.Replace("@", "")
            Else
                fromJoinName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(fromJoinName) Then
                Cond = _joinparameter.JoinConditions.Item(fromJoinName)
            Else
                Cond = New JoinCondition(fromJoinName, ColumnParameter, "", Operand)
                _joinparameter.AddJoinCondition(Cond)
            End If

            Return Cond

        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy.Item builds a new JoinClause on each read, so
        ''' this cache does not survive between reads, but the TearOff lookup still finds the same
        ''' stored condition.
        ''' </summary>
        Public ReadOnly Property Num_cpd() As JoinCondition
            Get
                If Me._Num_cpd_J Is Nothing Then
                    Me._Num_cpd_J = TearOff.Num_cpd
                End If
                Return Me._Num_cpd_J
            End Get
        End Property

        Public ReadOnly Property NumCfc_cpd() As JoinCondition
            Get
                If Me._NumCfc_cpd_J Is Nothing Then
                    Me._NumCfc_cpd_J = TearOff.NumCfc_cpd
                End If
                Return Me._NumCfc_cpd_J
            End Get
        End Property

        Public ReadOnly Property TipoPar_cpd() As JoinCondition
            Get
                If Me._TipoPar_cpd_J Is Nothing Then
                    Me._TipoPar_cpd_J = TearOff.TipoPar_cpd
                End If
                Return Me._TipoPar_cpd_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_cpd() As JoinCondition
            Get
                If Me._UsrCad_cpd_J Is Nothing Then
                    Me._UsrCad_cpd_J = TearOff.UsrCad_cpd
                End If
                Return Me._UsrCad_cpd_J
            End Get
        End Property

        Public ReadOnly Property DataCad_cpd() As JoinCondition
            Get
                If Me._DataCad_cpd_J Is Nothing Then
                    Me._DataCad_cpd_J = TearOff.DataCad_cpd
                End If
                Return Me._DataCad_cpd_J
            End Get
        End Property

        Private _Num_cpd_J As JoinCondition = Nothing
        Private _NumCfc_cpd_J As JoinCondition = Nothing
        Private _TipoPar_cpd_J As JoinCondition = Nothing
        Private _UsrCad_cpd_J As JoinCondition = Nothing
        Private _DataCad_cpd_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Looks the column up in JoinConditions by its bare name. It returns the existing
        ''' condition, or else creates an Equal condition tied to ComissaoParcelasDesconsiderar and
        ''' adds it. Unlike the where tear-off, repeated reads therefore add no duplicates, and the
        ''' lookup key matches the one AddJoinCondition uses when FromJoinClause is Nothing.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_cpd() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_cpd) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Num_cpd)
                    Else
                        where = New JoinCondition(ColumnNames.Num_cpd, Parameters.Num_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelasDesconsiderar")

                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCfc_cpd() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCfc_cpd) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumCfc_cpd)
                    Else
                        where = New JoinCondition(ColumnNames.NumCfc_cpd, Parameters.NumCfc_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelasDesconsiderar")

                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPar_cpd() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoPar_cpd) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.TipoPar_cpd)
                    Else
                        where = New JoinCondition(ColumnNames.TipoPar_cpd, Parameters.TipoPar_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelasDesconsiderar")

                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cpd() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cpd) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_cpd)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_cpd, Parameters.UsrCad_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelasDesconsiderar")

                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cpd() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cpd) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DataCad_cpd)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_cpd, Parameters.DataCad_cpd, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelasDesconsiderar")

                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Join list handed to Query.SetJoins by the Joins property, giving access to each join by its
    ''' alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias, so callers must check before use. For a known
        ''' alias, each read wraps the stored JoinParameter in a new JoinClause.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

End Class
