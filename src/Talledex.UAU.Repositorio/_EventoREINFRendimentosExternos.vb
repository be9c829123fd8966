' Maps the EventoREINFRendimentosExternos table onto a SqlClientEntity recordset with the columns
' Num_evtre, NumEvento_evtre and NumRend_evtre, and builds the SQL used to load and save it. Typed
' and string properties read and write the current row through GetField. The Info-based methods
' validate an EventoREINFRendimentosExternosInfo, send it to the database through the base class,
' and then keep the loaded rows in step. Insert, update and delete commands all take their
' parameters from the nested Parameters class, whose names equal the ColumnNames constants once
' "@" is stripped. The Where, Aggregate and Joins properties lazily create helpers that register
' conditions on the shared MyBase.Query, so the order in which their members are touched decides
' what the query contains.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Data

Imports UAUADODB

Public MustInherit Class _EventoREINFRendimentosExternos
    Inherits SqlClientEntity

    ''' <summary>
    ''' One Field slot per column, handed to GetField by every typed and string property together
    ''' with the matching column name.
    ''' </summary>
    Private fields As New MyFields

    Public Sub New()
        ' QuerySource is the table name inserted into every SELECT, INSERT and DELETE built below.
        ' It is also the source name under which where parameters are registered.
        Me.QuerySource = "EventoREINFRendimentosExternos"
    End Sub

    Public Overrides Sub AddNew()

        MyBase.AddNew()

    End Sub

    Public Function LoadAll() As Boolean

        Dim listaParametros As System.Collections.Specialized.ListDictionary = Nothing
        ' Passes no parameter list and plain command text, so every row of the table is loaded.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_evtre As Integer) As Boolean

        Dim listaParametros As New System.Collections.Specialized.ListDictionary
        Dim strCriteria As String = ""

        ' The key value goes into the parameter list under the @Num_evtre parameter. That
        ' parameter list is also the input to the declaration prefix built on the next line.
        listaParametros.Add(Parameters.Num_evtre, Num_evtre)

        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

        ' strCriteria is still empty when it is appended here. The real key condition from
        ' GetWherePrimaryKey is appended after "WHERE " only when the final SQL is assembled in
        ' the LoadFromSql call.
        strSQL = strSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strCriteria
        strCriteria = MyBase.GetWherePrimaryKey()


        Return MyBase.LoadFromSql(strSQL + strCriteria, listaParametros, CommandTypeEnum.adCmdText)

    End Function

#Region "ColumnNames"




    Private sc As EventoREINFRendimentosExternosColumnNames
    ''' <summary>
    ''' Creates the column-name object on first call and then returns that same cached instance on
    ''' every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As EventoREINFRendimentosExternosColumnNames
        If Not Me.sc Is Nothing Then
            Return sc
        Else
            Me.sc = New EventoREINFRendimentosExternosColumnNames
            Return sc
        End If
    End Function

#End Region

#Region "Properties"

    Public Overridable Property Num_evtre As Integer
        Get
            ' Num_evtre maps to an Int parameter and is both the key column and the identity
            ' column, so its value on a new row comes from the database.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_evtre, ColumnNames.Num_evtre))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_evtre, ColumnNames.Num_evtre), Value)
        End Set
    End Property

    Public Overridable Property NumEvento_evtre As Long
        Get
            ' NumEvento_evtre is the only Long column, matching the BigInt type of its parameter.
            Return MyBase.GetLong(MyBase.GetField(Me.fields.NumEvento_evtre, ColumnNames.NumEvento_evtre))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(Me.fields.NumEvento_evtre, ColumnNames.NumEvento_evtre), Value)
        End Set
    End Property

    Public Overridable Property NumRend_evtre As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumRend_evtre, ColumnNames.NumRend_evtre))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumRend_evtre, ColumnNames.NumRend_evtre), Value)
        End Set
    End Property


    ''' <summary>
    ''' Each s_ property maps an empty string to a database null in both directions. Setting ""
    ''' calls SetColumnNull, and reading a null column returns "". Any other text is converted by
    ''' SetIntegerAsString and stored through the typed property.
    ''' </summary>
    Public Overridable Property s_Num_evtre As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_evtre) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_evtre, ColumnNames.Num_evtre))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_evtre)
            Else
                ' Assigning through the typed property means the string path and the Integer path
                ' write the same field.
                Me.Num_evtre = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumEvento_evtre As String
        Get
            If Me.IsColumnNull(ColumnNames.NumEvento_evtre) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.NumEvento_evtre, ColumnNames.NumEvento_evtre))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumEvento_evtre)
            Else
                ' SetLongAsString is used here because this column is a Long, unlike the two
                ' Integer columns.
                Me.NumEvento_evtre = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumRend_evtre As String
        Get
            If Me.IsColumnNull(ColumnNames.NumRend_evtre) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumRend_evtre, ColumnNames.NumRend_evtre))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumRend_evtre)
            Else
                Me.NumRend_evtre = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
