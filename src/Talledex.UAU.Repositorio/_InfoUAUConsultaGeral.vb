' Maps the InfoUAUConsultaGeral source, whose rows are keyed by three columns together
' (IntExtCgr_Icons, NumCgr_Icons and NumIAgd_Icons), onto an ADO-style entity built on
' SqlClientEntity. Typed and string properties read and write the current row through the base
' class's field helpers. The Insert, Update and Delete overrides supply the base class with text
' commands whose parameters come from the Parameters factory, always in the same column order. The
' public AddNew, Insert, Alter and Delete wrappers validate first and then delegate to the base
' class. The nested Where, Aggregate and Joins helpers register parameters on the entity's shared
' Query object, which later loads use.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' Inheritors get a ready-made data access layer for InfoUAUConsultaGeral. The class is
''' MustInherit, so callers work with a concrete subclass such as InfoUAUConsultaGeral, which Delete
''' instantiates.
''' </summary>
Public MustInherit Class _InfoUAUConsultaGeral
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is the one source name that every SQL text and command in this class is built
    ''' from, so it has to be set before any load or command runs.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "InfoUAUConsultaGeral"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of QuerySource with no parameters, so the base LoadFromSql receives Nothing
    ''' as its parameter list.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)

    End Function

    ''' <summary>
    ''' Loads the row that matches all three key columns. The ListDictionary is keyed by Parameter
    ''' objects, and each holds the matching argument as its value.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( _
                    ByVal IntExtCgr_Icons As Byte, _
                    ByVal NumCgr_Icons As Integer, _
                    ByVal NumIAgd_Icons As Integer) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim wc As String = ""

        ' The values are added in the order NumCgr, IntExtCgr, NumIAgd. This is the same order
        ' CreateParameters uses, not the order that GetPrimaryKeyFields returns.
        parameters.Add(_InfoUAUConsultaGeral.Parameters.NumCgr_Icons, CType(NumCgr_Icons, Integer))
        parameters.Add(_InfoUAUConsultaGeral.Parameters.IntExtCgr_Icons, CType(IntExtCgr_Icons, Byte))
        parameters.Add(_InfoUAUConsultaGeral.Parameters.NumIAgd_Icons, CType(NumIAgd_Icons, Integer))

        ' The SQL text starts with whatever CriaDeclaracaoParametros builds from the parameter
        ' list, and the SELECT is appended after it.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        strSQL = strSQL & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wc
        ' wc is still empty when it is concatenated above, so strSQL ends in "WHERE ". The key
        ' condition from GetWherePrimaryKey is joined on only in the LoadFromSql call.
        wc = MyBase.GetWherePrimaryKey

        Return MyBase.LoadFromSql(strSQL + wc, parameters)
    End Function

    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and then reused, so each entity instance hands
    ''' out one column-names object.
    ''' </summary>
    Dim wp As InfoUAUConsultaGeralColumnNames
    Public Function ColumnNamesCOM() As InfoUAUConsultaGeralColumnNames
        If (wp Is Nothing) Then
            wp = New InfoUAUConsultaGeralColumnNames()
        End If
        Return wp
    End Function

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Each property passes its slot, together with the
    ''' column name, to GetField.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Typed access to the current row's NumCgr_Icons. The Byte and second Integer properties below
    ''' follow the same GetField/GetX/SetX pattern.
    ''' </summary>
    Public Overridable Property NumCgr_Icons As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCgr_Icons, "NumCgr_Icons"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCgr_Icons, "NumCgr_Icons"), Value)
        End Set
    End Property

    Public Overridable Property IntExtCgr_Icons As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IntExtCgr_Icons, "IntExtCgr_Icons"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.IntExtCgr_Icons, "IntExtCgr_Icons"), Value)
        End Set
    End Property

    Public Overridable Property NumIAgd_Icons As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumIAgd_Icons, "NumIAgd_Icons"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumIAgd_Icons, "NumIAgd_Icons"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of NumCgr_Icons in which a null column reads as String.Empty. Writing
    ''' String.Empty stores a null again, so an empty string round-trips as a null.
    ''' </summary>
    Public Overridable Property s_NumCgr_Icons As String
        Get
            If MyBase.IsColumnNull("NumCgr_Icons") Then
                Return String.Empty
            Else
                Return CType(MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCgr_Icons, "NumCgr_Icons")), String)
            End If
        End Get
        Set(ByVal Value As String)
            ' Only the exact empty string clears the column; any other text goes through the
            ' parse-and-assign branch.
            If (String.Empty = value) Then
                MyBase.SetColumnNull("NumCgr_Icons")
            Else
                ' The text is converted by SetIntegerAsString and then stored through the typed
                ' property, so the typed setter's rules also apply here.
                Me.NumCgr_Icons = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_IntExtCgr_Icons As String
        Get
            If MyBase.IsColumnNull("IntExtCgr_Icons") Then
                Return String.Empty
            Else
                Return CType(MyBase.GetByteAsString(MyBase.GetField(fields.IntExtCgr_Icons, "IntExtCgr_Icons")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull("IntExtCgr_Icons")
            Else
                Me.IntExtCgr_Icons = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumIAgd_Icons As String
        Get
            If MyBase.IsColumnNull("NumIAgd_Icons") Then
                Return String.Empty
            Else
                Return CType(MyBase.GetIntegerAsString(MyBase.GetField(fields.NumIAgd_Icons, "NumIAgd_Icons")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull("NumIAgd_Icons")
            Else
                Me.NumIAgd_Icons = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on the first read of Where. One WhereClause per entity keeps its cached where
    ''' parameters across calls.
    ''' </summary>
    Dim _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created lazily in the same way, so Aggregate always returns the same clause for this entity.
    ''' </summary>
    Dim _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a positional INSERT from the same three parameters that CreateParameters appends,
    ''' with one "?" placeholder per parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command

        Dim campos As Text.StringBuilder = New Text.StringBuilder
        Dim valores As Text.StringBuilder = New Text.StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' Each parameter name loses its "@" and becomes a bracketed column name. Each column gets
        ' a trailing comma, which the Format call trims.
        For Each p As Parameter In cmd.Parameters
            campos.Append("[")
            campos.Append(p.Name.Replace("@", ""))
            campos.Append("],")
            valores.Append("?,")
        Next

        ' With the three parameters, this yields INSERT INTO [InfoUAUConsultaGeral]
        ' ([NumCgr_Icons],[IntExtCgr_Icons],[NumIAgd_Icons]) VALUES (?,?,?). ToString(0, Length -
        ' 1) drops the last comma of each list.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                                             Me.QuerySource, _
                                             campos.ToString(0, campos.Length - 1), _
                                             valores.ToString(0, valores.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same three parameters as the insert command. The base GetSQLUpdate turns that
    ''' collection into the UPDATE text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' The DELETE text is the output of CriaDeclaracaoParametros for the command's parameters,
    ''' followed by the base class's primary-key WHERE condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim comparacao As Text.StringBuilder = New Text.StringBuilder
        Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_InfoUAUConsultaGeral.Parameters.NumCgr_Icons)
        cmd.Parameters.Append(_InfoUAUConsultaGeral.Parameters.IntExtCgr_Icons)
        cmd.Parameters.Append(_InfoUAUConsultaGeral.Parameters.NumIAgd_Icons)
        ' This assignment replaces the command text, so the DELETE must be appended afterwards
        ' with &= rather than set.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the parameter order at NumCgr, IntExtCgr, NumIAgd. Positional "?" placeholders in the
    ''' insert depend on this order matching the column list.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_InfoUAUConsultaGeral.Parameters.NumCgr_Icons)
        cmd.Parameters.Append(_InfoUAUConsultaGeral.Parameters.IntExtCgr_Icons)
        cmd.Parameters.Append(_InfoUAUConsultaGeral.Parameters.NumIAgd_Icons)
    End Sub

    ''' <summary>
    ''' The three columns together form the composite key, in the order IntExtCgr, NumCgr, NumIAgd.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"IntExtCgr_Icons", "NumCgr_Icons", "NumIAgd_Icons"}
    End Function

    Public Sub Item(ByVal Index As Integer)
        ' An index at or past RowCount rewinds and then steps RowCount - 1 times. An index of
        ' zero or less only rewinds. Otherwise it steps Index times, so Index 3 means Rewind
        ' followed by three MoveNext calls.
        If Index >= RowCount Then
            ' With RowCount 0, an Index of 0 lands in this branch. The loop runs from 0 To -2, so
            ' it never runs and only Rewind happens.
            Rewind()
            For t As Integer = 0 To RowCount - 2
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            Rewind()
        Else
            Rewind()
            For t As Integer = 0 To Index - 1
                MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Created on the first read of Joins and handed to Query.SetJoins once, so every later join
    ''' added through the proxy lands in the same Query.
    ''' </summary>
    Dim _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Registration happens only when the proxy is first created. Setting _joins to a
                ' new object elsewhere would leave the Query pointing at the old one.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' All validation runs through ValidaDadosNotNull. Using a bare Throw rethrows the original
    ''' exception with its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objInfoUAUConsultaGeralInfo As InfoUAUConsultaGeralInfo)
        Try
            ValidaDadosNotNull(objInfoUAUConsultaGeralInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal IntExtCgr_Icons As Byte, ByVal NumCgr_Icons As Integer, ByVal NumIAgd_Icons As Integer)

    End Sub

    ''' <summary>
    ''' Any text left in strErro is raised as ExceptionValoresInvalidos, with an empty first
    ''' argument and strErro as the second.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objInfoUAUConsultaGeralInfo As InfoUAUConsultaGeralInfo)

        Dim strErro As String

        strErro = ""

        Try
            If strErro <> "" Then
                Throw New ExceptionValoresInvalidos("", strErro)
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub


    'A Chave Primaria não pode ser de autoincremento
    Public Overloads Sub AddNew(ByVal objInfoUAUConsultaGeralInfo As InfoUAUConsultaGeralInfo)
        Try
            ' Validation runs first, so nothing is added or changed on the recordset when the data
            ' is rejected.
            ValidaDados(objInfoUAUConsultaGeralInfo)

            ' RowCount is used as a Boolean, so any nonzero count takes the search path and zero
            ' always adds a new row.
            If Me.RowCount Then
                ' When rows are loaded, a key match is looked for first. A new row is added only
                ' when the view ends at EOF.
                MyBase.FindByPrimaryKey(objInfoUAUConsultaGeralInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' These three assignments write to whichever row is current: the new row, or the one
            ' that FindByPrimaryKey left current when it did not reach EOF.
            Me.NumCgr_Icons = objInfoUAUConsultaGeralInfo.NumCgr_Icons
            Me.IntExtCgr_Icons = objInfoUAUConsultaGeralInfo.IntExtCgr_Icons
            Me.NumIAgd_Icons = objInfoUAUConsultaGeralInfo.NumIAgd_Icons


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info and then hands the whole object to the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objInfoUAUConsultaGeralInfo As InfoUAUConsultaGeralInfo)
        Try
            ValidaDados(objInfoUAUConsultaGeralInfo)
            MyBase.Insert(objInfoUAUConsultaGeralInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info and then hands it to the base Alter. The base class decides which row is
    ''' changed.
    ''' </summary>
    Public Sub Alter(ByVal objInfoUAUConsultaGeralInfo As InfoUAUConsultaGeralInfo)
        Try
            ValidaDados(objInfoUAUConsultaGeralInfo)

            MyBase.Alter(objInfoUAUConsultaGeralInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object from the three key values and calls the info overload, so both
    ''' overloads share one deletion path.
    ''' </summary>
    Public Sub Delete(ByVal IntExtCgr_Icons As Byte, ByVal NumCgr_Icons As Integer, ByVal NumIAgd_Icons As Integer)
        Try
            ValidaDELETE(IntExtCgr_Icons, NumCgr_Icons, NumIAgd_Icons)
            Dim objInfoUAUConsultaGeralInfo As InfoUAUConsultaGeralInfo = New InfoUAUConsultaGeralInfo

            objInfoUAUConsultaGeralInfo.NumCgr_Icons = NumCgr_Icons
            objInfoUAUConsultaGeralInfo.IntExtCgr_Icons = IntExtCgr_Icons
            objInfoUAUConsultaGeralInfo.NumIAgd_Icons = NumIAgd_Icons

            Delete(objInfoUAUConsultaGeralInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objInfoUAUConsultaGeralInfo As InfoUAUConsultaGeralInfo)
        Dim objConexao As InfoUAUConsultaGeral = New InfoUAUConsultaGeral
        Try
            ValidaDELETE(objInfoUAUConsultaGeralInfo.IntExtCgr_Icons, objInfoUAUConsultaGeralInfo.NumCgr_Icons, objInfoUAUConsultaGeralInfo.NumIAgd_Icons)

            ' The base Delete runs first. The steps below only bring the locally loaded rows into
            ' line with it.
            MyBase.Delete(objInfoUAUConsultaGeralInfo)

            ' Local rows are touched only when some are loaded. With zero rows, the base delete is
            ' all that happens.
            If Me.RowCount Then
                ' The position and filter are saved before FindByPrimaryKey moves the cursor, so
                ' RestaurarPosicaoFiltro can put the view back afterwards.
                ArmazenarPosicaoEFiltro()

                Dim objInfoUAUConsultaGeralInfoPesquisa As InfoUAUConsultaGeralInfo = New InfoUAUConsultaGeralInfo

                objInfoUAUConsultaGeralInfoPesquisa.NumCgr_Icons = objInfoUAUConsultaGeralInfo.NumCgr_Icons
                objInfoUAUConsultaGeralInfoPesquisa.IntExtCgr_Icons = objInfoUAUConsultaGeralInfo.IntExtCgr_Icons
                objInfoUAUConsultaGeralInfoPesquisa.NumIAgd_Icons = objInfoUAUConsultaGeralInfo.NumIAgd_Icons

                ' A separate search object carries only the three key values taken from the
                ' caller's info.
                MyBase.FindByPrimaryKey(objInfoUAUConsultaGeralInfoPesquisa)

                ' EOF after the search means no local row has that key, so nothing is removed from
                ' the view.
                If Not (Me.DefaultView.EOF) Then
                    ' Only the current, matched row is removed, and its change is accepted at once
                    ' so the view no longer holds a pending delete for it.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' The saved position and filter are restored whether or not a local row was found.
                RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row's three key values into a new info object through the typed
    ''' properties.
    ''' </summary>
    Public Function GetInfoData() As InfoUAUConsultaGeralInfo
        Dim objInfoUAUConsultaGeralInfo As InfoUAUConsultaGeralInfo = New InfoUAUConsultaGeralInfo
        ' Fields are read unless EOF or BOF is set, which in ADO means there is no current
        ' row. In that case the info is returned with none of its key values filled.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objInfoUAUConsultaGeralInfo.NumCgr_Icons = Me.NumCgr_Icons
            objInfoUAUConsultaGeralInfo.IntExtCgr_Icons = Me.IntExtCgr_Icons
            objInfoUAUConsultaGeralInfo.NumIAgd_Icons = Me.NumIAgd_Icons
        End If
        Return objInfoUAUConsultaGeralInfo
    End Function

    ''' <summary>
    ''' Each property read calls CriaADODBAParameter again with a fixed name, SQL type and size 0.
    ''' Callers such as CreateParameters therefore build their parameter sets from separate calls.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters
        Public Shared ReadOnly Property NumCgr_Icons As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCgr_Icons", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property IntExtCgr_Icons As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IntExtCgr_Icons", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumIAgd_Icons As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumIAgd_Icons", SqlDbType.Int, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds the column names as constants for .NET callers. The class is hidden from COM.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        Public Const NumCgr_Icons As String = "NumCgr_Icons"
        Public Const IntExtCgr_Icons As String = "IntExtCgr_Icons"
        Public Const NumIAgd_Icons As String = "NumIAgd_Icons"
    End Class


    ''' <summary>
    ''' Gives the same three column names as ColumnNames, but as instance properties on a ComClass
    ''' type. ColumnNamesCOM returns this type.
    ''' </summary>
    <ComClass()>
    Public Class InfoUAUConsultaGeralColumnNames

        Public ReadOnly Property NumCgr_Icons As String
            Get
                Return "NumCgr_Icons"
            End Get
        End Property

        Public ReadOnly Property IntExtCgr_Icons As String
            Get
                Return "IntExtCgr_Icons"
            End Get
        End Property

        Public ReadOnly Property NumIAgd_Icons As String
            Get
                Return "NumIAgd_Icons"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Its properties start empty and are passed to GetField by the typed properties of the outer
    ''' class.
    ''' </summary>
    Private Class MyFields
        Public Property NumCgr_Icons As UAUADODB.Field
        Public Property IntExtCgr_Icons As UAUADODB.Field
        Public Property NumIAgd_Icons As UAUADODB.Field
    End Class


    ''' <summary>
    ''' Builds equality where parameters on the entity's Query. Each column's parameter is cached,
    ''' so reading it again does not add a duplicate.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off adds a new where parameter on every property read. The cached fields below
        ''' make sure each column is added once per reset.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter = Nothing
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Keeps the first where parameter created for NumCgr_Icons. The other two column fields
        ''' work the same way.
        ''' </summary>
        Private _NumCgr_Icons_W As WhereParameter = Nothing
        Public ReadOnly Property NumCgr_Icons As WhereParameter
            Get
                If _NumCgr_Icons_W Is Nothing Then
                    _NumCgr_Icons_W = TearOff.NumCgr_Icons
                End If
                Return _NumCgr_Icons_W
            End Get
        End Property

        Private _IntExtCgr_Icons_W As WhereParameter = Nothing
        Public ReadOnly Property IntExtCgr_Icons As WhereParameter
            Get
                If _IntExtCgr_Icons_W Is Nothing Then
                    _IntExtCgr_Icons_W = TearOff.IntExtCgr_Icons
                End If
                Return _IntExtCgr_Icons_W
            End Get
        End Property

        Private _NumIAgd_Icons_W As WhereParameter = Nothing
        Public ReadOnly Property NumIAgd_Icons As WhereParameter
            Get
                If _NumIAgd_Icons_W Is Nothing Then
                    _NumIAgd_Icons_W = TearOff.NumIAgd_Icons
                End If
                Return _NumIAgd_Icons_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the three cached parameters and flushes the Query's where parameters. After this,
        ''' the next property read registers a fresh parameter.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumCgr_Icons_W = Nothing
            _IntExtCgr_Icons_W = Nothing
            _NumIAgd_Icons_W = Nothing
            _entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity

        ''' <summary>
        ''' Each property creates a WhereParameter with Operand.Equal and adds it to the owning
        ''' entity's Query under QuerySource. It then returns that parameter so the caller can set
        ''' its value.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCgr_Icons As WhereParameter
                Get
                    ' The column name and the Parameters entry both refer to NumCgr_Icons. The
                    ' parameter type comes from Parameters, which is Int here.
                    Dim parametro As WhereParameter = New WhereParameter("NumCgr_Icons", _InfoUAUConsultaGeral.Parameters.NumCgr_Icons, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property IntExtCgr_Icons As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter("IntExtCgr_Icons", _InfoUAUConsultaGeral.Parameters.IntExtCgr_Icons, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumIAgd_Icons As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter("NumIAgd_Icons", _InfoUAUConsultaGeral.Parameters.NumIAgd_Icons, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Private _clause As WhereClause
        End Class
    End Class

    ''' <summary>
    ''' Works like WhereClause but for aggregate parameters: the first read of each column is
    ''' cached, and AggregateClauseReset flushes them.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter = Nothing
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Keeps the first aggregate parameter registered for NumCgr_Icons, so reading it again
        ''' does not add it to the Query twice.
        ''' </summary>
        Private _NumCgr_Icons_W As AggregateParameter = Nothing
        Public ReadOnly Property NumCgr_Icons As AggregateParameter
            Get
                If _NumCgr_Icons_W Is Nothing Then
                    _NumCgr_Icons_W = TearOff.NumCgr_Icons
                End If
                Return _NumCgr_Icons_W
            End Get
        End Property

        Private _IntExtCgr_Icons_W As AggregateParameter = Nothing
        Public ReadOnly Property IntExtCgr_Icons As AggregateParameter
            Get
                If _IntExtCgr_Icons_W Is Nothing Then
                    _IntExtCgr_Icons_W = TearOff.IntExtCgr_Icons
                End If
                Return _IntExtCgr_Icons_W
            End Get
        End Property

        Private _NumIAgd_Icons_W As AggregateParameter = Nothing
        Public ReadOnly Property NumIAgd_Icons As AggregateParameter
            Get
                If _NumIAgd_Icons_W Is Nothing Then
                    _NumIAgd_Icons_W = TearOff.NumIAgd_Icons
                End If
                Return _NumIAgd_Icons_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the Query, so the next read
        ''' adds each one again.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumCgr_Icons_W = Nothing
            _IntExtCgr_Icons_W = Nothing
            _NumIAgd_Icons_W = Nothing
            _entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity

        ''' <summary>
        ''' Each read creates an AggregateParameter and adds it to the Query; no source name is
        ''' passed, unlike the where tear-off.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCgr_Icons As AggregateParameter
                Get
                    ' The parameter is returned after being registered, so the caller changes the
                    ' same object the Query holds.
                    Dim parametro As AggregateParameter = New AggregateParameter("NumCgr_Icons", _InfoUAUConsultaGeral.Parameters.NumCgr_Icons)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property IntExtCgr_Icons As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter("IntExtCgr_Icons", _InfoUAUConsultaGeral.Parameters.IntExtCgr_Icons)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumIAgd_Icons As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter("NumIAgd_Icons", _InfoUAUConsultaGeral.Parameters.NumIAgd_Icons)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter from the proxy and edits that parameter's join conditions and result
    ''' columns.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off wraps the same JoinParameter, so conditions it creates go straight into
        ''' _joinparameter.JoinConditions.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter = Nothing
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result set.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears both the dictionary and the cached column conditions. If only the dictionary were
        ''' cleared, the properties would keep returning conditions that were removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumCgr_Icons_J = Nothing
            _IntExtCgr_Icons_J = Nothing
            _NumIAgd_Icons_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or adds a join condition keyed by column name. On a key that is already present,
        ''' the existing condition is returned and Operand is ignored.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter,
            Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim condition As JoinCondition
            Dim columnName As String

            ' With no source clause, the key is the bare column, for example "NumCgr_Icons". With
            ' a source clause aliased A, it becomes "[A].[NumCgr_Icons]".
            If (FromJoinClause Is Nothing) Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' Reusing an existing key keeps one condition per column name in JoinConditions.
            If (_joinparameter.JoinConditions.ContainsKey(columnName)) Then
                condition = _joinparameter.JoinConditions(columnName)
            Else
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        Private _NumCgr_Icons_J As JoinCondition = Nothing
        Public ReadOnly Property NumCgr_Icons As JoinCondition
            Get
                If _NumCgr_Icons_J Is Nothing Then
                    _NumCgr_Icons_J = TearOff.NumCgr_Icons
                End If
                Return _NumCgr_Icons_J
            End Get
        End Property

        Private _IntExtCgr_Icons_J As JoinCondition = Nothing
        Public ReadOnly Property IntExtCgr_Icons As JoinCondition
            Get
                If _IntExtCgr_Icons_J Is Nothing Then
                    _IntExtCgr_Icons_J = TearOff.IntExtCgr_Icons
                End If
                Return _IntExtCgr_Icons_J
            End Get
        End Property

        Private _NumIAgd_Icons_J As JoinCondition = Nothing
        Public ReadOnly Property NumIAgd_Icons As JoinCondition
            Get
                If _NumIAgd_Icons_J Is Nothing Then
                    _NumIAgd_Icons_J = TearOff.NumIAgd_Icons
                End If
                Return _NumIAgd_Icons_J
            End Get
        End Property


        Private _joinparameter As JoinParameter
        <ComVisible(False)>
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Assigning to the property's own name inside its getter sets the value that VB
            ''' returns, so both branches return the condition they found or added.
            ''' </summary>
            Public ReadOnly Property NumCgr_Icons As JoinCondition
                Get
                    ' Looks the condition up by the bare column name, so it shares entries with
                    ' AddJoinCondition calls made without a source clause.
                    If _clause.JoinConditions.ContainsKey("NumCgr_Icons") Then
                        NumCgr_Icons = _clause.JoinConditions("NumCgr_Icons")
                    Else
                        ' A new condition uses Operand.Equal and names InfoUAUConsultaGeral as its
                        ' table, and is stored before being returned.
                        NumCgr_Icons = New JoinCondition("NumCgr_Icons", _InfoUAUConsultaGeral.Parameters.NumCgr_Icons, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUConsultaGeral")
                        _clause.AddJoinCondition(NumCgr_Icons)
                    End If
                End Get
            End Property

            Public ReadOnly Property IntExtCgr_Icons As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("IntExtCgr_Icons") Then
                        IntExtCgr_Icons = _clause.JoinConditions("IntExtCgr_Icons")
                    Else
                        IntExtCgr_Icons = New JoinCondition("IntExtCgr_Icons", _InfoUAUConsultaGeral.Parameters.IntExtCgr_Icons, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUConsultaGeral")
                        _clause.AddJoinCondition(IntExtCgr_Icons)
                    End If
                End Get
            End Property

            Public ReadOnly Property NumIAgd_Icons As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumIAgd_Icons") Then
                        NumIAgd_Icons = _clause.JoinConditions("NumIAgd_Icons")
                    Else
                        NumIAgd_Icons = New JoinCondition("NumIAgd_Icons", _InfoUAUConsultaGeral.Parameters.NumIAgd_Icons, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUConsultaGeral")
                        _clause.AddJoinCondition(NumIAgd_Icons)
                    End If
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Indexes the base join list by alias and hands back JoinClause wrappers for this entity's
    ''' columns.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list, rather than creating a join.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If Contains(JoinedAlias) Then
                    ' A new wrapper is built on every read. Its cached conditions do not carry
                    ' over between reads, but the conditions stored in the JoinParameter do.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
End Class
