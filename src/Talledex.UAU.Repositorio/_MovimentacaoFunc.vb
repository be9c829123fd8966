' Maps rows of the MovimentacaoFunc table, a byte key Codigo_Mov and a text Descricao_Mov, onto an
' entity built on SqlClientEntity. Reads go through LoadAll or LoadByPrimaryKey into the base
' class's cached rows, and the typed and string properties read and write the current row. Writes
' start from a MovimentacaoFuncInfo that is validated first and then handed to the base Insert,
' Alter or Delete, which use the INSERT, UPDATE and DELETE commands built here from the shared
' Parameters factory. The Where, Aggregate and Joins properties lazily create helper objects that
' add conditions to the base Query, and those conditions last until the matching reset or clear
' call.
Imports System
Imports System.Data
Imports System.Text

Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Microsoft.VisualBasic
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB

''' <summary>
''' Must be inherited. The concrete MovimentacaoFunc that Delete instantiates is not declared in
''' this class.
''' </summary>
Public MustInherit Class _MovimentacaoFunc
    Inherits SqlClientEntity

    Public Sub New()
        ' Every SQL text built in this class names its table through QuerySource, so this value
        ' decides which table is read and written.
        Me.QuerySource = "MovimentacaoFunc"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes no parameter list, so no declaration block comes before the SELECT, and every row of
    ''' the table is loaded into the base row cache.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parms As ListDictionary = Nothing
        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), parms, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_Mov As Byte) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        Dim sqlWhere As String = ""

        parms.Add(Parameters.Codigo_Mov, Codigo_Mov)

        Dim sqlText As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' sqlWhere is still empty when it is joined here, so this text ends at "WHERE ". The key
        ' condition is filled in below and appended in the LoadFromSql call.
        sqlText = sqlText + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere
        sqlWhere = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlText + sqlWhere, parms, CommandTypeEnum.adCmdText)
    End Function

#Region "Properties"

    ''' <summary>
    ''' Typed access to the current row. Each accessor passes the column name together with the
    ''' Field slot kept in fields.
    ''' </summary>
    Public Overridable Property Codigo_Mov() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Codigo_Mov, "Codigo_Mov"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Codigo_Mov, "Codigo_Mov"), Value)
        End Set
    End Property

    Public Overridable Property Descricao_Mov() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_Mov, "Descricao_Mov"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_Mov, "Descricao_Mov"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps a null column to String.Empty on read. On write, String.Empty sets the column to null
    ''' and any other text is converted by SetByteAsString and then goes through the typed
    ''' Codigo_Mov setter.
    ''' </summary>
    Public Overridable Property s_Codigo_Mov() As String
        Get
            If MyBase.IsColumnNull("Codigo_Mov") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Codigo_Mov, "Codigo_Mov"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Codigo_Mov")
            Else
                Me.Codigo_Mov = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty text and null are the same here: writing String.Empty stores null. An empty
    ''' description therefore cannot be kept through this property, and a null column reads back as
    ''' String.Empty.
    ''' </summary>
    Public Overridable Property s_Descricao_Mov() As String
        Get
            If MyBase.IsColumnNull("Descricao_Mov") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_Mov, "Descricao_Mov"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Descricao_Mov")
            Else
                Me.Descricao_Mov = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Per-instance holder of the Field slots that the property accessors hand to GetField.
    ''' </summary>
    Dim fields As New MyFields

    Private Class MyFields
        Public Property Codigo_Mov() As Field
            Get
                Return _Codigo_Mov
            End Get
            Set(ByVal value As Field)
                _Codigo_Mov = value
            End Set
        End Property
        Private _Codigo_Mov As Field

        Public Property Descricao_Mov() As Field
            Get
                Return _Descricao_Mov
            End Get
            Set(ByVal value As Field)
                _Descricao_Mov = value
            End Set
        End Property
        Private _Descricao_Mov As Field

    End Class