#Region "WhereClause"
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Creates the WhereClause once per entity, so conditions cached inside it survive
            ' between accesses to Where.
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing


#End Region



#End Region

#Region "Aggregate Clause"

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Created lazily, like Where. The AggregateClause caches the aggregate parameters it
            ' has already registered.
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing

#End Region

#Region "SQL Save"


    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' Builds a parameterized INSERT that leaves out the identity column and reads the
        ' generated key back in the same batch.
        Dim cmd As UAUADODB.Command = New UAUADODB.Command

        Dim strInsert As New System.Text.StringBuilder
        Dim strValues As New System.Text.StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' CreateParameters appends Num_evtre last, and the placeholders are positional "?". The
        ' final "?" in the SELECT therefore binds to Num_evtre, and the preceding ones bind in
        ' loop order to the inserted columns.
        Me.CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters
            ' The identity column is skipped because the database assigns its value. It appears
            ' only as the output of SCOPE_IDENTITY().
            If p.Name <> Parameters.Num_evtre.Name Then
                strInsert.Append("[")
                ' Stripping "@" turns a parameter name into its column name, for example
                ' "@NumRend_evtre" becomes "[NumRend_evtre],". This relies on Parameters names
                ' matching ColumnNames.
                strInsert.Append(p.Name.Replace("@", ""))
                strInsert.Append("],")
                strValues.Append("?,")
            End If
        Next

        ' Marking the key parameter as output lets the value selected from SCOPE_IDENTITY() be
        ' read back after execution.
        cmd.Parameters(Parameters.Num_evtre.Name).Direction = ParameterDirectionEnum.adParamOutput
        ' With the current parameters the text becomes INSERT INTO
        ' [EventoREINFRendimentosExternos] ([NumEvento_evtre],[NumRend_evtre]) VALUES (?,?)
        ' followed by SELECT ? = SCOPE_IDENTITY(). The ToString(0, Length - 1) calls drop the
        ' trailing commas.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
            Me.QuerySource, _
            strInsert.ToString(0, strInsert.Length - 1), _
            strValues.ToString(0, strValues.Length - 1), _
            "?")

        Return cmd

    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command

        cmd.CommandType = CommandTypeEnum.adCmdText


        ' Uses the same parameter set and order as the insert. The SQL text itself comes from the
        ' base GetSQLUpdate, built over these parameters.
        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command


        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only the key parameter is needed, because the row is identified by Num_evtre alone.
        cmd.Parameters.Append(Parameters.Num_evtre)
        ' The command text begins with whatever CriaDeclaracaoParametros returns for this command,
        ' and the DELETE statement is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)




        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey
        Return cmd

    End Function

    ''' <summary>
    ''' The append order matters for the positional placeholders in GetInsertCommand. The two data
    ''' columns must come first and the key must come last.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.NumEvento_evtre)
        cmd.Parameters.Append(Parameters.NumRend_evtre)
        cmd.Parameters.Append(Parameters.Num_evtre)

    End Sub

    ''' <summary>
    ''' Num_evtre is the only key column and also the identity column. This matches its omission
    ''' from the INSERT column list and its output binding.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Num_evtre}
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.Num_evtre
    End Function

#End Region

    ''' <summary>
    ''' Positions the cursor by counting MoveNext calls from the first row, so the index is
    ''' zero-based. With RowCount 5: Index 2 lands on the third row, Index 0 or a negative index
    ''' stays on the first row, and Index 5 or more moves 4 times and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub


#Region "Query Join Proxy"

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property
    Private _joins As JoinsProxy = Nothing

#End Region