#Region "Where Clause"
    ''' <summary>
    ''' Each column property adds at most one equality WhereParameter to the entity's Query until
    ''' WhereClauseReset is called. The returned parameter is then configured by the caller.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's class"

        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every read of a property here creates a new
        ''' WhereParameter and adds it to the Query. Reading Codigo_Mov twice through TearOff
        ''' therefore adds two conditions.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_Mov() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Codigo_Mov, Parameters.Codigo_Mov, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Descricao_Mov() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Descricao_Mov, Parameters.Descricao_Mov, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

        Public ReadOnly Property Codigo_Mov() As WhereParameter
            Get
                ' Caching the first tear-off result means that repeated reads of Where.Codigo_Mov
                ' return the same parameter and do not stack extra conditions on the query.
                If _Codigo_Mov_W Is Nothing Then
                    _Codigo_Mov_W = TearOff.Codigo_Mov
                End If
                Return _Codigo_Mov_W
            End Get
        End Property

        Public ReadOnly Property Descricao_Mov() As WhereParameter
            Get
                If _Descricao_Mov_W Is Nothing Then
                    _Descricao_Mov_W = TearOff.Descricao_Mov
                End If
                Return _Descricao_Mov_W
            End Get
        End Property

        Private _Codigo_Mov_W As WhereParameter = Nothing
        Private _Descricao_Mov_W As WhereParameter = Nothing

        ''' <summary>
        ''' The cached fields must be cleared along with the flush. Otherwise the next read would
        ''' return a parameter that is no longer in the Query, and setting its value would have no
        ''' effect.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Codigo_Mov_W = Nothing
            _Descricao_Mov_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Lazily created once per entity, so the cached column parameters persist across calls until
    ''' WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Works like WhereClause but registers AggregateParameter objects through
    ''' AddAggregateParameter, with no table name or operand.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_Mov() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_Mov, Parameters.Codigo_Mov)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Descricao_Mov() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_Mov, Parameters.Descricao_Mov)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached so that Aggregate.Codigo_Mov adds a single aggregate parameter to the Query,
        ''' however often it is read, until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Codigo_Mov() As AggregateParameter
            Get
                If _Codigo_Mov_W Is Nothing Then
                    _Codigo_Mov_W = TearOff.Codigo_Mov
                End If
                Return _Codigo_Mov_W
            End Get
        End Property

        Public ReadOnly Property Descricao_Mov() As AggregateParameter
            Get
                If _Descricao_Mov_W Is Nothing Then
                    _Descricao_Mov_W = TearOff.Descricao_Mov
                End If
                Return _Descricao_Mov_W
            End Get
        End Property

        Private _Codigo_Mov_W As AggregateParameter = Nothing
        Private _Descricao_Mov_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears both cached parameters and the Query's aggregate list together, so the next
        ''' property read registers a new parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Codigo_Mov_W = Nothing
            _Descricao_Mov_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

#End Region

#Region "InsertCommand Function"

    ''' <summary>
    ''' Column names come from the parameter names with "@" removed, in the order CreateParameters
    ''' appends them. With the constructor's QuerySource this yields INSERT INTO [MovimentacaoFunc]
    ''' ([Codigo_Mov],[Descricao_Mov]) VALUES (?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command()
        Dim columns As StringBuilder = New StringBuilder()
        Dim values As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' The values use positional "?" placeholders, so the order of cmd.Parameters must match
        ' the column list built in the same loop.
        For Each sqlEntityParam As Parameter In cmd.Parameters

            columns.Append("[")
            columns.Append(sqlEntityParam.Name.Replace("@", ""))
            columns.Append("],")

            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. It relies on
        ' CreateParameters adding at least one parameter, because an empty builder would give a
        ' length of -1.
        cmd.CommandText = _
            String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
            Me.QuerySource, _
            columns.ToString(0, columns.Length - 1), _
            values.ToString(0, values.Length - 1))

        Return cmd
    End Function

#End Region

#Region "UpdateCommand Function"

    ''' <summary>
    ''' Both parameters are appended before GetSQLUpdate builds the text from them, so the UPDATE
    ''' sees both the key and the description.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

#End Region