#Region "Métodos Implementados"

    ''' <summary>
    ''' Any exception from ValidaDadosNotNull is rethrown unchanged, so callers see the original
    ''' error and stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEventoREINFRendimentosExternosInfo As EventoREINFRendimentosExternosInfo)
        Try
            ValidaDadosNotNull(objEventoREINFRendimentosExternosInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal Num_evtre As Integer)
    End Sub

    ''' <summary>
    ''' Collects validation messages in strValidacao. A non-empty result raises
    ''' ExceptionValoresInvalidos with that text as its second argument.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEventoREINFRendimentosExternosInfo As EventoREINFRendimentosExternosInfo)

        Dim strValidacao As String

        strValidacao = ""

        Try
            If Not (strValidacao = "") Then
                Throw New ExceptionValoresInvalidos("", strValidacao)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Prepares the current row from an Info object. If rows are loaded, FindByPrimaryKey looks for
    ''' the Info's key, and a new row is added only when nothing matches. On a match, the found row
    ''' becomes current and its fields are overwritten instead of a duplicate being added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEventoREINFRendimentosExternosInfo As EventoREINFRendimentosExternosInfo)

        Try
            ValidaDados(objEventoREINFRendimentosExternosInfo)

            If Me.RowCount <> 0 Then
                FindByPrimaryKey(objEventoREINFRendimentosExternosInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With an empty recordset there is nothing to search, so a new row is always
                ' added.
                MyBase.AddNew()
            End If

            ' Only the two data columns are copied. Num_evtre is left to the database or to the
            ' row that was found.
            Me.NumEvento_evtre = objEventoREINFRendimentosExternosInfo.NumEvento_evtre

            Me.NumRend_evtre = objEventoREINFRendimentosExternosInfo.NumRend_evtre

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function Insert(ByVal objEventoREINFRendimentosExternosInfo As EventoREINFRendimentosExternosInfo) As Integer

        Try
            ValidaDados(objEventoREINFRendimentosExternosInfo)

            ' The row is saved through the base class using the Info object.
            MyBase.Insert(objEventoREINFRendimentosExternosInfo)

            ' The returned key is read from the Info object after MyBase.Insert has run. Callers
            ' therefore get whatever value that call leaves in Num_evtre.
            Return objEventoREINFRendimentosExternosInfo.Num_evtre
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Sub Alter(ByVal objEventoREINFRendimentosExternosInfo As EventoREINFRendimentosExternosInfo)

        Try
            ValidaDados(objEventoREINFRendimentosExternosInfo)

            MyBase.Alter(objEventoREINFRendimentosExternosInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an Info that carries only the key and delegates to the Info overload, so both paths
    ''' run the same validation and local cleanup.
    ''' </summary>
    Public Sub Delete(ByVal Num_evtre As Integer)

        Try
            ValidaDELETE(Num_evtre)
            Dim objEventoREINFRendimentosExternosInfo As New EventoREINFRendimentosExternosInfo()

            objEventoREINFRendimentosExternosInfo.Num_evtre = Num_evtre
            Me.Delete(objEventoREINFRendimentosExternosInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the row in the database, then removes the same key from the loaded recordset so the
    ''' in-memory rows match the table.
    ''' </summary>
    Public Sub Delete(ByVal objEventoREINFRendimentosExternosInfo As EventoREINFRendimentosExternosInfo)

        Try
            ValidaDELETE(objEventoREINFRendimentosExternosInfo.Num_evtre)

            MyBase.Delete(objEventoREINFRendimentosExternosInfo)

            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor and may filter the view. The position and
                ' filter are saved here and restored after the local delete, so callers keep their
                ' place.
                Me.ArmazenarPosicaoEFiltro()
                Dim infoTemp As New EventoREINFRendimentosExternosInfo()
                infoTemp.Num_evtre = objEventoREINFRendimentosExternosInfo.Num_evtre
                ' A fresh Info with only the key is used for the search, so the other fields of
                ' the caller's object play no part in the lookup.
                FindByPrimaryKey(infoTemp)
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' AcceptChanges on the removed row keeps it from being treated as a pending
                    ' deletion by a later save, since the database row is already gone.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function GetInfoData() As EventoREINFRendimentosExternosInfo

        ' Each call returns a new Info object holding a snapshot of the current row. Changing it
        ' later does not touch the recordset.
        Dim objEventoREINFRendimentosExternosInfo As New EventoREINFRendimentosExternosInfo()

        ' This is false when the cursor is at BOF or EOF, where there is no current row. In that
        ' case the returned Info keeps its default values and no field is read.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objEventoREINFRendimentosExternosInfo.Num_evtre = Me.Num_evtre

            objEventoREINFRendimentosExternosInfo.NumEvento_evtre = Me.NumEvento_evtre

            objEventoREINFRendimentosExternosInfo.NumRend_evtre = Me.NumRend_evtre

        End If
        Return objEventoREINFRendimentosExternosInfo

    End Function

#End Region

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_evtre() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_evtre", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumEvento_evtre() As UAUADODB.Parameter
            Get
                ' BigInt here matches the Long type of NumEvento_evtre. The other two parameters
                ' are Int.
                Return UAUADODBUtil.CriaADODBAParameter("@NumEvento_evtre", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumRend_evtre() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumRend_evtre", System.Data.SqlDbType.Int, 0)
            End Get
        End Property


    End Class


#Region "Nested Classes"


    <ComClass()> _
    Public Class EventoREINFRendimentosExternosColumnNames

        Public ReadOnly Property Num_evtre() As String
            Get
                Return ColumnNames.Num_evtre
            End Get
        End Property

        Public ReadOnly Property NumEvento_evtre() As String
            Get
                Return ColumnNames.NumEvento_evtre
            End Get
        End Property

        Public ReadOnly Property NumRend_evtre() As String
            Get
                Return ColumnNames.NumRend_evtre
            End Get
        End Property


    End Class


    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const Num_evtre As String = "Num_evtre"
        Public Const NumEvento_evtre As String = "NumEvento_evtre"
        Public Const NumRend_evtre As String = "NumRend_evtre"

    End Class

    Private Class MyFields

        Public Property Num_evtre As UAUADODB.Field
        Public Property NumEvento_evtre As UAUADODB.Field
        Public Property NumRend_evtre As UAUADODB.Field


    End Class


    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object is created once. Its properties add a new condition to the query on
        ''' every read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Reading this property twice yields one cached condition, while reading TearOff.Num_evtre
        ''' twice would register two equality conditions.
        ''' </summary>
        Public ReadOnly Property Num_evtre() As WhereParameter
            Get
                If _Num_evtre_W Is Nothing Then
                    _Num_evtre_W = TearOff.Num_evtre
                End If
                Return _Num_evtre_W
            End Get

        End Property
        Private _Num_evtre_W As WhereParameter = Nothing
        Public ReadOnly Property NumEvento_evtre() As WhereParameter
            Get
                If _NumEvento_evtre_W Is Nothing Then
                    _NumEvento_evtre_W = TearOff.NumEvento_evtre
                End If
                Return _NumEvento_evtre_W
            End Get

        End Property
        Private _NumEvento_evtre_W As WhereParameter = Nothing
        Public ReadOnly Property NumRend_evtre() As WhereParameter
            Get
                If _NumRend_evtre_W Is Nothing Then
                    _NumRend_evtre_W = TearOff.NumRend_evtre
                End If
                Return _NumRend_evtre_W
            End Get

        End Property
        Private _NumRend_evtre_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes the query's where parameters together. After
        ''' this, the next property read creates and registers a fresh condition instead of
        ''' returning one the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Num_evtre_W = Nothing
            Me._NumEvento_evtre_W = Nothing
            Me._NumRend_evtre_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity


        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_evtre() As WhereParameter
                Get
                    ' Every column condition here uses Operand.Equal and registers under the
                    ' entity's QuerySource, so the condition applies to this table.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_evtre, Parameters.Num_evtre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEvento_evtre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEvento_evtre, Parameters.NumEvento_evtre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRend_evtre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRend_evtre, Parameters.NumRend_evtre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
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

        Private _tearOff As TearOffAggregateParameter

        Public ReadOnly Property Num_evtre() As AggregateParameter
            Get
                If _Num_evtre_W Is Nothing Then
                    _Num_evtre_W = TearOff.Num_evtre
                End If
                Return _Num_evtre_W
            End Get

        End Property

        Private _Num_evtre_W As AggregateParameter = Nothing
        Public ReadOnly Property NumEvento_evtre() As AggregateParameter
            Get
                If _NumEvento_evtre_W Is Nothing Then
                    _NumEvento_evtre_W = TearOff.NumEvento_evtre
                End If
                Return _NumEvento_evtre_W
            End Get

        End Property

        Private _NumEvento_evtre_W As AggregateParameter = Nothing
        Public ReadOnly Property NumRend_evtre() As AggregateParameter
            Get
                If _NumRend_evtre_W Is Nothing Then
                    _NumRend_evtre_W = TearOff.NumRend_evtre
                End If
                Return _NumRend_evtre_W
            End Get

        End Property

        Private _NumRend_evtre_W As AggregateParameter = Nothing


        Public Sub AggregateClauseReset()

            Me._Num_evtre_W = Nothing
            Me._NumEvento_evtre_W = Nothing
            Me._NumRend_evtre_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity


        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_evtre() As AggregateParameter
                Get
                    ' Unlike the where helpers, aggregate parameters are added without a source
                    ' name, through AddAggregateParameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_evtre, Parameters.Num_evtre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEvento_evtre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEvento_evtre, Parameters.NumEvento_evtre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRend_evtre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRend_evtre, Parameters.NumRend_evtre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause
        Private _joinparameter As JoinParameter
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

        Private _tearOff As TearOffJoinParameter

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears both the stored conditions and the cached fields. Clearing only one would leave a
        ''' property returning a condition that is no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_evtre_J = Nothing
            Me._NumEvento_evtre_J = Nothing
            Me._NumRend_evtre_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for a column, creating it only if none exists under the computed
        ''' name. When one already exists, the Operand argument is ignored and the existing
        ''' condition is returned as it is.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim jc As JoinCondition

            Dim nome As String

            ' The lookup name depends on the source. With no source clause, Parameters.Num_evtre
            ' becomes "Num_evtre". With a source clause aliased "x", it becomes "[x].[Num_evtre]".
            ' The same column can therefore hold separate conditions per source.
            If FromJoinClause Is Nothing Then
                nome = ColumnParameter.Name.Replace("@", "")
            Else
                nome = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(nome) Then
                jc = Me._joinparameter.JoinConditions(nome)
            Else
                jc = New JoinCondition(nome, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If


            Return jc


        End Function


        Public ReadOnly Property Num_evtre() As JoinCondition
            Get
                If _Num_evtre_J Is Nothing Then
                    _Num_evtre_J = Me.TearOff.Num_evtre
                End If
                Return _Num_evtre_J
            End Get
        End Property
        Private _Num_evtre_J As JoinCondition = Nothing


        Public ReadOnly Property NumEvento_evtre() As JoinCondition
            Get
                If _NumEvento_evtre_J Is Nothing Then
                    _NumEvento_evtre_J = Me.TearOff.NumEvento_evtre
                End If
                Return _NumEvento_evtre_J
            End Get
        End Property
        Private _NumEvento_evtre_J As JoinCondition = Nothing


        Public ReadOnly Property NumRend_evtre() As JoinCondition
            Get
                If _NumRend_evtre_J Is Nothing Then
                    _NumRend_evtre_J = Me.TearOff.NumRend_evtre
                End If
                Return _NumRend_evtre_J
            End Get
        End Property
        Private _NumRend_evtre_J As JoinCondition = Nothing


        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_evtre() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Num_evtre") Then
                        Return Me._clause.JoinConditions("Num_evtre")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Num_evtre, Parameters.Num_evtre, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFRendimentosExternos")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property NumEvento_evtre() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumEvento_evtre") Then
                        Return Me._clause.JoinConditions("NumEvento_evtre")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.NumEvento_evtre, Parameters.NumEvento_evtre, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFRendimentosExternos")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property NumRend_evtre() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumRend_evtre") Then
                        Return Me._clause.JoinConditions("NumRend_evtre")
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.NumRend_evtre, Parameters.NumRend_evtre, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFRendimentosExternos")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Sub New()
            MyBase.New()
        End Sub


        ''' <summary>
        ''' Returns Nothing for an alias not in the list. Otherwise it returns a new JoinClause on
        ''' every call, so conditions cached in one returned clause are not shared with the next,
        ''' although conditions stored in the JoinParameter persist.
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