#Region "DeleteCommand Function"

    ''' <summary>
    ''' Only the key parameter is appended, and the declaration text returned by
    ''' CriaDeclaracaoParametros for it is placed before the DELETE so that the primary-key WHERE
    ''' can refer to it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim condition As StringBuilder = New StringBuilder()
        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_MovimentacaoFunc.Parameters.Codigo_Mov)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' Aqui adicio a Clausula Where
        cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        Return cmd
    End Function

#End Region

#Region "createParameters Function"

    ''' <summary>
    ''' Fixes the parameter order that the INSERT column list and the UPDATE text depend on: key
    ''' first, then description.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_MovimentacaoFunc.Parameters.Codigo_Mov)
        cmd.Parameters.Append(_MovimentacaoFunc.Parameters.Descricao_Mov)
    End Sub

#End Region

#Region "Primary key definition"

    ''' <summary>
    ''' Codigo_Mov is the only key column reported to the base class.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {ColumnNames.Codigo_Mov}
    End Function

#End Region

#Region "Mover para a Posição Específica"

    ''' <summary>
    ''' Positions are zero-based from the first row. For example, Index 2 rewinds and calls
    ''' MoveNext twice, which lands on the third row. Index 0 or a negative index stays on the
    ''' first row. An index at or above RowCount calls MoveNext RowCount - 1 times, which leaves
    ''' the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 0 and Index 0 this branch is taken, and the loop from 0 to -2 runs no
        ' times, so only Rewind happens.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next i
        Else
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                For i As Integer = 0 To Index - 1
                    MyBase.MoveNext()
                Next i
            End If
        End If
    End Sub
#End Region

#Region "Joins Related"

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

#End Region

#Region "Sub Validadações dos Dados"

    ''' <summary>
    ''' Only the null check runs. Any exception it raises goes to the caller unchanged through the
    ''' rethrow.
    ''' </summary>
    Private Sub ValidaDados(ByVal objMovimentacaoFuncInfo As MovimentacaoFuncInfo)
        Try
            Me.ValidaDadosNotNull(objMovimentacaoFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Codigo_Mov As Byte)

    End Sub

    ''' <summary>
    ''' Collects the names of the missing fields as a comma list. With a null description the
    ''' message is "Descricao_Mov," with its trailing comma. Codigo_Mov is a Byte and cannot be
    ''' Nothing, so it is not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objMovimentacaoFuncInfo As MovimentacaoFuncInfo)

        Dim controle As String = ""
        Try
            If objMovimentacaoFuncInfo.Descricao_Mov Is Nothing Then
                controle = controle + "Descricao_Mov,"
            End If

            If controle <> "" Then
                ' The first argument is an empty string and the second carries the list of field
                ' names.
                Throw New ExceptionValoresInvalidos("", controle)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "AddNew Function"

    ''' <summary>
    ''' When rows are cached, the lookup by key decides the path. At EOF a new row is added.
    ''' Otherwise no row is added and the assignments below overwrite the row the view is on. With
    ''' no cached rows a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objMovimentacaoFuncInfo As MovimentacaoFuncInfo)
        Try
            'DONE: VALIDAÇÃO DE AddNew
            Me.ValidaDados(objMovimentacaoFuncInfo)

            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objMovimentacaoFuncInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.Codigo_Mov = objMovimentacaoFuncInfo.Codigo_Mov
            Me.Descricao_Mov = objMovimentacaoFuncInfo.Descricao_Mov
        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Insert Function"

    ''' <summary>
    ''' Validates before the base Insert, so a null description fails before any command is run.
    ''' </summary>
    Public Sub Insert(ByVal objMovimentacaoFuncInfo As MovimentacaoFuncInfo)
        Try
            'DONE: VALIDAÇÃO DE Insert
            Me.ValidaDados(objMovimentacaoFuncInfo)
            MyBase.Insert(objMovimentacaoFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Alter Function"

    ''' <summary>
    ''' Same validation as Insert, and then the base Alter, which uses the UPDATE command built
    ''' here.
    ''' </summary>
    Public Sub Alter(ByVal objMovimentacaoFuncInfo As MovimentacaoFuncInfo)
        Try
            'DONE: VALIDAÇÃO DE Alter
            Me.ValidaDados(objMovimentacaoFuncInfo)
            MyBase.Alter(objMovimentacaoFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Delete Functions"
    ''' <summary>
    ''' Wraps the key in a new info object so that both Delete overloads share one path.
    ''' </summary>
    Public Sub Delete(ByVal Codigo_Mov As Byte)
        Try
            'DONE: Validação do sub Delete
            ValidaDELETE(Codigo_Mov)
            Dim objMovimentacaoFuncInfo As New MovimentacaoFuncInfo
            objMovimentacaoFuncInfo.Codigo_Mov = Codigo_Mov

            Me.Delete(objMovimentacaoFuncInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes in the database through the base class and then removes the same key from the
    ''' in-memory rows, so the cache matches the table.
    ''' </summary>
    Public Sub Delete(ByVal objMovimentacaoFuncInfo As MovimentacaoFuncInfo)
        Dim objMovimentacaoFunc As New MovimentacaoFunc
        Try
            'DONE: Validação do sub Delete
            ValidaDELETE(objMovimentacaoFuncInfo.Codigo_Mov)
            MyBase.Delete(objMovimentacaoFuncInfo)
            If Me.RowCount <> 0 Then

                ' Saves the cursor position and filter, because FindByPrimaryKey moves the view.
                ' They are restored after the local row is removed.
                Me.ArmazenarPosicaoEFiltro()
                Dim tmpMovimentacaoFuncInfo As New MovimentacaoFuncInfo
                tmpMovimentacaoFuncInfo.Codigo_Mov = objMovimentacaoFuncInfo.Codigo_Mov
                MyBase.FindByPrimaryKey(tmpMovimentacaoFuncInfo)

                ' If the key is not among the cached rows, the view is at EOF and the local cache
                ' is left as it was.
                If ((Me.DefaultView.EOF) = False) Then
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Accepting the change for the current row only commits the local removal, so
                    ' that it is not kept as a pending delete.
                    AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "LoadInfo and InfoData Function"

    ''' <summary>
    ''' Copies the current row into a new info object, the reverse of the assignments in AddNew.
    ''' </summary>
    Public Function GetInfoData() As MovimentacaoFuncInfo
        Dim objMovimentacaoFuncInfo As New MovimentacaoFuncInfo

        ' Fields are read only when there is a current row, that is, when the view is at
        ' neither BOF nor EOF. Otherwise the returned info keeps its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objMovimentacaoFuncInfo.Codigo_Mov = Me.Codigo_Mov
            objMovimentacaoFuncInfo.Descricao_Mov = Me.Descricao_Mov
        End If

        Return objMovimentacaoFuncInfo
    End Function

#End Region

    ''' <summary>
    ''' Each property read calls CriaADODBAParameter again and returns a new Parameter. Commands
    ''' built here do not share parameter objects.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Codigo_Mov() As Parameter
            Get
                ' TinyInt matches the Byte type of Codigo_Mov. The size argument is 0 for this
                ' fixed-size type.
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_Mov", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Descricao_Mov() As Parameter
            Get
                ' The size is 30 characters for VarChar.
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_Mov", SqlDbType.VarChar, 30)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants give the plain column names used by the WhereClause, AggregateClause and
    ''' JoinClause helpers.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const Codigo_Mov As String = "Codigo_Mov"
        Public Const Descricao_Mov As String = "Descricao_Mov"

    End Class

    ''' <summary>
    ''' COM-facing source of the same two column names, through the interface nested below.
    ''' </summary>
    Public Class MovimentacaoFuncColumnNames
        Implements MovimentacaoFuncColumnNames._MovimentacaoFuncColumnNames

        Public ReadOnly Property Codigo_Mov() As String Implements MovimentacaoFuncColumnNames._MovimentacaoFuncColumnNames.Codigo_Mov
            Get
                Return "Codigo_Mov"
            End Get
        End Property
        Public ReadOnly Property Descricao_Mov() As String Implements MovimentacaoFuncColumnNames._MovimentacaoFuncColumnNames.Descricao_Mov
            Get
                Return "Descricao_Mov"
            End Get
        End Property

        ''' <summary>
        ''' COM clients bind to these members by DispId 1 and 2, so the numbers must stay stable.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(True)> _
        Public Interface _MovimentacaoFuncColumnNames

            <System.Runtime.InteropServices.DispId(1)> _
            ReadOnly Property Codigo_Mov() As String

            <System.Runtime.InteropServices.DispId(2)> _
            ReadOnly Property Descricao_Mov() As String

        End Interface

    End Class

    Dim adt As MovimentacaoFuncColumnNames

    ''' <summary>
    ''' Creates one instance per entity on first call and returns that same instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As MovimentacaoFuncColumnNames
        If IsNothing(Me.adt) Then
            Me.adt = New MovimentacaoFuncColumnNames()
        End If

        Return Me.adt
    End Function

    ''' <summary>
    ''' Wraps a JoinParameter that JoinsProxy finds by alias. It adds join conditions and result
    ''' columns for this table's columns to that parameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks up the condition under the key "Codigo_Mov" before creating one. A new
            ''' JoinClause over the same JoinParameter therefore reuses an existing condition with
            ''' that key and does not add a duplicate.
            ''' </summary>
            Public ReadOnly Property Codigo_Mov() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Codigo_Mov") Then
                        jc = _clause.JoinConditions("Codigo_Mov")
                    Else
                        jc = New JoinCondition(_MovimentacaoFunc.ColumnNames.Codigo_Mov, _MovimentacaoFunc.Parameters.Codigo_Mov, "", WhereParameter.Operand.Equal, False, Nothing, "MovimentacaoFunc")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Descricao_Mov() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Descricao_Mov") Then
                        jc = _clause.JoinConditions("Descricao_Mov")
                    Else
                        jc = New JoinCondition(_MovimentacaoFunc.ColumnNames.Descricao_Mov, _MovimentacaoFunc.Parameters.Descricao_Mov, "", WhereParameter.Operand.Equal, False, Nothing, "MovimentacaoFunc")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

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
        ''' Protected, and clears the cached condition fields along with the parameter's condition
        ''' list, so later property reads build new conditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Codigo_Mov_J = Nothing
            Me._Descricao_Mov_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim colParam As String

            If FromJoinClause Is Nothing Then
                colParam = ColumnParameter.Name.Replace("@", "")
            Else
                colParam = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim jtmp As JoinCondition
            If Me._joinparameter.JoinConditions.ContainsKey(colParam) Then
                jtmp = Me._joinparameter.JoinConditions(colParam)
            Else
                jtmp = New JoinCondition(colParam, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jtmp)
            End If

            Return jtmp
        End Function

        ''' <summary>
        ''' This cache lives only as long as this JoinClause. JoinsProxy creates a new one on each
        ''' lookup, so reuse across lookups depends on the key check in TearOff.
        ''' </summary>
        Public ReadOnly Property Codigo_Mov() As JoinCondition
            Get
                If _Codigo_Mov_J Is Nothing Then
                    _Codigo_Mov_J = TearOff.Codigo_Mov
                End If
                Return _Codigo_Mov_J
            End Get
        End Property

        Public ReadOnly Property Descricao_Mov() As JoinCondition
            Get
                If _Descricao_Mov_J Is Nothing Then
                    _Descricao_Mov_J = TearOff.Descricao_Mov
                End If
                Return _Descricao_Mov_J
            End Get
        End Property

        Private _Codigo_Mov_J As JoinCondition = Nothing
        Private _Descricao_Mov_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is given the JoinParameter, not this clause, so its conditions
                    ' go straight into the parameter's JoinConditions.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Returns Nothing for an unknown alias, and a new JoinClause wrapper for each lookup of a
        ''' known one.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These three start as Nothing and are created on first use of Where, Aggregate and Joins.
    ''' Joins also registers its proxy with Query only at that first creation.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
End Class
